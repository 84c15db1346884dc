<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrPotenciaAparente_Linea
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
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle
        Dim Dwh_2 As DevExpress.XtraCharts.PointOptions
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrPotenciaAparente_Linea))
        Dim Series As DevExpress.XtraCharts.Series
        Dim Diagrama As DevExpress.XtraCharts.SwiftPlotDiagram = New DevExpress.XtraCharts.SwiftPlotDiagram()
        Series = New DevExpress.XtraCharts.Series()
        Dwh_2 = New DevExpress.XtraCharts.PointOptions()
        Dim SwiftPlotSeriesView1 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        Dim SwiftPlotSeriesView2 As DevExpress.XtraCharts.SwiftPlotSeriesView = New DevExpress.XtraCharts.SwiftPlotSeriesView()
        ChartTitle3 = New DevExpress.XtraCharts.ChartTitle()
        ChartTitle4 = New DevExpress.XtraCharts.ChartTitle()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.tmr1Segundo = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo1 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Diagrama, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SwiftPlotSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Diagrama.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        Diagrama.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
        Diagrama.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.LongTime
        Diagrama.AxisX.GridLines.Color = System.Drawing.Color.Gray
        Diagrama.AxisX.GridLines.Visible = True
        Diagrama.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        Diagrama.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        Diagrama.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        Diagrama.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        Diagrama.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        Diagrama.AxisX.Range.SideMarginsEnabled = False
        Diagrama.AxisX.VisibleInPanesSerializable = "-1"
        Diagrama.AxisY.GridLines.Color = System.Drawing.Color.Gray
        Diagrama.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        Diagrama.AxisY.GridLines.MinorVisible = True
        Diagrama.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        Diagrama.AxisY.Label.EndText = resources.GetString("resource.EndText")
        Diagrama.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        Diagrama.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        Diagrama.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        Diagrama.AxisY.NumericOptions.Precision = 3
        Diagrama.AxisY.Range.AlwaysShowZeroLevel = False
        Diagrama.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        Diagrama.AxisY.Range.SideMarginsEnabled = True
        Diagrama.AxisY.VisibleInPanesSerializable = "-1"
        Diagrama.DefaultPane.BackColor = System.Drawing.Color.Silver
        Me.ChartControl.Diagram = Diagrama
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Legend.Visible = False
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Series.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        Dwh_2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        Dwh_2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        Dwh_2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        Dwh_2.ValueNumericOptions.Precision = 3
        Series.LegendPointOptions = Dwh_2
        resources.ApplyResources(Series, "Series1")
        Series.ShowInLegend = False
        Series.SynchronizePointOptions = False
        SwiftPlotSeriesView1.Antialiasing = True
        SwiftPlotSeriesView1.Color = System.Drawing.Color.RoyalBlue
        SwiftPlotSeriesView1.LineStyle.Thickness = 2
        Series.View = SwiftPlotSeriesView1
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        SwiftPlotSeriesView2.LineStyle.Thickness = 2
        Me.ChartControl.SeriesTemplate.View = SwiftPlotSeriesView2
        resources.ApplyResources(ChartTitle3, "ChartTitle1")
        ChartTitle3.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle4, "ChartTitle2")
        ChartTitle4.Indent = 3
        ChartTitle4.TextColor = System.Drawing.Color.Goldenrod
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle3, ChartTitle4})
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
        'sxfrPotenciaAparente_Linea
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTitulo2)
        Me.Controls.Add(Me.lblTitulo1)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.ChartControl)
        Me.Name = "sxfrPotenciaAparente_Linea"
        CType(Diagrama, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SwiftPlotSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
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
End Class
