Imports System.IO
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports MelveNix

' Jobs L1-L10: the charts opened from the left-panel links of a meter, through the program's own code against the
' stand-in server. Live charts: Dispositivo_Pedir (UENABLE_DEV, LINK=) and the readings pushed on the open channel.

' The program's start for one user, a meter or group chosen in the left panel, and its links.
Public Class SesionGraficos
    Implements IDisposable

    Public ReadOnly S As Sesion

    Public Sub New(ByVal iCliente As Integer, ByVal sUsuario As String, ByVal sClave As String)
        cllFormsAbiertos = New Collection
        cllFormsAbiertos_OtrosNoVinculados = New Collection
        cllPidiendo_Medidores = New Collection
        cllPidiendo_Medidas = New Collection
        cllPidiendo_Medidas_Vinculaciones = New Collection
        S = New Sesion(iCliente, sUsuario, sClave)
        fLogin = New xfrLogin ' hidden, as after the login: the connection watchdog reads it
        S.Arrancar()
    End Sub

    ' The entry of lstMedidores shown under that name, picked as a user does.
    Public Sub Seleccionar(ByVal sNombre As String)
        Dim lst = fMainForm.lstMedidores
        For i As Integer = 0 To lst.Items.Count - 1
            If CType(lst.GetItem(i), DataRowView)("NombreMedicion").ToString = sNombre Then
                lst.SelectedIndex = i
                Exit For
            End If
        Next
        Assert.Equal(sNombre, CStr(fMainForm.SELECCION("NombreMedicion")))
    End Sub

    ' Clicks the link of the chart and returns the window it opened.
    Public Function Abrir(Of T As Form)(ByVal sEnlace As String) As T
        Dim lnk As HyperLinkEdit = fMainForm.scrMED_Mediciones.Controls.OfType(Of HyperLinkEdit).Concat(
            fMainForm.scrGRP_Mediciones.Controls.OfType(Of HyperLinkEdit)).First(Function(h) h.Parent.Visible AndAlso CStr(h.Tag) = sEnlace)
        lnk.PerformOpenLink()
        Return fMainForm.MdiChildren.OfType(Of T).Last
    End Function

    ' Quarter-hours of a meter in readings.tsv, in file order: (time, EA, ER).
    Public Function Lecturas(ByVal iDispositivo As Integer) As List(Of Tuple(Of Date, Double, Double))
        Dim l As New List(Of Tuple(Of Date, Double, Double))
        For Each sLinea As String In File.ReadLines(Path.Combine(S.Carpeta, "data", "readings.tsv"))
            Dim c() As String = sLinea.Split(ControlChars.Tab)
            If c(0) = iDispositivo.ToString Then l.Add(Tuple.Create(Date.Parse(c(1), Globalization.CultureInfo.InvariantCulture), Num(c(2)), Num(c(3))))
        Next
        Return l
    End Function

    Public Shared Function Num(ByVal s As String) As Double
        Return Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        S.Dispose()
    End Sub
End Class

Public Class SesionEnVivo
    Inherits SesionGraficos
    Public Const DISPOSITIVO As Integer = 5

    ' The plain user of customer 20 and its meter Tienda Centro (device 5, a reading every 5 s).
    Public Sub New()
        MyBase.New(20, "USUARIO", "USUARIO20")
        Seleccionar("Tienda Centro")
    End Sub

    ' P and Q of the live reading at t: the meter's stored quarter-hours taken in turn, one per 5 s, as kW (4 x kWh).
    Public Function Esperado(ByVal t As Date) As Tuple(Of Double, Double)
        Dim l = Lecturas(DISPOSITIVO)
        Dim r = l(CInt(Math.Floor((t - New Date(2000, 1, 1)).TotalSeconds / 5) Mod l.Count))
        Return Tuple.Create(4 * r.Item2, 4 * r.Item3)
    End Function
End Class

<Collection("MelveNix")>
Public Class GraficosEnVivoTests
    Implements IClassFixture(Of SesionEnVivo)

    Private ReadOnly G As SesionEnVivo
    Private Shared ReadOnly sDev As String = SesionEnVivo.DISPOSITIVO.ToString

    Public Sub New(ByVal g As SesionEnVivo)
        Me.G = g
        UsarBucleDeMensajes()
    End Sub

    Private Shared Function Grafico(ByVal f As Form) As ChartControl
        Dim pend As New Queue(Of Control)({f})
        Do While pend.Count > 0
            Dim c = pend.Dequeue()
            If TypeOf c Is ChartControl Then Return c
            For Each h As Control In c.Controls : pend.Enqueue(h) : Next
        Loop
        Return Nothing
    End Function

    Private Shared Function Ultima() As DataRow
        Dim dt As DataTable = cllPidiendo_Medidas(sDev)
        Return dt.Rows(dt.Rows.Count - 1)
    End Function

    ' Opens the chart from its link, waits for its series to be drawn from the received readings and returns the
    ' last point of each named series with the received row of its time.
    Private Function AbrirYLeer(Of T As Form)(ByVal sEnlace As String, ParamArray series() As String) As Tuple(Of T, SeriesPoint(), DataRow)
        Dim f As T = G.Abrir(Of T)(sEnlace)
        Assert.True(f.Visible)
        Dim ch = Grafico(f)
        Assert.True(Esperar(Function() series.All(Function(n) ch.Series(n).Points.Count > 0), 8000))
        Dim pts = series.Select(Function(n) ch.Series(n).Points(ch.Series(n).Points.Count - 1)).ToArray
        Dim dt As DataTable = cllPidiendo_Medidas(sDev)
        Dim dr = dt.Select("FechaHoraReal = #" & pts(0).DateTimeArgument.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")(0)
        Return Tuple.Create(f, pts, dr)
    End Function

    <Fact>
    Public Sub Mediciones_MuestraLaUltimaLecturaRecibida()
        Dim f = G.Abrir(Of sxfrMedidas)("MED")
        Try
            Assert.True(Esperar(Function() f.lblValue_FechaHora.Text <> "-" AndAlso f.lblValue_FechaHora.Text <> New Date().ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO), 8000))
            Dim t As Date = Date.ParseExact(f.lblValue_FechaHora.Text, FMT_FECHA_Y_HORA_Y_SEGUNDO, Nothing)
            Dim pq = G.Esperado(t)
            Assert.Equal(pq.Item1.ToString(FMT_FormatoNumeroUSA_2DEC) & " kW", f.lblValue_PotenciaActiva.Text)
            Assert.Equal(pq.Item2.ToString(FMT_FormatoNumeroUSA_2DEC) & " kVAR", f.lblValue_PotenciaReactiva.Text)
            Assert.Equal("50 kW", f.lblValue_PotenciaMaxima.Text) ' PCONTRATADA of the meter (devices.tsv)
            Dim cl As clsDatosParaGCE = cllDispositivos(sDev) ' and the rest of its PARAMETERS, e.g. safety margin and load 1 on
            Assert.Equal({"12", "09:30"}, {cl.MargenSeguridad.ToString, cl.Carga1ON.ToString("HH:mm")})
            ' Phase power of the reading shown (the last of those sent on linking): I x V / 1000 x |cos phi|, as L10 draws it.
            Dim dr = CType(cllPidiendo_Medidas(sDev), DataTable).Select("FechaHoraReal = #" & t.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")(0)
            Assert.Equal((CDbl(dr("CFA")) * CDbl(dr("TFA")) / 1000 * Math.Abs(CDbl(dr("PHI")))).ToString(FMT_FormatoNumeroUSA_2DEC) & " kW", f.lblValue_PotenciaFaseA.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' A reading with no load (P = 0, cost 0): the cost per kWh shows 0, not NaN.
    <Fact>
    Public Sub Mediciones_SinCarga_CosteKWHACero()
        CrearTablaMedidas_ParaColeccion("78")
        Dim f As New sxfrMedidas With {.IDAgrupacion = 78}
        Try
            ProcesaPaquete("ID=78;VALUE=MEASURES;FECHAHORA=2026-12-01 10:10:00;PACTIVA=0;PAPARENTE=0;PREACTIVA=0;PHI=1;" &
                           "CFA=0;CFB=0;CFC=0;TFA=230;TFB=231;TFC=229;COSTE=0" & vbCrLf, fMainForm)
            f.Show()
            Assert.True(Esperar(Function() f.lblValue_FechaHora.Text = New Date(2026, 12, 1, 10, 10, 0).ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO), 5000))
            Assert.Equal(0.0.ToString(FMT_FormatoNumeroUSA_5DEC) & " " & FMT_Moneda_Simbolo & "/kWh", f.lblValue_CosteKW.Text)
        Finally
            f.Close()
            cllPidiendo_Medidas.Remove("78")
            cllDispositivos.Remove("78")
        End Try
    End Sub

    <Fact>
    Public Sub GastoInstantaneo_DibujaElCosteRecibido_PotenciaPorPrecio()
        Dim r = AbrirYLeer(Of sxfrGastoInstantaneo_Linea)("GI", "Valores")
        Try
            Assert.Equal(CDbl(r.Item3("Coste")), r.Item2(0).Values(0), 4)
            ' Cost per hour = active power x the price of the period (PARAMETERS COSTE, the same period now).
            Dim dPrecio As Double = CType(cllDispositivos(sDev), clsDatosParaGCE).CosteKWH
            Assert.Equal(G.Esperado(r.Item2(0).DateTimeArgument).Item1 * dPrecio, r.Item2(0).Values(0), 2)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PotenciaActiva_DibujaCadaLecturaQueLlega()
        Dim r = AbrirYLeer(Of sxfrPotenciaActiva_Linea)("PAC", "Valores")
        Try
            Assert.Equal(G.Esperado(r.Item2(0).DateTimeArgument).Item1, r.Item2(0).Values(0), 2)
            ' The next reading (every 5 s) arrives on the open channel and is drawn.
            Dim serie = Grafico(r.Item1).Series("Valores")
            Dim tAntes As Date = r.Item2(0).DateTimeArgument
            Assert.True(Esperar(Function() serie.Points(serie.Points.Count - 1).DateTimeArgument > tAntes, 8000))
            Dim p = serie.Points(serie.Points.Count - 1)
            Assert.Equal(G.Esperado(p.DateTimeArgument).Item1, p.Values(0), 2)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PotenciaAparente_EsLaRaizDeP2MasQ2()
        Dim r = AbrirYLeer(Of sxfrPotenciaAparente_Linea)("PAP", "Valores")
        Try
            Dim pq = G.Esperado(r.Item2(0).DateTimeArgument)
            Assert.Equal(Math.Sqrt(pq.Item1 ^ 2 + pq.Item2 ^ 2), r.Item2(0).Values(0), 2)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PotenciaReactiva_DibujaLaQRecibida()
        Dim r = AbrirYLeer(Of sxfrPotenciaReactiva_Linea)("PRE", "Valores")
        Try
            Assert.Equal(G.Esperado(r.Item2(0).DateTimeArgument).Item2, r.Item2(0).Values(0), 2)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CosenoPHI_EsPEntreS()
        Dim r = AbrirYLeer(Of sxfrCosenoPHI)("PHI", "Valores")
        Try
            Dim pq = G.Esperado(r.Item2(0).DateTimeArgument)
            ' The server sends cos φ rounded to 4 decimals: compared within half a thousandth, not rounded to 3.
            Dim dCos As Double = pq.Item1 / Math.Sqrt(pq.Item1 ^ 2 + pq.Item2 ^ 2)
            Assert.InRange(r.Item2(0).Values(0), dCos - 0.0005, dCos + 0.0005)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CorrientesPorFase_DibujaLasTresCorrientesRecibidas()
        Dim r = AbrirYLeer(Of sxfrCorriente3Fases)("C3F", "FaseA", "FaseB", "FaseC")
        Try
            Assert.Equal({CDbl(r.Item3("CFA")), CDbl(r.Item3("CFB")), CDbl(r.Item3("CFC"))}, r.Item2.Select(Function(p) Math.Round(p.Values(0), 4)).ToArray)
            Assert.True(CDbl(r.Item3("CFA")) > 0)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TensionesPorFase_DibujaLasTresTensionesRecibidas()
        Dim r = AbrirYLeer(Of sxfrTension3Fases)("T3F", "FaseA", "FaseB", "FaseC")
        Try
            Assert.Equal({CDbl(r.Item3("TFA")), CDbl(r.Item3("TFB")), CDbl(r.Item3("TFC"))}, r.Item2.Select(Function(p) p.Values(0)).ToArray)
        Finally
            r.Item1.Close()
        End Try
    End Sub

    ' A buffered row without phase B and C readings: both are drawn at 0, not at phase A's value.
    <Fact>
    Public Sub PorFase_FaseSinLectura_SeDibujaACero()
        Dim dt As DataTable = CrearTablaMedidas_ParaColeccion("79")
        Try
            Dim dr = dt.NewRow
            dr("FechaHoraReal") = New Date(2026, 12, 1, 10, 0, 0)
            dr("CFA") = 10 : dr("TFA") = 230
            dt.Rows.Add(dr)
            For Each f As Form In {New sxfrCorriente3Fases With {.IDDispositivo = 79}, New sxfrTension3Fases With {.IDDispositivo = 79}}
                f.Show()
                Dim ch = Grafico(f)
                Assert.True(Esperar(Function() ch.Series("FaseC").Points.Count > 0, 5000))
                f.Close()
                Assert.Equal({0.0, 0.0}, {ch.Series("FaseB").Points(0).Values(0), ch.Series("FaseC").Points(0).Values(0)})
            Next
        Finally
            cllPidiendo_Medidas.Remove("79")
        End Try
    End Sub

    <Fact>
    Public Sub PotenciasPorFase_CorrientePorTensionYMedia()
        Dim r = AbrirYLeer(Of sxfrPotencias3Fases)("P3F", "FaseA", "FaseB", "FaseC", "Media")
        Try
            ' The loaded readings (first drawing) and a reading appended later (every 5 s) alike carry |cos phi|.
            Dim serie = Grafico(r.Item1).Series("FaseA")
            Dim tAntes As Date = r.Item2(0).DateTimeArgument
            Assert.True(Esperar(Function() serie.Points(serie.Points.Count - 1).DateTimeArgument > tAntes, 8000))
            For Each t In {tAntes, serie.Points(serie.Points.Count - 1).DateTimeArgument}
                Dim dr = CType(cllPidiendo_Medidas(sDev), DataTable).Select("FechaHoraReal = #" & t.ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#")(0)
                Dim v = {"FaseA", "FaseB", "FaseC", "Media"}.Select(Function(n) Grafico(r.Item1).Series(n).Points.Cast(Of SeriesPoint).Single(Function(p) p.DateTimeArgument = t).Values(0)).ToArray
                Dim fases = {"A", "B", "C"}.Select(Function(x) CDbl(dr("CF" & x)) * CDbl(dr("TF" & x)) / 1000 * Math.Abs(CDbl(dr("PHI")))).ToArray
                Assert.Equal(fases(0), v(0), 2)
                Assert.Equal(fases(1), v(1), 2)
                Assert.Equal(fases(2), v(2), 2)
                Assert.Equal((v(0) + v(1) + v(2)) / 3, v(3), 2)
            Next
        Finally
            r.Item1.Close()
        End Try
    End Sub

    ' Closing the last window of a meter sends UDISABLE_DEV: its readings are dropped and no more arrive.
    <Fact>
    Public Sub AlCerrarLaUltimaVentana_DejanDeLlegarLecturas()
        Dim f1 = G.Abrir(Of sxfrPotenciaActiva_Linea)("PAC")
        Dim f2 = G.Abrir(Of sxfrPotenciaReactiva_Linea)("PRE")
        Assert.True(Esperar(Function() cllPidiendo_Medidas.Contains(sDev), 8000))
        f1.Close()
        ' Another window still shows the meter: it keeps receiving.
        Assert.True(cllPidiendo_Medidores.Contains(sDev))
        Dim n As Integer = CType(cllPidiendo_Medidas(sDev), DataTable).Rows.Count
        Assert.True(Esperar(Function() CType(cllPidiendo_Medidas(sDev), DataTable).Rows.Count > n, 8000))
        f2.Close()
        Assert.False(cllPidiendo_Medidores.Contains(sDev))
        Assert.False(cllPidiendo_Medidas.Contains(sDev))
        ' A reading pushed after that would create the table again (ProcesaPaquete): none comes in two intervals.
        Assert.False(Esperar(Function() cllPidiendo_Medidas.Contains(sDev), 11000))
    End Sub

    ' A live line (ID=..;VALUE=MEASURES) for an open meter: added to its table, phase power with |cos phi|, and rows
    ' older than the meter's interval before it dropped.
    <Fact>
    Public Sub LineaEnVivo_SeAñadeYRecortaLaTabla()
        Dim dt As DataTable = CrearTablaMedidas_ParaColeccion("77")
        Try
            Dim dr = dt.NewRow
            dr("FechaHoraReal") = New Date(2026, 12, 1, 10, 0, 0)
            dt.Rows.Add(dr)
            ProcesaPaquete("ID=77;VALUE=MEASURES;FECHAHORA=2026-12-01 10:10:00;PACTIVA=12.5;PAPARENTE=15;PREACTIVA=-3;PHI=0.8;" &
                           "CFA=10;CFB=20;CFC=30;TFA=230;TFB=231;TFC=229;COSTE=1.5" & vbCrLf, fMainForm)
            Dim t As DataTable = cllPidiendo_Medidas("77")
            Assert.Equal(1, t.Rows.Count) ' 10:00 is more than 300 s (no interval known) before 10:10
            Dim r = t.Rows(0)
            Assert.Equal(12.5, CDbl(r("PActiva")))
            Assert.Equal(0.0, CDbl(r("PReactiva"))) ' negative readings are stored as 0
            Assert.Equal(10 * 230 / 1000 * 0.8, CDbl(r("PFA")), 6)
            Assert.Equal((10 * 230 + 20 * 231 + 30 * 229) / 1000 * 0.8 / 3, CDbl(r("PF")), 6)
            ' A negative cos phi keeps its size: phase power with |cos phi| (0.5), not with 1.
            ProcesaPaquete("ID=77;VALUE=MEASURES;FECHAHORA=2026-12-01 10:10:05;PACTIVA=12.5;PAPARENTE=15;PREACTIVA=3;PHI=-0.5;" &
                           "CFA=10;CFB=20;CFC=30;TFA=230;TFB=231;TFC=229;COSTE=1.5" & vbCrLf, fMainForm)
            t = cllPidiendo_Medidas("77")
            Assert.Equal(10 * 230 / 1000 * 0.5, CDbl(t.Rows(t.Rows.Count - 1)("PFA")), 6)
            ' A history table past 300 rows keeps the newest 300.
            ProcesaPaquete("TABLE=MEASURES;FECHAHORAREAL;PACTIVA;PAPARENTE;PREACTIVA;PHI;CFA;CFB;CFC;TFA;TFB;TFC;COSTE;~;" & String.Join(MYSQL_FinRegistro,
                Enumerable.Range(1, 300).Select(Function(i) New Date(2026, 12, 2).AddMinutes(i).ToString("yyyy-MM-dd HH:mm:ss") & ";1;1;1;1;1;1;1;1;1;1;1")) & ";ENDTABLE=MEASURES;IDDEV=77" & vbCrLf, fMainForm)
            Assert.Equal(New Date(2026, 12, 2, 0, 1, 0), CDate(CType(cllPidiendo_Medidas("77"), DataTable).Rows(0)("FechaHoraReal")))
        Finally
            cllPidiendo_Medidas.Remove("77")
            cllDispositivos.Remove("77")
        End Try
    End Sub
End Class

Public Class SesionAdmin
    Inherits SesionGraficos
    Public Sub New()
        MyBase.New(10, "ADMIN", "ADMIN10")
    End Sub
End Class

' Job L3: the day's quarter-hours against the model (sxfrQH_RES).
<Collection("MelveNix")>
Public Class EnergiaDiariaTests
    Implements IClassFixture(Of SesionAdmin)

    Private ReadOnly G As SesionAdmin
    Private Shared ReadOnly DIA As New Date(2026, 12, 1)

    Public Sub New(ByVal g As SesionAdmin)
        Me.G = g
        UsarBucleDeMensajes()
    End Sub

    Private Shared Function Grafico(ByVal f As sxfrQH_RES) As ChartControl
        Return f.splitFondo.Panel1.Controls.OfType(Of ChartControl).First
    End Function

    ' Opens the link of the selection, shows the given day with its consumption and model.
    Private Function AbrirDia(ByVal sNombre As String, ByVal dDia As Date) As sxfrQH_RES
        G.Seleccionar(sNombre)
        Dim f = G.Abrir(Of sxfrQH_RES)("G_GCD")
        Assert.True(Esperar(Function() Not f.tmr1Segundo.Enabled AndAlso f.dteFecha.Enabled, 8000))
        f.dteFecha.DateTime = dDia
        f.chkConsumo.Checked = True
        f.chkModelo.Checked = True
        Return f
    End Function

    ' Quarter-hours of the meter's day.
    Private Function DiaDe(ByVal dDia As Date, ByVal iDispositivo As Integer) As Double()
        Dim v(95) As Double
        For Each r In G.Lecturas(iDispositivo).Where(Function(x) x.Item1.Date = dDia)
            v(CInt((r.Item1 - dDia).TotalMinutes / 15)) = r.Item2
        Next
        Return v
    End Function

    ' The bars are the quarter-hours' mean power (kW), 4 x their energy.
    Private Shared Function Reales(ByVal f As sxfrQH_RES) As Double()
        Return Grafico(f).Series("Real").Points.Cast(Of SeriesPoint).Select(Function(p) Math.Round(p.Values(1) / 4, 4)).ToArray
    End Function

    ' The first number of a title line ("...: 557.5 kWh (...)").
    Private Shared Function Kwh(ByVal sTitulo As String) As Double
        Return Double.Parse(Text.RegularExpressions.Regex.Match(sTitulo, ": ([\d.,]+) kWh").Groups(1).Value, Globalization.NumberStyles.Number)
    End Function

    <Fact>
    Public Sub Medidor_CambiaDeDia_YAcotaLasHoras()
        Dim f = AbrirDia("Contador General", DIA)
        Try
            Dim esperado = DiaDe(DIA, 1)
            Assert.Equal(esperado.Select(Function(x) Math.Round(x, 4)).ToArray, Reales(f))
            ' The day's kWh is the sum of its readings, as in Q1/Q7 (shown without decimals from 1000 kWh).
            Assert.Equal(esperado.Sum, Kwh(Grafico(f).Titles(1).Text), 0)
            ' Title 0: the day and its CO2, 0.25 kg a kWh for this meter (devices.tsv).
            Dim sCO2 = Text.RegularExpressions.Regex.Match(Grafico(f).Titles(0).Text, "^" & DIA.ToString(FMT_DIA_Y_FECHA) & " .*: ([\d.,]+) kg$").Groups(1).Value
            Assert.Equal(0.25 * esperado.Sum, Double.Parse(sCO2, Globalization.NumberStyles.Number), 0)
            ' Line 3's saving against the model costs its kWh at the day's price per kWh (line 2's EUR over its kWh).
            Dim Numero = Function(iTitulo As Integer, i As Integer, iGrupo As Integer) Double.Parse(Text.RegularExpressions.Regex.Matches(Grafico(f).Titles(iTitulo).Text, "([\d.,]+) kWh \(([\d.,]+) EUR\)")(i).Groups(iGrupo).Value, Globalization.NumberStyles.Number)
            Assert.Equal(Numero(2, 1, 1) * Numero(1, 0, 2) / esperado.Sum, Numero(2, 1, 2), 1)
            ' Its daily mean over one whole day is the day's total.
            Assert.Equal({Numero(1, 0, 1), Numero(1, 0, 2)}, {Numero(2, 0, 1), Numero(2, 0, 2)})
            ' Hovering the 12:00 bar shows its quarter-hour and model, then its mean power, kWh and CO2.
            Dim ch = Grafico(f), iX As Integer = 0
            Do Until f.lblSeleccion.Text.StartsWith("Horas: 12:00") OrElse iX = ch.Width
                GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ch, {New MouseEventArgs(MouseButtons.None, 0, iX, ch.Height \ 2, 0)})
                iX += 3
            Loop
            Assert.StartsWith("Horas: 12:00 - 12:15   kW del modelo: ", f.lblSeleccion.Text)
            Dim m = Text.RegularExpressions.Regex.Match(f.lblSeleccion2.Text, "^Potencia media efectiva: ([\d.,]+) kW  /  Consumo: ([\d.,]+) kWh .*/  CO2: ([\d.,]+) kg  $")
            Dim esperados = {4 * esperado(48), esperado(48), 0.25 * esperado(48)}
            For i = 1 To 3 : Assert.Equal(esperados(i - 1), Double.Parse(m.Groups(i).Value, Globalization.NumberStyles.Number), 0.06) : Next
            ' Every quarter-hour above the model gets an excess bar from the model up to the reading.
            Dim modelo = Grafico(f).Series("Modelo").Points.Cast(Of SeriesPoint).Select(Function(p) p.Values(1)).ToArray
            Dim exceso = Grafico(f).Series("Exceso").Points.Cast(Of SeriesPoint).ToList
            Assert.Equal(Enumerable.Range(0, 96).Count(Function(i) 4 * esperado(i) > modelo(i)), exceso.Count)
            Assert.All(exceso, Sub(p) Assert.Equal(modelo(CInt((p.DateTimeArgument - DIA).TotalMinutes / 15)), p.Values(0)))

            ' The hour-range track bar: 08:00 to 18:00 (quarter-hours 32..71).
            f.rtcHoras.EditValue = New DevExpress.XtraEditors.Repository.TrackBarRange(32, 71)
            Assert.Equal("08:00", f.txtGND_Desde.Text)
            Assert.Equal("18:00", f.txtGND_Hasta.Text)
            Assert.Equal("Horas de consumo: 08:00 - 18:00", f.gvGND.ViewCaption)
            Assert.Equal(esperado.Skip(32).Take(40).Sum, Kwh(Grafico(f).Titles(1).Text), 0)

            ' The next day, set in the date editor.
            f.dteFecha.DateTime = DIA.AddDays(1)
            Assert.Equal(DiaDe(DIA.AddDays(1), 1).Select(Function(x) Math.Round(x, 4)).ToArray, Reales(f))
            ' An hour box emptied and left keeps the hour range.
            Dim rango = f.rtcHoras.Value
            For Each txt In {f.txtGND_Desde, f.txtGND_Hasta}
                txt.Text = ""
                GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(txt, {EventArgs.Empty})
            Next
            Assert.Equal({rango.Minimum, rango.Maximum}, {f.rtcHoras.Value.Minimum, f.rtcHoras.Value.Maximum})
        Finally
            f.Close()
        End Try
    End Sub

    ' "Relate with": the group's auxiliary counter, its day's quantity (relatedmeasures.tsv) on the secondary axis.
    <Fact>
    Public Sub RelacionarCon_AñadeLaCantidadDelDia()
        Dim f = AbrirDia("Contador General", DIA)
        Try
            Assert.Equal(2, CType(f.lueRelacionarCon.Properties.DataSource, IList).Count)
            f.lueRelacionarCon.EditValue = 1
            Dim barras = Grafico(f).Series.Cast(Of Series).Where(Function(s) s.Name.StartsWith("Unidades_Barra_")).ToList
            Assert.Single(barras)
            Assert.Equal(1184.0, barras(0).Points(0).Values(0))
            Assert.Equal("Piezas fabricadas", Grafico(f).Series("Unidades_Barra").LegendText)
            ' Back to "select an element": the counter's series go.
            f.lueRelacionarCon.EditValue = 0
            Assert.Empty(Grafico(f).Series.Cast(Of Series).Where(Function(s) s.Name.StartsWith("Unidades_")AndAlso s.Name.Length > 15))
        Finally
            f.Close()
        End Try
    End Sub

    ' A day with no readings: no bars, zero totals, the model still drawn.
    <Fact>
    Public Sub DiaSinLecturas_TotalesACero()
        Dim f = AbrirDia("Contador General", New Date(2027, 2, 2))
        Try
            Assert.Empty(Reales(f))
            Assert.Equal(0.0, Kwh(Grafico(f).Titles(1).Text))
        Finally
            f.Close()
        End Try
    End Sub

    ' Today shown while the server does not answer: the poll's failed request leaves the chart out of its BeginInit,
    ' goes to the error log, and polling goes on.
    <Fact>
    Public Sub SondeoDeHoy_SinServidor_CierraElGraficoYAnotaElError()
        Dim f = AbrirDia("Contador General", Date.Today.AddDays(-1))
        Dim iPuerto As Integer = CONEX_PUERTO_CONEXION
        Try
            ' Loading today fails too, and says so in a message, answered.
            CONEX_PUERTO_CONEXION = Sesion.PuertoLibre()
            AlAbrirse(Of Form)(Sub(d) d.DialogResult = DialogResult.OK, Function(d) d.Modal AndAlso d IsNot fMainForm)
            f.dteFecha.DateTime = Date.Today
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.tmrRepedirQH, {EventArgs.Empty})
            Assert.Equal(0, CInt(GetType(ChartControl).GetField("_initCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Grafico(f))))
            Assert.Contains("sxfrQH_RES.tmrRepedirQH_Tick", File.ReadAllText(sPathLOG_DEBUG_ERROR))
            Assert.True(f.tmrRepedirQH.Enabled)
        Finally
            CONEX_PUERTO_CONEXION = iPuerto
            f.Close()
        End Try
    End Sub
End Class
