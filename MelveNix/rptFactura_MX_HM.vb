' Builds a DevExpress electricity invoice for one data row: base, intermediate and peak energy
' charges, a demand charge, a bonus or penalty, VAT, consumption summaries and a carbon footprint.
' It also feeds three charts. The two DataTable properties pass their tables straight to the
' history chart and the daily chart. Setting Periodos rebuilds the daily chart's stacked series,
' one per period. DataSourceRowChanged recomputes every amount from the current row into locals,
' so nothing carries over between rows, and refills the pie chart, whose slices
' CustomDrawSeriesPoint colors by matching their argument text.
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraCharts

Public Class rptFactura_MX_HM

    ''' <summary>
    ''' Starts as an empty table, so the getter returns a table even before the property is first
    ''' assigned.
    ''' </summary>
    Private _DT_ConsumoHistoricoAnual As DataTable = New DataTable
    Public Property DT_ConsumoHistoricoAnual() As DataTable
        Get
            Return _DT_ConsumoHistoricoAnual
        End Get
        Set(ByVal value As DataTable)
            _DT_ConsumoHistoricoAnual = value
            ' The chart is given the table only in this setter, so assigning the property is what
            ' connects it.
            chartHistoricoDeConsumos.DataSource = _DT_ConsumoHistoricoAnual
        End Set
    End Property

    Private _DT_ConsumosPorDiaYPeriodo As DataTable = New DataTable
    Public Property DT_ConsumosPorDiaYPeriodo() As DataTable
        Get
            Return _DT_ConsumosPorDiaYPeriodo
        End Get
        Set(ByVal value As DataTable)
            _DT_ConsumosPorDiaYPeriodo = value
            chartConsumoPorDiaYPeriodo.DataSource = _DT_ConsumosPorDiaYPeriodo
        End Set
    End Property


    ''' <summary>
    ''' Items are read as clsPeriodo by the For Each below, so any other item type raises an
    ''' InvalidCastException when the setter runs.
    ''' </summary>
    Private cllPeriodos As Collection = New Collection
    Public Property Periodos() As Collection
        Get
            Return cllPeriodos
        End Get
        Set(ByVal value As Collection)

            cllPeriodos = value
            ' Borra las series actuales
            With Me.chartConsumoPorDiaYPeriodo
                ' This removes every series, including the Base, Intermedia and Punta series that
                ' New colors and labels, so after this setter runs only the series built here
                ' remain. An empty collection leaves the chart with no series.
                .Series.Clear()
                Dim NewSerie As Series = Nothing
                Dim SerieLabel As StackedBarSeriesLabel
                Dim SerieStyle As StackedBarSeriesView
                ' This first instance is discarded, because each loop pass creates a fresh one.
                Dim Fill_Gradient As New RectangleGradientFillOptions
                For Each Periodo As clsPeriodo In cllPeriodos
                    NewSerie = New Series
                    SerieLabel = New StackedBarSeriesLabel
                    SerieStyle = New StackedBarSeriesView
                    Fill_Gradient = New RectangleGradientFillOptions
                    ' BeginInit and EndInit bracket the setup so the series, label and view take
                    ' their settings as one batch. The EndInit calls close them in reverse order.
                    DirectCast(NewSerie, System.ComponentModel.ISupportInitialize).BeginInit()
                    DirectCast(SerieLabel, System.ComponentModel.ISupportInitialize).BeginInit()
                    DirectCast(SerieStyle, System.ComponentModel.ISupportInitialize).BeginInit()
                    NewSerie.Name = Periodo.NombrePeriodo

                    NewSerie.ArgumentDataMember = "Fecha"
                    NewSerie.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
                    NewSerie.Label = SerieLabel
                    NewSerie.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
                    NewSerie.ShowInLegend = True
                    ' Each series reads its own column, named from the period name. For example, a
                    ' period named Punta plots column GastoEn_Punta of DT_ConsumosPorDiaYPeriodo
                    ' against the Fecha dates.
                    NewSerie.ValueDataMembersSerializable = "GastoEn_" & Periodo.NombrePeriodo

                    SerieStyle.Color = HexStrToColor(Periodo.Color)
                    SerieStyle.FillStyle.FillMode = FillMode.Gradient
                    Fill_Gradient.GradientMode = RectangleGradientMode.RightToLeft
                    ' The gradient runs from the period's own color to a second color that
                    ' OscureceColor derives from it.
                    Fill_Gradient.Color2 = OscureceColor(SerieStyle.Color)
                    SerieStyle.FillStyle.Options = Fill_Gradient

                    NewSerie.View = SerieStyle

                    DirectCast(SerieStyle, System.ComponentModel.ISupportInitialize).EndInit()
                    DirectCast(SerieLabel, System.ComponentModel.ISupportInitialize).EndInit()
                    DirectCast(NewSerie, System.ComponentModel.ISupportInitialize).EndInit()

                    .Series.Add(NewSerie)
                Next Periodo
            End With

        End Set
    End Property


    Private Sub rptFactura_MX_HM_BeforePrint(sender As Object, e As System.Drawing.Printing.PrintEventArgs) Handles Me.BeforePrint
        If Not imgLOGO_Report Is Nothing Then
            pctLogo.Image = imgLOGO_Report
            pctLogo_Mini.Visible = True
            ' With a custom logo the footer line stops 40 units short of the mini logo. Otherwise
            ' it spans the same width as the header line.
            lnPie.WidthF = pctLogo_Mini.LeftF - 40
        Else
            pctLogo.Image = imgBRANDING_Plataforma_Reports
            pctLogo_Mini.Visible = False
            lnPie.WidthF = lnEncabezado.WidthF
        End If

    End Sub

    ''' <summary>
    ''' Runs for each row the report moves to. The DataSource must be a DataTable, or the cast below
    ''' fails.
    ''' </summary>
    Private Sub rptFactura_MX_HM_DataSourceRowChanged(sender As Object, e As DevExpress.XtraReports.UI.DataSourceRowEventArgs) Handles Me.DataSourceRowChanged

        Dim TOTAL_Consumo As Double = 0
        Dim TOTAL_Gasto_Base As Double = 0
        Dim TOTAL_Gasto_Intermedio As Double = 0
        Dim TOTAL_Gasto_Punta As Double = 0

        Dim TOTAL_Gasto_Potencia As Double = 0

        Dim TOTAL_BoR_Descuentos As Double = 0

        Dim TOTAL_SubTotal As Double = 0
        Dim TOTAL_IVA As Double = 0

        Dim TOTAL_BaseImponible As Double = 0
        Dim TOTAL_Gasto As Double = 0

        Dim TOTAL_CO2 As Double = 0


        Dim DetallePrecios As String = "{0}"
        Dim FMT_MONEY As String = "${0:n2}"
        Dim FMT_PERCENT As String = "{0:n1}%"


        Dim FMT_kWh0 As String = "{0:n0} kWh"
        Dim FMT_kWh1 As String = "{0:n1} kWh"
        Dim FMT_kWh2 As String = "{0:n2} kWh"
        Dim FMT_kWh3 As String = "{0:n3} kWh"
        Dim FMT_kW3 As String = "{0:n3} kW"

        '###############################################################################################################
        '             LAYOUT de la factura
        '
        Dim DR As DataRow

        Dim DiasDelPeriodo As Integer
        Dim consumo As Double

        Dim Unidad As String = ""

        DR = CType(DataSource, DataTable).Rows(e.CurrentRow)

        ' The day count includes both end days: a Hasta 30 days after Desde gives 31, and the same
        ' day gives 1. It is the divisor for the daily averages further down.
        DiasDelPeriodo = DateDiff(DateInterval.Day, DR("Desde"), DR("Hasta")) + 1

        '###############################################################################################################
        '             CABECERA de la factura
        '
        lblINSTALACION.DataBindings.Clear()
        ' These labels use bindings that the report resolves itself. Clearing first stops a new
        ' binding from piling up on every row change.
        lblINSTALACION.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", DataSource, "Instalacion", "Instalación: '{0}'"))

        lblDesde.DataBindings.Clear()
        lblDesde.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", DataSource, "Desde", "{0:" & FMT_FECHA & "}"))
        lblHasta.DataBindings.Clear()
        lblHasta.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", DataSource, "Hasta", "{0:" & FMT_FECHA & "}"))


        ' Row values are Objects, combined here by late binding. Math.Round defaults to rounding
        ' halves to even, so 0.125 becomes 0.12, not 0.13.
        DetallePrecios = "{0:n3} kWh x ${1:n4}/kWh"
        lblEnergiaBase_Calculo.Text = String.Format(DetallePrecios, DR("Consumo_Base"), DR("Precio_Base"))
        lblEnergiaIntermedio_Calculo.Text = String.Format(DetallePrecios, DR("Consumo_Intermedio"), DR("Precio_Intermedio"))
        lblEnergiaPunta_Calculo.Text = String.Format(DetallePrecios, DR("Consumo_Punta"), DR("Precio_Punta"))

        ' Each period's energy charge is rounded to cents, and a negative result is shown and
        ' summed as zero. The demand charge below is not clamped this way.
        TOTAL_Gasto_Base = Math.Round(DR("Consumo_Base") * DR("Precio_Base"), 2) : If TOTAL_Gasto_Base < 0 Then TOTAL_Gasto_Base = 0
        TOTAL_Gasto_Intermedio = Math.Round(DR("Consumo_Intermedio") * DR("Precio_Intermedio"), 2) : If TOTAL_Gasto_Intermedio < 0 Then TOTAL_Gasto_Intermedio = 0
        TOTAL_Gasto_Punta = Math.Round(DR("Consumo_Punta") * DR("Precio_Punta"), 2) : If TOTAL_Gasto_Punta < 0 Then TOTAL_Gasto_Punta = 0

        lblEnergiaBase_Importe.Text = String.Format(FMT_MONEY, TOTAL_Gasto_Base)
        lblEnergiaIntermedio_Importe.Text = String.Format(FMT_MONEY, TOTAL_Gasto_Intermedio)
        lblEnergiaPunta_Importe.Text = String.Format(FMT_MONEY, TOTAL_Gasto_Punta)


        ' The demand figures and factors from here to the formula text are display only; none of
        ' them feeds a total.
        lblDB.Text = String.Format(FMT_kW3, DR("DB"))

        lblDI.Text = String.Format(FMT_kW3, DR("DI"))

        lblDP.Text = String.Format(FMT_kW3, DR("DP"))

        lblDPI.Text = String.Format(FMT_kW3, DR("DPI"))

        DetallePrecios = "{0:n3}"
        lblFRI.Text = String.Format(DetallePrecios, DR("FRI"))
        lblFRB.Text = String.Format(DetallePrecios, DR("FRB"))
        lblDF_Calculo.Text = String.Format("{0:n3} kW x ${1:n2}/kW", DR("DF"), DR("DF_Precio"))
        lblDF_Formula.Text = DR("DF_Formula")

        TOTAL_Gasto_Potencia = Math.Round(DR("DF") * DR("DF_Precio"), 2)
        lblDF_Importe.Text = String.Format(FMT_MONEY, TOTAL_Gasto_Potencia)


        ' The consumption total is rounded to three decimals and used only for the daily average.
        TOTAL_Consumo = Math.Round(DR("Consumo_Base") + DR("Consumo_Intermedio") + DR("Consumo_Punta"), 3)
        ' The subtotal adds the already rounded period charges, so it matches the sum of the
        ' printed amounts.
        TOTAL_SubTotal = Math.Round(TOTAL_Gasto_Base + TOTAL_Gasto_Intermedio + TOTAL_Gasto_Punta + TOTAL_Gasto_Potencia, 2)
        lblSubTotal.Text = String.Format(FMT_MONEY, TOTAL_SubTotal)

        lblBoR_Texto.Text = DR("BoR_Texto")
        lblBoR_Calculo.Text = String.Format(FMT_PERCENT, DR("BoR_Porcentaje"))

        ' The sign of BoR_Porcentaje decides between a bonus and a penalty, because the result is
        ' added below. For example, a subtotal of 1000.00 at -2.5 gives -25.00 and a taxable
        ' base of 975.00.
        TOTAL_BoR_Descuentos = Math.Round(TOTAL_SubTotal * DR("BoR_Porcentaje") / 100, 2)
        lblBoR_Importe.Text = String.Format(FMT_MONEY, TOTAL_BoR_Descuentos)

        TOTAL_BaseImponible = Math.Round(TOTAL_SubTotal + TOTAL_BoR_Descuentos, 2)
        lblBaseImponible_Importe.Text = String.Format(FMT_MONEY, TOTAL_BaseImponible)

        lblTOTAL_Consumo.Text = lblBaseImponible_Importe.Text

        lblIVA_Calculo.Text = String.Format(FMT_PERCENT, DR("IVA_Porcentaje"))
        ' VAT is charged on the taxable base after the bonus or penalty. For example, 975.00 at 16
        ' gives 156.00 and a total of 1131.00.
        TOTAL_IVA = Math.Round(TOTAL_BaseImponible * DR("IVA_Porcentaje") / 100, 2)
        lblIVA_Importe.Text = String.Format(FMT_MONEY, TOTAL_IVA)

        TOTAL_Gasto = Math.Round(TOTAL_BaseImponible + TOTAL_IVA, 2)
        lblTOTAL_Importe.Text = String.Format(FMT_MONEY, TOTAL_Gasto)
        lblTotal.Text = lblTOTAL_Importe.Text

        'Resumen de datos de consumo de la factura
        consumo = DR("Consumo_Base") + DR("Consumo_Intermedio") + DR("Consumo_Punta")
        If consumo >= 10000 Then
            Unidad = FMT_kWh0
        ElseIf consumo >= 1000 Then
            Unidad = FMT_kWh1
        ElseIf consumo >= 100 Then
            Unidad = FMT_kWh2
        Else
            Unidad = FMT_kWh3
        End If

        lblEnergiaConsumida.Text = String.Format(Unidad, consumo)

        ' For example, 3100 kWh over 31 days gives 100, which reaches the two-decimal tier and
        ' shows as 100.00 kWh.
        consumo = TOTAL_Consumo / DiasDelPeriodo
        If consumo >= 10000 Then
            Unidad = FMT_kWh0
        ElseIf consumo >= 1000 Then
            Unidad = FMT_kWh1
        ElseIf consumo >= 100 Then
            Unidad = FMT_kWh2
        Else
            Unidad = FMT_kWh3
        End If

        lblConsumoMedioDiario.Text = String.Format(Unidad, TOTAL_Consumo / DiasDelPeriodo)
        ' The daily cost divides the taxable base, so it excludes VAT.
        lblCosteMedioDiario.Text = String.Format(FMT_MONEY, TOTAL_BaseImponible / DiasDelPeriodo)

        '###############################################################################################################
        '             HUELLA de carbono
        '
        TOTAL_CO2 = DR("CO2")

        Unidad = " kg"
        ' Only values strictly above 100000 kg switch to tonnes. For example, 250000 shows as 250
        ' Tn, while exactly 100000 stays in kg.
        If TOTAL_CO2 > 100000 Then TOTAL_CO2 /= 1000 : Unidad = " Tn"

        lblCO2.Text = String.Format("{0:n0}" & Unidad, TOTAL_CO2)

        '###############################################################################################################
        '             GRAFICO TARTA de consumos por periodo
        Dim punto As DevExpress.XtraCharts.SeriesPoint


        ' The pie chart needs an existing series named Periodos. Its points are cleared on every
        ' row, and only periods with a positive charge get a slice. Because negative charges were
        ' clamped to zero, a row with no energy charge leaves the pie empty.
        With chartConsumoPorPeriodos.Series("Periodos").Points
            .Clear()

            If TOTAL_Gasto_Base > 0 Or TOTAL_Gasto_Intermedio > 0 Or TOTAL_Gasto_Punta > 0 Then

                If TOTAL_Gasto_Base > 0 Then
                    punto = New DevExpress.XtraCharts.SeriesPoint(My.Resources.UserMessages.BILL_MX_PeriodoBase, {TOTAL_Gasto_Base})
                    .Add(punto)
                End If
                If TOTAL_Gasto_Intermedio > 0 Then
                    punto = New DevExpress.XtraCharts.SeriesPoint(My.Resources.UserMessages.BILL_MX_PeriodoIntermedia, {TOTAL_Gasto_Intermedio})
                    .Add(punto)
                End If
                If TOTAL_Gasto_Punta > 0 Then
                    punto = New DevExpress.XtraCharts.SeriesPoint(My.Resources.UserMessages.BILL_MX_PeriodoPunta, {TOTAL_Gasto_Punta})
                    .Add(punto)
                End If

            End If
        End With

    End Sub


    'Definimos los colores de los sectores del grafico de tarta
    Private Sub chartConsumoPorPeriodos_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles chartConsumoPorPeriodos.CustomDrawSeriesPoint
        ' Slices are matched by their localized resource text. Any argument that is not the peak
        ' or intermediate text takes the base color, and the legend marker copies whichever color
        ' was chosen.
        If e.SeriesPoint.Argument = My.Resources.UserMessages.BILL_MX_PeriodoPunta Then
            e.SeriesDrawOptions.Color = MX_COLOR_PUNTA
        ElseIf e.SeriesPoint.Argument = My.Resources.UserMessages.BILL_MX_PeriodoIntermedia Then
            e.SeriesDrawOptions.Color = MX_COLOR_INTERMEDIA
        Else
            e.SeriesDrawOptions.Color = MX_COLOR_BASE
        End If
        e.LegendDrawOptions.Color = e.SeriesDrawOptions.Color

    End Sub


    ''' <summary>
    ''' The designer series can be looked up by name only after InitializeComponent has created
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        chartConsumoPorDiaYPeriodo.Series("Base").View.Color = MX_COLOR_BASE
        chartConsumoPorDiaYPeriodo.Series("Intermedia").View.Color = MX_COLOR_INTERMEDIA
        chartConsumoPorDiaYPeriodo.Series("Punta").View.Color = MX_COLOR_PUNTA

        chartConsumoPorDiaYPeriodo.Series("Base").LegendText = My.Resources.UserMessages.BILL_MX_PeriodoBase
        chartConsumoPorDiaYPeriodo.Series("Intermedia").LegendText = My.Resources.UserMessages.BILL_MX_PeriodoIntermedia
        chartConsumoPorDiaYPeriodo.Series("Punta").LegendText = My.Resources.UserMessages.BILL_MX_PeriodoPunta
    End Sub

End Class
