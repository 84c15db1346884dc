<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptConsumos
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptConsumos))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.tblDetalles = New DevExpress.XtraReports.UI.XRTable
        Me.rowFilaDetalles = New DevExpress.XtraReports.UI.XRTableRow
        Me.cellDia = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellkW = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellCoste = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaKWH = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaEuros = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellPicoMaximo = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox
        Me.xrpiFecha = New DevExpress.XtraReports.UI.XRPageInfo
        Me.lblMes_Caption = New DevExpress.XtraReports.UI.XRLabel
        Me.lblAgrupacion_Caption = New DevExpress.XtraReports.UI.XRLabel
        Me.lblAgrupacion = New DevExpress.XtraReports.UI.XRLabel
        Me.lblMes = New DevExpress.XtraReports.UI.XRLabel
        Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine
        Me.tblEncabezado = New DevExpress.XtraReports.UI.XRTable
        Me.rowEncabezado = New DevExpress.XtraReports.UI.XRTableRow
        Me.cellDia_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellkW_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellCoste_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaKWH_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaEuros_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellPicoMaximo_Caption = New DevExpress.XtraReports.UI.XRTableCell
        Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand
        Me.lnPie = New DevExpress.XtraReports.UI.XRLine
        Me.xpiPagina = New DevExpress.XtraReports.UI.XRPageInfo
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.clsDia_SUM = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellkW_SUM = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellCoste_SUM = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaKWH_MED = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellMediaEuros_MED = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellPicoMaximo_Dia = New DevExpress.XtraReports.UI.XRTableCell
        Me.cellPicoMaximo_SUM = New DevExpress.XtraReports.UI.XRTableCell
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
        Me.tblDetalles.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.tblDetalles, "tblDetalles")
        Me.tblDetalles.Name = "tblDetalles"
        Me.tblDetalles.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.rowFilaDetalles})
        Me.tblDetalles.StylePriority.UseBorders = False
        Me.tblDetalles.StylePriority.UseFont = False
        '
        'rowFilaDetalles
        '
        Me.rowFilaDetalles.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia, Me.cellkW, Me.cellCoste, Me.cellMediaKWH, Me.cellMediaEuros, Me.cellPicoMaximo})
        resources.ApplyResources(Me.rowFilaDetalles, "rowFilaDetalles")
        Me.rowFilaDetalles.Name = "rowFilaDetalles"
        Me.rowFilaDetalles.Weight = 1
        '
        'cellDia
        '
        resources.ApplyResources(Me.cellDia, "cellDia")
        Me.cellDia.Name = "cellDia"
        Me.cellDia.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellDia.StylePriority.UseFont = False
        Me.cellDia.StylePriority.UsePadding = False
        Me.cellDia.StylePriority.UseTextAlignment = False
        Me.cellDia.Weight = 0.50706313433471448
        '
        'cellkW
        '
        resources.ApplyResources(Me.cellkW, "cellkW")
        Me.cellkW.Name = "cellkW"
        Me.cellkW.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellkW.StylePriority.UseFont = False
        Me.cellkW.StylePriority.UsePadding = False
        Me.cellkW.StylePriority.UseTextAlignment = False
        Me.cellkW.Weight = 1.2831162726592973
        '
        'cellCoste
        '
        resources.ApplyResources(Me.cellCoste, "cellCoste")
        Me.cellCoste.Name = "cellCoste"
        Me.cellCoste.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellCoste.StylePriority.UseFont = False
        Me.cellCoste.StylePriority.UsePadding = False
        Me.cellCoste.StylePriority.UseTextAlignment = False
        Me.cellCoste.Weight = 0.73104422653777891
        '
        'cellMediaKWH
        '
        resources.ApplyResources(Me.cellMediaKWH, "cellMediaKWH")
        Me.cellMediaKWH.Name = "cellMediaKWH"
        Me.cellMediaKWH.StylePriority.UseFont = False
        Me.cellMediaKWH.StylePriority.UseTextAlignment = False
        Me.cellMediaKWH.Weight = 0.631837220318324
        '
        'cellMediaEuros
        '
        resources.ApplyResources(Me.cellMediaEuros, "cellMediaEuros")
        Me.cellMediaEuros.Name = "cellMediaEuros"
        Me.cellMediaEuros.StylePriority.UseFont = False
        Me.cellMediaEuros.StylePriority.UseTextAlignment = False
        Me.cellMediaEuros.Weight = 0.62929912117356261
        '
        'cellPicoMaximo
        '
        resources.ApplyResources(Me.cellPicoMaximo, "cellPicoMaximo")
        Me.cellPicoMaximo.Name = "cellPicoMaximo"
        Me.cellPicoMaximo.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPicoMaximo.StylePriority.UseFont = False
        Me.cellPicoMaximo.StylePriority.UsePadding = False
        Me.cellPicoMaximo.StylePriority.UseTextAlignment = False
        Me.cellPicoMaximo.Weight = 0.80167399205781219
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.pctLogo_Mini, Me.xrpiFecha, Me.lblMes_Caption, Me.lblAgrupacion_Caption, Me.lblAgrupacion, Me.lblMes, Me.lnEncabezado, Me.tblEncabezado, Me.lblTitulo, Me.pctLogo})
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
        'lblMes_Caption
        '
        resources.ApplyResources(Me.lblMes_Caption, "lblMes_Caption")
        Me.lblMes_Caption.Name = "lblMes_Caption"
        Me.lblMes_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblMes_Caption.StylePriority.UseFont = False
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
        'lblMes
        '
        resources.ApplyResources(Me.lblMes, "lblMes")
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblMes.StylePriority.UseFont = False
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
        Me.rowEncabezado.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia_Caption, Me.cellkW_Caption, Me.cellCoste_Caption, Me.cellMediaKWH_Caption, Me.cellMediaEuros_Caption, Me.cellPicoMaximo_Caption})
        Me.rowEncabezado.Name = "rowEncabezado"
        Me.rowEncabezado.StylePriority.UseBackColor = False
        Me.rowEncabezado.StylePriority.UseBorderColor = False
        Me.rowEncabezado.Weight = 1
        '
        'cellDia_Caption
        '
        resources.ApplyResources(Me.cellDia_Caption, "cellDia_Caption")
        Me.cellDia_Caption.Name = "cellDia_Caption"
        Me.cellDia_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellDia_Caption.StylePriority.UsePadding = False
        Me.cellDia_Caption.StylePriority.UseTextAlignment = False
        Me.cellDia_Caption.Weight = 0.5070628853221265
        '
        'cellkW_Caption
        '
        resources.ApplyResources(Me.cellkW_Caption, "cellkW_Caption")
        Me.cellkW_Caption.Name = "cellkW_Caption"
        Me.cellkW_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellkW_Caption.StylePriority.UsePadding = False
        Me.cellkW_Caption.StylePriority.UseTextAlignment = False
        Me.cellkW_Caption.Weight = 1.2831174740643594
        '
        'cellCoste_Caption
        '
        resources.ApplyResources(Me.cellCoste_Caption, "cellCoste_Caption")
        Me.cellCoste_Caption.Name = "cellCoste_Caption"
        Me.cellCoste_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellCoste_Caption.StylePriority.UsePadding = False
        Me.cellCoste_Caption.StylePriority.UseTextAlignment = False
        Me.cellCoste_Caption.Weight = 0.73104459665957948
        '
        'cellMediaKWH_Caption
        '
        resources.ApplyResources(Me.cellMediaKWH_Caption, "cellMediaKWH_Caption")
        Me.cellMediaKWH_Caption.Name = "cellMediaKWH_Caption"
        Me.cellMediaKWH_Caption.StylePriority.UseTextAlignment = False
        Me.cellMediaKWH_Caption.Weight = 0.63183754124764338
        '
        'cellMediaEuros_Caption
        '
        resources.ApplyResources(Me.cellMediaEuros_Caption, "cellMediaEuros_Caption")
        Me.cellMediaEuros_Caption.Name = "cellMediaEuros_Caption"
        Me.cellMediaEuros_Caption.StylePriority.UseTextAlignment = False
        Me.cellMediaEuros_Caption.Weight = 0.62929944080799661
        '
        'cellPicoMaximo_Caption
        '
        resources.ApplyResources(Me.cellPicoMaximo_Caption, "cellPicoMaximo_Caption")
        Me.cellPicoMaximo_Caption.Name = "cellPicoMaximo_Caption"
        Me.cellPicoMaximo_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPicoMaximo_Caption.StylePriority.UsePadding = False
        Me.cellPicoMaximo_Caption.StylePriority.UseTextAlignment = False
        Me.cellPicoMaximo_Caption.Weight = 0.80167436765840703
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
        Me.XrTable1.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrTable1, "XrTable1")
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.clsDia_SUM, Me.cellkW_SUM, Me.cellCoste_SUM, Me.cellMediaKWH_MED, Me.cellMediaEuros_MED, Me.cellPicoMaximo_Dia, Me.cellPicoMaximo_SUM})
        resources.ApplyResources(Me.XrTableRow1, "XrTableRow1")
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1
        '
        'clsDia_SUM
        '
        resources.ApplyResources(Me.clsDia_SUM, "clsDia_SUM")
        Me.clsDia_SUM.Name = "clsDia_SUM"
        Me.clsDia_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.clsDia_SUM.StylePriority.UseFont = False
        Me.clsDia_SUM.StylePriority.UsePadding = False
        Me.clsDia_SUM.StylePriority.UseTextAlignment = False
        Me.clsDia_SUM.Weight = 0.50706313433471448
        '
        'cellkW_SUM
        '
        resources.ApplyResources(Me.cellkW_SUM, "cellkW_SUM")
        Me.cellkW_SUM.Name = "cellkW_SUM"
        Me.cellkW_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellkW_SUM.StylePriority.UseFont = False
        Me.cellkW_SUM.StylePriority.UsePadding = False
        Me.cellkW_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary1, "XrSummary1")
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellkW_SUM.Summary = XrSummary1
        Me.cellkW_SUM.Weight = 1.2831173851754256
        '
        'cellCoste_SUM
        '
        resources.ApplyResources(Me.cellCoste_SUM, "cellCoste_SUM")
        Me.cellCoste_SUM.Name = "cellCoste_SUM"
        Me.cellCoste_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellCoste_SUM.StylePriority.UseFont = False
        Me.cellCoste_SUM.StylePriority.UsePadding = False
        Me.cellCoste_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary2, "XrSummary2")
        XrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellCoste_SUM.Summary = XrSummary2
        Me.cellCoste_SUM.Weight = 0.73104440644465209
        '
        'cellMediaKWH_MED
        '
        resources.ApplyResources(Me.cellMediaKWH_MED, "cellMediaKWH_MED")
        Me.cellMediaKWH_MED.Name = "cellMediaKWH_MED"
        Me.cellMediaKWH_MED.StylePriority.UseFont = False
        Me.cellMediaKWH_MED.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary3, "XrSummary3")
        XrSummary3.Func = DevExpress.XtraReports.UI.SummaryFunc.Avg
        XrSummary3.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellMediaKWH_MED.Summary = XrSummary3
        Me.cellMediaKWH_MED.Weight = 0.65082976467071124
        '
        'cellMediaEuros_MED
        '
        resources.ApplyResources(Me.cellMediaEuros_MED, "cellMediaEuros_MED")
        Me.cellMediaEuros_MED.Name = "cellMediaEuros_MED"
        Me.cellMediaEuros_MED.StylePriority.UseFont = False
        Me.cellMediaEuros_MED.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary4, "XrSummary4")
        XrSummary4.Func = DevExpress.XtraReports.UI.SummaryFunc.Avg
        XrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellMediaEuros_MED.Summary = XrSummary4
        Me.cellMediaEuros_MED.Weight = 0.61030705837063774
        '
        'cellPicoMaximo_Dia
        '
        resources.ApplyResources(Me.cellPicoMaximo_Dia, "cellPicoMaximo_Dia")
        Me.cellPicoMaximo_Dia.Name = "cellPicoMaximo_Dia"
        Me.cellPicoMaximo_Dia.StylePriority.UseFont = False
        Me.cellPicoMaximo_Dia.StylePriority.UsePadding = False
        Me.cellPicoMaximo_Dia.StylePriority.UseTextAlignment = False
        Me.cellPicoMaximo_Dia.Weight = 0.23778232319826811
        '
        'cellPicoMaximo_SUM
        '
        resources.ApplyResources(Me.cellPicoMaximo_SUM, "cellPicoMaximo_SUM")
        Me.cellPicoMaximo_SUM.Name = "cellPicoMaximo_SUM"
        Me.cellPicoMaximo_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPicoMaximo_SUM.StylePriority.UseFont = False
        Me.cellPicoMaximo_SUM.StylePriority.UsePadding = False
        Me.cellPicoMaximo_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary5, "XrSummary5")
        XrSummary5.Func = DevExpress.XtraReports.UI.SummaryFunc.Max
        XrSummary5.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellPicoMaximo_SUM.Summary = XrSummary5
        Me.cellPicoMaximo_SUM.Weight = 0.56389201820768518
        '
        'rptConsumos
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.GroupFooter1})
        resources.ApplyResources(Me, "$this")
        Me.Margins = New System.Drawing.Printing.Margins(89, 99, 390, 150)
        Me.PageHeight = 2969
        Me.PageWidth = 2101
        Me.PaperKind = System.Drawing.Printing.PaperKind.A4
        Me.Version = "12.1"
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
    Friend WithEvents cellkW As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellCoste As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tblEncabezado As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowEncabezado As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellDia_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellkW_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellCoste_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblMes As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellPicoMaximo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPicoMaximo_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents clsDia_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellkW_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellCoste_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPicoMaximo_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblMes_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xrpiFecha As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents cellPicoMaximo_Dia As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaKWH As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaEuros As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaKWH_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaEuros_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaKWH_MED As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellMediaEuros_MED As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox

End Class
