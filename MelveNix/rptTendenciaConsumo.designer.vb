<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptTendenciaConsumo
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptTendenciaConsumo))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.tblDetalles = New DevExpress.XtraReports.UI.XRTable()
        Me.rowFilaDetalles = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellDia = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellProductivo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellEurosProductivos = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellTendenciaProductiva = New DevExpress.XtraReports.UI.XRTableCell()
        Me.Tendencia_Positiva = New DevExpress.XtraReports.UI.FormattingRule()
        Me.Tendencia_Negativa = New DevExpress.XtraReports.UI.FormattingRule()
        Me.cellNoProductivo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellEurosNoProductivos = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellTendenciaNoProductiva = New DevExpress.XtraReports.UI.XRTableCell()
        Me.Tendencia_Positiva_NoProductiva = New DevExpress.XtraReports.UI.FormattingRule()
        Me.Tendencia_Negativa_NoProductiva = New DevExpress.XtraReports.UI.FormattingRule()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrpiFecha = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.lblAgrupacion_Caption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAgrupacion = New DevExpress.XtraReports.UI.XRLabel()
        Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine()
        Me.tblEncabezado = New DevExpress.XtraReports.UI.XRTable()
        Me.rowEncabezado = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellDia_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGND_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellModelo_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.lnPie = New DevExpress.XtraReports.UI.XRLine()
        Me.xpiPagina = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellProductivo_SUM = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellEurosProductivos_SUM = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellTendenciaProductiva_Resumen = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellNoProductivo_SUM = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellEurosNoProductivos_SUM = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellTendenciaNoProductiva_Resumen = New DevExpress.XtraReports.UI.XRTableCell()
        CType(Me.tblDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.tblDetalles})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'tblDetalles
        '
        Me.tblDetalles.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.tblDetalles, "tblDetalles")
        Me.tblDetalles.Name = "tblDetalles"
        Me.tblDetalles.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.rowFilaDetalles})
        Me.tblDetalles.StylePriority.UseBorders = False
        Me.tblDetalles.StylePriority.UseFont = False
        '
        'rowFilaDetalles
        '
        Me.rowFilaDetalles.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia, Me.cellProductivo, Me.cellEurosProductivos, Me.cellTendenciaProductiva, Me.cellNoProductivo, Me.cellEurosNoProductivos, Me.cellTendenciaNoProductiva})
        resources.ApplyResources(Me.rowFilaDetalles, "rowFilaDetalles")
        Me.rowFilaDetalles.Name = "rowFilaDetalles"
        Me.rowFilaDetalles.Weight = 1.0R
        '
        'cellDia
        '
        resources.ApplyResources(Me.cellDia, "cellDia")
        Me.cellDia.Name = "cellDia"
        Me.cellDia.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellDia.StylePriority.UseFont = False
        Me.cellDia.StylePriority.UsePadding = False
        Me.cellDia.StylePriority.UseTextAlignment = False
        Me.cellDia.Weight = 0.540886108637558R
        '
        'cellProductivo
        '
        resources.ApplyResources(Me.cellProductivo, "cellProductivo")
        Me.cellProductivo.Name = "cellProductivo"
        Me.cellProductivo.StylePriority.UseFont = False
        Me.cellProductivo.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary1, "XrSummary1")
        Me.cellProductivo.Summary = XrSummary1
        Me.cellProductivo.Weight = 0.6945767344895275R
        '
        'cellEurosProductivos
        '
        resources.ApplyResources(Me.cellEurosProductivos, "cellEurosProductivos")
        Me.cellEurosProductivos.Name = "cellEurosProductivos"
        Me.cellEurosProductivos.StylePriority.UseFont = False
        Me.cellEurosProductivos.StylePriority.UseTextAlignment = False
        Me.cellEurosProductivos.Weight = 0.5512513687634607R
        '
        'cellTendenciaProductiva
        '
        resources.ApplyResources(Me.cellTendenciaProductiva, "cellTendenciaProductiva")
        Me.cellTendenciaProductiva.FormattingRules.Add(Me.Tendencia_Positiva)
        Me.cellTendenciaProductiva.FormattingRules.Add(Me.Tendencia_Negativa)
        Me.cellTendenciaProductiva.Name = "cellTendenciaProductiva"
        Me.cellTendenciaProductiva.StylePriority.UseFont = False
        Me.cellTendenciaProductiva.StylePriority.UseTextAlignment = False
        Me.cellTendenciaProductiva.Weight = 0.5512513880048115R
        '
        'Tendencia_Positiva
        '
        Me.Tendencia_Positiva.Condition = "[Productivo_Tendencia] > 0"
        Me.Tendencia_Positiva.Formatting.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tendencia_Positiva.Formatting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tendencia_Positiva.Name = "Tendencia_Positiva"
        '
        'Tendencia_Negativa
        '
        Me.Tendencia_Negativa.Condition = "[Productivo_Tendencia] <= 0"
        Me.Tendencia_Negativa.Formatting.ForeColor = System.Drawing.Color.Green
        Me.Tendencia_Negativa.Name = "Tendencia_Negativa"
        '
        'cellNoProductivo
        '
        resources.ApplyResources(Me.cellNoProductivo, "cellNoProductivo")
        Me.cellNoProductivo.Name = "cellNoProductivo"
        Me.cellNoProductivo.StylePriority.UseFont = False
        Me.cellNoProductivo.StylePriority.UseTextAlignment = False
        Me.cellNoProductivo.Weight = 0.6944846810431436R
        '
        'cellEurosNoProductivos
        '
        resources.ApplyResources(Me.cellEurosNoProductivos, "cellEurosNoProductivos")
        Me.cellEurosNoProductivos.Name = "cellEurosNoProductivos"
        Me.cellEurosNoProductivos.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellEurosNoProductivos.StylePriority.UseFont = False
        Me.cellEurosNoProductivos.StylePriority.UsePadding = False
        Me.cellEurosNoProductivos.StylePriority.UseTextAlignment = False
        Me.cellEurosNoProductivos.Weight = 0.5512513818400072R
        '
        'cellTendenciaNoProductiva
        '
        resources.ApplyResources(Me.cellTendenciaNoProductiva, "cellTendenciaNoProductiva")
        Me.cellTendenciaNoProductiva.FormattingRules.Add(Me.Tendencia_Positiva_NoProductiva)
        Me.cellTendenciaNoProductiva.FormattingRules.Add(Me.Tendencia_Negativa_NoProductiva)
        Me.cellTendenciaNoProductiva.Name = "cellTendenciaNoProductiva"
        Me.cellTendenciaNoProductiva.StylePriority.UseFont = False
        Me.cellTendenciaNoProductiva.StylePriority.UseTextAlignment = False
        Me.cellTendenciaNoProductiva.Weight = 0.5527948711929086R
        '
        'Tendencia_Positiva_NoProductiva
        '
        Me.Tendencia_Positiva_NoProductiva.Condition = "[NoProductivo_Tendencia] > 0"
        Me.Tendencia_Positiva_NoProductiva.Formatting.Font = New System.Drawing.Font("Lucida Sans", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Tendencia_Positiva_NoProductiva.Formatting.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Tendencia_Positiva_NoProductiva.Name = "Tendencia_Positiva_NoProductiva"
        '
        'Tendencia_Negativa_NoProductiva
        '
        Me.Tendencia_Negativa_NoProductiva.Condition = "[NoProductivo_Tendencia] <= 0"
        Me.Tendencia_Negativa_NoProductiva.Formatting.ForeColor = System.Drawing.Color.Green
        Me.Tendencia_Negativa_NoProductiva.Name = "Tendencia_Negativa_NoProductiva"
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.pctLogo_Mini, Me.xrpiFecha, Me.lblAgrupacion_Caption, Me.lblAgrupacion, Me.lnEncabezado, Me.tblEncabezado, Me.lblTitulo, Me.pctLogo})
        resources.ApplyResources(Me.TopMargin, "TopMargin")
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'pctLogo_Mini
        '
        resources.ApplyResources(Me.pctLogo_Mini, "pctLogo_Mini")
        Me.pctLogo_Mini.Image = CType(resources.GetObject("pctLogo_Mini.Image"), System.Drawing.Image)
        Me.pctLogo_Mini.Name = "pctLogo_Mini"
        Me.pctLogo_Mini.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'xrpiFecha
        '
        resources.ApplyResources(Me.xrpiFecha, "xrpiFecha")
        Me.xrpiFecha.Name = "xrpiFecha"
        Me.xrpiFecha.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.xrpiFecha.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrpiFecha.StylePriority.UseFont = False
        '
        'lblAgrupacion_Caption
        '
        resources.ApplyResources(Me.lblAgrupacion_Caption, "lblAgrupacion_Caption")
        Me.lblAgrupacion_Caption.Name = "lblAgrupacion_Caption"
        Me.lblAgrupacion_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblAgrupacion_Caption.StylePriority.UseFont = False
        '
        'lblAgrupacion
        '
        resources.ApplyResources(Me.lblAgrupacion, "lblAgrupacion")
        Me.lblAgrupacion.Name = "lblAgrupacion"
        Me.lblAgrupacion.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblAgrupacion.StylePriority.UseFont = False
        '
        'lnEncabezado
        '
        resources.ApplyResources(Me.lnEncabezado, "lnEncabezado")
        Me.lnEncabezado.LineWidth = 3
        Me.lnEncabezado.Name = "lnEncabezado"
        '
        'tblEncabezado
        '
        resources.ApplyResources(Me.tblEncabezado, "tblEncabezado")
        Me.tblEncabezado.Name = "tblEncabezado"
        Me.tblEncabezado.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.rowEncabezado})
        Me.tblEncabezado.StylePriority.UseBackColor = False
        Me.tblEncabezado.StylePriority.UseFont = False
        Me.tblEncabezado.StylePriority.UseForeColor = False
        '
        'rowEncabezado
        '
        resources.ApplyResources(Me.rowEncabezado, "rowEncabezado")
        Me.rowEncabezado.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia_Caption, Me.cellGND_Caption, Me.XrTableCell2, Me.XrTableCell4, Me.XrTableCell3, Me.XrTableCell1, Me.cellModelo_Caption})
        Me.rowEncabezado.Name = "rowEncabezado"
        Me.rowEncabezado.StylePriority.UseBackColor = False
        Me.rowEncabezado.StylePriority.UseBorderColor = False
        Me.rowEncabezado.Weight = 1.0R
        '
        'cellDia_Caption
        '
        resources.ApplyResources(Me.cellDia_Caption, "cellDia_Caption")
        Me.cellDia_Caption.Name = "cellDia_Caption"
        Me.cellDia_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellDia_Caption.StylePriority.UsePadding = False
        Me.cellDia_Caption.StylePriority.UseTextAlignment = False
        Me.cellDia_Caption.Weight = 0.5408857585091831R
        '
        'cellGND_Caption
        '
        resources.ApplyResources(Me.cellGND_Caption, "cellGND_Caption")
        Me.cellGND_Caption.Name = "cellGND_Caption"
        Me.cellGND_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGND_Caption.StylePriority.UsePadding = False
        Me.cellGND_Caption.StylePriority.UseTextAlignment = False
        Me.cellGND_Caption.Weight = 0.6945757251524128R
        '
        'XrTableCell2
        '
        resources.ApplyResources(Me.XrTableCell2, "XrTableCell2")
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.Weight = 0.551251135619473R
        '
        'XrTableCell4
        '
        resources.ApplyResources(Me.XrTableCell4, "XrTableCell4")
        Me.XrTableCell4.Name = "XrTableCell4"
        Me.XrTableCell4.StylePriority.UseTextAlignment = False
        Me.XrTableCell4.Weight = 0.5512509817625967R
        '
        'XrTableCell3
        '
        resources.ApplyResources(Me.XrTableCell3, "XrTableCell3")
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.StylePriority.UseTextAlignment = False
        Me.XrTableCell3.Weight = 0.6944840494984899R
        '
        'XrTableCell1
        '
        resources.ApplyResources(Me.XrTableCell1, "XrTableCell1")
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.StylePriority.UseTextAlignment = False
        Me.XrTableCell1.Weight = 0.5512508867798506R
        '
        'cellModelo_Caption
        '
        resources.ApplyResources(Me.cellModelo_Caption, "cellModelo_Caption")
        Me.cellModelo_Caption.Name = "cellModelo_Caption"
        Me.cellModelo_Caption.StylePriority.UseTextAlignment = False
        Me.cellModelo_Caption.Weight = 0.5527937789584982R
        '
        'lblTitulo
        '
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblTitulo.StylePriority.UseFont = False
        '
        'pctLogo
        '
        resources.ApplyResources(Me.pctLogo, "pctLogo")
        Me.pctLogo.Image = CType(resources.GetObject("pctLogo.Image"), System.Drawing.Image)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lnPie, Me.xpiPagina})
        resources.ApplyResources(Me.BottomMargin, "BottomMargin")
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'lnPie
        '
        resources.ApplyResources(Me.lnPie, "lnPie")
        Me.lnPie.LineWidth = 3
        Me.lnPie.Name = "lnPie"
        '
        'xpiPagina
        '
        resources.ApplyResources(Me.xpiPagina, "xpiPagina")
        Me.xpiPagina.Name = "xpiPagina"
        Me.xpiPagina.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.xpiPagina.StylePriority.UseFont = False
        Me.xpiPagina.StylePriority.UseTextAlignment = False
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1, Me.XrTable1})
        resources.ApplyResources(Me.GroupFooter1, "GroupFooter1")
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'XrLabel1
        '
        resources.ApplyResources(Me.XrLabel1, "XrLabel1")
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        '
        'XrTable1
        '
        Me.XrTable1.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrTable1, "XrTable1")
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellProductivo_SUM, Me.cellEurosProductivos_SUM, Me.cellTendenciaProductiva_Resumen, Me.cellNoProductivo_SUM, Me.cellEurosNoProductivos_SUM, Me.cellTendenciaNoProductiva_Resumen})
        resources.ApplyResources(Me.XrTableRow1, "XrTableRow1")
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'cellProductivo_SUM
        '
        resources.ApplyResources(Me.cellProductivo_SUM, "cellProductivo_SUM")
        Me.cellProductivo_SUM.Name = "cellProductivo_SUM"
        Me.cellProductivo_SUM.StylePriority.UseFont = False
        Me.cellProductivo_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary2, "XrSummary2")
        XrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellProductivo_SUM.Summary = XrSummary2
        Me.cellProductivo_SUM.Weight = 0.7287828852962438R
        '
        'cellEurosProductivos_SUM
        '
        resources.ApplyResources(Me.cellEurosProductivos_SUM, "cellEurosProductivos_SUM")
        Me.cellEurosProductivos_SUM.Name = "cellEurosProductivos_SUM"
        Me.cellEurosProductivos_SUM.StylePriority.UseFont = False
        Me.cellEurosProductivos_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary3, "XrSummary3")
        XrSummary3.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellEurosProductivos_SUM.Summary = XrSummary3
        Me.cellEurosProductivos_SUM.Weight = 0.5783993105068715R
        '
        'cellTendenciaProductiva_Resumen
        '
        resources.ApplyResources(Me.cellTendenciaProductiva_Resumen, "cellTendenciaProductiva_Resumen")
        Me.cellTendenciaProductiva_Resumen.Name = "cellTendenciaProductiva_Resumen"
        Me.cellTendenciaProductiva_Resumen.StylePriority.UseFont = False
        Me.cellTendenciaProductiva_Resumen.StylePriority.UseTextAlignment = False
        Me.cellTendenciaProductiva_Resumen.Weight = 0.5784002996868384R
        '
        'cellNoProductivo_SUM
        '
        resources.ApplyResources(Me.cellNoProductivo_SUM, "cellNoProductivo_SUM")
        Me.cellNoProductivo_SUM.Name = "cellNoProductivo_SUM"
        Me.cellNoProductivo_SUM.StylePriority.UseFont = False
        Me.cellNoProductivo_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary4, "XrSummary4")
        XrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellNoProductivo_SUM.Summary = XrSummary4
        Me.cellNoProductivo_SUM.Weight = 0.7286864576268519R
        '
        'cellEurosNoProductivos_SUM
        '
        resources.ApplyResources(Me.cellEurosNoProductivos_SUM, "cellEurosNoProductivos_SUM")
        Me.cellEurosNoProductivos_SUM.Name = "cellEurosNoProductivos_SUM"
        Me.cellEurosNoProductivos_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellEurosNoProductivos_SUM.StylePriority.UseFont = False
        Me.cellEurosNoProductivos_SUM.StylePriority.UsePadding = False
        Me.cellEurosNoProductivos_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary5, "XrSummary5")
        XrSummary5.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.cellEurosNoProductivos_SUM.Summary = XrSummary5
        Me.cellEurosNoProductivos_SUM.Weight = 0.5783994704255343R
        '
        'cellTendenciaNoProductiva_Resumen
        '
        resources.ApplyResources(Me.cellTendenciaNoProductiva_Resumen, "cellTendenciaNoProductiva_Resumen")
        Me.cellTendenciaNoProductiva_Resumen.Name = "cellTendenciaNoProductiva_Resumen"
        Me.cellTendenciaNoProductiva_Resumen.StylePriority.UseFont = False
        Me.cellTendenciaNoProductiva_Resumen.StylePriority.UseTextAlignment = False
        Me.cellTendenciaNoProductiva_Resumen.Weight = 0.5800189693624729R
        '
        'rptTendenciaConsumo
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.GroupFooter1})
        resources.ApplyResources(Me, "$this")
        Me.FormattingRuleSheet.AddRange(New DevExpress.XtraReports.UI.FormattingRule() {Me.Tendencia_Positiva, Me.Tendencia_Negativa, Me.Tendencia_Positiva_NoProductiva, Me.Tendencia_Negativa_NoProductiva})
        Me.PageHeight = 2969
        Me.PageWidth = 2101
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "10.1"
        CType(Me.tblDetalles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents pctLogo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblTitulo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xpiPagina As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents tblDetalles As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowFilaDetalles As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellDia As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellEurosNoProductivos As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tblEncabezado As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowEncabezado As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellDia_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGND_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellEurosNoProductivos_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellTendenciaNoProductiva As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellModelo_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellTendenciaNoProductiva_Resumen As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents xrpiFecha As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents cellProductivo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellEurosProductivos As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellTendenciaProductiva As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellNoProductivo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellProductivo_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellEurosProductivos_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellTendenciaProductiva_Resumen As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellNoProductivo_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents Tendencia_Positiva As DevExpress.XtraReports.UI.FormattingRule
    Friend WithEvents Tendencia_Negativa As DevExpress.XtraReports.UI.FormattingRule
    Friend WithEvents Tendencia_Positiva_NoProductiva As DevExpress.XtraReports.UI.FormattingRule
    Friend WithEvents Tendencia_Negativa_NoProductiva As DevExpress.XtraReports.UI.FormattingRule
    Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox
End Class
