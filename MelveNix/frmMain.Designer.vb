Partial Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim GalleryItemGroup1 As DevExpress.XtraBars.Ribbon.GalleryItemGroup = New DevExpress.XtraBars.Ribbon.GalleryItemGroup()
        Dim DefaultAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim DefaultAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim GridLevelNode1 As DevExpress.XtraGrid.GridLevelNode = New DevExpress.XtraGrid.GridLevelNode()
        Me.RibbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.apmMenuAplicacion = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.bbtAcercaDe = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtSalir = New DevExpress.XtraBars.BarButtonItem()
        Me.imcIconos16 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.bbtnOpciones = New DevExpress.XtraBars.BarButtonItem()
        Me.rbgEstilos = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.bsInformacion = New DevExpress.XtraBars.BarStaticItem()
        Me.bbtnListadoClientes_Activos = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiEspTrabajo_Copiar = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiVisitarAsMonitor = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiVisitarSeldeno = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAlertas = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiConsumoEntreFechas_Agrupacion = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiOrgVentana_Guardar = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiEvolucionConsumo = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiEvolucionGND = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiTendenciaConsumo = New DevExpress.XtraBars.BarButtonItem()
        Me.beiDisposiciones = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryVistas = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.bbiOrgVentana_Eliminar = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPanelMonitor = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCerrarVista = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAcumulado = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiMinYMax = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiConsumosUnitarios = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiConsumosMensual = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiQHSemanales = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExtraccionDeDatos = New DevExpress.XtraBars.BarButtonItem()
        Me.bsiAplicacion = New DevExpress.XtraBars.BarStaticItem()
        Me.beiLOGO = New DevExpress.XtraBars.BarEditItem()
        Me.ripeLOGO = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.bsiDISTRIB_Caption = New DevExpress.XtraBars.BarStaticItem()
        Me.bsiDISTRIB_Linea1 = New DevExpress.XtraBars.BarStaticItem()
        Me.bsiDISTRIB_Linea2 = New DevExpress.XtraBars.BarStaticItem()
        Me.bbiReiniciarComunicación = New DevExpress.XtraBars.BarButtonItem()
        Me.beiLogoBranding = New DevExpress.XtraBars.BarEditItem()
        Me.ripeLogoBranding = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.bbiQHSemanal_PAP = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiQHSemanal_PRE = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiQHSemanal_PHI = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAE_RPT_DesviacionesSemanales = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportarAExcel = New DevExpress.XtraBars.BarButtonItem()
        Me.beiProgreso = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemProgressBar()
        Me.bbiExportarATXT = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportarAPDF = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportarAWord = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiExportarAHTML = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_GestionUsuarios = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_PropiedadesAdministrador = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_GestionClientes = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_Dispositivos = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_Agrupaciones = New DevExpress.XtraBars.BarButtonItem()
        Me.skinGalleryBarItem = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.bbiPrueba = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiCostePorProducción = New DevExpress.XtraBars.BarButtonItem()
        Me.beiLED = New DevExpress.XtraBars.BarEditItem()
        Me.ripeLED = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.bbiConsumosPorPeriodoYDia = New DevExpress.XtraBars.BarButtonItem()
        Me.bbi2TR_MinYMax = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPUE = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_PUE = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiQHSemanal_LB = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiPrediccionSemanal = New DevExpress.XtraBars.BarButtonItem()
        Me.beiLOGOMini = New DevExpress.XtraBars.BarEditItem()
        Me.ripeLogoMini = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.bbiContadorFiscal = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_Tarifas = New DevExpress.XtraBars.BarButtonItem()
        Me.bbtnADMIN_GrupoTarificacion = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAlertas_QH = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiAsistenteModeloConsumo = New DevExpress.XtraBars.BarButtonItem()
        Me.bbiADMIN_AlertasQH = New DevExpress.XtraBars.BarButtonItem()
        Me.imcIconos32 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.rpAuxiliares = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_Auxiliares = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAuxiliaresConfiguracion = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAuxiliares_Skin = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgEspacioTrabajo = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_EspacioTrabajo = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgOpcionesEspacioTrabajo = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgOrganizacionDeVentanas = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggVentana = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggPaneles = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgConsultaDatos = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_ConsultaDatos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggModeloAutomatico = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggConsultaPorAgrupacion = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggDatosAgrupacion = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggConsultaPorMedidorTemperatura = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAE_AnalisisEnergetico = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_AnalisisEnergeticoProfesional = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggAnalisis = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggAE_Consumos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpggAE_ReporteDeDatos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgModulosContratables = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_Modulos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgModulos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAdministrador = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.rpgLOGO_Administrador = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAdminSistema = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAdminDispositivos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgAdminContadorOficial = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemImageEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.RepositoryItemPictureEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemImageEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.DISTRIB_Linea1_Link = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepositoryItemPictureEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.RepositoryItemImageEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.RibbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.tmrQuickToolbar = New System.Windows.Forms.Timer(Me.components)
        Me.tcpCliente = New Dart.PowerTCP.Sockets.Tcp(Me.components)
        Me.grpAdministracion = New DevExpress.XtraEditors.GroupControl()
        Me.pnlVerDatos = New DevExpress.XtraEditors.PanelControl()
        Me.scrGRP_Mediciones = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.pccPopupContainer = New DevExpress.XtraEditors.PopupContainerControl()
        Me.lstMedidores = New DevExpress.XtraEditors.ListBoxControl()
        Me.grpConsumoAcumulado = New DevExpress.XtraEditors.GroupControl()
        Me.pctGASTO_ACUMULADO_CO2 = New DevExpress.XtraEditors.PictureEdit()
        Me.lblGASTO_ACUMULADO_Año = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_Año_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_CO2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_Mes = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_Semana_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_Semana = New DevExpress.XtraEditors.LabelControl()
        Me.lblGASTO_ACUMULADO_Mes_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grpPUE_DCIE = New DevExpress.XtraEditors.GroupControl()
        Me.lblPUE = New DevExpress.XtraEditors.LabelControl()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.sbtEditarPUE = New DevExpress.XtraEditors.SimpleButton()
        Me.pctDCIE = New DevExpress.XtraEditors.PictureEdit()
        Me.lblDCIE = New DevExpress.XtraEditors.LabelControl()
        Me.pctPUE = New DevExpress.XtraEditors.PictureEdit()
        Me.scrMED_Mediciones = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.lblControlColor = New DevExpress.XtraEditors.LabelControl()
        Me.pcePopup = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.grpConsumoAnualAdmitido = New DevExpress.XtraEditors.GroupControl()
        Me.lblGasto_NOProductivo_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGasto_TOTAL_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGasto_Productivo_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblGasto_TOTAL = New DevExpress.XtraEditors.LabelControl()
        Me.lblGasto_NOProductivo = New DevExpress.XtraEditors.LabelControl()
        Me.lblGasto_Productivo = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblClente = New DevExpress.XtraEditors.LabelControl()
        Me.lnkTituloColor = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.lueClientes = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblGroupCaption = New DevExpress.XtraEditors.LabelControl()
        Me.spcSplitter = New DevExpress.XtraEditors.SplitterControl()
        Me.pctEnergySentinel_BN = New System.Windows.Forms.PictureBox()
        Me.tmrIAM = New System.Windows.Forms.Timer(Me.components)
        Me.imgParaAcercaDe = New DevExpress.Utils.ImageCollection(Me.components)
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.sfdGuardarComo = New System.Windows.Forms.SaveFileDialog()
        Me.tmrControlDeMDIsAbiertos = New System.Windows.Forms.Timer(Me.components)
        Me.grdExportar = New DevExpress.XtraGrid.GridControl()
        Me.grvExportar = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridColumn1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn4 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridColumn5 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PingAServer = New Dart.PowerTCP.Sockets.Ping(Me.components)
        Me.tmrColor = New System.Windows.Forms.Timer(Me.components)
        Me.pctCO2_azul = New DevExpress.XtraEditors.PictureEdit()
        Me.pctCO2_gris = New DevExpress.XtraEditors.PictureEdit()
        Me.lblTextoColor = New DevExpress.XtraEditors.LabelControl()
        Me.tmrConectadoAServer = New System.Windows.Forms.Timer(Me.components)
        Me.imlIconos_Color = New System.Windows.Forms.ImageList(Me.components)
        Me.imlIconos_BN = New System.Windows.Forms.ImageList(Me.components)
        Me.pctLOGOMini = New DevExpress.XtraEditors.PictureEdit()
        Me.pctPUE_azul = New DevExpress.XtraEditors.PictureEdit()
        Me.pctPUE_gris = New DevExpress.XtraEditors.PictureEdit()
        Me.pctDCIE_gris = New DevExpress.XtraEditors.PictureEdit()
        Me.pctDCIE_azul = New DevExpress.XtraEditors.PictureEdit()
        Me.rpggConsultaFREEE = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.rpgDatosMedidor = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bbiConsumoEntreFechas = New DevExpress.XtraBars.BarButtonItem()
        Me.tmrCargadoLastView = New System.Windows.Forms.Timer(Me.components)
        Me.rpggModelos = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.bbiAsistenteModelosDeConsumo = New DevExpress.XtraBars.BarButtonItem()
        Me.tmrALIVE = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.apmMenuAplicacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcIconos16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryVistas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripeLOGO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripeLogoBranding, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripeLED, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripeLogoMini, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcIconos32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DISTRIB_Linea1_Link, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpAdministracion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAdministracion.SuspendLayout()
        CType(Me.pnlVerDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlVerDatos.SuspendLayout()
        CType(Me.pccPopupContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pccPopupContainer.SuspendLayout()
        CType(Me.lstMedidores, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpConsumoAcumulado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConsumoAcumulado.SuspendLayout()
        CType(Me.pctGASTO_ACUMULADO_CO2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpPUE_DCIE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpPUE_DCIE.SuspendLayout()
        CType(Me.pctDCIE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPUE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.scrMED_Mediciones.SuspendLayout()
        CType(Me.pcePopup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpConsumoAnualAdmitido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpConsumoAnualAdmitido.SuspendLayout()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.lnkTituloColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctEnergySentinel_BN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgParaAcercaDe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdExportar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvExportar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCO2_azul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCO2_gris.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLOGOMini.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPUE_azul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPUE_gris.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDCIE_gris.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDCIE_azul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RibbonControl
        '
        Me.RibbonControl.ApplicationButtonDropDownControl = Me.apmMenuAplicacion
        resources.ApplyResources(Me.RibbonControl, "RibbonControl")
        Me.RibbonControl.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("RibbonControl.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("RibbonControl.Categories1"), DevExpress.XtraBars.BarManagerCategory)})
        Me.RibbonControl.ExpandCollapseItem.Id = 0
        Me.RibbonControl.ExpandCollapseItem.Name = My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar
        Me.RibbonControl.Images = Me.imcIconos16
        Me.RibbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.RibbonControl.ExpandCollapseItem, Me.bbtnOpciones, Me.rbgEstilos, Me.bsInformacion, Me.bbtnListadoClientes_Activos, Me.bbtSalir, Me.bbiEspTrabajo_Copiar, Me.bbtAcercaDe, Me.bbiVisitarAsMonitor, Me.bbiVisitarSeldeno, Me.bbiAlertas, Me.bbiConsumoEntreFechas_Agrupacion, Me.bbiOrgVentana_Guardar, Me.bbiEvolucionConsumo, Me.bbiEvolucionGND, Me.bbiTendenciaConsumo, Me.beiDisposiciones, Me.bbiOrgVentana_Eliminar, Me.bbiOpcionesGenerales_MostrarSelectorGraficos, Me.bbiPanelMonitor, Me.bbiCerrarVista, Me.bbiAcumulado, Me.bbiMinYMax, Me.bbiConsumosUnitarios, Me.bbiConsumosMensual, Me.bbiQHSemanales, Me.bbiExtraccionDeDatos, Me.bsiAplicacion, Me.beiLOGO, Me.bsiDISTRIB_Caption, Me.bsiDISTRIB_Linea1, Me.bsiDISTRIB_Linea2, Me.bbiReiniciarComunicación, Me.beiLogoBranding, Me.bbiQHSemanal_PAP, Me.bbiQHSemanal_PRE, Me.bbiQHSemanal_PHI, Me.bbiAE_RPT_DesviacionesSemanales, Me.bbiExportarAExcel, Me.beiProgreso, Me.bbiExportarATXT, Me.bbiExportarAPDF, Me.bbiExportarAWord, Me.bbiExportarAHTML, Me.bbtnADMIN_GestionUsuarios, Me.bbtnADMIN_PropiedadesAdministrador, Me.bbtnADMIN_GestionClientes, Me.bbtnADMIN_Dispositivos, Me.bbtnADMIN_Agrupaciones, Me.skinGalleryBarItem, Me.bbiPrueba, Me.bbiCostePorProducción, Me.beiLED, Me.bbiConsumosPorPeriodoYDia, Me.bbi2TR_MinYMax, Me.bbiPUE, Me.bbtnADMIN_PUE, Me.bbiQHSemanal_LB, Me.bbiPrediccionSemanal, Me.beiLOGOMini, Me.bbiContadorFiscal, Me.bbtnADMIN_Tarifas, Me.bbtnADMIN_GrupoTarificacion, Me.bbiAlertas_QH, Me.bbiAsistenteModeloConsumo, Me.bbiADMIN_AlertasQH})
        Me.RibbonControl.LargeImages = Me.imcIconos32
        Me.RibbonControl.MaxItemId = 263
        Me.RibbonControl.MdiMergeStyle = DevExpress.XtraBars.Ribbon.RibbonMdiMergeStyle.Always
        Me.RibbonControl.Name = "RibbonControl"
        Me.RibbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.rpAuxiliares, Me.rpgEspacioTrabajo, Me.rpgConsultaDatos, Me.rpgAE_AnalisisEnergetico, Me.rpgModulosContratables, Me.rpgAdministrador})
        Me.RibbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryVistas, Me.RepositoryItemPictureEdit1, Me.RepositoryItemPictureEdit2, Me.RepositoryItemImageEdit1, Me.RepositoryItemPictureEdit3, Me.RepositoryItemImageEdit2, Me.ripeLOGO, Me.DISTRIB_Linea1_Link, Me.ripeLogoBranding, Me.RepositoryItemProgressBar1, Me.RepositoryItemPictureEdit4, Me.RepositoryItemImageEdit3, Me.ripeLED, Me.ripeLogoMini})
        Me.RibbonControl.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonControlStyle.Office2010
        Me.RibbonControl.ShowCategoryInCaption = False
        Me.RibbonControl.StatusBar = Me.RibbonStatusBar
        Me.RibbonControl.ToolbarLocation = DevExpress.XtraBars.Ribbon.RibbonQuickAccessToolbarLocation.Hidden
        '
        'apmMenuAplicacion
        '
        Me.apmMenuAplicacion.ItemLinks.Add(Me.bbtAcercaDe)
        Me.apmMenuAplicacion.ItemLinks.Add(Me.bbtSalir, True)
        Me.apmMenuAplicacion.MenuDrawMode = DevExpress.XtraBars.MenuDrawMode.LargeImagesText
        Me.apmMenuAplicacion.Name = "apmMenuAplicacion"
        Me.apmMenuAplicacion.Ribbon = Me.RibbonControl
        '
        'bbtAcercaDe
        '
        resources.ApplyResources(Me.bbtAcercaDe, "bbtAcercaDe")
        Me.bbtAcercaDe.Id = 128
        Me.bbtAcercaDe.ImageIndex = 24
        Me.bbtAcercaDe.LargeImageIndex = 24
        Me.bbtAcercaDe.Name = "bbtAcercaDe"
        '
        'bbtSalir
        '
        resources.ApplyResources(Me.bbtSalir, "bbtSalir")
        Me.bbtSalir.Id = 108
        Me.bbtSalir.ImageIndex = 0
        Me.bbtSalir.LargeImageIndex = 0
        Me.bbtSalir.Name = "bbtSalir"
        '
        'imcIconos16
        '
        Me.imcIconos16.ImageStream = CType(resources.GetObject("imcIconos16.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcIconos16.Images.SetKeyName(0, "Salir16x16.png")
        Me.imcIconos16.Images.SetKeyName(1, "1 Catalejo16x16.png")
        Me.imcIconos16.Images.SetKeyName(2, "2 Excel_16.png")
        Me.imcIconos16.Images.SetKeyName(3, "3-2 DocumentoGrid16.png")
        Me.imcIconos16.Images.SetKeyName(4, "4-2 CopiarVentana16.png")
        Me.imcIconos16.Images.SetKeyName(5, "5 Guardar.png")
        Me.imcIconos16.Images.SetKeyName(6, "6 ExaminarGraficoLinea16.png")
        Me.imcIconos16.Images.SetKeyName(7, "7 AbrirVista.png")
        Me.imcIconos16.Images.SetKeyName(8, "8 Papelera.png")
        Me.imcIconos16.Images.SetKeyName(9, "9-2 SelectorGraficos16.png")
        Me.imcIconos16.Images.SetKeyName(10, "10-2 PanelMonitor16.png")
        Me.imcIconos16.Images.SetKeyName(11, "11 Multimonitor16.png")
        Me.imcIconos16.Images.SetKeyName(12, "12-2 CerrarVista16.png")
        Me.imcIconos16.Images.SetKeyName(13, "13 ConsumosUnitarios16.png")
        Me.imcIconos16.Images.SetKeyName(14, "14-2 Calendar16.png")
        Me.imcIconos16.Images.SetKeyName(15, "15 Grafico-Barras-Semana.png")
        Me.imcIconos16.Images.SetKeyName(16, "16 ResetComunicacion16.png")
        Me.imcIconos16.Images.SetKeyName(17, "17 Grafico-Barras-Semana-RAP.png")
        Me.imcIconos16.Images.SetKeyName(18, "18 Grafico-PHI-Semana.png")
        Me.imcIconos16.Images.SetKeyName(19, "19 LupaAE_16.png")
        Me.imcIconos16.Images.SetKeyName(20, "20 LupaAE_Desviacion16.png")
        Me.imcIconos16.Images.SetKeyName(21, "21 Gráfico Acumulado.png")
        Me.imcIconos16.Images.SetKeyName(22, "22 Grafico Minimos y Maximos.png")
        Me.imcIconos16.Images.SetKeyName(23, "23 Opciones.png")
        Me.imcIconos16.Images.SetKeyName(24, "24 Interrogante16x16.png")
        Me.imcIconos16.Images.SetKeyName(25, "25 html.png")
        Me.imcIconos16.Images.SetKeyName(26, "26 PDF.png")
        Me.imcIconos16.Images.SetKeyName(27, "27 txt.png")
        Me.imcIconos16.Images.SetKeyName(28, "28 Word.png")
        Me.imcIconos16.Images.SetKeyName(29, "29-2 Datos.png")
        Me.imcIconos16.Images.SetKeyName(30, "30 ADMIN Administrador.png")
        Me.imcIconos16.Images.SetKeyName(31, "31 ADMIN Gest Clientes.png")
        Me.imcIconos16.Images.SetKeyName(32, "32 ADMIN Gest Clientes DISABLED.png")
        Me.imcIconos16.Images.SetKeyName(33, "33 ADMIN Lapiz.png")
        Me.imcIconos16.Images.SetKeyName(34, "34 Agrupacion16.png")
        Me.imcIconos16.Images.SetKeyName(35, "35 Dispositivo16.png")
        Me.imcIconos16.Images.SetKeyName(36, "36 Administrador16.png")
        Me.imcIconos16.Images.SetKeyName(37, "37 ADMIN Gestion Clientes16.png")
        Me.imcIconos16.Images.SetKeyName(38, "38 ADMIN Gestion Usuarios16.png")
        Me.imcIconos16.Images.SetKeyName(39, "39 ADMIN Administrador16.png")
        Me.imcIconos16.Images.SetKeyName(40, "40 Productos16.png")
        Me.imcIconos16.Images.SetKeyName(41, "41 ESP Consumo por Periodo.png")
        Me.imcIconos16.Images.SetKeyName(42, "42 Pastel.png")
        Me.imcIconos16.Images.SetKeyName(43, "43-PUE-DCiE.png")
        Me.imcIconos16.Images.SetKeyName(44, "44-PUE-DCiE.png")
        Me.imcIconos16.Images.SetKeyName(45, "45-Grafico-Barras-Prediccion-Semana_16.png")
        Me.imcIconos16.Images.SetKeyName(46, "49-Asistente-modelos.png")
        Me.imcIconos16.Images.SetKeyName(50, "50-Administrar-alertas_16.png")
        Me.imcIconos16.Images.SetKeyName(51, "51-VerAlertasQH_32.png")
        Me.imcIconos16.Images.SetKeyName(52, "52-Acciones.png")
        '
        'bbtnOpciones
        '
        resources.ApplyResources(Me.bbtnOpciones, "bbtnOpciones")
        Me.bbtnOpciones.Id = 0
        Me.bbtnOpciones.ImageIndex = 23
        Me.bbtnOpciones.LargeImageIndex = 23
        Me.bbtnOpciones.Name = "bbtnOpciones"
        Me.bbtnOpciones.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'rbgEstilos
        '
        resources.ApplyResources(Me.rbgEstilos, "rbgEstilos")
        Me.rbgEstilos.Gallery.AllowHoverImages = True
        Me.rbgEstilos.Gallery.Appearance.ItemCaptionAppearance.Normal.Options.UseTextOptions = True
        Me.rbgEstilos.Gallery.Appearance.ItemCaptionAppearance.Normal.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.rbgEstilos.Gallery.Groups.AddRange(New DevExpress.XtraBars.Ribbon.GalleryItemGroup() {GalleryItemGroup1})
        Me.rbgEstilos.Id = 89
        Me.rbgEstilos.Name = "rbgEstilos"
        '
        'bsInformacion
        '
        Me.bsInformacion.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.bsInformacion.Id = 96
        Me.bsInformacion.Name = "bsInformacion"
        Me.bsInformacion.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'bbtnListadoClientes_Activos
        '
        resources.ApplyResources(Me.bbtnListadoClientes_Activos, "bbtnListadoClientes_Activos")
        Me.bbtnListadoClientes_Activos.Id = 103
        Me.bbtnListadoClientes_Activos.ImageIndex = 14
        Me.bbtnListadoClientes_Activos.Name = "bbtnListadoClientes_Activos"
        '
        'bbiEspTrabajo_Copiar
        '
        resources.ApplyResources(Me.bbiEspTrabajo_Copiar, "bbiEspTrabajo_Copiar")
        Me.bbiEspTrabajo_Copiar.Id = 127
        Me.bbiEspTrabajo_Copiar.ImageIndex = 4
        Me.bbiEspTrabajo_Copiar.LargeImageIndex = 4
        Me.bbiEspTrabajo_Copiar.Name = "bbiEspTrabajo_Copiar"
        Me.bbiEspTrabajo_Copiar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'bbiVisitarAsMonitor
        '
        resources.ApplyResources(Me.bbiVisitarAsMonitor, "bbiVisitarAsMonitor")
        Me.bbiVisitarAsMonitor.Id = 131
        Me.bbiVisitarAsMonitor.ImageIndex = 1
        Me.bbiVisitarAsMonitor.LargeImageIndex = 1
        Me.bbiVisitarAsMonitor.Name = "bbiVisitarAsMonitor"
        '
        'bbiVisitarSeldeno
        '
        resources.ApplyResources(Me.bbiVisitarSeldeno, "bbiVisitarSeldeno")
        Me.bbiVisitarSeldeno.Id = 132
        Me.bbiVisitarSeldeno.ImageIndex = 22
        Me.bbiVisitarSeldeno.LargeImageIndex = 9
        Me.bbiVisitarSeldeno.Name = "bbiVisitarSeldeno"
        '
        'bbiAlertas
        '
        resources.ApplyResources(Me.bbiAlertas, "bbiAlertas")
        Me.bbiAlertas.Id = 135
        Me.bbiAlertas.ImageIndex = 51
        Me.bbiAlertas.LargeImageIndex = 51
        Me.bbiAlertas.Name = "bbiAlertas"
        '
        'bbiConsumoEntreFechas_Agrupacion
        '
        resources.ApplyResources(Me.bbiConsumoEntreFechas_Agrupacion, "bbiConsumoEntreFechas_Agrupacion")
        Me.bbiConsumoEntreFechas_Agrupacion.Id = 136
        Me.bbiConsumoEntreFechas_Agrupacion.ImageIndex = 3
        Me.bbiConsumoEntreFechas_Agrupacion.LargeImageIndex = 3
        Me.bbiConsumoEntreFechas_Agrupacion.Name = "bbiConsumoEntreFechas_Agrupacion"
        '
        'bbiOrgVentana_Guardar
        '
        resources.ApplyResources(Me.bbiOrgVentana_Guardar, "bbiOrgVentana_Guardar")
        Me.bbiOrgVentana_Guardar.Id = 149
        Me.bbiOrgVentana_Guardar.ImageIndex = 5
        Me.bbiOrgVentana_Guardar.LargeImageIndex = 5
        Me.bbiOrgVentana_Guardar.Name = "bbiOrgVentana_Guardar"
        Me.bbiOrgVentana_Guardar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiEvolucionConsumo
        '
        resources.ApplyResources(Me.bbiEvolucionConsumo, "bbiEvolucionConsumo")
        Me.bbiEvolucionConsumo.Id = 150
        Me.bbiEvolucionConsumo.ImageIndex = 6
        Me.bbiEvolucionConsumo.LargeImageIndex = 6
        Me.bbiEvolucionConsumo.Name = "bbiEvolucionConsumo"
        Me.bbiEvolucionConsumo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiEvolucionGND
        '
        resources.ApplyResources(Me.bbiEvolucionGND, "bbiEvolucionGND")
        Me.bbiEvolucionGND.Id = 151
        Me.bbiEvolucionGND.ImageIndex = 6
        Me.bbiEvolucionGND.LargeImageIndex = 6
        Me.bbiEvolucionGND.Name = "bbiEvolucionGND"
        Me.bbiEvolucionGND.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiTendenciaConsumo
        '
        resources.ApplyResources(Me.bbiTendenciaConsumo, "bbiTendenciaConsumo")
        Me.bbiTendenciaConsumo.Id = 152
        Me.bbiTendenciaConsumo.ImageIndex = 6
        Me.bbiTendenciaConsumo.LargeImageIndex = 6
        Me.bbiTendenciaConsumo.Name = "bbiTendenciaConsumo"
        Me.bbiTendenciaConsumo.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'beiDisposiciones
        '
        resources.ApplyResources(Me.beiDisposiciones, "beiDisposiciones")
        Me.beiDisposiciones.Edit = Me.RepositoryVistas
        Me.beiDisposiciones.Id = 154
        Me.beiDisposiciones.Name = "beiDisposiciones"
        '
        'RepositoryVistas
        '
        resources.ApplyResources(Me.RepositoryVistas, "RepositoryVistas")
        Me.RepositoryVistas.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryVistas.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryVistas.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("RepositoryVistas.Buttons2"), CType(resources.GetObject("RepositoryVistas.Buttons3"), Integer), CType(resources.GetObject("RepositoryVistas.Buttons4"), Boolean), CType(resources.GetObject("RepositoryVistas.Buttons5"), Boolean), CType(resources.GetObject("RepositoryVistas.Buttons6"), Boolean), CType(resources.GetObject("RepositoryVistas.Buttons7"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("RepositoryVistas.Buttons8"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), DefaultAppearanceObject11, My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, resources.GetString("RepositoryVistas.Buttons9"), CType(resources.GetObject("RepositoryVistas.Buttons10"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("RepositoryVistas.Buttons11"), Boolean))})
        Me.RepositoryVistas.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("RepositoryVistas.Columns"), resources.GetString("RepositoryVistas.Columns1"), CType(resources.GetObject("RepositoryVistas.Columns2"), Integer), CType(resources.GetObject("RepositoryVistas.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.FILETYPE_HTM, CType(resources.GetObject("RepositoryVistas.Columns4"), Boolean), CType(resources.GetObject("RepositoryVistas.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("RepositoryVistas.Columns6"), resources.GetString("RepositoryVistas.Columns7"))})
        Me.RepositoryVistas.Name = "RepositoryVistas"
        Me.RepositoryVistas.ShowFooter = False
        Me.RepositoryVistas.ShowHeader = False
        '
        'bbiOrgVentana_Eliminar
        '
        resources.ApplyResources(Me.bbiOrgVentana_Eliminar, "bbiOrgVentana_Eliminar")
        Me.bbiOrgVentana_Eliminar.Id = 164
        Me.bbiOrgVentana_Eliminar.ImageIndex = 8
        Me.bbiOrgVentana_Eliminar.LargeImageIndex = 8
        Me.bbiOrgVentana_Eliminar.Name = "bbiOrgVentana_Eliminar"
        Me.bbiOrgVentana_Eliminar.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiOpcionesGenerales_MostrarSelectorGraficos
        '
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.bbiOpcionesGenerales_MostrarSelectorGraficos, "bbiOpcionesGenerales_MostrarSelectorGraficos")
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Down = True
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Id = 166
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.ImageIndex = 9
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.LargeImageIndex = 9
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Name = "bbiOpcionesGenerales_MostrarSelectorGraficos"
        '
        'bbiPanelMonitor
        '
        resources.ApplyResources(Me.bbiPanelMonitor, "bbiPanelMonitor")
        Me.bbiPanelMonitor.Id = 167
        Me.bbiPanelMonitor.ImageIndex = 11
        Me.bbiPanelMonitor.LargeImageIndex = 11
        Me.bbiPanelMonitor.Name = "bbiPanelMonitor"
        '
        'bbiCerrarVista
        '
        resources.ApplyResources(Me.bbiCerrarVista, "bbiCerrarVista")
        Me.bbiCerrarVista.Id = 169
        Me.bbiCerrarVista.ImageIndex = 12
        Me.bbiCerrarVista.LargeImageIndex = 12
        Me.bbiCerrarVista.Name = "bbiCerrarVista"
        Me.bbiCerrarVista.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiAcumulado
        '
        resources.ApplyResources(Me.bbiAcumulado, "bbiAcumulado")
        Me.bbiAcumulado.Id = 171
        Me.bbiAcumulado.ImageIndex = 21
        Me.bbiAcumulado.LargeImageIndex = 21
        Me.bbiAcumulado.Name = "bbiAcumulado"
        Me.bbiAcumulado.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'bbiMinYMax
        '
        resources.ApplyResources(Me.bbiMinYMax, "bbiMinYMax")
        Me.bbiMinYMax.Id = 172
        Me.bbiMinYMax.ImageIndex = 22
        Me.bbiMinYMax.LargeImageIndex = 22
        Me.bbiMinYMax.Name = "bbiMinYMax"
        Me.bbiMinYMax.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'bbiConsumosUnitarios
        '
        resources.ApplyResources(Me.bbiConsumosUnitarios, "bbiConsumosUnitarios")
        Me.bbiConsumosUnitarios.Id = 174
        Me.bbiConsumosUnitarios.ImageIndex = 13
        Me.bbiConsumosUnitarios.LargeImageIndex = 13
        Me.bbiConsumosUnitarios.Name = "bbiConsumosUnitarios"
        '
        'bbiConsumosMensual
        '
        resources.ApplyResources(Me.bbiConsumosMensual, "bbiConsumosMensual")
        Me.bbiConsumosMensual.Id = 175
        Me.bbiConsumosMensual.ImageIndex = 14
        Me.bbiConsumosMensual.LargeImageIndex = 14
        Me.bbiConsumosMensual.Name = "bbiConsumosMensual"
        Me.bbiConsumosMensual.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'bbiQHSemanales
        '
        resources.ApplyResources(Me.bbiQHSemanales, "bbiQHSemanales")
        Me.bbiQHSemanales.Id = 176
        Me.bbiQHSemanales.ImageIndex = 15
        Me.bbiQHSemanales.LargeImageIndex = 15
        Me.bbiQHSemanales.Name = "bbiQHSemanales"
        Me.bbiQHSemanales.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiExtraccionDeDatos
        '
        resources.ApplyResources(Me.bbiExtraccionDeDatos, "bbiExtraccionDeDatos")
        Me.bbiExtraccionDeDatos.Id = 177
        Me.bbiExtraccionDeDatos.ImageIndex = 29
        Me.bbiExtraccionDeDatos.LargeImageIndex = 29
        Me.bbiExtraccionDeDatos.Name = "bbiExtraccionDeDatos"
        '
        'bsiAplicacion
        '
        resources.ApplyResources(Me.bsiAplicacion, "bsiAplicacion")
        Me.bsiAplicacion.Id = 178
        Me.bsiAplicacion.Name = "bsiAplicacion"
        Me.bsiAplicacion.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'beiLOGO
        '
        Me.beiLOGO.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.beiLOGO.CanOpenEdit = False
        Me.beiLOGO.Edit = Me.ripeLOGO
        Me.beiLOGO.EditHeight = 64
        Me.beiLOGO.Id = 188
        Me.beiLOGO.Name = "beiLOGO"
        resources.ApplyResources(Me.beiLOGO, "beiLOGO")
        '
        'ripeLOGO
        '
        Me.ripeLOGO.AllowFocused = False
        Me.ripeLOGO.Appearance.BackColor = CType(resources.GetObject("ripeLOGO.Appearance.BackColor"), System.Drawing.Color)
        Me.ripeLOGO.Appearance.Options.UseBackColor = True
        Me.ripeLOGO.AppearanceFocused.BackColor = CType(resources.GetObject("ripeLOGO.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.ripeLOGO.AppearanceFocused.Options.UseBackColor = True
        Me.ripeLOGO.AppearanceReadOnly.BackColor = CType(resources.GetObject("ripeLOGO.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.ripeLOGO.AppearanceReadOnly.Options.UseBackColor = True
        Me.ripeLOGO.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ripeLOGO.Name = "ripeLOGO"
        Me.ripeLOGO.ReadOnly = True
        '
        'bsiDISTRIB_Caption
        '
        resources.ApplyResources(Me.bsiDISTRIB_Caption, "bsiDISTRIB_Caption")
        Me.bsiDISTRIB_Caption.Id = 189
        Me.bsiDISTRIB_Caption.ItemAppearance.Normal.Font = CType(resources.GetObject("bsiDISTRIB_Caption.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.bsiDISTRIB_Caption.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiDISTRIB_Caption.LeftIndent = 15
        Me.bsiDISTRIB_Caption.Name = "bsiDISTRIB_Caption"
        Me.bsiDISTRIB_Caption.RightIndent = 10
        Me.bsiDISTRIB_Caption.TextAlignment = System.Drawing.StringAlignment.Near
        Me.bsiDISTRIB_Caption.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bsiDISTRIB_Linea1
        '
        resources.ApplyResources(Me.bsiDISTRIB_Linea1, "bsiDISTRIB_Linea1")
        Me.bsiDISTRIB_Linea1.Id = 190
        Me.bsiDISTRIB_Linea1.ItemAppearance.Normal.Font = CType(resources.GetObject("bsiDISTRIB_Linea1.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.bsiDISTRIB_Linea1.ItemAppearance.Normal.Options.UseFont = True
        Me.bsiDISTRIB_Linea1.LeftIndent = 15
        Me.bsiDISTRIB_Linea1.Name = "bsiDISTRIB_Linea1"
        Me.bsiDISTRIB_Linea1.RightIndent = 10
        Me.bsiDISTRIB_Linea1.TextAlignment = System.Drawing.StringAlignment.Near
        Me.bsiDISTRIB_Linea1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bsiDISTRIB_Linea2
        '
        resources.ApplyResources(Me.bsiDISTRIB_Linea2, "bsiDISTRIB_Linea2")
        Me.bsiDISTRIB_Linea2.Id = 191
        Me.bsiDISTRIB_Linea2.LeftIndent = 15
        Me.bsiDISTRIB_Linea2.Name = "bsiDISTRIB_Linea2"
        Me.bsiDISTRIB_Linea2.RightIndent = 10
        Me.bsiDISTRIB_Linea2.TextAlignment = System.Drawing.StringAlignment.Near
        Me.bsiDISTRIB_Linea2.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbiReiniciarComunicación
        '
        resources.ApplyResources(Me.bbiReiniciarComunicación, "bbiReiniciarComunicación")
        Me.bbiReiniciarComunicación.Id = 194
        Me.bbiReiniciarComunicación.ImageIndex = 16
        Me.bbiReiniciarComunicación.LargeImageIndex = 16
        Me.bbiReiniciarComunicación.Name = "bbiReiniciarComunicación"
        '
        'beiLogoBranding
        '
        Me.beiLogoBranding.CanOpenEdit = False
        Me.beiLogoBranding.Edit = Me.ripeLogoBranding
        Me.beiLogoBranding.EditHeight = 64
        Me.beiLogoBranding.Id = 195
        Me.beiLogoBranding.Name = "beiLogoBranding"
        Me.beiLogoBranding.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.beiLogoBranding, "beiLogoBranding")
        '
        'ripeLogoBranding
        '
        Me.ripeLogoBranding.AllowFocused = False
        Me.ripeLogoBranding.Appearance.BackColor = CType(resources.GetObject("ripeLogoBranding.Appearance.BackColor"), System.Drawing.Color)
        Me.ripeLogoBranding.Appearance.Options.UseBackColor = True
        Me.ripeLogoBranding.AppearanceFocused.BackColor = CType(resources.GetObject("ripeLogoBranding.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.ripeLogoBranding.AppearanceFocused.Options.UseBackColor = True
        Me.ripeLogoBranding.AppearanceReadOnly.BackColor = CType(resources.GetObject("ripeLogoBranding.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.ripeLogoBranding.AppearanceReadOnly.Options.UseBackColor = True
        Me.ripeLogoBranding.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ripeLogoBranding.Name = "ripeLogoBranding"
        Me.ripeLogoBranding.ReadOnly = True
        '
        'bbiQHSemanal_PAP
        '
        resources.ApplyResources(Me.bbiQHSemanal_PAP, "bbiQHSemanal_PAP")
        Me.bbiQHSemanal_PAP.Id = 196
        Me.bbiQHSemanal_PAP.ImageIndex = 17
        Me.bbiQHSemanal_PAP.LargeImageIndex = 17
        Me.bbiQHSemanal_PAP.Name = "bbiQHSemanal_PAP"
        Me.bbiQHSemanal_PAP.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiQHSemanal_PRE
        '
        resources.ApplyResources(Me.bbiQHSemanal_PRE, "bbiQHSemanal_PRE")
        Me.bbiQHSemanal_PRE.Id = 197
        Me.bbiQHSemanal_PRE.ImageIndex = 17
        Me.bbiQHSemanal_PRE.LargeImageIndex = 17
        Me.bbiQHSemanal_PRE.Name = "bbiQHSemanal_PRE"
        Me.bbiQHSemanal_PRE.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiQHSemanal_PHI
        '
        resources.ApplyResources(Me.bbiQHSemanal_PHI, "bbiQHSemanal_PHI")
        Me.bbiQHSemanal_PHI.Id = 198
        Me.bbiQHSemanal_PHI.ImageIndex = 18
        Me.bbiQHSemanal_PHI.LargeImageIndex = 18
        Me.bbiQHSemanal_PHI.Name = "bbiQHSemanal_PHI"
        Me.bbiQHSemanal_PHI.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiAE_RPT_DesviacionesSemanales
        '
        resources.ApplyResources(Me.bbiAE_RPT_DesviacionesSemanales, "bbiAE_RPT_DesviacionesSemanales")
        Me.bbiAE_RPT_DesviacionesSemanales.Id = 199
        Me.bbiAE_RPT_DesviacionesSemanales.ImageIndex = 20
        Me.bbiAE_RPT_DesviacionesSemanales.LargeImageIndex = 20
        Me.bbiAE_RPT_DesviacionesSemanales.Name = "bbiAE_RPT_DesviacionesSemanales"
        Me.bbiAE_RPT_DesviacionesSemanales.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'bbiExportarAExcel
        '
        resources.ApplyResources(Me.bbiExportarAExcel, "bbiExportarAExcel")
        Me.bbiExportarAExcel.Enabled = False
        Me.bbiExportarAExcel.Id = 201
        Me.bbiExportarAExcel.ImageIndex = 2
        Me.bbiExportarAExcel.LargeImageIndex = 2
        Me.bbiExportarAExcel.Name = "bbiExportarAExcel"
        Me.bbiExportarAExcel.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'beiProgreso
        '
        Me.beiProgreso.Edit = Me.RepositoryItemProgressBar1
        Me.beiProgreso.EditValue = My.Resources.GUI.FILETYPE_HTM
        Me.beiProgreso.Id = 202
        Me.beiProgreso.Name = "beiProgreso"
        Me.beiProgreso.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        resources.ApplyResources(Me.beiProgreso, "beiProgreso")
        '
        'RepositoryItemProgressBar1
        '
        Me.RepositoryItemProgressBar1.Name = "RepositoryItemProgressBar1"
        '
        'bbiExportarATXT
        '
        resources.ApplyResources(Me.bbiExportarATXT, "bbiExportarATXT")
        Me.bbiExportarATXT.Enabled = False
        Me.bbiExportarATXT.Id = 207
        Me.bbiExportarATXT.ImageIndex = 27
        Me.bbiExportarATXT.LargeImageIndex = 27
        Me.bbiExportarATXT.Name = "bbiExportarATXT"
        Me.bbiExportarATXT.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'bbiExportarAPDF
        '
        resources.ApplyResources(Me.bbiExportarAPDF, "bbiExportarAPDF")
        Me.bbiExportarAPDF.Enabled = False
        Me.bbiExportarAPDF.Id = 208
        Me.bbiExportarAPDF.ImageIndex = 26
        Me.bbiExportarAPDF.LargeImageIndex = 26
        Me.bbiExportarAPDF.Name = "bbiExportarAPDF"
        Me.bbiExportarAPDF.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiExportarAWord
        '
        resources.ApplyResources(Me.bbiExportarAWord, "bbiExportarAWord")
        Me.bbiExportarAWord.Enabled = False
        Me.bbiExportarAWord.Id = 209
        Me.bbiExportarAWord.ImageIndex = 28
        Me.bbiExportarAWord.LargeImageIndex = 28
        Me.bbiExportarAWord.Name = "bbiExportarAWord"
        Me.bbiExportarAWord.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbiExportarAHTML
        '
        resources.ApplyResources(Me.bbiExportarAHTML, "bbiExportarAHTML")
        Me.bbiExportarAHTML.Enabled = False
        Me.bbiExportarAHTML.Id = 210
        Me.bbiExportarAHTML.ImageIndex = 25
        Me.bbiExportarAHTML.LargeImageIndex = 25
        Me.bbiExportarAHTML.Name = "bbiExportarAHTML"
        Me.bbiExportarAHTML.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'bbtnADMIN_GestionUsuarios
        '
        resources.ApplyResources(Me.bbtnADMIN_GestionUsuarios, "bbtnADMIN_GestionUsuarios")
        Me.bbtnADMIN_GestionUsuarios.Enabled = False
        Me.bbtnADMIN_GestionUsuarios.Id = 211
        Me.bbtnADMIN_GestionUsuarios.ImageIndex = 38
        Me.bbtnADMIN_GestionUsuarios.LargeImageIndex = 38
        Me.bbtnADMIN_GestionUsuarios.Name = "bbtnADMIN_GestionUsuarios"
        Me.bbtnADMIN_GestionUsuarios.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.bbtnADMIN_GestionUsuarios.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbtnADMIN_PropiedadesAdministrador
        '
        resources.ApplyResources(Me.bbtnADMIN_PropiedadesAdministrador, "bbtnADMIN_PropiedadesAdministrador")
        Me.bbtnADMIN_PropiedadesAdministrador.Id = 212
        Me.bbtnADMIN_PropiedadesAdministrador.ImageIndex = 39
        Me.bbtnADMIN_PropiedadesAdministrador.LargeImageIndex = 39
        Me.bbtnADMIN_PropiedadesAdministrador.Name = "bbtnADMIN_PropiedadesAdministrador"
        Me.bbtnADMIN_PropiedadesAdministrador.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        '
        'bbtnADMIN_GestionClientes
        '
        resources.ApplyResources(Me.bbtnADMIN_GestionClientes, "bbtnADMIN_GestionClientes")
        Me.bbtnADMIN_GestionClientes.Id = 213
        Me.bbtnADMIN_GestionClientes.ImageIndex = 37
        Me.bbtnADMIN_GestionClientes.LargeImageIndex = 37
        Me.bbtnADMIN_GestionClientes.Name = "bbtnADMIN_GestionClientes"
        Me.bbtnADMIN_GestionClientes.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.bbtnADMIN_GestionClientes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbtnADMIN_Dispositivos
        '
        resources.ApplyResources(Me.bbtnADMIN_Dispositivos, "bbtnADMIN_Dispositivos")
        Me.bbtnADMIN_Dispositivos.Id = 214
        Me.bbtnADMIN_Dispositivos.ImageIndex = 35
        Me.bbtnADMIN_Dispositivos.LargeImageIndex = 35
        Me.bbtnADMIN_Dispositivos.Name = "bbtnADMIN_Dispositivos"
        '
        'bbtnADMIN_Agrupaciones
        '
        resources.ApplyResources(Me.bbtnADMIN_Agrupaciones, "bbtnADMIN_Agrupaciones")
        Me.bbtnADMIN_Agrupaciones.Id = 215
        Me.bbtnADMIN_Agrupaciones.ImageIndex = 34
        Me.bbtnADMIN_Agrupaciones.LargeImageIndex = 34
        Me.bbtnADMIN_Agrupaciones.Name = "bbtnADMIN_Agrupaciones"
        '
        'skinGalleryBarItem
        '
        resources.ApplyResources(Me.skinGalleryBarItem, "skinGalleryBarItem")
        Me.skinGalleryBarItem.Id = 218
        Me.skinGalleryBarItem.Name = "skinGalleryBarItem"
        '
        'bbiPrueba
        '
        resources.ApplyResources(Me.bbiPrueba, "bbiPrueba")
        Me.bbiPrueba.Id = 219
        Me.bbiPrueba.Name = "bbiPrueba"
        '
        'bbiCostePorProducción
        '
        resources.ApplyResources(Me.bbiCostePorProducción, "bbiCostePorProducción")
        Me.bbiCostePorProducción.Enabled = False
        Me.bbiCostePorProducción.Id = 220
        Me.bbiCostePorProducción.ImageIndex = 40
        Me.bbiCostePorProducción.LargeImageIndex = 40
        Me.bbiCostePorProducción.Name = "bbiCostePorProducción"
        Me.bbiCostePorProducción.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
        Me.bbiCostePorProducción.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'beiLED
        '
        Me.beiLED.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.beiLED.CanOpenEdit = False
        Me.beiLED.Edit = Me.ripeLED
        Me.beiLED.Id = 223
        Me.beiLED.Name = "beiLED"
        resources.ApplyResources(Me.beiLED, "beiLED")
        '
        'ripeLED
        '
        Me.ripeLED.AllowFocused = False
        Me.ripeLED.Appearance.BackColor = CType(resources.GetObject("ripeLED.Appearance.BackColor"), System.Drawing.Color)
        Me.ripeLED.Appearance.Options.UseBackColor = True
        Me.ripeLED.AppearanceFocused.BackColor = CType(resources.GetObject("ripeLED.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.ripeLED.AppearanceFocused.Options.UseBackColor = True
        Me.ripeLED.AppearanceReadOnly.BackColor = CType(resources.GetObject("ripeLED.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.ripeLED.AppearanceReadOnly.Options.UseBackColor = True
        Me.ripeLED.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ripeLED.Name = "ripeLED"
        '
        'bbiConsumosPorPeriodoYDia
        '
        resources.ApplyResources(Me.bbiConsumosPorPeriodoYDia, "bbiConsumosPorPeriodoYDia")
        Me.bbiConsumosPorPeriodoYDia.Id = 224
        Me.bbiConsumosPorPeriodoYDia.ImageIndex = 42
        Me.bbiConsumosPorPeriodoYDia.LargeImageIndex = 42
        Me.bbiConsumosPorPeriodoYDia.Name = "bbiConsumosPorPeriodoYDia"
        '
        'bbi2TR_MinYMax
        '
        resources.ApplyResources(Me.bbi2TR_MinYMax, "bbi2TR_MinYMax")
        Me.bbi2TR_MinYMax.Id = 225
        Me.bbi2TR_MinYMax.ImageIndex = 22
        Me.bbi2TR_MinYMax.LargeImageIndex = 22
        Me.bbi2TR_MinYMax.Name = "bbi2TR_MinYMax"
        Me.bbi2TR_MinYMax.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.All
        '
        'bbiPUE
        '
        resources.ApplyResources(Me.bbiPUE, "bbiPUE")
        Me.bbiPUE.Id = 226
        Me.bbiPUE.ImageIndex = 43
        Me.bbiPUE.LargeImageIndex = 43
        Me.bbiPUE.Name = "bbiPUE"
        '
        'bbtnADMIN_PUE
        '
        resources.ApplyResources(Me.bbtnADMIN_PUE, "bbtnADMIN_PUE")
        Me.bbtnADMIN_PUE.Id = 227
        Me.bbtnADMIN_PUE.ImageIndex = 44
        Me.bbtnADMIN_PUE.LargeImageIndex = 44
        Me.bbtnADMIN_PUE.Name = "bbtnADMIN_PUE"
        '
        'bbiQHSemanal_LB
        '
        resources.ApplyResources(Me.bbiQHSemanal_LB, "bbiQHSemanal_LB")
        Me.bbiQHSemanal_LB.Id = 244
        Me.bbiQHSemanal_LB.Name = "bbiQHSemanal_LB"
        Me.bbiQHSemanal_LB.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        Me.bbiQHSemanal_LB.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbiPrediccionSemanal
        '
        resources.ApplyResources(Me.bbiPrediccionSemanal, "bbiPrediccionSemanal")
        Me.bbiPrediccionSemanal.Id = 246
        Me.bbiPrediccionSemanal.ImageIndex = 45
        Me.bbiPrediccionSemanal.LargeImageIndex = 45
        Me.bbiPrediccionSemanal.Name = "bbiPrediccionSemanal"
        Me.bbiPrediccionSemanal.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithText
        '
        'beiLOGOMini
        '
        Me.beiLOGOMini.CanOpenEdit = False
        Me.beiLOGOMini.Edit = Me.ripeLogoMini
        Me.beiLOGOMini.EditHeight = 64
        Me.beiLOGOMini.Id = 247
        Me.beiLOGOMini.Name = "beiLOGOMini"
        resources.ApplyResources(Me.beiLOGOMini, "beiLOGOMini")
        '
        'ripeLogoMini
        '
        Me.ripeLogoMini.AllowFocused = False
        Me.ripeLogoMini.Appearance.BackColor = CType(resources.GetObject("ripeLogoMini.Appearance.BackColor"), System.Drawing.Color)
        Me.ripeLogoMini.Appearance.Options.UseBackColor = True
        Me.ripeLogoMini.AppearanceFocused.BackColor = CType(resources.GetObject("ripeLogoMini.AppearanceFocused.BackColor"), System.Drawing.Color)
        Me.ripeLogoMini.AppearanceFocused.Options.UseBackColor = True
        Me.ripeLogoMini.AppearanceReadOnly.BackColor = CType(resources.GetObject("ripeLogoMini.AppearanceReadOnly.BackColor"), System.Drawing.Color)
        Me.ripeLogoMini.AppearanceReadOnly.Options.UseBackColor = True
        Me.ripeLogoMini.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.ripeLogoMini.Name = "ripeLogoMini"
        Me.ripeLogoMini.ReadOnly = True
        '
        'bbiContadorFiscal
        '
        resources.ApplyResources(Me.bbiContadorFiscal, "bbiContadorFiscal")
        Me.bbiContadorFiscal.Id = 248
        Me.bbiContadorFiscal.ImageIndex = 46
        Me.bbiContadorFiscal.LargeImageIndex = 46
        Me.bbiContadorFiscal.Name = "bbiContadorFiscal"
        '
        'bbtnADMIN_Tarifas
        '
        resources.ApplyResources(Me.bbtnADMIN_Tarifas, "bbtnADMIN_Tarifas")
        Me.bbtnADMIN_Tarifas.Id = 249
        Me.bbtnADMIN_Tarifas.ImageIndex = 47
        Me.bbtnADMIN_Tarifas.LargeImageIndex = 47
        Me.bbtnADMIN_Tarifas.Name = "bbtnADMIN_Tarifas"
        '
        'bbtnADMIN_GrupoTarificacion
        '
        resources.ApplyResources(Me.bbtnADMIN_GrupoTarificacion, "bbtnADMIN_GrupoTarificacion")
        Me.bbtnADMIN_GrupoTarificacion.Id = 250
        Me.bbtnADMIN_GrupoTarificacion.ImageIndex = 48
        Me.bbtnADMIN_GrupoTarificacion.LargeImageIndex = 48
        Me.bbtnADMIN_GrupoTarificacion.Name = "bbtnADMIN_GrupoTarificacion"
        '
        'bbiAlertas_QH
        '
        resources.ApplyResources(Me.bbiAlertas_QH, "bbiAlertas_QH")
        Me.bbiAlertas_QH.Enabled = False
        Me.bbiAlertas_QH.Id = 257
        Me.bbiAlertas_QH.ImageIndex = 51
        Me.bbiAlertas_QH.LargeImageIndex = 51
        Me.bbiAlertas_QH.Name = "bbiAlertas_QH"
        '
        'bbiAsistenteModeloConsumo
        '
        resources.ApplyResources(Me.bbiAsistenteModeloConsumo, "bbiAsistenteModeloConsumo")
        Me.bbiAsistenteModeloConsumo.Id = 261
        Me.bbiAsistenteModeloConsumo.ImageIndex = 49
        Me.bbiAsistenteModeloConsumo.LargeImageIndex = 49
        Me.bbiAsistenteModeloConsumo.Name = "bbiAsistenteModeloConsumo"
        '
        'bbiADMIN_AlertasQH
        '
        resources.ApplyResources(Me.bbiADMIN_AlertasQH, "bbiADMIN_AlertasQH")
        Me.bbiADMIN_AlertasQH.Enabled = False
        Me.bbiADMIN_AlertasQH.Id = 262
        Me.bbiADMIN_AlertasQH.ImageIndex = 50
        Me.bbiADMIN_AlertasQH.LargeImageIndex = 50
        Me.bbiADMIN_AlertasQH.Name = "bbiADMIN_AlertasQH"
        '
        'imcIconos32
        '
        resources.ApplyResources(Me.imcIconos32, "imcIconos32")
        Me.imcIconos32.ImageStream = CType(resources.GetObject("imcIconos32.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcIconos32.Images.SetKeyName(0, "0 Salir32x32.png")
        Me.imcIconos32.Images.SetKeyName(1, "1 Catalejo32x32.png")
        Me.imcIconos32.Images.SetKeyName(2, "2 Excel_32.png")
        Me.imcIconos32.Images.SetKeyName(3, "3-2 DocumentoGrid32.png")
        Me.imcIconos32.Images.SetKeyName(4, "4-2 CopiarVentana32.png")
        Me.imcIconos32.Images.SetKeyName(5, "5 Guardar.png")
        Me.imcIconos32.Images.SetKeyName(6, "6 ExaminarGraficoLinea32.png")
        Me.imcIconos32.Images.SetKeyName(7, "7 AbrirVista.png")
        Me.imcIconos32.Images.SetKeyName(8, "8 Papelera.png")
        Me.imcIconos32.Images.SetKeyName(9, "9-2 SelectorGraficos32.png")
        Me.imcIconos32.Images.SetKeyName(10, "10-2 PanelMonitor32.png")
        Me.imcIconos32.Images.SetKeyName(11, "11 Multimonitor32.png")
        Me.imcIconos32.Images.SetKeyName(12, "12 CerrarVista32.png")
        Me.imcIconos32.Images.SetKeyName(13, "13 ConsumosUnitarios32.png")
        Me.imcIconos32.Images.SetKeyName(14, "14-2 Calendario32.png")
        Me.imcIconos32.Images.SetKeyName(15, "15 Grafico-Barras-Semana_32.png")
        Me.imcIconos32.Images.SetKeyName(16, "16 ResetComunicacion32.png")
        Me.imcIconos32.Images.SetKeyName(17, "17 Grafico-Barras-Semana-RAP_32.png")
        Me.imcIconos32.Images.SetKeyName(18, "18 Grafico-PHI-Semana_32.png")
        Me.imcIconos32.Images.SetKeyName(19, "19 LupaAE_32.png")
        Me.imcIconos32.Images.SetKeyName(20, "20 LupaAE_Desviacion32.png")
        Me.imcIconos32.Images.SetKeyName(21, "21 Gráfico Acumulado.png")
        Me.imcIconos32.Images.SetKeyName(22, "22 Grafico Minimos y Maximos.png")
        Me.imcIconos32.Images.SetKeyName(23, "23 Opciones.png")
        Me.imcIconos32.Images.SetKeyName(24, "24 Interrogante32x32.png")
        Me.imcIconos32.Images.SetKeyName(25, "25 html.png")
        Me.imcIconos32.Images.SetKeyName(26, "26 PDF.png")
        Me.imcIconos32.Images.SetKeyName(27, "27 txt.png")
        Me.imcIconos32.Images.SetKeyName(28, "28 Word.png")
        Me.imcIconos32.Images.SetKeyName(29, "29-2 Datos.png")
        Me.imcIconos32.Images.SetKeyName(30, "30 ADMIN Administrador.png")
        Me.imcIconos32.Images.SetKeyName(31, "31 ADMIN Gest Clientes.png")
        Me.imcIconos32.Images.SetKeyName(32, "32 ADMIN Gest Clientes DISABLED.png")
        Me.imcIconos32.Images.SetKeyName(33, "33 ADMIN Lapiz.png")
        Me.imcIconos32.Images.SetKeyName(34, "34 Agrupacion32.png")
        Me.imcIconos32.Images.SetKeyName(35, "35 Dispositivo32.png")
        Me.imcIconos32.Images.SetKeyName(36, "36 Administrador32.png")
        Me.imcIconos32.Images.SetKeyName(37, "37 ADMIN Gestion Clientes32.png")
        Me.imcIconos32.Images.SetKeyName(38, "38 ADMIN Gestion Usuarios32.png")
        Me.imcIconos32.Images.SetKeyName(39, "39 ADMIN Administrador32.png")
        Me.imcIconos32.Images.SetKeyName(40, "40 Poductos32.png")
        Me.imcIconos32.Images.SetKeyName(41, "41 ESP Consumo por Periodo.png")
        Me.imcIconos32.Images.SetKeyName(42, "42 Pastel.png")
        Me.imcIconos32.Images.SetKeyName(43, "43-PUE-DCiE.png")
        Me.imcIconos32.Images.SetKeyName(44, "44-PUE-DCiE.png")
        Me.imcIconos32.Images.SetKeyName(45, "45-Grafico-Barras-Prediccion-Semana_32.png")
        Me.imcIconos32.Images.SetKeyName(46, "46-Contador-fiscal.png")
        Me.imcIconos32.Images.SetKeyName(47, "47-Tarifas-2.png")
        Me.imcIconos32.Images.SetKeyName(48, "48-Grupo-Tarificacion.png")
        Me.imcIconos32.Images.SetKeyName(49, "49-Asistente-modelos.png")
        Me.imcIconos32.Images.SetKeyName(50, "50-Administrar-alertas_32.png")
        Me.imcIconos32.Images.SetKeyName(51, "51-VerAlertasQH_32.png")
        Me.imcIconos32.Images.SetKeyName(52, "52-Acciones.png")
        '
        'rpAuxiliares
        '
        Me.rpAuxiliares.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_Auxiliares, Me.rpgAuxiliaresConfiguracion, Me.rpgAuxiliares_Skin})
        Me.rpAuxiliares.Name = "rpAuxiliares"
        resources.ApplyResources(Me.rpAuxiliares, "rpAuxiliares")
        '
        'rpgLOGO_Auxiliares
        '
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_Auxiliares.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_Auxiliares.Name = "rpgLOGO_Auxiliares"
        '
        'rpgAuxiliaresConfiguracion
        '
        Me.rpgAuxiliaresConfiguracion.AllowTextClipping = False
        Me.rpgAuxiliaresConfiguracion.ImageIndex = 8
        Me.rpgAuxiliaresConfiguracion.ItemLinks.Add(Me.bbiReiniciarComunicación)
        Me.rpgAuxiliaresConfiguracion.ItemLinks.Add(Me.bbtnOpciones)
        Me.rpgAuxiliaresConfiguracion.Name = "rpgAuxiliaresConfiguracion"
        Me.rpgAuxiliaresConfiguracion.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgAuxiliaresConfiguracion, "rpgAuxiliaresConfiguracion")
        '
        'rpgAuxiliares_Skin
        '
        Me.rpgAuxiliares_Skin.ItemLinks.Add(Me.skinGalleryBarItem)
        Me.rpgAuxiliares_Skin.ItemLinks.Add(Me.bbiPrueba)
        Me.rpgAuxiliares_Skin.Name = "rpgAuxiliares_Skin"
        Me.rpgAuxiliares_Skin.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgAuxiliares_Skin, "rpgAuxiliares_Skin")
        '
        'rpgEspacioTrabajo
        '
        Me.rpgEspacioTrabajo.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_EspacioTrabajo, Me.rpgOpcionesEspacioTrabajo, Me.rpgOrganizacionDeVentanas, Me.rpggVentana, Me.rpggPaneles})
        Me.rpgEspacioTrabajo.Name = "rpgEspacioTrabajo"
        resources.ApplyResources(Me.rpgEspacioTrabajo, "rpgEspacioTrabajo")
        '
        'rpgLOGO_EspacioTrabajo
        '
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_EspacioTrabajo.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_EspacioTrabajo.Name = "rpgLOGO_EspacioTrabajo"
        '
        'rpgOpcionesEspacioTrabajo
        '
        Me.rpgOpcionesEspacioTrabajo.AllowTextClipping = False
        Me.rpgOpcionesEspacioTrabajo.ItemLinks.Add(Me.bbiOpcionesGenerales_MostrarSelectorGraficos)
        Me.rpgOpcionesEspacioTrabajo.Name = "rpgOpcionesEspacioTrabajo"
        Me.rpgOpcionesEspacioTrabajo.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgOpcionesEspacioTrabajo, "rpgOpcionesEspacioTrabajo")
        '
        'rpgOrganizacionDeVentanas
        '
        Me.rpgOrganizacionDeVentanas.AllowTextClipping = False
        Me.rpgOrganizacionDeVentanas.ItemLinks.Add(Me.beiDisposiciones)
        Me.rpgOrganizacionDeVentanas.ItemLinks.Add(Me.bbiOrgVentana_Guardar, True)
        Me.rpgOrganizacionDeVentanas.ItemLinks.Add(Me.bbiOrgVentana_Eliminar)
        Me.rpgOrganizacionDeVentanas.ItemLinks.Add(Me.bbiCerrarVista)
        Me.rpgOrganizacionDeVentanas.Name = "rpgOrganizacionDeVentanas"
        Me.rpgOrganizacionDeVentanas.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgOrganizacionDeVentanas, "rpgOrganizacionDeVentanas")
        '
        'rpggVentana
        '
        Me.rpggVentana.AllowTextClipping = False
        Me.rpggVentana.ItemLinks.Add(Me.bbiEspTrabajo_Copiar)
        Me.rpggVentana.Name = "rpggVentana"
        Me.rpggVentana.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggVentana, "rpggVentana")
        '
        'rpggPaneles
        '
        Me.rpggPaneles.AllowTextClipping = False
        Me.rpggPaneles.ItemLinks.Add(Me.bbiPanelMonitor)
        Me.rpggPaneles.Name = "rpggPaneles"
        Me.rpggPaneles.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggPaneles, "rpggPaneles")
        Me.rpggPaneles.Visible = False
        '
        'rpgConsultaDatos
        '
        Me.rpgConsultaDatos.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_ConsultaDatos, Me.rpggModeloAutomatico, Me.rpggConsultaPorAgrupacion, Me.rpggDatosAgrupacion, Me.rpggConsultaPorMedidorTemperatura})
        Me.rpgConsultaDatos.Name = "rpgConsultaDatos"
        resources.ApplyResources(Me.rpgConsultaDatos, "rpgConsultaDatos")
        '
        'rpgLOGO_ConsultaDatos
        '
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_ConsultaDatos.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_ConsultaDatos.Name = "rpgLOGO_ConsultaDatos"
        '
        'rpggModeloAutomatico
        '
        Me.rpggModeloAutomatico.AllowTextClipping = False
        Me.rpggModeloAutomatico.ItemLinks.Add(Me.bbiAsistenteModeloConsumo)
        Me.rpggModeloAutomatico.ItemLinks.Add(Me.bbiADMIN_AlertasQH)
        Me.rpggModeloAutomatico.Name = "rpggModeloAutomatico"
        Me.rpggModeloAutomatico.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggModeloAutomatico, "rpggModeloAutomatico")
        '
        'rpggConsultaPorAgrupacion
        '
        Me.rpggConsultaPorAgrupacion.AllowTextClipping = False
        Me.rpggConsultaPorAgrupacion.ItemLinks.Add(Me.bbiConsumoEntreFechas_Agrupacion)
        Me.rpggConsultaPorAgrupacion.ItemLinks.Add(Me.bbiAlertas)
        Me.rpggConsultaPorAgrupacion.ItemLinks.Add(Me.bbiAlertas_QH)
        Me.rpggConsultaPorAgrupacion.Name = "rpggConsultaPorAgrupacion"
        Me.rpggConsultaPorAgrupacion.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggConsultaPorAgrupacion, "rpggConsultaPorAgrupacion")
        '
        'rpggDatosAgrupacion
        '
        Me.rpggDatosAgrupacion.ItemLinks.Add(Me.bbiAcumulado, True)
        Me.rpggDatosAgrupacion.ItemLinks.Add(Me.bbiMinYMax)
        Me.rpggDatosAgrupacion.ItemLinks.Add(Me.bbiConsumosMensual)
        Me.rpggDatosAgrupacion.ItemLinks.Add(Me.bbiContadorFiscal)
        Me.rpggDatosAgrupacion.Name = "rpggDatosAgrupacion"
        Me.rpggDatosAgrupacion.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggDatosAgrupacion, "rpggDatosAgrupacion")
        '
        'rpggConsultaPorMedidorTemperatura
        '
        Me.rpggConsultaPorMedidorTemperatura.AllowTextClipping = False
        Me.rpggConsultaPorMedidorTemperatura.ItemLinks.Add(Me.bbiAlertas)
        Me.rpggConsultaPorMedidorTemperatura.ItemLinks.Add(Me.bbi2TR_MinYMax)
        Me.rpggConsultaPorMedidorTemperatura.Name = "rpggConsultaPorMedidorTemperatura"
        Me.rpggConsultaPorMedidorTemperatura.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggConsultaPorMedidorTemperatura, "rpggConsultaPorMedidorTemperatura")
        '
        'rpgAE_AnalisisEnergetico
        '
        Me.rpgAE_AnalisisEnergetico.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_AnalisisEnergeticoProfesional, Me.rpggAnalisis, Me.rpggAE_Consumos, Me.rpggAE_ReporteDeDatos})
        Me.rpgAE_AnalisisEnergetico.Name = "rpgAE_AnalisisEnergetico"
        resources.ApplyResources(Me.rpgAE_AnalisisEnergetico, "rpgAE_AnalisisEnergetico")
        '
        'rpgLOGO_AnalisisEnergeticoProfesional
        '
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_AnalisisEnergeticoProfesional.Name = "rpgLOGO_AnalisisEnergeticoProfesional"
        '
        'rpggAnalisis
        '
        Me.rpggAnalisis.ItemLinks.Add(Me.bbiEvolucionConsumo)
        Me.rpggAnalisis.ItemLinks.Add(Me.bbiEvolucionGND)
        Me.rpggAnalisis.ItemLinks.Add(Me.bbiTendenciaConsumo)
        Me.rpggAnalisis.ItemLinks.Add(Me.bbiConsumosPorPeriodoYDia)
        Me.rpggAnalisis.Name = "rpggAnalisis"
        Me.rpggAnalisis.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggAnalisis, "rpggAnalisis")
        '
        'rpggAE_Consumos
        '
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiQHSemanales)
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiQHSemanal_PAP)
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiQHSemanal_PRE)
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiQHSemanal_PHI)
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiPrediccionSemanal)
        Me.rpggAE_Consumos.ItemLinks.Add(Me.bbiQHSemanal_LB)
        Me.rpggAE_Consumos.Name = "rpggAE_Consumos"
        Me.rpggAE_Consumos.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggAE_Consumos, "rpggAE_Consumos")
        '
        'rpggAE_ReporteDeDatos
        '
        Me.rpggAE_ReporteDeDatos.AllowTextClipping = False
        Me.rpggAE_ReporteDeDatos.ItemLinks.Add(Me.bbiAE_RPT_DesviacionesSemanales)
        Me.rpggAE_ReporteDeDatos.ItemLinks.Add(Me.bbiExtraccionDeDatos)
        Me.rpggAE_ReporteDeDatos.ItemLinks.Add(Me.bbiCostePorProducción)
        Me.rpggAE_ReporteDeDatos.Name = "rpggAE_ReporteDeDatos"
        Me.rpggAE_ReporteDeDatos.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggAE_ReporteDeDatos, "rpggAE_ReporteDeDatos")
        '
        'rpgModulosContratables
        '
        Me.rpgModulosContratables.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_Modulos, Me.rpgModulos})
        Me.rpgModulosContratables.Name = "rpgModulosContratables"
        resources.ApplyResources(Me.rpgModulosContratables, "rpgModulosContratables")
        '
        'rpgLOGO_Modulos
        '
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_Modulos.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_Modulos.Name = "rpgLOGO_Modulos"
        '
        'rpgModulos
        '
        Me.rpgModulos.AllowTextClipping = False
        Me.rpgModulos.ItemLinks.Add(Me.bbiExportarAExcel)
        Me.rpgModulos.ItemLinks.Add(Me.bbiExportarATXT)
        Me.rpgModulos.ItemLinks.Add(Me.bbiExportarAPDF)
        Me.rpgModulos.ItemLinks.Add(Me.bbiExportarAWord)
        Me.rpgModulos.ItemLinks.Add(Me.bbiExportarAHTML)
        Me.rpgModulos.Name = "rpgModulos"
        Me.rpgModulos.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgModulos, "rpgModulos")
        '
        'rpgAdministrador
        '
        Me.rpgAdministrador.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.rpgLOGO_Administrador, Me.rpgAdminSistema, Me.rpgAdminDispositivos, Me.rpgAdminContadorOficial})
        Me.rpgAdministrador.Name = "rpgAdministrador"
        resources.ApplyResources(Me.rpgAdministrador, "rpgAdministrador")
        Me.rpgAdministrador.Visible = False
        '
        'rpgLOGO_Administrador
        '
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.beiLOGOMini)
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.beiLOGO)
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.beiLogoBranding)
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.bsiDISTRIB_Caption)
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.bsiDISTRIB_Linea1)
        Me.rpgLOGO_Administrador.ItemLinks.Add(Me.bsiDISTRIB_Linea2)
        Me.rpgLOGO_Administrador.Name = "rpgLOGO_Administrador"
        '
        'rpgAdminSistema
        '
        Me.rpgAdminSistema.ItemLinks.Add(Me.bbtnADMIN_PropiedadesAdministrador)
        Me.rpgAdminSistema.ItemLinks.Add(Me.bbtnADMIN_GestionUsuarios)
        Me.rpgAdminSistema.ItemLinks.Add(Me.bbtnADMIN_GestionClientes)
        Me.rpgAdminSistema.ItemLinks.Add(Me.bbtnADMIN_PUE)
        Me.rpgAdminSistema.Name = "rpgAdminSistema"
        Me.rpgAdminSistema.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgAdminSistema, "rpgAdminSistema")
        '
        'rpgAdminDispositivos
        '
        Me.rpgAdminDispositivos.ItemLinks.Add(Me.bbtnADMIN_Agrupaciones)
        Me.rpgAdminDispositivos.ItemLinks.Add(Me.bbtnADMIN_Dispositivos)
        Me.rpgAdminDispositivos.Name = "rpgAdminDispositivos"
        Me.rpgAdminDispositivos.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgAdminDispositivos, "rpgAdminDispositivos")
        '
        'rpgAdminContadorOficial
        '
        Me.rpgAdminContadorOficial.ItemLinks.Add(Me.bbtnADMIN_GrupoTarificacion)
        Me.rpgAdminContadorOficial.ItemLinks.Add(Me.bbtnADMIN_Tarifas)
        Me.rpgAdminContadorOficial.Name = "rpgAdminContadorOficial"
        Me.rpgAdminContadorOficial.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgAdminContadorOficial, "rpgAdminContadorOficial")
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        '
        'RepositoryItemImageEdit1
        '
        resources.ApplyResources(Me.RepositoryItemImageEdit1, "RepositoryItemImageEdit1")
        Me.RepositoryItemImageEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemImageEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemImageEdit1.Name = "RepositoryItemImageEdit1"
        '
        'RepositoryItemPictureEdit3
        '
        Me.RepositoryItemPictureEdit3.Appearance.Image = CType(resources.GetObject("RepositoryItemPictureEdit3.Appearance.Image"), System.Drawing.Image)
        Me.RepositoryItemPictureEdit3.Appearance.Options.UseImage = True
        Me.RepositoryItemPictureEdit3.Name = "RepositoryItemPictureEdit3"
        '
        'RepositoryItemImageEdit2
        '
        resources.ApplyResources(Me.RepositoryItemImageEdit2, "RepositoryItemImageEdit2")
        Me.RepositoryItemImageEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemImageEdit2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.FILETYPE_HTM, CType(resources.GetObject("RepositoryItemImageEdit2.Buttons1"), Integer), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons2"), Boolean), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons3"), Boolean), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons4"), Boolean), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons5"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons6"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), DefaultAppearanceObject12, My.Resources.GUI.FILETYPE_HTM, resources.GetObject("RepositoryItemImageEdit2.Buttons7"), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons8"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("RepositoryItemImageEdit2.Buttons9"), Boolean))})
        Me.RepositoryItemImageEdit2.Name = "RepositoryItemImageEdit2"
        '
        'DISTRIB_Linea1_Link
        '
        resources.ApplyResources(Me.DISTRIB_Linea1_Link, "DISTRIB_Linea1_Link")
        Me.DISTRIB_Linea1_Link.Name = "DISTRIB_Linea1_Link"
        '
        'RepositoryItemPictureEdit4
        '
        Me.RepositoryItemPictureEdit4.Name = "RepositoryItemPictureEdit4"
        '
        'RepositoryItemImageEdit3
        '
        resources.ApplyResources(Me.RepositoryItemImageEdit3, "RepositoryItemImageEdit3")
        Me.RepositoryItemImageEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemImageEdit3.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemImageEdit3.Name = "RepositoryItemImageEdit3"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.bsiAplicacion)
        Me.RibbonStatusBar.ItemLinks.Add(Me.beiLED, True)
        Me.RibbonStatusBar.ItemLinks.Add(Me.bsInformacion)
        Me.RibbonStatusBar.ItemLinks.Add(Me.beiProgreso)
        resources.ApplyResources(Me.RibbonStatusBar, "RibbonStatusBar")
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        '
        'tmrQuickToolbar
        '
        Me.tmrQuickToolbar.Enabled = True
        Me.tmrQuickToolbar.Interval = 30000
        '
        'grpAdministracion
        '
        Me.grpAdministracion.Controls.Add(Me.pnlVerDatos)
        Me.grpAdministracion.Controls.Add(Me.PanelControl1)
        resources.ApplyResources(Me.grpAdministracion, "grpAdministracion")
        Me.grpAdministracion.Name = "grpAdministracion"
        '
        'pnlVerDatos
        '
        Me.pnlVerDatos.Appearance.Options.UseTextOptions = True
        Me.pnlVerDatos.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.pnlVerDatos.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlVerDatos.Controls.Add(Me.scrGRP_Mediciones)
        Me.pnlVerDatos.Controls.Add(Me.pccPopupContainer)
        Me.pnlVerDatos.Controls.Add(Me.grpConsumoAcumulado)
        Me.pnlVerDatos.Controls.Add(Me.grpPUE_DCIE)
        Me.pnlVerDatos.Controls.Add(Me.scrMED_Mediciones)
        Me.pnlVerDatos.Controls.Add(Me.pcePopup)
        Me.pnlVerDatos.Controls.Add(Me.grpConsumoAnualAdmitido)
        resources.ApplyResources(Me.pnlVerDatos, "pnlVerDatos")
        Me.pnlVerDatos.Name = "pnlVerDatos"
        '
        'scrGRP_Mediciones
        '
        resources.ApplyResources(Me.scrGRP_Mediciones, "scrGRP_Mediciones")
        Me.scrGRP_Mediciones.Appearance.BackColor = CType(resources.GetObject("scrGRP_Mediciones.Appearance.BackColor"), System.Drawing.Color)
        Me.scrGRP_Mediciones.Appearance.Options.UseBackColor = True
        Me.scrGRP_Mediciones.Name = "scrGRP_Mediciones"
        '
        'pccPopupContainer
        '
        resources.ApplyResources(Me.pccPopupContainer, "pccPopupContainer")
        Me.pccPopupContainer.Controls.Add(Me.lstMedidores)
        Me.pccPopupContainer.Name = "pccPopupContainer"
        '
        'lstMedidores
        '
        Me.lstMedidores.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.lstMedidores, "lstMedidores")
        Me.lstMedidores.HotTrackItems = True
        Me.lstMedidores.IncrementalSearch = True
        Me.lstMedidores.ItemHeight = 18
        Me.lstMedidores.Name = "lstMedidores"
        '
        'grpConsumoAcumulado
        '
        resources.ApplyResources(Me.grpConsumoAcumulado, "grpConsumoAcumulado")
        Me.grpConsumoAcumulado.Controls.Add(Me.pctGASTO_ACUMULADO_CO2)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Año)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Año_Caption)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_CO2)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Mes)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Semana_Caption)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Semana)
        Me.grpConsumoAcumulado.Controls.Add(Me.lblGASTO_ACUMULADO_Mes_Caption)
        Me.grpConsumoAcumulado.Name = "grpConsumoAcumulado"
        '
        'pctGASTO_ACUMULADO_CO2
        '
        resources.ApplyResources(Me.pctGASTO_ACUMULADO_CO2, "pctGASTO_ACUMULADO_CO2")
        Me.pctGASTO_ACUMULADO_CO2.MenuManager = Me.RibbonControl
        Me.pctGASTO_ACUMULADO_CO2.Name = "pctGASTO_ACUMULADO_CO2"
        Me.pctGASTO_ACUMULADO_CO2.Properties.AllowFocused = False
        Me.pctGASTO_ACUMULADO_CO2.Properties.Appearance.BackColor = CType(resources.GetObject("pctGASTO_ACUMULADO_CO2.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctGASTO_ACUMULADO_CO2.Properties.Appearance.Options.UseBackColor = True
        Me.pctGASTO_ACUMULADO_CO2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'lblGASTO_ACUMULADO_Año
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Año, "lblGASTO_ACUMULADO_Año")
        Me.lblGASTO_ACUMULADO_Año.Appearance.Font = CType(resources.GetObject("lblGASTO_ACUMULADO_Año.Appearance.Font"), System.Drawing.Font)
        Me.lblGASTO_ACUMULADO_Año.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGASTO_ACUMULADO_Año.Name = "lblGASTO_ACUMULADO_Año"
        '
        'lblGASTO_ACUMULADO_Año_Caption
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Año_Caption, "lblGASTO_ACUMULADO_Año_Caption")
        Me.lblGASTO_ACUMULADO_Año_Caption.Name = "lblGASTO_ACUMULADO_Año_Caption"
        '
        'lblGASTO_ACUMULADO_CO2
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_CO2, "lblGASTO_ACUMULADO_CO2")
        Me.lblGASTO_ACUMULADO_CO2.Appearance.BackColor = CType(resources.GetObject("lblGASTO_ACUMULADO_CO2.Appearance.BackColor"), System.Drawing.Color)
        Me.lblGASTO_ACUMULADO_CO2.Appearance.Font = CType(resources.GetObject("lblGASTO_ACUMULADO_CO2.Appearance.Font"), System.Drawing.Font)
        Me.lblGASTO_ACUMULADO_CO2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGASTO_ACUMULADO_CO2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.lblGASTO_ACUMULADO_CO2.Name = "lblGASTO_ACUMULADO_CO2"
        '
        'lblGASTO_ACUMULADO_Mes
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Mes, "lblGASTO_ACUMULADO_Mes")
        Me.lblGASTO_ACUMULADO_Mes.Appearance.Font = CType(resources.GetObject("lblGASTO_ACUMULADO_Mes.Appearance.Font"), System.Drawing.Font)
        Me.lblGASTO_ACUMULADO_Mes.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGASTO_ACUMULADO_Mes.Name = "lblGASTO_ACUMULADO_Mes"
        '
        'lblGASTO_ACUMULADO_Semana_Caption
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Semana_Caption, "lblGASTO_ACUMULADO_Semana_Caption")
        Me.lblGASTO_ACUMULADO_Semana_Caption.Name = "lblGASTO_ACUMULADO_Semana_Caption"
        '
        'lblGASTO_ACUMULADO_Semana
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Semana, "lblGASTO_ACUMULADO_Semana")
        Me.lblGASTO_ACUMULADO_Semana.Appearance.Font = CType(resources.GetObject("lblGASTO_ACUMULADO_Semana.Appearance.Font"), System.Drawing.Font)
        Me.lblGASTO_ACUMULADO_Semana.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGASTO_ACUMULADO_Semana.Name = "lblGASTO_ACUMULADO_Semana"
        '
        'lblGASTO_ACUMULADO_Mes_Caption
        '
        resources.ApplyResources(Me.lblGASTO_ACUMULADO_Mes_Caption, "lblGASTO_ACUMULADO_Mes_Caption")
        Me.lblGASTO_ACUMULADO_Mes_Caption.Name = "lblGASTO_ACUMULADO_Mes_Caption"
        '
        'grpPUE_DCIE
        '
        resources.ApplyResources(Me.grpPUE_DCIE, "grpPUE_DCIE")
        Me.grpPUE_DCIE.Controls.Add(Me.lblPUE)
        Me.grpPUE_DCIE.Controls.Add(Me.sbtEditarPUE)
        Me.grpPUE_DCIE.Controls.Add(Me.pctDCIE)
        Me.grpPUE_DCIE.Controls.Add(Me.lblDCIE)
        Me.grpPUE_DCIE.Controls.Add(Me.pctPUE)
        Me.grpPUE_DCIE.Name = "grpPUE_DCIE"
        '
        'lblPUE
        '
        resources.ApplyResources(Me.lblPUE, "lblPUE")
        Me.lblPUE.Appearance.BackColor = CType(resources.GetObject("lblPUE.Appearance.BackColor"), System.Drawing.Color)
        Me.lblPUE.Appearance.Font = CType(resources.GetObject("lblPUE.Appearance.Font"), System.Drawing.Font)
        Me.lblPUE.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblPUE.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.lblPUE.Name = "lblPUE"
        Me.lblPUE.ToolTipController = Me.ToolTipController1
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.False
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'sbtEditarPUE
        '
        Me.sbtEditarPUE.Appearance.BackColor = CType(resources.GetObject("sbtEditarPUE.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtEditarPUE.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.sbtEditarPUE, "sbtEditarPUE")
        Me.sbtEditarPUE.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.UltraFlat
        Me.sbtEditarPUE.Image = My.Resources.Resources.Lupa2_BN
        Me.sbtEditarPUE.Name = "sbtEditarPUE"
        Me.sbtEditarPUE.ToolTipController = Me.ToolTipController1
        '
        'pctDCIE
        '
        resources.ApplyResources(Me.pctDCIE, "pctDCIE")
        Me.pctDCIE.MenuManager = Me.RibbonControl
        Me.pctDCIE.Name = "pctDCIE"
        Me.pctDCIE.Properties.AllowFocused = False
        Me.pctDCIE.Properties.Appearance.BackColor = CType(resources.GetObject("pctDCIE.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctDCIE.Properties.Appearance.Options.UseBackColor = True
        Me.pctDCIE.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctDCIE.ToolTipController = Me.ToolTipController1
        '
        'lblDCIE
        '
        resources.ApplyResources(Me.lblDCIE, "lblDCIE")
        Me.lblDCIE.Appearance.BackColor = CType(resources.GetObject("lblDCIE.Appearance.BackColor"), System.Drawing.Color)
        Me.lblDCIE.Appearance.Font = CType(resources.GetObject("lblDCIE.Appearance.Font"), System.Drawing.Font)
        Me.lblDCIE.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblDCIE.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.lblDCIE.Name = "lblDCIE"
        Me.lblDCIE.ToolTipController = Me.ToolTipController1
        '
        'pctPUE
        '
        resources.ApplyResources(Me.pctPUE, "pctPUE")
        Me.pctPUE.MenuManager = Me.RibbonControl
        Me.pctPUE.Name = "pctPUE"
        Me.pctPUE.Properties.AllowFocused = False
        Me.pctPUE.Properties.Appearance.BackColor = CType(resources.GetObject("pctPUE.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctPUE.Properties.Appearance.Options.UseBackColor = True
        Me.pctPUE.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctPUE.ToolTipController = Me.ToolTipController1
        '
        'scrMED_Mediciones
        '
        resources.ApplyResources(Me.scrMED_Mediciones, "scrMED_Mediciones")
        Me.scrMED_Mediciones.Controls.Add(Me.lblControlColor)
        Me.scrMED_Mediciones.Name = "scrMED_Mediciones"
        '
        'lblControlColor
        '
        resources.ApplyResources(Me.lblControlColor, "lblControlColor")
        Me.lblControlColor.Name = "lblControlColor"
        '
        'pcePopup
        '
        resources.ApplyResources(Me.pcePopup, "pcePopup")
        Me.pcePopup.Name = "pcePopup"
        Me.pcePopup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("pcePopup.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("pcePopup.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, CType(resources.GetObject("pcePopup.Properties.Buttons2"), Integer), CType(resources.GetObject("pcePopup.Properties.Buttons3"), Boolean), CType(resources.GetObject("pcePopup.Properties.Buttons4"), Boolean), CType(resources.GetObject("pcePopup.Properties.Buttons5"), Boolean), CType(resources.GetObject("pcePopup.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("pcePopup.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, resources.GetString("pcePopup.Properties.Buttons8"), CType(resources.GetObject("pcePopup.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("pcePopup.Properties.Buttons10"), Boolean))})
        Me.pcePopup.Properties.PopupControl = Me.pccPopupContainer
        Me.pcePopup.Properties.PopupResizeMode = DevExpress.XtraEditors.Controls.ResizeMode.LiveResize
        Me.pcePopup.Properties.ShowPopupCloseButton = False
        Me.pcePopup.Properties.ShowPopupShadow = False
        '
        'grpConsumoAnualAdmitido
        '
        resources.ApplyResources(Me.grpConsumoAnualAdmitido, "grpConsumoAnualAdmitido")
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_NOProductivo_Caption)
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_TOTAL_Caption)
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_Productivo_Caption)
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_TOTAL)
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_NOProductivo)
        Me.grpConsumoAnualAdmitido.Controls.Add(Me.lblGasto_Productivo)
        Me.grpConsumoAnualAdmitido.Name = "grpConsumoAnualAdmitido"
        '
        'lblGasto_NOProductivo_Caption
        '
        resources.ApplyResources(Me.lblGasto_NOProductivo_Caption, "lblGasto_NOProductivo_Caption")
        Me.lblGasto_NOProductivo_Caption.Name = "lblGasto_NOProductivo_Caption"
        '
        'lblGasto_TOTAL_Caption
        '
        resources.ApplyResources(Me.lblGasto_TOTAL_Caption, "lblGasto_TOTAL_Caption")
        Me.lblGasto_TOTAL_Caption.Appearance.Font = CType(resources.GetObject("lblGasto_TOTAL_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblGasto_TOTAL_Caption.Name = "lblGasto_TOTAL_Caption"
        '
        'lblGasto_Productivo_Caption
        '
        resources.ApplyResources(Me.lblGasto_Productivo_Caption, "lblGasto_Productivo_Caption")
        Me.lblGasto_Productivo_Caption.Name = "lblGasto_Productivo_Caption"
        '
        'lblGasto_TOTAL
        '
        resources.ApplyResources(Me.lblGasto_TOTAL, "lblGasto_TOTAL")
        Me.lblGasto_TOTAL.Appearance.Font = CType(resources.GetObject("lblGasto_TOTAL.Appearance.Font"), System.Drawing.Font)
        Me.lblGasto_TOTAL.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGasto_TOTAL.Name = "lblGasto_TOTAL"
        '
        'lblGasto_NOProductivo
        '
        resources.ApplyResources(Me.lblGasto_NOProductivo, "lblGasto_NOProductivo")
        Me.lblGasto_NOProductivo.Appearance.Font = CType(resources.GetObject("lblGasto_NOProductivo.Appearance.Font"), System.Drawing.Font)
        Me.lblGasto_NOProductivo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGasto_NOProductivo.Name = "lblGasto_NOProductivo"
        '
        'lblGasto_Productivo
        '
        resources.ApplyResources(Me.lblGasto_Productivo, "lblGasto_Productivo")
        Me.lblGasto_Productivo.Appearance.Font = CType(resources.GetObject("lblGasto_Productivo.Appearance.Font"), System.Drawing.Font)
        Me.lblGasto_Productivo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblGasto_Productivo.Name = "lblGasto_Productivo"
        '
        'PanelControl1
        '
        Me.PanelControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PanelControl1.Controls.Add(Me.lblClente)
        Me.PanelControl1.Controls.Add(Me.lnkTituloColor)
        Me.PanelControl1.Controls.Add(Me.lueClientes)
        Me.PanelControl1.Controls.Add(Me.lblGroupCaption)
        resources.ApplyResources(Me.PanelControl1, "PanelControl1")
        Me.PanelControl1.Name = "PanelControl1"
        '
        'lblClente
        '
        Me.lblClente.Appearance.Font = CType(resources.GetObject("lblClente.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblClente, "lblClente")
        Me.lblClente.Name = "lblClente"
        '
        'lnkTituloColor
        '
        resources.ApplyResources(Me.lnkTituloColor, "lnkTituloColor")
        Me.lnkTituloColor.MenuManager = Me.RibbonControl
        Me.lnkTituloColor.Name = "lnkTituloColor"
        '
        'lueClientes
        '
        resources.ApplyResources(Me.lueClientes, "lueClientes")
        Me.lueClientes.MenuManager = Me.RibbonControl
        Me.lueClientes.Name = "lueClientes"
        Me.lueClientes.Properties.AllowMouseWheel = False
        Me.lueClientes.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lueClientes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueClientes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueClientes.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns"), resources.GetString("lueClientes.Properties.Columns1"), CType(resources.GetObject("lueClientes.Properties.Columns2"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, CType(resources.GetObject("lueClientes.Properties.Columns4"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns6"), resources.GetString("lueClientes.Properties.Columns7")), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns8"), resources.GetString("lueClientes.Properties.Columns9"), CType(resources.GetObject("lueClientes.Properties.Columns10"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns11"), DevExpress.Utils.FormatType), My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, CType(resources.GetObject("lueClientes.Properties.Columns12"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns13"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns14"), resources.GetString("lueClientes.Properties.Columns15"), CType(resources.GetObject("lueClientes.Properties.Columns16"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns17"), DevExpress.Utils.FormatType), My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, CType(resources.GetObject("lueClientes.Properties.Columns18"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns19"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns20"), resources.GetString("lueClientes.Properties.Columns21"), CType(resources.GetObject("lueClientes.Properties.Columns22"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns23"), DevExpress.Utils.FormatType), My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar, CType(resources.GetObject("lueClientes.Properties.Columns24"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns25"), DevExpress.Utils.HorzAlignment))})
        Me.lueClientes.Properties.DisplayMember = "Cliente"
        Me.lueClientes.Properties.EditValueChangedDelay = 200
        Me.lueClientes.Properties.HotTrackItems = False
        Me.lueClientes.Properties.ShowFooter = False
        Me.lueClientes.Properties.ShowHeader = False
        Me.lueClientes.Properties.ValueMember = "IDCliente"
        '
        'lblGroupCaption
        '
        resources.ApplyResources(Me.lblGroupCaption, "lblGroupCaption")
        Me.lblGroupCaption.Appearance.Font = CType(resources.GetObject("lblGroupCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblGroupCaption.AutoEllipsis = True
        Me.lblGroupCaption.Name = "lblGroupCaption"
        '
        'spcSplitter
        '
        resources.ApplyResources(Me.spcSplitter, "spcSplitter")
        Me.spcSplitter.Name = "spcSplitter"
        Me.spcSplitter.TabStop = False
        '
        'pctEnergySentinel_BN
        '
        resources.ApplyResources(Me.pctEnergySentinel_BN, "pctEnergySentinel_BN")
        Me.pctEnergySentinel_BN.Name = "pctEnergySentinel_BN"
        Me.pctEnergySentinel_BN.TabStop = False
        '
        'tmrIAM
        '
        Me.tmrIAM.Interval = 1000
        '
        'imgParaAcercaDe
        '
        resources.ApplyResources(Me.imgParaAcercaDe, "imgParaAcercaDe")
        Me.imgParaAcercaDe.ImageStream = CType(resources.GetObject("imgParaAcercaDe.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imgParaAcercaDe.Images.SetKeyName(0, "Energy-Monitor-para-Acerca-De.png")
        '
        'pctLogo
        '
        resources.ApplyResources(Me.pctLogo, "pctLogo")
        Me.pctLogo.Image = CType(resources.GetObject("pctLogo.Image"), System.Drawing.Image)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'pctLogo_Mini
        '
        resources.ApplyResources(Me.pctLogo_Mini, "pctLogo_Mini")
        Me.pctLogo_Mini.Image = CType(resources.GetObject("pctLogo_Mini.Image"), System.Drawing.Image)
        Me.pctLogo_Mini.Name = "pctLogo_Mini"
        Me.pctLogo_Mini.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'sfdGuardarComo
        '
        Me.sfdGuardarComo.DefaultExt = "xls"
        Me.sfdGuardarComo.FileName = "Exportacion de datos"
        resources.ApplyResources(Me.sfdGuardarComo, "sfdGuardarComo")
        '
        'grdExportar
        '
        GridLevelNode1.RelationName = "Level1"
        Me.grdExportar.LevelTree.Nodes.AddRange(New DevExpress.XtraGrid.GridLevelNode() {GridLevelNode1})
        resources.ApplyResources(Me.grdExportar, "grdExportar")
        Me.grdExportar.MainView = Me.grvExportar
        Me.grdExportar.MenuManager = Me.RibbonControl
        Me.grdExportar.Name = "grdExportar"
        Me.grdExportar.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvExportar})
        '
        'grvExportar
        '
        Me.grvExportar.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.GridColumn1, Me.GridColumn2, Me.GridColumn3, Me.GridColumn4, Me.GridColumn5})
        Me.grvExportar.GridControl = Me.grdExportar
        Me.grvExportar.Name = "grvExportar"
        Me.grvExportar.OptionsPrint.AutoWidth = False
        Me.grvExportar.OptionsView.ColumnAutoWidth = False
        Me.grvExportar.OptionsView.ShowGroupPanel = False
        '
        'GridColumn1
        '
        resources.ApplyResources(Me.GridColumn1, "GridColumn1")
        Me.GridColumn1.Name = "GridColumn1"
        '
        'GridColumn2
        '
        resources.ApplyResources(Me.GridColumn2, "GridColumn2")
        Me.GridColumn2.Name = "GridColumn2"
        '
        'GridColumn3
        '
        resources.ApplyResources(Me.GridColumn3, "GridColumn3")
        Me.GridColumn3.Name = "GridColumn3"
        '
        'GridColumn4
        '
        resources.ApplyResources(Me.GridColumn4, "GridColumn4")
        Me.GridColumn4.Name = "GridColumn4"
        '
        'GridColumn5
        '
        resources.ApplyResources(Me.GridColumn5, "GridColumn5")
        Me.GridColumn5.Name = "GridColumn5"
        '
        'PingAServer
        '
        Me.PingAServer.Editor = Me.PingAServer
        Me.PingAServer.SynchronizingObject = Me
        '
        'tmrColor
        '
        Me.tmrColor.Interval = 50
        '
        'pctCO2_azul
        '
        resources.ApplyResources(Me.pctCO2_azul, "pctCO2_azul")
        Me.pctCO2_azul.MenuManager = Me.RibbonControl
        Me.pctCO2_azul.Name = "pctCO2_azul"
        Me.pctCO2_azul.Properties.Appearance.BackColor = CType(resources.GetObject("pctCO2_azul.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctCO2_azul.Properties.Appearance.Options.UseBackColor = True
        Me.pctCO2_azul.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pctCO2_gris
        '
        resources.ApplyResources(Me.pctCO2_gris, "pctCO2_gris")
        Me.pctCO2_gris.MenuManager = Me.RibbonControl
        Me.pctCO2_gris.Name = "pctCO2_gris"
        Me.pctCO2_gris.Properties.Appearance.BackColor = CType(resources.GetObject("pctCO2_gris.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctCO2_gris.Properties.Appearance.Options.UseBackColor = True
        Me.pctCO2_gris.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'lblTextoColor
        '
        resources.ApplyResources(Me.lblTextoColor, "lblTextoColor")
        Me.lblTextoColor.Name = "lblTextoColor"
        '
        'tmrConectadoAServer
        '
        Me.tmrConectadoAServer.Enabled = True
        Me.tmrConectadoAServer.Interval = 1000
        '
        'imlIconos_Color
        '
        Me.imlIconos_Color.ImageStream = CType(resources.GetObject("imlIconos_Color.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIconos_Color.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIconos_Color.Images.SetKeyName(0, "Barras-cuartohorarias.png")
        Me.imlIconos_Color.Images.SetKeyName(1, "Gasto.png")
        Me.imlIconos_Color.Images.SetKeyName(2, "Medidas.png")
        Me.imlIconos_Color.Images.SetKeyName(3, "Una-linea.png")
        Me.imlIconos_Color.Images.SetKeyName(4, "Varias-lineas.png")
        Me.imlIconos_Color.Images.SetKeyName(5, "Temperatura.png")
        Me.imlIconos_Color.Images.SetKeyName(6, "Sol.png")
        '
        'imlIconos_BN
        '
        Me.imlIconos_BN.ImageStream = CType(resources.GetObject("imlIconos_BN.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlIconos_BN.TransparentColor = System.Drawing.Color.Transparent
        Me.imlIconos_BN.Images.SetKeyName(0, "Barras-cuartohorarias-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(1, "Gasto-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(2, "Medidas-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(3, "Medidas-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(4, "Varias-lineas-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(5, "Temperatura-oscuro.png")
        Me.imlIconos_BN.Images.SetKeyName(6, "Sol-oscuro.png")
        '
        'pctLOGOMini
        '
        resources.ApplyResources(Me.pctLOGOMini, "pctLOGOMini")
        Me.pctLOGOMini.MenuManager = Me.RibbonControl
        Me.pctLOGOMini.Name = "pctLOGOMini"
        Me.pctLOGOMini.Properties.Appearance.BackColor = CType(resources.GetObject("pctLOGOMini.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctLOGOMini.Properties.Appearance.Options.UseBackColor = True
        Me.pctLOGOMini.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pctPUE_azul
        '
        resources.ApplyResources(Me.pctPUE_azul, "pctPUE_azul")
        Me.pctPUE_azul.MenuManager = Me.RibbonControl
        Me.pctPUE_azul.Name = "pctPUE_azul"
        Me.pctPUE_azul.Properties.AllowFocused = False
        Me.pctPUE_azul.Properties.Appearance.BackColor = CType(resources.GetObject("pctPUE_azul.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctPUE_azul.Properties.Appearance.Options.UseBackColor = True
        Me.pctPUE_azul.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pctPUE_gris
        '
        resources.ApplyResources(Me.pctPUE_gris, "pctPUE_gris")
        Me.pctPUE_gris.MenuManager = Me.RibbonControl
        Me.pctPUE_gris.Name = "pctPUE_gris"
        Me.pctPUE_gris.Properties.AllowFocused = False
        Me.pctPUE_gris.Properties.Appearance.BackColor = CType(resources.GetObject("pctPUE_gris.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctPUE_gris.Properties.Appearance.Options.UseBackColor = True
        Me.pctPUE_gris.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pctDCIE_gris
        '
        resources.ApplyResources(Me.pctDCIE_gris, "pctDCIE_gris")
        Me.pctDCIE_gris.MenuManager = Me.RibbonControl
        Me.pctDCIE_gris.Name = "pctDCIE_gris"
        Me.pctDCIE_gris.Properties.AllowFocused = False
        Me.pctDCIE_gris.Properties.Appearance.BackColor = CType(resources.GetObject("pctDCIE_gris.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctDCIE_gris.Properties.Appearance.Options.UseBackColor = True
        Me.pctDCIE_gris.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'pctDCIE_azul
        '
        resources.ApplyResources(Me.pctDCIE_azul, "pctDCIE_azul")
        Me.pctDCIE_azul.MenuManager = Me.RibbonControl
        Me.pctDCIE_azul.Name = "pctDCIE_azul"
        Me.pctDCIE_azul.Properties.AllowFocused = False
        Me.pctDCIE_azul.Properties.Appearance.BackColor = CType(resources.GetObject("pctDCIE_azul.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctDCIE_azul.Properties.Appearance.Options.UseBackColor = True
        Me.pctDCIE_azul.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'rpggConsultaFREEE
        '
        Me.rpggConsultaFREEE.AllowTextClipping = False
        Me.rpggConsultaFREEE.ItemLinks.Add(Me.bbiConsumoEntreFechas_Agrupacion)
        Me.rpggConsultaFREEE.Name = "rpggConsultaFREEE"
        Me.rpggConsultaFREEE.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggConsultaFREEE, "rpggConsultaFREEE")
        '
        'rpgDatosMedidor
        '
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbiAlertas)
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbiConsumoEntreFechas_Agrupacion)
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbi2TR_MinYMax)
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbiAcumulado, True)
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbiMinYMax)
        Me.rpgDatosMedidor.ItemLinks.Add(Me.bbiConsumosMensual)
        Me.rpgDatosMedidor.Name = "rpgDatosMedidor"
        Me.rpgDatosMedidor.ShowCaptionButton = False
        resources.ApplyResources(Me.rpgDatosMedidor, "rpgDatosMedidor")
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        resources.ApplyResources(Me.RibbonPageGroup1, "RibbonPageGroup1")
        '
        'bbiConsumoEntreFechas
        '
        resources.ApplyResources(Me.bbiConsumoEntreFechas, "bbiConsumoEntreFechas")
        Me.bbiConsumoEntreFechas.Id = 136
        Me.bbiConsumoEntreFechas.ImageIndex = 3
        Me.bbiConsumoEntreFechas.LargeImageIndex = 3
        Me.bbiConsumoEntreFechas.Name = "bbiConsumoEntreFechas"
        '
        'tmrCargadoLastView
        '
        Me.tmrCargadoLastView.Interval = 10
        '
        'rpggModelos
        '
        Me.rpggModelos.AllowTextClipping = False
        Me.rpggModelos.Name = "rpggModelos"
        Me.rpggModelos.ShowCaptionButton = False
        resources.ApplyResources(Me.rpggModelos, "rpggModelos")
        '
        'bbiAsistenteModelosDeConsumo
        '
        resources.ApplyResources(Me.bbiAsistenteModelosDeConsumo, "bbiAsistenteModelosDeConsumo")
        Me.bbiAsistenteModelosDeConsumo.Id = 259
        Me.bbiAsistenteModelosDeConsumo.ImageIndex = 49
        Me.bbiAsistenteModelosDeConsumo.LargeImageIndex = 49
        Me.bbiAsistenteModelosDeConsumo.Name = "bbiAsistenteModelosDeConsumo"
        '
        'tmrALIVE
        '
        Me.tmrALIVE.Enabled = True
        Me.tmrALIVE.Interval = 120000
        Me.tmrALIVE.Tag = "72M = 20 horas"
        '
        'frmMain
        '
        Me.AllowDrop = True
        Me.AllowMdiBar = True
        Me.Appearance.BackColor = CType(resources.GetObject("frmMain.Appearance.BackColor"), System.Drawing.Color)
        Me.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pctDCIE_gris)
        Me.Controls.Add(Me.pctDCIE_azul)
        Me.Controls.Add(Me.pctPUE_gris)
        Me.Controls.Add(Me.pctPUE_azul)
        Me.Controls.Add(Me.pctLOGOMini)
        Me.Controls.Add(Me.lblTextoColor)
        Me.Controls.Add(Me.pctCO2_gris)
        Me.Controls.Add(Me.pctCO2_azul)
        Me.Controls.Add(Me.pctEnergySentinel_BN)
        Me.Controls.Add(Me.grdExportar)
        Me.Controls.Add(Me.spcSplitter)
        Me.Controls.Add(Me.grpAdministracion)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.IsMdiContainer = True
        Me.Name = "frmMain"
        Me.Ribbon = Me.RibbonControl
        Me.StatusBar = Me.RibbonStatusBar
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.apmMenuAplicacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcIconos16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryVistas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripeLOGO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripeLogoBranding, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripeLED, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripeLogoMini, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcIconos32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DISTRIB_Linea1_Link, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpAdministracion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAdministracion.ResumeLayout(False)
        CType(Me.pnlVerDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlVerDatos.ResumeLayout(False)
        Me.pnlVerDatos.PerformLayout()
        CType(Me.pccPopupContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pccPopupContainer.ResumeLayout(False)
        CType(Me.lstMedidores, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpConsumoAcumulado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConsumoAcumulado.ResumeLayout(False)
        CType(Me.pctGASTO_ACUMULADO_CO2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpPUE_DCIE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpPUE_DCIE.ResumeLayout(False)
        CType(Me.pctDCIE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPUE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.scrMED_Mediciones.ResumeLayout(False)
        Me.scrMED_Mediciones.PerformLayout()
        CType(Me.pcePopup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpConsumoAnualAdmitido, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpConsumoAnualAdmitido.ResumeLayout(False)
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.lnkTituloColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctEnergySentinel_BN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgParaAcercaDe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdExportar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvExportar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCO2_azul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCO2_gris.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLOGOMini.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPUE_azul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPUE_gris.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDCIE_gris.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDCIE_azul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
