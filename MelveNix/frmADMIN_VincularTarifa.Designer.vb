<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_VincularTarifa
    Inherits DevExpress.XtraEditors.XtraForm

    'Form invalida a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_VincularTarifa))
        Me.grpTarifas = New DevExpress.XtraEditors.GroupControl()
        Me.grdTarifas = New DevExpress.XtraGrid.GridControl()
        Me.grvTarifas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblFechaDeVinculo = New DevExpress.XtraEditors.LabelControl()
        Me.dteFechaDeVinculo = New DevExpress.XtraEditors.DateEdit()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.btnEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtVincular = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTarifas.SuspendLayout()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaDeVinculo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaDeVinculo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpTarifas
        '
        Me.grpTarifas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpTarifas.Controls.Add(Me.grdTarifas)
        Me.grpTarifas.Controls.Add(Me.lblFechaDeVinculo)
        Me.grpTarifas.Controls.Add(Me.dteFechaDeVinculo)
        Me.grpTarifas.Location = New System.Drawing.Point(12, 43)
        Me.grpTarifas.Name = "grpTarifas"
        Me.grpTarifas.Size = New System.Drawing.Size(522, 268)
        Me.grpTarifas.TabIndex = 1
        Me.grpTarifas.Text = "Seleccione una Tarifa"
        '
        'grdTarifas
        '
        Me.grdTarifas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdTarifas.Location = New System.Drawing.Point(7, 25)
        Me.grdTarifas.MainView = Me.grvTarifas
        Me.grdTarifas.Name = "grdTarifas"
        Me.grdTarifas.Size = New System.Drawing.Size(510, 212)
        Me.grdTarifas.TabIndex = 0
        Me.grdTarifas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTarifas})
        '
        'grvTarifas
        '
        Me.grvTarifas.GridControl = Me.grdTarifas
        Me.grvTarifas.Name = "grvTarifas"
        Me.grvTarifas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTarifas.OptionsCustomization.AllowColumnResizing = False
        Me.grvTarifas.OptionsCustomization.AllowFilter = False
        Me.grvTarifas.OptionsCustomization.AllowGroup = False
        Me.grvTarifas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTarifas.OptionsCustomization.AllowSort = False
        Me.grvTarifas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTarifas.OptionsView.ShowGroupPanel = False
        Me.grvTarifas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'lblFechaDeVinculo
        '
        Me.lblFechaDeVinculo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFechaDeVinculo.Location = New System.Drawing.Point(11, 246)
        Me.lblFechaDeVinculo.Name = "lblFechaDeVinculo"
        Me.lblFechaDeVinculo.Size = New System.Drawing.Size(34, 13)
        Me.lblFechaDeVinculo.TabIndex = 1
        Me.lblFechaDeVinculo.Text = "Desde:"
        '
        'dteFechaDeVinculo
        '
        Me.dteFechaDeVinculo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dteFechaDeVinculo.EditValue = Nothing
        Me.dteFechaDeVinculo.Location = New System.Drawing.Point(60, 243)
        Me.dteFechaDeVinculo.Name = "dteFechaDeVinculo"
        Me.dteFechaDeVinculo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFechaDeVinculo.Properties.Mask.BeepOnError = True
        Me.dteFechaDeVinculo.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFechaDeVinculo.Size = New System.Drawing.Size(100, 20)
        Me.dteFechaDeVinculo.TabIndex = 2
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(522, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Vincular Tarifa"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.ImageIndex = 2
        Me.btnEditar.ImageList = Me.imcBotones
        Me.btnEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditar.Location = New System.Drawing.Point(497, 317)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(37, 23)
        Me.btnEditar.TabIndex = 4
        Me.btnEditar.ToolTip = "Editar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.ImageIndex = 1
        Me.btnCerrar.ImageList = Me.imcBotones
        Me.btnCerrar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCerrar.Location = New System.Drawing.Point(497, 317)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(37, 23)
        Me.btnCerrar.TabIndex = 4
        Me.btnCerrar.ToolTip = "Cerrar"
        '
        'sbtVincular
        '
        Me.sbtVincular.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtVincular.ImageIndex = 0
        Me.sbtVincular.ImageList = Me.imcBotones
        Me.sbtVincular.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtVincular.Location = New System.Drawing.Point(454, 317)
        Me.sbtVincular.Name = "sbtVincular"
        Me.sbtVincular.Size = New System.Drawing.Size(37, 23)
        Me.sbtVincular.TabIndex = 3
        Me.sbtVincular.ToolTip = "Vincular"
        '
        'frmADMIN_VincularTarifa
        '
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(546, 351)
        Me.ControlBox = False
        Me.Controls.Add(Me.sbtVincular)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnEditar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpTarifas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 365)
        Me.Name = "frmADMIN_VincularTarifa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuevo vínculo"
        CType(Me.grpTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTarifas.ResumeLayout(False)
        Me.grpTarifas.PerformLayout()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaDeVinculo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaDeVinculo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpTarifas As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtVincular As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents lblFechaDeVinculo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteFechaDeVinculo As DevExpress.XtraEditors.DateEdit
    Friend WithEvents grdTarifas As DevExpress.XtraGrid.GridControl
    Private WithEvents grvTarifas As DevExpress.XtraGrid.Views.Grid.GridView


End Class
