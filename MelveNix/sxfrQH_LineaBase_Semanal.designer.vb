<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrQH_LineaBase_Semanal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrQH_LineaBase_Semanal))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RectangleGradientFillOptions2 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim SecondaryAxisY1 As DevExpress.XtraCharts.SecondaryAxisY = New DevExpress.XtraCharts.SecondaryAxisY()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SideBySideBarSeriesView1 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel2 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim SideBySideBarSeriesView2 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions3 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView2 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.tcpQH = New Dart.PowerTCP.Sockets.Tcp(Me.components)
        Me.tmrRepedirQH = New System.Windows.Forms.Timer(Me.components)
        Me.dteFecha = New DevExpress.XtraEditors.DateEdit()
        Me.lblFecha = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.StyleController1 = New DevExpress.XtraEditors.StyleController(Me.components)
        Me.ttcGastosXNivel = New DevExpress.Utils.ToolTipController(Me.components)
        Me.lblSeleccion = New DevExpress.XtraEditors.LabelControl()
        Me.tmrRedimensionado = New System.Windows.Forms.Timer(Me.components)
        Me.lblSerie2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SecondaryAxisY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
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
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.AppearanceNameSerializable = "Light"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[True]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XyDiagram1.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
        XyDiagram1.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XyDiagram1.AxisX.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisX.GridSpacing = 6.0R
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.InterlacedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.Options = RectangleGradientFillOptions1
        XyDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisX.MinorCount = 6
        XyDiagram1.AxisX.Range.Auto = False
        XyDiagram1.AxisX.Range.MaxValueInternal = 167.0R
        XyDiagram1.AxisX.Range.MinValueInternal = 0.0R
        XyDiagram1.AxisX.Range.ScrollingRange.Auto = False
        XyDiagram1.AxisX.Range.ScrollingRange.MaxValueInternal = 167.0R
        XyDiagram1.AxisX.Range.ScrollingRange.MinValueInternal = 0.0R
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.Tickmarks.MinorVisible = False
        XyDiagram1.AxisX.Title.Text = resources.GetString("resource.Text")
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        XyDiagram1.AxisY.GridLines.MinorLineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        XyDiagram1.AxisY.GridLines.MinorVisible = True
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram1.AxisY.Title.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        XyDiagram1.AxisY.Title.Text = resources.GetString("resource.Text1")
        XyDiagram1.AxisY.Title.TextColor = System.Drawing.Color.RoyalBlue
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.BackColor = System.Drawing.Color.Silver
        XyDiagram1.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions2.Color2 = System.Drawing.Color.White
        RectangleGradientFillOptions2.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.BottomRightToTopLeft
        XyDiagram1.DefaultPane.FillStyle.Options = RectangleGradientFillOptions2
        XyDiagram1.Margins.Left = 15
        SecondaryAxisY1.AxisID = 0
        SecondaryAxisY1.Label.EndText = resources.GetString("resource.EndText1")
        SecondaryAxisY1.Label.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        SecondaryAxisY1.Label.TextColor = System.Drawing.Color.SteelBlue
        resources.ApplyResources(SecondaryAxisY1, "SecondaryAxisY1")
        SecondaryAxisY1.Range.ScrollingRange.SideMarginsEnabled = True
        SecondaryAxisY1.Range.SideMarginsEnabled = True
        SecondaryAxisY1.Visible = False
        SecondaryAxisY1.VisibleInPanesSerializable = "-1"
        XyDiagram1.SecondaryAxesY.AddRange(New DevExpress.XtraCharts.SecondaryAxisY() {SecondaryAxisY1})
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Origin"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        SideBySideBarSeriesLabel1.PointOptions = PointOptions1
        Series1.Label = SideBySideBarSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series1, "Series1")
        SideBySideBarSeriesView1.BarWidth = 1.0R
        SideBySideBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        SideBySideBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(150, Byte), Integer))
        SideBySideBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series1.View = SideBySideBarSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel2.LineVisible = True
        Series2.Label = SideBySideBarSeriesLabel2
        resources.ApplyResources(Series2, "Series2")
        SideBySideBarSeriesView2.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        SideBySideBarSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        Series2.View = SideBySideBarSeriesView2
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions1
        Series3.Label = RangeBarSeriesLabel1
        Series3.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series3, "Series3")
        Series3.ShowInLegend = False
        OverlappedRangeBarSeriesView1.BarWidth = 1.0R
        OverlappedRangeBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions3.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView1.FillStyle.Options = RectangleGradientFillOptions3
        Series3.View = OverlappedRangeBarSeriesView1
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        RangeBarPointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarPointOptions2.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions2
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel2
        OverlappedRangeBarSeriesView2.Transparency = CType(135, Byte)
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView2
        Me.ChartControl.SideBySideBarDistanceFixed = 0
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle4, "ChartTitle4")
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3, ChartTitle4})
        '
        'tmrRepedirQH
        '
        Me.tmrRepedirQH.Interval = 300000
        '
        'dteFecha
        '
        resources.ApplyResources(Me.dteFecha, "dteFecha")
        Me.dteFecha.Name = "dteFecha"
        Me.dteFecha.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {
            New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)),
            New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("dteFecha.Properties.Buttons2"), CType(resources.GetObject("dteFecha.Properties.Buttons3"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons4"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons5"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons6"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons7"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons8"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, resources.GetString("dteFecha.Properties.Buttons9"), CType(resources.GetObject("dteFecha.Properties.Buttons10"), Object), CType(resources.GetObject("dteFecha.Properties.Buttons11"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons12"), Boolean)),
            New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons13"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("dteFecha.Properties.Buttons14"), CType(resources.GetObject("dteFecha.Properties.Buttons15"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons16"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons17"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons18"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons19"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons20"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, resources.GetString("dteFecha.Properties.Buttons21"), CType(resources.GetObject("dteFecha.Properties.Buttons22"), Object), CType(resources.GetObject("dteFecha.Properties.Buttons23"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons24"), Boolean))})
        Me.dteFecha.Properties.DisplayFormat.FormatString = FMT_FECHA
        Me.dteFecha.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.EditFormat.FormatString = FMT_FECHA
        Me.dteFecha.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dteFecha.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteFecha.Properties.VistaEditTime = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFecha.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblFecha
        '
        resources.ApplyResources(Me.lblFecha, "lblFecha")
        Me.lblFecha.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFecha.Name = "lblFecha"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'StyleController1
        '
        Me.StyleController1.LookAndFeel.SkinName = "Black"
        Me.StyleController1.LookAndFeel.UseDefaultLookAndFeel = False
        '
        'ttcGastosXNivel
        '
        Me.ttcGastosXNivel.AutoPopDelay = 50000
        Me.ttcGastosXNivel.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ttcGastosXNivel.Rounded = True
        Me.ttcGastosXNivel.RoundRadius = 10
        Me.ttcGastosXNivel.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'lblSeleccion
        '
        Me.lblSeleccion.AllowHtmlString = True
        resources.ApplyResources(Me.lblSeleccion, "lblSeleccion")
        Me.lblSeleccion.Appearance.Font = CType(resources.GetObject("lblSeleccion.Appearance.Font"), System.Drawing.Font)
        Me.lblSeleccion.Name = "lblSeleccion"
        '
        'lblSerie2
        '
        Me.lblSerie2.Appearance.ForeColor = CType(resources.GetObject("lblSerie2.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie2, "lblSerie2")
        Me.lblSerie2.Name = "lblSerie2"
        '
        'lblSerie1
        '
        Me.lblSerie1.Appearance.ForeColor = CType(resources.GetObject("lblSerie1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie1, "lblSerie1")
        Me.lblSerie1.Name = "lblSerie1"
        '
        'lblTitulo3
        '
        Me.lblTitulo3.Appearance.ForeColor = CType(resources.GetObject("lblTitulo3.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo3, "lblTitulo3")
        Me.lblTitulo3.Name = "lblTitulo3"
        '
        'lblTitulo2
        '
        Me.lblTitulo2.Appearance.ForeColor = CType(resources.GetObject("lblTitulo2.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo2, "lblTitulo2")
        Me.lblTitulo2.Name = "lblTitulo2"
        '
        'lblTitulo1
        '
        Me.lblTitulo1.Appearance.ForeColor = CType(resources.GetObject("lblTitulo1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo1, "lblTitulo1")
        Me.lblTitulo1.Name = "lblTitulo1"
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
        'sxfrQH_LineaBase_Semanal
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.lblSerie2)
        Me.Controls.Add(Me.lblSerie1)
        Me.Controls.Add(Me.lblTitulo3)
        Me.Controls.Add(Me.lblTitulo2)
        Me.Controls.Add(Me.lblTitulo1)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblSeleccion)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.dteFecha)
        Me.Controls.Add(Me.ChartControl)
        Me.Name = "sxfrQH_LineaBase"
        CType(SecondaryAxisY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents tcpQH As Dart.PowerTCP.Sockets.Tcp
    Friend WithEvents tmrRepedirQH As System.Windows.Forms.Timer
    Friend WithEvents dteFecha As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblFecha As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StyleController1 As DevExpress.XtraEditors.StyleController
    Friend WithEvents ttcGastosXNivel As DevExpress.Utils.ToolTipController
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents lblSeleccion As DevExpress.XtraEditors.LabelControl
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents tmrRedimensionado As System.Windows.Forms.Timer
    Friend WithEvents lblSerie2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl

End Class
