<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrQH_Prediccion
    Inherits DevExpress.XtraEditors.XtraForm

    'Descartar invalidaciones de formulario generadas por el Diseñador de Windows Forms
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrQH_Prediccion))
        Dim XYDiagram4 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim RectangleGradientFillOptions11 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RectangleGradientFillOptions10 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim SecondaryAxisY2 As DevExpress.XtraCharts.SecondaryAxisY = New DevExpress.XtraCharts.SecondaryAxisY()
        Dim Series9 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim SideBySideBarSeriesLabel3 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SideBySideBarSeriesView4 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView()
        Dim RectangleGradientFillOptions12 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim Series10 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions9 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView3 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle5 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle6 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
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
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFormula = New DevExpress.XtraEditors.LabelControl()
        Me.lueFormula = New DevExpress.XtraEditors.LookUpEdit()
        DirectCast(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(XYDiagram4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(SecondaryAxisY2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Series9, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(SideBySideBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(SideBySideBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Series10, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.StyleController1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.lueFormula.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[True]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'btnAyuda
        '
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        Me.btnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAyuda.DefaultImage = Global.MelveNix.My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.DisabledImage = Global.MelveNix.My.Resources.Resources.Ayuda_DISABLED
        Me.btnAyuda.DownImage = Global.MelveNix.My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.HoverImage = CType(resources.GetObject("btnAyuda.HoverImage"), System.Drawing.Image)
        Me.btnAyuda.Name = "btnAyuda"
        '
        'fbMDI
        '
        resources.ApplyResources(Me.fbMDI, "fbMDI")
        Me.fbMDI.BackColor = System.Drawing.Color.Transparent
        Me.fbMDI.DefaultImage = Global.MelveNix.My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.DisabledImage = Global.MelveNix.My.Resources.Resources.MoverMDI_DISABLED
        Me.fbMDI.DownImage = Global.MelveNix.My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.HoverImage = Global.MelveNix.My.Resources.Resources.MoverMDI_ON
        Me.fbMDI.Name = "fbMDI"
        '
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.AppearanceNameSerializable = "Light"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[False]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XYDiagram4.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
        XYDiagram4.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
        XYDiagram4.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XYDiagram4.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XYDiagram4.AxisX.GridLines.Color = System.Drawing.Color.Gray
        XYDiagram4.AxisX.GridSpacing = 6
        XYDiagram4.AxisX.GridSpacingAuto = False
        XYDiagram4.AxisX.InterlacedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XYDiagram4.AxisX.InterlacedFillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions11.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        XYDiagram4.AxisX.InterlacedFillStyle.Options = RectangleGradientFillOptions11
        XYDiagram4.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XYDiagram4.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XYDiagram4.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XYDiagram4.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XYDiagram4.AxisX.MinorCount = 6
        XYDiagram4.AxisX.Range.Auto = False
        XYDiagram4.AxisX.Range.MaxValueInternal = 167.0R
        XYDiagram4.AxisX.Range.MinValueInternal = 0.0R
        XYDiagram4.AxisX.Range.ScrollingRange.Auto = False
        XYDiagram4.AxisX.Range.ScrollingRange.MaxValueInternal = 167.0R
        XYDiagram4.AxisX.Range.ScrollingRange.MinValueInternal = 0.0R
        XYDiagram4.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram4.AxisX.Range.SideMarginsEnabled = True
        XYDiagram4.AxisX.Tickmarks.MinorVisible = False
        XYDiagram4.AxisX.Title.Text = resources.GetString("resource.Text")
        XYDiagram4.AxisX.VisibleInPanesSerializable = "-1"
        XYDiagram4.AxisY.GridLines.Color = System.Drawing.Color.Gray
        XYDiagram4.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        XYDiagram4.AxisY.GridLines.MinorLineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        XYDiagram4.AxisY.GridLines.MinorVisible = True
        XYDiagram4.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[False]
        XYDiagram4.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XYDiagram4.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XYDiagram4.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XYDiagram4.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        XYDiagram4.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram4.AxisY.Range.SideMarginsEnabled = True
        XYDiagram4.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XYDiagram4.AxisY.Title.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        XYDiagram4.AxisY.Title.Text = resources.GetString("resource.Text1")
        XYDiagram4.AxisY.Title.TextColor = System.Drawing.Color.RoyalBlue
        XYDiagram4.AxisY.VisibleInPanesSerializable = "-1"
        XYDiagram4.DefaultPane.BackColor = System.Drawing.Color.Silver
        XYDiagram4.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions10.Color2 = System.Drawing.Color.White
        RectangleGradientFillOptions10.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.BottomRightToTopLeft
        XYDiagram4.DefaultPane.FillStyle.Options = RectangleGradientFillOptions10
        XYDiagram4.Margins.Left = 15
        SecondaryAxisY2.AxisID = 0
        SecondaryAxisY2.Label.EndText = resources.GetString("resource.EndText1")
        SecondaryAxisY2.Label.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        SecondaryAxisY2.Label.TextColor = System.Drawing.Color.SteelBlue
        resources.ApplyResources(SecondaryAxisY2, "SecondaryAxisY1")
        SecondaryAxisY2.Range.ScrollingRange.SideMarginsEnabled = True
        SecondaryAxisY2.Range.SideMarginsEnabled = True
        SecondaryAxisY2.Visible = False
        SecondaryAxisY2.VisibleInPanesSerializable = "-1"
        XYDiagram4.SecondaryAxesY.AddRange(New DevExpress.XtraCharts.SecondaryAxisY() {SecondaryAxisY2})
        Me.ChartControl.Diagram = XYDiagram4
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Origin"
        Series9.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel3.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        SideBySideBarSeriesLabel3.PointOptions = PointOptions3
        Series9.Label = SideBySideBarSeriesLabel3
        Series9.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Series9, "Series1")
        SideBySideBarSeriesView4.BarWidth = 1
        SideBySideBarSeriesView4.Border.Color = System.Drawing.Color.Black
        SideBySideBarSeriesView4.Color = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(3, Byte), Integer), CType(CType(3, Byte), Integer))
        SideBySideBarSeriesView4.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions12.Color2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(199, Byte), Integer))
        RectangleGradientFillOptions12.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        SideBySideBarSeriesView4.FillStyle.Options = RectangleGradientFillOptions12
        Series9.View = SideBySideBarSeriesView4
        Series10.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions1
        Series10.Label = RangeBarSeriesLabel2
        Series10.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(Series10, "Series2")
        Series10.ShowInLegend = False
        OverlappedRangeBarSeriesView1.BarWidth = 1
        OverlappedRangeBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions9.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions9.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView1.FillStyle.Options = RectangleGradientFillOptions9
        Series10.View = OverlappedRangeBarSeriesView1
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series9, Series10}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        RangeBarPointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarPointOptions2.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions2
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel1
        OverlappedRangeBarSeriesView3.Transparency = CType(135, Byte)
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView3
        Me.ChartControl.SideBySideBarDistanceFixed = 0
        resources.ApplyResources(ChartTitle4, "ChartTitle1")
        ChartTitle4.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle5, "ChartTitle2")
        ChartTitle5.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle6, "ChartTitle3")
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle4, ChartTitle5, ChartTitle6})
        '
        'tmrRepedirQH
        '
        Me.tmrRepedirQH.Interval = 300000
        '
        'dteFecha
        '
        resources.ApplyResources(Me.dteFecha, "dteFecha")
        Me.dteFecha.Name = "dteFecha"
        Me.dteFecha.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("dteFecha.Properties.Buttons2"), CType(resources.GetObject("dteFecha.Properties.Buttons3"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons4"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons5"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons6"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons7"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons8"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, resources.GetString("dteFecha.Properties.Buttons9"), resources.GetObject("dteFecha.Properties.Buttons10"), CType(resources.GetObject("dteFecha.Properties.Buttons11"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons12"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons13"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("dteFecha.Properties.Buttons14"), CType(resources.GetObject("dteFecha.Properties.Buttons15"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons16"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons17"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons18"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons19"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons20"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, resources.GetString("dteFecha.Properties.Buttons21"), resources.GetObject("dteFecha.Properties.Buttons22"), CType(resources.GetObject("dteFecha.Properties.Buttons23"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons24"), Boolean))})
        Me.dteFecha.Properties.DisplayFormat.FormatString = FMT_FECHA
        Me.dteFecha.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.EditFormat.FormatString = FMT_FECHA
        Me.dteFecha.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dteFecha.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFecha.Properties.VistaEditTime = DevExpress.Utils.DefaultBoolean.[True]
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
        Me.ttcGastosXNivel.CloseOnClick = DevExpress.Utils.DefaultBoolean.[True]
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
        'lblSerie1
        '
        Me.lblSerie1.Appearance.ForeColor = CType(resources.GetObject("lblSerie1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie1, "lblSerie1")
        Me.lblSerie1.Name = "lblSerie1"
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
        'lblFormula
        '
        resources.ApplyResources(Me.lblFormula, "lblFormula")
        Me.lblFormula.Name = "lblFormula"
        '
        'lueFormula
        '
        resources.ApplyResources(Me.lueFormula, "lueFormula")
        Me.lueFormula.Name = "lueFormula"
        Me.lueFormula.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueFormula.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueFormula.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueFormula.Properties.Columns"), resources.GetString("lueFormula.Properties.Columns1"))})
        Me.lueFormula.Properties.ShowHeader = False
        '
        'sxfrQH_Prediccion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblFormula)
        Me.Controls.Add(Me.lueFormula)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.lblSerie1)
        Me.Controls.Add(Me.lblTitulo2)
        Me.Controls.Add(Me.lblTitulo1)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblSeleccion)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.dteFecha)
        Me.Controls.Add(Me.ChartControl)
        Me.Name = "sxfrQH_Prediccion"
        DirectCast(SecondaryAxisY2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(XYDiagram4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(SideBySideBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(SideBySideBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Series9, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Series10, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.StyleController1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.lueFormula.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFormula As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueFormula As DevExpress.XtraEditors.LookUpEdit
End Class
