<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptFactura_MX_HM
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptFactura_MX_HM))
        Dim XyDiagram As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim Series_Lectura As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim SideBySideBarSeriesView1 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView()
        Dim SideBySideBarSeriesLabel2 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim SimpleDiagram3D1 As DevExpress.XtraCharts.SimpleDiagram3D = New DevExpress.XtraCharts.SimpleDiagram3D()
        Dim Series_ConsumoPorPeriodo As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PieSeriesLabel1 As DevExpress.XtraCharts.Pie3DSeriesLabel = New DevExpress.XtraCharts.Pie3DSeriesLabel()
        Dim PiePointOptions1 As DevExpress.XtraCharts.PiePointOptions = New DevExpress.XtraCharts.PiePointOptions()
        Dim Pie3DSeriesView1 As DevExpress.XtraCharts.Pie3DSeriesView = New DevExpress.XtraCharts.Pie3DSeriesView()
        Dim PieSeriesLabel2 As DevExpress.XtraCharts.Pie3DSeriesLabel = New DevExpress.XtraCharts.Pie3DSeriesLabel()
        Dim Pie3DSeriesView2 As DevExpress.XtraCharts.Pie3DSeriesView = New DevExpress.XtraCharts.Pie3DSeriesView()
        Dim XyDiagram2 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim Series_Base As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim StackedBarSeriesLabel2 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel()
        Dim StackedBarSeriesView2 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView()
        Dim Series_Intermedia As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim StackedBarSeriesLabel3 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel()
        Dim StackedBarSeriesView3 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView()
        Dim Series_Punta As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim StackedBarSeriesLabel4 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel()
        Dim StackedBarSeriesView4 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView()
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim StackedBarSeriesLabel5 As DevExpress.XtraCharts.StackedBarSeriesLabel = New DevExpress.XtraCharts.StackedBarSeriesLabel()
        Dim StackedBarSeriesView5 As DevExpress.XtraCharts.StackedBarSeriesView = New DevExpress.XtraCharts.StackedBarSeriesView()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine4 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblCO2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTotal = New DevExpress.XtraReports.UI.XRTableCell()
        Me.chartHistoricoDeConsumos = New DevExpress.XtraReports.UI.XRChart()
        Me.chartConsumoPorPeriodos = New DevExpress.XtraReports.UI.XRChart()
        Me.chartConsumoPorDiaYPeriodo = New DevExpress.XtraReports.UI.XRChart()
        Me.XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblConsumoMedioDiario = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTOTAL_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCosteMedioDiario = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTOTAL_Consumo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaConsumida = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDPI = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDF_Formula = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblFRB = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblFRI = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaConsumidaPorPeriodo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblConcepto_Base = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaBase_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaIntermedio_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaPunta_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaBase_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaIntermedio_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblEnergiaPunta_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDB = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDP = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDI = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBoR_Texto = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBoR_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBoR_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lblSubTotal = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblBaseImponible_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblIVA_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblIVA_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDF_Calculo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDF_Importe = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblHasta = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDesde = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblINSTALACION = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.lnPie = New DevExpress.XtraReports.UI.XRLine()
        Me.pctChartPeriodos = New DevExpress.XtraReports.UI.XRPictureBox()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartHistoricoDeConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series_Lectura, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartConsumoPorPeriodos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SimpleDiagram3D1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series_ConsumoPorPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PieSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PieSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chartConsumoPorDiaYPeriodo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series_Base, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series_Intermedia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series_Punta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StackedBarSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel13, Me.XrLine4, Me.lblCO2, Me.XrTable2, Me.chartHistoricoDeConsumos, Me.chartConsumoPorDiaYPeriodo, Me.XrLabel10, Me.XrLabel7, Me.XrLabel3, Me.lblConsumoMedioDiario, Me.XrLabel5, Me.lblTOTAL_Importe, Me.XrLabel9, Me.lblCosteMedioDiario, Me.XrLabel6, Me.lblTOTAL_Consumo, Me.XrLabel4, Me.lblEnergiaConsumida, Me.XrLabel2, Me.XrPanel1, Me.lblEnergiaConsumidaPorPeriodo, Me.XrTable1, Me.lblConcepto_Base, Me.lblEnergiaBase_Importe, Me.lblEnergiaIntermedio_Importe, Me.XrLabel8, Me.lblEnergiaPunta_Importe, Me.XrLabel12, Me.lblEnergiaBase_Calculo, Me.lblEnergiaIntermedio_Calculo, Me.lblEnergiaPunta_Calculo, Me.XrLabel34, Me.XrLabel24, Me.lblDB, Me.XrLabel16, Me.XrLabel40, Me.lblDP, Me.lblDI, Me.XrLabel41, Me.lblBoR_Texto, Me.lblBoR_Calculo, Me.lblBoR_Importe, Me.XrLine1, Me.lblSubTotal, Me.XrLabel45, Me.XrLine2, Me.XrLabel46, Me.lblBaseImponible_Importe, Me.lblIVA_Calculo, Me.lblIVA_Importe, Me.XrLabel48, Me.XrLabel49, Me.XrLabel54, Me.lblDF_Calculo, Me.lblDF_Importe, Me.XrLabel11, Me.XrPictureBox2, Me.chartConsumoPorPeriodos, Me.pctChartPeriodos})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'XrLabel13
        '
        resources.ApplyResources(Me.XrLabel13, "XrLabel13")
        Me.XrLabel13.Name = "XrLabel13"
        Me.XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel13.StylePriority.UseBackColor = False
        Me.XrLabel13.StylePriority.UseFont = False
        Me.XrLabel13.StylePriority.UseTextAlignment = False
        '
        'XrLine4
        '
        resources.ApplyResources(Me.XrLine4, "XrLine4")
        Me.XrLine4.LineWidth = 3
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.StylePriority.UseBorderColor = False
        Me.XrLine4.StylePriority.UseForeColor = False
        '
        'lblCO2
        '
        resources.ApplyResources(Me.lblCO2, "lblCO2")
        Me.lblCO2.Name = "lblCO2"
        Me.lblCO2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblCO2.StylePriority.UseFont = False
        Me.lblCO2.StylePriority.UseTextAlignment = False
        '
        'XrTable2
        '
        resources.ApplyResources(Me.XrTable2, "XrTable2")
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.StylePriority.UseBackColor = False
        Me.XrTable2.StylePriority.UseFont = False
        Me.XrTable2.StylePriority.UseForeColor = False
        '
        'XrTableRow2
        '
        resources.ApplyResources(Me.XrTableRow2, "XrTableRow2")
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell1, Me.lblTotal})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.StylePriority.UseBackColor = False
        Me.XrTableRow2.StylePriority.UseBorderColor = False
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrTableCell1
        '
        resources.ApplyResources(Me.XrTableCell1, "XrTableCell1")
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(10, 11, 0, 0, 254.0!)
        Me.XrTableCell1.StylePriority.UseBackColor = False
        Me.XrTableCell1.StylePriority.UseFont = False
        Me.XrTableCell1.StylePriority.UsePadding = False
        Me.XrTableCell1.StylePriority.UseTextAlignment = False
        Me.XrTableCell1.Weight = 1.2282054096171304R
        '
        'lblTotal
        '
        resources.ApplyResources(Me.lblTotal, "lblTotal")
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.lblTotal.StylePriority.UseBackColor = False
        Me.lblTotal.StylePriority.UseFont = False
        Me.lblTotal.StylePriority.UsePadding = False
        Me.lblTotal.StylePriority.UseTextAlignment = False
        Me.lblTotal.Weight = 0.40116165206296805R
        '
        'chartHistoricoDeConsumos
        '
        resources.ApplyResources(Me.chartHistoricoDeConsumos, "chartHistoricoDeConsumos")
        Me.chartHistoricoDeConsumos.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Month
        XyDiagram.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Month
        XyDiagram.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XyDiagram.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram.AxisX.Range.SideMarginsEnabled = True
        XyDiagram.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        XyDiagram.AxisY.NumericOptions.Precision = 0
        XyDiagram.AxisY.Range.AlwaysShowZeroLevel = False
        XyDiagram.AxisY.Range.SideMarginsEnabled = True
        XyDiagram.AxisY.Title.Alignment = System.Drawing.StringAlignment.Near
        XyDiagram.AxisY.Title.Antialiasing = False
        XyDiagram.AxisY.Title.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        XyDiagram.AxisY.Title.Text = resources.GetString("resource.Text")
        XyDiagram.AxisY.Title.Visible = True
        XyDiagram.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        Me.chartHistoricoDeConsumos.Diagram = XyDiagram
        Me.chartHistoricoDeConsumos.Legend.AlignmentHorizontal = CType(resources.GetObject("chartHistoricoDeConsumos.Legend.AlignmentHorizontal"), DevExpress.XtraCharts.LegendAlignmentHorizontal)
        Me.chartHistoricoDeConsumos.Legend.AlignmentVertical = CType(resources.GetObject("chartHistoricoDeConsumos.Legend.AlignmentVertical"), DevExpress.XtraCharts.LegendAlignmentVertical)
        Me.chartHistoricoDeConsumos.Legend.Visible = False
        Me.chartHistoricoDeConsumos.Name = "chartHistoricoDeConsumos"
        Me.chartHistoricoDeConsumos.PaletteName = "Grayscale"
        Me.chartHistoricoDeConsumos.PaletteRepository.Add("Paleta 1", New DevExpress.XtraCharts.Palette("Paleta 1", DevExpress.XtraCharts.PaletteScaleMode.Repetitive, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(242, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(242, Byte), Integer)))}))
        Series_Lectura.ArgumentDataMember = "Mes"
        Series_Lectura.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel1.LineVisible = True
        Series_Lectura.Label = SideBySideBarSeriesLabel1
        Series_Lectura.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series_Lectura, "Series1")
        Series_Lectura.ValueDataMembersSerializable = "Coste"
        SideBySideBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(96, Byte), Integer))
        SideBySideBarSeriesView1.Border.Visible = False
        Series_Lectura.View = SideBySideBarSeriesView1
        Me.chartHistoricoDeConsumos.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series_Lectura}
        SideBySideBarSeriesLabel2.LineVisible = True
        Me.chartHistoricoDeConsumos.SeriesTemplate.Label = SideBySideBarSeriesLabel2
        Me.chartHistoricoDeConsumos.SideBySideEqualBarWidth = True
        '
        'chartConsumoPorPeriodos
        '
        resources.ApplyResources(Me.chartConsumoPorPeriodos, "chartConsumoPorPeriodos")
        Me.chartConsumoPorPeriodos.Borders = DevExpress.XtraPrinting.BorderSide.None
        SimpleDiagram3D1.RotationAngleX = 154
        SimpleDiagram3D1.RotationAngleY = 18
        SimpleDiagram3D1.RotationOrder = DevExpress.XtraCharts.RotationOrder.XYZ
        SimpleDiagram3D1.RotationType = DevExpress.XtraCharts.RotationType.UseAngles
        SimpleDiagram3D1.ZoomPercent = 120
        Me.chartConsumoPorPeriodos.Diagram = SimpleDiagram3D1
        Me.chartConsumoPorPeriodos.EmptyChartText.Antialiasing = False
        Me.chartConsumoPorPeriodos.Legend.AlignmentHorizontal = CType(resources.GetObject("chartConsumoPorPeriodos.Legend.AlignmentHorizontal"), DevExpress.XtraCharts.LegendAlignmentHorizontal)
        Me.chartConsumoPorPeriodos.Legend.AlignmentVertical = CType(resources.GetObject("chartConsumoPorPeriodos.Legend.AlignmentVertical"), DevExpress.XtraCharts.LegendAlignmentVertical)
        Me.chartConsumoPorPeriodos.Legend.Border.Visible = False
        Me.chartConsumoPorPeriodos.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.chartConsumoPorPeriodos.Legend.EquallySpacedItems = False
        Me.chartConsumoPorPeriodos.Legend.Font = CType(resources.GetObject("chartConsumoPorPeriodos.Legend.Font"), System.Drawing.Font)
        Me.chartConsumoPorPeriodos.Legend.HorizontalIndent = 15
        Me.chartConsumoPorPeriodos.Legend.TextOffset = 1
        Me.chartConsumoPorPeriodos.Name = "chartConsumoPorPeriodos"
        Me.chartConsumoPorPeriodos.PaletteName = "Paleta 1"
        Me.chartConsumoPorPeriodos.PaletteRepository.Add("Paleta 1", New DevExpress.XtraCharts.Palette("Paleta 1", DevExpress.XtraCharts.PaletteScaleMode.Repetitive, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer)))}))
        PieSeriesLabel1.Antialiasing = True
        PieSeriesLabel1.LineVisible = True
        PiePointOptions1.PointView = DevExpress.XtraCharts.PointView.Argument
        PieSeriesLabel1.PointOptions = PiePointOptions1
        Series_ConsumoPorPeriodo.Label = PieSeriesLabel1
        Series_ConsumoPorPeriodo.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series_ConsumoPorPeriodo, "Series5")
        Series_ConsumoPorPeriodo.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {New DevExpress.XtraCharts.SeriesPoint("Base", New Object() {CType(10.0R, Object)}, 0), New DevExpress.XtraCharts.SeriesPoint("Intermedia", New Object() {CType(5.0R, Object)}, 1), New DevExpress.XtraCharts.SeriesPoint("Punta", New Object() {CType(12.0R, Object)}, 2)})
        Pie3DSeriesView1.SizeAsPercentage = 80.0R
        Series_ConsumoPorPeriodo.View = Pie3DSeriesView1
        Me.chartConsumoPorPeriodos.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series_ConsumoPorPeriodo}
        PieSeriesLabel2.LineVisible = True
        Me.chartConsumoPorPeriodos.SeriesTemplate.Label = PieSeriesLabel2
        Me.chartConsumoPorPeriodos.SeriesTemplate.View = Pie3DSeriesView2
        '
        'chartConsumoPorDiaYPeriodo
        '
        resources.ApplyResources(Me.chartConsumoPorDiaYPeriodo, "chartConsumoPorDiaYPeriodo")
        Me.chartConsumoPorDiaYPeriodo.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        Me.chartConsumoPorDiaYPeriodo.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram2.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram2.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        XyDiagram2.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle1"), Integer)
        XyDiagram2.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.AxisX.Label.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        XyDiagram2.AxisX.Range.SideMarginsEnabled = True
        XyDiagram2.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram2.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.AxisY.Label.Font = CType(resources.GetObject("resource.Font4"), System.Drawing.Font)
        XyDiagram2.AxisY.Range.SideMarginsEnabled = True
        XyDiagram2.AxisY.Title.Alignment = System.Drawing.StringAlignment.Near
        XyDiagram2.AxisY.Title.Antialiasing = False
        XyDiagram2.AxisY.Title.Font = CType(resources.GetObject("resource.Font5"), System.Drawing.Font)
        XyDiagram2.AxisY.Title.Text = resources.GetString("resource.Text1")
        XyDiagram2.AxisY.Title.Visible = True
        XyDiagram2.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram2.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        Me.chartConsumoPorDiaYPeriodo.Diagram = XyDiagram2
        Me.chartConsumoPorDiaYPeriodo.IndicatorsPaletteName = "PaletaDeColores"
        Me.chartConsumoPorDiaYPeriodo.IndicatorsPaletteRepository.Add("PaletaDeColores", New DevExpress.XtraCharts.Palette("PaletaDeColores", DevExpress.XtraCharts.PaletteScaleMode.Repetitive, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))), New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.Green, System.Drawing.Color.Green)}))
        Me.chartConsumoPorDiaYPeriodo.Legend.AlignmentHorizontal = CType(resources.GetObject("chartConsumoPorDiaYPeriodo.Legend.AlignmentHorizontal"), DevExpress.XtraCharts.LegendAlignmentHorizontal)
        Me.chartConsumoPorDiaYPeriodo.Legend.AlignmentVertical = CType(resources.GetObject("chartConsumoPorDiaYPeriodo.Legend.AlignmentVertical"), DevExpress.XtraCharts.LegendAlignmentVertical)
        Me.chartConsumoPorDiaYPeriodo.Legend.Border.Visible = False
        Me.chartConsumoPorDiaYPeriodo.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.chartConsumoPorDiaYPeriodo.Legend.EquallySpacedItems = False
        Me.chartConsumoPorDiaYPeriodo.Legend.Font = CType(resources.GetObject("chartConsumoPorDiaYPeriodo.Legend.Font"), System.Drawing.Font)
        Me.chartConsumoPorDiaYPeriodo.Legend.HorizontalIndent = 10
        Me.chartConsumoPorDiaYPeriodo.Legend.TextOffset = 1
        Me.chartConsumoPorDiaYPeriodo.Legend.VerticalIndent = 1
        Me.chartConsumoPorDiaYPeriodo.Name = "chartConsumoPorDiaYPeriodo"
        Series_Base.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        Series_Base.Label = StackedBarSeriesLabel2
        Series_Base.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series_Base, "Series2")
        StackedBarSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Series_Base.View = StackedBarSeriesView2
        Series_Intermedia.ArgumentDataMember = "Fecha"
        Series_Intermedia.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        Series_Intermedia.Label = StackedBarSeriesLabel3
        Series_Intermedia.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series_Intermedia, "Series3")
        Series_Intermedia.ValueDataMembersSerializable = "GastoEnIntermedia"
        StackedBarSeriesView3.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Series_Intermedia.View = StackedBarSeriesView3
        Series_Punta.ArgumentDataMember = "Fecha"
        Series_Punta.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        Series_Punta.Label = StackedBarSeriesLabel4
        Series_Punta.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series_Punta, "Series4")
        Series_Punta.ValueDataMembersSerializable = "GastoEnPunta"
        StackedBarSeriesView4.Color = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        StackedBarSeriesView4.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.RightToLeft
        StackedBarSeriesView4.FillStyle.Options = RectangleGradientFillOptions1
        Series_Punta.View = StackedBarSeriesView4
        Me.chartConsumoPorDiaYPeriodo.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series_Base, Series_Intermedia, Series_Punta}
        Me.chartConsumoPorDiaYPeriodo.SeriesTemplate.Label = StackedBarSeriesLabel5
        Me.chartConsumoPorDiaYPeriodo.SeriesTemplate.View = StackedBarSeriesView5
        Me.chartConsumoPorDiaYPeriodo.StylePriority.UseBorderDashStyle = False
        Me.chartConsumoPorDiaYPeriodo.StylePriority.UseBorders = False
        '
        'XrLabel10
        '
        resources.ApplyResources(Me.XrLabel10, "XrLabel10")
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel10.StylePriority.UseBackColor = False
        Me.XrLabel10.StylePriority.UseFont = False
        '
        'XrLabel7
        '
        resources.ApplyResources(Me.XrLabel7, "XrLabel7")
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel7.StylePriority.UseBackColor = False
        Me.XrLabel7.StylePriority.UseFont = False
        '
        'XrLabel3
        '
        resources.ApplyResources(Me.XrLabel3, "XrLabel3")
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel3.StylePriority.UseBackColor = False
        Me.XrLabel3.StylePriority.UseFont = False
        '
        'lblConsumoMedioDiario
        '
        resources.ApplyResources(Me.lblConsumoMedioDiario, "lblConsumoMedioDiario")
        Me.lblConsumoMedioDiario.Name = "lblConsumoMedioDiario"
        Me.lblConsumoMedioDiario.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblConsumoMedioDiario.StylePriority.UseFont = False
        Me.lblConsumoMedioDiario.StylePriority.UseTextAlignment = False
        '
        'XrLabel5
        '
        resources.ApplyResources(Me.XrLabel5, "XrLabel5")
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel5.StylePriority.UseBackColor = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        '
        'lblTOTAL_Importe
        '
        resources.ApplyResources(Me.lblTOTAL_Importe, "lblTOTAL_Importe")
        Me.lblTOTAL_Importe.Name = "lblTOTAL_Importe"
        Me.lblTOTAL_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblTOTAL_Importe.StylePriority.UseFont = False
        '
        'XrLabel9
        '
        resources.ApplyResources(Me.XrLabel9, "XrLabel9")
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel9.StylePriority.UseBackColor = False
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseForeColor = False
        '
        'lblCosteMedioDiario
        '
        resources.ApplyResources(Me.lblCosteMedioDiario, "lblCosteMedioDiario")
        Me.lblCosteMedioDiario.Name = "lblCosteMedioDiario"
        Me.lblCosteMedioDiario.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblCosteMedioDiario.StylePriority.UseFont = False
        Me.lblCosteMedioDiario.StylePriority.UseTextAlignment = False
        '
        'XrLabel6
        '
        resources.ApplyResources(Me.XrLabel6, "XrLabel6")
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel6.StylePriority.UseBackColor = False
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        '
        'lblTOTAL_Consumo
        '
        resources.ApplyResources(Me.lblTOTAL_Consumo, "lblTOTAL_Consumo")
        Me.lblTOTAL_Consumo.Name = "lblTOTAL_Consumo"
        Me.lblTOTAL_Consumo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblTOTAL_Consumo.StylePriority.UseBorders = False
        Me.lblTOTAL_Consumo.StylePriority.UseFont = False
        '
        'XrLabel4
        '
        resources.ApplyResources(Me.XrLabel4, "XrLabel4")
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel4.StylePriority.UseBackColor = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseForeColor = False
        '
        'lblEnergiaConsumida
        '
        resources.ApplyResources(Me.lblEnergiaConsumida, "lblEnergiaConsumida")
        Me.lblEnergiaConsumida.Multiline = True
        Me.lblEnergiaConsumida.Name = "lblEnergiaConsumida"
        Me.lblEnergiaConsumida.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaConsumida.StylePriority.UseFont = False
        Me.lblEnergiaConsumida.StylePriority.UseTextAlignment = False
        '
        'XrLabel2
        '
        resources.ApplyResources(Me.XrLabel2, "XrLabel2")
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel2.StylePriority.UseBackColor = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        '
        'XrPanel1
        '
        resources.ApplyResources(Me.XrPanel1, "XrPanel1")
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel21, Me.lblDPI, Me.XrLabel59, Me.XrLabel57, Me.lblDF_Formula, Me.lblFRB, Me.XrLabel60, Me.XrLabel62, Me.XrLabel28, Me.lblFRI})
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.StylePriority.UseBackColor = False
        '
        'XrLabel21
        '
        resources.ApplyResources(Me.XrLabel21, "XrLabel21")
        Me.XrLabel21.Name = "XrLabel21"
        Me.XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel21.StylePriority.UseBackColor = False
        Me.XrLabel21.StylePriority.UseFont = False
        '
        'lblDPI
        '
        resources.ApplyResources(Me.lblDPI, "lblDPI")
        Me.lblDPI.Name = "lblDPI"
        Me.lblDPI.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDPI.StylePriority.UseBackColor = False
        Me.lblDPI.StylePriority.UseFont = False
        '
        'XrLabel59
        '
        resources.ApplyResources(Me.XrLabel59, "XrLabel59")
        Me.XrLabel59.Name = "XrLabel59"
        Me.XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel59.StylePriority.UseBackColor = False
        Me.XrLabel59.StylePriority.UseFont = False
        Me.XrLabel59.StylePriority.UseTextAlignment = False
        '
        'XrLabel57
        '
        resources.ApplyResources(Me.XrLabel57, "XrLabel57")
        Me.XrLabel57.Name = "XrLabel57"
        Me.XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel57.StylePriority.UseBackColor = False
        Me.XrLabel57.StylePriority.UseFont = False
        Me.XrLabel57.StylePriority.UseTextAlignment = False
        '
        'lblDF_Formula
        '
        resources.ApplyResources(Me.lblDF_Formula, "lblDF_Formula")
        Me.lblDF_Formula.Name = "lblDF_Formula"
        Me.lblDF_Formula.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDF_Formula.StylePriority.UseBackColor = False
        Me.lblDF_Formula.StylePriority.UseFont = False
        Me.lblDF_Formula.StylePriority.UseTextAlignment = False
        '
        'lblFRB
        '
        resources.ApplyResources(Me.lblFRB, "lblFRB")
        Me.lblFRB.Name = "lblFRB"
        Me.lblFRB.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblFRB.StylePriority.UseBackColor = False
        Me.lblFRB.StylePriority.UseFont = False
        '
        'XrLabel60
        '
        resources.ApplyResources(Me.XrLabel60, "XrLabel60")
        Me.XrLabel60.Name = "XrLabel60"
        Me.XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel60.StylePriority.UseBackColor = False
        Me.XrLabel60.StylePriority.UseFont = False
        Me.XrLabel60.StylePriority.UseTextAlignment = False
        '
        'XrLabel62
        '
        resources.ApplyResources(Me.XrLabel62, "XrLabel62")
        Me.XrLabel62.Name = "XrLabel62"
        Me.XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel62.StylePriority.UseBackColor = False
        Me.XrLabel62.StylePriority.UseFont = False
        '
        'XrLabel28
        '
        resources.ApplyResources(Me.XrLabel28, "XrLabel28")
        Me.XrLabel28.Name = "XrLabel28"
        Me.XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel28.StylePriority.UseBackColor = False
        Me.XrLabel28.StylePriority.UseFont = False
        '
        'lblFRI
        '
        resources.ApplyResources(Me.lblFRI, "lblFRI")
        Me.lblFRI.Name = "lblFRI"
        Me.lblFRI.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblFRI.StylePriority.UseBackColor = False
        Me.lblFRI.StylePriority.UseFont = False
        '
        'lblEnergiaConsumidaPorPeriodo
        '
        resources.ApplyResources(Me.lblEnergiaConsumidaPorPeriodo, "lblEnergiaConsumidaPorPeriodo")
        Me.lblEnergiaConsumidaPorPeriodo.Name = "lblEnergiaConsumidaPorPeriodo"
        Me.lblEnergiaConsumidaPorPeriodo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaConsumidaPorPeriodo.StylePriority.UseFont = False
        '
        'XrTable1
        '
        resources.ApplyResources(Me.XrTable1, "XrTable1")
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.StylePriority.UseBackColor = False
        Me.XrTable1.StylePriority.UseFont = False
        Me.XrTable1.StylePriority.UseForeColor = False
        '
        'XrTableRow1
        '
        resources.ApplyResources(Me.XrTableRow1, "XrTableRow1")
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell2, Me.XrTableCell6})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.StylePriority.UseBackColor = False
        Me.XrTableRow1.StylePriority.UseBorderColor = False
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrTableCell2
        '
        resources.ApplyResources(Me.XrTableCell2, "XrTableCell2")
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(10, 11, 0, 0, 254.0!)
        Me.XrTableCell2.StylePriority.UseBackColor = False
        Me.XrTableCell2.StylePriority.UseFont = False
        Me.XrTableCell2.StylePriority.UsePadding = False
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.Weight = 1.0039188208953347R
        '
        'XrTableCell6
        '
        resources.ApplyResources(Me.XrTableCell6, "XrTableCell6")
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.XrTableCell6.StylePriority.UseBackColor = False
        Me.XrTableCell6.StylePriority.UseFont = False
        Me.XrTableCell6.StylePriority.UsePadding = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        Me.XrTableCell6.Weight = 0.6254482407847637R
        '
        'lblConcepto_Base
        '
        resources.ApplyResources(Me.lblConcepto_Base, "lblConcepto_Base")
        Me.lblConcepto_Base.Name = "lblConcepto_Base"
        Me.lblConcepto_Base.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblConcepto_Base.StylePriority.UseFont = False
        Me.lblConcepto_Base.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaBase_Importe
        '
        resources.ApplyResources(Me.lblEnergiaBase_Importe, "lblEnergiaBase_Importe")
        Me.lblEnergiaBase_Importe.Name = "lblEnergiaBase_Importe"
        Me.lblEnergiaBase_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaBase_Importe.StylePriority.UseFont = False
        Me.lblEnergiaBase_Importe.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaIntermedio_Importe
        '
        resources.ApplyResources(Me.lblEnergiaIntermedio_Importe, "lblEnergiaIntermedio_Importe")
        Me.lblEnergiaIntermedio_Importe.Name = "lblEnergiaIntermedio_Importe"
        Me.lblEnergiaIntermedio_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaIntermedio_Importe.StylePriority.UseFont = False
        Me.lblEnergiaIntermedio_Importe.StylePriority.UseTextAlignment = False
        '
        'XrLabel8
        '
        resources.ApplyResources(Me.XrLabel8, "XrLabel8")
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaPunta_Importe
        '
        resources.ApplyResources(Me.lblEnergiaPunta_Importe, "lblEnergiaPunta_Importe")
        Me.lblEnergiaPunta_Importe.Name = "lblEnergiaPunta_Importe"
        Me.lblEnergiaPunta_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaPunta_Importe.StylePriority.UseFont = False
        Me.lblEnergiaPunta_Importe.StylePriority.UseTextAlignment = False
        '
        'XrLabel12
        '
        resources.ApplyResources(Me.XrLabel12, "XrLabel12")
        Me.XrLabel12.Name = "XrLabel12"
        Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel12.StylePriority.UseFont = False
        Me.XrLabel12.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaBase_Calculo
        '
        resources.ApplyResources(Me.lblEnergiaBase_Calculo, "lblEnergiaBase_Calculo")
        Me.lblEnergiaBase_Calculo.Name = "lblEnergiaBase_Calculo"
        Me.lblEnergiaBase_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaBase_Calculo.StylePriority.UseFont = False
        Me.lblEnergiaBase_Calculo.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaIntermedio_Calculo
        '
        resources.ApplyResources(Me.lblEnergiaIntermedio_Calculo, "lblEnergiaIntermedio_Calculo")
        Me.lblEnergiaIntermedio_Calculo.Name = "lblEnergiaIntermedio_Calculo"
        Me.lblEnergiaIntermedio_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaIntermedio_Calculo.StylePriority.UseFont = False
        Me.lblEnergiaIntermedio_Calculo.StylePriority.UseTextAlignment = False
        '
        'lblEnergiaPunta_Calculo
        '
        resources.ApplyResources(Me.lblEnergiaPunta_Calculo, "lblEnergiaPunta_Calculo")
        Me.lblEnergiaPunta_Calculo.Name = "lblEnergiaPunta_Calculo"
        Me.lblEnergiaPunta_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblEnergiaPunta_Calculo.StylePriority.UseFont = False
        Me.lblEnergiaPunta_Calculo.StylePriority.UseTextAlignment = False
        '
        'XrLabel34
        '
        resources.ApplyResources(Me.XrLabel34, "XrLabel34")
        Me.XrLabel34.Name = "XrLabel34"
        Me.XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel34.StylePriority.UseFont = False
        '
        'XrLabel24
        '
        resources.ApplyResources(Me.XrLabel24, "XrLabel24")
        Me.XrLabel24.Name = "XrLabel24"
        Me.XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel24.StylePriority.UseFont = False
        Me.XrLabel24.StylePriority.UseTextAlignment = False
        '
        'lblDB
        '
        resources.ApplyResources(Me.lblDB, "lblDB")
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDB.StylePriority.UseFont = False
        Me.lblDB.StylePriority.UseTextAlignment = False
        '
        'XrLabel16
        '
        resources.ApplyResources(Me.XrLabel16, "XrLabel16")
        Me.XrLabel16.Name = "XrLabel16"
        Me.XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel16.StylePriority.UseFont = False
        Me.XrLabel16.StylePriority.UseTextAlignment = False
        '
        'XrLabel40
        '
        resources.ApplyResources(Me.XrLabel40, "XrLabel40")
        Me.XrLabel40.Name = "XrLabel40"
        Me.XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel40.StylePriority.UseFont = False
        Me.XrLabel40.StylePriority.UseTextAlignment = False
        '
        'lblDP
        '
        resources.ApplyResources(Me.lblDP, "lblDP")
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDP.StylePriority.UseFont = False
        Me.lblDP.StylePriority.UseTextAlignment = False
        '
        'lblDI
        '
        resources.ApplyResources(Me.lblDI, "lblDI")
        Me.lblDI.Name = "lblDI"
        Me.lblDI.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDI.StylePriority.UseFont = False
        Me.lblDI.StylePriority.UseTextAlignment = False
        '
        'XrLabel41
        '
        resources.ApplyResources(Me.XrLabel41, "XrLabel41")
        Me.XrLabel41.Name = "XrLabel41"
        Me.XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel41.StylePriority.UseFont = False
        '
        'lblBoR_Texto
        '
        resources.ApplyResources(Me.lblBoR_Texto, "lblBoR_Texto")
        Me.lblBoR_Texto.Name = "lblBoR_Texto"
        Me.lblBoR_Texto.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblBoR_Texto.StylePriority.UseFont = False
        Me.lblBoR_Texto.StylePriority.UseTextAlignment = False
        '
        'lblBoR_Calculo
        '
        resources.ApplyResources(Me.lblBoR_Calculo, "lblBoR_Calculo")
        Me.lblBoR_Calculo.Name = "lblBoR_Calculo"
        Me.lblBoR_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblBoR_Calculo.StylePriority.UseFont = False
        Me.lblBoR_Calculo.StylePriority.UseTextAlignment = False
        '
        'lblBoR_Importe
        '
        resources.ApplyResources(Me.lblBoR_Importe, "lblBoR_Importe")
        Me.lblBoR_Importe.Name = "lblBoR_Importe"
        Me.lblBoR_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblBoR_Importe.StylePriority.UseFont = False
        Me.lblBoR_Importe.StylePriority.UseTextAlignment = False
        '
        'XrLine1
        '
        resources.ApplyResources(Me.XrLine1, "XrLine1")
        Me.XrLine1.LineWidth = 3
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.StylePriority.UseForeColor = False
        '
        'lblSubTotal
        '
        resources.ApplyResources(Me.lblSubTotal, "lblSubTotal")
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblSubTotal.StylePriority.UseFont = False
        Me.lblSubTotal.StylePriority.UseTextAlignment = False
        '
        'XrLabel45
        '
        resources.ApplyResources(Me.XrLabel45, "XrLabel45")
        Me.XrLabel45.Name = "XrLabel45"
        Me.XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel45.StylePriority.UseFont = False
        Me.XrLabel45.StylePriority.UseTextAlignment = False
        '
        'XrLine2
        '
        resources.ApplyResources(Me.XrLine2, "XrLine2")
        Me.XrLine2.LineWidth = 3
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.StylePriority.UseForeColor = False
        '
        'XrLabel46
        '
        resources.ApplyResources(Me.XrLabel46, "XrLabel46")
        Me.XrLabel46.Name = "XrLabel46"
        Me.XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel46.StylePriority.UseFont = False
        Me.XrLabel46.StylePriority.UseTextAlignment = False
        '
        'lblBaseImponible_Importe
        '
        resources.ApplyResources(Me.lblBaseImponible_Importe, "lblBaseImponible_Importe")
        Me.lblBaseImponible_Importe.Name = "lblBaseImponible_Importe"
        Me.lblBaseImponible_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblBaseImponible_Importe.StylePriority.UseFont = False
        Me.lblBaseImponible_Importe.StylePriority.UseTextAlignment = False
        '
        'lblIVA_Calculo
        '
        resources.ApplyResources(Me.lblIVA_Calculo, "lblIVA_Calculo")
        Me.lblIVA_Calculo.Name = "lblIVA_Calculo"
        Me.lblIVA_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblIVA_Calculo.StylePriority.UseFont = False
        Me.lblIVA_Calculo.StylePriority.UseTextAlignment = False
        '
        'lblIVA_Importe
        '
        resources.ApplyResources(Me.lblIVA_Importe, "lblIVA_Importe")
        Me.lblIVA_Importe.Name = "lblIVA_Importe"
        Me.lblIVA_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblIVA_Importe.StylePriority.UseFont = False
        Me.lblIVA_Importe.StylePriority.UseTextAlignment = False
        '
        'XrLabel48
        '
        resources.ApplyResources(Me.XrLabel48, "XrLabel48")
        Me.XrLabel48.Name = "XrLabel48"
        Me.XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel48.StylePriority.UseFont = False
        '
        'XrLabel49
        '
        resources.ApplyResources(Me.XrLabel49, "XrLabel49")
        Me.XrLabel49.Name = "XrLabel49"
        Me.XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel49.StylePriority.UseFont = False
        Me.XrLabel49.StylePriority.UseTextAlignment = False
        '
        'XrLabel54
        '
        resources.ApplyResources(Me.XrLabel54, "XrLabel54")
        Me.XrLabel54.Name = "XrLabel54"
        Me.XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel54.StylePriority.UseFont = False
        Me.XrLabel54.StylePriority.UseTextAlignment = False
        '
        'lblDF_Calculo
        '
        resources.ApplyResources(Me.lblDF_Calculo, "lblDF_Calculo")
        Me.lblDF_Calculo.Name = "lblDF_Calculo"
        Me.lblDF_Calculo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDF_Calculo.StylePriority.UseFont = False
        Me.lblDF_Calculo.StylePriority.UseTextAlignment = False
        '
        'lblDF_Importe
        '
        resources.ApplyResources(Me.lblDF_Importe, "lblDF_Importe")
        Me.lblDF_Importe.Name = "lblDF_Importe"
        Me.lblDF_Importe.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDF_Importe.StylePriority.UseFont = False
        Me.lblDF_Importe.StylePriority.UseTextAlignment = False
        '
        'XrLabel11
        '
        resources.ApplyResources(Me.XrLabel11, "XrLabel11")
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel11.StylePriority.UseBackColor = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseForeColor = False
        '
        'XrPictureBox2
        '
        resources.ApplyResources(Me.XrPictureBox2, "XrPictureBox2")
        Me.XrPictureBox2.Image = CType(resources.GetObject("XrPictureBox2.Image"), System.Drawing.Image)
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lnEncabezado, Me.XrLabel33, Me.XrLabel32, Me.lblHasta, Me.lblDesde, Me.lblINSTALACION, Me.pctLogo, Me.XrPanel2})
        resources.ApplyResources(Me.TopMargin, "TopMargin")
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'lnEncabezado
        '
        resources.ApplyResources(Me.lnEncabezado, "lnEncabezado")
        Me.lnEncabezado.LineWidth = 3
        Me.lnEncabezado.Name = "lnEncabezado"
        Me.lnEncabezado.StylePriority.UseBorderColor = False
        Me.lnEncabezado.StylePriority.UseForeColor = False
        '
        'XrLabel33
        '
        resources.ApplyResources(Me.XrLabel33, "XrLabel33")
        Me.XrLabel33.Name = "XrLabel33"
        Me.XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel33.StylePriority.UseFont = False
        Me.XrLabel33.StylePriority.UseTextAlignment = False
        '
        'XrLabel32
        '
        resources.ApplyResources(Me.XrLabel32, "XrLabel32")
        Me.XrLabel32.Name = "XrLabel32"
        Me.XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel32.StylePriority.UseFont = False
        '
        'lblHasta
        '
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblHasta.StylePriority.UseFont = False
        Me.lblHasta.StylePriority.UseTextAlignment = False
        '
        'lblDesde
        '
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDesde.StylePriority.UseFont = False
        Me.lblDesde.StylePriority.UseTextAlignment = False
        '
        'lblINSTALACION
        '
        resources.ApplyResources(Me.lblINSTALACION, "lblINSTALACION")
        Me.lblINSTALACION.Name = "lblINSTALACION"
        Me.lblINSTALACION.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblINSTALACION.StylePriority.UseFont = False
        '
        'pctLogo
        '
        resources.ApplyResources(Me.pctLogo, "pctLogo")
        Me.pctLogo.Image = CType(resources.GetObject("pctLogo.Image"), System.Drawing.Image)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'XrPanel2
        '
        resources.ApplyResources(Me.XrPanel2, "XrPanel2")
        Me.XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblTitulo, Me.XrLabel1})
        Me.XrPanel2.Name = "XrPanel2"
        Me.XrPanel2.StylePriority.UseBackColor = False
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.Multiline = True
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblTitulo.StylePriority.UseBackColor = False
        Me.lblTitulo.StylePriority.UseFont = False
        Me.lblTitulo.StylePriority.UseForeColor = False
        Me.lblTitulo.StylePriority.UsePadding = False
        Me.lblTitulo.StylePriority.UseTextAlignment = False
        '
        'XrLabel1
        '
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Multiline = True
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel1.StylePriority.UseBackColor = False
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseForeColor = False
        Me.XrLabel1.StylePriority.UsePadding = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        '
        'pctLogo_Mini
        '
        resources.ApplyResources(Me.pctLogo_Mini, "pctLogo_Mini")
        Me.pctLogo_Mini.Image = CType(resources.GetObject("pctLogo_Mini.Image"), System.Drawing.Image)
        Me.pctLogo_Mini.Name = "pctLogo_Mini"
        Me.pctLogo_Mini.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lnPie, Me.pctLogo_Mini})
        resources.ApplyResources(Me.BottomMargin, "BottomMargin")
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'lnPie
        '
        resources.ApplyResources(Me.lnPie, "lnPie")
        Me.lnPie.LineWidth = 3
        Me.lnPie.Name = "lnPie"
        Me.lnPie.StylePriority.UseBorderColor = False
        Me.lnPie.StylePriority.UseForeColor = False
        '
        'pctChartPeriodos
        '
        resources.ApplyResources(Me.pctChartPeriodos, "pctChartPeriodos")
        Me.pctChartPeriodos.Name = "pctChartPeriodos"
        Me.pctChartPeriodos.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'rptFactura_MX_HM
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
        resources.ApplyResources(Me, "$this")
        Me.Margins = New System.Drawing.Printing.Margins(89, 104, 505, 160)
        Me.PageHeight = 2969
        Me.PageWidth = 2101
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "12.1"
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series_Lectura, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartHistoricoDeConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SimpleDiagram3D1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PieSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series_ConsumoPorPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PieSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartConsumoPorPeriodos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series_Base, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series_Intermedia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series_Punta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StackedBarSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartConsumoPorDiaYPeriodo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents pctLogo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblTitulo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblINSTALACION As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblHasta As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDesde As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaPunta_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaIntermedio_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaBase_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblConcepto_Base As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblDI As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDP As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel40 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel16 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel24 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel34 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaPunta_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaIntermedio_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaBase_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaConsumidaPorPeriodo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel33 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel32 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBoR_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBoR_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBoR_Texto As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel41 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel49 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel48 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblIVA_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblIVA_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblBaseImponible_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel46 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel45 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblSubTotal As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblDF_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDF_Calculo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel54 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel21 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDPI As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel59 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel57 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDF_Formula As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblFRB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel60 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel62 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel28 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblFRI As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTOTAL_Importe As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCosteMedioDiario As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTOTAL_Consumo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblEnergiaConsumida As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblConsumoMedioDiario As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCO2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents chartConsumoPorDiaYPeriodo As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents chartConsumoPorPeriodos As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents chartHistoricoDeConsumos As DevExpress.XtraReports.UI.XRChart
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblTotal As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrPanel2 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine4 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents pctChartPeriodos As DevExpress.XtraReports.UI.XRPictureBox
End Class
