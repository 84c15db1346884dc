<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrPotencias3Fases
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
        Dim SwiftPlotDiagram1 As DevExpress.XtraCharts.SwiftPlotDiagram = New DevExpress.XtraCharts.SwiftPlotDiagram()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SwiftPlotSeriesView1 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SwiftPlotSeriesView2 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SwiftPlotSeriesView3 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointOptions4 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim SwiftPlotSeriesView4 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim SwiftPlotSeriesView5 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrPotencias3Fases))
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.tmr1Segundo = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie4 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.AppearanceNameSerializable = "In A Fog"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[True]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        SwiftPlotDiagram1.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        SwiftPlotDiagram1.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
        SwiftPlotDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.LongTime
        SwiftPlotDiagram1.AxisX.GridLines.Color = System.Drawing.Color.Gray
        SwiftPlotDiagram1.AxisX.GridLines.Visible = True
        SwiftPlotDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        SwiftPlotDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        SwiftPlotDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        SwiftPlotDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        SwiftPlotDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        SwiftPlotDiagram1.AxisX.Range.SideMarginsEnabled = False
        SwiftPlotDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        SwiftPlotDiagram1.AxisY.GridLines.Color = System.Drawing.Color.Gray
        SwiftPlotDiagram1.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        SwiftPlotDiagram1.AxisY.GridLines.MinorVisible = True
        SwiftPlotDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        SwiftPlotDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        SwiftPlotDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        SwiftPlotDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        SwiftPlotDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        SwiftPlotDiagram1.AxisY.Range.Auto = False
        SwiftPlotDiagram1.AxisY.Range.MaxValueSerializable = "1"
        SwiftPlotDiagram1.AxisY.Range.MinValueSerializable = "0"
        SwiftPlotDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        SwiftPlotDiagram1.AxisY.Range.SideMarginsEnabled = True
        SwiftPlotDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        SwiftPlotDiagram1.DefaultPane.BackColor = System.Drawing.Color.Silver
        Me.ChartControl.Diagram = SwiftPlotDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Me.ChartControl.RuntimeSeriesSelectionMode = DevExpress.XtraCharts.SeriesSelectionMode.Series
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointOptions1.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions1
        resources.ApplyResources(Series1, "Series1")
        Series1.SynchronizePointOptions = False
        Series1.Tag = "Fase C"
        SwiftPlotSeriesView1.Antialiasing = True
        SwiftPlotSeriesView1.Color = System.Drawing.Color.DarkViolet
        SwiftPlotSeriesView1.LineStyle.Thickness = 2
        Series1.View = SwiftPlotSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointOptions2.ValueNumericOptions.Precision = 3
        Series2.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series2, "Series2")
        Series2.SynchronizePointOptions = False
        Series2.Tag = "Fase B"
        SwiftPlotSeriesView2.Antialiasing = True
        SwiftPlotSeriesView2.Color = System.Drawing.Color.Orange
        SwiftPlotSeriesView2.LineStyle.Thickness = 2
        Series2.View = SwiftPlotSeriesView2
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointOptions3.ValueNumericOptions.Precision = 3
        Series3.LegendPointOptions = PointOptions3
        resources.ApplyResources(Series3, "Series3")
        Series3.SynchronizePointOptions = False
        Series3.Tag = "Fase A"
        SwiftPlotSeriesView3.Antialiasing = True
        SwiftPlotSeriesView3.Color = System.Drawing.Color.RoyalBlue
        SwiftPlotSeriesView3.LineStyle.Thickness = 2
        Series3.View = SwiftPlotSeriesView3
        Series4.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions4.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        PointOptions4.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointOptions4.ValueNumericOptions.Precision = 3
        Series4.LegendPointOptions = PointOptions4
        resources.ApplyResources(Series4, "Series4")
        Series4.SynchronizePointOptions = False
        Series4.Tag = "Media"
        SwiftPlotSeriesView4.Color = System.Drawing.Color.Red
        SwiftPlotSeriesView4.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        Series4.View = SwiftPlotSeriesView4
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3, Series4}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        SwiftPlotSeriesView5.LineStyle.Thickness = 2
        Me.ChartControl.SeriesTemplate.View = SwiftPlotSeriesView5
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.Indent = 3
        ChartTitle3.TextColor = System.Drawing.Color.Goldenrod
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3})
        '
        'tmr1Segundo
        '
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
        'lblTitulo3
        '
        Me.lblTitulo3.Appearance.ForeColor = CType(resources.GetObject("lblTitulo3.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo3, "lblTitulo3")
        Me.lblTitulo3.Name = "lblTitulo3"
        '
        'lblSerie3
        '
        Me.lblSerie3.Appearance.ForeColor = CType(resources.GetObject("lblSerie3.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie3, "lblSerie3")
        Me.lblSerie3.Name = "lblSerie3"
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
        'lblSerie4
        '
        Me.lblSerie4.Appearance.ForeColor = CType(resources.GetObject("lblSerie4.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie4, "lblSerie4")
        Me.lblSerie4.Name = "lblSerie4"
        '
        'sxfrPotencias3Fases
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSerie4)
        Me.Controls.Add(Me.lblSerie3)
        Me.Controls.Add(Me.lblSerie2)
        Me.Controls.Add(Me.lblSerie1)
        Me.Controls.Add(Me.lblTitulo3)
        Me.Controls.Add(Me.lblTitulo2)
        Me.Controls.Add(Me.lblTitulo1)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.ChartControl)
        Me.Name = "sxfrPotencias3Fases"
        CType(SwiftPlotDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents tmr1Segundo As System.Windows.Forms.Timer
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie4 As DevExpress.XtraEditors.LabelControl
End Class
