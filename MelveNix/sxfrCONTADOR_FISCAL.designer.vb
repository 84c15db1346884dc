Partial Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrCONTADOR_FISCAL))
        Me.spcFiscal = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grdCFISC_Cierre = New DevExpress.XtraGrid.GridControl()
        Me.grvCFISC_Cierre = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grdCFISC_Curvas = New DevExpress.XtraGrid.GridControl()
        Me.grvCFISC_Curvas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblCFISC_Curvas = New DevExpress.XtraEditors.LabelControl()
        Me.spcTemporal = New DevExpress.XtraEditors.SplitContainerControl()
        Me.grdTEMPORAL_Cierre = New DevExpress.XtraGrid.GridControl()
        Me.grvTEMPORAL_Cierre = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblTEMPORAL_Cierre = New DevExpress.XtraEditors.LabelControl()
        Me.grdTEMPORAL_Curvas = New DevExpress.XtraGrid.GridControl()
        Me.grvTEMPORAL_Curvas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblTEMPORAL_Curvas = New DevExpress.XtraEditors.LabelControl()
        Me.lblCFISC_Cierre = New DevExpress.XtraEditors.LabelControl()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDispositivo_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.cmbDispositivo_Temporal = New DevExpress.XtraEditors.LookUpEdit()
        Me.sbtConsultar_Temporal = New DevExpress.XtraEditors.SimpleButton()
        Me.xtcTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpContadorFiscal = New DevExpress.XtraTab.XtraTabPage()
        Me.lblID_FISCAL = New DevExpress.XtraEditors.LabelControl()
        Me.lblID_Caption_FISCAL = New DevExpress.XtraEditors.LabelControl()
        Me.rgpPeriodoHorario = New DevExpress.XtraEditors.RadioGroup()
        Me.lbcCierres = New DevExpress.XtraEditors.ListBoxControl()
        Me.sbtConsultar_FISCAL = New DevExpress.XtraEditors.SimpleButton()
        Me.cmbDispositivos_Fiscales = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblDispositivo_Fiscal = New DevExpress.XtraEditors.LabelControl()
        Me.lblCFISC_Cierres = New DevExpress.XtraEditors.LabelControl()
        Me.xtpCierreTemporal = New DevExpress.XtraTab.XtraTabPage()
        Me.lblCuenta_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.lblCuenta_Caption_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.lblCUPS_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.sbtAñadirDispositivo_Temporal = New DevExpress.XtraEditors.SimpleButton()
        Me.lblID_TEMPORAL = New DevExpress.XtraEditors.LabelControl()
        Me.lblID_Caption_TEMPORAL = New DevExpress.XtraEditors.LabelControl()
        Me.rgpTEMPORAL_PeriodoHorario = New DevExpress.XtraEditors.RadioGroup()
        Me.lblHasta = New DevExpress.XtraEditors.LabelControl()
        Me.lblHasta_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.speNumDias = New DevExpress.XtraEditors.SpinEdit()
        Me.lblDesde = New DevExpress.XtraEditors.LabelControl()
        Me.lblNumDias = New DevExpress.XtraEditors.LabelControl()
        Me.lblCUPS_Caption_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.lblVariosDispositivos_Temporal = New DevExpress.XtraEditors.LabelControl()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtExportarTodos = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtExportar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtGuardarRutaExportacion = New DevExpress.XtraEditors.SimpleButton()
        Me.txtGuardarRutaExportacion = New DevExpress.XtraEditors.TextEdit()
        Me.lblGuardarRutaExportacion = New DevExpress.XtraEditors.LabelControl()
        Me.chkXML_ExportarCurvas = New DevExpress.XtraEditors.CheckEdit()
        Me.rgpFormatoFichero = New DevExpress.XtraEditors.RadioGroup()
        CType(Me.spcFiscal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcFiscal.SuspendLayout()
        CType(Me.grdCFISC_Cierre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvCFISC_Cierre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCFISC_Curvas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvCFISC_Curvas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcTemporal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcTemporal.SuspendLayout()
        CType(Me.grdTEMPORAL_Cierre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTEMPORAL_Cierre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTEMPORAL_Curvas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTEMPORAL_Curvas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDispositivo_Temporal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcTabs.SuspendLayout()
        Me.xtpContadorFiscal.SuspendLayout()
        CType(Me.rgpPeriodoHorario.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcCierres, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDispositivos_Fiscales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpCierreTemporal.SuspendLayout()
        CType(Me.rgpTEMPORAL_PeriodoHorario.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speNumDias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGuardarRutaExportacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkXML_ExportarCurvas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgpFormatoFichero.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spcFiscal
        '
        resources.ApplyResources(Me.spcFiscal, "spcFiscal")
        Me.spcFiscal.Horizontal = False
        Me.spcFiscal.Name = "spcFiscal"
        '
        'spcFiscal.Panel1
        '
        Me.spcFiscal.Panel1.Controls.Add(Me.grdCFISC_Cierre)
        Me.spcFiscal.Panel1.MinSize = 115
        resources.ApplyResources(Me.spcFiscal.Panel1, "spcFiscal.Panel1")
        '
        'spcFiscal.Panel2
        '
        Me.spcFiscal.Panel2.Controls.Add(Me.grdCFISC_Curvas)
        Me.spcFiscal.Panel2.Controls.Add(Me.lblCFISC_Curvas)
        resources.ApplyResources(Me.spcFiscal.Panel2, "spcFiscal.Panel2")
        Me.spcFiscal.SplitterPosition = 187
        '
        'grdCFISC_Cierre
        '
        resources.ApplyResources(Me.grdCFISC_Cierre, "grdCFISC_Cierre")
        Me.grdCFISC_Cierre.MainView = Me.grvCFISC_Cierre
        Me.grdCFISC_Cierre.Name = "grdCFISC_Cierre"
        Me.grdCFISC_Cierre.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCFISC_Cierre})
        '
        'grvCFISC_Cierre
        '
        Me.grvCFISC_Cierre.GridControl = Me.grdCFISC_Cierre
        Me.grvCFISC_Cierre.Name = "grvCFISC_Cierre"
        Me.grvCFISC_Cierre.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvCFISC_Cierre.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvCFISC_Cierre.OptionsBehavior.Editable = False
        Me.grvCFISC_Cierre.OptionsCustomization.AllowColumnMoving = False
        Me.grvCFISC_Cierre.OptionsCustomization.AllowFilter = False
        Me.grvCFISC_Cierre.OptionsCustomization.AllowGroup = False
        Me.grvCFISC_Cierre.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvCFISC_Cierre.OptionsLayout.Columns.AddNewColumns = False
        Me.grvCFISC_Cierre.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvCFISC_Cierre.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvCFISC_Cierre.OptionsView.ColumnAutoWidth = False
        Me.grvCFISC_Cierre.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvCFISC_Cierre.OptionsView.ShowGroupPanel = False
        Me.grvCFISC_Cierre.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvCFISC_Cierre.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.LiveVertScroll
        Me.grvCFISC_Cierre.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'grdCFISC_Curvas
        '
        resources.ApplyResources(Me.grdCFISC_Curvas, "grdCFISC_Curvas")
        Me.grdCFISC_Curvas.MainView = Me.grvCFISC_Curvas
        Me.grdCFISC_Curvas.Name = "grdCFISC_Curvas"
        Me.grdCFISC_Curvas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvCFISC_Curvas})
        '
        'grvCFISC_Curvas
        '
        Me.grvCFISC_Curvas.GridControl = Me.grdCFISC_Curvas
        Me.grvCFISC_Curvas.Name = "grvCFISC_Curvas"
        Me.grvCFISC_Curvas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvCFISC_Curvas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvCFISC_Curvas.OptionsBehavior.Editable = False
        Me.grvCFISC_Curvas.OptionsCustomization.AllowColumnMoving = False
        Me.grvCFISC_Curvas.OptionsCustomization.AllowFilter = False
        Me.grvCFISC_Curvas.OptionsCustomization.AllowGroup = False
        Me.grvCFISC_Curvas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvCFISC_Curvas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvCFISC_Curvas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvCFISC_Curvas.OptionsView.ColumnAutoWidth = False
        Me.grvCFISC_Curvas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvCFISC_Curvas.OptionsView.ShowGroupPanel = False
        Me.grvCFISC_Curvas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'lblCFISC_Curvas
        '
        resources.ApplyResources(Me.lblCFISC_Curvas, "lblCFISC_Curvas")
        Me.lblCFISC_Curvas.Name = "lblCFISC_Curvas"
        '
        'spcTemporal
        '
        resources.ApplyResources(Me.spcTemporal, "spcTemporal")
        Me.spcTemporal.Horizontal = False
        Me.spcTemporal.Name = "spcTemporal"
        '
        'spcTemporal.Panel1
        '
        Me.spcTemporal.Panel1.Controls.Add(Me.grdTEMPORAL_Cierre)
        Me.spcTemporal.Panel1.Controls.Add(Me.lblTEMPORAL_Cierre)
        Me.spcTemporal.Panel1.MinSize = 115
        resources.ApplyResources(Me.spcTemporal.Panel1, "spcTemporal.Panel1")
        '
        'spcTemporal.Panel2
        '
        Me.spcTemporal.Panel2.Controls.Add(Me.grdTEMPORAL_Curvas)
        Me.spcTemporal.Panel2.Controls.Add(Me.lblTEMPORAL_Curvas)
        resources.ApplyResources(Me.spcTemporal.Panel2, "spcTemporal.Panel2")
        Me.spcTemporal.SplitterPosition = 207
        '
        'grdTEMPORAL_Cierre
        '
        resources.ApplyResources(Me.grdTEMPORAL_Cierre, "grdTEMPORAL_Cierre")
        Me.grdTEMPORAL_Cierre.MainView = Me.grvTEMPORAL_Cierre
        Me.grdTEMPORAL_Cierre.Name = "grdTEMPORAL_Cierre"
        Me.grdTEMPORAL_Cierre.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTEMPORAL_Cierre})
        '
        'grvTEMPORAL_Cierre
        '
        Me.grvTEMPORAL_Cierre.GridControl = Me.grdTEMPORAL_Cierre
        Me.grvTEMPORAL_Cierre.Name = "grvTEMPORAL_Cierre"
        Me.grvTEMPORAL_Cierre.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTEMPORAL_Cierre.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTEMPORAL_Cierre.OptionsBehavior.Editable = False
        Me.grvTEMPORAL_Cierre.OptionsCustomization.AllowColumnMoving = False
        Me.grvTEMPORAL_Cierre.OptionsCustomization.AllowFilter = False
        Me.grvTEMPORAL_Cierre.OptionsCustomization.AllowGroup = False
        Me.grvTEMPORAL_Cierre.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTEMPORAL_Cierre.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTEMPORAL_Cierre.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTEMPORAL_Cierre.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvTEMPORAL_Cierre.OptionsView.ColumnAutoWidth = False
        Me.grvTEMPORAL_Cierre.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTEMPORAL_Cierre.OptionsView.ShowGroupPanel = False
        Me.grvTEMPORAL_Cierre.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTEMPORAL_Cierre.ScrollStyle = DevExpress.XtraGrid.Views.Grid.ScrollStyleFlags.LiveVertScroll
        Me.grvTEMPORAL_Cierre.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'lblTEMPORAL_Cierre
        '
        resources.ApplyResources(Me.lblTEMPORAL_Cierre, "lblTEMPORAL_Cierre")
        Me.lblTEMPORAL_Cierre.Name = "lblTEMPORAL_Cierre"
        '
        'grdTEMPORAL_Curvas
        '
        resources.ApplyResources(Me.grdTEMPORAL_Curvas, "grdTEMPORAL_Curvas")
        Me.grdTEMPORAL_Curvas.MainView = Me.grvTEMPORAL_Curvas
        Me.grdTEMPORAL_Curvas.Name = "grdTEMPORAL_Curvas"
        Me.grdTEMPORAL_Curvas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTEMPORAL_Curvas})
        '
        'grvTEMPORAL_Curvas
        '
        Me.grvTEMPORAL_Curvas.GridControl = Me.grdTEMPORAL_Curvas
        Me.grvTEMPORAL_Curvas.Name = "grvTEMPORAL_Curvas"
        Me.grvTEMPORAL_Curvas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTEMPORAL_Curvas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTEMPORAL_Curvas.OptionsBehavior.Editable = False
        Me.grvTEMPORAL_Curvas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTEMPORAL_Curvas.OptionsCustomization.AllowFilter = False
        Me.grvTEMPORAL_Curvas.OptionsCustomization.AllowGroup = False
        Me.grvTEMPORAL_Curvas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTEMPORAL_Curvas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTEMPORAL_Curvas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTEMPORAL_Curvas.OptionsView.ColumnAutoWidth = False
        Me.grvTEMPORAL_Curvas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTEMPORAL_Curvas.OptionsView.ShowGroupPanel = False
        Me.grvTEMPORAL_Curvas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'lblTEMPORAL_Curvas
        '
        resources.ApplyResources(Me.lblTEMPORAL_Curvas, "lblTEMPORAL_Curvas")
        Me.lblTEMPORAL_Curvas.Name = "lblTEMPORAL_Curvas"
        '
        'lblCFISC_Cierre
        '
        resources.ApplyResources(Me.lblCFISC_Cierre, "lblCFISC_Cierre")
        Me.lblCFISC_Cierre.Name = "lblCFISC_Cierre"
        '
        'btnAyuda
        '
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        Me.btnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAyuda.DefaultImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.DisabledImage = My.Resources.Resources.Ayuda_DISABLED
        Me.btnAyuda.DownImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.HoverImage = CType(resources.GetObject("btnAyuda.HoverImage"), System.Drawing.Image)
        Me.btnAyuda.Name = "btnAyuda"
        Me.ToolTipController1.SetSuperTip(Me.btnAyuda, CType(resources.GetObject("btnAyuda.SuperTip"), DevExpress.Utils.SuperToolTip))
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'fbMDI
        '
        resources.ApplyResources(Me.fbMDI, "fbMDI")
        Me.fbMDI.BackColor = System.Drawing.Color.Transparent
        Me.fbMDI.DefaultImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.DisabledImage = My.Resources.Resources.MoverMDI_DISABLED
        Me.fbMDI.DownImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.HoverImage = My.Resources.Resources.MoverMDI_ON
        Me.fbMDI.Name = "fbMDI"
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Text, "lblAyuda_Text")
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Caption, "lblAyuda_Caption")
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        '
        'lblDispositivo_Temporal
        '
        resources.ApplyResources(Me.lblDispositivo_Temporal, "lblDispositivo_Temporal")
        Me.lblDispositivo_Temporal.Name = "lblDispositivo_Temporal"
        '
        'cmbDispositivo_Temporal
        '
        resources.ApplyResources(Me.cmbDispositivo_Temporal, "cmbDispositivo_Temporal")
        Me.cmbDispositivo_Temporal.Name = "cmbDispositivo_Temporal"
        Me.cmbDispositivo_Temporal.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbDispositivo_Temporal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDispositivo_Temporal.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbDispositivo_Temporal.Properties.Columns"), resources.GetString("cmbDispositivo_Temporal.Properties.Columns1"), CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Columns2"), Integer), CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Columns4"), Boolean), CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Columns5"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("cmbDispositivo_Temporal.Properties.Columns6"), DevExpress.Data.ColumnSortOrder))})
        Me.cmbDispositivo_Temporal.Properties.DisplayMember = "Descripcion"
        Me.cmbDispositivo_Temporal.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbDispositivo_Temporal.Properties.PopupSizeable = False
        Me.cmbDispositivo_Temporal.Properties.ShowFooter = False
        Me.cmbDispositivo_Temporal.Properties.ShowHeader = False
        Me.cmbDispositivo_Temporal.Properties.ValueMember = "IDDispositivo"
        '
        'sbtConsultar_Temporal
        '
        resources.ApplyResources(Me.sbtConsultar_Temporal, "sbtConsultar_Temporal")
        Me.sbtConsultar_Temporal.Name = "sbtConsultar_Temporal"
        '
        'xtcTabs
        '
        resources.ApplyResources(Me.xtcTabs, "xtcTabs")
        Me.xtcTabs.Name = "xtcTabs"
        Me.xtcTabs.SelectedTabPage = Me.xtpContadorFiscal
        Me.xtcTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpContadorFiscal, Me.xtpCierreTemporal})
        '
        'xtpContadorFiscal
        '
        Me.xtpContadorFiscal.Controls.Add(Me.lblID_FISCAL)
        Me.xtpContadorFiscal.Controls.Add(Me.lblCFISC_Cierre)
        Me.xtpContadorFiscal.Controls.Add(Me.lblID_Caption_FISCAL)
        Me.xtpContadorFiscal.Controls.Add(Me.spcFiscal)
        Me.xtpContadorFiscal.Controls.Add(Me.rgpPeriodoHorario)
        Me.xtpContadorFiscal.Controls.Add(Me.lbcCierres)
        Me.xtpContadorFiscal.Controls.Add(Me.sbtConsultar_FISCAL)
        Me.xtpContadorFiscal.Controls.Add(Me.cmbDispositivos_Fiscales)
        Me.xtpContadorFiscal.Controls.Add(Me.lblDispositivo_Fiscal)
        Me.xtpContadorFiscal.Controls.Add(Me.lblCFISC_Cierres)
        Me.xtpContadorFiscal.Name = "xtpContadorFiscal"
        resources.ApplyResources(Me.xtpContadorFiscal, "xtpContadorFiscal")
        '
        'lblID_FISCAL
        '
        Me.lblID_FISCAL.Appearance.Font = CType(resources.GetObject("lblID_FISCAL.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblID_FISCAL, "lblID_FISCAL")
        Me.lblID_FISCAL.Name = "lblID_FISCAL"
        '
        'lblID_Caption_FISCAL
        '
        resources.ApplyResources(Me.lblID_Caption_FISCAL, "lblID_Caption_FISCAL")
        Me.lblID_Caption_FISCAL.Name = "lblID_Caption_FISCAL"
        '
        'rgpPeriodoHorario
        '
        resources.ApplyResources(Me.rgpPeriodoHorario, "rgpPeriodoHorario")
        Me.rgpPeriodoHorario.Name = "rgpPeriodoHorario"
        Me.rgpPeriodoHorario.Properties.Appearance.BackColor = CType(resources.GetObject("rgpPeriodoHorario.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.rgpPeriodoHorario.Properties.Appearance.Options.UseBackColor = True
        Me.rgpPeriodoHorario.Properties.Appearance.Options.UseTextOptions = True
        Me.rgpPeriodoHorario.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.rgpPeriodoHorario.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgpPeriodoHorario.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.rgpPeriodoHorario.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpPeriodoHorario.Properties.Items"), resources.GetString("rgpPeriodoHorario.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpPeriodoHorario.Properties.Items2"), resources.GetString("rgpPeriodoHorario.Properties.Items3"))})
        '
        'lbcCierres
        '
        resources.ApplyResources(Me.lbcCierres, "lbcCierres")
        Me.lbcCierres.DisplayMember = "FECHACIERRE"
        Me.lbcCierres.Name = "lbcCierres"
        Me.lbcCierres.ValueMember = "FECHACIERRE"
        '
        'sbtConsultar_FISCAL
        '
        resources.ApplyResources(Me.sbtConsultar_FISCAL, "sbtConsultar_FISCAL")
        Me.sbtConsultar_FISCAL.Name = "sbtConsultar_FISCAL"
        '
        'cmbDispositivos_Fiscales
        '
        resources.ApplyResources(Me.cmbDispositivos_Fiscales, "cmbDispositivos_Fiscales")
        Me.cmbDispositivos_Fiscales.Name = "cmbDispositivos_Fiscales"
        Me.cmbDispositivos_Fiscales.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbDispositivos_Fiscales.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDispositivos_Fiscales.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbDispositivos_Fiscales.Properties.Columns"), resources.GetString("cmbDispositivos_Fiscales.Properties.Columns1"), CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Columns2"), Integer), CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Columns4"), Boolean), CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Columns5"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("cmbDispositivos_Fiscales.Properties.Columns6"), DevExpress.Data.ColumnSortOrder))})
        Me.cmbDispositivos_Fiscales.Properties.DisplayMember = "Descripcion"
        Me.cmbDispositivos_Fiscales.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbDispositivos_Fiscales.Properties.PopupSizeable = False
        Me.cmbDispositivos_Fiscales.Properties.ShowFooter = False
        Me.cmbDispositivos_Fiscales.Properties.ShowHeader = False
        Me.cmbDispositivos_Fiscales.Properties.ValueMember = "IDDispositivo"
        '
        'lblDispositivo_Fiscal
        '
        resources.ApplyResources(Me.lblDispositivo_Fiscal, "lblDispositivo_Fiscal")
        Me.lblDispositivo_Fiscal.Name = "lblDispositivo_Fiscal"
        '
        'lblCFISC_Cierres
        '
        resources.ApplyResources(Me.lblCFISC_Cierres, "lblCFISC_Cierres")
        Me.lblCFISC_Cierres.Name = "lblCFISC_Cierres"
        '
        'xtpCierreTemporal
        '
        Me.xtpCierreTemporal.Controls.Add(Me.lblCuenta_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblCuenta_Caption_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.cmbDispositivo_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblCUPS_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.sbtAñadirDispositivo_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblID_TEMPORAL)
        Me.xtpCierreTemporal.Controls.Add(Me.lblID_Caption_TEMPORAL)
        Me.xtpCierreTemporal.Controls.Add(Me.spcTemporal)
        Me.xtpCierreTemporal.Controls.Add(Me.rgpTEMPORAL_PeriodoHorario)
        Me.xtpCierreTemporal.Controls.Add(Me.lblHasta)
        Me.xtpCierreTemporal.Controls.Add(Me.lblHasta_Caption)
        Me.xtpCierreTemporal.Controls.Add(Me.dteDesde)
        Me.xtpCierreTemporal.Controls.Add(Me.speNumDias)
        Me.xtpCierreTemporal.Controls.Add(Me.lblDesde)
        Me.xtpCierreTemporal.Controls.Add(Me.lblNumDias)
        Me.xtpCierreTemporal.Controls.Add(Me.sbtConsultar_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblDispositivo_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblCUPS_Caption_Temporal)
        Me.xtpCierreTemporal.Controls.Add(Me.lblVariosDispositivos_Temporal)
        Me.xtpCierreTemporal.Name = "xtpCierreTemporal"
        resources.ApplyResources(Me.xtpCierreTemporal, "xtpCierreTemporal")
        '
        'lblCuenta_Temporal
        '
        Me.lblCuenta_Temporal.Appearance.Font = CType(resources.GetObject("lblCuenta_Temporal.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblCuenta_Temporal, "lblCuenta_Temporal")
        Me.lblCuenta_Temporal.Name = "lblCuenta_Temporal"
        '
        'lblCuenta_Caption_Temporal
        '
        resources.ApplyResources(Me.lblCuenta_Caption_Temporal, "lblCuenta_Caption_Temporal")
        Me.lblCuenta_Caption_Temporal.Name = "lblCuenta_Caption_Temporal"
        '
        'lblCUPS_Temporal
        '
        Me.lblCUPS_Temporal.Appearance.Font = CType(resources.GetObject("lblCUPS_Temporal.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblCUPS_Temporal, "lblCUPS_Temporal")
        Me.lblCUPS_Temporal.Name = "lblCUPS_Temporal"
        '
        'sbtAñadirDispositivo_Temporal
        '
        resources.ApplyResources(Me.sbtAñadirDispositivo_Temporal, "sbtAñadirDispositivo_Temporal")
        Me.sbtAñadirDispositivo_Temporal.Name = "sbtAñadirDispositivo_Temporal"
        '
        'lblID_TEMPORAL
        '
        Me.lblID_TEMPORAL.Appearance.Font = CType(resources.GetObject("lblID_TEMPORAL.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblID_TEMPORAL, "lblID_TEMPORAL")
        Me.lblID_TEMPORAL.Name = "lblID_TEMPORAL"
        '
        'lblID_Caption_TEMPORAL
        '
        resources.ApplyResources(Me.lblID_Caption_TEMPORAL, "lblID_Caption_TEMPORAL")
        Me.lblID_Caption_TEMPORAL.Name = "lblID_Caption_TEMPORAL"
        '
        'rgpTEMPORAL_PeriodoHorario
        '
        resources.ApplyResources(Me.rgpTEMPORAL_PeriodoHorario, "rgpTEMPORAL_PeriodoHorario")
        Me.rgpTEMPORAL_PeriodoHorario.Name = "rgpTEMPORAL_PeriodoHorario"
        Me.rgpTEMPORAL_PeriodoHorario.Properties.Appearance.BackColor = CType(resources.GetObject("rgpTEMPORAL_PeriodoHorario.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.rgpTEMPORAL_PeriodoHorario.Properties.Appearance.Options.UseBackColor = True
        Me.rgpTEMPORAL_PeriodoHorario.Properties.Appearance.Options.UseTextOptions = True
        Me.rgpTEMPORAL_PeriodoHorario.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.rgpTEMPORAL_PeriodoHorario.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgpTEMPORAL_PeriodoHorario.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Far]
        Me.rgpTEMPORAL_PeriodoHorario.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpTEMPORAL_PeriodoHorario.Properties.Items"), resources.GetString("rgpTEMPORAL_PeriodoHorario.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpTEMPORAL_PeriodoHorario.Properties.Items2"), resources.GetString("rgpTEMPORAL_PeriodoHorario.Properties.Items3"))})
        '
        'lblHasta
        '
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblHasta.Name = "lblHasta"
        '
        'lblHasta_Caption
        '
        resources.ApplyResources(Me.lblHasta_Caption, "lblHasta_Caption")
        Me.lblHasta_Caption.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblHasta_Caption.Name = "lblHasta_Caption"
        '
        'dteDesde
        '
        resources.ApplyResources(Me.dteDesde, "dteDesde")
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'speNumDias
        '
        resources.ApplyResources(Me.speNumDias, "speNumDias")
        Me.speNumDias.Name = "speNumDias"
        Me.speNumDias.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.speNumDias.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speNumDias.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.speNumDias.Properties.Mask.MaskType = CType(resources.GetObject("speNumDias.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speNumDias.Properties.MaxValue = New Decimal(New Integer() {366, 0, 0, 0})
        Me.speNumDias.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.speNumDias.TabStop = False
        '
        'lblDesde
        '
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDesde.Name = "lblDesde"
        '
        'lblNumDias
        '
        resources.ApplyResources(Me.lblNumDias, "lblNumDias")
        Me.lblNumDias.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblNumDias.Name = "lblNumDias"
        '
        'lblCUPS_Caption_Temporal
        '
        resources.ApplyResources(Me.lblCUPS_Caption_Temporal, "lblCUPS_Caption_Temporal")
        Me.lblCUPS_Caption_Temporal.Name = "lblCUPS_Caption_Temporal"
        '
        'lblVariosDispositivos_Temporal
        '
        Me.lblVariosDispositivos_Temporal.Appearance.Font = CType(resources.GetObject("lblVariosDispositivos_Temporal.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblVariosDispositivos_Temporal, "lblVariosDispositivos_Temporal")
        Me.lblVariosDispositivos_Temporal.Name = "lblVariosDispositivos_Temporal"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Carpeta.png")
        '
        'sbtExportarTodos
        '
        resources.ApplyResources(Me.sbtExportarTodos, "sbtExportarTodos")
        Me.sbtExportarTodos.Name = "sbtExportarTodos"
        '
        'sbtExportar
        '
        resources.ApplyResources(Me.sbtExportar, "sbtExportar")
        Me.sbtExportar.Name = "sbtExportar"
        '
        'sbtGuardarRutaExportacion
        '
        resources.ApplyResources(Me.sbtGuardarRutaExportacion, "sbtGuardarRutaExportacion")
        Me.sbtGuardarRutaExportacion.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.sbtGuardarRutaExportacion.ImageIndex = 0
        Me.sbtGuardarRutaExportacion.ImageList = Me.imcBotones
        Me.sbtGuardarRutaExportacion.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
        Me.sbtGuardarRutaExportacion.Name = "sbtGuardarRutaExportacion"
        '
        'txtGuardarRutaExportacion
        '
        resources.ApplyResources(Me.txtGuardarRutaExportacion, "txtGuardarRutaExportacion")
        Me.txtGuardarRutaExportacion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtGuardarRutaExportacion.Name = "txtGuardarRutaExportacion"
        Me.txtGuardarRutaExportacion.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.txtGuardarRutaExportacion.Properties.ReadOnly = True
        '
        'lblGuardarRutaExportacion
        '
        resources.ApplyResources(Me.lblGuardarRutaExportacion, "lblGuardarRutaExportacion")
        Me.lblGuardarRutaExportacion.Name = "lblGuardarRutaExportacion"
        '
        'chkXML_ExportarCurvas
        '
        resources.ApplyResources(Me.chkXML_ExportarCurvas, "chkXML_ExportarCurvas")
        Me.chkXML_ExportarCurvas.Name = "chkXML_ExportarCurvas"
        Me.chkXML_ExportarCurvas.Properties.Appearance.Font = CType(resources.GetObject("chkXML_ExportarCurvas.Properties.Appearance.Font"), System.Drawing.Font)
        Me.chkXML_ExportarCurvas.Properties.Appearance.Options.UseFont = True
        Me.chkXML_ExportarCurvas.Properties.AutoHeight = CType(resources.GetObject("chkXML_ExportarCurvas.Properties.AutoHeight"), Boolean)
        Me.chkXML_ExportarCurvas.Properties.Caption = resources.GetString("chkXML_ExportarCurvas.Properties.Caption")
        Me.chkXML_ExportarCurvas.Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.UserDefined
        Me.chkXML_ExportarCurvas.Properties.GlyphAlignment = CType(resources.GetObject("chkXML_ExportarCurvas.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkXML_ExportarCurvas.Properties.PictureChecked = My.Resources.Resources.check_on
        Me.chkXML_ExportarCurvas.Properties.PictureGrayed = My.Resources.Resources.check_dis
        Me.chkXML_ExportarCurvas.Properties.PictureUnchecked = My.Resources.Resources.check_off
        '
        'rgpFormatoFichero
        '
        resources.ApplyResources(Me.rgpFormatoFichero, "rgpFormatoFichero")
        Me.rgpFormatoFichero.Name = "rgpFormatoFichero"
        Me.rgpFormatoFichero.Properties.Appearance.BackColor = CType(resources.GetObject("rgpFormatoFichero.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.rgpFormatoFichero.Properties.Appearance.Options.UseBackColor = True
        Me.rgpFormatoFichero.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rgpFormatoFichero.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpFormatoFichero.Properties.Items"), resources.GetString("rgpFormatoFichero.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetString("rgpFormatoFichero.Properties.Items2"), resources.GetString("rgpFormatoFichero.Properties.Items3"))})
        '
        'sxfrCONTADOR_FISCAL
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkXML_ExportarCurvas)
        Me.Controls.Add(Me.xtcTabs)
        Me.Controls.Add(Me.sbtExportarTodos)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.sbtExportar)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.rgpFormatoFichero)
        Me.Controls.Add(Me.lblGuardarRutaExportacion)
        Me.Controls.Add(Me.sbtGuardarRutaExportacion)
        Me.Controls.Add(Me.txtGuardarRutaExportacion)
        Me.Name = "sxfrCONTADOR_FISCAL"
        CType(Me.spcFiscal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcFiscal.ResumeLayout(False)
        CType(Me.grdCFISC_Cierre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCFISC_Cierre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCFISC_Curvas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvCFISC_Curvas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.spcTemporal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcTemporal.ResumeLayout(False)
        CType(Me.grdTEMPORAL_Cierre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTEMPORAL_Cierre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTEMPORAL_Curvas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTEMPORAL_Curvas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDispositivo_Temporal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcTabs.ResumeLayout(False)
        Me.xtpContadorFiscal.ResumeLayout(False)
        Me.xtpContadorFiscal.PerformLayout()
        CType(Me.rgpPeriodoHorario.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcCierres, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDispositivos_Fiscales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpCierreTemporal.ResumeLayout(False)
        Me.xtpCierreTemporal.PerformLayout()
        CType(Me.rgpTEMPORAL_PeriodoHorario.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speNumDias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGuardarRutaExportacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkXML_ExportarCurvas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgpFormatoFichero.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
