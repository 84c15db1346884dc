<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_TARIFAS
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_TARIFAS))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl
        Me.grdDispositivos = New DevExpress.XtraGrid.GridControl
        Me.grvDispositivos = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.sbtDIS_Agregar = New DevExpress.XtraEditors.SimpleButton
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtDIS_Eliminar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtEditar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtGuardar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtCancelar = New DevExpress.XtraEditors.SimpleButton
        Me.grpSeleccion = New DevExpress.XtraEditors.GroupControl
        Me.grdTarifas = New DevExpress.XtraGrid.GridControl
        Me.grvTarifas = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.lblCliente = New DevExpress.XtraEditors.LabelControl
        Me.lueClientes = New DevExpress.XtraEditors.LookUpEdit
        Me.lblPlantilla = New DevExpress.XtraEditors.LabelControl
        Me.sbtCLIENTE_ReporteDeTarifas = New DevExpress.XtraEditors.SimpleButton
        Me.sbtTAR_Festivos = New DevExpress.XtraEditors.SimpleButton
        Me.sbtCLIENTE_Acciones = New DevExpress.XtraEditors.SimpleButton
        Me.sbtCLIENTE_Editar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtTARIFA_Eliminar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtTARIFA_Agregar = New DevExpress.XtraEditors.SimpleButton
        Me.lblTarifas = New DevExpress.XtraEditors.LabelControl
        Me.lblCliente_Caption = New DevExpress.XtraEditors.LabelControl
        Me.chkInviernoVerano = New DevExpress.XtraEditors.CheckEdit
        Me.lblID = New DevExpress.XtraEditors.LabelControl
        Me.lblID_Caption = New DevExpress.XtraEditors.LabelControl
        Me.sbtZONE_Ver = New DevExpress.XtraEditors.SimpleButton
        Me.lblZona = New DevExpress.XtraEditors.LabelControl
        Me.txtZona = New DevExpress.XtraEditors.TextEdit
        Me.lblNombre_Caption = New DevExpress.XtraEditors.LabelControl
        Me.txtNombre = New DevExpress.XtraEditors.TextEdit
        Me.lblDispositivosAfectados = New DevExpress.XtraEditors.LabelControl
        Me.lblEsPlantilla = New DevExpress.XtraEditors.LabelControl
        Me.sbtTAR_RNG_Periodos = New DevExpress.XtraEditors.SimpleButton
        Me.grdTAR_Rangos = New DevExpress.XtraGrid.GridControl
        Me.grvTAR_Rangos = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.grdTAR_RNG_IDRango = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_Desde = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_L = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_M = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_X = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_J = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_V = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_S = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_D = New DevExpress.XtraGrid.Columns.GridColumn
        Me.grdTAR_RNG_Festivos = New DevExpress.XtraGrid.Columns.GridColumn
        Me.lblTAR_RangoDeFechas = New DevExpress.XtraEditors.LabelControl
        Me.sbtTAR_Tarifa = New DevExpress.XtraEditors.SimpleButton
        Me.sccDetalles = New DevExpress.XtraEditors.SplitContainerControl
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSeleccion.SuspendLayout()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInviernoVerano.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtZona.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sccDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sccDetalles.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(62, 18)
        Me.lblTitulo.TabIndex = 3
        Me.lblTitulo.Text = "Tarifas"
        '
        'grdDispositivos
        '
        Me.grdDispositivos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDispositivos.Location = New System.Drawing.Point(3, 24)
        Me.grdDispositivos.MainView = Me.grvDispositivos
        Me.grdDispositivos.Name = "grdDispositivos"
        Me.grdDispositivos.Size = New System.Drawing.Size(471, 96)
        Me.grdDispositivos.TabIndex = 18
        Me.grdDispositivos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDispositivos})
        '
        'grvDispositivos
        '
        Me.grvDispositivos.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvDispositivos.GridControl = Me.grdDispositivos
        Me.grvDispositivos.Name = "grvDispositivos"
        Me.grvDispositivos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDispositivos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDispositivos.OptionsCustomization.AllowColumnMoving = False
        Me.grvDispositivos.OptionsCustomization.AllowFilter = False
        Me.grvDispositivos.OptionsCustomization.AllowGroup = False
        Me.grvDispositivos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvDispositivos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvDispositivos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvDispositivos.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvDispositivos.OptionsView.ColumnAutoWidth = False
        Me.grvDispositivos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvDispositivos.OptionsView.ShowGroupPanel = False
        Me.grvDispositivos.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'sbtDIS_Agregar
        '
        Me.sbtDIS_Agregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtDIS_Agregar.ImageIndex = 1
        Me.sbtDIS_Agregar.ImageList = Me.imcBotones
        Me.sbtDIS_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDIS_Agregar.Location = New System.Drawing.Point(398, 126)
        Me.sbtDIS_Agregar.Name = "sbtDIS_Agregar"
        Me.sbtDIS_Agregar.Size = New System.Drawing.Size(34, 23)
        Me.sbtDIS_Agregar.TabIndex = 20
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(1, "Simbolo_MAS.png")
        Me.imcBotones.Images.SetKeyName(2, "Simbolo_MENOS.png")
        Me.imcBotones.Images.SetKeyName(3, "Acciones-OK.png")
        Me.imcBotones.Images.SetKeyName(4, "Alerta-OK.png")
        Me.imcBotones.Images.SetKeyName(5, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(6, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(7, "Calendario.png")
        Me.imcBotones.Images.SetKeyName(8, "Refresh.png")
        Me.imcBotones.Images.SetKeyName(9, "Ojo.png")
        Me.imcBotones.Images.SetKeyName(10, "Impresora.png")
        '
        'sbtDIS_Eliminar
        '
        Me.sbtDIS_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtDIS_Eliminar.ImageIndex = 2
        Me.sbtDIS_Eliminar.ImageList = Me.imcBotones
        Me.sbtDIS_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDIS_Eliminar.Location = New System.Drawing.Point(438, 126)
        Me.sbtDIS_Eliminar.Name = "sbtDIS_Eliminar"
        Me.sbtDIS_Eliminar.Size = New System.Drawing.Size(34, 23)
        Me.sbtDIS_Eliminar.TabIndex = 21
        '
        'sbtEditar
        '
        Me.sbtEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtEditar.ImageIndex = 0
        Me.sbtEditar.ImageList = Me.imcBotones
        Me.sbtEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtEditar.Location = New System.Drawing.Point(746, 6)
        Me.sbtEditar.Name = "sbtEditar"
        Me.sbtEditar.Size = New System.Drawing.Size(37, 23)
        Me.sbtEditar.TabIndex = 1
        Me.sbtEditar.ToolTip = "Editar"
        '
        'sbtGuardar
        '
        Me.sbtGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtGuardar.Enabled = False
        Me.sbtGuardar.ImageIndex = 5
        Me.sbtGuardar.ImageList = Me.imcBotones
        Me.sbtGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGuardar.Location = New System.Drawing.Point(703, 6)
        Me.sbtGuardar.Name = "sbtGuardar"
        Me.sbtGuardar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGuardar.TabIndex = 0
        Me.sbtGuardar.ToolTip = "Guardar"
        Me.sbtGuardar.Visible = False
        '
        'sbtCancelar
        '
        Me.sbtCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtCancelar.Enabled = False
        Me.sbtCancelar.ImageIndex = 6
        Me.sbtCancelar.ImageList = Me.imcBotones
        Me.sbtCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCancelar.Location = New System.Drawing.Point(746, 6)
        Me.sbtCancelar.Name = "sbtCancelar"
        Me.sbtCancelar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCancelar.TabIndex = 2
        Me.sbtCancelar.ToolTip = "Guardar"
        Me.sbtCancelar.Visible = False
        '
        'grpSeleccion
        '
        Me.grpSeleccion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpSeleccion.Controls.Add(Me.grdTarifas)
        Me.grpSeleccion.Controls.Add(Me.lblCliente)
        Me.grpSeleccion.Controls.Add(Me.lueClientes)
        Me.grpSeleccion.Controls.Add(Me.lblPlantilla)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_ReporteDeTarifas)
        Me.grpSeleccion.Controls.Add(Me.sbtTAR_Festivos)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_Acciones)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_Editar)
        Me.grpSeleccion.Controls.Add(Me.sbtTARIFA_Eliminar)
        Me.grpSeleccion.Controls.Add(Me.sbtTARIFA_Agregar)
        Me.grpSeleccion.Controls.Add(Me.lblTarifas)
        Me.grpSeleccion.Controls.Add(Me.lblCliente_Caption)
        Me.grpSeleccion.Location = New System.Drawing.Point(0, 49)
        Me.grpSeleccion.Name = "grpSeleccion"
        Me.grpSeleccion.Size = New System.Drawing.Size(302, 415)
        Me.grpSeleccion.TabIndex = 4
        Me.grpSeleccion.Text = "-  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  "
        '
        'grdTarifas
        '
        Me.grdTarifas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTarifas.Location = New System.Drawing.Point(5, 131)
        Me.grdTarifas.MainView = Me.grvTarifas
        Me.grdTarifas.Name = "grdTarifas"
        Me.grdTarifas.Size = New System.Drawing.Size(293, 253)
        Me.grdTarifas.TabIndex = 22
        Me.grdTarifas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTarifas})
        '
        'grvTarifas
        '
        Me.grvTarifas.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvTarifas.GridControl = Me.grdTarifas
        Me.grvTarifas.Name = "grvTarifas"
        Me.grvTarifas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTarifas.OptionsCustomization.AllowFilter = False
        Me.grvTarifas.OptionsCustomization.AllowGroup = False
        Me.grvTarifas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTarifas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTarifas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTarifas.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvTarifas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTarifas.OptionsView.ShowGroupPanel = False
        Me.grvTarifas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'lblCliente
        '
        Me.lblCliente.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Location = New System.Drawing.Point(74, 112)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(12, 13)
        Me.lblCliente.TabIndex = 12
        Me.lblCliente.Text = "---"
        '
        'lueClientes
        '
        Me.lueClientes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lueClientes.Location = New System.Drawing.Point(5, 42)
        Me.lueClientes.Name = "lueClientes"
        Me.lueClientes.Properties.AllowMouseWheel = False
        Me.lueClientes.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lueClientes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lueClientes.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("IDCliente", "ID de Cliente", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Cliente", "Cliente"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("TipoDeCliente", "Tipo de Cliente", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Divisa_ID", "ID de Divisa", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default])})
        Me.lueClientes.Properties.DisplayMember = "Cliente"
        Me.lueClientes.Properties.EditValueChangedDelay = 200
        Me.lueClientes.Properties.HotTrackItems = False
        Me.lueClientes.Properties.ShowFooter = False
        Me.lueClientes.Properties.ShowHeader = False
        Me.lueClientes.Properties.ValueMember = "IDCliente"
        Me.lueClientes.Size = New System.Drawing.Size(291, 20)
        Me.lueClientes.TabIndex = 1
        '
        'lblPlantilla
        '
        Me.lblPlantilla.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPlantilla.Appearance.BackColor = System.Drawing.Color.LightGray
        Me.lblPlantilla.Appearance.BackColor2 = System.Drawing.Color.Transparent
        Me.lblPlantilla.Appearance.ForeColor = System.Drawing.Color.Black
        Me.lblPlantilla.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblPlantilla.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblPlantilla.Location = New System.Drawing.Point(91, 391)
        Me.lblPlantilla.Name = "lblPlantilla"
        Me.lblPlantilla.Size = New System.Drawing.Size(121, 14)
        Me.lblPlantilla.TabIndex = 9
        Me.lblPlantilla.Text = " * Plantilla"
        '
        'sbtCLIENTE_ReporteDeTarifas
        '
        Me.sbtCLIENTE_ReporteDeTarifas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtCLIENTE_ReporteDeTarifas.Enabled = False
        Me.sbtCLIENTE_ReporteDeTarifas.ImageIndex = 10
        Me.sbtCLIENTE_ReporteDeTarifas.ImageList = Me.imcBotones
        Me.sbtCLIENTE_ReporteDeTarifas.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_ReporteDeTarifas.Location = New System.Drawing.Point(261, 70)
        Me.sbtCLIENTE_ReporteDeTarifas.Name = "sbtCLIENTE_ReporteDeTarifas"
        Me.sbtCLIENTE_ReporteDeTarifas.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_ReporteDeTarifas.TabIndex = 5
        Me.sbtCLIENTE_ReporteDeTarifas.ToolTip = "Agregar"
        '
        'sbtTAR_Festivos
        '
        Me.sbtTAR_Festivos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Festivos.Location = New System.Drawing.Point(5, 387)
        Me.sbtTAR_Festivos.Name = "sbtTAR_Festivos"
        Me.sbtTAR_Festivos.Size = New System.Drawing.Size(80, 23)
        Me.sbtTAR_Festivos.TabIndex = 8
        Me.sbtTAR_Festivos.Text = "Ir a Festivos"
        '
        'sbtCLIENTE_Acciones
        '
        Me.sbtCLIENTE_Acciones.ImageIndex = 3
        Me.sbtCLIENTE_Acciones.ImageList = Me.imcBotones
        Me.sbtCLIENTE_Acciones.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_Acciones.Location = New System.Drawing.Point(48, 70)
        Me.sbtCLIENTE_Acciones.Name = "sbtCLIENTE_Acciones"
        Me.sbtCLIENTE_Acciones.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_Acciones.TabIndex = 4
        Me.sbtCLIENTE_Acciones.ToolTip = "Acciones"
        '
        'sbtCLIENTE_Editar
        '
        Me.sbtCLIENTE_Editar.Enabled = False
        Me.sbtCLIENTE_Editar.ImageIndex = 0
        Me.sbtCLIENTE_Editar.ImageList = Me.imcBotones
        Me.sbtCLIENTE_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_Editar.Location = New System.Drawing.Point(5, 70)
        Me.sbtCLIENTE_Editar.Name = "sbtCLIENTE_Editar"
        Me.sbtCLIENTE_Editar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_Editar.TabIndex = 3
        Me.sbtCLIENTE_Editar.ToolTip = "Editar"
        '
        'sbtTARIFA_Eliminar
        '
        Me.sbtTARIFA_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtTARIFA_Eliminar.ImageIndex = 2
        Me.sbtTARIFA_Eliminar.ImageList = Me.imcBotones
        Me.sbtTARIFA_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTARIFA_Eliminar.Location = New System.Drawing.Point(261, 387)
        Me.sbtTARIFA_Eliminar.Name = "sbtTARIFA_Eliminar"
        Me.sbtTARIFA_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.sbtTARIFA_Eliminar.TabIndex = 11
        Me.sbtTARIFA_Eliminar.ToolTip = "Eliminar"
        '
        'sbtTARIFA_Agregar
        '
        Me.sbtTARIFA_Agregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtTARIFA_Agregar.ImageIndex = 1
        Me.sbtTARIFA_Agregar.ImageList = Me.imcBotones
        Me.sbtTARIFA_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTARIFA_Agregar.Location = New System.Drawing.Point(218, 387)
        Me.sbtTARIFA_Agregar.Name = "sbtTARIFA_Agregar"
        Me.sbtTARIFA_Agregar.Size = New System.Drawing.Size(37, 23)
        Me.sbtTARIFA_Agregar.TabIndex = 10
        Me.sbtTARIFA_Agregar.ToolTip = "Agregar"
        '
        'lblTarifas
        '
        Me.lblTarifas.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarifas.Location = New System.Drawing.Point(5, 112)
        Me.lblTarifas.Name = "lblTarifas"
        Me.lblTarifas.Size = New System.Drawing.Size(37, 13)
        Me.lblTarifas.TabIndex = 6
        Me.lblTarifas.Text = "Tarifas:"
        '
        'lblCliente_Caption
        '
        Me.lblCliente_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente_Caption.Location = New System.Drawing.Point(5, 23)
        Me.lblCliente_Caption.Name = "lblCliente_Caption"
        Me.lblCliente_Caption.Size = New System.Drawing.Size(37, 13)
        Me.lblCliente_Caption.TabIndex = 0
        Me.lblCliente_Caption.Text = "Cliente:"
        '
        'chkInviernoVerano
        '
        Me.chkInviernoVerano.Location = New System.Drawing.Point(434, 47)
        Me.chkInviernoVerano.Name = "chkInviernoVerano"
        Me.chkInviernoVerano.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkInviernoVerano.Properties.Appearance.Options.UseFont = True
        Me.chkInviernoVerano.Properties.Caption = "Invierno / Verano"
        Me.chkInviernoVerano.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.chkInviernoVerano.Properties.ReadOnly = True
        Me.chkInviernoVerano.Size = New System.Drawing.Size(166, 19)
        Me.chkInviernoVerano.TabIndex = 7
        '
        'lblID
        '
        Me.lblID.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblID.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblID.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblID.Location = New System.Drawing.Point(371, 50)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(57, 13)
        Me.lblID.TabIndex = 6
        Me.lblID.Text = "---"
        '
        'lblID_Caption
        '
        Me.lblID_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblID_Caption.Location = New System.Drawing.Point(308, 50)
        Me.lblID_Caption.Name = "lblID_Caption"
        Me.lblID_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblID_Caption.TabIndex = 5
        Me.lblID_Caption.Text = "ID:"
        '
        'sbtZONE_Ver
        '
        Me.sbtZONE_Ver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtZONE_Ver.ImageIndex = 9
        Me.sbtZONE_Ver.ImageList = Me.imcBotones
        Me.sbtZONE_Ver.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtZONE_Ver.Location = New System.Drawing.Point(756, 98)
        Me.sbtZONE_Ver.Name = "sbtZONE_Ver"
        Me.sbtZONE_Ver.Size = New System.Drawing.Size(27, 19)
        Me.sbtZONE_Ver.TabIndex = 13
        Me.sbtZONE_Ver.ToolTip = "Acciones"
        '
        'lblZona
        '
        Me.lblZona.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblZona.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblZona.Location = New System.Drawing.Point(308, 100)
        Me.lblZona.Name = "lblZona"
        Me.lblZona.Size = New System.Drawing.Size(56, 13)
        Me.lblZona.TabIndex = 11
        Me.lblZona.Text = "Zona:"
        '
        'txtZona
        '
        Me.txtZona.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtZona.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtZona.Location = New System.Drawing.Point(371, 97)
        Me.txtZona.Name = "txtZona"
        Me.txtZona.Properties.ReadOnly = True
        Me.txtZona.Size = New System.Drawing.Size(385, 20)
        Me.txtZona.TabIndex = 12
        '
        'lblNombre_Caption
        '
        Me.lblNombre_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre_Caption.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblNombre_Caption.Location = New System.Drawing.Point(308, 74)
        Me.lblNombre_Caption.Name = "lblNombre_Caption"
        Me.lblNombre_Caption.Size = New System.Drawing.Size(56, 13)
        Me.lblNombre_Caption.TabIndex = 9
        Me.lblNombre_Caption.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtNombre.Location = New System.Drawing.Point(370, 71)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Properties.ReadOnly = True
        Me.txtNombre.Size = New System.Drawing.Size(413, 20)
        Me.txtNombre.TabIndex = 10
        '
        'lblDispositivosAfectados
        '
        Me.lblDispositivosAfectados.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivosAfectados.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDispositivosAfectados.Location = New System.Drawing.Point(3, 5)
        Me.lblDispositivosAfectados.Name = "lblDispositivosAfectados"
        Me.lblDispositivosAfectados.Size = New System.Drawing.Size(286, 13)
        Me.lblDispositivosAfectados.TabIndex = 17
        Me.lblDispositivosAfectados.Text = "Dispositivos que utilizan la tarifa:"
        '
        'lblEsPlantilla
        '
        Me.lblEsPlantilla.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEsPlantilla.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblEsPlantilla.Appearance.BackColor2 = System.Drawing.Color.LightGray
        Me.lblEsPlantilla.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                        Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEsPlantilla.Appearance.ForeColor = System.Drawing.Color.Black
        Me.lblEsPlantilla.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblEsPlantilla.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblEsPlantilla.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblEsPlantilla.Location = New System.Drawing.Point(628, 47)
        Me.lblEsPlantilla.Name = "lblEsPlantilla"
        Me.lblEsPlantilla.Size = New System.Drawing.Size(155, 18)
        Me.lblEsPlantilla.TabIndex = 8
        Me.lblEsPlantilla.Text = "PLANTILLA"
        Me.lblEsPlantilla.Visible = False
        '
        'sbtTAR_RNG_Periodos
        '
        Me.sbtTAR_RNG_Periodos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_RNG_Periodos.Location = New System.Drawing.Point(0, 151)
        Me.sbtTAR_RNG_Periodos.Name = "sbtTAR_RNG_Periodos"
        Me.sbtTAR_RNG_Periodos.Size = New System.Drawing.Size(103, 23)
        Me.sbtTAR_RNG_Periodos.TabIndex = 16
        Me.sbtTAR_RNG_Periodos.Text = "Periodos y Precios"
        '
        'grdTAR_Rangos
        '
        Me.grdTAR_Rangos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTAR_Rangos.Location = New System.Drawing.Point(0, 22)
        Me.grdTAR_Rangos.MainView = Me.grvTAR_Rangos
        Me.grdTAR_Rangos.Name = "grdTAR_Rangos"
        Me.grdTAR_Rangos.Size = New System.Drawing.Size(471, 126)
        Me.grdTAR_Rangos.TabIndex = 15
        Me.grdTAR_Rangos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTAR_Rangos})
        '
        'grvTAR_Rangos
        '
        Me.grvTAR_Rangos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.grdTAR_RNG_IDRango, Me.grdTAR_RNG_Desde, Me.grdTAR_RNG_L, Me.grdTAR_RNG_M, Me.grdTAR_RNG_X, Me.grdTAR_RNG_J, Me.grdTAR_RNG_V, Me.grdTAR_RNG_S, Me.grdTAR_RNG_D, Me.grdTAR_RNG_Festivos})
        Me.grvTAR_Rangos.GridControl = Me.grdTAR_Rangos
        Me.grvTAR_Rangos.Name = "grvTAR_Rangos"
        Me.grvTAR_Rangos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Rangos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Rangos.OptionsCustomization.AllowColumnMoving = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowColumnResizing = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowFilter = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowGroup = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowSort = False
        Me.grvTAR_Rangos.OptionsHint.ShowColumnHeaderHints = False
        Me.grvTAR_Rangos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTAR_Rangos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTAR_Rangos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTAR_Rangos.OptionsView.ShowGroupPanel = False
        Me.grvTAR_Rangos.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'grdTAR_RNG_IDRango
        '
        Me.grdTAR_RNG_IDRango.Caption = "IDRango"
        Me.grdTAR_RNG_IDRango.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.grdTAR_RNG_IDRango.FieldName = "IDRango"
        Me.grdTAR_RNG_IDRango.Name = "grdTAR_RNG_IDRango"
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowEdit = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowIncrementalSearch = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowMove = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowShowHide = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowSize = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdTAR_RNG_IDRango.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_IDRango.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_IDRango.OptionsColumn.ShowCaption = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.ShowInCustomizationForm = False
        Me.grdTAR_RNG_IDRango.OptionsColumn.TabStop = False
        Me.grdTAR_RNG_IDRango.Width = 80
        '
        'grdTAR_RNG_Desde
        '
        Me.grdTAR_RNG_Desde.Caption = "Desde"
        Me.grdTAR_RNG_Desde.FieldName = "Desde"
        Me.grdTAR_RNG_Desde.Name = "grdTAR_RNG_Desde"
        Me.grdTAR_RNG_Desde.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_Desde.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdTAR_RNG_Desde.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_Desde.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_Desde.Visible = True
        Me.grdTAR_RNG_Desde.VisibleIndex = 0
        Me.grdTAR_RNG_Desde.Width = 50
        '
        'grdTAR_RNG_L
        '
        Me.grdTAR_RNG_L.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_L.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_L.Caption = "Lu"
        Me.grdTAR_RNG_L.FieldName = "L"
        Me.grdTAR_RNG_L.Name = "grdTAR_RNG_L"
        Me.grdTAR_RNG_L.OptionsColumn.AllowEdit = False
        Me.grdTAR_RNG_L.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_L.OptionsColumn.AllowSize = False
        Me.grdTAR_RNG_L.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_L.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_L.Visible = True
        Me.grdTAR_RNG_L.VisibleIndex = 1
        Me.grdTAR_RNG_L.Width = 30
        '
        'grdTAR_RNG_M
        '
        Me.grdTAR_RNG_M.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_M.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_M.Caption = "Ma"
        Me.grdTAR_RNG_M.FieldName = "M"
        Me.grdTAR_RNG_M.Name = "grdTAR_RNG_M"
        Me.grdTAR_RNG_M.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_M.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_M.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_M.Visible = True
        Me.grdTAR_RNG_M.VisibleIndex = 2
        Me.grdTAR_RNG_M.Width = 30
        '
        'grdTAR_RNG_X
        '
        Me.grdTAR_RNG_X.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_X.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_X.Caption = "Mi"
        Me.grdTAR_RNG_X.FieldName = "X"
        Me.grdTAR_RNG_X.Name = "grdTAR_RNG_X"
        Me.grdTAR_RNG_X.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_X.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_X.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_X.Visible = True
        Me.grdTAR_RNG_X.VisibleIndex = 3
        Me.grdTAR_RNG_X.Width = 30
        '
        'grdTAR_RNG_J
        '
        Me.grdTAR_RNG_J.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_J.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_J.Caption = "Ju"
        Me.grdTAR_RNG_J.FieldName = "J"
        Me.grdTAR_RNG_J.Name = "grdTAR_RNG_J"
        Me.grdTAR_RNG_J.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_J.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_J.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_J.Visible = True
        Me.grdTAR_RNG_J.VisibleIndex = 4
        Me.grdTAR_RNG_J.Width = 30
        '
        'grdTAR_RNG_V
        '
        Me.grdTAR_RNG_V.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_V.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_V.Caption = "Vi"
        Me.grdTAR_RNG_V.FieldName = "V"
        Me.grdTAR_RNG_V.Name = "grdTAR_RNG_V"
        Me.grdTAR_RNG_V.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_V.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_V.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_V.Visible = True
        Me.grdTAR_RNG_V.VisibleIndex = 5
        Me.grdTAR_RNG_V.Width = 30
        '
        'grdTAR_RNG_S
        '
        Me.grdTAR_RNG_S.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_S.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_S.Caption = "Sa"
        Me.grdTAR_RNG_S.FieldName = "S"
        Me.grdTAR_RNG_S.Name = "grdTAR_RNG_S"
        Me.grdTAR_RNG_S.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_S.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_S.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_S.Visible = True
        Me.grdTAR_RNG_S.VisibleIndex = 6
        Me.grdTAR_RNG_S.Width = 30
        '
        'grdTAR_RNG_D
        '
        Me.grdTAR_RNG_D.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_D.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_D.Caption = "Do"
        Me.grdTAR_RNG_D.FieldName = "D"
        Me.grdTAR_RNG_D.Name = "grdTAR_RNG_D"
        Me.grdTAR_RNG_D.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_D.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_D.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_D.Visible = True
        Me.grdTAR_RNG_D.VisibleIndex = 7
        Me.grdTAR_RNG_D.Width = 30
        '
        'grdTAR_RNG_Festivos
        '
        Me.grdTAR_RNG_Festivos.AppearanceHeader.Options.UseTextOptions = True
        Me.grdTAR_RNG_Festivos.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.grdTAR_RNG_Festivos.Caption = "Festivos"
        Me.grdTAR_RNG_Festivos.FieldName = "AplicarEnFestivos"
        Me.grdTAR_RNG_Festivos.Name = "grdTAR_RNG_Festivos"
        Me.grdTAR_RNG_Festivos.OptionsColumn.AllowFocus = False
        Me.grdTAR_RNG_Festivos.OptionsColumn.FixedWidth = True
        Me.grdTAR_RNG_Festivos.OptionsColumn.ReadOnly = True
        Me.grdTAR_RNG_Festivos.Visible = True
        Me.grdTAR_RNG_Festivos.VisibleIndex = 8
        Me.grdTAR_RNG_Festivos.Width = 60
        '
        'lblTAR_RangoDeFechas
        '
        Me.lblTAR_RangoDeFechas.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTAR_RangoDeFechas.Location = New System.Drawing.Point(0, 3)
        Me.lblTAR_RangoDeFechas.Name = "lblTAR_RangoDeFechas"
        Me.lblTAR_RangoDeFechas.Size = New System.Drawing.Size(85, 13)
        Me.lblTAR_RangoDeFechas.TabIndex = 14
        Me.lblTAR_RangoDeFechas.Text = "Rango de fechas:"
        '
        'sbtTAR_Tarifa
        '
        Me.sbtTAR_Tarifa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Tarifa.Location = New System.Drawing.Point(0, 126)
        Me.sbtTAR_Tarifa.Name = "sbtTAR_Tarifa"
        Me.sbtTAR_Tarifa.Size = New System.Drawing.Size(103, 23)
        Me.sbtTAR_Tarifa.TabIndex = 19
        Me.sbtTAR_Tarifa.Text = "Ir a Dispositivo"
        '
        'sccDetalles
        '
        Me.sccDetalles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sccDetalles.Horizontal = False
        Me.sccDetalles.Location = New System.Drawing.Point(308, 123)
        Me.sccDetalles.Name = "sccDetalles"
        Me.sccDetalles.Panel1.Controls.Add(Me.lblTAR_RangoDeFechas)
        Me.sccDetalles.Panel1.Controls.Add(Me.grdTAR_Rangos)
        Me.sccDetalles.Panel1.Controls.Add(Me.sbtTAR_RNG_Periodos)
        Me.sccDetalles.Panel1.MinSize = 120
        Me.sccDetalles.Panel1.Text = "Panel1"
        Me.sccDetalles.Panel2.Controls.Add(Me.lblDispositivosAfectados)
        Me.sccDetalles.Panel2.Controls.Add(Me.sbtTAR_Tarifa)
        Me.sccDetalles.Panel2.Controls.Add(Me.sbtDIS_Eliminar)
        Me.sccDetalles.Panel2.Controls.Add(Me.sbtDIS_Agregar)
        Me.sccDetalles.Panel2.Controls.Add(Me.grdDispositivos)
        Me.sccDetalles.Panel2.MinSize = 120
        Me.sccDetalles.Panel2.Text = "Panel2"
        Me.sccDetalles.Size = New System.Drawing.Size(475, 337)
        Me.sccDetalles.SplitterPosition = 180
        Me.sccDetalles.TabIndex = 22
        Me.sccDetalles.Text = "SplitContainerControl1"
        '
        'frmADMIN_TARIFAS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 473)
        Me.Controls.Add(Me.sccDetalles)
        Me.Controls.Add(Me.lblEsPlantilla)
        Me.Controls.Add(Me.lblNombre_Caption)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.chkInviernoVerano)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblID_Caption)
        Me.Controls.Add(Me.sbtZONE_Ver)
        Me.Controls.Add(Me.lblZona)
        Me.Controls.Add(Me.txtZona)
        Me.Controls.Add(Me.grpSeleccion)
        Me.Controls.Add(Me.sbtEditar)
        Me.Controls.Add(Me.sbtGuardar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.sbtCancelar)
        Me.KeyPreview = True
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(806, 511)
        Me.Name = "frmADMIN_TARIFAS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tarifas"
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSeleccion.ResumeLayout(False)
        Me.grpSeleccion.PerformLayout()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInviernoVerano.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtZona.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sccDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sccDetalles.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdDispositivos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvDispositivos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sbtDIS_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtDIS_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents sbtEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpSeleccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents sbtCLIENTE_Acciones As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCLIENTE_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTARIFA_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTARIFA_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblTarifas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCliente_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkInviernoVerano As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtZONE_Ver As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblZona As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtZona As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNombre_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDispositivosAfectados As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtCLIENTE_ReporteDeTarifas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblPlantilla As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEsPlantilla As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtTAR_Festivos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTAR_RNG_Periodos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdTAR_Rangos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTAR_Rangos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grdTAR_RNG_IDRango As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_Desde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_L As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_M As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_X As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_J As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_V As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_S As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_D As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdTAR_RNG_Festivos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblTAR_RangoDeFechas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtTAR_Tarifa As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lueClientes As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdTarifas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTarifas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sccDetalles As DevExpress.XtraEditors.SplitContainerControl
End Class
