<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrMinimosYMaximos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrMinimosYMaximos))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim TextAnnotation1 As DevExpress.XtraCharts.TextAnnotation = New DevExpress.XtraCharts.TextAnnotation()
        Dim ChartAnchorPoint1 As DevExpress.XtraCharts.ChartAnchorPoint = New DevExpress.XtraCharts.ChartAnchorPoint()
        Dim FreePosition1 As DevExpress.XtraCharts.FreePosition = New DevExpress.XtraCharts.FreePosition()
        Dim XYDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel2 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions4 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView2 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim PointSeriesLabel3 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions5 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView3 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim TextAnnotation2 As DevExpress.XtraCharts.TextAnnotation = New DevExpress.XtraCharts.TextAnnotation()
        Dim ChartAnchorPoint2 As DevExpress.XtraCharts.ChartAnchorPoint = New DevExpress.XtraCharts.ChartAnchorPoint()
        Dim FreePosition2 As DevExpress.XtraCharts.FreePosition = New DevExpress.XtraCharts.FreePosition()
        Dim XYDiagram2 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel4 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions6 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions7 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView4 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel5 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions8 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions9 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView5 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim PointSeriesLabel6 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions10 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView6 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.pnlMes = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.dtpCargarDia = New DevExpress.XtraEditors.DateEdit()
        Me.cmbVariable = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblVariable = New DevExpress.XtraEditors.LabelControl()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblMes = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.cmbVariable_2TR = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.pnlDia = New DevExpress.XtraEditors.PanelControl()
        Me.cmbVariable_Dia_2TR = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblTituloChart = New DevExpress.XtraEditors.LabelControl()
        Me.lblTituloChart_dia = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.cmdVerMes = New DevExpress.XtraEditors.SimpleButton()
        Me.cmbVariable_Dia = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblVariable_Dia = New DevExpress.XtraEditors.LabelControl()
        Me.lblDia = New DevExpress.XtraEditors.LabelControl()
        Me.dtpDia = New DevExpress.XtraEditors.DateEdit()
        Me.ChartControl_Dia = New DevExpress.XtraCharts.ChartControl()
        CType(Me.pnlMes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMes.SuspendLayout()
        CType(Me.dtpCargarDia.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpCargarDia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVariable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextAnnotation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XYDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVariable_2TR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlDia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDia.SuspendLayout()
        CType(Me.cmbVariable_Dia_2TR.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVariable_Dia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDia.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpDia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ChartControl_Dia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextAnnotation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XYDiagram2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView6, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'pnlMes
        '
        Me.pnlMes.Controls.Add(Me.LabelControl1)
        Me.pnlMes.Controls.Add(Me.dtpCargarDia)
        Me.pnlMes.Controls.Add(Me.cmbVariable)
        Me.pnlMes.Controls.Add(Me.lblVariable)
        Me.pnlMes.Controls.Add(Me.lblAño)
        Me.pnlMes.Controls.Add(Me.cmbMes)
        Me.pnlMes.Controls.Add(Me.lblMes)
        Me.pnlMes.Controls.Add(Me.speAño)
        Me.pnlMes.Controls.Add(Me.ChartControl)
        Me.pnlMes.Controls.Add(Me.cmbVariable_2TR)
        resources.ApplyResources(Me.pnlMes, "pnlMes")
        Me.pnlMes.Name = "pnlMes"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelControl1.Name = "LabelControl1"
        '
        'dtpCargarDia
        '
        resources.ApplyResources(Me.dtpCargarDia, "dtpCargarDia")
        Me.dtpCargarDia.Name = "dtpCargarDia"
        Me.dtpCargarDia.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        SerializableAppearanceObject1.Options.UseFont = True
        SerializableAppearanceObject1.Options.UseImage = True
        Me.dtpCargarDia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dtpCargarDia.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dtpCargarDia.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("dtpCargarDia.Properties.Buttons2"), CType(resources.GetObject("dtpCargarDia.Properties.Buttons3"), Integer), CType(resources.GetObject("dtpCargarDia.Properties.Buttons4"), Boolean), CType(resources.GetObject("dtpCargarDia.Properties.Buttons5"), Boolean), CType(resources.GetObject("dtpCargarDia.Properties.Buttons6"), Boolean), CType(resources.GetObject("dtpCargarDia.Properties.Buttons7"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dtpCargarDia.Properties.Buttons8"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("dtpCargarDia.Properties.Buttons9"), CType(resources.GetObject("dtpCargarDia.Properties.Buttons10"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dtpCargarDia.Properties.Buttons11"), Boolean))})
        Me.dtpCargarDia.Properties.Mask.EditMask = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.dtpCargarDia.Properties.Mask.MaskType = CType(resources.GetObject("dtpCargarDia.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.dtpCargarDia.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dtpCargarDia.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'cmbVariable
        '
        resources.ApplyResources(Me.cmbVariable, "cmbVariable")
        Me.cmbVariable.Name = "cmbVariable"
        Me.cmbVariable.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbVariable.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbVariable.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbVariable.Properties.Items.AddRange(New Object() {resources.GetString("cmbVariable.Properties.Items"), resources.GetString("cmbVariable.Properties.Items1"), resources.GetString("cmbVariable.Properties.Items2"), resources.GetString("cmbVariable.Properties.Items3"), resources.GetString("cmbVariable.Properties.Items4"), resources.GetString("cmbVariable.Properties.Items5"), resources.GetString("cmbVariable.Properties.Items6"), resources.GetString("cmbVariable.Properties.Items7"), resources.GetString("cmbVariable.Properties.Items8"), resources.GetString("cmbVariable.Properties.Items9"), resources.GetString("cmbVariable.Properties.Items10"), resources.GetString("cmbVariable.Properties.Items11"), resources.GetString("cmbVariable.Properties.Items12"), resources.GetString("cmbVariable.Properties.Items13")})
        Me.cmbVariable.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblVariable
        '
        resources.ApplyResources(Me.lblVariable, "lblVariable")
        Me.lblVariable.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblVariable.Name = "lblVariable"
        '
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblAño.Name = "lblAño"
        '
        'cmbMes
        '
        resources.ApplyResources(Me.cmbMes, "cmbMes")
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes.Properties.Buttons2"), Integer), CType(resources.GetObject("cmbMes.Properties.Buttons3"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons4"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons5"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes.Properties.Buttons8"), CType(resources.GetObject("cmbMes.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes.Properties.Buttons10"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons11"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbMes.Properties.Buttons12"), Integer), CType(resources.GetObject("cmbMes.Properties.Buttons13"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons14"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons15"), Boolean), CType(resources.GetObject("cmbMes.Properties.Buttons16"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("cmbMes.Properties.Buttons17"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject3, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("cmbMes.Properties.Buttons18"), CType(resources.GetObject("cmbMes.Properties.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("cmbMes.Properties.Buttons20"), Boolean))})
        Me.cmbMes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblMes
        '
        resources.ApplyResources(Me.lblMes, "lblMes")
        Me.lblMes.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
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
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        ChartAnchorPoint1.X = 0
        ChartAnchorPoint1.Y = 43
        TextAnnotation1.AnchorPoint = ChartAnchorPoint1
        TextAnnotation1.Border.Color = System.Drawing.Color.RoyalBlue
        TextAnnotation1.ConnectorStyle = DevExpress.XtraCharts.AnnotationConnectorStyle.None
        TextAnnotation1.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        resources.ApplyResources(TextAnnotation1, "TextAnnotation1")
        TextAnnotation1.Shadow.Visible = True
        FreePosition1.DockCorner = DevExpress.XtraCharts.DockCorner.LeftBottom
        FreePosition1.DockTargetName = "Panel por Defecto"
        FreePosition1.InnerIndents.Left = 0
        FreePosition1.InnerIndents.Top = 0
        TextAnnotation1.ShapePosition = FreePosition1
        TextAnnotation1.TextColor = System.Drawing.Color.RoyalBlue
        TextAnnotation1.Visible = False
        Me.ChartControl.AnnotationRepository.AddRange(New DevExpress.XtraCharts.Annotation() {TextAnnotation1})
        Me.ChartControl.AppearanceNameSerializable = "In A Fog"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        XYDiagram1.AxisX.GridLines.MinorVisible = True
        XYDiagram1.AxisX.GridLines.Visible = True
        XYDiagram1.AxisX.GridSpacing = 2.0R
        XYDiagram1.AxisX.GridSpacingAuto = False
        XYDiagram1.AxisX.Interlaced = True
        XYDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XYDiagram1.AxisX.Label.TextColor = System.Drawing.Color.DimGray
        XYDiagram1.AxisX.MinorCount = 1
        XYDiagram1.AxisX.Range.Auto = False
        XYDiagram1.AxisX.Range.MaxValueSerializable = "31"
        XYDiagram1.AxisX.Range.MinValueSerializable = "1"
        XYDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram1.AxisX.Range.SideMarginsEnabled = False
        XYDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XYDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XYDiagram1.AxisY.Label.TextColor = System.Drawing.Color.RoyalBlue
        XYDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram1.AxisY.Range.SideMarginsEnabled = True
        XYDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl.Diagram = XYDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Me.ChartControl.RuntimeSeriesSelectionMode = DevExpress.XtraCharts.SeriesSelectionMode.[Single]
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        resources.ApplyResources(PointSeriesLabel1, "PointSeriesLabel1")
        PointSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions1.ValueNumericOptions.Precision = 3
        PointSeriesLabel1.PointOptions = PointOptions1
        Series1.Label = PointSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions2.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series1, "Series1")
        Series1.SynchronizePointOptions = False
        LineSeriesView1.Color = System.Drawing.Color.LimeGreen
        LineSeriesView1.LineMarkerOptions.Size = 5
        Series1.View = LineSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        resources.ApplyResources(PointSeriesLabel2, "PointSeriesLabel2")
        PointSeriesLabel2.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions3.ValueNumericOptions.Precision = 3
        PointSeriesLabel2.PointOptions = PointOptions3
        Series2.Label = PointSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions4.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        PointOptions4.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions4.ValueNumericOptions.Precision = 3
        Series2.LegendPointOptions = PointOptions4
        resources.ApplyResources(Series2, "Series2")
        Series2.SynchronizePointOptions = False
        LineSeriesView2.Color = System.Drawing.Color.IndianRed
        LineSeriesView2.LineMarkerOptions.Size = 5
        Series2.View = LineSeriesView2
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        PointSeriesLabel3.LineVisible = True
        PointOptions5.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointOptions5.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointSeriesLabel3.PointOptions = PointOptions5
        Me.ChartControl.SeriesTemplate.Label = PointSeriesLabel3
        Me.ChartControl.SeriesTemplate.View = LineSeriesView3
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.Indent = 3
        ChartTitle2.TextColor = System.Drawing.Color.RoyalBlue
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2})
        '
        'cmbVariable_2TR
        '
        resources.ApplyResources(Me.cmbVariable_2TR, "cmbVariable_2TR")
        Me.cmbVariable_2TR.Name = "cmbVariable_2TR"
        Me.cmbVariable_2TR.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbVariable_2TR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbVariable_2TR.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbVariable_2TR.Properties.Items.AddRange(New Object() {resources.GetString("cmbVariable_2TR.Properties.Items"), resources.GetString("cmbVariable_2TR.Properties.Items1"), resources.GetString("cmbVariable_2TR.Properties.Items2")})
        Me.cmbVariable_2TR.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'pnlDia
        '
        Me.pnlDia.Controls.Add(Me.cmbVariable_Dia_2TR)
        Me.pnlDia.Controls.Add(Me.lblTituloChart)
        Me.pnlDia.Controls.Add(Me.lblTituloChart_dia)
        Me.pnlDia.Controls.Add(Me.lblSerie2)
        Me.pnlDia.Controls.Add(Me.lblAyuda_Text)
        Me.pnlDia.Controls.Add(Me.lblSerie1)
        Me.pnlDia.Controls.Add(Me.lblAyuda_Caption)
        Me.pnlDia.Controls.Add(Me.cmdVerMes)
        Me.pnlDia.Controls.Add(Me.cmbVariable_Dia)
        Me.pnlDia.Controls.Add(Me.lblVariable_Dia)
        Me.pnlDia.Controls.Add(Me.lblDia)
        Me.pnlDia.Controls.Add(Me.dtpDia)
        Me.pnlDia.Controls.Add(Me.ChartControl_Dia)
        resources.ApplyResources(Me.pnlDia, "pnlDia")
        Me.pnlDia.Name = "pnlDia"
        '
        'cmbVariable_Dia_2TR
        '
        resources.ApplyResources(Me.cmbVariable_Dia_2TR, "cmbVariable_Dia_2TR")
        Me.cmbVariable_Dia_2TR.Name = "cmbVariable_Dia_2TR"
        Me.cmbVariable_Dia_2TR.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbVariable_Dia_2TR.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbVariable_Dia_2TR.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbVariable_Dia_2TR.Properties.Items.AddRange(New Object() {resources.GetString("cmbVariable_Dia_2TR.Properties.Items"), resources.GetString("cmbVariable_Dia_2TR.Properties.Items1"), resources.GetString("cmbVariable_Dia_2TR.Properties.Items2")})
        Me.cmbVariable_Dia_2TR.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblTituloChart
        '
        Me.lblTituloChart.Appearance.ForeColor = CType(resources.GetObject("lblTituloChart.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTituloChart, "lblTituloChart")
        Me.lblTituloChart.Name = "lblTituloChart"
        '
        'lblTituloChart_dia
        '
        Me.lblTituloChart_dia.Appearance.ForeColor = CType(resources.GetObject("lblTituloChart_dia.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTituloChart_dia, "lblTituloChart_dia")
        Me.lblTituloChart_dia.Name = "lblTituloChart_dia"
        '
        'lblSerie2
        '
        Me.lblSerie2.Appearance.ForeColor = CType(resources.GetObject("lblSerie2.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie2, "lblSerie2")
        Me.lblSerie2.Name = "lblSerie2"
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Text, "lblAyuda_Text")
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        '
        'lblSerie1
        '
        Me.lblSerie1.Appearance.ForeColor = CType(resources.GetObject("lblSerie1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie1, "lblSerie1")
        Me.lblSerie1.Name = "lblSerie1"
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Caption, "lblAyuda_Caption")
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        '
        'cmdVerMes
        '
        resources.ApplyResources(Me.cmdVerMes, "cmdVerMes")
        Me.cmdVerMes.Name = "cmdVerMes"
        '
        'cmbVariable_Dia
        '
        resources.ApplyResources(Me.cmbVariable_Dia, "cmbVariable_Dia")
        Me.cmbVariable_Dia.Name = "cmbVariable_Dia"
        Me.cmbVariable_Dia.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbVariable_Dia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbVariable_Dia.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbVariable_Dia.Properties.Items.AddRange(New Object() {resources.GetString("cmbVariable_Dia.Properties.Items"), resources.GetString("cmbVariable_Dia.Properties.Items1"), resources.GetString("cmbVariable_Dia.Properties.Items2"), resources.GetString("cmbVariable_Dia.Properties.Items3"), resources.GetString("cmbVariable_Dia.Properties.Items4"), resources.GetString("cmbVariable_Dia.Properties.Items5"), resources.GetString("cmbVariable_Dia.Properties.Items6"), resources.GetString("cmbVariable_Dia.Properties.Items7"), resources.GetString("cmbVariable_Dia.Properties.Items8"), resources.GetString("cmbVariable_Dia.Properties.Items9"), resources.GetString("cmbVariable_Dia.Properties.Items10"), resources.GetString("cmbVariable_Dia.Properties.Items11"), resources.GetString("cmbVariable_Dia.Properties.Items12"), resources.GetString("cmbVariable_Dia.Properties.Items13")})
        Me.cmbVariable_Dia.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblVariable_Dia
        '
        resources.ApplyResources(Me.lblVariable_Dia, "lblVariable_Dia")
        Me.lblVariable_Dia.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblVariable_Dia.Name = "lblVariable_Dia"
        '
        'lblDia
        '
        resources.ApplyResources(Me.lblDia, "lblDia")
        Me.lblDia.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDia.Name = "lblDia"
        '
        'dtpDia
        '
        resources.ApplyResources(Me.dtpDia, "dtpDia")
        Me.dtpDia.Name = "dtpDia"
        Me.dtpDia.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dtpDia.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dtpDia.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dtpDia.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("dtpDia.Properties.Buttons2"), Integer), CType(resources.GetObject("dtpDia.Properties.Buttons3"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons4"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons5"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dtpDia.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject4, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("dtpDia.Properties.Buttons8"), CType(resources.GetObject("dtpDia.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dtpDia.Properties.Buttons10"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dtpDia.Properties.Buttons11"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("dtpDia.Properties.Buttons12"), Integer), CType(resources.GetObject("dtpDia.Properties.Buttons13"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons14"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons15"), Boolean), CType(resources.GetObject("dtpDia.Properties.Buttons16"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dtpDia.Properties.Buttons17"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("dtpDia.Properties.Buttons18"), CType(resources.GetObject("dtpDia.Properties.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dtpDia.Properties.Buttons20"), Boolean))})
        Me.dtpDia.Properties.Mask.EditMask = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.dtpDia.Properties.Mask.MaskType = CType(resources.GetObject("dtpDia.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.dtpDia.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dtpDia.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'ChartControl_Dia
        '
        resources.ApplyResources(Me.ChartControl_Dia, "ChartControl_Dia")
        ChartAnchorPoint2.X = 0
        ChartAnchorPoint2.Y = 100
        TextAnnotation2.AnchorPoint = ChartAnchorPoint2
        TextAnnotation2.Border.Color = System.Drawing.Color.RoyalBlue
        TextAnnotation2.ConnectorStyle = DevExpress.XtraCharts.AnnotationConnectorStyle.None
        resources.ApplyResources(TextAnnotation2, "TextAnnotation2")
        TextAnnotation2.Shadow.Visible = True
        FreePosition2.DockCorner = DevExpress.XtraCharts.DockCorner.LeftBottom
        FreePosition2.DockTargetName = "Panel por Defecto"
        FreePosition2.InnerIndents.Left = 0
        FreePosition2.InnerIndents.Top = 0
        TextAnnotation2.ShapePosition = FreePosition2
        TextAnnotation2.TextColor = System.Drawing.Color.RoyalBlue
        TextAnnotation2.Visible = False
        Me.ChartControl_Dia.AnnotationRepository.AddRange(New DevExpress.XtraCharts.Annotation() {TextAnnotation2})
        Me.ChartControl_Dia.AppearanceNameSerializable = "In A Fog"
        Me.ChartControl_Dia.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl_Dia.BorderOptions.Visible = False
        XYDiagram2.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XYDiagram2.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XYDiagram2.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XYDiagram2.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString4")
        XYDiagram2.AxisX.GridLines.MinorVisible = True
        XYDiagram2.AxisX.GridLines.Visible = True
        XYDiagram2.AxisX.GridSpacing = 60.0R
        XYDiagram2.AxisX.GridSpacingAuto = False
        XYDiagram2.AxisX.Interlaced = True
        XYDiagram2.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XYDiagram2.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram2.AxisX.Label.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        XYDiagram2.AxisX.Label.TextColor = System.Drawing.Color.DimGray
        XYDiagram2.AxisX.MinorCount = 3
        XYDiagram2.AxisX.Range.Auto = False
        XYDiagram2.AxisX.Range.MaxValueInternal = -770053.0R
        XYDiagram2.AxisX.Range.MinValueInternal = -771498.0R
        XYDiagram2.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram2.AxisX.Range.SideMarginsEnabled = False
        XYDiagram2.AxisX.VisibleInPanesSerializable = "-1"
        XYDiagram2.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram2.AxisY.Label.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        XYDiagram2.AxisY.Label.TextColor = System.Drawing.Color.RoyalBlue
        XYDiagram2.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram2.AxisY.Range.SideMarginsEnabled = True
        XYDiagram2.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl_Dia.Diagram = XYDiagram2
        Me.ChartControl_Dia.EmptyChartText.Font = CType(resources.GetObject("ChartControl_Dia.EmptyChartText.Font"), System.Drawing.Font)
        Me.ChartControl_Dia.EmptyChartText.Text = resources.GetString("ChartControl_Dia.EmptyChartText.Text")
        Me.ChartControl_Dia.EmptyChartText.TextColor = System.Drawing.Color.RoyalBlue
        Me.ChartControl_Dia.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl_Dia.Legend.Antialiasing = True
        Me.ChartControl_Dia.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl_Dia.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl_Dia.Legend.VerticalIndent = 1
        Me.ChartControl_Dia.Name = "ChartControl_Dia"
        Me.ChartControl_Dia.PaletteName = "Grayscale"
        Me.ChartControl_Dia.RuntimeSeriesSelectionMode = DevExpress.XtraCharts.SeriesSelectionMode.[Single]
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        resources.ApplyResources(PointSeriesLabel4, "PointSeriesLabel4")
        PointSeriesLabel4.LineVisible = True
        PointOptions6.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions6.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString5")
        PointOptions6.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions6.ValueNumericOptions.Precision = 3
        PointSeriesLabel4.PointOptions = PointOptions6
        Series3.Label = PointSeriesLabel4
        Series3.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions7.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions7.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString6")
        PointOptions7.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions7.ValueNumericOptions.Precision = 3
        Series3.LegendPointOptions = PointOptions7
        resources.ApplyResources(Series3, "Series3")
        Series3.SynchronizePointOptions = False
        LineSeriesView4.Color = System.Drawing.Color.LimeGreen
        LineSeriesView4.LineMarkerOptions.Size = 5
        Series3.View = LineSeriesView4
        Series4.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        resources.ApplyResources(PointSeriesLabel5, "PointSeriesLabel5")
        PointSeriesLabel5.LineVisible = True
        PointOptions8.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions8.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString7")
        PointOptions8.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions8.ValueNumericOptions.Precision = 3
        PointSeriesLabel5.PointOptions = PointOptions8
        Series4.Label = PointSeriesLabel5
        Series4.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions9.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions9.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString8")
        PointOptions9.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Fixed
        PointOptions9.ValueNumericOptions.Precision = 3
        Series4.LegendPointOptions = PointOptions9
        resources.ApplyResources(Series4, "Series4")
        Series4.SynchronizePointOptions = False
        LineSeriesView5.Color = System.Drawing.Color.IndianRed
        LineSeriesView5.LineMarkerOptions.Size = 5
        Series4.View = LineSeriesView5
        Me.ChartControl_Dia.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series3, Series4}
        Me.ChartControl_Dia.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        PointSeriesLabel6.LineVisible = True
        PointOptions10.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointOptions10.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointSeriesLabel6.PointOptions = PointOptions10
        Me.ChartControl_Dia.SeriesTemplate.Label = PointSeriesLabel6
        Me.ChartControl_Dia.SeriesTemplate.View = LineSeriesView6
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.TextColor = System.Drawing.Color.RoyalBlue
        resources.ApplyResources(ChartTitle4, "ChartTitle4")
        ChartTitle4.Indent = 3
        ChartTitle4.TextColor = System.Drawing.Color.RoyalBlue
        Me.ChartControl_Dia.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle3, ChartTitle4})
        '
        'sxfrMinimosYMaximos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.pnlDia)
        Me.Controls.Add(Me.pnlMes)
        Me.KeyPreview = True
        Me.Name = "sxfrMinimosYMaximos"
        CType(Me.pnlMes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMes.ResumeLayout(False)
        CType(Me.dtpCargarDia.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpCargarDia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVariable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextAnnotation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XYDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVariable_2TR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlDia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDia.ResumeLayout(False)
        Me.pnlDia.PerformLayout()
        CType(Me.cmbVariable_Dia_2TR.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVariable_Dia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDia.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpDia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextAnnotation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XYDiagram2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl_Dia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cmbVariable As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblVariable As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlMes As DevExpress.XtraEditors.PanelControl
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents pnlDia As DevExpress.XtraEditors.PanelControl
    Friend WithEvents cmbVariable_Dia As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblVariable_Dia As DevExpress.XtraEditors.LabelControl
    Private WithEvents ChartControl_Dia As DevExpress.XtraCharts.ChartControl
    Friend WithEvents lblDia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpDia As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmdVerMes As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpCargarDia As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblTituloChart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTituloChart_dia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbVariable_2TR As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cmbVariable_Dia_2TR As DevExpress.XtraEditors.ComboBoxEdit
End Class
