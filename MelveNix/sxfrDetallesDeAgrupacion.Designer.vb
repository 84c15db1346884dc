Partial Class sxfrDetallesDeAgrupacion
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView2 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel3 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions3 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView3 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions2 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RangeBarSeriesLabel4 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions4 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView4 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrDetallesDeAgrupacion))
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.RepositoryItemCheckEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ribTarifas = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.grpModelo = New DevExpress.XtraEditors.GroupControl()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.sbdMOD_Volver = New DevExpress.XtraEditors.SimpleButton()
        Me.lblMOD_D_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtMOD_Descripcion = New DevExpress.XtraEditors.TextEdit()
        Me.lblMOD_S_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblMOD_Descripcion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblMOD_V_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_L = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_J_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_M = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_X_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_X = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_M_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_J = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_L_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_V = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_Hasta_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.chkMOD_S = New DevExpress.XtraEditors.CheckEdit()
        Me.txtMOD_Hasta = New DevExpress.XtraEditors.TextEdit()
        Me.chkMOD_D = New DevExpress.XtraEditors.CheckEdit()
        Me.lblMOD_Desde_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtMOD_Desde = New DevExpress.XtraEditors.TextEdit()
        Me.grpTarifas = New DevExpress.XtraEditors.GroupControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblListaAños = New DevExpress.XtraEditors.LabelControl()
        Me.cmbListaAños = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblTAR_Periodos_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblTAR_Festivos_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grdTAR_Periodos = New DevExpress.XtraGrid.GridControl()
        Me.grvTAR_Periodos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTAR_PER_IDRango_Periodo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_PER_Nombre = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_PER_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_PER_Precio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblTAR_Fechas_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblTAR_Tarifas_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lbcTAR_Festivos = New DevExpress.XtraEditors.ListBoxControl()
        Me.grdTarifas = New DevExpress.XtraGrid.GridControl()
        Me.grvTarifas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colTAR_IDTarifa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_NombreTarifa = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTAR_Zona = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.sbtTAR_Volver = New DevExpress.XtraEditors.SimpleButton()
        Me.txtTAR_Dispositivo = New DevExpress.XtraEditors.TextEdit()
        Me.lblTAR_Dispositivo_Suma = New DevExpress.XtraEditors.LabelControl()
        Me.chkTAR_Suma = New DevExpress.XtraEditors.CheckEdit()
        Me.lblTAR_Suma_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grdTAR_Rangos = New DevExpress.XtraGrid.GridControl()
        Me.grvTAR_Rangos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grdRNG_IDRango = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_Descripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_L = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_M = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_X = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_J = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_V = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_S = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_D = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdRNG_Festivos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.lblTitle = New DevExpress.XtraEditors.LabelControl()
        Me.grdDispositivos = New DevExpress.XtraGrid.GridControl()
        Me.grvDatos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDDispositivo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSuma = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTarifas = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ribTAR_Ver = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.lblDispositivos = New DevExpress.XtraEditors.LabelControl()
        Me.sbtCargarModelo = New DevExpress.XtraEditors.SimpleButton()
        Me.lblModelos = New DevExpress.XtraEditors.LabelControl()
        Me.grdModelos = New DevExpress.XtraGrid.GridControl()
        Me.grvModelos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colMOD_IDModelo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_IDNivel_Por_Defecto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_Productivo_Por_Defecto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_Activo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colMOD_Descripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_Hasta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_L = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_M = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_X = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_J = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_V = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_S = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_D = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMOD_VerModelo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ribModelo = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.lbcExcepciones = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblDiasExcepcion = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpModelo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpModelo.SuspendLayout()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMOD_Descripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_L.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_M.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_X.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_J.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_V.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_S.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMOD_Hasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMOD_D.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMOD_Desde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTarifas.SuspendLayout()
        CType(Me.cmbListaAños.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTAR_Periodos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTAR_Periodos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcTAR_Festivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTAR_Dispositivo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTAR_Suma.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribTAR_Ver, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdModelos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvModelos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribModelo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcExcepciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RepositoryItemCheckEdit2
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit2, "RepositoryItemCheckEdit2")
        Me.RepositoryItemCheckEdit2.Name = "RepositoryItemCheckEdit2"
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'ribTarifas
        '
        resources.ApplyResources(Me.ribTarifas, "ribTarifas")
        Me.ribTarifas.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ribTarifas.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("ribTarifas.Buttons1"), CType(resources.GetObject("ribTarifas.Buttons2"), Integer), CType(resources.GetObject("ribTarifas.Buttons3"), Boolean), CType(resources.GetObject("ribTarifas.Buttons4"), Boolean), CType(resources.GetObject("ribTarifas.Buttons5"), Boolean), CType(resources.GetObject("ribTarifas.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("ribTarifas.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("ribTarifas.Buttons8"), CType(resources.GetObject("ribTarifas.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("ribTarifas.Buttons10"), Boolean))})
        Me.ribTarifas.Name = "ribTarifas"
        Me.ribTarifas.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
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
        'grpModelo
        '
        resources.ApplyResources(Me.grpModelo, "grpModelo")
        Me.grpModelo.Controls.Add(Me.ChartControl)
        Me.grpModelo.Controls.Add(Me.sbdMOD_Volver)
        Me.grpModelo.Controls.Add(Me.lblMOD_D_Caption)
        Me.grpModelo.Controls.Add(Me.txtMOD_Descripcion)
        Me.grpModelo.Controls.Add(Me.lblMOD_S_Caption)
        Me.grpModelo.Controls.Add(Me.lblMOD_Descripcion_Caption)
        Me.grpModelo.Controls.Add(Me.lblMOD_V_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_L)
        Me.grpModelo.Controls.Add(Me.lblMOD_J_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_M)
        Me.grpModelo.Controls.Add(Me.lblMOD_X_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_X)
        Me.grpModelo.Controls.Add(Me.lblMOD_M_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_J)
        Me.grpModelo.Controls.Add(Me.lblMOD_L_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_V)
        Me.grpModelo.Controls.Add(Me.lblMOD_Hasta_Caption)
        Me.grpModelo.Controls.Add(Me.chkMOD_S)
        Me.grpModelo.Controls.Add(Me.txtMOD_Hasta)
        Me.grpModelo.Controls.Add(Me.chkMOD_D)
        Me.grpModelo.Controls.Add(Me.lblMOD_Desde_Caption)
        Me.grpModelo.Controls.Add(Me.txtMOD_Desde)
        Me.grpModelo.Name = "grpModelo"
        '
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.AppearanceNameSerializable = "Light"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        'XyDiagram1
        '
        XyDiagram1.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XyDiagram1.AxisX.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisX.GridSpacing = 60.0R
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.InterlacedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.Options = RectangleGradientFillOptions1
        XyDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.DimGray
        XyDiagram1.AxisX.Range.Auto = False
        XyDiagram1.AxisX.Range.MaxValueInternal = -1030809.0R
        XyDiagram1.AxisX.Range.MinValueInternal = -1032254.0R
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
        XyDiagram1.AxisY.Title.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Title.Visible = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.BackColor = System.Drawing.Color.WhiteSmoke
        XyDiagram1.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Origin"
        'Series1
        '
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions1
        Series1.Label = RangeBarSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series1, "Series1")
        Series1.ShowInLegend = False
        OverlappedRangeBarSeriesView1.BarWidth = 15.0R
        OverlappedRangeBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(205, Byte), Integer))
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series1.View = OverlappedRangeBarSeriesView1
        'Series2
        '
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions2
        Series2.Label = RangeBarSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series2, "Series2")
        Series2.ShowInLegend = False
        OverlappedRangeBarSeriesView2.BarWidth = 15.0R
        OverlappedRangeBarSeriesView2.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView2.Color = System.Drawing.Color.Transparent
        OverlappedRangeBarSeriesView2.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series2.View = OverlappedRangeBarSeriesView2
        'Series3
        '
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        RangeBarSeriesLabel3.PointOptions = RangeBarPointOptions3
        Series3.Label = RangeBarSeriesLabel3
        Series3.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series3, "Series3")
        Series3.ShowInLegend = False
        OverlappedRangeBarSeriesView3.BarWidth = 15.0R
        OverlappedRangeBarSeriesView3.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView3.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView3.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions2.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions2.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView3.FillStyle.Options = RectangleGradientFillOptions2
        Series3.View = OverlappedRangeBarSeriesView3
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        RangeBarPointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarPointOptions4.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarSeriesLabel4.PointOptions = RangeBarPointOptions4
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel4
        OverlappedRangeBarSeriesView4.Transparency = CType(135, Byte)
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView4
        Me.ChartControl.SideBySideBarDistanceFixed = 0
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.RoyalBlue
        ChartTitle1.Visible = False
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.TextColor = System.Drawing.Color.RoyalBlue
        ChartTitle2.Visible = False
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.Text = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3})
        '
        'sbdMOD_Volver
        '
        resources.ApplyResources(Me.sbdMOD_Volver, "sbdMOD_Volver")
        Me.sbdMOD_Volver.Name = "sbdMOD_Volver"
        '
        'lblMOD_D_Caption
        '
        resources.ApplyResources(Me.lblMOD_D_Caption, "lblMOD_D_Caption")
        Me.lblMOD_D_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_D_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_D_Caption.Name = "lblMOD_D_Caption"
        '
        'txtMOD_Descripcion
        '
        resources.ApplyResources(Me.txtMOD_Descripcion, "txtMOD_Descripcion")
        Me.txtMOD_Descripcion.Name = "txtMOD_Descripcion"
        Me.txtMOD_Descripcion.Properties.Appearance.BackColor = CType(resources.GetObject("txtMOD_Descripcion.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtMOD_Descripcion.Properties.Appearance.Options.UseBackColor = True
        Me.txtMOD_Descripcion.Properties.ReadOnly = True
        '
        'lblMOD_S_Caption
        '
        resources.ApplyResources(Me.lblMOD_S_Caption, "lblMOD_S_Caption")
        Me.lblMOD_S_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_S_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_S_Caption.Name = "lblMOD_S_Caption"
        '
        'lblMOD_Descripcion_Caption
        '
        Me.lblMOD_Descripcion_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_Descripcion_Caption.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblMOD_Descripcion_Caption, "lblMOD_Descripcion_Caption")
        Me.lblMOD_Descripcion_Caption.Name = "lblMOD_Descripcion_Caption"
        '
        'lblMOD_V_Caption
        '
        resources.ApplyResources(Me.lblMOD_V_Caption, "lblMOD_V_Caption")
        Me.lblMOD_V_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_V_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_V_Caption.Name = "lblMOD_V_Caption"
        '
        'chkMOD_L
        '
        resources.ApplyResources(Me.chkMOD_L, "chkMOD_L")
        Me.chkMOD_L.Name = "chkMOD_L"
        Me.chkMOD_L.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_L.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_L.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_L.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_L.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_L.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_L.Properties.ReadOnly = True
        '
        'lblMOD_J_Caption
        '
        resources.ApplyResources(Me.lblMOD_J_Caption, "lblMOD_J_Caption")
        Me.lblMOD_J_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_J_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_J_Caption.Name = "lblMOD_J_Caption"
        '
        'chkMOD_M
        '
        resources.ApplyResources(Me.chkMOD_M, "chkMOD_M")
        Me.chkMOD_M.Name = "chkMOD_M"
        Me.chkMOD_M.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_M.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_M.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_M.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_M.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_M.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_M.Properties.ReadOnly = True
        '
        'lblMOD_X_Caption
        '
        resources.ApplyResources(Me.lblMOD_X_Caption, "lblMOD_X_Caption")
        Me.lblMOD_X_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_X_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_X_Caption.Name = "lblMOD_X_Caption"
        '
        'chkMOD_X
        '
        resources.ApplyResources(Me.chkMOD_X, "chkMOD_X")
        Me.chkMOD_X.Name = "chkMOD_X"
        Me.chkMOD_X.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_X.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_X.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_X.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_X.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_X.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_X.Properties.ReadOnly = True
        '
        'lblMOD_M_Caption
        '
        resources.ApplyResources(Me.lblMOD_M_Caption, "lblMOD_M_Caption")
        Me.lblMOD_M_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_M_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_M_Caption.Name = "lblMOD_M_Caption"
        '
        'chkMOD_J
        '
        resources.ApplyResources(Me.chkMOD_J, "chkMOD_J")
        Me.chkMOD_J.Name = "chkMOD_J"
        Me.chkMOD_J.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_J.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_J.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_J.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_J.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_J.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_J.Properties.ReadOnly = True
        '
        'lblMOD_L_Caption
        '
        resources.ApplyResources(Me.lblMOD_L_Caption, "lblMOD_L_Caption")
        Me.lblMOD_L_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_L_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_L_Caption.Name = "lblMOD_L_Caption"
        '
        'chkMOD_V
        '
        resources.ApplyResources(Me.chkMOD_V, "chkMOD_V")
        Me.chkMOD_V.Name = "chkMOD_V"
        Me.chkMOD_V.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_V.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_V.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_V.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_V.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_V.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_V.Properties.ReadOnly = True
        '
        'lblMOD_Hasta_Caption
        '
        resources.ApplyResources(Me.lblMOD_Hasta_Caption, "lblMOD_Hasta_Caption")
        Me.lblMOD_Hasta_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_Hasta_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_Hasta_Caption.Name = "lblMOD_Hasta_Caption"
        '
        'chkMOD_S
        '
        resources.ApplyResources(Me.chkMOD_S, "chkMOD_S")
        Me.chkMOD_S.Name = "chkMOD_S"
        Me.chkMOD_S.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_S.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_S.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_S.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_S.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_S.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_S.Properties.ReadOnly = True
        '
        'txtMOD_Hasta
        '
        resources.ApplyResources(Me.txtMOD_Hasta, "txtMOD_Hasta")
        Me.txtMOD_Hasta.Name = "txtMOD_Hasta"
        Me.txtMOD_Hasta.Properties.Appearance.BackColor = CType(resources.GetObject("txtMOD_Hasta.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtMOD_Hasta.Properties.Appearance.Options.UseBackColor = True
        Me.txtMOD_Hasta.Properties.ReadOnly = True
        '
        'chkMOD_D
        '
        resources.ApplyResources(Me.chkMOD_D, "chkMOD_D")
        Me.chkMOD_D.Name = "chkMOD_D"
        Me.chkMOD_D.Properties.Appearance.BackColor = CType(resources.GetObject("chkMOD_D.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkMOD_D.Properties.Appearance.Options.UseBackColor = True
        Me.chkMOD_D.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMOD_D.Properties.GlyphAlignment = CType(resources.GetObject("chkMOD_D.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkMOD_D.Properties.ReadOnly = True
        '
        'lblMOD_Desde_Caption
        '
        resources.ApplyResources(Me.lblMOD_Desde_Caption, "lblMOD_Desde_Caption")
        Me.lblMOD_Desde_Caption.Appearance.Font = CType(resources.GetObject("lblMOD_Desde_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblMOD_Desde_Caption.Name = "lblMOD_Desde_Caption"
        '
        'txtMOD_Desde
        '
        resources.ApplyResources(Me.txtMOD_Desde, "txtMOD_Desde")
        Me.txtMOD_Desde.Name = "txtMOD_Desde"
        Me.txtMOD_Desde.Properties.Appearance.BackColor = CType(resources.GetObject("txtMOD_Desde.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtMOD_Desde.Properties.Appearance.Options.UseBackColor = True
        Me.txtMOD_Desde.Properties.ReadOnly = True
        '
        'grpTarifas
        '
        resources.ApplyResources(Me.grpTarifas, "grpTarifas")
        Me.grpTarifas.Controls.Add(Me.lblAyuda_Text)
        Me.grpTarifas.Controls.Add(Me.lblAyuda_Caption)
        Me.grpTarifas.Controls.Add(Me.lblListaAños)
        Me.grpTarifas.Controls.Add(Me.cmbListaAños)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Periodos_Caption)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Festivos_Caption)
        Me.grpTarifas.Controls.Add(Me.grdTAR_Periodos)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Fechas_Caption)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Tarifas_Caption)
        Me.grpTarifas.Controls.Add(Me.lbcTAR_Festivos)
        Me.grpTarifas.Controls.Add(Me.grdTarifas)
        Me.grpTarifas.Controls.Add(Me.sbtTAR_Volver)
        Me.grpTarifas.Controls.Add(Me.txtTAR_Dispositivo)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Dispositivo_Suma)
        Me.grpTarifas.Controls.Add(Me.chkTAR_Suma)
        Me.grpTarifas.Controls.Add(Me.lblTAR_Suma_Caption)
        Me.grpTarifas.Controls.Add(Me.grdTAR_Rangos)
        Me.grpTarifas.Name = "grpTarifas"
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
        'lblListaAños
        '
        resources.ApplyResources(Me.lblListaAños, "lblListaAños")
        Me.lblListaAños.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblListaAños.Name = "lblListaAños"
        '
        'cmbListaAños
        '
        resources.ApplyResources(Me.cmbListaAños, "cmbListaAños")
        Me.cmbListaAños.Name = "cmbListaAños"
        Me.cmbListaAños.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbListaAños.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbListaAños.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'lblTAR_Periodos_Caption
        '
        resources.ApplyResources(Me.lblTAR_Periodos_Caption, "lblTAR_Periodos_Caption")
        Me.lblTAR_Periodos_Caption.Appearance.Font = CType(resources.GetObject("lblTAR_Periodos_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblTAR_Periodos_Caption.Appearance.ForeColor = CType(resources.GetObject("lblTAR_Periodos_Caption.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblTAR_Periodos_Caption.Name = "lblTAR_Periodos_Caption"
        '
        'lblTAR_Festivos_Caption
        '
        resources.ApplyResources(Me.lblTAR_Festivos_Caption, "lblTAR_Festivos_Caption")
        Me.lblTAR_Festivos_Caption.Appearance.Font = CType(resources.GetObject("lblTAR_Festivos_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblTAR_Festivos_Caption.Appearance.ForeColor = CType(resources.GetObject("lblTAR_Festivos_Caption.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblTAR_Festivos_Caption.Name = "lblTAR_Festivos_Caption"
        '
        'grdTAR_Periodos
        '
        resources.ApplyResources(Me.grdTAR_Periodos, "grdTAR_Periodos")
        Me.grdTAR_Periodos.MainView = Me.grvTAR_Periodos
        Me.grdTAR_Periodos.Name = "grdTAR_Periodos"
        Me.grdTAR_Periodos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTAR_Periodos})
        '
        'grvTAR_Periodos
        '
        Me.grvTAR_Periodos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTAR_PER_IDRango_Periodo, Me.colTAR_PER_Nombre, Me.colTAR_PER_Desde, Me.colTAR_PER_Precio})
        Me.grvTAR_Periodos.GridControl = Me.grdTAR_Periodos
        Me.grvTAR_Periodos.Name = "grvTAR_Periodos"
        Me.grvTAR_Periodos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Periodos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Periodos.OptionsCustomization.AllowColumnMoving = False
        Me.grvTAR_Periodos.OptionsCustomization.AllowColumnResizing = False
        Me.grvTAR_Periodos.OptionsCustomization.AllowFilter = False
        Me.grvTAR_Periodos.OptionsCustomization.AllowGroup = False
        Me.grvTAR_Periodos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTAR_Periodos.OptionsCustomization.AllowSort = False
        Me.grvTAR_Periodos.OptionsHint.ShowColumnHeaderHints = False
        Me.grvTAR_Periodos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTAR_Periodos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTAR_Periodos.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvTAR_Periodos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTAR_Periodos.OptionsView.ShowGroupPanel = False
        '
        'colTAR_PER_IDRango_Periodo
        '
        resources.ApplyResources(Me.colTAR_PER_IDRango_Periodo, "colTAR_PER_IDRango_Periodo")
        Me.colTAR_PER_IDRango_Periodo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTAR_PER_IDRango_Periodo.FieldName = "IDRango_Periodo"
        Me.colTAR_PER_IDRango_Periodo.Name = "colTAR_PER_IDRango_Periodo"
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowEdit = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowFocus = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowIncrementalSearch = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowMove = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowShowHide = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowSize = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.FixedWidth = True
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ReadOnly = True
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ShowCaption = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ShowInCustomizationForm = False
        Me.colTAR_PER_IDRango_Periodo.OptionsColumn.TabStop = False
        '
        'colTAR_PER_Nombre
        '
        resources.ApplyResources(Me.colTAR_PER_Nombre, "colTAR_PER_Nombre")
        Me.colTAR_PER_Nombre.FieldName = "NombrePeriodo"
        Me.colTAR_PER_Nombre.Name = "colTAR_PER_Nombre"
        Me.colTAR_PER_Nombre.OptionsColumn.AllowEdit = False
        Me.colTAR_PER_Nombre.OptionsColumn.AllowFocus = False
        Me.colTAR_PER_Nombre.OptionsColumn.ReadOnly = True
        '
        'colTAR_PER_Desde
        '
        resources.ApplyResources(Me.colTAR_PER_Desde, "colTAR_PER_Desde")
        Me.colTAR_PER_Desde.DisplayFormat.FormatString = "HH:mm"
        Me.colTAR_PER_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colTAR_PER_Desde.FieldName = "HoraDesde"
        Me.colTAR_PER_Desde.Name = "colTAR_PER_Desde"
        Me.colTAR_PER_Desde.OptionsColumn.AllowFocus = False
        Me.colTAR_PER_Desde.OptionsColumn.FixedWidth = True
        Me.colTAR_PER_Desde.OptionsColumn.ReadOnly = True
        '
        'colTAR_PER_Precio
        '
        resources.ApplyResources(Me.colTAR_PER_Precio, "colTAR_PER_Precio")
        Me.colTAR_PER_Precio.FieldName = "Precio"
        Me.colTAR_PER_Precio.Name = "colTAR_PER_Precio"
        Me.colTAR_PER_Precio.OptionsColumn.AllowFocus = False
        Me.colTAR_PER_Precio.OptionsColumn.FixedWidth = True
        Me.colTAR_PER_Precio.OptionsColumn.ReadOnly = True
        '
        'lblTAR_Fechas_Caption
        '
        Me.lblTAR_Fechas_Caption.Appearance.Font = CType(resources.GetObject("lblTAR_Fechas_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblTAR_Fechas_Caption.Appearance.ForeColor = CType(resources.GetObject("lblTAR_Fechas_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTAR_Fechas_Caption, "lblTAR_Fechas_Caption")
        Me.lblTAR_Fechas_Caption.Name = "lblTAR_Fechas_Caption"
        '
        'lblTAR_Tarifas_Caption
        '
        Me.lblTAR_Tarifas_Caption.Appearance.Font = CType(resources.GetObject("lblTAR_Tarifas_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblTAR_Tarifas_Caption.Appearance.ForeColor = CType(resources.GetObject("lblTAR_Tarifas_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTAR_Tarifas_Caption, "lblTAR_Tarifas_Caption")
        Me.lblTAR_Tarifas_Caption.Name = "lblTAR_Tarifas_Caption"
        '
        'lbcTAR_Festivos
        '
        resources.ApplyResources(Me.lbcTAR_Festivos, "lbcTAR_Festivos")
        Me.lbcTAR_Festivos.ColumnWidth = 80
        Me.lbcTAR_Festivos.DisplayMember = "FechaAMostrar"
        Me.lbcTAR_Festivos.MultiColumn = True
        Me.lbcTAR_Festivos.Name = "lbcTAR_Festivos"
        Me.lbcTAR_Festivos.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lbcTAR_Festivos.ValueMember = "FechaFestivo"
        '
        'grdTarifas
        '
        resources.ApplyResources(Me.grdTarifas, "grdTarifas")
        Me.grdTarifas.MainView = Me.grvTarifas
        Me.grdTarifas.Name = "grdTarifas"
        Me.grdTarifas.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.grdTarifas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTarifas})
        '
        'grvTarifas
        '
        Me.grvTarifas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTAR_IDTarifa, Me.colTAR_Desde, Me.colTAR_NombreTarifa, Me.colTAR_Zona})
        Me.grvTarifas.GridControl = Me.grdTarifas
        Me.grvTarifas.Name = "grvTarifas"
        Me.grvTarifas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTarifas.OptionsCustomization.AllowColumnResizing = False
        Me.grvTarifas.OptionsCustomization.AllowFilter = False
        Me.grvTarifas.OptionsCustomization.AllowGroup = False
        Me.grvTarifas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTarifas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTarifas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTarifas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTarifas.OptionsView.ShowGroupPanel = False
        '
        'colTAR_IDTarifa
        '
        resources.ApplyResources(Me.colTAR_IDTarifa, "colTAR_IDTarifa")
        Me.colTAR_IDTarifa.FieldName = "IDTarifa"
        Me.colTAR_IDTarifa.Name = "colTAR_IDTarifa"
        '
        'colTAR_Desde
        '
        resources.ApplyResources(Me.colTAR_Desde, "colTAR_Desde")
        Me.colTAR_Desde.DisplayFormat.FormatString = "d"
        Me.colTAR_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colTAR_Desde.FieldName = "Fecha_Desde"
        Me.colTAR_Desde.Name = "colTAR_Desde"
        Me.colTAR_Desde.OptionsColumn.AllowEdit = False
        Me.colTAR_Desde.OptionsColumn.AllowFocus = False
        Me.colTAR_Desde.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_Desde.OptionsColumn.AllowIncrementalSearch = False
        Me.colTAR_Desde.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_Desde.OptionsColumn.AllowMove = False
        Me.colTAR_Desde.OptionsColumn.AllowShowHide = False
        Me.colTAR_Desde.OptionsColumn.AllowSize = False
        Me.colTAR_Desde.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTAR_Desde.OptionsColumn.FixedWidth = True
        Me.colTAR_Desde.OptionsColumn.ReadOnly = True
        Me.colTAR_Desde.OptionsColumn.ShowInCustomizationForm = False
        Me.colTAR_Desde.OptionsColumn.TabStop = False
        '
        'colTAR_NombreTarifa
        '
        resources.ApplyResources(Me.colTAR_NombreTarifa, "colTAR_NombreTarifa")
        Me.colTAR_NombreTarifa.FieldName = "NombreTarifa"
        Me.colTAR_NombreTarifa.Name = "colTAR_NombreTarifa"
        Me.colTAR_NombreTarifa.OptionsColumn.AllowEdit = False
        Me.colTAR_NombreTarifa.OptionsColumn.AllowFocus = False
        Me.colTAR_NombreTarifa.OptionsColumn.ReadOnly = True
        '
        'colTAR_Zona
        '
        resources.ApplyResources(Me.colTAR_Zona, "colTAR_Zona")
        Me.colTAR_Zona.FieldName = "Zona"
        Me.colTAR_Zona.Name = "colTAR_Zona"
        '
        'RepositoryItemButtonEdit1
        '
        resources.ApplyResources(Me.RepositoryItemButtonEdit1, "RepositoryItemButtonEdit1")
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("RepositoryItemButtonEdit1.Buttons1"), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons2"), Integer), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons3"), Boolean), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons4"), Boolean), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons5"), Boolean), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject14, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("RepositoryItemButtonEdit1.Buttons8"), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("RepositoryItemButtonEdit1.Buttons10"), Boolean))})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'sbtTAR_Volver
        '
        resources.ApplyResources(Me.sbtTAR_Volver, "sbtTAR_Volver")
        Me.sbtTAR_Volver.Name = "sbtTAR_Volver"
        '
        'txtTAR_Dispositivo
        '
        resources.ApplyResources(Me.txtTAR_Dispositivo, "txtTAR_Dispositivo")
        Me.txtTAR_Dispositivo.Name = "txtTAR_Dispositivo"
        Me.txtTAR_Dispositivo.Properties.Appearance.BackColor = CType(resources.GetObject("txtTAR_Dispositivo.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtTAR_Dispositivo.Properties.Appearance.Options.UseBackColor = True
        Me.txtTAR_Dispositivo.Properties.ReadOnly = True
        '
        'lblTAR_Dispositivo_Suma
        '
        Me.lblTAR_Dispositivo_Suma.Appearance.Font = CType(resources.GetObject("lblTAR_Dispositivo_Suma.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblTAR_Dispositivo_Suma, "lblTAR_Dispositivo_Suma")
        Me.lblTAR_Dispositivo_Suma.Name = "lblTAR_Dispositivo_Suma"
        '
        'chkTAR_Suma
        '
        resources.ApplyResources(Me.chkTAR_Suma, "chkTAR_Suma")
        Me.chkTAR_Suma.Name = "chkTAR_Suma"
        Me.chkTAR_Suma.Properties.Appearance.BackColor = CType(resources.GetObject("chkTAR_Suma.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.chkTAR_Suma.Properties.Appearance.Options.UseBackColor = True
        Me.chkTAR_Suma.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkTAR_Suma.Properties.GlyphAlignment = CType(resources.GetObject("chkTAR_Suma.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        Me.chkTAR_Suma.Properties.ReadOnly = True
        '
        'lblTAR_Suma_Caption
        '
        resources.ApplyResources(Me.lblTAR_Suma_Caption, "lblTAR_Suma_Caption")
        Me.lblTAR_Suma_Caption.Appearance.Font = CType(resources.GetObject("lblTAR_Suma_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblTAR_Suma_Caption.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblTAR_Suma_Caption.Name = "lblTAR_Suma_Caption"
        '
        'grdTAR_Rangos
        '
        resources.ApplyResources(Me.grdTAR_Rangos, "grdTAR_Rangos")
        Me.grdTAR_Rangos.MainView = Me.grvTAR_Rangos
        Me.grdTAR_Rangos.Name = "grdTAR_Rangos"
        Me.grdTAR_Rangos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTAR_Rangos})
        '
        'grvTAR_Rangos
        '
        Me.grvTAR_Rangos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.grdRNG_IDRango, Me.grdRNG_Descripcion, Me.grdRNG_Desde, Me.grdRNG_L, Me.grdRNG_M, Me.grdRNG_X, Me.grdRNG_J, Me.grdRNG_V, Me.grdRNG_S, Me.grdRNG_D, Me.grdRNG_Festivos})
        Me.grvTAR_Rangos.GridControl = Me.grdTAR_Rangos
        Me.grvTAR_Rangos.Name = "grvTAR_Rangos"
        Me.grvTAR_Rangos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Rangos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTAR_Rangos.OptionsCustomization.AllowColumnMoving = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowColumnResizing = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowFilter = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowGroup = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTAR_Rangos.OptionsCustomization.AllowSort = False
        Me.grvTAR_Rangos.OptionsHint.ShowColumnHeaderHints = False
        Me.grvTAR_Rangos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTAR_Rangos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTAR_Rangos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTAR_Rangos.OptionsView.ShowGroupPanel = False
        '
        'grdRNG_IDRango
        '
        resources.ApplyResources(Me.grdRNG_IDRango, "grdRNG_IDRango")
        Me.grdRNG_IDRango.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.grdRNG_IDRango.FieldName = "IDRango"
        Me.grdRNG_IDRango.Name = "grdRNG_IDRango"
        Me.grdRNG_IDRango.OptionsColumn.AllowEdit = False
        Me.grdRNG_IDRango.OptionsColumn.AllowFocus = False
        Me.grdRNG_IDRango.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdRNG_IDRango.OptionsColumn.AllowIncrementalSearch = False
        Me.grdRNG_IDRango.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdRNG_IDRango.OptionsColumn.AllowMove = False
        Me.grdRNG_IDRango.OptionsColumn.AllowShowHide = False
        Me.grdRNG_IDRango.OptionsColumn.AllowSize = False
        Me.grdRNG_IDRango.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.grdRNG_IDRango.OptionsColumn.FixedWidth = True
        Me.grdRNG_IDRango.OptionsColumn.ReadOnly = True
        Me.grdRNG_IDRango.OptionsColumn.ShowCaption = False
        Me.grdRNG_IDRango.OptionsColumn.ShowInCustomizationForm = False
        Me.grdRNG_IDRango.OptionsColumn.TabStop = False
        '
        'grdRNG_Descripcion
        '
        resources.ApplyResources(Me.grdRNG_Descripcion, "grdRNG_Descripcion")
        Me.grdRNG_Descripcion.FieldName = "NombreRango"
        Me.grdRNG_Descripcion.Name = "grdRNG_Descripcion"
        Me.grdRNG_Descripcion.OptionsColumn.AllowEdit = False
        Me.grdRNG_Descripcion.OptionsColumn.AllowFocus = False
        Me.grdRNG_Descripcion.OptionsColumn.ReadOnly = True
        '
        'grdRNG_Desde
        '
        resources.ApplyResources(Me.grdRNG_Desde, "grdRNG_Desde")
        Me.grdRNG_Desde.FieldName = "Desde"
        Me.grdRNG_Desde.Name = "grdRNG_Desde"
        Me.grdRNG_Desde.OptionsColumn.AllowFocus = False
        Me.grdRNG_Desde.OptionsColumn.FixedWidth = True
        Me.grdRNG_Desde.OptionsColumn.ReadOnly = True
        '
        'grdRNG_L
        '
        Me.grdRNG_L.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_L.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_L, "grdRNG_L")
        Me.grdRNG_L.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_L.FieldName = "L"
        Me.grdRNG_L.Name = "grdRNG_L"
        Me.grdRNG_L.OptionsColumn.AllowEdit = False
        Me.grdRNG_L.OptionsColumn.AllowFocus = False
        Me.grdRNG_L.OptionsColumn.AllowSize = False
        Me.grdRNG_L.OptionsColumn.FixedWidth = True
        Me.grdRNG_L.OptionsColumn.ReadOnly = True
        '
        'grdRNG_M
        '
        Me.grdRNG_M.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_M.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_M, "grdRNG_M")
        Me.grdRNG_M.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_M.FieldName = "M"
        Me.grdRNG_M.Name = "grdRNG_M"
        Me.grdRNG_M.OptionsColumn.AllowFocus = False
        Me.grdRNG_M.OptionsColumn.FixedWidth = True
        Me.grdRNG_M.OptionsColumn.ReadOnly = True
        '
        'grdRNG_X
        '
        Me.grdRNG_X.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_X.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_X, "grdRNG_X")
        Me.grdRNG_X.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_X.FieldName = "X"
        Me.grdRNG_X.Name = "grdRNG_X"
        Me.grdRNG_X.OptionsColumn.AllowFocus = False
        Me.grdRNG_X.OptionsColumn.FixedWidth = True
        Me.grdRNG_X.OptionsColumn.ReadOnly = True
        '
        'grdRNG_J
        '
        Me.grdRNG_J.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_J.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_J, "grdRNG_J")
        Me.grdRNG_J.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_J.FieldName = "J"
        Me.grdRNG_J.Name = "grdRNG_J"
        Me.grdRNG_J.OptionsColumn.AllowFocus = False
        Me.grdRNG_J.OptionsColumn.FixedWidth = True
        Me.grdRNG_J.OptionsColumn.ReadOnly = True
        '
        'grdRNG_V
        '
        Me.grdRNG_V.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_V.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_V, "grdRNG_V")
        Me.grdRNG_V.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_V.FieldName = "V"
        Me.grdRNG_V.Name = "grdRNG_V"
        Me.grdRNG_V.OptionsColumn.AllowFocus = False
        Me.grdRNG_V.OptionsColumn.FixedWidth = True
        Me.grdRNG_V.OptionsColumn.ReadOnly = True
        '
        'grdRNG_S
        '
        Me.grdRNG_S.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_S.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_S, "grdRNG_S")
        Me.grdRNG_S.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_S.FieldName = "S"
        Me.grdRNG_S.Name = "grdRNG_S"
        Me.grdRNG_S.OptionsColumn.AllowFocus = False
        Me.grdRNG_S.OptionsColumn.FixedWidth = True
        Me.grdRNG_S.OptionsColumn.ReadOnly = True
        '
        'grdRNG_D
        '
        Me.grdRNG_D.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_D.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_D, "grdRNG_D")
        Me.grdRNG_D.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_D.FieldName = "D"
        Me.grdRNG_D.Name = "grdRNG_D"
        Me.grdRNG_D.OptionsColumn.AllowFocus = False
        Me.grdRNG_D.OptionsColumn.FixedWidth = True
        Me.grdRNG_D.OptionsColumn.ReadOnly = True
        '
        'grdRNG_Festivos
        '
        Me.grdRNG_Festivos.AppearanceHeader.Options.UseTextOptions = True
        Me.grdRNG_Festivos.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.grdRNG_Festivos, "grdRNG_Festivos")
        Me.grdRNG_Festivos.ColumnEdit = Me.RepositoryItemCheckEdit2
        Me.grdRNG_Festivos.FieldName = "AplicarEnFestivos"
        Me.grdRNG_Festivos.Name = "grdRNG_Festivos"
        Me.grdRNG_Festivos.OptionsColumn.AllowFocus = False
        Me.grdRNG_Festivos.OptionsColumn.FixedWidth = True
        Me.grdRNG_Festivos.OptionsColumn.ReadOnly = True
        '
        'lblTitle
        '
        Me.lblTitle.Appearance.Font = CType(resources.GetObject("lblTitle.Appearance.Font"), System.Drawing.Font)
        Me.lblTitle.Appearance.ForeColor = CType(resources.GetObject("lblTitle.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'grdDispositivos
        '
        resources.ApplyResources(Me.grdDispositivos, "grdDispositivos")
        Me.grdDispositivos.MainView = Me.grvDatos
        Me.grdDispositivos.Name = "grdDispositivos"
        Me.grdDispositivos.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ribTAR_Ver})
        Me.grdDispositivos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDatos})
        '
        'grvDatos
        '
        Me.grvDatos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDDispositivo, Me.colDescripcion, Me.colSuma, Me.colTarifas})
        Me.grvDatos.GridControl = Me.grdDispositivos
        Me.grvDatos.Name = "grvDatos"
        Me.grvDatos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDatos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDatos.OptionsCustomization.AllowColumnMoving = False
        Me.grvDatos.OptionsCustomization.AllowColumnResizing = False
        Me.grvDatos.OptionsCustomization.AllowFilter = False
        Me.grvDatos.OptionsCustomization.AllowGroup = False
        Me.grvDatos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvDatos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvDatos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvDatos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvDatos.OptionsView.ShowGroupPanel = False
        '
        'colIDDispositivo
        '
        resources.ApplyResources(Me.colIDDispositivo, "colIDDispositivo")
        Me.colIDDispositivo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colIDDispositivo.FieldName = "IDDispositivo"
        Me.colIDDispositivo.Name = "colIDDispositivo"
        Me.colIDDispositivo.OptionsColumn.AllowEdit = False
        Me.colIDDispositivo.OptionsColumn.AllowFocus = False
        Me.colIDDispositivo.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDDispositivo.OptionsColumn.AllowIncrementalSearch = False
        Me.colIDDispositivo.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDDispositivo.OptionsColumn.AllowMove = False
        Me.colIDDispositivo.OptionsColumn.AllowShowHide = False
        Me.colIDDispositivo.OptionsColumn.AllowSize = False
        Me.colIDDispositivo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colIDDispositivo.OptionsColumn.FixedWidth = True
        Me.colIDDispositivo.OptionsColumn.ReadOnly = True
        Me.colIDDispositivo.OptionsColumn.ShowInCustomizationForm = False
        Me.colIDDispositivo.OptionsColumn.TabStop = False
        '
        'colDescripcion
        '
        resources.ApplyResources(Me.colDescripcion, "colDescripcion")
        Me.colDescripcion.FieldName = "Descripcion"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.OptionsColumn.AllowEdit = False
        Me.colDescripcion.OptionsColumn.AllowFocus = False
        Me.colDescripcion.OptionsColumn.ReadOnly = True
        '
        'colSuma
        '
        resources.ApplyResources(Me.colSuma, "colSuma")
        Me.colSuma.ColumnEdit = Me.ricCheckbox
        Me.colSuma.FieldName = "Suma"
        Me.colSuma.Name = "colSuma"
        Me.colSuma.OptionsColumn.AllowEdit = False
        Me.colSuma.OptionsColumn.AllowFocus = False
        Me.colSuma.OptionsColumn.AllowSize = False
        Me.colSuma.OptionsColumn.FixedWidth = True
        Me.colSuma.OptionsColumn.ReadOnly = True
        '
        'colTarifas
        '
        Me.colTarifas.ColumnEdit = Me.ribTAR_Ver
        Me.colTarifas.Name = "colTarifas"
        Me.colTarifas.OptionsColumn.AllowSize = False
        Me.colTarifas.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colTarifas.OptionsColumn.FixedWidth = True
        Me.colTarifas.OptionsColumn.ShowCaption = False
        Me.colTarifas.OptionsColumn.ShowInCustomizationForm = False
        resources.ApplyResources(Me.colTarifas, "colTarifas")
        '
        'ribTAR_Ver
        '
        resources.ApplyResources(Me.ribTAR_Ver, "ribTAR_Ver")
        Me.ribTAR_Ver.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ribTAR_Ver.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("ribTAR_Ver.Buttons1"), CType(resources.GetObject("ribTAR_Ver.Buttons2"), Integer), CType(resources.GetObject("ribTAR_Ver.Buttons3"), Boolean), CType(resources.GetObject("ribTAR_Ver.Buttons4"), Boolean), CType(resources.GetObject("ribTAR_Ver.Buttons5"), Boolean), CType(resources.GetObject("ribTAR_Ver.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("ribTAR_Ver.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject15, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("ribTAR_Ver.Buttons8"), CType(resources.GetObject("ribTAR_Ver.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("ribTAR_Ver.Buttons10"), Boolean))})
        Me.ribTAR_Ver.Name = "ribTAR_Ver"
        Me.ribTAR_Ver.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblDispositivos
        '
        Me.lblDispositivos.Appearance.Font = CType(resources.GetObject("lblDispositivos.Appearance.Font"), System.Drawing.Font)
        Me.lblDispositivos.Appearance.ForeColor = CType(resources.GetObject("lblDispositivos.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblDispositivos, "lblDispositivos")
        Me.lblDispositivos.Name = "lblDispositivos"
        '
        'sbtCargarModelo
        '
        resources.ApplyResources(Me.sbtCargarModelo, "sbtCargarModelo")
        Me.sbtCargarModelo.Name = "sbtCargarModelo"
        '
        'lblModelos
        '
        Me.lblModelos.Appearance.Font = CType(resources.GetObject("lblModelos.Appearance.Font"), System.Drawing.Font)
        Me.lblModelos.Appearance.ForeColor = CType(resources.GetObject("lblModelos.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblModelos, "lblModelos")
        Me.lblModelos.Name = "lblModelos"
        '
        'grdModelos
        '
        resources.ApplyResources(Me.grdModelos, "grdModelos")
        Me.grdModelos.MainView = Me.grvModelos
        Me.grdModelos.Name = "grdModelos"
        Me.grdModelos.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckEdit, Me.ribModelo})
        Me.grdModelos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvModelos})
        '
        'grvModelos
        '
        Me.grvModelos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colMOD_IDModelo, Me.colMOD_IDNivel_Por_Defecto, Me.colMOD_Productivo_Por_Defecto, Me.colMOD_Activo, Me.colMOD_Descripcion, Me.colMOD_Desde, Me.colMOD_Hasta, Me.colMOD_L, Me.colMOD_M, Me.colMOD_X, Me.colMOD_J, Me.colMOD_V, Me.colMOD_S, Me.colMOD_D, Me.colMOD_VerModelo})
        Me.grvModelos.GridControl = Me.grdModelos
        Me.grvModelos.Name = "grvModelos"
        Me.grvModelos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvModelos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvModelos.OptionsCustomization.AllowColumnMoving = False
        Me.grvModelos.OptionsCustomization.AllowColumnResizing = False
        Me.grvModelos.OptionsCustomization.AllowFilter = False
        Me.grvModelos.OptionsCustomization.AllowGroup = False
        Me.grvModelos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvModelos.OptionsCustomization.AllowSort = False
        Me.grvModelos.OptionsHint.ShowColumnHeaderHints = False
        Me.grvModelos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvModelos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvModelos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvModelos.OptionsView.ShowGroupPanel = False
        '
        'colMOD_IDModelo
        '
        resources.ApplyResources(Me.colMOD_IDModelo, "colMOD_IDModelo")
        Me.colMOD_IDModelo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMOD_IDModelo.FieldName = "IDModelo"
        Me.colMOD_IDModelo.Name = "colMOD_IDModelo"
        Me.colMOD_IDModelo.OptionsColumn.AllowEdit = False
        Me.colMOD_IDModelo.OptionsColumn.AllowFocus = False
        Me.colMOD_IDModelo.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDModelo.OptionsColumn.AllowIncrementalSearch = False
        Me.colMOD_IDModelo.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDModelo.OptionsColumn.AllowMove = False
        Me.colMOD_IDModelo.OptionsColumn.AllowShowHide = False
        Me.colMOD_IDModelo.OptionsColumn.AllowSize = False
        Me.colMOD_IDModelo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDModelo.OptionsColumn.FixedWidth = True
        Me.colMOD_IDModelo.OptionsColumn.ReadOnly = True
        Me.colMOD_IDModelo.OptionsColumn.ShowCaption = False
        Me.colMOD_IDModelo.OptionsColumn.ShowInCustomizationForm = False
        Me.colMOD_IDModelo.OptionsColumn.TabStop = False
        '
        'colMOD_IDNivel_Por_Defecto
        '
        resources.ApplyResources(Me.colMOD_IDNivel_Por_Defecto, "colMOD_IDNivel_Por_Defecto")
        Me.colMOD_IDNivel_Por_Defecto.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMOD_IDNivel_Por_Defecto.FieldName = "IDNivel_Por_Defecto"
        Me.colMOD_IDNivel_Por_Defecto.Name = "colMOD_IDNivel_Por_Defecto"
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowEdit = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowFocus = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowIncrementalSearch = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowMove = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowShowHide = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowSize = False
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.colMOD_IDNivel_Por_Defecto.OptionsColumn.ReadOnly = True
        '
        'colMOD_Productivo_Por_Defecto
        '
        resources.ApplyResources(Me.colMOD_Productivo_Por_Defecto, "colMOD_Productivo_Por_Defecto")
        Me.colMOD_Productivo_Por_Defecto.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMOD_Productivo_Por_Defecto.FieldName = "Productivo_Por_Defecto"
        Me.colMOD_Productivo_Por_Defecto.Name = "colMOD_Productivo_Por_Defecto"
        '
        'colMOD_Activo
        '
        resources.ApplyResources(Me.colMOD_Activo, "colMOD_Activo")
        Me.colMOD_Activo.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_Activo.FieldName = "Activo"
        Me.colMOD_Activo.Name = "colMOD_Activo"
        Me.colMOD_Activo.OptionsColumn.AllowEdit = False
        Me.colMOD_Activo.OptionsColumn.AllowFocus = False
        Me.colMOD_Activo.OptionsColumn.FixedWidth = True
        Me.colMOD_Activo.OptionsColumn.ReadOnly = True
        '
        'ricCheckEdit
        '
        resources.ApplyResources(Me.ricCheckEdit, "ricCheckEdit")
        Me.ricCheckEdit.Name = "ricCheckEdit"
        '
        'colMOD_Descripcion
        '
        resources.ApplyResources(Me.colMOD_Descripcion, "colMOD_Descripcion")
        Me.colMOD_Descripcion.FieldName = "Descripcion"
        Me.colMOD_Descripcion.Name = "colMOD_Descripcion"
        Me.colMOD_Descripcion.OptionsColumn.AllowEdit = False
        Me.colMOD_Descripcion.OptionsColumn.AllowFocus = False
        Me.colMOD_Descripcion.OptionsColumn.ReadOnly = True
        '
        'colMOD_Desde
        '
        resources.ApplyResources(Me.colMOD_Desde, "colMOD_Desde")
        Me.colMOD_Desde.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.colMOD_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colMOD_Desde.FieldName = "Desde"
        Me.colMOD_Desde.Name = "colMOD_Desde"
        Me.colMOD_Desde.OptionsColumn.AllowFocus = False
        Me.colMOD_Desde.OptionsColumn.FixedWidth = True
        Me.colMOD_Desde.OptionsColumn.ReadOnly = True
        '
        'colMOD_Hasta
        '
        resources.ApplyResources(Me.colMOD_Hasta, "colMOD_Hasta")
        Me.colMOD_Hasta.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.colMOD_Hasta.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colMOD_Hasta.FieldName = "Hasta"
        Me.colMOD_Hasta.Name = "colMOD_Hasta"
        Me.colMOD_Hasta.OptionsColumn.AllowFocus = False
        Me.colMOD_Hasta.OptionsColumn.FixedWidth = True
        Me.colMOD_Hasta.OptionsColumn.ReadOnly = True
        '
        'colMOD_L
        '
        resources.ApplyResources(Me.colMOD_L, "colMOD_L")
        Me.colMOD_L.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_L.FieldName = "L"
        Me.colMOD_L.Name = "colMOD_L"
        Me.colMOD_L.OptionsColumn.AllowEdit = False
        Me.colMOD_L.OptionsColumn.AllowFocus = False
        Me.colMOD_L.OptionsColumn.AllowSize = False
        Me.colMOD_L.OptionsColumn.FixedWidth = True
        Me.colMOD_L.OptionsColumn.ReadOnly = True
        '
        'colMOD_M
        '
        resources.ApplyResources(Me.colMOD_M, "colMOD_M")
        Me.colMOD_M.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_M.FieldName = "M"
        Me.colMOD_M.Name = "colMOD_M"
        Me.colMOD_M.OptionsColumn.AllowFocus = False
        Me.colMOD_M.OptionsColumn.FixedWidth = True
        Me.colMOD_M.OptionsColumn.ReadOnly = True
        '
        'colMOD_X
        '
        resources.ApplyResources(Me.colMOD_X, "colMOD_X")
        Me.colMOD_X.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_X.FieldName = "X"
        Me.colMOD_X.Name = "colMOD_X"
        Me.colMOD_X.OptionsColumn.AllowFocus = False
        Me.colMOD_X.OptionsColumn.FixedWidth = True
        Me.colMOD_X.OptionsColumn.ReadOnly = True
        '
        'colMOD_J
        '
        resources.ApplyResources(Me.colMOD_J, "colMOD_J")
        Me.colMOD_J.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_J.FieldName = "J"
        Me.colMOD_J.Name = "colMOD_J"
        Me.colMOD_J.OptionsColumn.AllowFocus = False
        Me.colMOD_J.OptionsColumn.FixedWidth = True
        Me.colMOD_J.OptionsColumn.ReadOnly = True
        '
        'colMOD_V
        '
        resources.ApplyResources(Me.colMOD_V, "colMOD_V")
        Me.colMOD_V.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_V.FieldName = "V"
        Me.colMOD_V.Name = "colMOD_V"
        Me.colMOD_V.OptionsColumn.AllowFocus = False
        Me.colMOD_V.OptionsColumn.FixedWidth = True
        Me.colMOD_V.OptionsColumn.ReadOnly = True
        '
        'colMOD_S
        '
        resources.ApplyResources(Me.colMOD_S, "colMOD_S")
        Me.colMOD_S.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_S.FieldName = "S"
        Me.colMOD_S.Name = "colMOD_S"
        Me.colMOD_S.OptionsColumn.AllowFocus = False
        Me.colMOD_S.OptionsColumn.FixedWidth = True
        Me.colMOD_S.OptionsColumn.ReadOnly = True
        '
        'colMOD_D
        '
        resources.ApplyResources(Me.colMOD_D, "colMOD_D")
        Me.colMOD_D.ColumnEdit = Me.ricCheckEdit
        Me.colMOD_D.FieldName = "D"
        Me.colMOD_D.Name = "colMOD_D"
        Me.colMOD_D.OptionsColumn.AllowFocus = False
        Me.colMOD_D.OptionsColumn.FixedWidth = True
        Me.colMOD_D.OptionsColumn.ReadOnly = True
        '
        'colMOD_VerModelo
        '
        Me.colMOD_VerModelo.ColumnEdit = Me.ribModelo
        Me.colMOD_VerModelo.Name = "colMOD_VerModelo"
        Me.colMOD_VerModelo.OptionsColumn.FixedWidth = True
        resources.ApplyResources(Me.colMOD_VerModelo, "colMOD_VerModelo")
        '
        'ribModelo
        '
        resources.ApplyResources(Me.ribModelo, "ribModelo")
        Me.ribModelo.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("ribModelo.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), resources.GetString("ribModelo.Buttons1"), CType(resources.GetObject("ribModelo.Buttons2"), Integer), CType(resources.GetObject("ribModelo.Buttons3"), Boolean), CType(resources.GetObject("ribModelo.Buttons4"), Boolean), CType(resources.GetObject("ribModelo.Buttons5"), Boolean), CType(resources.GetObject("ribModelo.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("ribModelo.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject16, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("ribModelo.Buttons8"), CType(resources.GetObject("ribModelo.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("ribModelo.Buttons10"), Boolean))})
        Me.ribModelo.Name = "ribModelo"
        Me.ribModelo.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Name = "lblAño"
        '
        'lbcExcepciones
        '
        resources.ApplyResources(Me.lbcExcepciones, "lbcExcepciones")
        Me.lbcExcepciones.DisplayMember = "FechaAMostrar"
        Me.lbcExcepciones.Name = "lbcExcepciones"
        Me.lbcExcepciones.ValueMember = "Fecha"
        '
        'lblDiasExcepcion
        '
        resources.ApplyResources(Me.lblDiasExcepcion, "lblDiasExcepcion")
        Me.lblDiasExcepcion.Name = "lblDiasExcepcion"
        '
        'speAño
        '
        resources.ApplyResources(Me.speAño, "speAño")
        Me.speAño.Name = "speAño"
        Me.speAño.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("speAño.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("speAño.Properties.Buttons1"), Integer), CType(resources.GetObject("speAño.Properties.Buttons2"), Boolean), CType(resources.GetObject("speAño.Properties.Buttons3"), Boolean), CType(resources.GetObject("speAño.Properties.Buttons4"), Boolean), CType(resources.GetObject("speAño.Properties.Buttons5"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("speAño.Properties.Buttons6"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetString("speAño.Properties.Buttons7"), CType(resources.GetObject("speAño.Properties.Buttons8"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("speAño.Properties.Buttons9"), Boolean))})
        CType(Me.speAño.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).Mask.EditMask = resources.GetString("speAño.Properties.Mask.EditMask")
        Me.speAño.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'sxfrDetallesDeAgrupacion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpModelo)
        Me.Controls.Add(Me.grpTarifas)
        Me.Controls.Add(Me.speAño)
        Me.Controls.Add(Me.lblDiasExcepcion)
        Me.Controls.Add(Me.lbcExcepciones)
        Me.Controls.Add(Me.lblAño)
        Me.Controls.Add(Me.sbtCargarModelo)
        Me.Controls.Add(Me.lblModelos)
        Me.Controls.Add(Me.grdModelos)
        Me.Controls.Add(Me.lblDispositivos)
        Me.Controls.Add(Me.grdDispositivos)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Name = "sxfrDetallesDeAgrupacion"
        CType(Me.RepositoryItemCheckEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpModelo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpModelo.ResumeLayout(False)
        Me.grpModelo.PerformLayout()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMOD_Descripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_L.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_M.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_X.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_J.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_V.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_S.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMOD_Hasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMOD_D.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMOD_Desde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTarifas.ResumeLayout(False)
        Me.grpTarifas.PerformLayout()
        CType(Me.cmbListaAños.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTAR_Periodos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTAR_Periodos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcTAR_Festivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTAR_Dispositivo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTAR_Suma.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTAR_Rangos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDatos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribTAR_Ver, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdModelos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvModelos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribModelo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcExcepciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
