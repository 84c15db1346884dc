<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrEvolucionConsumo
    Inherits DevExpress.XtraEditors.XtraForm

    'Descartar substituciones de formulario para limpiar la lista de componentes.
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
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim LineSeriesView2 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrEvolucionConsumo))
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim XYDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Dim PointSeriesLabel2 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel()
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions()
        Me.splitFondo = New DevExpress.XtraEditors.SplitContainerControl()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblMes = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.grdConsumos = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEnergia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.rgpDetalle = New DevExpress.XtraEditors.RadioGroup()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.cbtConsulta = New DevExpress.XtraEditors.CheckButton()
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.chkMinimo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMaximo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMedia = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMostrar = New DevExpress.XtraEditors.LabelControl()
        Me.lblTituloChart = New DevExpress.XtraEditors.LabelControl()
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFondo.SuspendLayout()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XYDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Me.chkMinimo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMaximo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMedia.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.splitFondo.Panel1.Controls.Add(Me.fbMDI)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Text)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Caption)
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
        'ChartControl
        '
        Me.ChartControl.AppearanceNameSerializable = "In A Fog"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[True]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XYDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XYDiagram1.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XYDiagram1.AxisX.GridLines.Visible = True
        XYDiagram1.AxisX.GridSpacingAuto = False
        XYDiagram1.AxisX.Interlaced = True
        XYDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XYDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XYDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XYDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram1.AxisX.Range.SideMarginsEnabled = True
        XYDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XYDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XYDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XYDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XYDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XYDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XYDiagram1.AxisY.Range.SideMarginsEnabled = True
        XYDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        Me.ChartControl.Diagram = XYDiagram1
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Legend.Visible = False
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Grayscale"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointSeriesLabel1.Antialiasing = True
        resources.ApplyResources(PointSeriesLabel1, "PointSeriesLabel1")
        PointSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        PointOptions1.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointSeriesLabel1.PointOptions = PointOptions1
        PointSeriesLabel1.ResolveOverlappingMode = DevExpress.XtraCharts.ResolveOverlappingMode.JustifyAllAroundPoint
        Series1.Label = PointSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        PointOptions2.ValueNumericOptions.Precision = 3
        Series1.LegendPointOptions = PointOptions2
        resources.ApplyResources(Series1, "Series1")
        Series1.ShowInLegend = False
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
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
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
        Me.cmbMes.Properties.NullValuePrompt = resources.GetString("cmbMes.Properties.NullValuePrompt")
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
        Me.speAño.Properties.Mask.EditMask = resources.GetString("speAño.Properties.Mask.EditMask")
        Me.speAño.Properties.Mask.MaskType = CType(resources.GetObject("speAño.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speAño.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.speAño.Properties.NullValuePrompt = resources.GetString("speAño.Properties.NullValuePrompt")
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
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFechaHora, Me.colEnergia})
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
        Me.grvVistaAlertas.OptionsView.ColumnAutoWidth = False
        Me.grvVistaAlertas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAlertas.OptionsView.ShowFooter = True
        Me.grvVistaAlertas.OptionsView.ShowGroupPanel = False
        Me.grvVistaAlertas.OptionsView.ShowIndicator = False
        '
        'colFechaHora
        '
        resources.ApplyResources(Me.colFechaHora, "colFechaHora")
        Me.colFechaHora.DisplayFormat.FormatString = FMT_FECHA
        Me.colFechaHora.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFechaHora.FieldName = "Fecha"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.OptionsColumn.AllowMove = False
        Me.colFechaHora.OptionsColumn.FixedWidth = True
        '
        'colEnergia
        '
        resources.ApplyResources(Me.colEnergia, "colEnergia")
        Me.colEnergia.DisplayFormat.FormatString = "#,##0.00 €"
        Me.colEnergia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colEnergia.FieldName = "Consumo"
        Me.colEnergia.Name = "colEnergia"
        Me.colEnergia.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colEnergia.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colEnergia.Summary1"), resources.GetString("colEnergia.Summary2"))})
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
        'chkMinimo
        '
        resources.ApplyResources(Me.chkMinimo, "chkMinimo")
        Me.chkMinimo.Name = "chkMinimo"
        Me.chkMinimo.Properties.Appearance.Options.UseFont = True
        Me.chkMinimo.Properties.Caption = resources.GetString("chkMinimo.Properties.Caption")
        '
        'chkMaximo
        '
        resources.ApplyResources(Me.chkMaximo, "chkMaximo")
        Me.chkMaximo.Name = "chkMaximo"
        Me.chkMaximo.Properties.Appearance.Options.UseFont = True
        Me.chkMaximo.Properties.Caption = resources.GetString("chkMaximo.Properties.Caption")
        '
        'chkMedia
        '
        resources.ApplyResources(Me.chkMedia, "chkMedia")
        Me.chkMedia.Name = "chkMedia"
        Me.chkMedia.Properties.Appearance.Options.UseFont = True
        Me.chkMedia.Properties.Caption = resources.GetString("chkMedia.Properties.Caption")
        '
        'lblMostrar
        '
        resources.ApplyResources(Me.lblMostrar, "lblMostrar")
        Me.lblMostrar.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblMostrar.Name = "lblMostrar"
        '
        'lblTituloChart
        '
        resources.ApplyResources(Me.lblTituloChart, "lblTituloChart")
        Me.lblTituloChart.Name = "lblTituloChart"
        '
        'sxfrEvolucionConsumo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblTituloChart)
        Me.Controls.Add(Me.lblMostrar)
        Me.Controls.Add(Me.chkMinimo)
        Me.Controls.Add(Me.chkMaximo)
        Me.Controls.Add(Me.chkMedia)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.cbtConsulta)
        Me.Controls.Add(Me.splitFondo)
        Me.Name = "sxfrEvolucionConsumo"
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFondo.ResumeLayout(False)
        CType(XYDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Me.chkMinimo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMaximo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMedia.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents chkMinimo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMaximo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMedia As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblMostrar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTituloChart As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
