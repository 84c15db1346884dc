<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rptAlertas
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de informes
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de informes necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de informes.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rptAlertas))
    Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
    Me.tblDetalles = New DevExpress.XtraReports.UI.XRTable()
    Me.rowFilaDetalles = New DevExpress.XtraReports.UI.XRTableRow()
    Me.cellFecha = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellAlerta = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellTipo = New DevExpress.XtraReports.UI.XRTableCell()
    Me.pctFecha = New DevExpress.XtraReports.UI.XRPictureBox()
    Me.cellVariable = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellMinutos = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellValor = New DevExpress.XtraReports.UI.XRTableCell()
    Me.lblTipo = New DevExpress.XtraReports.UI.XRLabel()
    Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
    Me.pctLogo_Mini = New DevExpress.XtraReports.UI.XRPictureBox()
    Me.lblAgrupacion_Caption = New DevExpress.XtraReports.UI.XRLabel()
    Me.lblHasta_Caption = New DevExpress.XtraReports.UI.XRLabel()
    Me.lblDesde_Caption = New DevExpress.XtraReports.UI.XRLabel()
    Me.lblAgrupacion = New DevExpress.XtraReports.UI.XRLabel()
    Me.pctFlecha_Abajo = New DevExpress.XtraReports.UI.XRPictureBox()
    Me.lblHasta = New DevExpress.XtraReports.UI.XRLabel()
    Me.lnEncabezado = New DevExpress.XtraReports.UI.XRLine()
    Me.tblEncabezado = New DevExpress.XtraReports.UI.XRTable()
    Me.rowEncabezado = New DevExpress.XtraReports.UI.XRTableRow()
    Me.cellFecha_Caption = New DevExpress.XtraReports.UI.XRTableCell()
    Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellTipo_Caption = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellVariable_Caption = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellMinutos_Caption = New DevExpress.XtraReports.UI.XRTableCell()
    Me.cellValor_Caption = New DevExpress.XtraReports.UI.XRTableCell()
    Me.lblDesde = New DevExpress.XtraReports.UI.XRLabel()
    Me.lblTitulo = New DevExpress.XtraReports.UI.XRLabel()
    Me.pctLogo = New DevExpress.XtraReports.UI.XRPictureBox()
    Me.pctFlecha_Arriba = New DevExpress.XtraReports.UI.XRPictureBox()
    Me.xrpiFecha = New DevExpress.XtraReports.UI.XRPageInfo()
    Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
    Me.lnPie = New DevExpress.XtraReports.UI.XRLine()
    Me.xpiPagina = New DevExpress.XtraReports.UI.XRPageInfo()
    CType(Me.tblDetalles, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.tblEncabezado, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.rowFilaDetalles.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellFecha, Me.cellAlerta, Me.cellTipo, Me.cellVariable, Me.cellMinutos, Me.cellValor})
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
    Me.cellFecha.Weight = 0.6797694991819722R
    '
    'cellAlerta
    '
    resources.ApplyResources(Me.cellAlerta, "cellAlerta")
    Me.cellAlerta.Name = "cellAlerta"
    Me.cellAlerta.Weight = 1.1069886168135499R
    '
    'cellTipo
    '
    Me.cellTipo.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.pctFecha})
    resources.ApplyResources(Me.cellTipo, "cellTipo")
    Me.cellTipo.Name = "cellTipo"
    Me.cellTipo.Weight = 0.14092122706679563R
    '
    'pctFecha
    '
    Me.pctFecha.Borders = DevExpress.XtraPrinting.BorderSide.None
    resources.ApplyResources(Me.pctFecha, "pctFecha")
    Me.pctFecha.Image = CType(resources.GetObject("pctFecha.Image"), System.Drawing.Image)
    Me.pctFecha.Name = "pctFecha"
    Me.pctFecha.Sizing = DevExpress.XtraPrinting.ImageSizeMode.CenterImage
    Me.pctFecha.StylePriority.UseBorders = False
    '
    'cellVariable
    '
    resources.ApplyResources(Me.cellVariable, "cellVariable")
    Me.cellVariable.Name = "cellVariable"
    Me.cellVariable.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellVariable.StylePriority.UseFont = False
    Me.cellVariable.StylePriority.UsePadding = False
    Me.cellVariable.StylePriority.UseTextAlignment = False
    Me.cellVariable.Weight = 0.54499882869170263R
    '
    'cellMinutos
    '
    resources.ApplyResources(Me.cellMinutos, "cellMinutos")
    Me.cellMinutos.Name = "cellMinutos"
    Me.cellMinutos.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellMinutos.StylePriority.UseFont = False
    Me.cellMinutos.StylePriority.UsePadding = False
    Me.cellMinutos.StylePriority.UseTextAlignment = False
    Me.cellMinutos.Weight = 0.67731820668742657R
    '
    'cellValor
    '
    resources.ApplyResources(Me.cellValor, "cellValor")
    Me.cellValor.Name = "cellValor"
    Me.cellValor.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellValor.StylePriority.UseFont = False
    Me.cellValor.StylePriority.UsePadding = False
    Me.cellValor.StylePriority.UseTextAlignment = False
    Me.cellValor.Weight = 0.36726184423456869R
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
    Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.pctLogo_Mini, Me.lblAgrupacion_Caption, Me.lblHasta_Caption, Me.lblDesde_Caption, Me.lblAgrupacion, Me.pctFlecha_Abajo, Me.lblHasta, Me.lnEncabezado, Me.tblEncabezado, Me.lblDesde, Me.lblTitulo, Me.pctLogo, Me.pctFlecha_Arriba, Me.xrpiFecha})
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
    'lblAgrupacion_Caption
    '
    resources.ApplyResources(Me.lblAgrupacion_Caption, "lblAgrupacion_Caption")
    Me.lblAgrupacion_Caption.Name = "lblAgrupacion_Caption"
    Me.lblAgrupacion_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
    Me.lblAgrupacion_Caption.StylePriority.UseFont = False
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
    'lblAgrupacion
    '
    resources.ApplyResources(Me.lblAgrupacion, "lblAgrupacion")
    Me.lblAgrupacion.Name = "lblAgrupacion"
    Me.lblAgrupacion.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
    Me.lblAgrupacion.StylePriority.UseFont = False
    '
    'pctFlecha_Abajo
    '
    resources.ApplyResources(Me.pctFlecha_Abajo, "pctFlecha_Abajo")
    Me.pctFlecha_Abajo.Image = CType(resources.GetObject("pctFlecha_Abajo.Image"), System.Drawing.Image)
    Me.pctFlecha_Abajo.Name = "pctFlecha_Abajo"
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
    '
    'rowEncabezado
    '
    resources.ApplyResources(Me.rowEncabezado, "rowEncabezado")
    Me.rowEncabezado.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.cellFecha_Caption, Me.XrTableCell1, Me.cellTipo_Caption, Me.cellVariable_Caption, Me.cellMinutos_Caption, Me.cellValor_Caption})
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
    Me.cellFecha_Caption.StylePriority.UsePadding = False
    Me.cellFecha_Caption.StylePriority.UseTextAlignment = False
    Me.cellFecha_Caption.Weight = 0.67883185021677266R
    '
    'XrTableCell1
    '
    resources.ApplyResources(Me.XrTableCell1, "XrTableCell1")
    Me.XrTableCell1.Name = "XrTableCell1"
    Me.XrTableCell1.Weight = 1.1054614188732941R
    '
    'cellTipo_Caption
    '
    resources.ApplyResources(Me.cellTipo_Caption, "cellTipo_Caption")
    Me.cellTipo_Caption.Name = "cellTipo_Caption"
    Me.cellTipo_Caption.Weight = 0.14072671455294156R
    '
    'cellVariable_Caption
    '
    resources.ApplyResources(Me.cellVariable_Caption, "cellVariable_Caption")
    Me.cellVariable_Caption.Name = "cellVariable_Caption"
    Me.cellVariable_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellVariable_Caption.StylePriority.UsePadding = False
    Me.cellVariable_Caption.StylePriority.UseTextAlignment = False
    Me.cellVariable_Caption.Weight = 0.54424702277213194R
    '
    'cellMinutos_Caption
    '
    resources.ApplyResources(Me.cellMinutos_Caption, "cellMinutos_Caption")
    Me.cellMinutos_Caption.Name = "cellMinutos_Caption"
    Me.cellMinutos_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellMinutos_Caption.StylePriority.UsePadding = False
    Me.cellMinutos_Caption.StylePriority.UseTextAlignment = False
    Me.cellMinutos_Caption.Weight = 0.67638412320538871R
    '
    'cellValor_Caption
    '
    resources.ApplyResources(Me.cellValor_Caption, "cellValor_Caption")
    Me.cellValor_Caption.Name = "cellValor_Caption"
    Me.cellValor_Caption.Padding = New DevExpress.XtraPrinting.PaddingInfo(11, 11, 0, 0, 254.0!)
    Me.cellValor_Caption.StylePriority.UsePadding = False
    Me.cellValor_Caption.StylePriority.UseTextAlignment = False
    Me.cellValor_Caption.Weight = 0.36675521057327015R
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
    Me.pctLogo.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
    '
    'pctFlecha_Arriba
    '
    resources.ApplyResources(Me.pctFlecha_Arriba, "pctFlecha_Arriba")
    Me.pctFlecha_Arriba.Image = CType(resources.GetObject("pctFlecha_Arriba.Image"), System.Drawing.Image)
    Me.pctFlecha_Arriba.Name = "pctFlecha_Arriba"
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
    'rptAlertas
    '
    Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
    resources.ApplyResources(Me, "$this")
    Me.PageHeight = 2969
    Me.PageWidth = 2101
    Me.PaperKind = System.Drawing.Printing.PaperKind.A4
    Me.Version = "10.1"
    CType(Me.tblDetalles, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.tblEncabezado, System.ComponentModel.ISupportInitialize).EndInit()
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
  Friend WithEvents cellVariable As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents tblEncabezado As DevExpress.XtraReports.UI.XRTable
  Friend WithEvents rowEncabezado As DevExpress.XtraReports.UI.XRTableRow
  Friend WithEvents cellFecha_Caption As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellVariable_Caption As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents lnEncabezado As DevExpress.XtraReports.UI.XRLine
  Friend WithEvents lnPie As DevExpress.XtraReports.UI.XRLine
  Friend WithEvents lblHasta As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents cellValor_Caption As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellMinutos As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellValor As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellMinutos_Caption As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents pctFlecha_Arriba As DevExpress.XtraReports.UI.XRPictureBox
  Friend WithEvents pctFlecha_Abajo As DevExpress.XtraReports.UI.XRPictureBox
  Friend WithEvents pctFecha As DevExpress.XtraReports.UI.XRPictureBox
  Friend WithEvents lblTipo As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents lblAgrupacion As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents lblHasta_Caption As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents lblDesde_Caption As DevExpress.XtraReports.UI.XRLabel
  Friend WithEvents cellTipo As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellTipo_Caption As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents cellAlerta As DevExpress.XtraReports.UI.XRTableCell
  Friend WithEvents xrpiFecha As DevExpress.XtraReports.UI.XRPageInfo
  Friend WithEvents pctLogo_Mini As DevExpress.XtraReports.UI.XRPictureBox
End Class
