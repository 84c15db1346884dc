<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrAE_DesviacionesPorAgrupacion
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
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim ConstantLine1 As DevExpress.XtraCharts.ConstantLine = New DevExpress.XtraCharts.ConstantLine()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim SeriesPoint1 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A1", New Object() {CType(0.0R, Double), CType(150.0R, Double)})
        Dim SeriesPoint2 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A2", New Object() {CType(0.0R, Double), CType(0.35R, Double)})
        Dim SeriesPoint3 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A3", New Object() {CType(0.0R, Double), CType(0.5R, Double)})
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim SeriesPoint4 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A1", New Object() {CType(0.0R, Double), CType(19.0R, Double)})
        Dim SeriesPoint5 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A2", New Object() {CType(0.0R, Double), CType(0.12323232R, Double)})
        Dim SeriesPoint6 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A3", New Object() {CType(0.0R, Double), CType(0.089R, Double)})
        Dim OverlappedRangeBarSeriesView2 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions2 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel3 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions3 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim SeriesPoint7 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A1", New Object() {CType(0.0R, Double), CType(-12.0R, Double)})
        Dim SeriesPoint8 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A2", New Object() {CType(0.0R, Double), CType(-0.15R, Double)})
        Dim SeriesPoint9 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("A3", New Object() {CType(0.0R, Double), CType(-0.1R, Double)})
        Dim OverlappedRangeBarSeriesView3 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions3 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RangeBarSeriesLabel4 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim OverlappedRangeBarSeriesView4 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrAE_DesviacionesPorAgrupacion))
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.grpResultados = New DevExpress.XtraEditors.GroupControl()
        Me.lblDesde_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblHasta_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grdGastos = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaGastos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colAgrupacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGastoTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGastoAdmitido = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGND = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPorcentajeGND = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAhorroSobreModelo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPorcentajeAhorroSobreModelo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemPictureEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtConsultar = New DevExpress.XtraEditors.SimpleButton()
        Me.dteHasta = New DevExpress.XtraEditors.DateEdit()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.grdAgrupacionesDisponibles = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAgrupacionesDisponibles = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDISPIDAgrupacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDISPAgrupacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ripExceso = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAgrupacionesDisponibles = New DevExpress.XtraEditors.LabelControl()
        Me.lblAgrupacionesAConsultar = New DevExpress.XtraEditors.LabelControl()
        Me.grdAConsultar = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAgrupacionesAConsultar = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grdCNSIDAgrupacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCNSAgrupacion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.sbtAñadir = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtEliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtAñadir_Todos = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtVaciar = New DevExpress.XtraEditors.SimpleButton()
        Me.xtcTabs = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpSeleccionDatos = New DevExpress.XtraTab.XtraTabPage()
        Me.xtpVistaGrafica = New DevExpress.XtraTab.XtraTabPage()
        Me.sbtImprimirGrafico = New DevExpress.XtraEditors.SimpleButton()
        Me.chkEscalaCompleta = New DevExpress.XtraEditors.CheckEdit()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grpResultados, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpResultados.SuspendLayout()
        CType(Me.grdGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAgrupacionesDisponibles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAgrupacionesDisponibles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAConsultar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAgrupacionesAConsultar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcTabs.SuspendLayout()
        Me.xtpSeleccionDatos.SuspendLayout()
        Me.xtpVistaGrafica.SuspendLayout()
        CType(Me.chkEscalaCompleta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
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
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[True]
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
        'grpResultados
        '
        resources.ApplyResources(Me.grpResultados, "grpResultados")
        Me.grpResultados.Controls.Add(Me.lblDesde_Caption)
        Me.grpResultados.Controls.Add(Me.lblHasta_Caption)
        Me.grpResultados.Controls.Add(Me.grdGastos)
        Me.grpResultados.Controls.Add(Me.btnVistaPrevia)
        Me.grpResultados.Controls.Add(Me.sbtConsultar)
        Me.grpResultados.Controls.Add(Me.dteHasta)
        Me.grpResultados.Controls.Add(Me.dteDesde)
        Me.grpResultados.Name = "grpResultados"
        '
        'lblDesde_Caption
        '
        resources.ApplyResources(Me.lblDesde_Caption, "lblDesde_Caption")
        Me.lblDesde_Caption.Name = "lblDesde_Caption"
        '
        'lblHasta_Caption
        '
        resources.ApplyResources(Me.lblHasta_Caption, "lblHasta_Caption")
        Me.lblHasta_Caption.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblHasta_Caption.Name = "lblHasta_Caption"
        '
        'grdGastos
        '
        resources.ApplyResources(Me.grdGastos, "grdGastos")
        Me.grdGastos.MainView = Me.grvVistaGastos
        Me.grdGastos.Name = "grdGastos"
        Me.grdGastos.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit2, Me.RepositoryItemPictureEdit2})
        Me.grdGastos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaGastos})
        '
        'grvVistaGastos
        '
        Me.grvVistaGastos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colAgrupacion, Me.colFecha, Me.colGastoTotal, Me.colGastoAdmitido, Me.colGND, Me.colPorcentajeGND, Me.colAhorroSobreModelo, Me.colPorcentajeAhorroSobreModelo})
        Me.grvVistaGastos.GridControl = Me.grdGastos
        Me.grvVistaGastos.Name = "grvVistaGastos"
        Me.grvVistaGastos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaGastos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaGastos.OptionsBehavior.Editable = False
        Me.grvVistaGastos.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaGastos.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaGastos.OptionsCustomization.AllowFilter = False
        Me.grvVistaGastos.OptionsCustomization.AllowGroup = False
        Me.grvVistaGastos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaGastos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVistaGastos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVistaGastos.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvVistaGastos.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grvVistaGastos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaGastos.OptionsView.ShowFooter = True
        Me.grvVistaGastos.OptionsView.ShowGroupPanel = False
        Me.grvVistaGastos.OptionsView.ShowIndicator = False
        '
        'colAgrupacion
        '
        resources.ApplyResources(Me.colAgrupacion, "colAgrupacion")
        Me.colAgrupacion.FieldName = "Agrupacion"
        Me.colAgrupacion.Name = "colAgrupacion"
        '
        'colFecha
        '
        resources.ApplyResources(Me.colFecha, "colFecha")
        Me.colFecha.DisplayFormat.FormatString = mdlMultiidioma.FMT_FECHA
        Me.colFecha.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFecha.FieldName = "Fecha"
        Me.colFecha.Name = "colFecha"
        Me.colFecha.OptionsColumn.AllowMove = False
        Me.colFecha.OptionsColumn.FixedWidth = True
        '
        'colGastoTotal
        '
        resources.ApplyResources(Me.colGastoTotal, "colGastoTotal")
        Me.colGastoTotal.DisplayFormat.FormatString = "{0:#,##0.00}"
        Me.colGastoTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colGastoTotal.FieldName = "GastoTotal"
        Me.colGastoTotal.Name = "colGastoTotal"
        Me.colGastoTotal.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colGastoTotal.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colGastoTotal.Summary1"), resources.GetString("colGastoTotal.Summary2"))})
        '
        'colGastoAdmitido
        '
        resources.ApplyResources(Me.colGastoAdmitido, "colGastoAdmitido")
        Me.colGastoAdmitido.DisplayFormat.FormatString = "{0:#,##0.00}"
        Me.colGastoAdmitido.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colGastoAdmitido.FieldName = "GastoAdmitido"
        Me.colGastoAdmitido.Name = "colGastoAdmitido"
        Me.colGastoAdmitido.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colGastoAdmitido.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colGastoAdmitido.Summary1"), resources.GetString("colGastoAdmitido.Summary2"))})
        '
        'colGND
        '
        resources.ApplyResources(Me.colGND, "colGND")
        Me.colGND.DisplayFormat.FormatString = "{0:#,##0.00}"
        Me.colGND.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colGND.FieldName = "GND"
        Me.colGND.Name = "colGND"
        Me.colGND.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colGND.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colGND.Summary1"), resources.GetString("colGND.Summary2"))})
        '
        'colPorcentajeGND
        '
        resources.ApplyResources(Me.colPorcentajeGND, "colPorcentajeGND")
        Me.colPorcentajeGND.DisplayFormat.FormatString = "{0:#,##0.00} %"
        Me.colPorcentajeGND.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPorcentajeGND.FieldName = "PorcentajeGND"
        Me.colPorcentajeGND.Name = "colPorcentajeGND"
        Me.colPorcentajeGND.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colPorcentajeGND.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colPorcentajeGND.Summary1"), resources.GetString("colPorcentajeGND.Summary2"))})
        '
        'colAhorroSobreModelo
        '
        resources.ApplyResources(Me.colAhorroSobreModelo, "colAhorroSobreModelo")
        Me.colAhorroSobreModelo.DisplayFormat.FormatString = "{0:#,##0.00}"
        Me.colAhorroSobreModelo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAhorroSobreModelo.FieldName = "AhorroSobreModelo"
        Me.colAhorroSobreModelo.Name = "colAhorroSobreModelo"
        Me.colAhorroSobreModelo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colAhorroSobreModelo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colAhorroSobreModelo.Summary1"), resources.GetString("colAhorroSobreModelo.Summary2"))})
        '
        'colPorcentajeAhorroSobreModelo
        '
        resources.ApplyResources(Me.colPorcentajeAhorroSobreModelo, "colPorcentajeAhorroSobreModelo")
        Me.colPorcentajeAhorroSobreModelo.DisplayFormat.FormatString = "{0:#,##0.00} %"
        Me.colPorcentajeAhorroSobreModelo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPorcentajeAhorroSobreModelo.FieldName = "PorcentajeAhorroSobreModelo"
        Me.colPorcentajeAhorroSobreModelo.Name = "colPorcentajeAhorroSobreModelo"
        Me.colPorcentajeAhorroSobreModelo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colPorcentajeAhorroSobreModelo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colPorcentajeAhorroSobreModelo.Summary1"), resources.GetString("colPorcentajeAhorroSobreModelo.Summary2"))})
        '
        'RepositoryItemCheckEdit2
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit2, "RepositoryItemCheckEdit2")
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'RepositoryItemPictureEdit2
        '
        Me.RepositoryItemPictureEdit2.Name = "RepositoryItemPictureEdit2"
        Me.RepositoryItemPictureEdit2.ReadOnly = True
        '
        'btnVistaPrevia
        '
        resources.ApplyResources(Me.btnVistaPrevia, "btnVistaPrevia")
        Me.btnVistaPrevia.Name = "btnVistaPrevia"
        '
        'sbtConsultar
        '
        resources.ApplyResources(Me.sbtConsultar, "sbtConsultar")
        Me.sbtConsultar.Name = "sbtConsultar"
        '
        'dteHasta
        '
        resources.ApplyResources(Me.dteHasta, "dteHasta")
        Me.dteHasta.Name = "dteHasta"
        Me.dteHasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteHasta.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteHasta.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'dteDesde
        '
        resources.ApplyResources(Me.dteDesde, "dteDesde")
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        ConstantLine1.AxisValueSerializable = "0"
        ConstantLine1.Color = System.Drawing.Color.RoyalBlue
        ConstantLine1.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        ConstantLine1.LineStyle.Thickness = 2
        resources.ApplyResources(ConstantLine1, "ConstantLine1")
        ConstantLine1.ShowInLegend = False
        ConstantLine1.Title.Visible = False
        XyDiagram1.AxisY.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {ConstantLine1})
        XyDiagram1.AxisY.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        CType(XyDiagram1, DevExpress.XtraCharts.XYDiagram2D).DefaultPane.BackColor = System.Drawing.Color.White
        CType(XyDiagram1, DevExpress.XtraCharts.XYDiagram2D).DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        CType(XyDiagram1, DevExpress.XtraCharts.Diagram).LabelsResolveOverlappingMinIndent = 2
        XyDiagram1.Rotated = True
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.Name = "ChartControl"
        RangeBarSeriesLabel1.Antialiasing = True
        RangeBarSeriesLabel1.BackColor = System.Drawing.Color.White
        RangeBarSeriesLabel1.Border.Color = System.Drawing.Color.RoyalBlue
        RangeBarSeriesLabel1.Indent = 3
        RangeBarSeriesLabel1.Kind = DevExpress.XtraCharts.RangeBarLabelKind.MinValueLabel
        RangeBarPointOptions1.Pattern = "{V} :€"
        RangeBarPointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions1
        RangeBarSeriesLabel1.TextColor = System.Drawing.Color.RoyalBlue
        Series1.Label = RangeBarSeriesLabel1
        resources.ApplyResources(Series1, "Series1")
        Series1.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint1, SeriesPoint2, SeriesPoint3})
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(132, Byte), Integer), CType(CType(18, Byte), Integer))
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.Color2 = System.Drawing.Color.FromArgb(CType(CType(249, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(121, Byte), Integer))
        RectangleGradientFillOptions1.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.RightToLeft
        OverlappedRangeBarSeriesView1.FillStyle.Options = RectangleGradientFillOptions1
        Series1.View = OverlappedRangeBarSeriesView1
        RangeBarSeriesLabel2.Antialiasing = True
        RangeBarSeriesLabel2.BackColor = System.Drawing.Color.White
        RangeBarSeriesLabel2.Border.Color = System.Drawing.Color.RoyalBlue
        RangeBarSeriesLabel2.Indent = 3
        RangeBarSeriesLabel2.Kind = DevExpress.XtraCharts.RangeBarLabelKind.MinValueLabel
        RangeBarPointOptions2.Pattern = "{V} :€"
        RangeBarPointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions2
        RangeBarSeriesLabel2.Position = DevExpress.XtraCharts.RangeBarLabelPosition.Center
        RangeBarSeriesLabel2.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.[Default]
        RangeBarSeriesLabel2.TextColor = System.Drawing.Color.RoyalBlue
        Series2.Label = RangeBarSeriesLabel2
        resources.ApplyResources(Series2, "Series2")
        Series2.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint4, SeriesPoint5, SeriesPoint6})
        OverlappedRangeBarSeriesView2.BarWidth = 0.3R
        OverlappedRangeBarSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView2.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions2.Color2 = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        RectangleGradientFillOptions2.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.RightToLeft
        OverlappedRangeBarSeriesView2.FillStyle.Options = RectangleGradientFillOptions2
        Series2.View = OverlappedRangeBarSeriesView2
        RangeBarSeriesLabel3.Antialiasing = True
        RangeBarSeriesLabel3.BackColor = System.Drawing.Color.White
        RangeBarSeriesLabel3.Border.Color = System.Drawing.Color.RoyalBlue
        RangeBarSeriesLabel3.Indent = 3
        RangeBarSeriesLabel3.Kind = DevExpress.XtraCharts.RangeBarLabelKind.MaxValueLabel
        RangeBarPointOptions3.Pattern = "{V} :€"
        RangeBarPointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        RangeBarSeriesLabel3.PointOptions = RangeBarPointOptions3
        RangeBarSeriesLabel3.TextColor = System.Drawing.Color.RoyalBlue
        Series3.Label = RangeBarSeriesLabel3
        resources.ApplyResources(Series3, "Series3")
        Series3.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint7, SeriesPoint8, SeriesPoint9})
        OverlappedRangeBarSeriesView3.BarWidth = 0.3R
        OverlappedRangeBarSeriesView3.Color = System.Drawing.Color.FromArgb(CType(CType(95, Byte), Integer), CType(CType(153, Byte), Integer), CType(CType(13, Byte), Integer))
        OverlappedRangeBarSeriesView3.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions3.Color2 = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(80, Byte), Integer))
        RectangleGradientFillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.RightToLeft
        OverlappedRangeBarSeriesView3.FillStyle.Options = RectangleGradientFillOptions3
        Series3.View = OverlappedRangeBarSeriesView3
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3}
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel4
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView4
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.RoyalBlue
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
        '
        'grdAgrupacionesDisponibles
        '
        resources.ApplyResources(Me.grdAgrupacionesDisponibles, "grdAgrupacionesDisponibles")
        Me.grdAgrupacionesDisponibles.MainView = Me.grvVistaAgrupacionesDisponibles
        Me.grdAgrupacionesDisponibles.Name = "grdAgrupacionesDisponibles"
        Me.grdAgrupacionesDisponibles.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckbox, Me.ripExceso})
        Me.grdAgrupacionesDisponibles.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAgrupacionesDisponibles})
        '
        'grvVistaAgrupacionesDisponibles
        '
        Me.grvVistaAgrupacionesDisponibles.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDISPIDAgrupacion, Me.colDISPAgrupacion})
        Me.grvVistaAgrupacionesDisponibles.GridControl = Me.grdAgrupacionesDisponibles
        Me.grvVistaAgrupacionesDisponibles.Name = "grvVistaAgrupacionesDisponibles"
        Me.grvVistaAgrupacionesDisponibles.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaAgrupacionesDisponibles.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaAgrupacionesDisponibles.OptionsBehavior.Editable = False
        Me.grvVistaAgrupacionesDisponibles.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaAgrupacionesDisponibles.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaAgrupacionesDisponibles.OptionsCustomization.AllowFilter = False
        Me.grvVistaAgrupacionesDisponibles.OptionsCustomization.AllowGroup = False
        Me.grvVistaAgrupacionesDisponibles.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaAgrupacionesDisponibles.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVistaAgrupacionesDisponibles.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVistaAgrupacionesDisponibles.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvVistaAgrupacionesDisponibles.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grvVistaAgrupacionesDisponibles.OptionsView.ShowColumnHeaders = False
        Me.grvVistaAgrupacionesDisponibles.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAgrupacionesDisponibles.OptionsView.ShowGroupPanel = False
        Me.grvVistaAgrupacionesDisponibles.OptionsView.ShowIndicator = False
        '
        'colDISPIDAgrupacion
        '
        resources.ApplyResources(Me.colDISPIDAgrupacion, "colDISPIDAgrupacion")
        Me.colDISPIDAgrupacion.FieldName = "IDAgrupacion"
        Me.colDISPIDAgrupacion.Name = "colDISPIDAgrupacion"
        '
        'colDISPAgrupacion
        '
        resources.ApplyResources(Me.colDISPAgrupacion, "colDISPAgrupacion")
        Me.colDISPAgrupacion.FieldName = "Agrupacion"
        Me.colDISPAgrupacion.Name = "colDISPAgrupacion"
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'ripExceso
        '
        Me.ripExceso.Name = "ripExceso"
        Me.ripExceso.ReadOnly = True
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
        '
        'lblAgrupacionesDisponibles
        '
        resources.ApplyResources(Me.lblAgrupacionesDisponibles, "lblAgrupacionesDisponibles")
        Me.lblAgrupacionesDisponibles.Name = "lblAgrupacionesDisponibles"
        '
        'lblAgrupacionesAConsultar
        '
        resources.ApplyResources(Me.lblAgrupacionesAConsultar, "lblAgrupacionesAConsultar")
        Me.lblAgrupacionesAConsultar.Name = "lblAgrupacionesAConsultar"
        '
        'grdAConsultar
        '
        resources.ApplyResources(Me.grdAConsultar, "grdAConsultar")
        Me.grdAConsultar.MainView = Me.grvVistaAgrupacionesAConsultar
        Me.grdAConsultar.Name = "grdAConsultar"
        Me.grdAConsultar.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemPictureEdit1})
        Me.grdAConsultar.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAgrupacionesAConsultar})
        '
        'grvVistaAgrupacionesAConsultar
        '
        Me.grvVistaAgrupacionesAConsultar.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.grdCNSIDAgrupacion, Me.colCNSAgrupacion})
        Me.grvVistaAgrupacionesAConsultar.GridControl = Me.grdAConsultar
        Me.grvVistaAgrupacionesAConsultar.Name = "grvVistaAgrupacionesAConsultar"
        Me.grvVistaAgrupacionesAConsultar.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaAgrupacionesAConsultar.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.grvVistaAgrupacionesAConsultar.OptionsBehavior.Editable = False
        Me.grvVistaAgrupacionesAConsultar.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaAgrupacionesAConsultar.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaAgrupacionesAConsultar.OptionsCustomization.AllowFilter = False
        Me.grvVistaAgrupacionesAConsultar.OptionsCustomization.AllowGroup = False
        Me.grvVistaAgrupacionesAConsultar.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaAgrupacionesAConsultar.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVistaAgrupacionesAConsultar.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVistaAgrupacionesAConsultar.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvVistaAgrupacionesAConsultar.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grvVistaAgrupacionesAConsultar.OptionsView.ShowColumnHeaders = False
        Me.grvVistaAgrupacionesAConsultar.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAgrupacionesAConsultar.OptionsView.ShowGroupPanel = False
        Me.grvVistaAgrupacionesAConsultar.OptionsView.ShowIndicator = False
        '
        'grdCNSIDAgrupacion
        '
        resources.ApplyResources(Me.grdCNSIDAgrupacion, "grdCNSIDAgrupacion")
        Me.grdCNSIDAgrupacion.FieldName = "IDAgrupacion"
        Me.grdCNSIDAgrupacion.Name = "grdCNSIDAgrupacion"
        '
        'colCNSAgrupacion
        '
        resources.ApplyResources(Me.colCNSAgrupacion, "colCNSAgrupacion")
        Me.colCNSAgrupacion.FieldName = "Agrupacion"
        Me.colCNSAgrupacion.Name = "colCNSAgrupacion"
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.ReadOnly = True
        '
        'sbtAñadir
        '
        resources.ApplyResources(Me.sbtAñadir, "sbtAñadir")
        Me.sbtAñadir.Name = "sbtAñadir"
        '
        'sbtEliminar
        '
        resources.ApplyResources(Me.sbtEliminar, "sbtEliminar")
        Me.sbtEliminar.Name = "sbtEliminar"
        '
        'sbtAñadir_Todos
        '
        resources.ApplyResources(Me.sbtAñadir_Todos, "sbtAñadir_Todos")
        Me.sbtAñadir_Todos.Name = "sbtAñadir_Todos"
        '
        'sbtVaciar
        '
        resources.ApplyResources(Me.sbtVaciar, "sbtVaciar")
        Me.sbtVaciar.Name = "sbtVaciar"
        '
        'xtcTabs
        '
        resources.ApplyResources(Me.xtcTabs, "xtcTabs")
        Me.xtcTabs.Name = "xtcTabs"
        Me.xtcTabs.SelectedTabPage = Me.xtpSeleccionDatos
        Me.xtcTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpSeleccionDatos, Me.xtpVistaGrafica})
        '
        'xtpSeleccionDatos
        '
        Me.xtpSeleccionDatos.Controls.Add(Me.grpResultados)
        Me.xtpSeleccionDatos.Controls.Add(Me.sbtVaciar)
        Me.xtpSeleccionDatos.Controls.Add(Me.lblAgrupacionesDisponibles)
        Me.xtpSeleccionDatos.Controls.Add(Me.sbtAñadir_Todos)
        Me.xtpSeleccionDatos.Controls.Add(Me.sbtEliminar)
        Me.xtpSeleccionDatos.Controls.Add(Me.grdAgrupacionesDisponibles)
        Me.xtpSeleccionDatos.Controls.Add(Me.sbtAñadir)
        Me.xtpSeleccionDatos.Controls.Add(Me.grdAConsultar)
        Me.xtpSeleccionDatos.Controls.Add(Me.lblAgrupacionesAConsultar)
        Me.xtpSeleccionDatos.Name = "xtpSeleccionDatos"
        resources.ApplyResources(Me.xtpSeleccionDatos, "xtpSeleccionDatos")
        '
        'xtpVistaGrafica
        '
        Me.xtpVistaGrafica.Controls.Add(Me.sbtImprimirGrafico)
        Me.xtpVistaGrafica.Controls.Add(Me.chkEscalaCompleta)
        Me.xtpVistaGrafica.Controls.Add(Me.ChartControl)
        Me.xtpVistaGrafica.Name = "xtpVistaGrafica"
        Me.xtpVistaGrafica.PageEnabled = False
        resources.ApplyResources(Me.xtpVistaGrafica, "xtpVistaGrafica")
        '
        'sbtImprimirGrafico
        '
        resources.ApplyResources(Me.sbtImprimirGrafico, "sbtImprimirGrafico")
        Me.sbtImprimirGrafico.Name = "sbtImprimirGrafico"
        '
        'chkEscalaCompleta
        '
        resources.ApplyResources(Me.chkEscalaCompleta, "chkEscalaCompleta")
        Me.chkEscalaCompleta.Name = "chkEscalaCompleta"
        Me.chkEscalaCompleta.Properties.Appearance.BackColor = CType(resources.GetObject("chkEscalaCompleta.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkEscalaCompleta.Properties.Appearance.Options.UseBackColor = True
        Me.chkEscalaCompleta.Properties.Appearance.Options.UseTextOptions = True
        Me.chkEscalaCompleta.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkEscalaCompleta.Properties.Caption = resources.GetString("chkEscalaCompleta.Properties.Caption")
        Me.chkEscalaCompleta.Properties.GlyphAlignment = CType(resources.GetObject("chkEscalaCompleta.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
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
        'sxfrAE_DesviacionesPorAgrupacion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.xtcTabs)
        Me.Name = "sxfrAE_DesviacionesPorAgrupacion"
        Me.Text = Me.lblCaption.Text
        CType(Me.grpResultados, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpResultados.ResumeLayout(False)
        Me.grpResultados.PerformLayout()
        CType(Me.grdGastos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaGastos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAgrupacionesDisponibles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAgrupacionesDisponibles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAConsultar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAgrupacionesAConsultar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcTabs.ResumeLayout(False)
        Me.xtpSeleccionDatos.ResumeLayout(False)
        Me.xtpSeleccionDatos.PerformLayout()
        Me.xtpVistaGrafica.ResumeLayout(False)
        CType(Me.chkEscalaCompleta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl

    Friend WithEvents grdAgrupacionesDisponibles As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaAgrupacionesDisponibles As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ricCheckbox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ripExceso As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAgrupacionesDisponibles As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAgrupacionesAConsultar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colDISPIDAgrupacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDISPAgrupacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdAConsultar As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaAgrupacionesAConsultar As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents grdCNSIDAgrupacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCNSAgrupacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents sbtAñadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtEliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtConsultar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDesde_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdGastos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaGastos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFecha As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGastoTotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGastoAdmitido As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGND As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPorcentajeGND As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAhorroSobreModelo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemPictureEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents colPorcentajeAhorroSobreModelo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents sbtAñadir_Todos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtVaciar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colAgrupacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblHasta_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteHasta As DevExpress.XtraEditors.DateEdit
    Friend WithEvents grpResultados As DevExpress.XtraEditors.GroupControl
    Friend WithEvents xtcTabs As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtpSeleccionDatos As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xtpVistaGrafica As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents chkEscalaCompleta As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents sbtImprimirGrafico As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
