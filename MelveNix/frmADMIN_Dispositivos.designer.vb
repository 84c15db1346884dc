Partial Class frmADMIN_Dispositivos
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Dispositivos))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.xtpDatos = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpDatos_Tarifas = New DevExpress.XtraTab.XtraTabPage()
        Me.sccTarifas = New DevExpress.XtraEditors.SplitContainerControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.sbtTAR_IrAGrupo = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtTAR_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.grdGruposTarificacion = New DevExpress.XtraGrid.GridControl()
        Me.grvGruposTarificacion = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colGRP_IDGT = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGRP_FechaAplicacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGRP_NombreGrupo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.sbtTAR_Agregar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblTarifas_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grdTarifas = New DevExpress.XtraGrid.GridControl()
        Me.grvTarifas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTAR_IDTarifa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_NombreTarifa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_Zona = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.sbtTAR_Tarifa = New DevExpress.XtraEditors.SimpleButton()
        Me.lblTAR_RangoDeFechas = New DevExpress.XtraEditors.LabelControl()
        Me.sbtTAR_RNG_Periodos = New DevExpress.XtraEditors.SimpleButton()
        Me.grdTAR_Rangos = New DevExpress.XtraGrid.GridControl()
        Me.grvTAR_Rangos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grdTAR_RNG_IDRango = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_L = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_M = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_X = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_J = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_V = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_S = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_D = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdTAR_RNG_Festivos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtpDatos_ESP_REE_Fiscal = New DevExpress.XtraTab.XtraTabPage()
        Me.dteCFISC_InicioDeFacturacion = New DevExpress.XtraEditors.DateEdit()
        Me.lblCFISC_InicioDeFacturacion = New DevExpress.XtraEditors.LabelControl()
        Me.lblCFISC_P6_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P6 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_P5_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P5 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_P4_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P4 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_P3_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P3 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_P2_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P2 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_P1_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_P1 = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_PotenciasContratadas_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblCFISC_CodParticipante_Subcaption = New DevExpress.XtraEditors.LabelControl()
        Me.lblCFISC_LicenciaHasta_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_LicenciaHasta = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_Password_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_Password = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_PuntoMedida_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_PuntoMedida = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_DireccionEnlace_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_DireccionEnlace = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_Telefono_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_Telefono = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_CUPS_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_CUPS = New DevExpress.XtraEditors.TextEdit()
        Me.lblCFISC_CodParticipante_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtCFISC_CodParticipante = New DevExpress.XtraEditors.TextEdit()
        Me.lblDispositivoSeleccionadoEsMedidorFiscal = New DevExpress.XtraEditors.LabelControl()
        Me.sbtTAR_Festivos = New DevExpress.XtraEditors.SimpleButton()
        Me.cbeTipoDispositivo = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblDispositivo_Zona = New DevExpress.XtraEditors.LabelControl()
        Me.lblDISP_Tipo = New DevExpress.XtraEditors.LabelControl()
        Me.txtDispositivo_Zona = New DevExpress.XtraEditors.TextEdit()
        Me.txtDispositivo_HostName = New DevExpress.XtraEditors.TextEdit()
        Me.lblDispositivo_Puerto = New DevExpress.XtraEditors.LabelControl()
        Me.txtDispositivo_Puerto = New DevExpress.XtraEditors.TextEdit()
        Me.lblDISP_Tipo_Descripcion = New DevExpress.XtraEditors.LabelControl()
        Me.lblDispositivo_Nombre = New DevExpress.XtraEditors.LabelControl()
        Me.txtDispositivo_Descripcion = New DevExpress.XtraEditors.TextEdit()
        Me.lblDispositivo_Host = New DevExpress.XtraEditors.LabelControl()
        Me.uAgrYDisp = New MelveNix.usrADMIN_SelectorAgrupacionYDispositivo()
        Me.sbtZONE_Ver = New DevExpress.XtraEditors.SimpleButton()
        Me.lblID_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblID = New DevExpress.XtraEditors.LabelControl()
        Me.sbtEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.chkEditContradorFiscal = New DevExpress.XtraEditors.CheckEdit()
        Me.lblGrupoTarificacion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGrupoTarificacion = New DevExpress.XtraEditors.LabelControl()
        Me.lblAgrupacion_ID = New DevExpress.XtraEditors.LabelControl()
        Me.lblAgrupacion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblAgrupacion = New DevExpress.XtraEditors.LabelControl()
        CType(Me.xtpDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpDatos.SuspendLayout()
        Me.xtpDatos_Tarifas.SuspendLayout()
        CType(Me.sccTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sccTarifas.SuspendLayout()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGruposTarificacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvGruposTarificacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpDatos_ESP_REE_Fiscal.SuspendLayout()
        CType(Me.dteCFISC_InicioDeFacturacion.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteCFISC_InicioDeFacturacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_P1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_LicenciaHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_Password.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_PuntoMedida.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_DireccionEnlace.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_Telefono.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_CUPS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCFISC_CodParticipante.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbeTipoDispositivo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDispositivo_Zona.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDispositivo_HostName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDispositivo_Puerto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDispositivo_Descripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkEditContradorFiscal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(102, 18)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Dispositivos"
        '
        'xtpDatos
        '
        Me.xtpDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.xtpDatos.Location = New System.Drawing.Point(187, 177)
        Me.xtpDatos.Name = "xtpDatos"
        Me.xtpDatos.SelectedTabPage = Me.xtpDatos_Tarifas
        Me.xtpDatos.Size = New System.Drawing.Size(574, 276)
        Me.xtpDatos.TabIndex = 23
        Me.xtpDatos.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpDatos_Tarifas, Me.xtpDatos_ESP_REE_Fiscal})
        '
        'xtpDatos_Tarifas
        '
        Me.xtpDatos_Tarifas.Controls.Add(Me.sccTarifas)
        Me.xtpDatos_Tarifas.Name = "xtpDatos_Tarifas"
        Me.xtpDatos_Tarifas.Size = New System.Drawing.Size(570, 251)
        Me.xtpDatos_Tarifas.Text = "Tarifas"
        '
        'sccTarifas
        '
        Me.sccTarifas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sccTarifas.Horizontal = False
        Me.sccTarifas.Location = New System.Drawing.Point(0, 0)
        Me.sccTarifas.Name = "sccTarifas"
        '
        'sccTarifas.Panel1
        '
        Me.sccTarifas.Panel1.Controls.Add(Me.LabelControl1)
        Me.sccTarifas.Panel1.Controls.Add(Me.sbtTAR_IrAGrupo)
        Me.sccTarifas.Panel1.Controls.Add(Me.sbtTAR_Eliminar)
        Me.sccTarifas.Panel1.Controls.Add(Me.grdGruposTarificacion)
        Me.sccTarifas.Panel1.Controls.Add(Me.sbtTAR_Agregar)
        Me.sccTarifas.Panel1.Controls.Add(Me.lblTarifas_Caption)
        Me.sccTarifas.Panel1.Controls.Add(Me.grdTarifas)
        Me.sccTarifas.Panel1.Controls.Add(Me.sbtTAR_Tarifa)
        Me.sccTarifas.Panel1.MinSize = 120
        Me.sccTarifas.Panel1.Text = "Panel1"
        '
        'sccTarifas.Panel2
        '
        Me.sccTarifas.Panel2.Controls.Add(Me.lblTAR_RangoDeFechas)
        Me.sccTarifas.Panel2.Controls.Add(Me.sbtTAR_RNG_Periodos)
        Me.sccTarifas.Panel2.Controls.Add(Me.grdTAR_Rangos)
        Me.sccTarifas.Panel2.MinSize = 100
        Me.sccTarifas.Panel2.Text = "Panel2"
        Me.sccTarifas.Size = New System.Drawing.Size(570, 251)
        Me.sccTarifas.SplitterPosition = 148
        Me.sccTarifas.TabIndex = 15
        Me.sccTarifas.Text = "SplitContainerControl1"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(0, 1)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(110, 13)
        Me.LabelControl1.TabIndex = 14
        Me.LabelControl1.Text = "Grupos de Tarificación:"
        '
        'sbtTAR_IrAGrupo
        '
        Me.sbtTAR_IrAGrupo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_IrAGrupo.Location = New System.Drawing.Point(1, 114)
        Me.sbtTAR_IrAGrupo.Name = "sbtTAR_IrAGrupo"
        Me.sbtTAR_IrAGrupo.Size = New System.Drawing.Size(85, 23)
        Me.sbtTAR_IrAGrupo.TabIndex = 13
        Me.sbtTAR_IrAGrupo.Text = "Ir a Grupo"
        '
        'sbtTAR_Eliminar
        '
        Me.sbtTAR_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Eliminar.ImageIndex = 2
        Me.sbtTAR_Eliminar.ImageList = Me.imcBotones
        Me.sbtTAR_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTAR_Eliminar.Location = New System.Drawing.Point(539, 114)
        Me.sbtTAR_Eliminar.Name = "sbtTAR_Eliminar"
        Me.sbtTAR_Eliminar.Size = New System.Drawing.Size(34, 23)
        Me.sbtTAR_Eliminar.TabIndex = 3
        Me.sbtTAR_Eliminar.Visible = False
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
        '
        'grdGruposTarificacion
        '
        Me.grdGruposTarificacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdGruposTarificacion.Location = New System.Drawing.Point(0, 17)
        Me.grdGruposTarificacion.MainView = Me.grvGruposTarificacion
        Me.grdGruposTarificacion.Name = "grdGruposTarificacion"
        Me.grdGruposTarificacion.Size = New System.Drawing.Size(256, 94)
        Me.grdGruposTarificacion.TabIndex = 12
        Me.grdGruposTarificacion.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvGruposTarificacion})
        '
        'grvGruposTarificacion
        '
        Me.grvGruposTarificacion.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGRP_IDGT, Me.colGRP_FechaAplicacion, Me.colGRP_NombreGrupo})
        Me.grvGruposTarificacion.GridControl = Me.grdGruposTarificacion
        Me.grvGruposTarificacion.Name = "grvGruposTarificacion"
        Me.grvGruposTarificacion.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvGruposTarificacion.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvGruposTarificacion.OptionsCustomization.AllowColumnMoving = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowColumnResizing = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowFilter = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowGroup = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvGruposTarificacion.OptionsLayout.Columns.AddNewColumns = False
        Me.grvGruposTarificacion.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvGruposTarificacion.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvGruposTarificacion.OptionsView.ShowGroupPanel = False
        Me.grvGruposTarificacion.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colGRP_IDGT
        '
        Me.colGRP_IDGT.Caption = "IDGT"
        Me.colGRP_IDGT.FieldName = "IDGT"
        Me.colGRP_IDGT.Name = "colGRP_IDGT"
        '
        'colGRP_FechaAplicacion
        '
        Me.colGRP_FechaAplicacion.Caption = "Desde"
        Me.colGRP_FechaAplicacion.DisplayFormat.FormatString = "d"
        Me.colGRP_FechaAplicacion.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colGRP_FechaAplicacion.FieldName = "DATE"
        Me.colGRP_FechaAplicacion.Name = "colGRP_FechaAplicacion"
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowEdit = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowFocus = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowIncrementalSearch = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowMove = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowShowHide = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowSize = False
        Me.colGRP_FechaAplicacion.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colGRP_FechaAplicacion.OptionsColumn.FixedWidth = True
        Me.colGRP_FechaAplicacion.OptionsColumn.ReadOnly = True
        Me.colGRP_FechaAplicacion.OptionsColumn.ShowInCustomizationForm = False
        Me.colGRP_FechaAplicacion.OptionsColumn.TabStop = False
        Me.colGRP_FechaAplicacion.Visible = True
        Me.colGRP_FechaAplicacion.VisibleIndex = 0
        Me.colGRP_FechaAplicacion.Width = 80
        '
        'colGRP_NombreGrupo
        '
        Me.colGRP_NombreGrupo.Caption = "Grupo de Tarificación"
        Me.colGRP_NombreGrupo.FieldName = "NAME"
        Me.colGRP_NombreGrupo.Name = "colGRP_NombreGrupo"
        Me.colGRP_NombreGrupo.OptionsColumn.AllowEdit = False
        Me.colGRP_NombreGrupo.OptionsColumn.AllowFocus = False
        Me.colGRP_NombreGrupo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.colGRP_NombreGrupo.OptionsColumn.ReadOnly = True
        Me.colGRP_NombreGrupo.Visible = True
        Me.colGRP_NombreGrupo.VisibleIndex = 1
        Me.colGRP_NombreGrupo.Width = 300
        '
        'sbtTAR_Agregar
        '
        Me.sbtTAR_Agregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Agregar.ImageIndex = 1
        Me.sbtTAR_Agregar.ImageList = Me.imcBotones
        Me.sbtTAR_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTAR_Agregar.Location = New System.Drawing.Point(499, 114)
        Me.sbtTAR_Agregar.Name = "sbtTAR_Agregar"
        Me.sbtTAR_Agregar.Size = New System.Drawing.Size(34, 23)
        Me.sbtTAR_Agregar.TabIndex = 2
        Me.sbtTAR_Agregar.Visible = False
        '
        'lblTarifas_Caption
        '
        Me.lblTarifas_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTarifas_Caption.Location = New System.Drawing.Point(262, 1)
        Me.lblTarifas_Caption.Name = "lblTarifas_Caption"
        Me.lblTarifas_Caption.Size = New System.Drawing.Size(37, 13)
        Me.lblTarifas_Caption.TabIndex = 11
        Me.lblTarifas_Caption.Text = "Tarifas:"
        '
        'grdTarifas
        '
        Me.grdTarifas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTarifas.Location = New System.Drawing.Point(262, 17)
        Me.grdTarifas.MainView = Me.grvTarifas
        Me.grdTarifas.Name = "grdTarifas"
        Me.grdTarifas.Size = New System.Drawing.Size(311, 94)
        Me.grdTarifas.TabIndex = 0
        Me.grdTarifas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTarifas})
        '
        'grvTarifas
        '
        Me.grvTarifas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTAR_IDTarifa, Me.colTAR_Desde, Me.colTAR_NombreTarifa, Me.colTAR_Zona})
        Me.grvTarifas.GridControl = Me.grdTarifas
        Me.grvTarifas.Name = "grvTarifas"
        Me.grvTarifas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTarifas.OptionsCustomization.AllowColumnResizing = False
        Me.grvTarifas.OptionsCustomization.AllowFilter = False
        Me.grvTarifas.OptionsCustomization.AllowGroup = False
        Me.grvTarifas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTarifas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTarifas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTarifas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTarifas.OptionsView.ShowGroupPanel = False
        Me.grvTarifas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colTAR_IDTarifa
        '
        Me.colTAR_IDTarifa.Caption = "IDTarifa"
        Me.colTAR_IDTarifa.FieldName = "IDTarifa"
        Me.colTAR_IDTarifa.Name = "colTAR_IDTarifa"
        '
        'colTAR_Desde
        '
        Me.colTAR_Desde.Caption = "Desde"
        Me.colTAR_Desde.DisplayFormat.FormatString = "d"
        Me.colTAR_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colTAR_Desde.FieldName = "Fecha_Desde"
        Me.colTAR_Desde.Name = "colTAR_Desde"
        Me.colTAR_Desde.OptionsColumn.AllowEdit = False
        Me.colTAR_Desde.OptionsColumn.AllowFocus = False
        Me.colTAR_Desde.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_Desde.OptionsColumn.AllowIncrementalSearch = False
        Me.colTAR_Desde.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_Desde.OptionsColumn.AllowMove = False
        Me.colTAR_Desde.OptionsColumn.AllowShowHide = False
        Me.colTAR_Desde.OptionsColumn.AllowSize = False
        Me.colTAR_Desde.OptionsColumn.FixedWidth = True
        Me.colTAR_Desde.OptionsColumn.ReadOnly = True
        Me.colTAR_Desde.OptionsColumn.ShowInCustomizationForm = False
        Me.colTAR_Desde.OptionsColumn.TabStop = False
        Me.colTAR_Desde.Visible = True
        Me.colTAR_Desde.VisibleIndex = 0
        Me.colTAR_Desde.Width = 80
        '
        'colTAR_NombreTarifa
        '
        Me.colTAR_NombreTarifa.Caption = "Tarifa"
        Me.colTAR_NombreTarifa.FieldName = "NombreTarifa"
        Me.colTAR_NombreTarifa.Name = "colTAR_NombreTarifa"
        Me.colTAR_NombreTarifa.OptionsColumn.AllowEdit = False
        Me.colTAR_NombreTarifa.OptionsColumn.AllowFocus = False
        Me.colTAR_NombreTarifa.OptionsColumn.ReadOnly = True
        Me.colTAR_NombreTarifa.Visible = True
        Me.colTAR_NombreTarifa.VisibleIndex = 1
        Me.colTAR_NombreTarifa.Width = 300
        '
        'colTAR_Zona
        '
        Me.colTAR_Zona.Caption = "Zona"
        Me.colTAR_Zona.FieldName = "Zona"
        Me.colTAR_Zona.Name = "colTAR_Zona"
        '
        'sbtTAR_Tarifa
        '
        Me.sbtTAR_Tarifa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Tarifa.Location = New System.Drawing.Point(262, 114)
        Me.sbtTAR_Tarifa.Name = "sbtTAR_Tarifa"
        Me.sbtTAR_Tarifa.Size = New System.Drawing.Size(85, 23)
        Me.sbtTAR_Tarifa.TabIndex = 1
        Me.sbtTAR_Tarifa.Text = "Ir a Tarifa"
        '
        'lblTAR_RangoDeFechas
        '
        Me.lblTAR_RangoDeFechas.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTAR_RangoDeFechas.Location = New System.Drawing.Point(0, 0)
        Me.lblTAR_RangoDeFechas.Name = "lblTAR_RangoDeFechas"
        Me.lblTAR_RangoDeFechas.Size = New System.Drawing.Size(85, 13)
        Me.lblTAR_RangoDeFechas.TabIndex = 4
        Me.lblTAR_RangoDeFechas.Text = "Rango de fechas:"
        '
        'sbtTAR_RNG_Periodos
        '
        Me.sbtTAR_RNG_Periodos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_RNG_Periodos.Location = New System.Drawing.Point(0, 74)
        Me.sbtTAR_RNG_Periodos.Name = "sbtTAR_RNG_Periodos"
        Me.sbtTAR_RNG_Periodos.Size = New System.Drawing.Size(104, 23)
        Me.sbtTAR_RNG_Periodos.TabIndex = 6
        Me.sbtTAR_RNG_Periodos.Text = "Periodos y Precios"
        '
        'grdTAR_Rangos
        '
        Me.grdTAR_Rangos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTAR_Rangos.Location = New System.Drawing.Point(0, 16)
        Me.grdTAR_Rangos.MainView = Me.grvTAR_Rangos
        Me.grdTAR_Rangos.Name = "grdTAR_Rangos"
        Me.grdTAR_Rangos.Size = New System.Drawing.Size(572, 52)
        Me.grdTAR_Rangos.TabIndex = 5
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
        'xtpDatos_ESP_REE_Fiscal
        '
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.dteCFISC_InicioDeFacturacion)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_InicioDeFacturacion)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P6_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P6)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P5_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P5)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P4_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P4)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P3_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P3)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P2_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P2)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_P1_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_P1)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_PotenciasContratadas_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_CodParticipante_Subcaption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_LicenciaHasta_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_LicenciaHasta)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_Password_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_Password)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_PuntoMedida_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_PuntoMedida)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_DireccionEnlace_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_DireccionEnlace)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_Telefono_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_Telefono)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_CUPS_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_CUPS)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblCFISC_CodParticipante_Caption)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.txtCFISC_CodParticipante)
        Me.xtpDatos_ESP_REE_Fiscal.Controls.Add(Me.lblDispositivoSeleccionadoEsMedidorFiscal)
        Me.xtpDatos_ESP_REE_Fiscal.Name = "xtpDatos_ESP_REE_Fiscal"
        Me.xtpDatos_ESP_REE_Fiscal.PageVisible = False
        Me.xtpDatos_ESP_REE_Fiscal.Size = New System.Drawing.Size(570, 251)
        Me.xtpDatos_ESP_REE_Fiscal.Text = "Dispositivo FISCAL"
        '
        'dteCFISC_InicioDeFacturacion
        '
        Me.dteCFISC_InicioDeFacturacion.EditValue = Nothing
        Me.dteCFISC_InicioDeFacturacion.Location = New System.Drawing.Point(463, 159)
        Me.dteCFISC_InicioDeFacturacion.Name = "dteCFISC_InicioDeFacturacion"
        Me.dteCFISC_InicioDeFacturacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteCFISC_InicioDeFacturacion.Properties.ReadOnly = True
        Me.dteCFISC_InicioDeFacturacion.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteCFISC_InicioDeFacturacion.Size = New System.Drawing.Size(88, 20)
        Me.dteCFISC_InicioDeFacturacion.TabIndex = 17
        '
        'lblCFISC_InicioDeFacturacion
        '
        Me.lblCFISC_InicioDeFacturacion.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_InicioDeFacturacion.Location = New System.Drawing.Point(358, 162)
        Me.lblCFISC_InicioDeFacturacion.Name = "lblCFISC_InicioDeFacturacion"
        Me.lblCFISC_InicioDeFacturacion.Size = New System.Drawing.Size(101, 13)
        Me.lblCFISC_InicioDeFacturacion.TabIndex = 16
        Me.lblCFISC_InicioDeFacturacion.Text = "Inicio de facturación:"
        '
        'lblCFISC_P6_Caption
        '
        Me.lblCFISC_P6_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P6_Caption.Location = New System.Drawing.Point(406, 225)
        Me.lblCFISC_P6_Caption.Name = "lblCFISC_P6_Caption"
        Me.lblCFISC_P6_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P6_Caption.TabIndex = 29
        Me.lblCFISC_P6_Caption.Text = "P6:"
        '
        'txtCFISC_P6
        '
        Me.txtCFISC_P6.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P6.Location = New System.Drawing.Point(428, 222)
        Me.txtCFISC_P6.Name = "txtCFISC_P6"
        Me.txtCFISC_P6.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P6.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P6.Properties.ReadOnly = True
        Me.txtCFISC_P6.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P6.TabIndex = 30
        '
        'lblCFISC_P5_Caption
        '
        Me.lblCFISC_P5_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P5_Caption.Location = New System.Drawing.Point(329, 225)
        Me.lblCFISC_P5_Caption.Name = "lblCFISC_P5_Caption"
        Me.lblCFISC_P5_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P5_Caption.TabIndex = 27
        Me.lblCFISC_P5_Caption.Text = "P5:"
        '
        'txtCFISC_P5
        '
        Me.txtCFISC_P5.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P5.Location = New System.Drawing.Point(351, 222)
        Me.txtCFISC_P5.Name = "txtCFISC_P5"
        Me.txtCFISC_P5.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P5.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P5.Properties.ReadOnly = True
        Me.txtCFISC_P5.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P5.TabIndex = 28
        '
        'lblCFISC_P4_Caption
        '
        Me.lblCFISC_P4_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P4_Caption.Location = New System.Drawing.Point(252, 225)
        Me.lblCFISC_P4_Caption.Name = "lblCFISC_P4_Caption"
        Me.lblCFISC_P4_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P4_Caption.TabIndex = 25
        Me.lblCFISC_P4_Caption.Text = "P4:"
        '
        'txtCFISC_P4
        '
        Me.txtCFISC_P4.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P4.Location = New System.Drawing.Point(274, 222)
        Me.txtCFISC_P4.Name = "txtCFISC_P4"
        Me.txtCFISC_P4.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P4.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P4.Properties.ReadOnly = True
        Me.txtCFISC_P4.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P4.TabIndex = 26
        '
        'lblCFISC_P3_Caption
        '
        Me.lblCFISC_P3_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P3_Caption.Location = New System.Drawing.Point(175, 225)
        Me.lblCFISC_P3_Caption.Name = "lblCFISC_P3_Caption"
        Me.lblCFISC_P3_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P3_Caption.TabIndex = 23
        Me.lblCFISC_P3_Caption.Text = "P3:"
        '
        'txtCFISC_P3
        '
        Me.txtCFISC_P3.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P3.Location = New System.Drawing.Point(197, 222)
        Me.txtCFISC_P3.Name = "txtCFISC_P3"
        Me.txtCFISC_P3.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P3.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P3.Properties.ReadOnly = True
        Me.txtCFISC_P3.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P3.TabIndex = 24
        '
        'lblCFISC_P2_Caption
        '
        Me.lblCFISC_P2_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P2_Caption.Location = New System.Drawing.Point(98, 225)
        Me.lblCFISC_P2_Caption.Name = "lblCFISC_P2_Caption"
        Me.lblCFISC_P2_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P2_Caption.TabIndex = 21
        Me.lblCFISC_P2_Caption.Text = "P2:"
        '
        'txtCFISC_P2
        '
        Me.txtCFISC_P2.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P2.Location = New System.Drawing.Point(120, 222)
        Me.txtCFISC_P2.Name = "txtCFISC_P2"
        Me.txtCFISC_P2.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P2.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P2.Properties.ReadOnly = True
        Me.txtCFISC_P2.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P2.TabIndex = 22
        '
        'lblCFISC_P1_Caption
        '
        Me.lblCFISC_P1_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_P1_Caption.Location = New System.Drawing.Point(21, 225)
        Me.lblCFISC_P1_Caption.Name = "lblCFISC_P1_Caption"
        Me.lblCFISC_P1_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblCFISC_P1_Caption.TabIndex = 19
        Me.lblCFISC_P1_Caption.Text = "P1:"
        '
        'txtCFISC_P1
        '
        Me.txtCFISC_P1.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_P1.Location = New System.Drawing.Point(43, 222)
        Me.txtCFISC_P1.Name = "txtCFISC_P1"
        Me.txtCFISC_P1.Properties.Mask.EditMask = "f"
        Me.txtCFISC_P1.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_P1.Properties.ReadOnly = True
        Me.txtCFISC_P1.Size = New System.Drawing.Size(39, 20)
        Me.txtCFISC_P1.TabIndex = 20
        '
        'lblCFISC_PotenciasContratadas_Caption
        '
        Me.lblCFISC_PotenciasContratadas_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_PotenciasContratadas_Caption.Location = New System.Drawing.Point(11, 203)
        Me.lblCFISC_PotenciasContratadas_Caption.Name = "lblCFISC_PotenciasContratadas_Caption"
        Me.lblCFISC_PotenciasContratadas_Caption.Size = New System.Drawing.Size(137, 13)
        Me.lblCFISC_PotenciasContratadas_Caption.TabIndex = 18
        Me.lblCFISC_PotenciasContratadas_Caption.Text = "Potencias contratadas [kW]:"
        '
        'lblCFISC_CodParticipante_Subcaption
        '
        Me.lblCFISC_CodParticipante_Subcaption.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_CodParticipante_Subcaption.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.lblCFISC_CodParticipante_Subcaption.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblCFISC_CodParticipante_Subcaption.Location = New System.Drawing.Point(193, 156)
        Me.lblCFISC_CodParticipante_Subcaption.Name = "lblCFISC_CodParticipante_Subcaption"
        Me.lblCFISC_CodParticipante_Subcaption.Size = New System.Drawing.Size(94, 27)
        Me.lblCFISC_CodParticipante_Subcaption.TabIndex = 15
        Me.lblCFISC_CodParticipante_Subcaption.Text = "(Para exportación de ficheros 'P1')"
        '
        'lblCFISC_LicenciaHasta_Caption
        '
        Me.lblCFISC_LicenciaHasta_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_LicenciaHasta_Caption.Location = New System.Drawing.Point(11, 54)
        Me.lblCFISC_LicenciaHasta_Caption.Name = "lblCFISC_LicenciaHasta_Caption"
        Me.lblCFISC_LicenciaHasta_Caption.Size = New System.Drawing.Size(71, 13)
        Me.lblCFISC_LicenciaHasta_Caption.TabIndex = 1
        Me.lblCFISC_LicenciaHasta_Caption.Text = "Licencia hasta:"
        '
        'txtCFISC_LicenciaHasta
        '
        Me.txtCFISC_LicenciaHasta.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_LicenciaHasta.Location = New System.Drawing.Point(98, 51)
        Me.txtCFISC_LicenciaHasta.Name = "txtCFISC_LicenciaHasta"
        Me.txtCFISC_LicenciaHasta.Properties.ReadOnly = True
        Me.txtCFISC_LicenciaHasta.Size = New System.Drawing.Size(89, 20)
        Me.txtCFISC_LicenciaHasta.TabIndex = 2
        '
        'lblCFISC_Password_Caption
        '
        Me.lblCFISC_Password_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_Password_Caption.Location = New System.Drawing.Point(11, 121)
        Me.lblCFISC_Password_Caption.Name = "lblCFISC_Password_Caption"
        Me.lblCFISC_Password_Caption.Size = New System.Drawing.Size(50, 13)
        Me.lblCFISC_Password_Caption.TabIndex = 11
        Me.lblCFISC_Password_Caption.Text = "Password:"
        '
        'txtCFISC_Password
        '
        Me.txtCFISC_Password.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_Password.Location = New System.Drawing.Point(98, 118)
        Me.txtCFISC_Password.Name = "txtCFISC_Password"
        Me.txtCFISC_Password.Properties.Mask.EditMask = "d"
        Me.txtCFISC_Password.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_Password.Properties.ReadOnly = True
        Me.txtCFISC_Password.Size = New System.Drawing.Size(89, 20)
        Me.txtCFISC_Password.TabIndex = 12
        '
        'lblCFISC_PuntoMedida_Caption
        '
        Me.lblCFISC_PuntoMedida_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_PuntoMedida_Caption.Location = New System.Drawing.Point(358, 95)
        Me.lblCFISC_PuntoMedida_Caption.Name = "lblCFISC_PuntoMedida_Caption"
        Me.lblCFISC_PuntoMedida_Caption.Size = New System.Drawing.Size(84, 13)
        Me.lblCFISC_PuntoMedida_Caption.TabIndex = 9
        Me.lblCFISC_PuntoMedida_Caption.Text = "Punto de medida:"
        '
        'txtCFISC_PuntoMedida
        '
        Me.txtCFISC_PuntoMedida.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_PuntoMedida.Location = New System.Drawing.Point(463, 92)
        Me.txtCFISC_PuntoMedida.Name = "txtCFISC_PuntoMedida"
        Me.txtCFISC_PuntoMedida.Properties.Mask.EditMask = "d"
        Me.txtCFISC_PuntoMedida.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_PuntoMedida.Properties.ReadOnly = True
        Me.txtCFISC_PuntoMedida.Size = New System.Drawing.Size(88, 20)
        Me.txtCFISC_PuntoMedida.TabIndex = 10
        '
        'lblCFISC_DireccionEnlace_Caption
        '
        Me.lblCFISC_DireccionEnlace_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_DireccionEnlace_Caption.Location = New System.Drawing.Point(198, 95)
        Me.lblCFISC_DireccionEnlace_Caption.Name = "lblCFISC_DireccionEnlace_Caption"
        Me.lblCFISC_DireccionEnlace_Caption.Size = New System.Drawing.Size(70, 13)
        Me.lblCFISC_DireccionEnlace_Caption.TabIndex = 7
        Me.lblCFISC_DireccionEnlace_Caption.Text = "Dir. de enlace:"
        '
        'txtCFISC_DireccionEnlace
        '
        Me.txtCFISC_DireccionEnlace.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_DireccionEnlace.Location = New System.Drawing.Point(284, 92)
        Me.txtCFISC_DireccionEnlace.Name = "txtCFISC_DireccionEnlace"
        Me.txtCFISC_DireccionEnlace.Properties.Mask.EditMask = "d"
        Me.txtCFISC_DireccionEnlace.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_DireccionEnlace.Properties.ReadOnly = True
        Me.txtCFISC_DireccionEnlace.Size = New System.Drawing.Size(61, 20)
        Me.txtCFISC_DireccionEnlace.TabIndex = 8
        '
        'lblCFISC_Telefono_Caption
        '
        Me.lblCFISC_Telefono_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_Telefono_Caption.Location = New System.Drawing.Point(11, 95)
        Me.lblCFISC_Telefono_Caption.Name = "lblCFISC_Telefono_Caption"
        Me.lblCFISC_Telefono_Caption.Size = New System.Drawing.Size(46, 13)
        Me.lblCFISC_Telefono_Caption.TabIndex = 5
        Me.lblCFISC_Telefono_Caption.Text = "Teléfono:"
        '
        'txtCFISC_Telefono
        '
        Me.txtCFISC_Telefono.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_Telefono.Location = New System.Drawing.Point(98, 92)
        Me.txtCFISC_Telefono.Name = "txtCFISC_Telefono"
        Me.txtCFISC_Telefono.Properties.Mask.EditMask = "d"
        Me.txtCFISC_Telefono.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_Telefono.Properties.ReadOnly = True
        Me.txtCFISC_Telefono.Size = New System.Drawing.Size(89, 20)
        Me.txtCFISC_Telefono.TabIndex = 6
        '
        'lblCFISC_CUPS_Caption
        '
        Me.lblCFISC_CUPS_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_CUPS_Caption.Location = New System.Drawing.Point(198, 54)
        Me.lblCFISC_CUPS_Caption.Name = "lblCFISC_CUPS_Caption"
        Me.lblCFISC_CUPS_Caption.Size = New System.Drawing.Size(30, 13)
        Me.lblCFISC_CUPS_Caption.TabIndex = 3
        Me.lblCFISC_CUPS_Caption.Text = "CUPS:"
        '
        'txtCFISC_CUPS
        '
        Me.txtCFISC_CUPS.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_CUPS.Location = New System.Drawing.Point(284, 51)
        Me.txtCFISC_CUPS.Name = "txtCFISC_CUPS"
        Me.txtCFISC_CUPS.Properties.ReadOnly = True
        Me.txtCFISC_CUPS.Size = New System.Drawing.Size(267, 20)
        Me.txtCFISC_CUPS.TabIndex = 4
        '
        'lblCFISC_CodParticipante_Caption
        '
        Me.lblCFISC_CodParticipante_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCFISC_CodParticipante_Caption.Location = New System.Drawing.Point(11, 162)
        Me.lblCFISC_CodParticipante_Caption.Name = "lblCFISC_CodParticipante_Caption"
        Me.lblCFISC_CodParticipante_Caption.Size = New System.Drawing.Size(102, 13)
        Me.lblCFISC_CodParticipante_Caption.TabIndex = 13
        Me.lblCFISC_CodParticipante_Caption.Text = "Cod. de participante:"
        '
        'txtCFISC_CodParticipante
        '
        Me.txtCFISC_CodParticipante.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCFISC_CodParticipante.Location = New System.Drawing.Point(131, 159)
        Me.txtCFISC_CodParticipante.Name = "txtCFISC_CodParticipante"
        Me.txtCFISC_CodParticipante.Properties.Mask.EditMask = "d"
        Me.txtCFISC_CodParticipante.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCFISC_CodParticipante.Properties.ReadOnly = True
        Me.txtCFISC_CodParticipante.Size = New System.Drawing.Size(56, 20)
        Me.txtCFISC_CodParticipante.TabIndex = 14
        '
        'lblDispositivoSeleccionadoEsMedidorFiscal
        '
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Location = New System.Drawing.Point(3, 17)
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Name = "lblDispositivoSeleccionadoEsMedidorFiscal"
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Size = New System.Drawing.Size(562, 18)
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.TabIndex = 0
        Me.lblDispositivoSeleccionadoEsMedidorFiscal.Text = "El dispositivo seleccionado es un MEDIDOR FISCAL español"
        '
        'sbtTAR_Festivos
        '
        Me.sbtTAR_Festivos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtTAR_Festivos.Location = New System.Drawing.Point(679, 126)
        Me.sbtTAR_Festivos.Name = "sbtTAR_Festivos"
        Me.sbtTAR_Festivos.Size = New System.Drawing.Size(82, 20)
        Me.sbtTAR_Festivos.TabIndex = 18
        Me.sbtTAR_Festivos.Text = "Ir a Festivos"
        '
        'cbeTipoDispositivo
        '
        Me.cbeTipoDispositivo.Location = New System.Drawing.Point(249, 96)
        Me.cbeTipoDispositivo.Name = "cbeTipoDispositivo"
        Me.cbeTipoDispositivo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbeTipoDispositivo.Properties.Items.AddRange(New Object() {"GCE v 4.0 o superior", "KAMSTRUP 382Jx...", "OwaSys"})
        Me.cbeTipoDispositivo.Properties.ReadOnly = True
        Me.cbeTipoDispositivo.Size = New System.Drawing.Size(178, 20)
        Me.cbeTipoDispositivo.TabIndex = 11
        '
        'lblDispositivo_Zona
        '
        Me.lblDispositivo_Zona.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDispositivo_Zona.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivo_Zona.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblDispositivo_Zona.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblDispositivo_Zona.Location = New System.Drawing.Point(433, 129)
        Me.lblDispositivo_Zona.Name = "lblDispositivo_Zona"
        Me.lblDispositivo_Zona.Size = New System.Drawing.Size(68, 13)
        Me.lblDispositivo_Zona.TabIndex = 15
        Me.lblDispositivo_Zona.Text = "Zona:"
        '
        'lblDISP_Tipo
        '
        Me.lblDISP_Tipo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDISP_Tipo.Location = New System.Drawing.Point(187, 97)
        Me.lblDISP_Tipo.Name = "lblDISP_Tipo"
        Me.lblDISP_Tipo.Size = New System.Drawing.Size(24, 13)
        Me.lblDISP_Tipo.TabIndex = 10
        Me.lblDISP_Tipo.Text = "Tipo:"
        '
        'txtDispositivo_Zona
        '
        Me.txtDispositivo_Zona.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDispositivo_Zona.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDispositivo_Zona.Location = New System.Drawing.Point(507, 126)
        Me.txtDispositivo_Zona.Name = "txtDispositivo_Zona"
        Me.txtDispositivo_Zona.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDispositivo_Zona.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDispositivo_Zona.Properties.ReadOnly = True
        Me.txtDispositivo_Zona.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtDispositivo_Zona.Size = New System.Drawing.Size(148, 20)
        Me.txtDispositivo_Zona.TabIndex = 16
        '
        'txtDispositivo_HostName
        '
        Me.txtDispositivo_HostName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDispositivo_HostName.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDispositivo_HostName.Location = New System.Drawing.Point(249, 150)
        Me.txtDispositivo_HostName.Name = "txtDispositivo_HostName"
        Me.txtDispositivo_HostName.Properties.ReadOnly = True
        Me.txtDispositivo_HostName.Size = New System.Drawing.Size(178, 20)
        Me.txtDispositivo_HostName.TabIndex = 20
        '
        'lblDispositivo_Puerto
        '
        Me.lblDispositivo_Puerto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDispositivo_Puerto.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivo_Puerto.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblDispositivo_Puerto.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblDispositivo_Puerto.Location = New System.Drawing.Point(433, 153)
        Me.lblDispositivo_Puerto.Name = "lblDispositivo_Puerto"
        Me.lblDispositivo_Puerto.Size = New System.Drawing.Size(68, 13)
        Me.lblDispositivo_Puerto.TabIndex = 21
        Me.lblDispositivo_Puerto.Text = "Puerto:"
        '
        'txtDispositivo_Puerto
        '
        Me.txtDispositivo_Puerto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDispositivo_Puerto.EditValue = "0"
        Me.txtDispositivo_Puerto.Location = New System.Drawing.Point(507, 150)
        Me.txtDispositivo_Puerto.Name = "txtDispositivo_Puerto"
        Me.txtDispositivo_Puerto.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDispositivo_Puerto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDispositivo_Puerto.Properties.Mask.EditMask = "d"
        Me.txtDispositivo_Puerto.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtDispositivo_Puerto.Properties.ReadOnly = True
        Me.txtDispositivo_Puerto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtDispositivo_Puerto.Size = New System.Drawing.Size(59, 20)
        Me.txtDispositivo_Puerto.TabIndex = 22
        '
        'lblDISP_Tipo_Descripcion
        '
        Me.lblDISP_Tipo_Descripcion.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDISP_Tipo_Descripcion.Location = New System.Drawing.Point(433, 101)
        Me.lblDISP_Tipo_Descripcion.Name = "lblDISP_Tipo_Descripcion"
        Me.lblDISP_Tipo_Descripcion.Size = New System.Drawing.Size(83, 11)
        Me.lblDISP_Tipo_Descripcion.TabIndex = 12
        Me.lblDISP_Tipo_Descripcion.Text = "(Tipo de dispositivo)"
        '
        'lblDispositivo_Nombre
        '
        Me.lblDispositivo_Nombre.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivo_Nombre.Location = New System.Drawing.Point(187, 129)
        Me.lblDispositivo_Nombre.Name = "lblDispositivo_Nombre"
        Me.lblDispositivo_Nombre.Size = New System.Drawing.Size(41, 13)
        Me.lblDispositivo_Nombre.TabIndex = 13
        Me.lblDispositivo_Nombre.Text = "Nombre:"
        '
        'txtDispositivo_Descripcion
        '
        Me.txtDispositivo_Descripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDispositivo_Descripcion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDispositivo_Descripcion.Location = New System.Drawing.Point(249, 126)
        Me.txtDispositivo_Descripcion.Name = "txtDispositivo_Descripcion"
        Me.txtDispositivo_Descripcion.Properties.ReadOnly = True
        Me.txtDispositivo_Descripcion.Size = New System.Drawing.Size(178, 20)
        Me.txtDispositivo_Descripcion.TabIndex = 14
        '
        'lblDispositivo_Host
        '
        Me.lblDispositivo_Host.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivo_Host.Location = New System.Drawing.Point(187, 153)
        Me.lblDispositivo_Host.Name = "lblDispositivo_Host"
        Me.lblDispositivo_Host.Size = New System.Drawing.Size(26, 13)
        Me.lblDispositivo_Host.TabIndex = 19
        Me.lblDispositivo_Host.Text = "Host:"
        '
        'uAgrYDisp
        '
        Me.uAgrYDisp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.uAgrYDisp.BackColor = System.Drawing.Color.DimGray
        Me.uAgrYDisp.Column_IDAgrupacion = CType(0, Long)
        Me.uAgrYDisp.Column_IDCliente = CType(0, Long)
        Me.uAgrYDisp.Column_IDDispositivo = CType(0, Long)
        Me.uAgrYDisp.EditarAgrupaciones = True
        Me.uAgrYDisp.Location = New System.Drawing.Point(0, 49)
        Me.uAgrYDisp.Name = "uAgrYDisp"
        Me.uAgrYDisp.Size = New System.Drawing.Size(180, 404)
        Me.uAgrYDisp.TabIndex = 4
        '
        'sbtZONE_Ver
        '
        Me.sbtZONE_Ver.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtZONE_Ver.ImageIndex = 9
        Me.sbtZONE_Ver.ImageList = Me.imcBotones
        Me.sbtZONE_Ver.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtZONE_Ver.Location = New System.Drawing.Point(656, 126)
        Me.sbtZONE_Ver.Name = "sbtZONE_Ver"
        Me.sbtZONE_Ver.Size = New System.Drawing.Size(22, 20)
        Me.sbtZONE_Ver.TabIndex = 17
        Me.sbtZONE_Ver.ToolTip = "Acciones"
        '
        'lblID_Caption
        '
        Me.lblID_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblID_Caption.Location = New System.Drawing.Point(187, 50)
        Me.lblID_Caption.Name = "lblID_Caption"
        Me.lblID_Caption.Size = New System.Drawing.Size(16, 13)
        Me.lblID_Caption.TabIndex = 5
        Me.lblID_Caption.Text = "ID:"
        '
        'lblID
        '
        Me.lblID.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblID.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblID.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblID.Location = New System.Drawing.Point(249, 50)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(57, 13)
        Me.lblID.TabIndex = 6
        Me.lblID.Text = "---"
        '
        'sbtEditar
        '
        Me.sbtEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtEditar.ImageIndex = 0
        Me.sbtEditar.ImageList = Me.imcBotones
        Me.sbtEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtEditar.Location = New System.Drawing.Point(724, 7)
        Me.sbtEditar.Name = "sbtEditar"
        Me.sbtEditar.Size = New System.Drawing.Size(37, 23)
        Me.sbtEditar.TabIndex = 2
        Me.sbtEditar.ToolTip = "Editar"
        '
        'sbtGuardar
        '
        Me.sbtGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtGuardar.Enabled = False
        Me.sbtGuardar.ImageIndex = 5
        Me.sbtGuardar.ImageList = Me.imcBotones
        Me.sbtGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGuardar.Location = New System.Drawing.Point(679, 7)
        Me.sbtGuardar.Name = "sbtGuardar"
        Me.sbtGuardar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGuardar.TabIndex = 1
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
        Me.sbtCancelar.Location = New System.Drawing.Point(724, 7)
        Me.sbtCancelar.Name = "sbtCancelar"
        Me.sbtCancelar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCancelar.TabIndex = 3
        Me.sbtCancelar.ToolTip = "Guardar"
        Me.sbtCancelar.Visible = False
        '
        'chkEditContradorFiscal
        '
        Me.chkEditContradorFiscal.Location = New System.Drawing.Point(291, 48)
        Me.chkEditContradorFiscal.Name = "chkEditContradorFiscal"
        Me.chkEditContradorFiscal.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEditContradorFiscal.Properties.Appearance.Options.UseFont = True
        Me.chkEditContradorFiscal.Properties.Appearance.Options.UseTextOptions = True
        Me.chkEditContradorFiscal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkEditContradorFiscal.Properties.Caption = "Contrador fiscal:"
        Me.chkEditContradorFiscal.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkEditContradorFiscal.Properties.ReadOnly = True
        Me.chkEditContradorFiscal.Size = New System.Drawing.Size(136, 19)
        Me.chkEditContradorFiscal.TabIndex = 7
        '
        'lblGrupoTarificacion_Caption
        '
        Me.lblGrupoTarificacion_Caption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrupoTarificacion_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupoTarificacion_Caption.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGrupoTarificacion_Caption.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblGrupoTarificacion_Caption.Location = New System.Drawing.Point(433, 51)
        Me.lblGrupoTarificacion_Caption.Name = "lblGrupoTarificacion_Caption"
        Me.lblGrupoTarificacion_Caption.Size = New System.Drawing.Size(157, 13)
        Me.lblGrupoTarificacion_Caption.TabIndex = 8
        Me.lblGrupoTarificacion_Caption.Text = "Grupo de Tarificación actual:"
        '
        'lblGrupoTarificacion
        '
        Me.lblGrupoTarificacion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGrupoTarificacion.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrupoTarificacion.Location = New System.Drawing.Point(596, 51)
        Me.lblGrupoTarificacion.Name = "lblGrupoTarificacion"
        Me.lblGrupoTarificacion.Size = New System.Drawing.Size(15, 13)
        Me.lblGrupoTarificacion.TabIndex = 9
        Me.lblGrupoTarificacion.Text = "---"
        '
        'lblAgrupacion_ID
        '
        Me.lblAgrupacion_ID.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAgrupacion_ID.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblAgrupacion_ID.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblAgrupacion_ID.Location = New System.Drawing.Point(264, 74)
        Me.lblAgrupacion_ID.Name = "lblAgrupacion_ID"
        Me.lblAgrupacion_ID.Size = New System.Drawing.Size(42, 13)
        Me.lblAgrupacion_ID.TabIndex = 25
        Me.lblAgrupacion_ID.Text = "---"
        '
        'lblAgrupacion_Caption
        '
        Me.lblAgrupacion_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAgrupacion_Caption.Location = New System.Drawing.Point(187, 74)
        Me.lblAgrupacion_Caption.Name = "lblAgrupacion_Caption"
        Me.lblAgrupacion_Caption.Size = New System.Drawing.Size(67, 13)
        Me.lblAgrupacion_Caption.TabIndex = 24
        Me.lblAgrupacion_Caption.Text = "Agrupación:"
        '
        'lblAgrupacion
        '
        Me.lblAgrupacion.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAgrupacion.Location = New System.Drawing.Point(312, 74)
        Me.lblAgrupacion.Name = "lblAgrupacion"
        Me.lblAgrupacion.Size = New System.Drawing.Size(15, 13)
        Me.lblAgrupacion.TabIndex = 55
        Me.lblAgrupacion.Text = "---"
        '
        'frmADMIN_Dispositivos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(768, 459)
        Me.Controls.Add(Me.lblAgrupacion)
        Me.Controls.Add(Me.lblAgrupacion_ID)
        Me.Controls.Add(Me.lblAgrupacion_Caption)
        Me.Controls.Add(Me.lblGrupoTarificacion)
        Me.Controls.Add(Me.lblGrupoTarificacion_Caption)
        Me.Controls.Add(Me.sbtTAR_Festivos)
        Me.Controls.Add(Me.chkEditContradorFiscal)
        Me.Controls.Add(Me.sbtEditar)
        Me.Controls.Add(Me.sbtGuardar)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblID_Caption)
        Me.Controls.Add(Me.sbtZONE_Ver)
        Me.Controls.Add(Me.uAgrYDisp)
        Me.Controls.Add(Me.xtpDatos)
        Me.Controls.Add(Me.cbeTipoDispositivo)
        Me.Controls.Add(Me.lblDispositivo_Zona)
        Me.Controls.Add(Me.lblDISP_Tipo)
        Me.Controls.Add(Me.txtDispositivo_Zona)
        Me.Controls.Add(Me.txtDispositivo_HostName)
        Me.Controls.Add(Me.lblDispositivo_Puerto)
        Me.Controls.Add(Me.txtDispositivo_Puerto)
        Me.Controls.Add(Me.lblDISP_Tipo_Descripcion)
        Me.Controls.Add(Me.lblDispositivo_Nombre)
        Me.Controls.Add(Me.txtDispositivo_Descripcion)
        Me.Controls.Add(Me.lblDispositivo_Host)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.sbtCancelar)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(784, 497)
        Me.Name = "frmADMIN_Dispositivos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dispositivos"
        CType(Me.xtpDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpDatos.ResumeLayout(False)
        Me.xtpDatos_Tarifas.ResumeLayout(False)
        CType(Me.sccTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sccTarifas.ResumeLayout(False)
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGruposTarificacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvGruposTarificacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpDatos_ESP_REE_Fiscal.ResumeLayout(False)
        Me.xtpDatos_ESP_REE_Fiscal.PerformLayout()
        CType(Me.dteCFISC_InicioDeFacturacion.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteCFISC_InicioDeFacturacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_P1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_LicenciaHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_Password.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_PuntoMedida.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_DireccionEnlace.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_Telefono.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_CUPS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCFISC_CodParticipante.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbeTipoDispositivo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDispositivo_Zona.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDispositivo_HostName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDispositivo_Puerto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDispositivo_Descripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkEditContradorFiscal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
