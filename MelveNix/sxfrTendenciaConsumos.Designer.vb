<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrTendenciaConsumos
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
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim PointSeriesLabel2 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions4 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView2 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim PointSeriesLabel3 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions5 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim LineSeriesView3 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim StyleFormatCondition1 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition2 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition3 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim StyleFormatCondition4 As DevExpress.XtraGrid.StyleFormatCondition = New DevExpress.XtraGrid.StyleFormatCondition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrTendenciaConsumos))
        Me.splitFondo = New DevExpress.XtraEditors.SplitContainerControl()
        Me.lblSerie2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblMes = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.grdConsumos = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductivo_KWH = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductivo_Euros = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colProductivoTendencia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoProductivo_KWH = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoProductivo_Euros = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNoProductivoTendencia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rgpDetalle = New DevExpress.XtraEditors.RadioGroup()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.cbtConsulta = New DevExpress.XtraEditors.CheckButton()
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.lblTituloChart = New DevExpress.XtraEditors.LabelControl()
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFondo.SuspendLayout()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgpDetalle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splitFondo
        '
        resources.ApplyResources(Me.splitFondo, "splitFondo")
        Me.splitFondo.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.splitFondo.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.splitFondo.Horizontal = False
        Me.splitFondo.Name = "splitFondo"
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie2)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie1)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Text)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Caption)
        Me.splitFondo.Panel1.Controls.Add(Me.fbMDI)
        Me.splitFondo.Panel1.Controls.Add(Me.ChartControl)
        Me.splitFondo.Panel1.MinSize = 180
        resources.ApplyResources(Me.splitFondo.Panel1, "splitFondo.Panel1")
        Me.splitFondo.Panel2.Controls.Add(Me.lblAño)
        Me.splitFondo.Panel2.Controls.Add(Me.cmbMes)
        Me.splitFondo.Panel2.Controls.Add(Me.lblMes)
        Me.splitFondo.Panel2.Controls.Add(Me.speAño)
        Me.splitFondo.Panel2.Controls.Add(Me.grdConsumos)
        Me.splitFondo.Panel2.Controls.Add(Me.rgpDetalle)
        Me.splitFondo.Panel2.MinSize = 140
        resources.ApplyResources(Me.splitFondo.Panel2, "splitFondo.Panel2")
        Me.splitFondo.SplitterPosition = 140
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
        Me.ChartControl.AppearanceNameSerializable = "In A Fog"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndDay
        XyDiagram1.AxisX.GridLines.Visible = True
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.Interlaced = True
        XyDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl.Diagram = XyDiagram1
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointSeriesLabel1.Antialiasing = True
        resources.ApplyResources(PointSeriesLabel1, "PointSeriesLabel1")
        PointSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointSeriesLabel1.PointOptions = PointOptions1
        PointSeriesLabel1.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.JustifyAllAroundPoint
        Series1.Label = PointSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions2.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series1, "Series1")
        Series1.SynchronizePointOptions = False
        LineSeriesView1.Color = System.Drawing.Color.Red
        LineSeriesView1.LineMarkerOptions.Size = 5
        Series1.View = LineSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointSeriesLabel2.Antialiasing = True
        resources.ApplyResources(PointSeriesLabel2, "PointSeriesLabel2")
        PointSeriesLabel2.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointSeriesLabel2.PointOptions = PointOptions3
        PointSeriesLabel2.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.JustifyAllAroundPoint
        Series2.Label = PointSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions4.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        PointOptions4.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions4.ValueNumericOptions.Precision = 3
        Series2.LegendPointOptions = PointOptions4
        resources.ApplyResources(Series2, "Series2")
        Series2.SynchronizePointOptions = False
        LineSeriesView2.Color = System.Drawing.Color.RoyalBlue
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
        resources.ApplyResources(ChartTitle2, "ChartTitle1")
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle2})
        '
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Name = "lblAño"
        '
        'cmbMes
        '
        resources.ApplyResources(Me.cmbMes, "cmbMes")
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbMes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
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
        'grdConsumos
        '
        resources.ApplyResources(Me.grdConsumos, "grdConsumos")
        Me.grdConsumos.MainView = Me.grvVistaAlertas
        Me.grdConsumos.Name = "grdConsumos"
        Me.grdConsumos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAlertas})
        '
        'grvVistaAlertas
        '
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFechaHora, Me.colProductivo_KWH, Me.colProductivo_Euros, Me.colProductivoTendencia, Me.colNoProductivo_KWH, Me.colNoProductivo_Euros, Me.colNoProductivoTendencia})
        StyleFormatCondition1.Appearance.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        StyleFormatCondition1.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor"), System.Drawing.Color)
        StyleFormatCondition1.Appearance.Options.UseFont = True
        StyleFormatCondition1.Appearance.Options.UseForeColor = True
        StyleFormatCondition1.Column = Me.colProductivoTendencia
        StyleFormatCondition1.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition1.Value1 = 0
        StyleFormatCondition2.Appearance.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        StyleFormatCondition2.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor1"), System.Drawing.Color)
        StyleFormatCondition2.Appearance.Options.UseFont = True
        StyleFormatCondition2.Appearance.Options.UseForeColor = True
        StyleFormatCondition2.Column = Me.colNoProductivoTendencia
        StyleFormatCondition2.Condition = DevExpress.XtraGrid.FormatConditionEnum.Greater
        StyleFormatCondition2.Value1 = 0
        StyleFormatCondition3.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor2"), System.Drawing.Color)
        StyleFormatCondition3.Appearance.Options.UseForeColor = True
        StyleFormatCondition3.Column = Me.colProductivoTendencia
        StyleFormatCondition3.Condition = DevExpress.XtraGrid.FormatConditionEnum.LessOrEqual
        StyleFormatCondition3.Value1 = "0"
        StyleFormatCondition4.Appearance.ForeColor = CType(resources.GetObject("resource.ForeColor3"), System.Drawing.Color)
        StyleFormatCondition4.Appearance.Options.UseForeColor = True
        StyleFormatCondition4.Column = Me.colNoProductivoTendencia
        StyleFormatCondition4.Condition = DevExpress.XtraGrid.FormatConditionEnum.LessOrEqual
        StyleFormatCondition4.Value1 = "0"
        Me.grvVistaAlertas.FormatConditions.AddRange(New DevExpress.XtraGrid.StyleFormatCondition() {StyleFormatCondition1, StyleFormatCondition2, StyleFormatCondition3, StyleFormatCondition4})
        Me.grvVistaAlertas.GridControl = Me.grdConsumos
        Me.grvVistaAlertas.Name = "grvVistaAlertas"
        Me.grvVistaAlertas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.Editable = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaAlertas.OptionsCustomization.AllowFilter = False
        Me.grvVistaAlertas.OptionsCustomization.AllowGroup = False
        Me.grvVistaAlertas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaAlertas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVistaAlertas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVistaAlertas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAlertas.OptionsView.ShowFooter = True
        Me.grvVistaAlertas.OptionsView.ShowGroupPanel = False
        Me.grvVistaAlertas.OptionsView.ShowIndicator = False
        '
        'colFechaHora
        '
        resources.ApplyResources(Me.colFechaHora, "colFechaHora")
        Me.colFechaHora.DisplayFormat.FormatString = "dd/MMM/yyyy"
        Me.colFechaHora.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFechaHora.FieldName = "Fecha"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.OptionsColumn.AllowMove = False
        Me.colFechaHora.OptionsColumn.AllowSize = False
        Me.colFechaHora.OptionsColumn.FixedWidth = True
        '
        'colProductivo_KWH
        '
        resources.ApplyResources(Me.colProductivo_KWH, "colProductivo_KWH")
        Me.colProductivo_KWH.DisplayFormat.FormatString = "#,##0.000 kWh"
        Me.colProductivo_KWH.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colProductivo_KWH.FieldName = "Productivo"
        Me.colProductivo_KWH.Name = "colProductivo_KWH"
        Me.colProductivo_KWH.OptionsColumn.AllowSize = False
        Me.colProductivo_KWH.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colProductivo_KWH.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colProductivo_KWH.Summary1"), resources.GetString("colProductivo_KWH.Summary2"))})
        '
        'colProductivo_Euros
        '
        resources.ApplyResources(Me.colProductivo_Euros, "colProductivo_Euros")
        Me.colProductivo_Euros.DisplayFormat.FormatString = "#,##0.00 €"
        Me.colProductivo_Euros.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colProductivo_Euros.FieldName = "Productivo_Euros"
        Me.colProductivo_Euros.Name = "colProductivo_Euros"
        Me.colProductivo_Euros.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colProductivo_Euros.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colProductivo_Euros.Summary1"), resources.GetString("colProductivo_Euros.Summary2"))})
        '
        'colProductivoTendencia
        '
        resources.ApplyResources(Me.colProductivoTendencia, "colProductivoTendencia")
        Me.colProductivoTendencia.DisplayFormat.FormatString = "0.00"
        Me.colProductivoTendencia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colProductivoTendencia.FieldName = "Productivo_Tendencia"
        Me.colProductivoTendencia.Name = "colProductivoTendencia"
        '
        'colNoProductivo_KWH
        '
        resources.ApplyResources(Me.colNoProductivo_KWH, "colNoProductivo_KWH")
        Me.colNoProductivo_KWH.DisplayFormat.FormatString = "#,##0.000 kWh"
        Me.colNoProductivo_KWH.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colNoProductivo_KWH.FieldName = "NoProductivo"
        Me.colNoProductivo_KWH.Name = "colNoProductivo_KWH"
        Me.colNoProductivo_KWH.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colNoProductivo_KWH.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colNoProductivo_KWH.Summary1"), resources.GetString("colNoProductivo_KWH.Summary2"))})
        '
        'colNoProductivo_Euros
        '
        resources.ApplyResources(Me.colNoProductivo_Euros, "colNoProductivo_Euros")
        Me.colNoProductivo_Euros.DisplayFormat.FormatString = "#,##0.00 €"
        Me.colNoProductivo_Euros.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colNoProductivo_Euros.FieldName = "NoProductivo_Euros"
        Me.colNoProductivo_Euros.Name = "colNoProductivo_Euros"
        Me.colNoProductivo_Euros.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colNoProductivo_Euros.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colNoProductivo_Euros.Summary1"), resources.GetString("colNoProductivo_Euros.Summary2"))})
        '
        'colNoProductivoTendencia
        '
        Me.colNoProductivoTendencia.AppearanceCell.BackColor = CType(resources.GetObject("colNoProductivoTendencia.AppearanceCell.BackColor"), System.Drawing.Color)
        Me.colNoProductivoTendencia.AppearanceCell.Options.UseBackColor = True
        resources.ApplyResources(Me.colNoProductivoTendencia, "colNoProductivoTendencia")
        Me.colNoProductivoTendencia.DisplayFormat.FormatString = "0.00"
        Me.colNoProductivoTendencia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colNoProductivoTendencia.FieldName = "NoProductivo_Tendencia"
        Me.colNoProductivoTendencia.Name = "colNoProductivoTendencia"
        '
        'rgpDetalle
        '
        resources.ApplyResources(Me.rgpDetalle, "rgpDetalle")
        Me.rgpDetalle.Name = "rgpDetalle"
        Me.rgpDetalle.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("rgpDetalle.Properties.Items"), Object), resources.GetString("rgpDetalle.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("rgpDetalle.Properties.Items2"), Object), resources.GetString("rgpDetalle.Properties.Items3"))})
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
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
        '
        'cbtConsulta
        '
        resources.ApplyResources(Me.cbtConsulta, "cbtConsulta")
        Me.cbtConsulta.Appearance.Options.UseFont = True
        Me.cbtConsulta.Checked = True
        Me.cbtConsulta.Name = "cbtConsulta"
        Me.cbtConsulta.ToolTipController = Me.ToolTipController1
        '
        'btnVistaPrevia
        '
        resources.ApplyResources(Me.btnVistaPrevia, "btnVistaPrevia")
        Me.btnVistaPrevia.Name = "btnVistaPrevia"
        '
        'lblTituloChart
        '
        resources.ApplyResources(Me.lblTituloChart, "lblTituloChart")
        Me.lblTituloChart.Name = "lblTituloChart"
        '
        'sxfrTendenciaConsumos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTituloChart)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.cbtConsulta)
        Me.Controls.Add(Me.splitFondo)
        Me.Name = "sxfrTendenciaConsumos"
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFondo.ResumeLayout(False)
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgpDetalle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents splitFondo As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents grdConsumos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaAlertas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colFechaHora As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductivo_KWH As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rgpDetalle As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents cbtConsulta As DevExpress.XtraEditors.CheckButton
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents colNoProductivo_KWH As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colProductivo_Euros As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colProductivoTendencia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNoProductivo_Euros As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNoProductivoTendencia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblTituloChart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
