<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptAE_DesviacionesPorAgrupacion
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Requerido por el Diseñador de informes
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de informes requiere el siguiente procedimiento
    'Se puede modificar mediante el Diseñador de informes.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de informes
    'Se puede modificar mediante el Diseñador de informes.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAE_DesviacionesPorAgrupacion))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.tblDetalles = New DevExpress.XtraReports.UI.XRTable()
        Me.rowFilaDetalles = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellFecha = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellAgrupacion = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGastoTotal = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGastoAdmitido = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGND = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPorcentajeGND = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellAhorroSobreModelo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPorcentajeAhorroSobreModelo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblTipo = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.lblCliente_Caption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblCliente = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.lblHasta_Caption = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblDesde_Caption = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctFecha_Abajo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.lblHasta = New DevExpress.XtraReports.UI.XRLabel()
        Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine()
        Me.tblEncabezado = New DevExpress.XtraReports.UI.XRTable()
        Me.rowEncabezado = New DevExpress.XtraReports.UI.XRTableRow()
        Me.cellFecha_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellAgrupacion_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGastoTotal_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGastoAdmitido_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellGND_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPorcentajeGND_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellAhorroSobreModelo_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPorcentajeAhorroSobreModelo_Caption = New DevExpress.XtraReports.UI.XRTableCell()
        Me.lblDesde = New DevExpress.XtraReports.UI.XRLabel()
        Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel()
        Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.pctFecha_Arriba = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.xrpiFecha = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.lnPie = New DevExpress.XtraReports.UI.XRLine()
        Me.xpiPagina = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_GastoTotal = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_GastoAdmitido = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_GND = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_PorcentajeGND = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_AhorroSobreModelo = New DevExpress.XtraReports.UI.XRTableCell()
        Me.cellPIE_PorcentajeAhorro = New DevExpress.XtraReports.UI.XRTableCell()
        CType(Me.tblDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.tblDetalles, Me.lblTipo})
        resources.ApplyResources(Me.Detail, "Detail")
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'tblDetalles
        '
        Me.tblDetalles.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.tblDetalles, "tblDetalles")
        Me.tblDetalles.Name = "tblDetalles"
        Me.tblDetalles.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.rowFilaDetalles})
        Me.tblDetalles.StylePriority.UseBorders = False
        Me.tblDetalles.StylePriority.UseFont = False
        '
        'rowFilaDetalles
        '
        Me.rowFilaDetalles.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellFecha, Me.cellAgrupacion, Me.cellGastoTotal, Me.cellGastoAdmitido, Me.cellGND, Me.cellPorcentajeGND, Me.cellAhorroSobreModelo, Me.cellPorcentajeAhorroSobreModelo})
        resources.ApplyResources(Me.rowFilaDetalles, "rowFilaDetalles")
        Me.rowFilaDetalles.Name = "rowFilaDetalles"
        Me.rowFilaDetalles.Weight = 1.0R
        '
        'cellFecha
        '
        resources.ApplyResources(Me.cellFecha, "cellFecha")
        Me.cellFecha.Name = "cellFecha"
        Me.cellFecha.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellFecha.StylePriority.UseFont = False
        Me.cellFecha.StylePriority.UsePadding = False
        Me.cellFecha.StylePriority.UseTextAlignment = False
        Me.cellFecha.Weight = 0.3179158387490575R
        '
        'cellAgrupacion
        '
        Me.cellAgrupacion.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        resources.ApplyResources(Me.cellAgrupacion, "cellAgrupacion")
        Me.cellAgrupacion.Name = "cellAgrupacion"
        Me.cellAgrupacion.StylePriority.UseBorders = False
        Me.cellAgrupacion.StylePriority.UseFont = False
        Me.cellAgrupacion.Weight = 0.74722415324188047R
        '
        'cellGastoTotal
        '
        resources.ApplyResources(Me.cellGastoTotal, "cellGastoTotal")
        Me.cellGastoTotal.Name = "cellGastoTotal"
        Me.cellGastoTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGastoTotal.StylePriority.UseFont = False
        Me.cellGastoTotal.StylePriority.UsePadding = False
        Me.cellGastoTotal.StylePriority.UseTextAlignment = False
        Me.cellGastoTotal.Weight = 0.40837388581476592R
        '
        'cellGastoAdmitido
        '
        resources.ApplyResources(Me.cellGastoAdmitido, "cellGastoAdmitido")
        Me.cellGastoAdmitido.Name = "cellGastoAdmitido"
        Me.cellGastoAdmitido.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGastoAdmitido.StylePriority.UseFont = False
        Me.cellGastoAdmitido.StylePriority.UsePadding = False
        Me.cellGastoAdmitido.StylePriority.UseTextAlignment = False
        Me.cellGastoAdmitido.Weight = 0.49565351385206813R
        '
        'cellGND
        '
        resources.ApplyResources(Me.cellGND, "cellGND")
        Me.cellGND.Name = "cellGND"
        Me.cellGND.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGND.StylePriority.UseFont = False
        Me.cellGND.StylePriority.UsePadding = False
        Me.cellGND.StylePriority.UseTextAlignment = False
        Me.cellGND.Weight = 0.50155160662410112R
        '
        'cellPorcentajeGND
        '
        resources.ApplyResources(Me.cellPorcentajeGND, "cellPorcentajeGND")
        Me.cellPorcentajeGND.Name = "cellPorcentajeGND"
        Me.cellPorcentajeGND.StylePriority.UseFont = False
        Me.cellPorcentajeGND.StylePriority.UseTextAlignment = False
        Me.cellPorcentajeGND.Weight = 0.29997278760678975R
        '
        'cellAhorroSobreModelo
        '
        resources.ApplyResources(Me.cellAhorroSobreModelo, "cellAhorroSobreModelo")
        Me.cellAhorroSobreModelo.Name = "cellAhorroSobreModelo"
        Me.cellAhorroSobreModelo.StylePriority.UseFont = False
        Me.cellAhorroSobreModelo.StylePriority.UseTextAlignment = False
        Me.cellAhorroSobreModelo.Weight = 0.45717541742700478R
        '
        'cellPorcentajeAhorroSobreModelo
        '
        resources.ApplyResources(Me.cellPorcentajeAhorroSobreModelo, "cellPorcentajeAhorroSobreModelo")
        Me.cellPorcentajeAhorroSobreModelo.Name = "cellPorcentajeAhorroSobreModelo"
        Me.cellPorcentajeAhorroSobreModelo.StylePriority.UseFont = False
        Me.cellPorcentajeAhorroSobreModelo.StylePriority.UseTextAlignment = False
        Me.cellPorcentajeAhorroSobreModelo.Weight = 0.28939101936034772R
        '
        'lblTipo
        '
        resources.ApplyResources(Me.lblTipo, "lblTipo")
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblTipo.StylePriority.UseFont = False
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lblCliente_Caption, Me.lblCliente, Me.pctLogo_Mini, Me.lblHasta_Caption, Me.lblDesde_Caption, Me.pctFecha_Abajo, Me.lblHasta, Me.lnEncabezado, Me.tblEncabezado, Me.lblDesde, Me.lblTitulo, Me.pctLogo, Me.pctFecha_Arriba, Me.xrpiFecha})
        resources.ApplyResources(Me.TopMargin, "TopMargin")
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 254.0!)
        '
        'lblCliente_Caption
        '
        resources.ApplyResources(Me.lblCliente_Caption, "lblCliente_Caption")
        Me.lblCliente_Caption.Name = "lblCliente_Caption"
        Me.lblCliente_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblCliente_Caption.StylePriority.UseFont = False
        '
        'lblCliente
        '
        resources.ApplyResources(Me.lblCliente, "lblCliente")
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblCliente.StylePriority.UseFont = False
        '
        'pctLogo_Mini
        '
        resources.ApplyResources(Me.pctLogo_Mini, "pctLogo_Mini")
        Me.pctLogo_Mini.Image = CType(resources.GetObject("pctLogo_Mini.Image"), System.Drawing.Image)
        Me.pctLogo_Mini.Name = "pctLogo_Mini"
        Me.pctLogo_Mini.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
        '
        'lblHasta_Caption
        '
        resources.ApplyResources(Me.lblHasta_Caption, "lblHasta_Caption")
        Me.lblHasta_Caption.Name = "lblHasta_Caption"
        Me.lblHasta_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblHasta_Caption.StylePriority.UseFont = False
        '
        'lblDesde_Caption
        '
        resources.ApplyResources(Me.lblDesde_Caption, "lblDesde_Caption")
        Me.lblDesde_Caption.Name = "lblDesde_Caption"
        Me.lblDesde_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDesde_Caption.StylePriority.UseFont = False
        '
        'pctFecha_Abajo
        '
        resources.ApplyResources(Me.pctFecha_Abajo, "pctFecha_Abajo")
        Me.pctFecha_Abajo.Image = CType(resources.GetObject("pctFecha_Abajo.Image"), System.Drawing.Image)
        Me.pctFecha_Abajo.Name = "pctFecha_Abajo"
        '
        'lblHasta
        '
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Name = "lblHasta"
        Me.lblHasta.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblHasta.StylePriority.UseFont = False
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
        Me.tblEncabezado.StylePriority.UseTextAlignment = False
        '
        'rowEncabezado
        '
        resources.ApplyResources(Me.rowEncabezado, "rowEncabezado")
        Me.rowEncabezado.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellFecha_Caption, Me.cellAgrupacion_Caption, Me.cellGastoTotal_Caption, Me.cellGastoAdmitido_Caption, Me.cellGND_Caption, Me.cellPorcentajeGND_Caption, Me.cellAhorroSobreModelo_Caption, Me.cellPorcentajeAhorroSobreModelo_Caption})
        Me.rowEncabezado.Name = "rowEncabezado"
        Me.rowEncabezado.StylePriority.UseBackColor = False
        Me.rowEncabezado.StylePriority.UseBorderColor = False
        Me.rowEncabezado.Weight = 1.0R
        '
        'cellFecha_Caption
        '
        resources.ApplyResources(Me.cellFecha_Caption, "cellFecha_Caption")
        Me.cellFecha_Caption.Name = "cellFecha_Caption"
        Me.cellFecha_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(10, 11, 0, 0, 254.0!)
        Me.cellFecha_Caption.StylePriority.UseFont = False
        Me.cellFecha_Caption.StylePriority.UsePadding = False
        Me.cellFecha_Caption.StylePriority.UseTextAlignment = False
        Me.cellFecha_Caption.Weight = 0.31747717450662682R
        '
        'cellAgrupacion_Caption
        '
        resources.ApplyResources(Me.cellAgrupacion_Caption, "cellAgrupacion_Caption")
        Me.cellAgrupacion_Caption.Name = "cellAgrupacion_Caption"
        Me.cellAgrupacion_Caption.StylePriority.UseFont = False
        Me.cellAgrupacion_Caption.StylePriority.UseTextAlignment = False
        Me.cellAgrupacion_Caption.Weight = 0.7461935158121509R
        '
        'cellGastoTotal_Caption
        '
        resources.ApplyResources(Me.cellGastoTotal_Caption, "cellGastoTotal_Caption")
        Me.cellGastoTotal_Caption.Name = "cellGastoTotal_Caption"
        Me.cellGastoTotal_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGastoTotal_Caption.StylePriority.UseFont = False
        Me.cellGastoTotal_Caption.StylePriority.UsePadding = False
        Me.cellGastoTotal_Caption.StylePriority.UseTextAlignment = False
        Me.cellGastoTotal_Caption.Weight = 0.40781063919639389R
        '
        'cellGastoAdmitido_Caption
        '
        resources.ApplyResources(Me.cellGastoAdmitido_Caption, "cellGastoAdmitido_Caption")
        Me.cellGastoAdmitido_Caption.Name = "cellGastoAdmitido_Caption"
        Me.cellGastoAdmitido_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGastoAdmitido_Caption.StylePriority.UseFont = False
        Me.cellGastoAdmitido_Caption.StylePriority.UsePadding = False
        Me.cellGastoAdmitido_Caption.StylePriority.UseTextAlignment = False
        Me.cellGastoAdmitido_Caption.Weight = 0.49496979526478996R
        '
        'cellGND_Caption
        '
        resources.ApplyResources(Me.cellGND_Caption, "cellGND_Caption")
        Me.cellGND_Caption.Name = "cellGND_Caption"
        Me.cellGND_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellGND_Caption.StylePriority.UseFont = False
        Me.cellGND_Caption.StylePriority.UsePadding = False
        Me.cellGND_Caption.StylePriority.UseTextAlignment = False
        Me.cellGND_Caption.Weight = 0.50085419768650472R
        '
        'cellPorcentajeGND_Caption
        '
        resources.ApplyResources(Me.cellPorcentajeGND_Caption, "cellPorcentajeGND_Caption")
        Me.cellPorcentajeGND_Caption.Name = "cellPorcentajeGND_Caption"
        Me.cellPorcentajeGND_Caption.StylePriority.UseFont = False
        Me.cellPorcentajeGND_Caption.StylePriority.UseTextAlignment = False
        Me.cellPorcentajeGND_Caption.Weight = 0.29955788426592045R
        '
        'cellAhorroSobreModelo_Caption
        '
        resources.ApplyResources(Me.cellAhorroSobreModelo_Caption, "cellAhorroSobreModelo_Caption")
        Me.cellAhorroSobreModelo_Caption.Name = "cellAhorroSobreModelo_Caption"
        Me.cellAhorroSobreModelo_Caption.StylePriority.UseFont = False
        Me.cellAhorroSobreModelo_Caption.StylePriority.UseTextAlignment = False
        Me.cellAhorroSobreModelo_Caption.Weight = 0.45654424819719164R
        '
        'cellPorcentajeAhorroSobreModelo_Caption
        '
        resources.ApplyResources(Me.cellPorcentajeAhorroSobreModelo_Caption, "cellPorcentajeAhorroSobreModelo_Caption")
        Me.cellPorcentajeAhorroSobreModelo_Caption.Name = "cellPorcentajeAhorroSobreModelo_Caption"
        Me.cellPorcentajeAhorroSobreModelo_Caption.StylePriority.UseFont = False
        Me.cellPorcentajeAhorroSobreModelo_Caption.StylePriority.UseTextAlignment = False
        Me.cellPorcentajeAhorroSobreModelo_Caption.Weight = 0.28899888526422046R
        '
        'lblDesde
        '
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Name = "lblDesde"
        Me.lblDesde.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.lblDesde.StylePriority.UseFont = False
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
        Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.Squeeze
        '
        'pctFecha_Arriba
        '
        resources.ApplyResources(Me.pctFecha_Arriba, "pctFecha_Arriba")
        Me.pctFecha_Arriba.Image = CType(resources.GetObject("pctFecha_Arriba.Image"), System.Drawing.Image)
        Me.pctFecha_Arriba.Name = "pctFecha_Arriba"
        '
        'xrpiFecha
        '
        resources.ApplyResources(Me.xrpiFecha, "xrpiFecha")
        Me.xrpiFecha.Name = "xrpiFecha"
        Me.xrpiFecha.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.xrpiFecha.PageInfo = DevExpress.XtraPrinting.PageInfo.DateTime
        Me.xrpiFecha.StylePriority.UseFont = False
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
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        resources.ApplyResources(Me.ReportFooter, "ReportFooter")
        Me.ReportFooter.Name = "ReportFooter"
        '
        'XrTable1
        '
        resources.ApplyResources(Me.XrTable1, "XrTable1")
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.StylePriority.UseBackColor = False
        Me.XrTable1.StylePriority.UseFont = False
        Me.XrTable1.StylePriority.UseForeColor = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        '
        'XrTableRow1
        '
        resources.ApplyResources(Me.XrTableRow1, "XrTableRow1")
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell2, Me.cellPIE_GastoTotal, Me.cellPIE_GastoAdmitido, Me.cellPIE_GND, Me.cellPIE_PorcentajeGND, Me.cellPIE_AhorroSobreModelo, Me.cellPIE_PorcentajeAhorro})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.StylePriority.UseBackColor = False
        Me.XrTableRow1.StylePriority.UseBorderColor = False
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrTableCell2
        '
        resources.ApplyResources(Me.XrTableCell2, "XrTableCell2")
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.StylePriority.UseBackColor = False
        Me.XrTableCell2.StylePriority.UseFont = False
        Me.XrTableCell2.StylePriority.UseForeColor = False
        Me.XrTableCell2.StylePriority.UseTextAlignment = False
        Me.XrTableCell2.Weight = 1.0636706903187778R
        '
        'cellPIE_GastoTotal
        '
        resources.ApplyResources(Me.cellPIE_GastoTotal, "cellPIE_GastoTotal")
        Me.cellPIE_GastoTotal.Name = "cellPIE_GastoTotal"
        Me.cellPIE_GastoTotal.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPIE_GastoTotal.StylePriority.UseBackColor = False
        Me.cellPIE_GastoTotal.StylePriority.UseFont = False
        Me.cellPIE_GastoTotal.StylePriority.UseForeColor = False
        Me.cellPIE_GastoTotal.StylePriority.UsePadding = False
        Me.cellPIE_GastoTotal.StylePriority.UseTextAlignment = False
        Me.cellPIE_GastoTotal.Weight = 0.40781063919639389R
        '
        'cellPIE_GastoAdmitido
        '
        resources.ApplyResources(Me.cellPIE_GastoAdmitido, "cellPIE_GastoAdmitido")
        Me.cellPIE_GastoAdmitido.Name = "cellPIE_GastoAdmitido"
        Me.cellPIE_GastoAdmitido.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPIE_GastoAdmitido.StylePriority.UseBackColor = False
        Me.cellPIE_GastoAdmitido.StylePriority.UseFont = False
        Me.cellPIE_GastoAdmitido.StylePriority.UseForeColor = False
        Me.cellPIE_GastoAdmitido.StylePriority.UsePadding = False
        Me.cellPIE_GastoAdmitido.StylePriority.UseTextAlignment = False
        Me.cellPIE_GastoAdmitido.Weight = 0.49496979526478996R
        '
        'cellPIE_GND
        '
        resources.ApplyResources(Me.cellPIE_GND, "cellPIE_GND")
        Me.cellPIE_GND.Name = "cellPIE_GND"
        Me.cellPIE_GND.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
        Me.cellPIE_GND.StylePriority.UseBackColor = False
        Me.cellPIE_GND.StylePriority.UseFont = False
        Me.cellPIE_GND.StylePriority.UseForeColor = False
        Me.cellPIE_GND.StylePriority.UsePadding = False
        Me.cellPIE_GND.StylePriority.UseTextAlignment = False
        Me.cellPIE_GND.Weight = 0.50085431393532779R
        '
        'cellPIE_PorcentajeGND
        '
        resources.ApplyResources(Me.cellPIE_PorcentajeGND, "cellPIE_PorcentajeGND")
        Me.cellPIE_PorcentajeGND.Name = "cellPIE_PorcentajeGND"
        Me.cellPIE_PorcentajeGND.StylePriority.UseBackColor = False
        Me.cellPIE_PorcentajeGND.StylePriority.UseFont = False
        Me.cellPIE_PorcentajeGND.StylePriority.UseForeColor = False
        Me.cellPIE_PorcentajeGND.StylePriority.UseTextAlignment = False
        Me.cellPIE_PorcentajeGND.Weight = 0.2705848413613149R
        '
        'cellPIE_AhorroSobreModelo
        '
        resources.ApplyResources(Me.cellPIE_AhorroSobreModelo, "cellPIE_AhorroSobreModelo")
        Me.cellPIE_AhorroSobreModelo.Name = "cellPIE_AhorroSobreModelo"
        Me.cellPIE_AhorroSobreModelo.StylePriority.UseBackColor = False
        Me.cellPIE_AhorroSobreModelo.StylePriority.UseFont = False
        Me.cellPIE_AhorroSobreModelo.StylePriority.UseForeColor = False
        Me.cellPIE_AhorroSobreModelo.StylePriority.UseTextAlignment = False
        Me.cellPIE_AhorroSobreModelo.Weight = 0.51071340974689195R
        '
        'cellPIE_PorcentajeAhorro
        '
        resources.ApplyResources(Me.cellPIE_PorcentajeAhorro, "cellPIE_PorcentajeAhorro")
        Me.cellPIE_PorcentajeAhorro.Name = "cellPIE_PorcentajeAhorro"
        Me.cellPIE_PorcentajeAhorro.StylePriority.UseBackColor = False
        Me.cellPIE_PorcentajeAhorro.StylePriority.UseFont = False
        Me.cellPIE_PorcentajeAhorro.StylePriority.UseForeColor = False
        Me.cellPIE_PorcentajeAhorro.StylePriority.UseTextAlignment = False
        Me.cellPIE_PorcentajeAhorro.Weight = 0.26380265037030259R
        '
        'rptAE_DesviacionesPorAgrupacion
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportFooter})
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
    Friend WithEvents lblDesde As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblTitulo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents xpiPagina As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents tblDetalles As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowFilaDetalles As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellFecha As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGastoTotal As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents tblEncabezado As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents rowEncabezado As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents cellFecha_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGastoTotal_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents lblHasta As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellGND_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGastoAdmitido As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGND As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellGastoAdmitido_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents pctFecha_Arriba As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents pctFecha_Abajo As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents lblTipo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblHasta_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblDesde_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents cellAgrupacion_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellAgrupacion As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents xrpiFecha As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents cellPorcentajeGND As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellAhorroSobreModelo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPorcentajeAhorroSobreModelo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPorcentajeGND_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellAhorroSobreModelo_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPorcentajeAhorroSobreModelo_Caption As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents lblCliente_Caption As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lblCliente As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_GastoTotal As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_GastoAdmitido As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_GND As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_PorcentajeGND As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_AhorroSobreModelo As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents cellPIE_PorcentajeAhorro As DevExpress.XtraReports.UI.XRTableCell
End Class
