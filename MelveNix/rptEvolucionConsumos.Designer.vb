Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptEvolucionConsumos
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

    ' NOTE: The following procedure is required by the Report Designer
    ' It can be modified using the Report Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptEvolucionConsumos))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.tblDetalles = New DevExpress.XtraReports.UI.XRTable()
        Me.rowFilaDetalles = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellDia = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellConsumo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrpiFecha = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.lblAgrupacion_Caption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblAgrupacion = New DevExpress.XtraReports.UI.XRLabel()
        Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine()
        Me.tblEncabezado = New DevExpress.XtraReports.UI.XRTable()
        Me.rowEncabezado = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellDia_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellConsumo_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.lnPie = New DevExpress.XtraReports.UI.XRLine()
        Me.xpiPagina = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.clsDia_SUM = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellConsumo_SUM = New DevExpress.XtraReports.UI.XRTableCell()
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
        Me.tblDetalles.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.tblDetalles, "tblDetalles")
        Me.tblDetalles.Name = "tblDetalles"
        Me.tblDetalles.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.rowFilaDetalles})
        Me.tblDetalles.StylePriority.UseBorders = False
        Me.tblDetalles.StylePriority.UseFont = False
        '
        'rowFilaDetalles
        '
        Me.rowFilaDetalles.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia, Me.cellConsumo})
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
        Me.cellDia.Weight = 1.0961841601061613R
        '
        'cellConsumo
        '
        resources.ApplyResources(Me.cellConsumo, "cellConsumo")
        Me.cellConsumo.Name = "cellConsumo"
        Me.cellConsumo.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellConsumo.StylePriority.UseFont = False
        Me.cellConsumo.StylePriority.UsePadding = False
        Me.cellConsumo.StylePriority.UseTextAlignment = False
        Me.cellConsumo.Weight = 0.97803468445444563R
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
        Me.pctLogo_Mini.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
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
        Me.tblEncabezado.StylePriority.UseBorderColor = False
        Me.tblEncabezado.StylePriority.UseFont = False
        Me.tblEncabezado.StylePriority.UseForeColor = False
        '
        'rowEncabezado
        '
        Me.rowEncabezado.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellDia_Caption, Me.cellConsumo_Caption})
        resources.ApplyResources(Me.rowEncabezado, "rowEncabezado")
        Me.rowEncabezado.Name = "rowEncabezado"
        Me.rowEncabezado.Weight = 1.0R
        '
        'cellDia_Caption
        '
        resources.ApplyResources(Me.cellDia_Caption, "cellDia_Caption")
        Me.cellDia_Caption.Name = "cellDia_Caption"
        Me.cellDia_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellDia_Caption.StylePriority.UsePadding = False
        Me.cellDia_Caption.StylePriority.UseTextAlignment = False
        Me.cellDia_Caption.Weight = 1.0961840041763269R
        '
        'cellConsumo_Caption
        '
        resources.ApplyResources(Me.cellConsumo_Caption, "cellConsumo_Caption")
        Me.cellConsumo_Caption.Name = "cellConsumo_Caption"
        Me.cellConsumo_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellConsumo_Caption.StylePriority.UsePadding = False
        Me.cellConsumo_Caption.StylePriority.UseTextAlignment = False
        Me.cellConsumo_Caption.Weight = 0.97803484038428047R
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
        Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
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
        Me.XrTable1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.XrTable1, "XrTable1")
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.clsDia_SUM, Me.cellConsumo_SUM})
        resources.ApplyResources(Me.XrTableRow1, "XrTableRow1")
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'clsDia_SUM
        '
        resources.ApplyResources(Me.clsDia_SUM, "clsDia_SUM")
        Me.clsDia_SUM.Name = "clsDia_SUM"
        Me.clsDia_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.clsDia_SUM.StylePriority.UseFont = False
        Me.clsDia_SUM.StylePriority.UsePadding = False
        Me.clsDia_SUM.StylePriority.UseTextAlignment = False
        Me.clsDia_SUM.Weight = 1.096184076610283R
        '
        'cellConsumo_SUM
        '
        resources.ApplyResources(Me.cellConsumo_SUM, "cellConsumo_SUM")
        Me.cellConsumo_SUM.Name = "cellConsumo_SUM"
        Me.cellConsumo_SUM.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellConsumo_SUM.StylePriority.UseFont = False
        Me.cellConsumo_SUM.StylePriority.UsePadding = False
        Me.cellConsumo_SUM.StylePriority.UseTextAlignment = False
        resources.ApplyResources(XrSummary1, "XrSummary1")
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Group
        Me.cellConsumo_SUM.Summary = XrSummary1
        Me.cellConsumo_SUM.Weight = 0.97803468445441281R
        '
        'rptEvolucionConsumos
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.GroupFooter1})
        resources.ApplyResources(Me, "$this")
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
    Friend WithEvents cellConsumo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tblEncabezado As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowEncabezado As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellDia_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellConsumo_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents clsDia_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellConsumo_SUM As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblAgrupacion As DevExpress.XtraReports.UI.XRLabel

    Friend WithEvents xrpiFecha As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox
End Class
