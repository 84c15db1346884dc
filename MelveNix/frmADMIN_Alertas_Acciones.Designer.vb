<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Alertas_Acciones
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Alertas_Acciones))
        Me.grpAlerta = New DevExpress.XtraEditors.GroupControl
        Me.grdAcciones = New DevExpress.XtraGrid.GridControl
        Me.grvAcciones = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colIDAccion = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colIDCliente = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colDescripcion = New DevExpress.XtraGrid.Columns.GridColumn
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl
        Me.btnAñadir = New DevExpress.XtraEditors.SimpleButton
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlerta.SuspendLayout()
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAlerta
        '
        Me.grpAlerta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpAlerta.Controls.Add(Me.grdAcciones)
        Me.grpAlerta.Location = New System.Drawing.Point(12, 36)
        Me.grpAlerta.Name = "grpAlerta"
        Me.grpAlerta.Size = New System.Drawing.Size(526, 177)
        Me.grpAlerta.TabIndex = 5
        Me.grpAlerta.Text = "Datos"
        '
        'grdAcciones
        '
        Me.grdAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdAcciones.Location = New System.Drawing.Point(7, 26)
        Me.grdAcciones.MainView = Me.grvAcciones
        Me.grdAcciones.Name = "grdAcciones"
        Me.grdAcciones.Size = New System.Drawing.Size(516, 146)
        Me.grdAcciones.TabIndex = 207
        Me.grdAcciones.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAcciones})
        '
        'grvAcciones
        '
        Me.grvAcciones.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDAccion, Me.colIDCliente, Me.colDescripcion})
        Me.grvAcciones.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvAcciones.GridControl = Me.grdAcciones
        Me.grvAcciones.Name = "grvAcciones"
        Me.grvAcciones.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAcciones.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAcciones.OptionsBehavior.ReadOnly = True
        Me.grvAcciones.OptionsCustomization.AllowColumnMoving = False
        Me.grvAcciones.OptionsCustomization.AllowColumnResizing = False
        Me.grvAcciones.OptionsCustomization.AllowFilter = False
        Me.grvAcciones.OptionsCustomization.AllowGroup = False
        Me.grvAcciones.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvAcciones.OptionsCustomization.AllowSort = False
        Me.grvAcciones.OptionsMenu.EnableColumnMenu = False
        Me.grvAcciones.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvAcciones.OptionsView.ShowGroupPanel = False
        Me.grvAcciones.OptionsView.ShowIndicator = False
        '
        'colIDAccion
        '
        Me.colIDAccion.FieldName = "IDAccion"
        Me.colIDAccion.Name = "colIDAccion"
        '
        'colIDCliente
        '
        Me.colIDCliente.FieldName = "IDCliente"
        Me.colIDCliente.Name = "colIDCliente"
        '
        'colDescripcion
        '
        Me.colDescripcion.Caption = "Descripción"
        Me.colDescripcion.FieldName = "Descripcion"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.Visible = True
        Me.colDescripcion.VisibleIndex = 0
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(224, 18)
        Me.lblTitulo.TabIndex = 8
        Me.lblTitulo.Text = "Seleccione una ACCIÓN..."
        '
        'btnAñadir
        '
        Me.btnAñadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAñadir.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnAñadir.ImageIndex = 0
        Me.btnAñadir.ImageList = Me.imcBotones
        Me.btnAñadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnAñadir.Location = New System.Drawing.Point(458, 219)
        Me.btnAñadir.Name = "btnAñadir"
        Me.btnAñadir.Size = New System.Drawing.Size(37, 23)
        Me.btnAñadir.TabIndex = 9
        Me.btnAñadir.ToolTip = "Añadir"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Aceptar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.ImageIndex = 1
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCancelar.Location = New System.Drawing.Point(501, 219)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'frmADMIN_Alertas_Acciones
        '
        Me.ClientSize = New System.Drawing.Size(550, 249)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnAñadir)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpAlerta)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "frmADMIN_Alertas_Acciones"
        Me.Text = "Acciones"
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlerta.ResumeLayout(False)
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAlerta As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAñadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdAcciones As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvAcciones As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDAccion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDCliente As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescripcion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
