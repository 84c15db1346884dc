<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrAcumulado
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
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim AreaSeriesView1 As DevExpress.XtraCharts.AreaSeriesView = New DevExpress.XtraCharts.AreaSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel2 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions4 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim AreaSeriesView2 As DevExpress.XtraCharts.AreaSeriesView = New DevExpress.XtraCharts.AreaSeriesView()
        Dim PointSeriesLabel3 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions5 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim AreaSeriesView3 As DevExpress.XtraCharts.AreaSeriesView = New DevExpress.XtraCharts.AreaSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrAcumulado))
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.lblMes = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.cbtMesAnterior = New DevExpress.XtraEditors.CheckButton()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cmbMes_Comparacion = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblComparacion_Año = New DevExpress.XtraEditors.LabelControl()
        Me.lblComparacion = New DevExpress.XtraEditors.LabelControl()
        Me.speAño_Comparacion = New DevExpress.XtraEditors.SpinEdit()
        Me.lblTituloChart = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(AreaSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(AreaSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(AreaSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes_Comparacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño_Comparacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        XyDiagram1.AxisX.Alignment = CType(resources.GetObject("resource.Alignment"), DevExpress.XtraCharts.AxisAlignment)
        XyDiagram1.AxisX.AutoScaleBreaks.Enabled = True
        XyDiagram1.AxisX.GridLines.MinorVisible = True
        XyDiagram1.AxisX.GridLines.Visible = True
        XyDiagram1.AxisX.GridSpacing = 2.0R
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.Interlaced = True
        XyDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisX.MinorCount = 1
        XyDiagram1.AxisX.Range.Auto = False
        XyDiagram1.AxisX.Range.MaxValueSerializable = "31"
        XyDiagram1.AxisX.Range.MinValueSerializable = "0"
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = False
        XyDiagram1.AxisX.Range.SideMarginsEnabled = False
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        XyDiagram1.AxisY.NumericOptions.Precision = 0
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Legend.Visible = False
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Me.ChartControl.RuntimeSeriesSelectionMode = DevExpress.XtraCharts.SeriesSelectionMode.Series
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        resources.ApplyResources(PointSeriesLabel1, "PointSeriesLabel1")
        PointSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions1.ValueNumericOptions.Precision = 3
        PointSeriesLabel1.PointOptions = PointOptions1
        Series1.Label = PointSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions2.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series1, "Series1")
        Series1.SynchronizePointOptions = False
        Series1.Tag = "Anterior"
        AreaSeriesView1.Border.Color = System.Drawing.Color.DimGray
        AreaSeriesView1.Color = System.Drawing.Color.Silver
        AreaSeriesView1.MarkerOptions.Size = 5
        Series1.View = AreaSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        resources.ApplyResources(PointSeriesLabel2, "PointSeriesLabel2")
        PointSeriesLabel2.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions3.ValueNumericOptions.Precision = 3
        PointSeriesLabel2.PointOptions = PointOptions3
        Series2.Label = PointSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions4.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        PointOptions4.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions4.ValueNumericOptions.Precision = 3
        Series2.LegendPointOptions = PointOptions4
        resources.ApplyResources(Series2, "Series2")
        Series2.SynchronizePointOptions = False
        Series2.Tag = "Actual"
        AreaSeriesView2.Border.Color = System.Drawing.Color.Blue
        AreaSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        AreaSeriesView2.MarkerOptions.Size = 5
        AreaSeriesView2.Transparency = CType(120, Byte)
        Series2.View = AreaSeriesView2
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        PointSeriesLabel3.LineVisible = True
        PointOptions5.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointOptions5.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointSeriesLabel3.PointOptions = PointOptions5
        Me.ChartControl.SeriesTemplate.Label = PointSeriesLabel3
        Me.ChartControl.SeriesTemplate.View = AreaSeriesView3
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.Indent = 3
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.Text = My.Resources.GUI.GUI_TIP_PUE_TEXT
        ChartTitle3.TextColor = System.Drawing.Color.Red
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3})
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
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Name = "lblAño"
        '
        'lblMes
        '
        resources.ApplyResources(Me.lblMes, "lblMes")
        Me.lblMes.Name = "lblMes"
        '
        'speAño
        '
        resources.ApplyResources(Me.speAño, "speAño")
        Me.speAño.Name = "speAño"
        Me.speAño.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speAño.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.speAño.Properties.Mask.MaskType = CType(resources.GetObject("speAño.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speAño.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.speAño.TabStop = False
        '
        'cbtMesAnterior
        '
        resources.ApplyResources(Me.cbtMesAnterior, "cbtMesAnterior")
        Me.cbtMesAnterior.Name = "cbtMesAnterior"
        '
        'cmbMes
        '
        resources.ApplyResources(Me.cmbMes, "cmbMes")
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes.Properties.Buttons2"), Integer), CType(resources.GetObject("cmbMes.Properties.Buttons3"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons4"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons5"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes.Properties.Buttons8"), CType(resources.GetObject("cmbMes.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes.Properties.Buttons10"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons11"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes.Properties.Buttons12"), Integer), CType(resources.GetObject("cmbMes.Properties.Buttons13"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons14"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons15"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons16"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes.Properties.Buttons17"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes.Properties.Buttons18"), CType(resources.GetObject("cmbMes.Properties.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes.Properties.Buttons20"), Boolean))})
        Me.cmbMes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'cmbMes_Comparacion
        '
        resources.ApplyResources(Me.cmbMes_Comparacion, "cmbMes_Comparacion")
        Me.cmbMes_Comparacion.Name = "cmbMes_Comparacion"
        Me.cmbMes_Comparacion.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMes_Comparacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons2"), Integer), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons3"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons4"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons5"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes_Comparacion.Properties.Buttons8"), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons10"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons11"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons12"), Integer), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons13"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons14"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons15"), Boolean), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons16"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons17"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes_Comparacion.Properties.Buttons18"), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes_Comparacion.Properties.Buttons20"), Boolean))})
        Me.cmbMes_Comparacion.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblComparacion_Año
        '
        resources.ApplyResources(Me.lblComparacion_Año, "lblComparacion_Año")
        Me.lblComparacion_Año.Name = "lblComparacion_Año"
        '
        'lblComparacion
        '
        resources.ApplyResources(Me.lblComparacion, "lblComparacion")
        Me.lblComparacion.Name = "lblComparacion"
        '
        'speAño_Comparacion
        '
        resources.ApplyResources(Me.speAño_Comparacion, "speAño_Comparacion")
        Me.speAño_Comparacion.Name = "speAño_Comparacion"
        Me.speAño_Comparacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speAño_Comparacion.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.[Default]
        Me.speAño_Comparacion.Properties.Mask.MaskType = CType(resources.GetObject("speAño_Comparacion.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speAño_Comparacion.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño_Comparacion.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.speAño_Comparacion.TabStop = False
        '
        'lblTituloChart
        '
        Me.lblTituloChart.Appearance.ForeColor = CType(resources.GetObject("lblTituloChart.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTituloChart, "lblTituloChart")
        Me.lblTituloChart.Name = "lblTituloChart"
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
        'sxfrAcumulado
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.lblTituloChart)
        Me.Controls.Add(Me.cmbMes_Comparacion)
        Me.Controls.Add(Me.lblComparacion_Año)
        Me.Controls.Add(Me.lblComparacion)
        Me.Controls.Add(Me.speAño_Comparacion)
        Me.Controls.Add(Me.cmbMes)
        Me.Controls.Add(Me.cbtMesAnterior)
        Me.Controls.Add(Me.lblAño)
        Me.Controls.Add(Me.lblMes)
        Me.Controls.Add(Me.speAño)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.ChartControl)
        Me.Name = "sxfrAcumulado"
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AreaSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AreaSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AreaSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes_Comparacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño_Comparacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cbtMesAnterior As DevExpress.XtraEditors.CheckButton
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbMes_Comparacion As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblComparacion_Año As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblComparacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño_Comparacion As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblTituloChart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
