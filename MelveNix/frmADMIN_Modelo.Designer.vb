Partial Class frmADMIN_Modelo
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Modelo))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions3 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView2 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel3 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions4 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView3 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim RangeBarSeriesLabel4 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions5 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView4 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim RectangleGradientFillOptions2 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions()
        Dim RangeBarSeriesLabel5 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel()
        Dim RangeBarPointOptions6 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions()
        Dim OverlappedRangeBarSeriesView5 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Me.txtDescripcion = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescripcion = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.sbtCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblAgrupacion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFechas = New DevExpress.XtraEditors.LabelControl()
        Me.chkD = New DevExpress.XtraEditors.CheckEdit()
        Me.chkS = New DevExpress.XtraEditors.CheckEdit()
        Me.chkV = New DevExpress.XtraEditors.CheckEdit()
        Me.chkJ = New DevExpress.XtraEditors.CheckEdit()
        Me.chkX = New DevExpress.XtraEditors.CheckEdit()
        Me.chkM = New DevExpress.XtraEditors.CheckEdit()
        Me.chkL = New DevExpress.XtraEditors.CheckEdit()
        Me.lblModeloPara = New DevExpress.XtraEditors.LabelControl()
        Me.grdFechas = New DevExpress.XtraGrid.GridControl()
        Me.grvMOD_Fechas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDModelo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFEC_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFEC_Hasta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtcTABS = New DevExpress.XtraTab.XtraTabControl()
        Me.tabDatosModelo = New DevExpress.XtraTab.XtraTabPage()
        Me.lblAgrupacion = New DevExpress.XtraEditors.LabelControl()
        Me.sbtFechas_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtFechas_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.grpFechas = New DevExpress.XtraEditors.GroupControl()
        Me.dteFEC_Hasta = New DevExpress.XtraEditors.DateEdit()
        Me.sbtFEC_Cancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtFEC_Aceptar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblFEC_Hasta = New DevExpress.XtraEditors.LabelControl()
        Me.dteFEC_Desde = New DevExpress.XtraEditors.DateEdit()
        Me.lblFEC_Desde = New DevExpress.XtraEditors.LabelControl()
        Me.tabModelo = New DevExpress.XtraTab.XtraTabPage()
        Me.pnlIzda = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblNoProductivo = New DevExpress.XtraEditors.LabelControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pctNoProductivo = New System.Windows.Forms.PictureBox()
        Me.chkVerNiveles = New DevExpress.XtraEditors.CheckButton()
        Me.lblNivelPorDefecto = New DevExpress.XtraEditors.LabelControl()
        Me.grpHORA_NuevoRango = New DevExpress.XtraEditors.GroupControl()
        Me.rtcHoras = New DevExpress.XtraEditors.RangeTrackBarControl()
        Me.StyleController1 = New DevExpress.XtraEditors.StyleController(Me.components)
        Me.lblHORA_Nivel = New DevExpress.XtraEditors.LabelControl()
        Me.cmbHORA_Nivel = New DevExpress.XtraEditors.LookUpEdit()
        Me.sbtHORA_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.chkHORA_Productivo = New DevExpress.XtraEditors.CheckEdit()
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl()
        Me.lueNivelPorDefecto = New DevExpress.XtraEditors.LookUpEdit()
        Me.pnlDcha = New DevExpress.XtraEditors.PanelControl()
        Me.grdRangoHoras = New DevExpress.XtraGrid.GridControl()
        Me.grvRangoHoras = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colHORA_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHORA_Hasta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHORA_IDNivel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHORA_Nivel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHORA_Productivo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.repCheckEdit = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colHORA_Color = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colHORA_KWHasta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.sbtRangoHoras_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtEditar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkV.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkM.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFechas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvMOD_Fechas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcTABS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcTABS.SuspendLayout()
        Me.tabDatosModelo.SuspendLayout()
        CType(Me.grpFechas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFechas.SuspendLayout()
        CType(Me.dteFEC_Hasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFEC_Hasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFEC_Desde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFEC_Desde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabModelo.SuspendLayout()
        CType(Me.pnlIzda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlIzda.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctNoProductivo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpHORA_NuevoRango, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpHORA_NuevoRango.SuspendLayout()
        CType(Me.rtcHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtcHoras.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHORA_Nivel.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHORA_Productivo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueNivelPorDefecto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlDcha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDcha.SuspendLayout()
        CType(Me.grdRangoHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvRangoHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.repCheckEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescripcion.Enabled = False
        Me.txtDescripcion.Location = New System.Drawing.Point(92, 42)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Properties.AppearanceReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.txtDescripcion.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.txtDescripcion.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.txtDescripcion.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.txtDescripcion.Size = New System.Drawing.Size(649, 20)
        Me.txtDescripcion.TabIndex = 2
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Location = New System.Drawing.Point(14, 45)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(58, 13)
        Me.lblDescripcion.TabIndex = 0
        Me.lblDescripcion.Text = "Descripción:"
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblTitulo.Location = New System.Drawing.Point(13, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(765, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Modelo de Consumo"
        '
        'sbtCancelar
        '
        Me.sbtCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtCancelar.Enabled = False
        Me.sbtCancelar.ImageIndex = 1
        Me.sbtCancelar.ImageList = Me.imcBotones
        Me.sbtCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCancelar.Location = New System.Drawing.Point(730, 417)
        Me.sbtCancelar.Name = "sbtCancelar"
        Me.sbtCancelar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCancelar.TabIndex = 2
        Me.sbtCancelar.ToolTip = "Cancelar"
        Me.sbtCancelar.Visible = False
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(3, "Simbolo_MAS.png")
        Me.imcBotones.Images.SetKeyName(4, "Simbolo_EQUIS.png")
        Me.imcBotones.Images.SetKeyName(5, "Simbolo_MENOS.png")
        '
        'lblAgrupacion_Caption
        '
        Me.lblAgrupacion_Caption.Location = New System.Drawing.Point(14, 11)
        Me.lblAgrupacion_Caption.Name = "lblAgrupacion_Caption"
        Me.lblAgrupacion_Caption.Size = New System.Drawing.Size(58, 13)
        Me.lblAgrupacion_Caption.TabIndex = 3
        Me.lblAgrupacion_Caption.Text = "Agrupación:"
        '
        'lblFechas
        '
        Me.lblFechas.Location = New System.Drawing.Point(177, 79)
        Me.lblFechas.Name = "lblFechas"
        Me.lblFechas.Size = New System.Drawing.Size(102, 13)
        Me.lblFechas.TabIndex = 1
        Me.lblFechas.Text = "Fechas de aplicación:"
        '
        'chkD
        '
        Me.chkD.Location = New System.Drawing.Point(38, 248)
        Me.chkD.Name = "chkD"
        Me.chkD.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkD.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkD.Properties.AutoWidth = True
        Me.chkD.Properties.Caption = "Domingo"
        Me.chkD.Size = New System.Drawing.Size(64, 19)
        Me.chkD.TabIndex = 10
        '
        'chkS
        '
        Me.chkS.Location = New System.Drawing.Point(38, 223)
        Me.chkS.Name = "chkS"
        Me.chkS.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkS.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkS.Properties.AutoWidth = True
        Me.chkS.Properties.Caption = "Sábado"
        Me.chkS.Size = New System.Drawing.Size(59, 19)
        Me.chkS.TabIndex = 9
        '
        'chkV
        '
        Me.chkV.Location = New System.Drawing.Point(38, 198)
        Me.chkV.Name = "chkV"
        Me.chkV.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkV.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkV.Properties.AutoWidth = True
        Me.chkV.Properties.Caption = "Viernes"
        Me.chkV.Size = New System.Drawing.Size(58, 19)
        Me.chkV.TabIndex = 8
        '
        'chkJ
        '
        Me.chkJ.Location = New System.Drawing.Point(38, 173)
        Me.chkJ.Name = "chkJ"
        Me.chkJ.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkJ.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkJ.Properties.AutoWidth = True
        Me.chkJ.Properties.Caption = "Jueves"
        Me.chkJ.Size = New System.Drawing.Size(57, 19)
        Me.chkJ.TabIndex = 7
        '
        'chkX
        '
        Me.chkX.Location = New System.Drawing.Point(38, 148)
        Me.chkX.Name = "chkX"
        Me.chkX.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkX.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkX.Properties.AutoWidth = True
        Me.chkX.Properties.Caption = "Miércoles"
        Me.chkX.Size = New System.Drawing.Size(67, 19)
        Me.chkX.TabIndex = 6
        '
        'chkM
        '
        Me.chkM.Location = New System.Drawing.Point(38, 123)
        Me.chkM.Name = "chkM"
        Me.chkM.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkM.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkM.Properties.AutoWidth = True
        Me.chkM.Properties.Caption = "Martes"
        Me.chkM.Size = New System.Drawing.Size(56, 19)
        Me.chkM.TabIndex = 5
        '
        'chkL
        '
        Me.chkL.Location = New System.Drawing.Point(38, 98)
        Me.chkL.Name = "chkL"
        Me.chkL.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.chkL.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.chkL.Properties.AutoWidth = True
        Me.chkL.Properties.Caption = "Lunes"
        Me.chkL.Size = New System.Drawing.Size(51, 19)
        Me.chkL.TabIndex = 4
        '
        'lblModeloPara
        '
        Me.lblModeloPara.Location = New System.Drawing.Point(14, 79)
        Me.lblModeloPara.Name = "lblModeloPara"
        Me.lblModeloPara.Size = New System.Drawing.Size(63, 13)
        Me.lblModeloPara.TabIndex = 12
        Me.lblModeloPara.Text = "Modelo para:"
        '
        'grdFechas
        '
        Me.grdFechas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdFechas.Location = New System.Drawing.Point(184, 100)
        Me.grdFechas.MainView = Me.grvMOD_Fechas
        Me.grdFechas.Name = "grdFechas"
        Me.grdFechas.Size = New System.Drawing.Size(228, 122)
        Me.grdFechas.TabIndex = 11
        Me.grdFechas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvMOD_Fechas})
        '
        'grvMOD_Fechas
        '
        Me.grvMOD_Fechas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDModelo, Me.colFEC_Desde, Me.colFEC_Hasta})
        Me.grvMOD_Fechas.GridControl = Me.grdFechas
        Me.grvMOD_Fechas.Name = "grvMOD_Fechas"
        Me.grvMOD_Fechas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvMOD_Fechas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvMOD_Fechas.OptionsCustomization.AllowColumnMoving = False
        Me.grvMOD_Fechas.OptionsCustomization.AllowColumnResizing = False
        Me.grvMOD_Fechas.OptionsCustomization.AllowFilter = False
        Me.grvMOD_Fechas.OptionsCustomization.AllowGroup = False
        Me.grvMOD_Fechas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvMOD_Fechas.OptionsCustomization.AllowSort = False
        Me.grvMOD_Fechas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvMOD_Fechas.OptionsView.ShowGroupPanel = False
        Me.grvMOD_Fechas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colIDModelo
        '
        Me.colIDModelo.Caption = "IDModelo"
        Me.colIDModelo.FieldName = "IDModelo"
        Me.colIDModelo.Name = "colIDModelo"
        Me.colIDModelo.OptionsColumn.AllowMove = False
        '
        'colFEC_Desde
        '
        Me.colFEC_Desde.Caption = "Desde"
        Me.colFEC_Desde.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.colFEC_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colFEC_Desde.FieldName = "Desde"
        Me.colFEC_Desde.Name = "colFEC_Desde"
        Me.colFEC_Desde.OptionsColumn.AllowFocus = False
        Me.colFEC_Desde.OptionsColumn.AllowMove = False
        Me.colFEC_Desde.OptionsColumn.FixedWidth = True
        Me.colFEC_Desde.OptionsColumn.ReadOnly = True
        Me.colFEC_Desde.Visible = True
        Me.colFEC_Desde.VisibleIndex = 0
        Me.colFEC_Desde.Width = 60
        '
        'colFEC_Hasta
        '
        Me.colFEC_Hasta.Caption = "Hasta"
        Me.colFEC_Hasta.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.colFEC_Hasta.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colFEC_Hasta.FieldName = "Hasta"
        Me.colFEC_Hasta.Name = "colFEC_Hasta"
        Me.colFEC_Hasta.OptionsColumn.AllowFocus = False
        Me.colFEC_Hasta.OptionsColumn.AllowMove = False
        Me.colFEC_Hasta.OptionsColumn.FixedWidth = True
        Me.colFEC_Hasta.OptionsColumn.ReadOnly = True
        Me.colFEC_Hasta.Visible = True
        Me.colFEC_Hasta.VisibleIndex = 1
        Me.colFEC_Hasta.Width = 60
        '
        'xtcTABS
        '
        Me.xtcTABS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.xtcTABS.Location = New System.Drawing.Point(12, 43)
        Me.xtcTABS.Name = "xtcTABS"
        Me.xtcTABS.SelectedTabPage = Me.tabDatosModelo
        Me.xtcTABS.Size = New System.Drawing.Size(755, 368)
        Me.xtcTABS.TabIndex = 3
        Me.xtcTABS.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabDatosModelo, Me.tabModelo})
        '
        'tabDatosModelo
        '
        Me.tabDatosModelo.Controls.Add(Me.lblAgrupacion)
        Me.tabDatosModelo.Controls.Add(Me.sbtFechas_Eliminar)
        Me.tabDatosModelo.Controls.Add(Me.sbtFechas_Añadir)
        Me.tabDatosModelo.Controls.Add(Me.chkD)
        Me.tabDatosModelo.Controls.Add(Me.grdFechas)
        Me.tabDatosModelo.Controls.Add(Me.lblModeloPara)
        Me.tabDatosModelo.Controls.Add(Me.lblFechas)
        Me.tabDatosModelo.Controls.Add(Me.chkS)
        Me.tabDatosModelo.Controls.Add(Me.chkV)
        Me.tabDatosModelo.Controls.Add(Me.chkJ)
        Me.tabDatosModelo.Controls.Add(Me.txtDescripcion)
        Me.tabDatosModelo.Controls.Add(Me.chkX)
        Me.tabDatosModelo.Controls.Add(Me.lblDescripcion)
        Me.tabDatosModelo.Controls.Add(Me.chkM)
        Me.tabDatosModelo.Controls.Add(Me.lblAgrupacion_Caption)
        Me.tabDatosModelo.Controls.Add(Me.chkL)
        Me.tabDatosModelo.Controls.Add(Me.grpFechas)
        Me.tabDatosModelo.Name = "tabDatosModelo"
        Me.tabDatosModelo.Size = New System.Drawing.Size(749, 340)
        Me.tabDatosModelo.Text = "Datos del Modelo"
        '
        'lblAgrupacion
        '
        Me.lblAgrupacion.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgrupacion.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblAgrupacion.Location = New System.Drawing.Point(92, 3)
        Me.lblAgrupacion.Name = "lblAgrupacion"
        Me.lblAgrupacion.Size = New System.Drawing.Size(656, 29)
        Me.lblAgrupacion.TabIndex = 17
        '
        'sbtFechas_Eliminar
        '
        Me.sbtFechas_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtFechas_Eliminar.Enabled = False
        Me.sbtFechas_Eliminar.Location = New System.Drawing.Point(332, 291)
        Me.sbtFechas_Eliminar.Name = "sbtFechas_Eliminar"
        Me.sbtFechas_Eliminar.Size = New System.Drawing.Size(75, 23)
        Me.sbtFechas_Eliminar.TabIndex = 14
        Me.sbtFechas_Eliminar.Text = "Eliminar"
        '
        'sbtFechas_Añadir
        '
        Me.sbtFechas_Añadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtFechas_Añadir.Enabled = False
        Me.sbtFechas_Añadir.Location = New System.Drawing.Point(251, 291)
        Me.sbtFechas_Añadir.Name = "sbtFechas_Añadir"
        Me.sbtFechas_Añadir.Size = New System.Drawing.Size(75, 23)
        Me.sbtFechas_Añadir.TabIndex = 13
        Me.sbtFechas_Añadir.Text = "Añadir"
        '
        'grpFechas
        '
        Me.grpFechas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grpFechas.Controls.Add(Me.dteFEC_Hasta)
        Me.grpFechas.Controls.Add(Me.sbtFEC_Cancelar)
        Me.grpFechas.Controls.Add(Me.sbtFEC_Aceptar)
        Me.grpFechas.Controls.Add(Me.lblFEC_Hasta)
        Me.grpFechas.Controls.Add(Me.dteFEC_Desde)
        Me.grpFechas.Controls.Add(Me.lblFEC_Desde)
        Me.grpFechas.Enabled = False
        Me.grpFechas.Location = New System.Drawing.Point(184, 228)
        Me.grpFechas.Name = "grpFechas"
        Me.grpFechas.ShowCaption = False
        Me.grpFechas.Size = New System.Drawing.Size(228, 54)
        Me.grpFechas.TabIndex = 15
        '
        'dteFEC_Hasta
        '
        Me.dteFEC_Hasta.EditValue = Nothing
        Me.dteFEC_Hasta.Location = New System.Drawing.Point(101, 25)
        Me.dteFEC_Hasta.Name = "dteFEC_Hasta"
        Me.dteFEC_Hasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFEC_Hasta.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFEC_Hasta.Size = New System.Drawing.Size(90, 20)
        Me.dteFEC_Hasta.TabIndex = 2
        '
        'sbtFEC_Cancelar
        '
        Me.sbtFEC_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtFEC_Cancelar.ImageIndex = 4
        Me.sbtFEC_Cancelar.ImageList = Me.imcBotones
        Me.sbtFEC_Cancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtFEC_Cancelar.Location = New System.Drawing.Point(200, 28)
        Me.sbtFEC_Cancelar.Name = "sbtFEC_Cancelar"
        Me.sbtFEC_Cancelar.Size = New System.Drawing.Size(23, 23)
        Me.sbtFEC_Cancelar.TabIndex = 5
        '
        'sbtFEC_Aceptar
        '
        Me.sbtFEC_Aceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtFEC_Aceptar.ImageIndex = 3
        Me.sbtFEC_Aceptar.ImageList = Me.imcBotones
        Me.sbtFEC_Aceptar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtFEC_Aceptar.Location = New System.Drawing.Point(200, 4)
        Me.sbtFEC_Aceptar.Name = "sbtFEC_Aceptar"
        Me.sbtFEC_Aceptar.Size = New System.Drawing.Size(23, 23)
        Me.sbtFEC_Aceptar.TabIndex = 3
        '
        'lblFEC_Hasta
        '
        Me.lblFEC_Hasta.Location = New System.Drawing.Point(105, 6)
        Me.lblFEC_Hasta.Name = "lblFEC_Hasta"
        Me.lblFEC_Hasta.Size = New System.Drawing.Size(32, 13)
        Me.lblFEC_Hasta.TabIndex = 4
        Me.lblFEC_Hasta.Text = "Hasta:"
        '
        'dteFEC_Desde
        '
        Me.dteFEC_Desde.EditValue = Nothing
        Me.dteFEC_Desde.Location = New System.Drawing.Point(5, 25)
        Me.dteFEC_Desde.Name = "dteFEC_Desde"
        Me.dteFEC_Desde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFEC_Desde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFEC_Desde.Size = New System.Drawing.Size(90, 20)
        Me.dteFEC_Desde.TabIndex = 0
        '
        'lblFEC_Desde
        '
        Me.lblFEC_Desde.Location = New System.Drawing.Point(5, 6)
        Me.lblFEC_Desde.Name = "lblFEC_Desde"
        Me.lblFEC_Desde.Size = New System.Drawing.Size(34, 13)
        Me.lblFEC_Desde.TabIndex = 1
        Me.lblFEC_Desde.Text = "Desde:"
        '
        'tabModelo
        '
        Me.tabModelo.Controls.Add(Me.pnlIzda)
        Me.tabModelo.Controls.Add(Me.pnlDcha)
        Me.tabModelo.Name = "tabModelo"
        Me.tabModelo.Size = New System.Drawing.Size(749, 340)
        Me.tabModelo.Text = "Modelo"
        '
        'pnlIzda
        '
        Me.pnlIzda.Controls.Add(Me.LabelControl1)
        Me.pnlIzda.Controls.Add(Me.lblNoProductivo)
        Me.pnlIzda.Controls.Add(Me.PictureBox1)
        Me.pnlIzda.Controls.Add(Me.pctNoProductivo)
        Me.pnlIzda.Controls.Add(Me.chkVerNiveles)
        Me.pnlIzda.Controls.Add(Me.lblNivelPorDefecto)
        Me.pnlIzda.Controls.Add(Me.grpHORA_NuevoRango)
        Me.pnlIzda.Controls.Add(Me.ChartControl)
        Me.pnlIzda.Controls.Add(Me.lueNivelPorDefecto)
        Me.pnlIzda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIzda.Location = New System.Drawing.Point(0, 0)
        Me.pnlIzda.Name = "pnlIzda"
        Me.pnlIzda.Size = New System.Drawing.Size(408, 340)
        Me.pnlIzda.TabIndex = 6
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(144, 32)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(44, 11)
        Me.LabelControl1.TabIndex = 10
        Me.LabelControl1.Text = "Productivo"
        '
        'lblNoProductivo
        '
        Me.lblNoProductivo.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoProductivo.Location = New System.Drawing.Point(18, 31)
        Me.lblNoProductivo.Name = "lblNoProductivo"
        Me.lblNoProductivo.Size = New System.Drawing.Size(62, 11)
        Me.lblNoProductivo.TabIndex = 9
        Me.lblNoProductivo.Text = "NO Productivo"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Modelo_PRODUCTIVO
        Me.PictureBox1.Location = New System.Drawing.Point(130, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(8, 8)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'pctNoProductivo
        '
        Me.pctNoProductivo.Image = My.Resources.Resources.Modelo_NO_PRODUCTIVO
        Me.pctNoProductivo.Location = New System.Drawing.Point(5, 32)
        Me.pctNoProductivo.Name = "pctNoProductivo"
        Me.pctNoProductivo.Size = New System.Drawing.Size(8, 8)
        Me.pctNoProductivo.TabIndex = 7
        Me.pctNoProductivo.TabStop = False
        '
        'chkVerNiveles
        '
        Me.chkVerNiveles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkVerNiveles.Location = New System.Drawing.Point(328, 3)
        Me.chkVerNiveles.Name = "chkVerNiveles"
        Me.chkVerNiveles.Size = New System.Drawing.Size(75, 23)
        Me.chkVerNiveles.TabIndex = 6
        Me.chkVerNiveles.Text = "Ver detalles"
        '
        'lblNivelPorDefecto
        '
        Me.lblNivelPorDefecto.Location = New System.Drawing.Point(6, 8)
        Me.lblNivelPorDefecto.Name = "lblNivelPorDefecto"
        Me.lblNivelPorDefecto.Size = New System.Drawing.Size(86, 13)
        Me.lblNivelPorDefecto.TabIndex = 5
        Me.lblNivelPorDefecto.Text = "Nivel por defecto:"
        '
        'grpHORA_NuevoRango
        '
        Me.grpHORA_NuevoRango.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpHORA_NuevoRango.Controls.Add(Me.rtcHoras)
        Me.grpHORA_NuevoRango.Controls.Add(Me.lblHORA_Nivel)
        Me.grpHORA_NuevoRango.Controls.Add(Me.cmbHORA_Nivel)
        Me.grpHORA_NuevoRango.Controls.Add(Me.sbtHORA_Añadir)
        Me.grpHORA_NuevoRango.Controls.Add(Me.chkHORA_Productivo)
        Me.grpHORA_NuevoRango.Location = New System.Drawing.Point(5, 285)
        Me.grpHORA_NuevoRango.Name = "grpHORA_NuevoRango"
        Me.grpHORA_NuevoRango.ShowCaption = False
        Me.grpHORA_NuevoRango.Size = New System.Drawing.Size(398, 50)
        Me.grpHORA_NuevoRango.TabIndex = 3
        '
        'rtcHoras
        '
        Me.rtcHoras.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtcHoras.EditValue = New DevExpress.XtraEditors.Repository.TrackBarRange(0, 95)
        Me.rtcHoras.Location = New System.Drawing.Point(67, -22)
        Me.rtcHoras.Name = "rtcHoras"
        Me.rtcHoras.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rtcHoras.Properties.Maximum = 95
        Me.rtcHoras.Properties.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.rtcHoras.ShowToolTips = False
        Me.rtcHoras.Size = New System.Drawing.Size(322, 45)
        Me.rtcHoras.StyleController = Me.StyleController1
        Me.rtcHoras.TabIndex = 6
        Me.rtcHoras.Value = New DevExpress.XtraEditors.Repository.TrackBarRange(0, 95)
        '
        'StyleController1
        '
        Me.StyleController1.LookAndFeel.SkinName = "Black"
        Me.StyleController1.LookAndFeel.UseDefaultLookAndFeel = False
        '
        'lblHORA_Nivel
        '
        Me.lblHORA_Nivel.Location = New System.Drawing.Point(23, 28)
        Me.lblHORA_Nivel.Name = "lblHORA_Nivel"
        Me.lblHORA_Nivel.Size = New System.Drawing.Size(27, 13)
        Me.lblHORA_Nivel.TabIndex = 7
        Me.lblHORA_Nivel.Text = "Nivel:"
        '
        'cmbHORA_Nivel
        '
        Me.cmbHORA_Nivel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbHORA_Nivel.Location = New System.Drawing.Point(64, 25)
        Me.cmbHORA_Nivel.Name = "cmbHORA_Nivel"
        Me.cmbHORA_Nivel.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbHORA_Nivel.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("IDNivel", "IDNivel", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Descripcion", "Nivel"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Nivel_Hasta", "Hasta", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Color", "Color", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default])})
        Me.cmbHORA_Nivel.Properties.DisplayMember = "Descripcion"
        Me.cmbHORA_Nivel.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbHORA_Nivel.Properties.PopupSizeable = False
        Me.cmbHORA_Nivel.Properties.ShowFooter = False
        Me.cmbHORA_Nivel.Properties.ShowHeader = False
        Me.cmbHORA_Nivel.Properties.ValueMember = "IDNivel"
        Me.cmbHORA_Nivel.Size = New System.Drawing.Size(200, 20)
        Me.cmbHORA_Nivel.TabIndex = 8
        Me.cmbHORA_Nivel.TabStop = False
        '
        'sbtHORA_Añadir
        '
        Me.sbtHORA_Añadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtHORA_Añadir.ImageIndex = 3
        Me.sbtHORA_Añadir.ImageList = Me.imcBotones
        Me.sbtHORA_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtHORA_Añadir.Location = New System.Drawing.Point(356, 25)
        Me.sbtHORA_Añadir.Name = "sbtHORA_Añadir"
        Me.sbtHORA_Añadir.Size = New System.Drawing.Size(37, 23)
        Me.sbtHORA_Añadir.TabIndex = 10
        '
        'chkHORA_Productivo
        '
        Me.chkHORA_Productivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHORA_Productivo.EditValue = True
        Me.chkHORA_Productivo.Location = New System.Drawing.Point(271, 26)
        Me.chkHORA_Productivo.Name = "chkHORA_Productivo"
        Me.chkHORA_Productivo.Properties.Caption = "Productivo"
        Me.chkHORA_Productivo.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.[Default]
        Me.chkHORA_Productivo.Size = New System.Drawing.Size(89, 19)
        Me.chkHORA_Productivo.TabIndex = 9
        '
        'ChartControl
        '
        Me.ChartControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartControl.AppearanceNameSerializable = "Light"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        XyDiagram1.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = "HH:mm"
        XyDiagram1.AxisX.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisX.GridSpacing = 60.0R
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.InterlacedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.Options = RectangleGradientFillOptions1
        XyDiagram1.AxisX.Label.Angle = 270
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = New System.Drawing.Font("Tahoma", 7.0!)
        XyDiagram1.AxisX.Range.Auto = False
        XyDiagram1.AxisX.Range.MaxValueInternal = -1035316.0R
        XyDiagram1.AxisX.Range.MinValueInternal = -1036761.0R
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.Tickmarks.MinorVisible = False
        XyDiagram1.AxisX.Title.Text = "Hora"
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        XyDiagram1.AxisY.GridLines.MinorLineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        XyDiagram1.AxisY.GridLines.MinorVisible = True
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.Label.EndText = " kW"
        XyDiagram1.AxisY.Label.Font = New System.Drawing.Font("Tahoma", 7.0!)
        XyDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.Title.Alignment = System.Drawing.StringAlignment.[Far]
        XyDiagram1.AxisY.Title.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        XyDiagram1.AxisY.Title.Text = "Potencia media efectiva"
        XyDiagram1.AxisY.Title.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Title.Visible = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.BackColor = System.Drawing.Color.WhiteSmoke
        XyDiagram1.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Location = New System.Drawing.Point(5, 45)
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "In A Fog"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions1.ArgumentDateTimeOptions.FormatString = "dd/MM/yyyy HH:mm"
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions1
        Series1.Label = RangeBarSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        RangeBarPointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions2.ArgumentDateTimeOptions.FormatString = "dd/MM/yyyy HH:mm"
        Series1.LegendPointOptions = RangeBarPointOptions2
        Series1.Name = "Consumo"
        Series1.ShowInLegend = False
        Series1.SynchronizePointOptions = False
        OverlappedRangeBarSeriesView1.BarWidth = 15.0R
        OverlappedRangeBarSeriesView1.Border.Color = System.Drawing.Color.Black
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.Black
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series1.View = OverlappedRangeBarSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions3.ArgumentDateTimeOptions.FormatString = "dd/MM/yyyy HH:mm"
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions3
        Series2.Label = RangeBarSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Series2.Name = "Modelo"
        Series2.ShowInLegend = False
        OverlappedRangeBarSeriesView2.BarWidth = 15.0R
        OverlappedRangeBarSeriesView2.Border.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(205, Byte), Integer))
        OverlappedRangeBarSeriesView2.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series2.View = OverlappedRangeBarSeriesView2
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions4.ArgumentDateTimeOptions.FormatString = "dd/MM/yyyy HH:mm"
        RangeBarSeriesLabel3.PointOptions = RangeBarPointOptions4
        Series3.Label = RangeBarSeriesLabel3
        Series3.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Series3.Name = "BordeModelo"
        Series3.ShowInLegend = False
        OverlappedRangeBarSeriesView3.BarWidth = 15.0R
        OverlappedRangeBarSeriesView3.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView3.Color = System.Drawing.Color.Transparent
        OverlappedRangeBarSeriesView3.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series3.View = OverlappedRangeBarSeriesView3
        Series4.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions5.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions5.ArgumentDateTimeOptions.FormatString = "dd/MM/yyyy HH:mm"
        RangeBarSeriesLabel4.PointOptions = RangeBarPointOptions5
        Series4.Label = RangeBarSeriesLabel4
        Series4.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Series4.Name = "Vacia"
        Series4.ShowInLegend = False
        OverlappedRangeBarSeriesView4.BarWidth = 15.0R
        OverlappedRangeBarSeriesView4.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView4.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView4.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions2.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions2.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView4.FillStyle.Options = RectangleGradientFillOptions2
        Series4.View = OverlappedRangeBarSeriesView4
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3, Series4}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        RangeBarPointOptions6.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarPointOptions6.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarSeriesLabel5.PointOptions = RangeBarPointOptions6
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel5
        OverlappedRangeBarSeriesView5.Transparency = CType(135, Byte)
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView5
        Me.ChartControl.SideBySideBarDistanceFixed = 0
        Me.ChartControl.Size = New System.Drawing.Size(398, 240)
        Me.ChartControl.TabIndex = 0
        ChartTitle1.Alignment = System.Drawing.StringAlignment.[Near]
        ChartTitle1.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartTitle1.Text = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
        '
        'lueNivelPorDefecto
        '
        Me.lueNivelPorDefecto.Location = New System.Drawing.Point(109, 5)
        Me.lueNivelPorDefecto.MaximumSize = New System.Drawing.Size(293, 20)
        Me.lueNivelPorDefecto.Name = "lueNivelPorDefecto"
        Me.lueNivelPorDefecto.Properties.AppearanceReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.lueNivelPorDefecto.Properties.AppearanceReadOnly.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.lueNivelPorDefecto.Properties.AppearanceReadOnly.Options.UseBackColor = True
        Me.lueNivelPorDefecto.Properties.AppearanceReadOnly.Options.UseForeColor = True
        Me.lueNivelPorDefecto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lueNivelPorDefecto.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("IDNivel", "IDNivel", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Descripcion", "Nivel"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Nivel_Hasta", "Hasta", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default]), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Color", "Color", 20, DevExpress.Utils.FormatType.None, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.[Default])})
        Me.lueNivelPorDefecto.Properties.DisplayMember = "Descripcion"
        Me.lueNivelPorDefecto.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueNivelPorDefecto.Properties.PopupSizeable = False
        Me.lueNivelPorDefecto.Properties.ShowFooter = False
        Me.lueNivelPorDefecto.Properties.ShowHeader = False
        Me.lueNivelPorDefecto.Properties.ValueMember = "IDNivel"
        Me.lueNivelPorDefecto.Size = New System.Drawing.Size(213, 20)
        Me.lueNivelPorDefecto.TabIndex = 4
        Me.lueNivelPorDefecto.TabStop = False
        '
        'pnlDcha
        '
        Me.pnlDcha.Controls.Add(Me.grdRangoHoras)
        Me.pnlDcha.Controls.Add(Me.sbtRangoHoras_Eliminar)
        Me.pnlDcha.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlDcha.Location = New System.Drawing.Point(408, 0)
        Me.pnlDcha.MaximumSize = New System.Drawing.Size(341, 0)
        Me.pnlDcha.MinimumSize = New System.Drawing.Size(341, 0)
        Me.pnlDcha.Name = "pnlDcha"
        Me.pnlDcha.Size = New System.Drawing.Size(341, 340)
        Me.pnlDcha.TabIndex = 8
        Me.pnlDcha.Visible = False
        '
        'grdRangoHoras
        '
        Me.grdRangoHoras.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRangoHoras.Location = New System.Drawing.Point(9, 8)
        Me.grdRangoHoras.MainView = Me.grvRangoHoras
        Me.grdRangoHoras.Name = "grdRangoHoras"
        Me.grdRangoHoras.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.repCheckEdit})
        Me.grdRangoHoras.Size = New System.Drawing.Size(326, 296)
        Me.grdRangoHoras.TabIndex = 1
        Me.grdRangoHoras.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvRangoHoras})
        '
        'grvRangoHoras
        '
        Me.grvRangoHoras.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colHORA_Desde, Me.colHORA_Hasta, Me.colHORA_IDNivel, Me.colHORA_Nivel, Me.colHORA_Productivo, Me.colHORA_Color, Me.colHORA_KWHasta})
        Me.grvRangoHoras.GridControl = Me.grdRangoHoras
        Me.grvRangoHoras.Name = "grvRangoHoras"
        Me.grvRangoHoras.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvRangoHoras.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvRangoHoras.OptionsBehavior.ReadOnly = True
        Me.grvRangoHoras.OptionsCustomization.AllowColumnMoving = False
        Me.grvRangoHoras.OptionsCustomization.AllowColumnResizing = False
        Me.grvRangoHoras.OptionsCustomization.AllowFilter = False
        Me.grvRangoHoras.OptionsCustomization.AllowGroup = False
        Me.grvRangoHoras.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvRangoHoras.OptionsCustomization.AllowSort = False
        Me.grvRangoHoras.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvRangoHoras.OptionsView.ShowGroupPanel = False
        Me.grvRangoHoras.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colHORA_Desde
        '
        Me.colHORA_Desde.Caption = "De:"
        Me.colHORA_Desde.DisplayFormat.FormatString = "HH:mm"
        Me.colHORA_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colHORA_Desde.FieldName = "HoraDesde"
        Me.colHORA_Desde.Name = "colHORA_Desde"
        Me.colHORA_Desde.OptionsColumn.AllowFocus = False
        Me.colHORA_Desde.OptionsColumn.FixedWidth = True
        Me.colHORA_Desde.OptionsColumn.ReadOnly = True
        Me.colHORA_Desde.Visible = True
        Me.colHORA_Desde.VisibleIndex = 0
        Me.colHORA_Desde.Width = 60
        '
        'colHORA_Hasta
        '
        Me.colHORA_Hasta.Caption = "A:"
        Me.colHORA_Hasta.DisplayFormat.FormatString = "HH:mm"
        Me.colHORA_Hasta.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colHORA_Hasta.FieldName = "HoraHasta"
        Me.colHORA_Hasta.Name = "colHORA_Hasta"
        Me.colHORA_Hasta.OptionsColumn.AllowFocus = False
        Me.colHORA_Hasta.OptionsColumn.FixedWidth = True
        Me.colHORA_Hasta.OptionsColumn.ReadOnly = True
        Me.colHORA_Hasta.Visible = True
        Me.colHORA_Hasta.VisibleIndex = 1
        Me.colHORA_Hasta.Width = 60
        '
        'colHORA_IDNivel
        '
        Me.colHORA_IDNivel.Caption = "IDNivel"
        Me.colHORA_IDNivel.FieldName = "IDNivel"
        Me.colHORA_IDNivel.Name = "colHORA_IDNivel"
        Me.colHORA_IDNivel.OptionsColumn.AllowFocus = False
        Me.colHORA_IDNivel.OptionsColumn.FixedWidth = True
        Me.colHORA_IDNivel.OptionsColumn.ReadOnly = True
        '
        'colHORA_Nivel
        '
        Me.colHORA_Nivel.Caption = "Nivel"
        Me.colHORA_Nivel.FieldName = "Nivel"
        Me.colHORA_Nivel.Name = "colHORA_Nivel"
        Me.colHORA_Nivel.OptionsColumn.AllowFocus = False
        Me.colHORA_Nivel.OptionsColumn.ReadOnly = True
        Me.colHORA_Nivel.Visible = True
        Me.colHORA_Nivel.VisibleIndex = 2
        Me.colHORA_Nivel.Width = 146
        '
        'colHORA_Productivo
        '
        Me.colHORA_Productivo.Caption = "Produc."
        Me.colHORA_Productivo.ColumnEdit = Me.repCheckEdit
        Me.colHORA_Productivo.FieldName = "Productivo"
        Me.colHORA_Productivo.Name = "colHORA_Productivo"
        Me.colHORA_Productivo.OptionsColumn.AllowFocus = False
        Me.colHORA_Productivo.OptionsColumn.FixedWidth = True
        Me.colHORA_Productivo.OptionsColumn.ReadOnly = True
        Me.colHORA_Productivo.Visible = True
        Me.colHORA_Productivo.VisibleIndex = 3
        Me.colHORA_Productivo.Width = 60
        '
        'repCheckEdit
        '
        Me.repCheckEdit.AutoHeight = False
        Me.repCheckEdit.Name = "repCheckEdit"
        '
        'colHORA_Color
        '
        Me.colHORA_Color.Caption = "Color"
        Me.colHORA_Color.FieldName = "Color"
        Me.colHORA_Color.Name = "colHORA_Color"
        Me.colHORA_Color.OptionsColumn.AllowFocus = False
        Me.colHORA_Color.OptionsColumn.FixedWidth = True
        Me.colHORA_Color.OptionsColumn.ReadOnly = True
        '
        'colHORA_KWHasta
        '
        Me.colHORA_KWHasta.Caption = "Nivel kW"
        Me.colHORA_KWHasta.FieldName = "KWHasta"
        Me.colHORA_KWHasta.Name = "colHORA_KWHasta"
        Me.colHORA_KWHasta.OptionsColumn.AllowFocus = False
        Me.colHORA_KWHasta.OptionsColumn.FixedWidth = True
        Me.colHORA_KWHasta.OptionsColumn.ReadOnly = True
        '
        'sbtRangoHoras_Eliminar
        '
        Me.sbtRangoHoras_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtRangoHoras_Eliminar.ImageIndex = 5
        Me.sbtRangoHoras_Eliminar.ImageList = Me.imcBotones
        Me.sbtRangoHoras_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtRangoHoras_Eliminar.Location = New System.Drawing.Point(298, 310)
        Me.sbtRangoHoras_Eliminar.Name = "sbtRangoHoras_Eliminar"
        Me.sbtRangoHoras_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.sbtRangoHoras_Eliminar.TabIndex = 2
        '
        'sbtGuardar
        '
        Me.sbtGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtGuardar.Enabled = False
        Me.sbtGuardar.ImageIndex = 0
        Me.sbtGuardar.ImageList = Me.imcBotones
        Me.sbtGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGuardar.Location = New System.Drawing.Point(685, 417)
        Me.sbtGuardar.Name = "sbtGuardar"
        Me.sbtGuardar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGuardar.TabIndex = 4
        Me.sbtGuardar.ToolTip = "Guardar"
        Me.sbtGuardar.Visible = False
        '
        'sbtEditar
        '
        Me.sbtEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtEditar.ImageIndex = 2
        Me.sbtEditar.ImageList = Me.imcBotones
        Me.sbtEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtEditar.Location = New System.Drawing.Point(730, 417)
        Me.sbtEditar.Name = "sbtEditar"
        Me.sbtEditar.Size = New System.Drawing.Size(37, 23)
        Me.sbtEditar.TabIndex = 5
        Me.sbtEditar.ToolTip = "Editar"
        '
        'frmADMIN_Modelo
        '
        Me.ClientSize = New System.Drawing.Size(779, 447)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.xtcTABS)
        Me.Controls.Add(Me.sbtEditar)
        Me.Controls.Add(Me.sbtGuardar)
        Me.Controls.Add(Me.sbtCancelar)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.MinimumSize = New System.Drawing.Size(790, 485)
        Me.Name = "frmADMIN_Modelo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crear/Editar Modelo de Consumo"
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkV.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkM.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFechas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvMOD_Fechas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcTABS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcTABS.ResumeLayout(False)
        Me.tabDatosModelo.ResumeLayout(False)
        Me.tabDatosModelo.PerformLayout()
        CType(Me.grpFechas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFechas.ResumeLayout(False)
        Me.grpFechas.PerformLayout()
        CType(Me.dteFEC_Hasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFEC_Hasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFEC_Desde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFEC_Desde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabModelo.ResumeLayout(False)
        CType(Me.pnlIzda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlIzda.ResumeLayout(False)
        Me.pnlIzda.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctNoProductivo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpHORA_NuevoRango, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpHORA_NuevoRango.ResumeLayout(False)
        Me.grpHORA_NuevoRango.PerformLayout()
        CType(Me.rtcHoras.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtcHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHORA_Nivel.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHORA_Productivo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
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
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueNivelPorDefecto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlDcha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDcha.ResumeLayout(False)
        CType(Me.grdRangoHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvRangoHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.repCheckEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
