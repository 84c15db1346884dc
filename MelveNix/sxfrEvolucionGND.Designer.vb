<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrEvolucionGND
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrEvolucionGND))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView
        Dim PointSeriesLabel2 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim LineSeriesView2 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Me.splitFondo = New DevExpress.XtraEditors.SplitContainerControl
        Me.lblTitulo2Chart = New DevExpress.XtraEditors.LabelControl
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl
        Me.fbMDI = New CustomButtons.FadeButton
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl
        Me.lblAño = New DevExpress.XtraEditors.LabelControl
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit
        Me.lblMes = New DevExpress.XtraEditors.LabelControl
        Me.speAño = New DevExpress.XtraEditors.SpinEdit
        Me.grdConsumos = New DevExpress.XtraGrid.GridControl
        Me.grvVistaAlertas = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colEnergia = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colModelo = New DevExpress.XtraGrid.Columns.GridColumn
        Me.rgpDetalle = New DevExpress.XtraEditors.RadioGroup
        Me.btnAyuda = New CustomButtons.FadeButton
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.cbtConsulta = New DevExpress.XtraEditors.CheckButton
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton
        Me.lblTituloChart = New DevExpress.XtraEditors.LabelControl
        Me.chkPrueba = New DevExpress.XtraEditors.CheckEdit
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFondo.SuspendLayout()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rgpDetalle.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPrueba.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splitFondo
        '
        resources.ApplyResources(Me.splitFondo, "splitFondo")
        Me.splitFondo.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.splitFondo.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.splitFondo.Horizontal = False
        Me.splitFondo.Name = "splitFondo"
        '
        'splitFondo.Panel1
        '
        Me.splitFondo.Panel1.Controls.Add(Me.lblTitulo2Chart)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie1)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Text)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Caption)
        Me.splitFondo.Panel1.Controls.Add(Me.fbMDI)
        Me.splitFondo.Panel1.Controls.Add(Me.ChartControl)
        Me.splitFondo.Panel1.MinSize = 180
        resources.ApplyResources(Me.splitFondo.Panel1, "splitFondo.Panel1")
        '
        'splitFondo.Panel2
        '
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
        'lblTitulo2Chart
        '
        Me.lblTitulo2Chart.Appearance.Font = CType(resources.GetObject("lblTitulo2Chart.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblTitulo2Chart, "lblTitulo2Chart")
        Me.lblTitulo2Chart.Name = "lblTitulo2Chart"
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
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[True]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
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
        XyDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.ResolveOverlappingOptions.AllowRotate = CType(resources.GetObject("resource.AllowRotate"), Boolean)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl.Diagram = XyDiagram1
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointSeriesLabel1.Antialiasing = True
        resources.ApplyResources(PointSeriesLabel1, "PointSeriesLabel1")
        PointSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointSeriesLabel1.PointOptions = PointOptions1
        PointSeriesLabel1.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.HideOverlapped
        Series1.Label = PointSeriesLabel1
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointOptions2.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series1, "Series1")
        Series1.SynchronizePointOptions = False
        LineSeriesView1.Color = System.Drawing.Color.RoyalBlue
        LineSeriesView1.LineMarkerOptions.Size = 5
        Series1.View = LineSeriesView1
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        PointSeriesLabel2.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointOptions3.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        PointSeriesLabel2.PointOptions = PointOptions3
        Me.ChartControl.SeriesTemplate.Label = PointSeriesLabel2
        Me.ChartControl.SeriesTemplate.View = LineSeriesView2
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2})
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
        Me.speAño.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.speAño.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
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
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFechaHora, Me.colEnergia, Me.colModelo})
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
        'colEnergia
        '
        resources.ApplyResources(Me.colEnergia, "colEnergia")
        Me.colEnergia.DisplayFormat.FormatString = "#,##0.00 €"
        Me.colEnergia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colEnergia.FieldName = "GND"
        Me.colEnergia.Name = "colEnergia"
        Me.colEnergia.OptionsColumn.AllowSize = False
        Me.colEnergia.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colEnergia.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colEnergia.Summary1"), resources.GetString("colEnergia.Summary2"))})
        '
        'colModelo
        '
        resources.ApplyResources(Me.colModelo, "colModelo")
        Me.colModelo.FieldName = "Modelo"
        Me.colModelo.Name = "colModelo"
        '
        'rgpDetalle
        '
        resources.ApplyResources(Me.rgpDetalle, "rgpDetalle")
        Me.rgpDetalle.Name = "rgpDetalle"
        Me.rgpDetalle.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("rgpDetalle.Properties.Items"), resources.GetString("rgpDetalle.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("rgpDetalle.Properties.Items2"), resources.GetString("rgpDetalle.Properties.Items3"))})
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
        'chkPrueba
        '
        resources.ApplyResources(Me.chkPrueba, "chkPrueba")
        Me.chkPrueba.Name = "chkPrueba"
        Me.chkPrueba.Properties.Caption = resources.GetString("chkPrueba.Properties.Caption")
        '
        'sxfrEvolucionGND
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkPrueba)
        Me.Controls.Add(Me.lblTituloChart)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.cbtConsulta)
        Me.Controls.Add(Me.splitFondo)
        Me.Name = "sxfrEvolucionGND"
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFondo.ResumeLayout(False)
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LineSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rgpDetalle.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPrueba.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents colEnergia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents rgpDetalle As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents cbtConsulta As DevExpress.XtraEditors.CheckButton
    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl
    Friend WithEvents colModelo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblTituloChart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkPrueba As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblTitulo2Chart As DevExpress.XtraEditors.LabelControl
End Class
