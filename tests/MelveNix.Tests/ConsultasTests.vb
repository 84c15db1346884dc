Imports System.Globalization
Imports System.IO
Imports MelveNix

' Jobs Q7-Q15, Q17, Q18 and Q20: the query and analysis windows opened from the program's start against
' the stand-in server; the figures are checked against the sample quarter-hours (data/readings.tsv).
<Collection("MelveNix")>
Public Class ConsultasTests

    ''' <summary>
    ''' Cache of the sample readings, shared by every test in the class and filled on the first call
    ''' to Suma. Each entry is one tab-split line: column 0 is the meter, 1 the quarter-hour's start
    ''' as "yyyy-MM-dd HH:mm", 2 its kWh and 3 its kvarh.
    ''' </summary>
    Private Shared mLecturas As List(Of String())

    ' Sum of a column of a meter's quarter-hours in [dDesde, dHasta) (2 = kWh, 3 = kvarh).
    Private Shared Function Suma(ByVal iDev As Integer, ByVal dDesde As Date, ByVal dHasta As Date, Optional ByVal iCol As Integer = 2) As Double
        ' The file is read only once; every later call reuses the list.
        If mLecturas Is Nothing Then
            ' Only lines whose first character is a digit are kept, so a header line is dropped.
            ' The file is looked for beside the test assembly.
            mLecturas = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "readings.tsv")) _
                .Where(Function(l) Char.IsDigit(l(0))).Select(Function(l) l.Split(ControlChars.Tab)).ToList
        End If
        ' Both bounds are turned into the same fixed-width text as column 1. Ordinal string
        ' comparison then orders them like the times themselves, so no row's date has to be
        ' parsed.
        Dim sDesde As String = dDesde.ToString("yyyy-MM-dd HH:mm"), sHasta As String = dHasta.ToString("yyyy-MM-dd HH:mm")
        ' The range is half-open: the start is included and the end left out. Suma(5, #12/3/2026#,
        ' #12/4/2026#) therefore takes the 96 quarter-hours from 00:00 to 23:45 of 3 December, and
        ' adjoining ranges never count a quarter-hour twice. An empty range or an unknown meter
        ' gives 0.
        Return mLecturas.Where(Function(c) c(0) = iDev.ToString AndAlso String.CompareOrdinal(c(1), sDesde) >= 0 AndAlso String.CompareOrdinal(c(1), sHasta) < 0) _
            .Sum(Function(c) Double.Parse(c(iCol), CultureInfo.InvariantCulture))
    End Function

    ' kWh of each quarter-hour of a meter in [dDesde, dHasta).
    Private Shared Function Cuartos(ByVal iDev As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As List(Of KeyValuePair(Of Date, Double))
        ' Called with an empty range only to load mLecturas, which the lines below read directly.
        Suma(iDev, dDesde, dDesde)
        Dim sDesde As String = dDesde.ToString("yyyy-MM-dd HH:mm"), sHasta As String = dHasta.ToString("yyyy-MM-dd HH:mm")
        ' Same filter as Suma, but each kept row becomes a (start, kWh) pair in file order. The
        ' tests use these pairs to weigh each quarter-hour by its own level and price.
        Return mLecturas.Where(Function(c) c(0) = iDev.ToString AndAlso String.CompareOrdinal(c(1), sDesde) >= 0 AndAlso String.CompareOrdinal(c(1), sHasta) < 0) _
            .Select(Function(c) New KeyValuePair(Of Date, Double)(Date.ParseExact(c(1), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture), Double.Parse(c(2), CultureInfo.InvariantCulture))).ToList
    End Function

    ' Group 105 (models.tsv, modellevels.tsv, levels.tsv), Monday to Saturday: 10:00-20:45 level 11 "Abierto" (productive,
    ' up to 52 kW, 13 kWh a quarter-hour), the rest level 10 "Cerrado" (up to 8 kW, 2 kWh).
    Private Shared Function Abierto105(ByVal t As Date) As Boolean
        ' Only Sunday is left out. The hour test takes 10:00 through 20:45, since every
        ' quarter-hour of hour 20 has Hour = 20. For example, Saturday 20:45 is open, while Sunday
        ' 11:00 and Monday 21:00 are closed.
        Return t.DayOfWeek <> DayOfWeek.Sunday AndAlso t.Hour >= 10 AndAlso t.Hour <= 20
    End Function

    ' Tariff 20 (prices.tsv), one range for every day: P3 0-10 h, P1 10-14 h, P2 14-24 h.
    Private Shared Function Precio20(ByVal t As Date) As Double
        ' The price depends only on the hour: 09:45 gives 0.098, 10:00 gives 0.192 and 14:00 gives
        ' 0.139.
        Return If(t.Hour < 10, 0.098, If(t.Hour < 14, 0.192, 0.139))
    End Function

    ' Cost of a day of a customer-20 meter: tariff 20 (prices.tsv) has one range for every day, P3 0-10 h, P1 10-14 h, P2 14-24 h.
    Private Shared Function Coste20(ByVal iDev As Integer, ByVal d As Date) As Double
        ' d must be midnight, because each range's price is read at its start (00:00, 10:00,
        ' 14:00). For 3 December the cost is 0.098 × kWh of 0-10 h + 0.192 × kWh of 10-14 h +
        ' 0.139 × kWh of 14-24 h.
        Return Precio20(d) * Suma(iDev, d, d.AddHours(10)) + Precio20(d.AddHours(10)) * Suma(iDev, d.AddHours(10), d.AddHours(14)) +
            Precio20(d.AddHours(14)) * Suma(iDev, d.AddHours(14), d.AddDays(1))
    End Function

    Private Shared Function Dias(ByVal d As Date, ByVal n As Integer) As IEnumerable(Of Date)
        ' Returns n consecutive days starting at d; n = 0 gives none.
        Return Enumerable.Range(0, n).Select(Function(k) d.AddDays(k))
    End Function

    ' The chart of a window (some keep it private).
    Private Shared Function Grafico(ByVal c As Control) As DevExpress.XtraCharts.ChartControl
        ' Searches nested containers depth-first and returns the first chart it meets, or Nothing
        ' when the window holds none.
        For Each x As Control In c.Controls
            If TypeOf x Is DevExpress.XtraCharts.ChartControl Then Return x
            Dim g = Grafico(x)
            If g IsNot Nothing Then Return g
        Next
        Return Nothing
    End Function

    Private Shared Function Puntos(ByVal c As DevExpress.XtraCharts.ChartControl, ByVal sSerie As String) As List(Of Double)
        ' Takes the first Y value of each point of the named series, in the series' point order.
        Return c.Series(sSerie).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Select(Function(p) p.Values(0)).ToList
    End Function

    ' Chooses the customer and then the meter or group named sNombre in the list, as a user does.
    Private Shared Sub Elegir(ByVal iCliente As Integer, ByVal sNombre As String)
        fMainForm.lueClientes.EditValue = iCliente
        ' The customer is set first, then ClienteCambiado is called; the next lines rely on it to
        ' have filled lstMedidores for that customer.
        fMainForm.ClienteCambiado()
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        ' The list index is taken as the row's position in the list's DataTable, and separator
        ' rows are kept out of the match. Select(...)(0) throws when no such row exists.
        fMainForm.lstMedidores.SelectedIndex = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "' AND Separador=False")(0))
        ' Confirms that the main window's selection holds that name, so the test goes on with the
        ' intended meter.
        Assert.Equal(sNombre, fMainForm.SELECCION("NombreMedicion"))
    End Sub

    ' The window opens on today's month: a month of the sample data is chosen as a user does.
    Private Shared Sub Mes(ByVal speAño As DevExpress.XtraEditors.SpinEdit, ByVal cmbMes As DevExpress.XtraEditors.ComboBoxEdit, ByVal iMes As Integer)
        ' The year goes in as text and the month as a zero-based index: iMes = 12 selects index
        ' 11.
        speAño.Text = "2026"
        cmbMes.SelectedIndex = iMes - 1
    End Sub

    Private Shared Function Ventana(Of T As Form)() As T
        ' Last throws when no window of type T is open, so a button that failed to open its window
        ' fails the test here.
        Return fMainForm.MdiChildren.OfType(Of T).Last
    End Function

    ' The next modal window (message box, preview, selector) is closed with r; its caption goes to lista.
    Private Shared Sub AlPreguntar(ByVal lista As List(Of String), Optional ByVal r As DialogResult = DialogResult.OK)
        ' Must be called before the click that opens the dialog, since the click blocks while the
        ' dialog is shown; the timer then fires inside the dialog's own message loop. Setting
        ' DialogResult on a modal form closes it, and the timer stops after one match, so each
        ' call answers at most one dialog.
        AlAbrirse(Of Form)(Sub(f)
                               lista.Add(f.Text)
                               f.DialogResult = r
                           End Sub, Function(f) f.Modal AndAlso f IsNot fMainForm)
    End Sub

    Private Shared Function Tabla(ByVal g As DevExpress.XtraGrid.GridControl) As DataTable
        ' A DataSource that is not a DataTable makes the cast throw; an unset one gives Nothing.
        Return CType(g.DataSource, DataTable)
    End Function

    ''' <summary>
    ''' Monthly consumption of customer 20's meter, compared against meter 5's readings: each day's
    ''' energy, cost and CO2, then November's total, then the peak day shown in the preview.
    ''' </summary>
    <Fact>
    Public Sub Q7_ConsumoMensual_DiasDelMes_OtroMes_YVistaPrevia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            Dim f As sxfrConsumosMensuales = Ventana(Of sxfrConsumosMensuales)()
            Mes(f.speAño, f.cmbMes, 12)

            Dim dt As DataTable = Tabla(f.grdConsumos)
            ' December has 31 days, so the grid has 31 rows.
            Assert.Equal(31, dt.Rows.Count)
            Dim r As DataRow = dt.Select("FH='2026-12-03'")(0)
            ' With precision 2, both values are rounded to two decimals before they are compared.
            Assert.Equal(Suma(5, #12/3/2026#, #12/4/2026#), CDbl(r("Energia")), 2)
            Assert.Equal(Coste20(5, #12/3/2026#), CDbl(r("Coste")), 2)
            Assert.Equal(0.25 * Suma(5, #12/3/2026#, #12/4/2026#), CDbl(r("CO2")), 2) ' 0.25 kg a kWh (devices.tsv)

            ' Index 10 is November, whose 30 days give 30 rows; the grid refills on the month
            ' change alone, with no button.
            f.cmbMes.SelectedIndex = 10
            dt = Tabla(f.grdConsumos)
            Assert.Equal(30, dt.Rows.Count)
            Assert.Equal(Suma(5, #11/1/2026#, #12/1/2026#), CDbl(dt.Compute("SUM(Energia)", "")), 1)

            ' The preview names the month's peak day, whatever the order of the culture's dates.
            Dim lista As New List(Of String), sDia As String = Nothing
            ' Registered before the click. It reads the peak day off the report kept in the
            ' preview's Tag, then closes the preview.
            AlAbrirse(Of Form)(Sub(p)
                                   lista.Add(p.Text)
                                   sDia = CType(p.Tag, rptConsumos).cellPicoMaximo_Dia.Text
                                   p.Close()
                               End Sub, Function(p) p.Modal AndAlso p IsNot fMainForm)
            ' Only the click runs in en-US, where the month comes before the day. The expected day
            ' is formatted from FH with "dd", so the check does not depend on how the culture
            ' orders dates.
            EnCultura(New Globalization.CultureInfo("en-US"), Sub() f.btnVistaPrevia.PerformClick())
            Assert.Equal({"rptConsumos"}, lista)
            ' The peak day is the November row with the greatest MAX_PActiva.
            Dim pico As DataRow = dt.Rows.Cast(Of DataRow).OrderByDescending(Function(x) CDbl(x("MAX_PActiva"))).First
            Assert.Equal(CDate(pico("FH")).ToString("dd"), sDia)
        End Using
    End Sub

    ''' <summary>
    ''' Daily cost evolution for December with its mean line, then one row per month, then the
    ''' preview.
    ''' </summary>
    <Fact>
    Public Sub Q9_EvolucionConsumo_PorDia_PorMes_YVistaPrevia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiEvolucionConsumo.PerformClick()
            Dim f As sxfrEvolucionConsumo = Ventana(Of sxfrEvolucionConsumo)()
            Mes(f.speAño, f.cmbMes, 12)

            Dim dt As DataTable = Tabla(f.grdConsumos)
            Assert.Equal(31, dt.Rows.Count)
            ' Consumo holds the day's cost, not its kWh, which is why it is compared with Coste20.
            Assert.Equal(Coste20(5, #12/3/2026#), CDbl(dt.Select("Fecha='2026-12-03'")(0)("Consumo")), 1)
            Assert.Equal(31, Grafico(f).Series("Valores").Points.Count)
            ' Ticking Media draws its line and the legend at once: the chart repaints.
            Dim bRepintado As Boolean = False
            ' Pumps messages for 500 ms with a condition that never holds. Paints already queued
            ' finish before the Paint handler is attached, so only a repaint caused by the
            ' checkbox sets bRepintado.
            Esperar(Function() False, 500)
            AddHandler Grafico(f).Paint, Sub() bRepintado = True
            f.chkMedia.Checked = True
            Assert.True(Esperar(Function() bRepintado, 1000))
            Dim med = CType(Grafico(f).Diagram, DevExpress.XtraCharts.XYDiagram).AxisY.ConstantLines.Cast(Of DevExpress.XtraCharts.ConstantLine).Single(Function(l) l.Name = "MED")
            Assert.True(med.Visible)
            ' The mean line sits at the average daily cost over all 31 days of December.
            Assert.Equal(Dias(#12/1/2026#, 31).Average(Function(d) Coste20(5, d)), CDbl(med.AxisValue), 1)

            ' Value 1 switches to one row per month: 12 rows, with November's row equal to the sum
            ' of its 30 daily costs, compared to whole units.
            f.rgpDetalle.EditValue = 1
            dt = Tabla(f.grdConsumos)
            Assert.Equal(12, dt.Rows.Count)
            Assert.Equal(Dias(#11/1/2026#, 30).Sum(Function(d) Coste20(5, d)), CDbl(dt.Select("Fecha='2026-11-01'")(0)("Consumo")), 0)

            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.btnVistaPrevia.PerformClick()
            Assert.Equal({"rptEvolucionConsumos"}, lista)
        End Using
    End Sub

    ''' <summary>
    ''' GND per level for 3 December, split into the open and closed rows, then the legend order and
    ''' the preview.
    ''' </summary>
    <Fact>
    Public Sub Q10_EvolucionGND_PorNivel_YVistaPrevia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiEvolucionGND.PerformClick()
            Dim f As sxfrEvolucionGND = Ventana(Of sxfrEvolucionGND)()
            Mes(f.speAño, f.cmbMes, 12)

            Dim q = Cuartos(5, #12/3/2026#, #12/4/2026#)
            Dim dt As DataTable = Tabla(f.grdConsumos)
            Dim r As DataRow = dt.Select("Fecha='2026-12-03' AND Modelo='Abierto'").Single
            ' The GND of a quarter-hour is the cost of its kWh above the level's allowance: 13 kWh
            ' while open and 2 kWh while closed. For example, 15 kWh at 11:00 gives 0.192 × 2 =
            ' 0.384, and 10 kWh gives 0.
            Assert.Equal(q.Where(Function(x) Abierto105(x.Key)).Sum(Function(x) Precio20(x.Key) * Math.Max(0, x.Value - 13)), CDbl(r("GND")), 1)
            r = dt.Select("Fecha='2026-12-03' AND Modelo='Cerrado'").Single
            Assert.Equal(q.Where(Function(x) Not Abierto105(x.Key)).Sum(Function(x) Precio20(x.Key) * Math.Max(0, x.Value - 2)), CDbl(r("GND")), 1)
            ' Only the series shown in the legend are compared, and their order must match too.
            Assert.Equal({"Cerrado", "Abierto"}, Grafico(f).Series.Cast(Of DevExpress.XtraCharts.Series).Where(Function(x) x.ShowInLegend).Select(Function(x) x.LegendText))

            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.btnVistaPrevia.PerformClick()
            Assert.Equal({"rptEvolucionGND"}, lista)
        End Using
    End Sub

    ''' <summary>
    ''' Productive and non-productive energy, cost and day-to-day change for December, then the
    ''' colours of the changes in the preview.
    ''' </summary>
    <Fact>
    Public Sub Q11_TendenciaConsumo_ProductivoYNoProductivo_YVistaPrevia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiTendenciaConsumo.PerformClick()
            Dim f As sxfrTendenciaConsumos = Ventana(Of sxfrTendenciaConsumos)()
            Mes(f.speAño, f.cmbMes, 12)

            Dim q = Cuartos(5, #12/3/2026#, #12/4/2026#)
            Dim r As DataRow = Tabla(f.grdConsumos).Select("Fecha='2026-12-03'").Single
            ' Productivo is the kWh of the open quarter-hours and NoProductivo the kWh of the
            ' rest; Productivo_Euros prices the open ones hour by hour.
            Assert.Equal(q.Where(Function(x) Abierto105(x.Key)).Sum(Function(x) x.Value), CDbl(r("Productivo")), 1)
            Assert.Equal(q.Where(Function(x) Not Abierto105(x.Key)).Sum(Function(x) x.Value), CDbl(r("NoProductivo")), 1)
            Assert.Equal(q.Where(Function(x) Abierto105(x.Key)).Sum(Function(x) Precio20(x.Key) * x.Value), CDbl(r("Productivo_Euros")), 1)
            Assert.Equal(31, Grafico(f).Series("Productivo").Points.Count)
            ' Sunday 06/12 has no productive spend (-100 %): Monday's change against it is blank.
            Assert.Equal(-100, CDbl(Tabla(f.grdConsumos).Select("Fecha='2026-12-06'").Single()("Productivo_Tendencia")))
            Assert.True(IsDBNull(Tabla(f.grdConsumos).Select("Fecha='2026-12-07'").Single()("Productivo_Tendencia")))

            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.btnVistaPrevia.PerformClick()
            Assert.Equal({"rptTendenciaConsumo"}, lista)

            ' Each change is red when its own spend rose and green otherwise: on the days where the productive and the
            ' non-productive change go opposite ways (06/12: -100.00 and 122.78), the two coloured figures of the line differ.
            Dim iOpuestos As Integer = Tabla(f.grdConsumos).Rows.Cast(Of DataRow).Count(Function(x) Not IsDBNull(x("Productivo_Tendencia")) AndAlso Not IsDBNull(x("NoProductivo_Tendencia")) AndAlso (CDbl(x("Productivo_Tendencia")) > 0) <> (CDbl(x("NoProductivo_Tendencia")) > 0))
            Dim iDistintas As Integer = 0
            AlAbrirse(Of Form)(Sub(w)
                                   ' The preview shows each page as a bitmap in a PictureBox of
                                   ' the window's only FlowLayoutPanel.
                                   For Each bmp As Drawing.Bitmap In w.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of PictureBox).Select(Function(p) CType(p.Image, Drawing.Bitmap))
                                       Dim xMin As Integer = Integer.MaxValue, xMax As Integer = -1, cMin As Char = " "c, cMax As Char = " "c
                                       For y As Integer = 0 To bmp.Height - 1
                                           Dim bColor As Boolean = False
                                           For x As Integer = 0 To bmp.Width - 1
                                               Dim c As Drawing.Color = bmp.GetPixel(x, y)
                                               ' A pixel counts as red when it is strongly red with
                                               ' little green and blue, and as green when green
                                               ' clearly dominates. All others are ignored, so
                                               ' black text and grey rules are not counted.
                                               Dim t As Char = If(c.R > 180 AndAlso c.G < 90 AndAlso c.B < 90, "R"c, If(c.G > 90 AndAlso c.R < 60 AndAlso c.B < 60, "V"c, " "c))
                                               If t = " "c Then Continue For
                                               bColor = True
                                               ' Across a band of rows with colour, the leftmost
                                               ' and rightmost coloured pixels of any row in the
                                               ' band are kept, each with its colour.
                                               If x < xMin Then xMin = x : cMin = t
                                               If x > xMax Then xMax = x : cMax = t
                                           Next
                                           ' The first row without colour after a band closes that
                                           ' band. A band whose leftmost and rightmost colours
                                           ' differ is one printed line holding two figures of
                                           ' opposite colours. Resetting xMin and xMax makes the
                                           ' next band's first coloured pixel overwrite both
                                           ' colours.
                                           If Not bColor AndAlso xMax >= 0 Then
                                               If cMin <> cMax Then iDistintas += 1
                                               xMin = Integer.MaxValue : xMax = -1
                                           End If
                                       Next
                                   Next
                                   ' Closes the preview once every page has been scanned, so the
                                   ' click that opened it returns.
                                   w.DialogResult = DialogResult.OK
                               End Sub, Function(w) w.Modal AndAlso w IsNot fMainForm)
            f.btnVistaPrevia.PerformClick()
            Assert.True(iOpuestos > 0)
            ' Equal counts tie each row whose changes go opposite ways to one two-coloured band in
            ' the preview.
            Assert.Equal(iOpuestos, iDistintas)
        End Using
    End Sub

    ''' <summary>
    ''' Consumption by tariff period and day for two ranges and meters, with the summary of the
    ''' first range.
    ''' </summary>
    <Fact>
    Public Sub Q12_ConsumoPorDispositivoPeriodoYDia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiConsumosPorPeriodoYDia.PerformClick()
            Dim f As sxfrConsumo_PorDispositivoYPeriodo = Ventana(Of sxfrConsumo_PorDispositivoYPeriodo)()

            ' The first meter of the customer, from the 1st of the month on for 7 days.
            f.dteDesde.DateTime = #12/1/2026#
            f.sbtConsultar.PerformClick()
            Dim dtDias As DataTable = Tabla(f.grdConsumos), dtRes As DataTable = Tabla(f.grdResumen)
            ' 7 days × 3 periods give 21 rows.
            Assert.Equal(7 * 3, dtDias.Rows.Count)
            Dim r As DataRow = dtRes.Select("NombrePeriodo='P1 Punta'").Single
            ' P1 Punta covers 10-14 h every day, so its energy is that window's kWh summed over
            ' 1-7 December, priced at 0.192.
            Dim dPunta As Double = Dias(#12/1/2026#, 7).Sum(Function(d) Suma(5, d.AddHours(10), d.AddHours(14)))
            Assert.Equal(dPunta, CDbl(r("SUM_EnergiaQH")), 1)
            Assert.Equal(0.192, CDbl(r("Precio")), 3)
            Assert.Equal(dPunta * 0.192, CDbl(r("Coste")), 1)

            ' Meter 6 from 10 November for 2 days gives 2 × 3 = 6 rows. P3 Valle of the 11th is
            ' that day's kWh from 0 to 10 h.
            f.cmbDispositivo.EditValue = 6
            f.dteDesde.DateTime = #11/10/2026#
            f.speNumDias.Value = 2
            f.sbtConsultar.PerformClick()
            r = Tabla(f.grdConsumos).Select("NombrePeriodo='P3 Valle' AND Fecha='2026-11-11'").Single
            Assert.Equal(Suma(6, #11/11/2026#, #11/11/2026 10:00:00 AM#), CDbl(r("SUM_EnergiaQH")), 1)
            Assert.Equal(2 * 3, Tabla(f.grdConsumos).Rows.Count)
        End Using
    End Sub

    ' Q12 in zone BAJACALIFORNIASUR (meter 7, tariff 30: Base 0-6 h at 1.35, Intermedia 6-18 h at 1.62, Punta 18-24 h at
    ' 2.6): the embedded control charges each period's energy and shows the preview of the "HM" invoice.
    <Fact>
    Public Sub Q12_ZonaBajaCaliforniaSur_ConceptosYFactura()
        Using s As New Sesion()
            s.Arrancar()
            Elegir(10, "Planta La Paz")
            fMainForm.bbiConsumosPorPeriodoYDia.PerformClick()
            Dim f As sxfrConsumo_PorDispositivoYPeriodo = Ventana(Of sxfrConsumo_PorDispositivoYPeriodo)()
            f.cmbDispositivo.EditValue = 7
            f.dteDesde.DateTime = #12/1/2026#
            f.sbtConsultar.PerformClick()
            Dim c = f.pnlOtrosConceptos.Controls.OfType(Of ctlOtrosConcepto_BCS).Single
            ' Each day's energy charge is the kWh of 0-6 h × 1.35, plus 6-18 h × 1.62, plus 18-24
            ' h × 2.6; the charges are summed over 1-7 December.
            Dim dEnergia As Double = Dias(#12/1/2026#, 7).Sum(Function(d) 1.35 * Suma(7, d, d.AddHours(6)) + 1.62 * Suma(7, d.AddHours(6), d.AddHours(18)) + 2.6 * Suma(7, d.AddHours(18), d.AddDays(1)))
            ' The label shows the total rounded to two decimals, formatted with the program's
            ' currency format string.
            Assert.Equal(String.Format(FMT_FormatString_Moneda, Math.Round(dEnergia, 2)), c.lblFRA_Energia.Text)
            Dim lista As New List(Of String)
            AlPreguntar(lista)
            c.sbtVerFactura.PerformClick()
            Assert.Equal({"rptFactura_MX_HM"}, lista)
        End Using
    End Sub

    ' Value of a chart point by its date.
    Private Shared Function Valor(ByVal c As DevExpress.XtraCharts.ChartControl, ByVal sSerie As String, ByVal t As Date) As Double
        ' Single throws when no point, or more than one, has that date.
        Return c.Series(sSerie).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Single(Function(p) p.DateTimeArgument = t).Values(0)
    End Function

    ''' <summary>
    ''' Weekly quarter-hour chart from 7 December: real and excess energy, the title's daily mean,
    ''' the price label, and a step back with the left button.
    ''' </summary>
    <Fact>
    Public Sub Q13_QHSemanal_EnergiaActiva_ConsumoYExceso_YDiaAnterior()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiQHSemanales.PerformClick()
            Dim f As sxfrQH_QH_Semanal = Ventana(Of sxfrQH_QH_Semanal)()
            f.dteFecha.DateTime = #12/7/2026#

            Dim c = Grafico(f), q = Cuartos(5, #12/7/2026#, #12/14/2026#)
            ' 96 quarter-hours a day × 7 days = 672 points.
            Assert.Equal(7 * 96, c.Series("Real").Points.Count)
            Assert.Equal(q.Sum(Function(x) x.Value), Puntos(c, "Real").Sum, 1)
            ' The excess of a quarter-hour is its kWh above the level's allowance (13 open, 2
            ' closed), and it is never negative.
            Assert.Equal(q.Sum(Function(x) Math.Max(0, x.Value - If(Abierto105(x.Key), 13, 2))), Puntos(c, "Exceso").Sum, 1)
            ' The title states the daily mean, the week's kWh over 7, with the decimals
            ' DecimalesKWH picks for that value.
            Dim dMedia As Double = q.Sum(Function(x) x.Value) / 7
            Assert.StartsWith(String.Format(TXT_QH_Multi_Linea3_SinEuros, dMedia.ToString(DecimalesKWH(dMedia))), c.Titles(2).Text)
            ' The label under the chart: the first quarter-hour's kWh at the week's mean price.
            Dim dPrecio As Double = q.Sum(Function(x) Precio20(x.Key) * x.Value) / q.Sum(Function(x) x.Value)
            ' Takes the first decimal number in the label, with either separator, and parses it in
            ' the current culture.
            Dim m = Text.RegularExpressions.Regex.Match(f.lblSeleccion.Text, "[0-9]+[.,][0-9]+")
            Assert.Equal(q.First.Value * dPrecio, Double.Parse(m.Value, CultureInfo.CurrentCulture), 3)

            ' The left button moves the week's first day one day back.
            f.dteFecha.PerformClick(f.dteFecha.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).Single(Function(b) b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Left))
            Assert.Equal(#12/6/2026#, f.dteFecha.DateTime.Date)
            ' The chart reloads for 6-12 December, since the range ends before the 13th.
            Assert.Equal(Suma(5, #12/6/2026#, #12/13/2026#), Puntos(c, "Real").Sum, 1)
        End Using
    End Sub

    ''' <summary>
    ''' Both buttons open the same window type: PRE charts reactive energy and PHI charts cos phi,
    ''' each for the week of 7 December.
    ''' </summary>
    <Fact>
    Public Sub Q14_QHSemanal_AparenteReactivaYCosenoPhi()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            ' Column 3 of the readings holds kvarh.
            Dim dEA As Double = Suma(5, #12/7/2026#, #12/14/2026#), dER As Double = Suma(5, #12/7/2026#, #12/14/2026#, 3)
            For Each b In {fMainForm.bbiQHSemanal_PRE, fMainForm.bbiQHSemanal_PHI}
                b.PerformClick()
                Dim f As sxfrQH_QH_RAP_Semanal = Ventana(Of sxfrQH_QH_RAP_Semanal)()
                ' The date is set only after the window's one-second timer has turned off; the
                ' wait lasts at most 5 s.
                Assert.True(Esperar(Function() Not f.tmr1Segundo.Enabled))
                f.dteFecha.DateTime = #12/7/2026#
                Dim c = Grafico(f)
                If b Is fMainForm.bbiQHSemanal_PRE Then
                    Assert.Equal(dER, Puntos(c, "Real").Sum, 1)
                    ' The title shows the daily reactive mean, the week's kvarh over 7.
                    Assert.Contains((dER / 7).ToString(DecimalesSegunValor(0)), c.Titles(2).Text)
                Else
                    ' cos phi of each quarter-hour, and its mean in the title.
                    Dim t As Date = #12/7/2026 12:00:00 PM#, ea As Double = Suma(5, t, t.AddMinutes(15)), er As Double = Suma(5, t, t.AddMinutes(15), 3)
                    ' cos phi = kWh / √(kWh² + kvarh²). For example, 3 kWh and 4 kvarh give 3 / 5
                    ' = 0.6.
                    Assert.Equal(ea / Math.Sqrt(ea * ea + er * er), Valor(c, "PHI", t), 3)
                    Dim m = Text.RegularExpressions.Regex.Match(c.Titles(1).Text, "[0-9]+[.,][0-9]+")
                    ' The title's figure is the plain average of every PHI point of the week.
                    Assert.Equal(Puntos(c, "PHI").Average, Double.Parse(m.Value, CultureInfo.CurrentCulture), 2)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Weekly forecast by a formula that averages earlier weeks, checked at one quarter-hour.
    ''' </summary>
    <Fact>
    Public Sub Q15_PrediccionSemanal_MediaDeSemanasAnteriores()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiPrediccionSemanal.PerformClick()
            Dim f As sxfrQH_Prediccion = Ventana(Of sxfrQH_Prediccion)()
            f.dteFecha.DateTime = #12/7/2026#
            ' forecasts.tsv: formula 3 of customer 20 = mean of the same quarter-hour in the 3 weeks before.
            f.lueFormula.EditValue = 3

            Dim c = Grafico(f), t As Date = #12/7/2026 10:30:00 AM#
            Assert.Equal(7 * 96, c.Series("Prediccion").Points.Count)
            ' For 7 December 10:30, the forecast is the mean of the 10:30 quarter-hours of 30, 23
            ' and 16 November.
            Assert.Equal({7, 14, 21}.Average(Function(k) Suma(5, t.AddDays(-k), t.AddDays(-k).AddMinutes(15))), Valor(c, "Prediccion", t), 2)
        End Using
    End Sub

    ''' <summary>
    ''' Weekly deviations of every group: the rows and their figures, the footer percentages, the
    ''' report and the printed chart.
    ''' </summary>
    <Fact>
    Public Sub Q17_DesviacionesDeVariasAgrupaciones_InformeYGrafico()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiAE_RPT_DesviacionesSemanales.PerformClick()
            Dim f As sxfrAE_DesviacionesPorAgrupacion = Ventana(Of sxfrAE_DesviacionesPorAgrupacion)()
            f.dteDesde.DateTime = #12/7/2026#
            ' Hasta follows Desde to six days later, so the range covers one week, both ends
            ' included.
            Assert.Equal(#12/13/2026#, f.dteHasta.DateTime.Date)

            ' The first group of the list, then all of them.
            f.sbtAñadir.PerformClick()
            ' Añadir adds one group. After Añadir_Todos, the result below lists each group once.
            Assert.Equal(1, Tabla(f.grdAConsultar).Rows.Count)
            f.sbtAñadir_Todos.PerformClick()
            f.sbtConsultar.PerformClick()

            Dim dt As DataTable = Tabla(f.grdGastos)
            Assert.Equal({"Tienda Centro", "Almacen", "Tiendas y almacen"}, dt.Rows.Cast(Of DataRow).Select(Function(x) CStr(x("Agrupacion"))))
            Dim q = Cuartos(5, #12/7/2026#, #12/14/2026#), r As DataRow = dt.Rows(0)
            ' Row 0 is Tienda Centro. Its GastoTotal is the week's cost, and its GND is the cost
            ' of the kWh above the allowances.
            Assert.Equal(q.Sum(Function(x) Precio20(x.Key) * x.Value), CDbl(r("GastoTotal")), 1)
            Assert.Equal(q.Sum(Function(x) Precio20(x.Key) * Math.Max(0, x.Value - If(Abierto105(x.Key), 13, 2))), CDbl(r("GND")), 1)
            Assert.Equal(3, Grafico(f).Series("GND").Points.Count)
            ' The footer's percentages are those of the column totals, not sums of the rows' percentages.
            Dim pies As New Dictionary(Of String, String)
            ' Records each painted footer cell's text by field name. Refresh and DoEvents make the
            ' grid paint, so the handler runs before the checks.
            AddHandler f.grvVistaGastos.CustomDrawFooterCell, Sub(o, e) pies(e.Column.FieldName) = e.Info.DisplayText
            f.grdGastos.Refresh()
            Application.DoEvents()
            ' The expected percentages are formatted "n2" in the current culture, the way the
            ' footer shows them.
            Assert.Equal((CDbl(dt.Compute("SUM(GND)", "")) * 100 / CDbl(dt.Compute("SUM(GastoTotal)", ""))).ToString("n2"), pies("PorcentajeGND"))
            Assert.Equal((CDbl(dt.Compute("SUM(AhorroSobreModelo)", "")) * 100 / CDbl(dt.Compute("SUM(GastoAdmitido)", ""))).ToString("n2"), pies("PorcentajeAhorroSobreModelo"))

            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.btnVistaPrevia.PerformClick()
            f.xtcTabs.SelectedTabPage = f.xtpVistaGrafica
            AlPreguntar(lista)
            f.sbtImprimirGrafico.PerformClick()
            ' The chart's print dialog has an empty caption. Each AlPreguntar answers one dialog,
            ' so the captions arrive in click order.
            Assert.Equal({"rptAE_DesviacionesPorAgrupacion", ""}, lista)
        End Using
    End Sub

    ''' <summary>
    ''' Data extraction for November: quarter-hourly active energy, then every variable, scrolling
    ''' to the last column, then hourly energy only.
    ''' </summary>
    <Fact>
    Public Sub Q18_ExtraccionDeDatos_CuartohorariosYHorarios()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiExtraccionDeDatos.PerformClick()
            Dim f As sxfrExtraccionDeDatos = Ventana(Of sxfrExtraccionDeDatos)()
            Mes(f.speAño, f.cmbMes, 11)

            ' Active energy (the default), then every variable.
            f.sbtConsultar.PerformClick()
            Dim dt As DataTable = Tabla(f.grdDatos), t As Date = #11/20/2026 9:15:00 AM#
            ' November's 30 days × 96 quarter-hours give 2880 rows.
            Assert.Equal(30 * 96, dt.Rows.Count)
            Assert.Equal("Energía (kWh)", f.GridView1.Columns("ENERGIA").Caption)
            ' Rows are found by FechaYHora written as "yyyy-MM-dd HH:mm".
            Assert.Equal(Suma(5, t, t.AddMinutes(15)), CDbl(dt.Select("FechaYHora='" & t.ToString("yyyy-MM-dd HH:mm") & "'").Single()("ENERGIA")), 3)
            f.chkALL.Checked = True
            f.sbtConsultar.PerformClick()
            dt = Tabla(f.grdDatos)
            Assert.Equal(Suma(5, t, t.AddMinutes(15), 3), CDbl(dt.Select("FechaYHora='" & t.ToString("yyyy-MM-dd HH:mm") & "'").Single()("EREACTIVA")), 3)
            Assert.True(dt.Columns.Contains("COSTE") AndAlso dt.Columns.Contains("MAX_TENSIONFASEC"))
            ' MAX_TENSIONFASEC must vary across rows, not hold a single value.
            Assert.True(dt.Rows.Cast(Of DataRow).Select(Function(r) r("MAX_TENSIONFASEC")).Distinct.Count > 1)

            ' The scroll bar dragged to its end shows the last column whole, left of the vertical bar.
            Dim dgv = f.grdDatos.Controls.OfType(Of DataGridView).Single
            ' The DataGridView does not expose its scroll bars publicly, so they are read through
            ' its non-public instance properties by reflection.
            Dim Barra = Function(sBarra As String) CType(GetType(DataGridView).GetProperty(sBarra, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dgv), ScrollBar)
            dgv.Refresh()
            Dim hsb = Barra("HorizontalScrollBar")
            ' Maximum − LargeChange + 1 is the highest value a drag can reach. OnScroll is invoked
            ' so the grid gets the scroll as a thumb position, as a drag would send it.
            hsb.Value = hsb.Maximum - hsb.LargeChange + 1
            GetType(ScrollBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(hsb, {New ScrollEventArgs(ScrollEventType.ThumbPosition, hsb.Value)})
            ' With cutOverflow False, the last column's full width is measured, so a column cut
            ' off by the vertical bar fails the check.
            Assert.True(dgv.GetColumnDisplayRectangle(dgv.ColumnCount - 1, False).Right <= Barra("VerticalScrollBar").Left)

            ' Hourly energy only: fewer columns after the scroll, and the grid paints them (no error in its paint).
            Dim lErrores As New List(Of String)
            ' Errors raised while the grid paints are collected here during the hourly query and
            ' refresh, then checked once the handler is removed.
            Dim hError As Threading.ThreadExceptionEventHandler = Sub(o, ev) lErrores.Add(ev.Exception.Message)
            AddHandler Application.ThreadException, hError
            f.chkSoloEnergiaHoraria.Checked = True
            f.sbtConsultar.PerformClick()
            dgv.Refresh()
            RemoveHandler Application.ThreadException, hError
            Assert.Empty(lErrores)
            dt = Tabla(f.grdDatos)
            ' Hourly means 30 × 24 = 720 rows. The 09:00 row holds the sum of the four
            ' quarter-hours from 09:00 to 09:45.
            Assert.Equal(30 * 24, dt.Rows.Count)
            Assert.Equal(Suma(5, #11/20/2026 9:00:00 AM#, #11/20/2026 10:00:00 AM#), CDbl(dt.Select("FechaYHora='2026-11-20 09:00'").Single()("ENERGIA")), 3)
            ' Exactly these columns, in this order.
            Assert.Equal({"ENERGIA", "MAX_PACTIVA", "MIN_PACTIVA", "FechaYHora", "Hasta"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        End Using
    End Sub

    ''' <summary>
    ''' The model wizard opens the group details, then creates the models for a November range and
    ''' saves them on the server.
    ''' </summary>
    <Fact>
    Public Sub Q20_AsistenteDeModelos_CreaModelosYAbreDetalles()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiAsistenteModeloConsumo.PerformClick()
            Dim f As sxfrADMIN_AsistenteModelos = Ventana(Of sxfrADMIN_AsistenteModelos)()

            f.sbtIrADetalles.PerformClick()
            ' The details window's Tag holds the group id 105.
            Assert.Equal(105, CInt(Ventana(Of sxfrDetallesDeAgrupacion)().Tag))

            f.dteDesde.DateTime = #11/2/2026#
            f.dteHasta.DateTime = #11/29/2026#
            f.rdgTiposDias.EditValue = 2
            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.sbtCrear.PerformClick()
            Assert.Equal({"Atención"}, lista)
            ' Creating ends with a message, and the wizard is closed and disposed.
            Assert.True(f.IsDisposed)

            ' The server saved two models for group 105 (Monday-Friday, Saturday-Sunday) from tomorrow on.
            Dim sNombre As String = "Automatico " & Today.AddDays(1).ToString("yyyy-MM-dd") & " "
            ' Reads models.tsv from the session's folder, keeping the rows whose column 1 is
            ' "105".
            Dim modelos = File.ReadAllLines(Path.Combine(s.Carpeta, "data", "models.tsv")).Select(Function(l) l.Split(ControlChars.Tab)).Where(Function(c) c.Length > 2 AndAlso c(1) = "105")
            ' The first two rows of group 105 are passed over. The new ones are named
            ' "Automatico", then tomorrow's date, then a day-type suffix.
            Assert.Equal({sNombre & "LMXJV", sNombre & "SD"}, modelos.Skip(2).Select(Function(c) c(2)))
        End Using
    End Sub

    <Fact>
    Public Sub Q8_ContadorFiscal_CierresCurvasYFicheros()
        Using s As New Sesion()
            s.Arrancar()
            Elegir(10, "Contador Fiscal Nave 2")
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, fMainForm.bbiContadorFiscal.Visibility)
            fMainForm.bbiContadorFiscal.PerformClick()
            Dim f As sxfrCONTADOR_FISCAL = Ventana(Of sxfrCONTADOR_FISCAL)()

            ' Closures dated the 1st of the month after each month with readings; the first (November's) is chosen.
            Assert.Equal(2, f.lbcCierres.Items.Count)
            f.rgpPeriodoHorario.EditValue = "H"
            f.sbtConsultar_FISCAL.PerformClick()
            Dim dtCierre As DataTable = Tabla(f.grdCFISC_Cierre), dtCurvas As DataTable = Tabla(f.grdCFISC_Curvas)
            ' The incremental active energy of PERIODO 0 is meter 4's November total.
            Assert.Equal(Suma(4, #11/1/2026#, #12/1/2026#), CDbl(dtCierre.Select("PERIODO=0").Single()("ACTIVA_INC")), 1)
            Assert.Equal(30 * 24, dtCurvas.Rows.Count)
            ' Each hourly curve value is that hour's kWh rounded to a whole number.
            Assert.Equal(Math.Round(Suma(4, #11/20/2026 9:00:00 AM#, #11/20/2026 10:00:00 AM#)), CDbl(dtCurvas.Select("FECHAHORA='2026-11-20 09:00'").Single()("ACTIVA_IMP")))

            ' P1 files (hourly, one a day, dated the hour after its last reading, written afresh by a second export),
            ' then XML files of closures and curves, into the export folder; the folder is not opened.
            Dim sRuta As String = f.txtGuardarRutaExportacion.Text, lista As New List(Of String)
            f.rgpFormatoFichero.EditValue = "P1"
            ' The file for 21 November, named with today's date.
            Dim sP1 As String = Path.Combine(sRuta, "P1_1234_20261121_" & Today.ToString("yyyyMMdd") & ".1")
            ' The export runs twice. The count staying at 30 files and the file at 24 lines shows
            ' the second run rewrites each day file rather than adding or appending.
            For k As Integer = 1 To 2
                ' Each export ends in a question answered No, so the folder is not opened.
                AlPreguntar(lista, DialogResult.No)
                f.sbtExportar.PerformClick()
                Assert.Equal(30, Directory.GetFiles(sRuta, "P1_*").Length)
                Assert.Equal(24, File.ReadAllLines(sP1).Length)
            Next
            f.rgpFormatoFichero.EditValue = "XML"
            f.chkXML_ExportarCurvas.Checked = True
            AlPreguntar(lista, DialogResult.No)
            f.sbtExportar.PerformClick()
            ' The closure file covers 1 November to 1 December, with one CIERRE element per row of
            ' the closure grid.
            Dim x = XDocument.Load(Path.Combine(sRuta, "Cierres_ES0021000012345678AB_2026-11-01_2026-12-01.xml"))
            Assert.Equal(dtCierre.Rows.Count, x.Root.Elements("CIERRE").Count)
            Assert.True(File.Exists(Path.Combine(sRuta, "Curvas_ES0021000012345678AB_2026-11-01_2026-12-01.xml")))

            ' Temporal closure of 7 days.
            f.xtcTabs.SelectedTabPage = f.xtpCierreTemporal
            f.dteDesde.DateTime = #12/1/2026#
            f.speNumDias.Value = 7
            f.sbtConsultar_Temporal.PerformClick()
            Dim r As DataRow = Tabla(f.grdTEMPORAL_Cierre).Select("PERIODO=0").Single
            Assert.Equal(Suma(4, #12/1/2026#, #12/8/2026#), CDbl(r("ACTIVA_INC")), 1)
            ' ACTIVA_ABS counts from 1 November through 7 December.
            Assert.Equal(Suma(4, #11/1/2026#, #12/8/2026#), CDbl(r("ACTIVA_ABS")), 1)
            ' Its curves as P1 files too, one a day.
            f.rgpFormatoFichero.EditValue = "P1"
            AlPreguntar(lista, DialogResult.No)
            f.sbtExportar.PerformClick()
            Assert.Equal(24, File.ReadAllLines(Path.Combine(sRuta, "P1_1234_20261208_" & Today.ToString("yyyyMMdd") & ".1")).Length)
            f.rgpFormatoFichero.EditValue = "XML"
            ' Export of all with the selector cancelled leaves adding devices to the temporal closure enabled.
            AlAbrirse(Of sxfrSelectorDeClientes)(Sub(d) d.DialogResult = DialogResult.Cancel)
            f.sbtExportarTodos.PerformClick()
            Assert.True(f.sbtAñadirDispositivo_Temporal.Enabled)

            ' Every fiscal meter of the customers chosen in the selector (customer 10 comes checked), into a new folder.
            AlAbrirse(Of sxfrSelectorDeClientes)(Sub(d)
                                                     AlPreguntar(lista, DialogResult.No)
                                                     d.sbtAceptar.PerformClick()
                                                 End Sub)
            f.sbtExportarTodos.PerformClick()
            ' Five "Atención" messages come over the test: the two P1 exports, the XML export, the
            ' temporal P1 export and this export of all.
            Assert.Equal(Enumerable.Repeat("Atención", 5), lista)
            ' The export of all creates exactly one subfolder of the export folder.
            Dim sCarpeta As String = Directory.GetDirectories(sRuta).Single
            Assert.Equal({"TEMP-Cierres_ES0021000012345678AB_2026-12-01_2026-12-07.xml", "TEMP-Curvas_ES0021000012345678AB_2026-12-01_2026-12-07.xml"},
                         Directory.GetFiles(sCarpeta).Select(Function(n) Path.GetFileName(n)).OrderBy(Function(n) n))

            ' A temporal device chosen while the fiscal combo has none is taken, and the grids of the last query go.
            f.sbtConsultar_Temporal.PerformClick()
            Assert.NotNull(f.grdTEMPORAL_Cierre.DataSource)
            f.cmbDispositivos_Fiscales.EditValue = Nothing
            f.cmbDispositivo_Temporal.EditValue = Nothing
            ' A temporal device chosen by index after both combos are cleared removes the temporal
            ' closure grid's data.
            f.cmbDispositivo_Temporal.ItemIndex = 0
            Assert.Null(f.grdTEMPORAL_Cierre.DataSource)
        End Using
    End Sub

    ' Exporting all fiscal meters as P1: meters of the same participant share each day's file, which holds the rows
    ' of every one of them (a second fiscal meter, Linea de Produccion, is added to the sample data).
    <Fact>
    Public Sub Q8_ContadorFiscal_ExportarTodosP1_CadaDiaConTodosLosContadores()
        ' Exporting all fiscal meters as P1 with a second fiscal meter, for both the monthly and
        ' the temporal closure.
        Using s As New Sesion()
            Dim sDatos As String = Path.Combine(s.Carpeta, "data")
            ' Device 2's line has the value after its name changed from 0 to 1. A fiscal row for
            ' device 2 is then appended, giving a second fiscal meter.
            File.WriteAllLines(Path.Combine(sDatos, "devices.tsv"), File.ReadAllLines(Path.Combine(sDatos, "devices.tsv")) _
                .Select(Function(l) If(l.StartsWith("2" & vbTab), l.Replace(vbTab & "Linea de Produccion" & vbTab & "0" & vbTab, vbTab & "Linea de Produccion" & vbTab & "1" & vbTab), l)))
            File.AppendAllText(Path.Combine(sDatos, "fiscal.tsv"), String.Join(vbTab, {"2", "2027-12-31", "ES0021000087654321CD", "600100201", "1", "1", "7", "1234", "2026-11-01", "1", "1", "90", "90", "90", "90", "90", "120"}) & vbLf)
            ' The server is restarted so it reads the changed files before the program starts.
            s.ReiniciarServidor()
            s.Arrancar()
            Elegir(10, "Contador Fiscal Nave 2")
            fMainForm.bbiContadorFiscal.PerformClick()
            Dim f As sxfrCONTADOR_FISCAL = Ventana(Of sxfrCONTADOR_FISCAL)()
            f.rgpPeriodoHorario.EditValue = "H"
            f.rgpFormatoFichero.EditValue = "P1"
            Dim lista As New List(Of String)
            AlAbrirse(Of sxfrSelectorDeClientes)(Sub(d)
                                                     AlPreguntar(lista, DialogResult.No)
                                                     d.sbtAceptar.PerformClick()
                                                 End Sub)
            f.sbtExportarTodos.PerformClick()
            Assert.Equal({"Atención"}, lista)
            Dim sCarpeta As String = Directory.GetDirectories(f.txtGuardarRutaExportacion.Text).Single
            Assert.Equal(30, Directory.GetFiles(sCarpeta, "P1_*").Length)
            Dim lineas = File.ReadAllLines(Path.Combine(sCarpeta, "P1_1234_20261121_" & Today.ToString("yyyyMMdd") & ".1"))
            ' Both meters' identifiers appear as the first ';' field of the shared day file.
            Assert.Equal({"ES0021000012345678AB", "ES0021000087654321CD"}, lineas.Select(Function(l) l.Split(";"c)(0)).Distinct.OrderBy(Function(c) c))
            ' 2 meters × 24 hours give 48 lines.
            Assert.Equal(2 * 24, lineas.Length)

            ' The same for the temporal closure of a week (into a folder of its own, named to the second).
            Threading.Thread.Sleep(1000)
            f.xtcTabs.SelectedTabPage = f.xtpCierreTemporal
            f.dteDesde.DateTime = #12/1/2026#
            AlAbrirse(Of sxfrSelectorDeClientes)(Sub(d)
                                                     AlPreguntar(lista, DialogResult.No)
                                                     d.sbtAceptar.PerformClick()
                                                 End Sub)
            f.sbtExportarTodos.PerformClick()
            ' The new folder is the one that is not the first.
            sCarpeta = Directory.GetDirectories(f.txtGuardarRutaExportacion.Text).Single(Function(d) d <> sCarpeta)
            Assert.Equal(7, Directory.GetFiles(sCarpeta, "P1_*").Length)
            ' 7 day files for the week; the 5 December file holds 48 lines.
            Assert.Equal(2 * 24, File.ReadAllLines(Path.Combine(sCarpeta, "P1_1234_20261205_" & Today.ToString("yyyyMMdd") & ".1")).Length)
        End Using
    End Sub

    ' A window per key is brought back on a second click; the weekly charts open a new one each time. The fiscal
    ' meter button is there only while a fiscal meter is chosen.
    <Fact>
    Public Sub Ventanas_UnaPorClave_SemanalesCadaVez_YBotonFiscalSoloConContadorFiscal()
        Using s As New Sesion()
            s.Arrancar()
            Elegir(10, "Contador General")
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, fMainForm.bbiContadorFiscal.Visibility)
            fMainForm.bbiConsumosMensual.PerformClick()
            ' A second click on the monthly button brings back the same window, while the weekly
            ' button opens a second one.
            fMainForm.bbiConsumosMensual.PerformClick()
            fMainForm.bbiQHSemanales.PerformClick()
            fMainForm.bbiQHSemanales.PerformClick()
            Assert.Single(fMainForm.MdiChildren.OfType(Of sxfrConsumosMensuales))
            Assert.Equal(2, fMainForm.MdiChildren.OfType(Of sxfrQH_QH_Semanal).Count)
            ' The monthly window's key is recorded in cllFormsAbiertos_OtrosNoVinculados.
            Assert.True(cllFormsAbiertos_OtrosNoVinculados.Contains("10:101;CONSMES"))

            ' Another meter of the same customer gets its own window.
            Elegir(10, "Climatizacion")
            fMainForm.bbiConsumosMensual.PerformClick()
            Assert.Equal(2, fMainForm.MdiChildren.OfType(Of sxfrConsumosMensuales).Count)
            Elegir(10, "Contador Fiscal Nave 2")
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, fMainForm.bbiContadorFiscal.Visibility)
        End Using
    End Sub

    ' Without data or a choice the windows warn and show nothing: a preview of an empty month, deviations with no group
    ' or a group added twice, a fiscal export before a query, and a model applied before tomorrow.
    <Fact>
    Public Sub Avisos_SinDatos_SinAgrupaciones_ExportarSinConsultar_YAplicarAntesDeManana()
        Using s As New Sesion()
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            Dim lista As New List(Of String)

            fMainForm.bbiConsumosMensual.PerformClick()
            Dim f7 As sxfrConsumosMensuales = Ventana(Of sxfrConsumosMensuales)()
            ' March has no readings, so the table is empty and the preview warns instead of
            ' opening.
            Mes(f7.speAño, f7.cmbMes, 3)
            Assert.Equal(0, Tabla(f7.grdConsumos).Rows.Count)
            AlPreguntar(lista)
            f7.btnVistaPrevia.PerformClick()

            fMainForm.bbiAE_RPT_DesviacionesSemanales.PerformClick()
            Dim f17 As sxfrAE_DesviacionesPorAgrupacion = Ventana(Of sxfrAE_DesviacionesPorAgrupacion)()
            AlPreguntar(lista)
            ' Consultar with no group warns and leaves the grid without data.
            f17.sbtConsultar.PerformClick()
            Assert.Null(f17.grdGastos.DataSource)
            f17.sbtAñadir.PerformClick()
            AlPreguntar(lista)
            ' Adding the same group again warns, and the list keeps one row.
            f17.sbtAñadir.PerformClick()
            Assert.Equal(1, Tabla(f17.grdAConsultar).Rows.Count)
            Assert.Equal(Enumerable.Repeat(MSG_Caption, 3), lista)

            fMainForm.bbiAsistenteModeloConsumo.PerformClick()
            Dim f20 As sxfrADMIN_AsistenteModelos = Ventana(Of sxfrADMIN_AsistenteModelos)()
            AlPreguntar(lista)
            ' A date of today is refused with a message captioned "Atención" and moved to
            ' tomorrow.
            f20.dteAplicarDesde.DateTime = Today
            Assert.Equal(Today.AddDays(1), f20.dteAplicarDesde.DateTime)

            Elegir(10, "Contador Fiscal Nave 2")
            fMainForm.bbiContadorFiscal.PerformClick()
            AlPreguntar(lista)
            ' Exporting before any query warns, and no file reaches RutaCierres.
            Ventana(Of sxfrCONTADOR_FISCAL)().sbtExportar.PerformClick()
            Assert.Equal({MSG_Caption, MSG_Caption, MSG_Caption, "Atención", MSG_Caption}, lista)
            Assert.Empty(Directory.GetFiles(cAppConfig.RutaCierres))
        End Using
    End Sub
End Class
