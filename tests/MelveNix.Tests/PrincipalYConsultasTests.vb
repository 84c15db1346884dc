Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports MelveNix

' Jobs M1-M4 and Q1-Q5: the main window's selection and summary and the query windows, from the start,
' in the program's Spanish culture (the server sends "." decimals). Expected figures come from data/readings.tsv.
<Collection("MelveNix")>
Public Class PrincipalYConsultasTests
    Implements IDisposable

    ''' <summary>
    ''' The thread's cultures are saved at construction, before the constructor switches them, so
    ''' that Dispose can put back whatever the test runner had; xUnit builds a new instance for each
    ''' test, so every test is bracketed this way.
    ''' </summary>
    Private ReadOnly cCultura As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly cCulturaUI As CultureInfo = Thread.CurrentThread.CurrentUICulture
    ''' <summary>
    ''' In "es", "," is the decimal mark and "." groups thousands; Cifra parses with it and the
    ''' expected strings are formatted with it, so labels are compared as the program draws them.
    ''' </summary>
    Private ReadOnly es As New CultureInfo("es")

    ''' <summary>
    ''' Setting both the formatting and the UI culture before any Sesion starts makes the program's
    ''' labels, parsing and resource texts all Spanish for the whole test.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = es
        Thread.CurrentThread.CurrentUICulture = es
    End Sub

    ''' <summary>
    ''' Restoring both cultures keeps later tests in the collection from inheriting "es".
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = cCultura
        Thread.CurrentThread.CurrentUICulture = cCulturaUI
    End Sub

    ' ---- the sample data: quarter-hours of the meters (meter, start, kWh, highest kW); customer 20's tariff (all days):
    ' 0.098 / 0.192 from 10:00 / 0.139 from 14:00 ----
    Private Shared ReadOnly Lecturas As List(Of Tuple(Of Integer, Date, Double, Double)) =
        File.ReadLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "readings.tsv")).Where(Function(l) Char.IsDigit(l(0))).
            Select(Function(l) l.Split(ControlChars.Tab)).
            Select(Function(c) Tuple.Create(CInt(c(0)), Date.ParseExact(c(1), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture), Double.Parse(c(2), CultureInfo.InvariantCulture), Double.Parse(c(4), CultureInfo.InvariantCulture))).ToList

    ''' <summary>
    ''' Quarter-hours of the given meters whose start lies in the half-open range [dDesde, dHasta);
    ''' a range from one midnight to the next yields that day's 96 quarter-hours. Item1 is the
    ''' meter, Item2 the start, Item3 the kWh, Item4 the highest kW.
    ''' </summary>
    Private Shared Function QH(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As List(Of Tuple(Of Integer, Date, Double, Double))
        Return Lecturas.Where(Function(x) iDisp.Contains(x.Item1) AndAlso x.Item2 >= dDesde AndAlso x.Item2 < dHasta).ToList
    End Function

    ''' <summary>
    ''' Energy is the plain sum of the kWh (Item3) of the quarter-hours QH selects.
    ''' </summary>
    Private Shared Function Energia(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As Double
        Return QH(iDisp, dDesde, dHasta).Sum(Function(x) x.Item3)
    End Function

    ''' <summary>
    ''' Each quarter-hour is priced by the hour it starts in: before 10 at 0.098, 10 to 13 at 0.192,
    ''' from 14 at 0.139. For example, 2 kWh starting at 10:45 adds 0.384. Customer 20's tariff is
    ''' applied whatever meters are passed.
    ''' </summary>
    Private Shared Function Coste20(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As Double
        Return QH(iDisp, dDesde, dHasta).Sum(Function(x) x.Item3 * If(x.Item2.Hour < 10, 0.098, If(x.Item2.Hour < 14, 0.192, 0.139)))
    End Function

    ' A figure as the program shows it ("1.234,56 EUR").
    Private Function Cifra(ByVal sTexto As String) As Double
        ' Trim removes leading blanks, which would otherwise make the first split part empty; the
        ' text before the first space is then parsed in "es", so "1.234,56 EUR" gives 1234.56.
        Return Double.Parse(sTexto.Trim.Split(" "c)(0), es)
    End Function

    ' Picks an entry of the meter and group list as a user does (the popup closed).
    Private Sub Elegir(ByVal sNombre As String)
        ' The list is bound to a DataTable; the name goes into a quoted filter expression and must
        ' match exactly. Taking (0) makes the test stop with an exception when no row has that
        ' name.
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        ' Setting SelectedIndex is what the program reacts to, so the row's position in the table
        ' must equal its index in the list.
        fMainForm.lstMedidores.SelectedIndex = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "'")(0))
        ' Checks that the program's current selection really moved to the chosen entry.
        Assert.Equal(sNombre, fMainForm.SELECCION("NombreMedicion"))
    End Sub

    ''' <summary>
    ''' Single requires exactly one open MDI child of that type. The tests that open a second window
    ''' of the same type pick it with "w IsNot f" instead.
    ''' </summary>
    Private Function Ventana(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).Single
    End Function

    ' A private control of a window, by its name, as a user sees it.
    Private Shared Function Control(Of T As Control)(ByVal c As Control, ByVal sNombre As String) As T
        ' Depth-first search that returns the control itself when both name and type match. A
        ' control with the right name but the wrong type is passed over, while its children are
        ' still searched.
        If c.Name = sNombre AndAlso TypeOf c Is T Then Return CType(c, T)
        ' The first non-Nothing result among the children wins, in Controls order; Nothing comes
        ' back when no descendant matches.
        Return c.Controls.Cast(Of Control).Select(Function(h) Control(Of T)(h, sNombre)).FirstOrDefault(Function(h) h IsNot Nothing)
    End Function

    ' The last value of a series' non-empty points.
    Private Shared Function Ultimo(ByVal sr As DevExpress.XtraCharts.Series) As Double
        ' Empty points are skipped, so the value returned is the last one actually drawn. The
        ' accumulated series use it as their month total.
        Return sr.Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Last(Function(p) Not p.IsEmpty).Values(0)
    End Function

    Private Shared Function Filas(ByVal grd As DevExpress.XtraGrid.GridControl) As String()
        ' Each row becomes its ItemArray values joined by "|" in column order, which lets a whole
        ' row be compared as one string such as "5|Tienda Centro|True".
        Return CType(grd.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray
    End Function

    ' Clicks the button cell of a grid row, as the grid passes it to the column's ButtonEdit.
    Private Shared Sub PulsarCelda(ByVal grd As DevExpress.XtraGrid.GridControl, ByVal col As DevExpress.XtraGrid.Columns.GridColumn, ByVal iFila As Integer)
        ' The grid is expected to host exactly one DataGridView child, and that child receives the
        ' click.
        Dim dgv As DataGridView = grd.Controls.OfType(Of DataGridView).Single
        ' In VB, AndAlso binds tighter than OrElse. A column therefore matches by its Name alone,
        ' or by its DataPropertyName only when it is a button column.
        Dim iCol As Integer = dgv.Columns.Cast(Of DataGridViewColumn).Single(Function(c) c.Name = col.Name OrElse c.DataPropertyName = col.FieldName AndAlso TypeOf c Is DataGridViewButtonColumn).Index
        ' The row is focused first, so a handler that reads the grid's focused row sees iFila.
        CType(grd.MainView, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = iFila
        ' OnCellContentClick is protected, so it is invoked by reflection; this raises
        ' CellContentClick just as a real click on that cell would.
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(iCol, iFila)})
    End Sub

    ' The text of a message box (Mono's MessageBoxForm).
    Private Shared Function TextoDelMensaje(ByVal m As Form) As String
        ' The shown text is read from the message box form's private field "msgbox_text".
        Return CStr(m.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m))
    End Function

    ' ---- M1-M4 ----

    <Fact>
    Public Sub M1_ElegirCliente_ListaDeMedidoresYGrupos_PUE()
        ' The Using block disposes the session when the test ends, even after a failed assertion.
        Using s As New Sesion()
            s.Arrancar()
            ' The customer is set on the lookup, and ClienteCambiado is then called explicitly so
            ' the meter list is rebuilt for it.
            fMainForm.lueClientes.EditValue = 20
            fMainForm.ClienteCambiado()

            Dim dt As DataTable = fMainForm.lstMedidores.DataSource
            ' Separator rows are rendered as "", so the expected order is the meters, one
            ' separator, then the groups.
            Assert.Equal({"Tienda Centro", "Almacen", "", "Tiendas y almacen"},
                         dt.Rows.Cast(Of DataRow).Select(Function(r) If(r("Separador"), "", CStr(r("NombreMedicion")))).ToArray)
            Assert.Equal("EUR", FMT_Moneda_Simbolo)
            ' PUE of customer 20: group 120 (meters 5 and 6) over group 105 (meter 5), the 30 days up to the last one stored.
            Dim dFin As Date = Lecturas.Where(Function(x) x.Item1 = 5 AndAlso x.Item2 < Today.AddDays(1)).Select(Function(x) x.Item2.Date).DefaultIfEmpty(Today).Max.AddDays(1)
            ' PUE is group 120's energy over group 105's, rounded to 2 decimals; 1200 kWh over
            ' 1000 kWh gives 1.2.
            Dim dPUE As Double = Math.Round(Energia({5, 6}, dFin.AddDays(-30), dFin) / Energia({5}, dFin.AddDays(-30), dFin), 2)
            Assert.True(fMainForm.grpPUE_DCIE.Visible)
            Assert.Equal(dPUE, Cifra(fMainForm.lblPUE.Text))
            ' DCIE is 100/PUE converted with CInt, which rounds to the nearest integer: PUE 1.2
            ' gives 83.33, shown as "83%".
            Assert.Equal(CInt(100 / dPUE) & "%", fMainForm.lblDCIE.Text)

            ' Back to customer 10: the popup draws each entry's text, the meter or group name.
            fMainForm.lueClientes.EditValue = 10
            fMainForm.ClienteCambiado()
            Dim lst As DevExpress.XtraEditors.ListBoxControl = fMainForm.lstMedidores
            dt = lst.DataSource
            ' For every row, the text the popup draws at that index must equal the row's
            ' NombreMedicion.
            Assert.Equal(dt.Rows.Cast(Of DataRow).Select(Function(r) r("NombreMedicion").ToString),
                         Enumerable.Range(0, lst.Items.Count).Select(Function(i) lst.GetItemText(i)))
        End Using
    End Sub

    ''' <summary>
    ''' Week, month and year costs of meter 5 are recomputed from the readings with customer 20's
    ''' prices and compared with the main window's summary labels.
    ''' </summary>
    <Fact>
    Public Sub M2_ElegirMedidor_ResumenDeSemanaMesYAño()
        ' This session is opened with customer 20's arguments, so its meter names can be chosen
        ' directly without setting the customer lookup.
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")

            ' (DayOfWeek + 6) Mod 7 counts the days since Monday: Sunday (0) gives 6, Monday gives
            ' 0, Wednesday gives 2. dLunes is therefore this week's Monday.
            Dim d As Date = Today, dLunes As Date = d.AddDays(-((CInt(d.DayOfWeek) + 6) Mod 7))
            ' Each period runs from its first day up to the end of today (d + 1 day, exclusive),
            ' rounded to cents as the labels show it.
            Assert.Equal(Math.Round(Coste20({5}, dLunes, d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Semana.Text))
            Assert.Equal(Math.Round(Coste20({5}, New Date(d.Year, d.Month, 1), d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Mes.Text))
            Assert.Equal(Math.Round(Coste20({5}, New Date(d.Year, 1, 1), d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Año.Text))
            ' The year's total forecast: the stored days of the year scaled to the whole year.
            Dim nDias As Integer = Lecturas.Where(Function(x) x.Item1 = 5 AndAlso x.Item2.Year = d.Year).Select(Function(x) x.Item2.Date).Distinct.Count
            ' The stored year's cost is scaled by the days in the year (365 or 366) over the
            ' stored days. For example, 1000 EUR over 100 stored days in a 365-day year forecasts
            ' 3650 EUR.
            Dim dTotal As Double = Coste20({5}, New Date(d.Year, 1, 1), New Date(d.Year + 1, 1, 1)) * (New Date(d.Year + 1, 1, 1) - New Date(d.Year, 1, 1)).TotalDays / nDias
            Assert.Equal(Math.Round(dTotal, 2), Cifra(fMainForm.lblGasto_TOTAL.Text))
            Assert.True(fMainForm.rpggConsultaPorAgrupacion.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub M2_ContadorFiscal_SoloCUPSYPotenciasDeLaWebAPI()
        Using s As New Sesion()
            s.Arrancar()
            Elegir("Contador Fiscal Nave 2")

            ' Choosing a fiscal meter shows the fiscal-meter button and hides the alerts button.
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, fMainForm.bbiContadorFiscal.Visibility)
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Never, fMainForm.bbiAlertas.Visibility)
            ' The texts of the controls placed in the measurements panel, compared as plain
            ' strings.
            Dim sTextos As String() = fMainForm.scrMED_Mediciones.Controls.Cast(Of Control).Select(Function(c) c.Text).ToArray
            Assert.Contains("CUPS: ES0021000012345678AB", sTextos)
            Assert.Contains("Pot. Contratada P6: 120", sTextos)
            ' The panel holds exactly one hyperlink editor.
            Assert.Equal(1, fMainForm.scrMED_Mediciones.Controls.OfType(Of DevExpress.XtraEditors.HyperLinkEdit).Count)
            ' An ordinary meter afterwards shows Q2's button again.
            Elegir("Contador General")
            ' The alerts button's visibility is reset when an ordinary meter is chosen afterwards.
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, fMainForm.bbiAlertas.Visibility)
        End Using
    End Sub

    <Fact>
    Public Sub M3_DetallesDeLaAgrupacion()
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.lueClientes.EditValue = 20
            fMainForm.ClienteCambiado()
            Elegir("Tienda Centro")
            ' The popup's buttons are told apart by their Tag; clicking the one tagged "DETALLES"
            ' opens the group details window.
            fMainForm.pcePopup.PerformClick(fMainForm.pcePopup.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).First(Function(b) CStr(b.Tag) = "DETALLES"))
            Dim f As sxfrDetallesDeAgrupacion = Ventana(Of sxfrDetallesDeAgrupacion)()
            ' The chosen entry is a single meter, so the devices grid holds exactly one row.
            Assert.Equal({"5|Tienda Centro|True"}, Filas(f.grdDispositivos))
            Assert.Equal({"Apertura", "Cerrado"}, CType(f.grdModelos.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descripcion"))).ToArray)

            ' The meter's tariff (data/rates.tsv: Sur 2.0TD), its range and the prices of its periods.
            PulsarCelda(f.grdDispositivos, f.colTarifas, 0)
            ' Clicking the tariff cell makes the tariff panel visible.
            Assert.True(f.grpTarifas.Visible)
            Assert.Equal("Sur 2.0TD", CType(f.grdTarifas.DataSource, DataTable).Rows(0)("NombreTarifa"))
            ' The period prices are the same three used by Coste20, in the same order.
            Assert.Equal({0.098, 0.192, 0.139}, CType(f.grdTAR_Periodos.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("Precio"))).ToArray)
            ' Another tariff in another window (customer 10's Planta La Paz: La Paz GDMTH), then this one again: its zone's
            ' holidays of the year shown (data/holidays.tsv: NACIONAL), once each however often the tariff is shown.
            fMainForm.lueClientes.EditValue = 10
            fMainForm.ClienteCambiado()
            Elegir("Planta La Paz")
            fMainForm.pcePopup.PerformClick(fMainForm.pcePopup.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).First(Function(b) CStr(b.Tag) = "DETALLES"))
            ' The second details window is told apart from the first by reference, because Ventana
            ' would find two.
            Dim g As sxfrDetallesDeAgrupacion = fMainForm.MdiChildren.OfType(Of sxfrDetallesDeAgrupacion).Single(Function(w) w IsNot f)
            PulsarCelda(g.grdDispositivos, g.colTarifas, 0)
            ' Showing f's tariff again after g's checks that repeating the display neither
            ' duplicates nor mixes the holiday list.
            PulsarCelda(f.grdDispositivos, f.colTarifas, 0)
            ' Only the expected dates whose text ends with the selected year are kept, so the
            ' comparison holds whichever year cmbListaAños shows.
            Assert.Equal({"01/11/2026", "06/12/2026", "08/12/2026", "25/12/2026", "01/01/2027", "06/01/2027"}.Where(Function(d) d.EndsWith(CStr(f.cmbListaAños.EditValue))),
                         f.lbcTAR_Festivos.Items.Cast(Of Object).Select(Function(o) f.lbcTAR_Festivos.GetItemText(o)))

            ' The model "Apertura": level Abierto (52 kW) from 10:00 to 20:45, its default level Cerrado (8 kW) elsewhere.
            PulsarCelda(f.grdModelos, f.colMOD_VerModelo, 0)
            Assert.True(f.grpModelo.Visible)
            ' The chart is found by its control name anywhere below the window.
            Dim ch As DevExpress.XtraCharts.ChartControl = Control(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl")
            Dim pts = ch.Series("Modelo").Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).ToList
            ' 96 points, one for each quarter-hour of a day.
            Assert.Equal(96, pts.Count)
            ' Point i starts at i × 15 minutes: 39 is 09:45, 40 is 10:00, 83 is 20:45 and 84 is
            ' 21:00. These are the two edges of the 52 kW level.
            Assert.Equal({8.0, 52.0, 52.0, 8.0}, {pts(39).Values(1), pts(40).Values(1), pts(83).Values(1), pts(84).Values(1)})
            ' The axes' labels as the chart prints them: the hour, and kW as a number.
            Dim dg As DevExpress.XtraCharts.XYDiagram = ch.Diagram
            ' The axis options format labels through a non-public Text(value) method, which is
            ' invoked by reflection to get the exact printed label.
            Dim Etiqueta = Function(o As Object, v As Object) CStr(o.GetType.GetMethod("Text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(o, {v}))
            ' In "es" the kW axis prints 52 as "52,00".
            Assert.Equal({"10:00", "52,00"}, {Etiqueta(dg.AxisX.DateTimeOptions, pts(40).DateTimeArgument), Etiqueta(dg.AxisY.NumericOptions, 52.0)})
        End Using
    End Sub

    <Fact>
    Public Sub M4_GraficoPUE_PorDiasYPorMeses()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' The PUE button opens the PUE window; the year and month are then set on it.
            fMainForm.bbiPUE.PerformClick()
            Dim f As sxfrPUE = Ventana(Of sxfrPUE)()
            f.speAño.Text = "2026"
            ' The month index is zero-based, so 10 is November, which gives the 30 daily rows.
            f.cmbMes.SelectedIndex = 10

            ' PUE of customer 20 (data/pue.tsv): group 120 (meters 5 and 6) over group 105 (meter 5), day by day.
            Dim Pue As Func(Of Date, Date, Double) = Function(d, e) Energia({5, 6}, d, e) / Energia({5}, d, e)
            Dim dt As DataTable = f.grdConsumos.DataSource
            ' One row for each day of November.
            Assert.Equal(30, dt.Rows.Count)
            ' Each day's PUE is compared to 4 decimal places with the ratio of that day's two
            ' energies.
            Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(Pue(r("DATE"), CDate(r("DATE")).AddDays(1)), CDbl(r("PUE")), 4))
            Dim sr As DevExpress.XtraCharts.Series = Control(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl").Series("Valores")
            Assert.Equal(30, sr.Points.Count)
            ' The PUE column's footer is the mean of the days, as the grid paints it.
            Dim sPie As String = ""
            ' The footer text is captured in the handler as the grid paints the PUE column's
            ' footer cell.
            AddHandler f.grvVistaAlertas.CustomDrawFooterCell, Sub(o, e) If e.Column Is f.colPUE Then sPie = e.Info.DisplayText
            ' The footer panel is found by its type name among the grid's child controls.
            Dim pie As Control = f.grdConsumos.Controls.Cast(Of Control).Single(Function(c) c.GetType.Name = "GridFooterPanel")
            ' DrawToBitmap forces a paint, which runs CustomDrawFooterCell and fills sPie.
            pie.DrawToBitmap(New Drawing.Bitmap(pie.Width, pie.Height), pie.ClientRectangle)
            ' The expected footer is the mean of the daily PUEs formatted "n2" in "es", for
            ' example "1,23".
            Assert.Equal(dt.Rows.Cast(Of DataRow).Average(Function(r) CDbl(r("PUE"))).ToString("n2", es), sPie)

            ' By months: November and December.
            f.rgpDetalle.EditValue = 1
            dt = f.grdConsumos.DataSource
            ' Each month's PUE is the ratio of the whole month's energies, rounded to 4 decimals.
            Assert.Equal({Math.Round(Pue(#11/1/2026#, #12/1/2026#), 4), Math.Round(Pue(#12/1/2026#, #1/1/2027#), 4)}, dt.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r("PUE"))).ToArray)

            ' The report preview (rptPUE).
            Dim iPaginas As Integer = 0
            ' The handler is registered before the click that opens the preview. It counts the
            ' page controls in the preview's FlowLayoutPanel and closes the window.
            AlAbrirse(Of Form)(Sub(w)
                                   iPaginas = w.Controls.OfType(Of FlowLayoutPanel).Single.Controls.Count
                                   w.Close()
                               End Sub, Function(w) w.GetType.Name = "PreviewWindow")
            f.btnVistaPrevia.PerformClick()
            ' One page is expected for this report.
            Assert.Equal(1, iPaginas)
        End Using
    End Sub

    ' ---- Q1-Q3 ----

    <Fact>
    Public Sub Q1_ConsumoEntreDosFechas()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            ' The group query buttons are available once a meter is chosen.
            Assert.True(fMainForm.rpggConsultaPorAgrupacion.Visible)
            fMainForm.bbiConsumoEntreFechas_Agrupacion.PerformClick()
            Dim f As sxfrConsumosEntreFechas = Ventana(Of sxfrConsumosEntreFechas)()
            ' The dates the wrong way round are swapped.
            f.dteFechaInicio.DateTime = #11/9/2026#
            ' The end is set before the start, and the window swaps the two dates.
            f.dteFechaFin.DateTime = #11/3/2026#

            Assert.Equal(#11/3/2026#, f.dteFechaInicio.DateTime)
            ' Both dates are inclusive, so the expected figures cover the half-open range up to
            ' the day after the end: 7 days.
            Dim dKWh As Double = Energia({5}, #11/3/2026#, #11/10/2026#), dEur As Double = Coste20({5}, #11/3/2026#, #11/10/2026#)
            ' The kWh total is rounded and formatted "#,##0.00" in "es": 1234.5 gives "1.234,50
            ' kWh".
            Assert.Equal(Math.Round(dKWh, 2).ToString("#,##0.00", es) & " kWh", f.lblConsumo_KW.Text)
            Assert.Equal(Math.Round(dEur, 2), Cifra(f.lblConsumo_Importe.Text))
            ' The daily means divide by those same 7 days.
            Assert.Equal(Math.Round(dKWh / 7, 2), Cifra(f.lblConsumo_KWMedio.Text))
            Assert.Equal(Math.Round(dEur / 7, 2), Cifra(f.lblConsumo_ImporteMedio.Text))
        End Using
    End Sub

    ' Alert 3 of meter 5 (data/alerts.tsv): mean power 4 x kWh above 4.8 kW between 22:00 and 07:59, one per run.
    Private Shared Function Avisos(ByVal dDesde As Date, ByVal dHasta As Date) As List(Of Tuple(Of Date, Integer))
        ' Each entry is one alert: the start of a run of qualifying quarter-hours and the run's
        ' length in minutes.
        Dim l As New List(Of Tuple(Of Date, Integer))
        For Each q In QH({5}, dDesde, dHasta)
            ' hm is the time as HHMM: 22:15 gives 2215 and 07:45 gives 745.
            Dim hm As Integer = q.Item2.Hour * 100 + q.Item2.Minute
            ' Night means from 22:00 through 07:45. 4 × kWh is the quarter-hour's mean kW, so 4.8
            ' kW means more than 1.2 kWh.
            If (hm >= 2200 OrElse hm <= 759) AndAlso 4 * q.Item3 > 4.8 Then
                ' A quarter-hour that starts exactly where the last run ends lengthens that run by
                ' 15 minutes. A 30-minute run from 23:00 ends at 23:30, so a qualifying 23:30
                ' makes it 45 minutes. Full dates are compared, so a run crosses midnight
                ' unbroken.
                If l.Count > 0 AndAlso l.Last.Item1.AddMinutes(l.Last.Item2) = q.Item2 Then
                    l(l.Count - 1) = Tuple.Create(l.Last.Item1, l.Last.Item2 + 15)
                Else
                    ' Any other qualifying quarter-hour opens a new run of 15 minutes.
                    l.Add(Tuple.Create(q.Item2, 15))
                End If
            End If
        Next
        Return l
    End Function

    <Fact>
    Public Sub Q2_RegistroDeAlertas_VistaPreviaYVerAlerta()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiAlertas.PerformClick()
            Dim f As sxfrAlertas = Ventana(Of sxfrAlertas)()
            f.dteDesde.DateTime = #11/2/2026#
            ' The window's "Hasta" date is inclusive, so Avisos is asked for the range up to the
            ' following midnight.
            f.dteHasta.DateTime = #11/3/2026#

            Dim dt As DataTable = f.grdAlertas.DataSource
            Dim l = Avisos(#11/2/2026#, #11/4/2026#)
            Assert.Equal(l.Select(Function(x) x.Item1).ToArray, dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("FechaHora"))).ToArray)
            Assert.Equal(l.Select(Function(x) x.Item2).ToArray, dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r("Minutos"))).ToArray)
            ' Every row reports Exceso as 1.
            Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(1, r("Exceso")))

            Dim iPaginas As Integer = 0
            AlAbrirse(Of Form)(Sub(w)
                                   iPaginas = w.Controls.OfType(Of FlowLayoutPanel).Single.Controls.Count
                                   w.Close()
                               End Sub, Function(w) w.GetType.Name = "PreviewWindow")
            f.btnVistaPrevia.PerformClick()
            ' The alerts report only needs at least one page.
            Assert.True(iPaginas >= 1)

            ' "Ver alerta": the meter's measurements from 4 minutes before the alert, 5 minutes at its 5 s interval.
            Dim sMensaje As String = ""
            ' The message box is intercepted before the click: its text is kept and the box is
            ' closed.
            AlAbrirse(Of Form)(Sub(m)
                                   sMensaje = TextoDelMensaje(m)
                                   m.Close()
                               End Sub, Function(m) m.GetType.Name = "MessageBoxForm")
            f.btnVerAlerta.PerformClick()
            ' 5 minutes at one measurement every 5 seconds is 300 / 5 = 60 measurements.
            Assert.Equal(String.Format(Global.MelveNix.My.Resources.UserMessages.MSG_ALERTAS_NumeroDeMedidasObtenidas, 60), sMensaje)
        End Using
    End Sub

    <Fact>
    Public Sub Q3_AlertasQHDelCliente_WebAPI()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' The QH alerts button is enabled for this customer before any meter is chosen.
            Assert.True(fMainForm.bbiAlertas_QH.Enabled)
            Elegir("Tienda Centro")
            fMainForm.bbiAlertas_QH.PerformClick()
            Dim f As sxfrAlertasQH = Ventana(Of sxfrAlertasQH)()
            f.dteDesde.DateTime = #12/1/2026#
            f.dteHasta.DateTime = #12/7/2026#

            ' Alert 3 of data/qhalertdefs.tsv: meter 5 above 46 kW for at least two quarter-hours in a row.
            Dim l As New List(Of Date), n As Integer = 0
            ' n counts consecutive quarter-hours above 46 kW (more than 11.5 kWh). At n = 2 one
            ' alert is recorded from the first of the pair, and later quarter-hours of the same
            ' run add none. Qualifying starts at 12:00, 12:15 and 12:30 give a single alert at
            ' 12:00.
            For Each q In QH({5}, #12/1/2026#, #12/8/2026#)
                If 4 * q.Item3 > 46 Then n += 1 Else n = 0
                If n = 2 Then l.Add(q.Item2.AddMinutes(-15))
            Next
            Dim dt As DataTable = f.grdAlertas.DataSource
            ' At least one expected alert is required, so the row comparison cannot pass on two
            ' empty lists.
            Assert.NotEmpty(l)
            Assert.Equal(l.ToArray, dt.Rows.Cast(Of DataRow).Select(Function(r) CDate(r("From"))).ToArray)
            ' The first row's variable is the resource text for the variable this alert watches.
            Assert.Equal(Global.MelveNix.My.Resources.UserMessages.DATA_ALERTAS_VAR_PAC, dt.Rows(0)("Variable"))
            ' A range across a month's end, shorter than a month, stays as asked.
            f.dteDesde.DateTime = #11/28/2026#
            f.dteHasta.DateTime = #12/2/2026#
            ' This range is shorter than a month, so the start date stays as set.
            Assert.Equal(#11/28/2026#, f.dteDesde.DateTime)
        End Using
    End Sub

    ' The rules the two windows rest on: energy above 15000 kWh shown in MWh, no cost without the currency, "-" without
    ' data; alerts asked for one month at most (a shorter range across a month's end stays), and the preview and
    ' "Ver alerta" with nothing to show.
    <Fact>
    Public Sub Q1_Q2_Reglas_MWh_SinDatos_YUnMesComoMaximo()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' The currency option is turned off after startup, before the window opens, so the
            ' cost labels have no currency to show.
            OPC_INI_MostrarEuros = False
            Elegir("Tienda Centro")
            fMainForm.bbiConsumoEntreFechas_Agrupacion.PerformClick()
            Dim f As sxfrConsumosEntreFechas = Ventana(Of sxfrConsumosEntreFechas)()
            f.dteFechaInicio.DateTime = #11/1/2026#
            f.dteFechaFin.DateTime = #12/31/2026#
            ' Two months: 30 + 31 = 61 days.
            Dim dKWh As Double = Energia({5}, #11/1/2026#, #1/1/2027#)
            Assert.True(dKWh > 15000)
            ' Above 15000 kWh the total is divided by 1000 and shown in MWh; the format itself
            ' rounds to 2 decimals.
            Assert.Equal((dKWh / 1000).ToString("#,##0.00", es) & " MWh", f.lblConsumo_KW.Text)
            ' The daily mean stays in kWh even when the total is shown in MWh.
            Assert.Equal((dKWh / 61).ToString("#,##0.00", es) & " kWh", f.lblConsumo_KWMedio.Text)
            Assert.False(f.lblConsumo_Importe.Visible)
            f.dteFechaInicio.DateTime = #10/1/2026#
            f.dteFechaFin.DateTime = #10/31/2026#
            ' A month with no readings shows "-" in both energy labels.
            Assert.Equal({"-", "-"}, {f.lblConsumo_KW.Text, f.lblConsumo_KWMedio.Text})

            Elegir("Almacen")
            fMainForm.bbiAlertas.PerformClick()
            Dim a As sxfrAlertas = Ventana(Of sxfrAlertas)()
            a.dteDesde.DateTime = #11/1/2026#
            a.dteHasta.DateTime = #12/31/2026#
            ' A two-month range is cut to one month, ending on the last day of the start month.
            Assert.Equal({#11/1/2026#, #11/30/2026#}, {a.dteDesde.DateTime, a.dteHasta.DateTime})
            Assert.Equal(0, CType(a.grdAlertas.DataSource, DataTable).Rows.Count)
            Dim sMensajes As New List(Of String)
            ' A fresh message handler is registered before each button, so each click's message is
            ' captured in turn: first the preview, then "Ver alerta".
            For Each b In {a.btnVistaPrevia, a.btnVerAlerta}
                AlAbrirse(Of Form)(Sub(m)
                                       sMensajes.Add(TextoDelMensaje(m))
                                       m.Close()
                                   End Sub, Function(m) m.GetType.Name = "MessageBoxForm")
                b.PerformClick()
            Next
            Assert.Equal("No existen datos a mostrar", sMensajes(0))
            ' Only the start of the second message is fixed; the rest of the text may vary.
            Assert.StartsWith(Global.MelveNix.My.Resources.UserMessages.MSG_ERROR_ALERTAS_GraficoNoCargado, sMensajes(1))
            a.dteDesde.DateTime = #11/28/2026#
            a.dteHasta.DateTime = #12/2/2026#
            ' This range crosses a month's end but is shorter than a month, so both dates stay as
            ' set.
            Assert.Equal({#11/28/2026#, #12/2/2026#}, {a.dteDesde.DateTime, a.dteHasta.DateTime})
        End Using
    End Sub

    ' ---- Q4, Q5 ----

    <Fact>
    Public Sub Q4_AcumuladoDelMesFrenteAOtroMes()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiAcumulado.PerformClick()
            Dim f As sxfrAcumulado = Ventana(Of sxfrAcumulado)()
            f.speAño.Text = "2026"
            ' Zero-based month index 11 is December; with "previous month" checked, the comparison
            ' month becomes November.
            f.cmbMes.SelectedIndex = 11
            f.cbtMesAnterior.Checked = True

            ' December accumulated day by day against the month before it, November.
            Dim ch As DevExpress.XtraCharts.ChartControl = Control(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl")
            Dim act As DevExpress.XtraCharts.Series = ch.Series("Actual"), ant As DevExpress.XtraCharts.Series = ch.Series("Anterior")
            Assert.Equal(#11/1/2026#, f.DameFechaComparacion)
            ' Point 10 of the current series carries the energy of the month's first ten days, the
            ' range up to the 11th.
            Assert.Equal(Energia({5}, #12/1/2026#, #12/11/2026#), act.Points(10).Values(0), 6)
            ' The last drawn points of both series hold their whole months' energy.
            Assert.Equal(Energia({5}, #12/1/2026#, #1/1/2027#), Ultimo(act), 6)
            Assert.Equal(Energia({5}, #11/1/2026#, #12/1/2026#), Ultimo(ant), 6)
            Assert.True(ant.Visible)

            ' Against October (no data) all of December is the rise; January 2027 (no data) against November falls by all of it.
            Dim Flecha = Sub(cmb As DevExpress.XtraEditors.ButtonEdit, sTag As String) cmb.PerformClick(cmb.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).First(Function(b) CStr(b.Tag) = sTag))
            ' Dif builds the tail the title should end with: sign, kWh and EUR of the month
            ' starting at d, formatted in "es". For example, 1234.5 kWh and 98.7 EUR give
            ' "(+1.234,50 kWh = 98,70 EUR)".
            Dim Dif = Function(c As Char, d As Date) String.Format(es, "({0}{1:#,##0.00} kWh = {2:#,##0.00} EUR)", c, Energia({5}, d, d.AddMonths(1)), Coste20({5}, d, d.AddMonths(1)))
            ' The comparison moves back to October, which has no data, so the difference equals
            ' all of December.
            Flecha(f.cmbMes_Comparacion, "ANTERIOR")
            Assert.EndsWith(Dif("+"c, #12/1/2026#), ch.Titles(2).Text)
            ' The main month moves on to January, which has no data, so the difference is minus
            ' all of November.
            Flecha(f.cmbMes, "SIGUIENTE")
            Assert.EndsWith(Dif("-"c, #11/1/2026#), ch.Titles(2).Text)

            ' Above 15.000 kWh the difference is in MWh: all of group 120's December (meters 5 and 6) against October.
            Elegir("Tiendas y almacen")
            fMainForm.bbiAcumulado.PerformClick()
            ' The second accumulated window is told apart from f by reference.
            Dim g As sxfrAcumulado = fMainForm.MdiChildren.OfType(Of sxfrAcumulado).Single(Function(w) w IsNot f)
            g.speAño.Text = "2026"
            g.cmbMes.SelectedIndex = 11
            g.cbtMesAnterior.Checked = True
            Flecha(g.cmbMes_Comparacion, "ANTERIOR")
            ' The group's December exceeds 15000 kWh, so the difference is divided by 1000 and
            ' shown in MWh.
            Assert.EndsWith(String.Format(es, "(+{0:#,##0.00} MWh = {1:#,##0.00} EUR)", Energia({5, 6}, #12/1/2026#, #1/1/2027#) / 1000, Coste20({5, 6}, #12/1/2026#, #1/1/2027#)),
                            Control(Of DevExpress.XtraCharts.ChartControl)(g, "ChartControl").Titles(2).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Q5_MinimosYMaximosDelMes_YDeUnDia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiMinYMax.PerformClick()
            Dim f As sxfrMinimosYMaximos = Ventana(Of sxfrMinimosYMaximos)()
            ' The day picker's buttons are told apart by their Tag; "VER DIA" loads the chosen
            ' day.
            Dim btnVerDia As DevExpress.XtraEditors.Controls.EditorButton = f.dtpCargarDia.Properties.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).First(Function(b) CStr(b.Tag) = "VER DIA")
            Dim chDia As DevExpress.XtraCharts.ChartControl = Control(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl_Dia")
            ' "Ver día" on the day the window opened on (now): its quarter-hours from midnight on.
            f.dtpCargarDia.PerformClick(btnVerDia)
            Dim lHoy = QH({5}, Today, Today.AddDays(1))
            ' This check is made only when today has readings; the day chart's arguments must then
            ' be exactly today's quarter-hour starts.
            If lHoy.Count > 0 Then Assert.Equal(lHoy.Select(Function(x) x.Item2).ToArray, chDia.Series("Maximos").Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Select(Function(p) CDate(p.Argument)).ToArray)
            f.cmdVerMes.PerformClick()
            f.speAño.Text = "2026"
            ' Zero-based month index 10 selects November, which has 30 days.
            f.cmbMes.SelectedIndex = 10

            ' Active power (4 x kWh of a quarter-hour): its highest is the meter's PMAX, its lowest 2 x mean - PMAX.
            Dim ch As DevExpress.XtraCharts.ChartControl = Control(Of DevExpress.XtraCharts.ChartControl)(f, "ChartControl")
            Dim mx As DevExpress.XtraCharts.Series = ch.Series("Maximos"), mn As DevExpress.XtraCharts.Series = ch.Series("Minimos")
            Assert.Equal(30, mx.Points.Count)
            ' Point 4 of the month chart is the fifth day, so the expected values come from that
            ' day's quarter-hours.
            Dim l = QH({5}, #11/5/2026#, #11/6/2026#)
            ' The daily maximum is the highest Item4 of the day's quarter-hours.
            Assert.Equal(l.Max(Function(x) x.Item4), mx.Points(4).Values(0), 6)
            ' The minimum is 2 × (4 × kWh) − PMAX, floored at 0. 1.5 kWh with PMAX 7 gives 12 − 7
            ' = 5 kW; 0.5 kWh with PMAX 6 gives −2, so 0.
            Assert.Equal(l.Min(Function(x) Math.Max(0, 8 * x.Item3 - x.Item4)), mn.Points(4).Values(0), 6)

            ' Drill-down to 5 November, and back to the month.
            f.dtpCargarDia.DateTime = #11/5/2026#
            f.dtpCargarDia.PerformClick(btnVerDia)
            ' The day chart replaces the month chart instead of showing beside it.
            Assert.True(chDia.Visible AndAlso Not ch.Visible)
            Assert.Equal(#11/5/2026#, f.dtpDia.DateTime)
            ' For a day, the "Maximos" series is each quarter-hour's PMAX, in time order.
            Assert.Equal(l.Select(Function(x) x.Item4).ToArray, chDia.Series("Maximos").Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Select(Function(p) p.Values(0)).ToArray)
            f.cmdVerMes.PerformClick()
            Assert.True(ch.Visible)
            ' Going back to the month view redraws the same 30 points.
            Assert.Equal(30, mx.Points.Count)

            ' 5 November again after the month moved on: the day box shows the day drawn; another variable redraws it.
            f.cmbMes.SelectedIndex = 11
            f.dtpCargarDia.DateTime = #11/5/2026#
            f.dtpCargarDia.PerformClick(btnVerDia)
            ' The day box follows the day that was drawn, even though the month selector shows
            ' December.
            Assert.Equal(#11/5/2026#, f.dtpDia.DateTime)
            f.cmbVariable_Dia.SelectedIndex = 2
            ' Changing the variable updates the day chart's second title, which ends with the
            ' variable's name.
            Assert.EndsWith(f.cmbVariable_Dia.Text, chDia.Titles(1).Text)
            ' The redrawn values differ from the PMAX series, which shows the chart was reloaded
            ' for the new variable.
            Assert.NotEqual(l.Select(Function(x) x.Item4).ToArray, chDia.Series("Maximos").Points.Cast(Of DevExpress.XtraCharts.SeriesPoint).Select(Function(p) p.Values(0)).ToArray)

            ' Hovering the day chart's line picks the minute of the point under the pointer (the hint's "Minuto").
            chDia.Refresh()
            Dim hiDia As DevExpress.XtraCharts.ChartHitInfo = Nothing
            AddHandler chDia.ObjectHotTracked, Sub(o, e) hiDia = e.HitInfo
            ' Mouse moves are simulated every 2 pixels down the vertical centre line through the
            ' protected OnMouseMove; the loop stops at the first hot-tracked hit inside a series.
            For iY As Integer = 0 To chDia.Height Step 2
                GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chDia, {New MouseEventArgs(MouseButtons.None, 0, chDia.Width \ 2, iY, 0)})
                If hiDia IsNot Nothing AndAlso hiDia.InSeries Then Exit For
            Next
            Assert.True(hiDia.InSeries)
            ' The window's private dMinutoSeleccionado must equal the argument of the point under
            ' the pointer.
            Assert.Equal(CDate(hiDia.SeriesPoint.Argument), CDate(GetType(sxfrMinimosYMaximos).GetField("dMinutoSeleccionado", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
        End Using
    End Sub

End Class
