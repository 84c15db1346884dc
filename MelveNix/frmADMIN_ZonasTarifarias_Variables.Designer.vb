<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_ZonasTarifarias_Variables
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_ZonasTarifarias_Variables))
        Me.grpDatos = New DevExpress.XtraEditors.GroupControl()
        Me.lblVariables = New DevExpress.XtraEditors.LabelControl()
        Me.sbtPRE_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtPRE_Editar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtPRE_Nuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.grdVariables = New DevExpress.XtraGrid.GridControl()
        Me.grvVariables = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDZona = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable_Descripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable_AplicableDesde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable_Texto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable_Numero = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDatos.SuspendLayout()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDatos
        '
        Me.grpDatos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDatos.Controls.Add(Me.lblVariables)
        Me.grpDatos.Controls.Add(Me.sbtPRE_Eliminar)
        Me.grpDatos.Controls.Add(Me.sbtPRE_Editar)
        Me.grpDatos.Controls.Add(Me.sbtPRE_Nuevo)
        Me.grpDatos.Controls.Add(Me.grdVariables)
        Me.grpDatos.Location = New System.Drawing.Point(12, 43)
        Me.grpDatos.Name = "grpDatos"
        Me.grpDatos.Size = New System.Drawing.Size(564, 269)
        Me.grpDatos.TabIndex = 1
        Me.grpDatos.Text = "Zona"
        '
        'lblVariables
        '
        Me.lblVariables.Location = New System.Drawing.Point(5, 27)
        Me.lblVariables.Name = "lblVariables"
        Me.lblVariables.Size = New System.Drawing.Size(47, 13)
        Me.lblVariables.TabIndex = 64
        Me.lblVariables.Text = "Variables:"
        '
        'sbtPRE_Eliminar
        '
        Me.sbtPRE_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtPRE_Eliminar.Enabled = False
        Me.sbtPRE_Eliminar.ImageIndex = 4
        Me.sbtPRE_Eliminar.ImageList = Me.imcBotones
        Me.sbtPRE_Eliminar.ImageLocation = CType(2, DevExpress.XtraEditors.ImageLocation)
        Me.sbtPRE_Eliminar.Location = New System.Drawing.Point(517, 241)
        Me.sbtPRE_Eliminar.Name = "sbtPRE_Eliminar"
        Me.sbtPRE_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.sbtPRE_Eliminar.TabIndex = 61
        Me.sbtPRE_Eliminar.ToolTip = "Eliminar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Aceptar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(3, "Simbolo_MAS.png")
        Me.imcBotones.Images.SetKeyName(4, "Simbolo_MENOS.png")
        Me.imcBotones.Images.SetKeyName(5, "Close.png")
        '
        'sbtPRE_Editar
        '
        Me.sbtPRE_Editar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtPRE_Editar.Enabled = False
        Me.sbtPRE_Editar.ImageIndex = 2
        Me.sbtPRE_Editar.ImageList = Me.imcBotones
        Me.sbtPRE_Editar.ImageLocation = CType(2, DevExpress.XtraEditors.ImageLocation)
        Me.sbtPRE_Editar.Location = New System.Drawing.Point(431, 241)
        Me.sbtPRE_Editar.Name = "sbtPRE_Editar"
        Me.sbtPRE_Editar.Size = New System.Drawing.Size(37, 23)
        Me.sbtPRE_Editar.TabIndex = 60
        Me.sbtPRE_Editar.ToolTip = "Editar"
        '
        'sbtPRE_Nuevo
        '
        Me.sbtPRE_Nuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtPRE_Nuevo.Enabled = False
        Me.sbtPRE_Nuevo.ImageIndex = 3
        Me.sbtPRE_Nuevo.ImageList = Me.imcBotones
        Me.sbtPRE_Nuevo.ImageLocation = CType(2, DevExpress.XtraEditors.ImageLocation)
        Me.sbtPRE_Nuevo.Location = New System.Drawing.Point(474, 241)
        Me.sbtPRE_Nuevo.Name = "sbtPRE_Nuevo"
        Me.sbtPRE_Nuevo.Size = New System.Drawing.Size(37, 23)
        Me.sbtPRE_Nuevo.TabIndex = 59
        Me.sbtPRE_Nuevo.ToolTip = "Nuevo"
        '
        'grdVariables
        '
        Me.grdVariables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVariables.Location = New System.Drawing.Point(5, 46)
        Me.grdVariables.MainView = Me.grvVariables
        Me.grdVariables.Name = "grdVariables"
        Me.grdVariables.Size = New System.Drawing.Size(549, 189)
        Me.grdVariables.TabIndex = 55
        Me.grdVariables.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVariables})
        '
        'grvVariables
        '
        Me.grvVariables.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDZona, Me.colVariable, Me.colVariable_Descripcion, Me.colVariable_AplicableDesde, Me.colVariable_Texto, Me.colVariable_Numero})
        Me.grvVariables.GridControl = Me.grdVariables
        Me.grvVariables.Name = "grvVariables"
        Me.grvVariables.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVariables.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVariables.OptionsBehavior.Editable = False
        Me.grvVariables.OptionsCustomization.AllowColumnMoving = False
        Me.grvVariables.OptionsCustomization.AllowColumnResizing = False
        Me.grvVariables.OptionsCustomization.AllowFilter = False
        Me.grvVariables.OptionsCustomization.AllowGroup = False
        Me.grvVariables.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVariables.OptionsCustomization.AllowSort = False
        Me.grvVariables.OptionsHint.ShowColumnHeaderHints = False
        Me.grvVariables.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVariables.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVariables.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVariables.OptionsView.ShowGroupPanel = False
        Me.grvVariables.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colIDZona
        '
        Me.colIDZona.Caption = "IDZona"
        Me.colIDZona.FieldName = "IDZona"
        Me.colIDZona.Name = "colIDZona"
        '
        'colVariable
        '
        Me.colVariable.Caption = "Variable"
        Me.colVariable.FieldName = "Variable"
        Me.colVariable.Name = "colVariable"
        Me.colVariable.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colVariable.OptionsColumn.AllowIncrementalSearch = False
        Me.colVariable.OptionsColumn.AllowMove = False
        Me.colVariable.OptionsColumn.AllowShowHide = False
        Me.colVariable.OptionsColumn.AllowSize = False
        Me.colVariable.OptionsColumn.ShowInCustomizationForm = False
        Me.colVariable.OptionsColumn.ShowInExpressionEditor = False
        Me.colVariable.Visible = True
        Me.colVariable.VisibleIndex = 0
        Me.colVariable.Width = 59
        '
        'colVariable_Descripcion
        '
        Me.colVariable_Descripcion.Caption = "Descripción"
        Me.colVariable_Descripcion.FieldName = "Variable_Descripcion"
        Me.colVariable_Descripcion.Name = "colVariable_Descripcion"
        Me.colVariable_Descripcion.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colVariable_Descripcion.OptionsColumn.AllowIncrementalSearch = False
        Me.colVariable_Descripcion.OptionsColumn.AllowMove = False
        Me.colVariable_Descripcion.OptionsColumn.AllowShowHide = False
        Me.colVariable_Descripcion.OptionsColumn.ShowInCustomizationForm = False
        Me.colVariable_Descripcion.OptionsColumn.ShowInExpressionEditor = False
        Me.colVariable_Descripcion.Visible = True
        Me.colVariable_Descripcion.VisibleIndex = 1
        Me.colVariable_Descripcion.Width = 200
        '
        'colVariable_AplicableDesde
        '
        Me.colVariable_AplicableDesde.Caption = "Desde"
        Me.colVariable_AplicableDesde.DisplayFormat.FormatString = "d"
        Me.colVariable_AplicableDesde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colVariable_AplicableDesde.FieldName = "Variable_AplicableDesde"
        Me.colVariable_AplicableDesde.Name = "colVariable_AplicableDesde"
        Me.colVariable_AplicableDesde.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colVariable_AplicableDesde.OptionsColumn.AllowIncrementalSearch = False
        Me.colVariable_AplicableDesde.OptionsColumn.AllowMove = False
        Me.colVariable_AplicableDesde.OptionsColumn.AllowShowHide = False
        Me.colVariable_AplicableDesde.OptionsColumn.ShowInCustomizationForm = False
        Me.colVariable_AplicableDesde.OptionsColumn.ShowInExpressionEditor = False
        Me.colVariable_AplicableDesde.Visible = True
        Me.colVariable_AplicableDesde.VisibleIndex = 2
        '
        'colVariable_Texto
        '
        Me.colVariable_Texto.Caption = "Valor: Texto"
        Me.colVariable_Texto.FieldName = "Variable_Texto"
        Me.colVariable_Texto.Name = "colVariable_Texto"
        Me.colVariable_Texto.OptionsColumn.AllowMove = False
        Me.colVariable_Texto.OptionsColumn.AllowShowHide = False
        Me.colVariable_Texto.OptionsColumn.ShowInCustomizationForm = False
        Me.colVariable_Texto.Visible = True
        Me.colVariable_Texto.VisibleIndex = 3
        Me.colVariable_Texto.Width = 80
        '
        'colVariable_Numero
        '
        Me.colVariable_Numero.Caption = "Valor: Número"
        Me.colVariable_Numero.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colVariable_Numero.FieldName = "Variable_Numero"
        Me.colVariable_Numero.Name = "colVariable_Numero"
        Me.colVariable_Numero.OptionsColumn.AllowMove = False
        Me.colVariable_Numero.OptionsColumn.AllowShowHide = False
        Me.colVariable_Numero.OptionsColumn.ShowInExpressionEditor = False
        Me.colVariable_Numero.Visible = True
        Me.colVariable_Numero.VisibleIndex = 4
        Me.colVariable_Numero.Width = 80
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.AutoSizeMode = CType(1, DevExpress.XtraEditors.LabelAutoSizeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(564, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Variables por Zona Tarifaria"
        '
        'frmADMIN_ZonasTarifarias_Variables
        '
        Me.ClientSize = New System.Drawing.Size(578, 324)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpDatos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(584, 352)
        Me.Name = "frmADMIN_ZonasTarifarias_Variables"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zona Tarifaria"
        CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDatos.ResumeLayout(False)
        Me.grpDatos.PerformLayout()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVariables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVariables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpDatos As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdVariables As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVariables As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colVariable As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable_Descripcion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents sbtPRE_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPRE_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPRE_Nuevo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents colVariable_AplicableDesde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable_Texto As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable_Numero As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblVariables As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colIDZona As DevExpress.XtraGrid.Columns.GridColumn
End Class
