<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrConsumo_PorDispositivoYPeriodo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrConsumo_PorDispositivoYPeriodo))
        Me.lblDesde = New DevExpress.XtraEditors.LabelControl()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.speNumDias = New DevExpress.XtraEditors.SpinEdit()
        Me.lblNumDias = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDispositivo = New DevExpress.XtraEditors.LabelControl()
        Me.cmbDispositivo = New DevExpress.XtraEditors.LookUpEdit()
        Me.sbtConsultar = New DevExpress.XtraEditors.SimpleButton()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.lblHasta_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblHasta = New DevExpress.XtraEditors.LabelControl()
        Me.xtpDetallesDiarios = New DevExpress.XtraTab.XtraTabPage()
        Me.grdConsumos = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.grvConsumos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDPeriodo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFecha = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNombrePeriodo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEnergia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCoste = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCO2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMaximo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMinimo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMedio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPHI = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.xtpCONSUMO = New DevExpress.XtraTab.XtraTabPage()
        Me.lblConceptosAdicionales = New DevExpress.XtraEditors.LabelControl()
        Me.grdResumen = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemPictureEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.grvPeriodos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colRES_IDPeriodo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Periodo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Energia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Precio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Coste = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_CO2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Maximo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Minimo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_Medio = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colRES_PHI = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.pnlOtrosConceptos = New DevExpress.XtraEditors.PanelControl()
        Me.lblResumen = New DevExpress.XtraEditors.LabelControl()
        Me.xtcTabs = New DevExpress.XtraTab.XtraTabControl()
        CType(Me.speNumDias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDispositivo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpDetallesDiarios.SuspendLayout()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtpCONSUMO.SuspendLayout()
        CType(Me.grdResumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvPeriodos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlOtrosConceptos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblDesde
        '
        Me.lblDesde.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Name = "lblDesde"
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
        Me.ToolTipController1.SetSuperTip(Me.btnAyuda, CType(resources.GetObject("btnAyuda.SuperTip"), DevExpress.Utils.SuperToolTip))
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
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
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
        '
        'speNumDias
        '
        resources.ApplyResources(Me.speNumDias, "speNumDias")
        Me.speNumDias.Name = "speNumDias"
        Me.speNumDias.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.speNumDias.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speNumDias.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.speNumDias.Properties.Mask.MaskType = CType(resources.GetObject("speNumDias.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speNumDias.Properties.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.speNumDias.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.speNumDias.TabStop = False
        '
        'lblNumDias
        '
        Me.lblNumDias.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblNumDias, "lblNumDias")
        Me.lblNumDias.Name = "lblNumDias"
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
        'lblDispositivo
        '
        resources.ApplyResources(Me.lblDispositivo, "lblDispositivo")
        Me.lblDispositivo.Name = "lblDispositivo"
        '
        'cmbDispositivo
        '
        resources.ApplyResources(Me.cmbDispositivo, "cmbDispositivo")
        Me.cmbDispositivo.Name = "cmbDispositivo"
        Me.cmbDispositivo.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbDispositivo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDispositivo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDispositivo.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbDispositivo.Properties.Columns"), resources.GetString("cmbDispositivo.Properties.Columns1"), CType(resources.GetObject("cmbDispositivo.Properties.Columns2"), Integer), CType(resources.GetObject("cmbDispositivo.Properties.Columns3"), DevExpress.Utils.FormatType), resources.GetString("cmbDispositivo.Properties.Columns4"), CType(resources.GetObject("cmbDispositivo.Properties.Columns5"), Boolean), CType(resources.GetObject("cmbDispositivo.Properties.Columns6"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("cmbDispositivo.Properties.Columns7"), DevExpress.Data.ColumnSortOrder))})
        Me.cmbDispositivo.Properties.DisplayMember = "Descripcion"
        Me.cmbDispositivo.Properties.NullText = resources.GetString("cmbDispositivo.Properties.NullText")
        Me.cmbDispositivo.Properties.PopupSizeable = False
        Me.cmbDispositivo.Properties.ShowFooter = False
        Me.cmbDispositivo.Properties.ShowHeader = False
        Me.cmbDispositivo.Properties.ValueMember = "IDDispositivo"
        '
        'sbtConsultar
        '
        resources.ApplyResources(Me.sbtConsultar, "sbtConsultar")
        Me.sbtConsultar.Name = "sbtConsultar"
        '
        'dteDesde
        '
        resources.ApplyResources(Me.dteDesde, "dteDesde")
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblHasta_Caption
        '
        Me.lblHasta_Caption.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblHasta_Caption, "lblHasta_Caption")
        Me.lblHasta_Caption.Name = "lblHasta_Caption"
        '
        'lblHasta
        '
        Me.lblHasta.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Name = "lblHasta"
        '
        'xtpDetallesDiarios
        '
        Me.xtpDetallesDiarios.Controls.Add(Me.grdConsumos)
        Me.xtpDetallesDiarios.Name = "xtpDetallesDiarios"
        resources.ApplyResources(Me.xtpDetallesDiarios, "xtpDetallesDiarios")
        '
        'grdConsumos
        '
        resources.ApplyResources(Me.grdConsumos, "grdConsumos")
        Me.grdConsumos.MainView = Me.grvConsumos
        Me.grdConsumos.Name = "grdConsumos"
        Me.grdConsumos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvConsumos})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.grdConsumos
        Me.GridView1.Name = "GridView1"
        '
        'grvConsumos
        '
        Me.grvConsumos.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.grvConsumos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDPeriodo, Me.colFecha, Me.colNombrePeriodo, Me.colEnergia, Me.colCoste, Me.colCO2, Me.colMaximo, Me.colMinimo, Me.colMedio, Me.colPHI})
        Me.grvConsumos.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvConsumos.GridControl = Me.grdConsumos
        Me.grvConsumos.GroupCount = 1
        Me.grvConsumos.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        resources.ApplyResources(Me.grvConsumos, "grvConsumos")
        Me.grvConsumos.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary1"), Me.colEnergia, resources.GetString("grvConsumos.GroupSummary2")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary3"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary4"), Me.colCoste, resources.GetString("grvConsumos.GroupSummary5"), resources.GetString("grvConsumos.GroupSummary6")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary7"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary8"), Me.colCO2, resources.GetString("grvConsumos.GroupSummary9")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary10"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary11"), Me.colMaximo, resources.GetString("grvConsumos.GroupSummary12")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary13"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary14"), Me.colMinimo, resources.GetString("grvConsumos.GroupSummary15")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary16"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary17"), Me.colMedio, resources.GetString("grvConsumos.GroupSummary18")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvConsumos.GroupSummary19"), DevExpress.Data.SummaryItemType), resources.GetString("grvConsumos.GroupSummary20"), Me.colPHI, resources.GetString("grvConsumos.GroupSummary21"))})
        Me.grvConsumos.Name = "grvConsumos"
        Me.grvConsumos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvConsumos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvConsumos.OptionsBehavior.Editable = False
        Me.grvConsumos.OptionsCustomization.AllowColumnMoving = False
        Me.grvConsumos.OptionsCustomization.AllowColumnResizing = False
        Me.grvConsumos.OptionsCustomization.AllowFilter = False
        Me.grvConsumos.OptionsCustomization.AllowGroup = False
        Me.grvConsumos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvConsumos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvConsumos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvConsumos.OptionsMenu.EnableColumnMenu = False
        Me.grvConsumos.OptionsMenu.EnableFooterMenu = False
        Me.grvConsumos.OptionsMenu.EnableGroupPanelMenu = False
        Me.grvConsumos.OptionsView.ColumnAutoWidth = False
        Me.grvConsumos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvConsumos.OptionsView.ShowGroupPanel = False
        Me.grvConsumos.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colFecha, DevExpress.Data.ColumnSortOrder.Ascending)})
        '
        'colIDPeriodo
        '
        resources.ApplyResources(Me.colIDPeriodo, "colIDPeriodo")
        Me.colIDPeriodo.FieldName = "IDPeriodo"
        Me.colIDPeriodo.Name = "colIDPeriodo"
        '
        'colFecha
        '
        resources.ApplyResources(Me.colFecha, "colFecha")
        Me.colFecha.DisplayFormat.FormatString = Global.MelveNix.mdlMultiidioma.FMT_FECHA
        Me.colFecha.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFecha.FieldName = "Fecha"
        Me.colFecha.GroupFormat.FormatString = "d"
        Me.colFecha.GroupFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colFecha.GroupInterval = DevExpress.XtraGrid.ColumnGroupInterval.[Date]
        Me.colFecha.Name = "colFecha"
        Me.colFecha.OptionsColumn.AllowMove = False
        Me.colFecha.OptionsColumn.FixedWidth = True
        '
        'colNombrePeriodo
        '
        resources.ApplyResources(Me.colNombrePeriodo, "colNombrePeriodo")
        Me.colNombrePeriodo.FieldName = "NombrePeriodo"
        Me.colNombrePeriodo.Name = "colNombrePeriodo"
        Me.colNombrePeriodo.OptionsColumn.AllowMove = False
        '
        'colEnergia
        '
        resources.ApplyResources(Me.colEnergia, "colEnergia")
        Me.colEnergia.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colEnergia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colEnergia.FieldName = "SUM_EnergiaQH"
        Me.colEnergia.Name = "colEnergia"
        Me.colEnergia.OptionsColumn.FixedWidth = True
        Me.colEnergia.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colEnergia.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colEnergia.Summary1"), resources.GetString("colEnergia.Summary2"), resources.GetString("colEnergia.Summary3"))})
        '
        'colCoste
        '
        resources.ApplyResources(Me.colCoste, "colCoste")
        Me.colCoste.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.colCoste.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCoste.FieldName = "Coste"
        Me.colCoste.Name = "colCoste"
        Me.colCoste.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colCoste.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colCoste.Summary1"), resources.GetString("colCoste.Summary2"), resources.GetString("colCoste.Summary3"))})
        '
        'colCO2
        '
        resources.ApplyResources(Me.colCO2, "colCO2")
        Me.colCO2.DisplayFormat.FormatString = "{0:#,##0 kg}"
        Me.colCO2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCO2.FieldName = "CO2"
        Me.colCO2.Name = "colCO2"
        Me.colCO2.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colCO2.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colCO2.Summary1"), resources.GetString("colCO2.Summary2"), resources.GetString("colCO2.Summary3"))})
        '
        'colMaximo
        '
        resources.ApplyResources(Me.colMaximo, "colMaximo")
        Me.colMaximo.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colMaximo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMaximo.FieldName = "MAX_EnergiaQH"
        Me.colMaximo.Name = "colMaximo"
        Me.colMaximo.OptionsColumn.FixedWidth = True
        Me.colMaximo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colMaximo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colMaximo.Summary1"), resources.GetString("colMaximo.Summary2"), resources.GetString("colMaximo.Summary3"))})
        '
        'colMinimo
        '
        resources.ApplyResources(Me.colMinimo, "colMinimo")
        Me.colMinimo.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colMinimo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMinimo.FieldName = "MIN_EnergiaQH"
        Me.colMinimo.Name = "colMinimo"
        Me.colMinimo.OptionsColumn.FixedWidth = True
        Me.colMinimo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colMinimo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colMinimo.Summary1"), resources.GetString("colMinimo.Summary2"), resources.GetString("colMinimo.Summary3"))})
        '
        'colMedio
        '
        resources.ApplyResources(Me.colMedio, "colMedio")
        Me.colMedio.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colMedio.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMedio.FieldName = "AVG_EnergiaQH"
        Me.colMedio.Name = "colMedio"
        Me.colMedio.OptionsColumn.FixedWidth = True
        Me.colMedio.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colMedio.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colMedio.Summary1"), resources.GetString("colMedio.Summary2"), resources.GetString("colMedio.Summary3"))})
        '
        'colPHI
        '
        resources.ApplyResources(Me.colPHI, "colPHI")
        Me.colPHI.DisplayFormat.FormatString = "{0:P2}"
        Me.colPHI.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colPHI.FieldName = "AVG_CosPHI"
        Me.colPHI.Name = "colPHI"
        Me.colPHI.OptionsColumn.FixedWidth = True
        Me.colPHI.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colPHI.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colPHI.Summary1"), resources.GetString("colPHI.Summary2"), resources.GetString("colPHI.Summary3"))})
        '
        'xtpCONSUMO
        '
        Me.xtpCONSUMO.Controls.Add(Me.lblResumen)
        Me.xtpCONSUMO.Controls.Add(Me.pnlOtrosConceptos)
        Me.xtpCONSUMO.Controls.Add(Me.grdResumen)
        Me.xtpCONSUMO.Controls.Add(Me.lblConceptosAdicionales)
        Me.xtpCONSUMO.Name = "xtpCONSUMO"
        resources.ApplyResources(Me.xtpCONSUMO, "xtpCONSUMO")
        '
        'lblConceptosAdicionales
        '
        Me.lblConceptosAdicionales.Appearance.Font = CType(resources.GetObject("lblConceptosAdicionales.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblConceptosAdicionales, "lblConceptosAdicionales")
        Me.lblConceptosAdicionales.Name = "lblConceptosAdicionales"
        '
        'grdResumen
        '
        resources.ApplyResources(Me.grdResumen, "grdResumen")
        Me.grdResumen.MainView = Me.grvPeriodos
        Me.grdResumen.Name = "grdResumen"
        Me.grdResumen.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemPictureEdit1})
        Me.grdResumen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvPeriodos})
        '
        'GridView2
        '
        Me.GridView2.GridControl = Me.grdResumen
        Me.GridView2.Name = "GridView2"
        '
        'RepositoryItemCheckEdit1
        '
        resources.ApplyResources(Me.RepositoryItemCheckEdit1, "RepositoryItemCheckEdit1")
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemPictureEdit1
        '
        Me.RepositoryItemPictureEdit1.Name = "RepositoryItemPictureEdit1"
        Me.RepositoryItemPictureEdit1.ReadOnly = True
        '
        'grvPeriodos
        '
        Me.grvPeriodos.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.grvPeriodos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colRES_IDPeriodo, Me.colRES_Periodo, Me.colRES_Energia, Me.colRES_Precio, Me.colRES_Coste, Me.colRES_CO2, Me.colRES_Maximo, Me.colRES_Minimo, Me.colRES_Medio, Me.colRES_PHI})
        Me.grvPeriodos.GridControl = Me.grdResumen
        Me.grvPeriodos.GroupSummary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvPeriodos.GroupSummary"), DevExpress.Data.SummaryItemType), resources.GetString("grvPeriodos.GroupSummary1"), CType(resources.GetObject("grvPeriodos.GroupSummary2"), DevExpress.XtraGrid.Columns.GridColumn), resources.GetString("grvPeriodos.GroupSummary3")), New DevExpress.XtraGrid.GridGroupSummaryItem(CType(resources.GetObject("grvPeriodos.GroupSummary4"), DevExpress.Data.SummaryItemType), resources.GetString("grvPeriodos.GroupSummary5"), CType(resources.GetObject("grvPeriodos.GroupSummary6"), DevExpress.XtraGrid.Columns.GridColumn), resources.GetString("grvPeriodos.GroupSummary7"))})
        Me.grvPeriodos.Name = "grvPeriodos"
        Me.grvPeriodos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvPeriodos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvPeriodos.OptionsBehavior.Editable = False
        Me.grvPeriodos.OptionsCustomization.AllowColumnMoving = False
        Me.grvPeriodos.OptionsCustomization.AllowColumnResizing = False
        Me.grvPeriodos.OptionsCustomization.AllowFilter = False
        Me.grvPeriodos.OptionsCustomization.AllowGroup = False
        Me.grvPeriodos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvPeriodos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvPeriodos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvPeriodos.OptionsView.ColumnAutoWidth = False
        Me.grvPeriodos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvPeriodos.OptionsView.ShowFooter = True
        Me.grvPeriodos.OptionsView.ShowGroupPanel = False
        '
        'colRES_IDPeriodo
        '
        resources.ApplyResources(Me.colRES_IDPeriodo, "colRES_IDPeriodo")
        Me.colRES_IDPeriodo.FieldName = "IDPeriodo"
        Me.colRES_IDPeriodo.Name = "colRES_IDPeriodo"
        '
        'colRES_Periodo
        '
        resources.ApplyResources(Me.colRES_Periodo, "colRES_Periodo")
        Me.colRES_Periodo.FieldName = "NombrePeriodo"
        Me.colRES_Periodo.Name = "colRES_Periodo"
        Me.colRES_Periodo.OptionsColumn.AllowMove = False
        '
        'colRES_Energia
        '
        resources.ApplyResources(Me.colRES_Energia, "colRES_Energia")
        Me.colRES_Energia.DisplayFormat.FormatString = "{0:#,##0.00 kWh}"
        Me.colRES_Energia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Energia.FieldName = "SUM_EnergiaQH"
        Me.colRES_Energia.Name = "colRES_Energia"
        Me.colRES_Energia.OptionsColumn.AllowSize = False
        Me.colRES_Energia.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_Energia.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_Energia.Summary1"), resources.GetString("colRES_Energia.Summary2"))})
        '
        'colRES_Precio
        '
        resources.ApplyResources(Me.colRES_Precio, "colRES_Precio")
        Me.colRES_Precio.DisplayFormat.FormatString = "{0:#,##0.00000 €}"
        Me.colRES_Precio.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Precio.FieldName = "Precio"
        Me.colRES_Precio.Name = "colRES_Precio"
        Me.colRES_Precio.OptionsColumn.AllowSize = False
        '
        'colRES_Coste
        '
        resources.ApplyResources(Me.colRES_Coste, "colRES_Coste")
        Me.colRES_Coste.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.colRES_Coste.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Coste.FieldName = "Coste"
        Me.colRES_Coste.Name = "colRES_Coste"
        Me.colRES_Coste.OptionsColumn.AllowSize = False
        Me.colRES_Coste.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_Coste.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_Coste.Summary1"), resources.GetString("colRES_Coste.Summary2"))})
        '
        'colRES_CO2
        '
        resources.ApplyResources(Me.colRES_CO2, "colRES_CO2")
        Me.colRES_CO2.DisplayFormat.FormatString = "{0:#,##0 kg}"
        Me.colRES_CO2.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_CO2.FieldName = "CO2"
        Me.colRES_CO2.Name = "colRES_CO2"
        Me.colRES_CO2.OptionsColumn.AllowSize = False
        Me.colRES_CO2.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_CO2.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_CO2.Summary1"), resources.GetString("colRES_CO2.Summary2"))})
        '
        'colRES_Maximo
        '
        resources.ApplyResources(Me.colRES_Maximo, "colRES_Maximo")
        Me.colRES_Maximo.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colRES_Maximo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Maximo.FieldName = "MAX_EnergiaQH"
        Me.colRES_Maximo.Name = "colRES_Maximo"
        Me.colRES_Maximo.OptionsColumn.AllowSize = False
        Me.colRES_Maximo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_Maximo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_Maximo.Summary1"), resources.GetString("colRES_Maximo.Summary2"))})
        '
        'colRES_Minimo
        '
        resources.ApplyResources(Me.colRES_Minimo, "colRES_Minimo")
        Me.colRES_Minimo.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colRES_Minimo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Minimo.FieldName = "MIN_EnergiaQH"
        Me.colRES_Minimo.Name = "colRES_Minimo"
        Me.colRES_Minimo.OptionsColumn.AllowSize = False
        Me.colRES_Minimo.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_Minimo.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_Minimo.Summary1"), resources.GetString("colRES_Minimo.Summary2"))})
        '
        'colRES_Medio
        '
        resources.ApplyResources(Me.colRES_Medio, "colRES_Medio")
        Me.colRES_Medio.DisplayFormat.FormatString = "{0:#,##0.0 kWh}"
        Me.colRES_Medio.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_Medio.FieldName = "AVG_EnergiaQH"
        Me.colRES_Medio.Name = "colRES_Medio"
        Me.colRES_Medio.OptionsColumn.AllowSize = False
        Me.colRES_Medio.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_Medio.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_Medio.Summary1"), resources.GetString("colRES_Medio.Summary2"))})
        '
        'colRES_PHI
        '
        resources.ApplyResources(Me.colRES_PHI, "colRES_PHI")
        Me.colRES_PHI.DisplayFormat.FormatString = "{0:P2}"
        Me.colRES_PHI.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colRES_PHI.FieldName = "AVG_CosPHI"
        Me.colRES_PHI.Name = "colRES_PHI"
        Me.colRES_PHI.OptionsColumn.AllowSize = False
        Me.colRES_PHI.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colRES_PHI.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colRES_PHI.Summary1"), resources.GetString("colRES_PHI.Summary2"))})
        '
        'pnlOtrosConceptos
        '
        resources.ApplyResources(Me.pnlOtrosConceptos, "pnlOtrosConceptos")
        Me.pnlOtrosConceptos.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlOtrosConceptos.Name = "pnlOtrosConceptos"
        '
        'lblResumen
        '
        Me.lblResumen.Appearance.Font = CType(resources.GetObject("lblResumen.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblResumen, "lblResumen")
        Me.lblResumen.Name = "lblResumen"
        '
        'xtcTabs
        '
        resources.ApplyResources(Me.xtcTabs, "xtcTabs")
        Me.xtcTabs.Name = "xtcTabs"
        Me.xtcTabs.SelectedTabPage = Me.xtpCONSUMO
        Me.xtcTabs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpCONSUMO, Me.xtpDetallesDiarios})
        '
        'sxfrConsumo_PorDispositivoYPeriodo
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblHasta)
        Me.Controls.Add(Me.lblHasta_Caption)
        Me.Controls.Add(Me.xtcTabs)
        Me.Controls.Add(Me.dteDesde)
        Me.Controls.Add(Me.sbtConsultar)
        Me.Controls.Add(Me.lblDispositivo)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.speNumDias)
        Me.Controls.Add(Me.cmbDispositivo)
        Me.Controls.Add(Me.lblDesde)
        Me.Controls.Add(Me.lblNumDias)
        Me.Name = "sxfrConsumo_PorDispositivoYPeriodo"
        CType(Me.speNumDias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDispositivo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpDetallesDiarios.ResumeLayout(False)
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtpCONSUMO.ResumeLayout(False)
        Me.xtpCONSUMO.PerformLayout()
        CType(Me.grdResumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPictureEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvPeriodos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlOtrosConceptos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xtcTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents speNumDias As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblNumDias As DevExpress.XtraEditors.LabelControl
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDispositivo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbDispositivo As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents sbtConsultar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblHasta_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents xtpDetallesDiarios As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents grdConsumos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvConsumos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDPeriodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFecha As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNombrePeriodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colEnergia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCoste As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCO2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMaximo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMinimo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMedio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPHI As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents xtpCONSUMO As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblResumen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlOtrosConceptos As DevExpress.XtraEditors.PanelControl
    Friend WithEvents grdResumen As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvPeriodos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colRES_IDPeriodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Periodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Energia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Precio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Coste As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_CO2 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Maximo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Minimo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_Medio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colRES_PHI As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemPictureEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents lblConceptosAdicionales As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents xtcTabs As DevExpress.XtraTab.XtraTabControl
End Class
