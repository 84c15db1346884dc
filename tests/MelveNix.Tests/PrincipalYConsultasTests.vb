Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports MelveNix

' Issue 20, jobs M1-M4 and Q1-Q5: the main window's selection and summary and the query windows, from the start,
' in the program's Spanish culture (the server sends "." decimals). Expected figures come from data/readings.tsv.
<Collection("MelveNix")>
Public Class PrincipalYConsultasTests
    Implements IDisposable

    Private ReadOnly cCultura As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly cCulturaUI As CultureInfo = Thread.CurrentThread.CurrentUICulture
    Private ReadOnly es As New CultureInfo("es")

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = es
        Thread.CurrentThread.CurrentUICulture = es
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = cCultura
        Thread.CurrentThread.CurrentUICulture = cCulturaUI
    End Sub

    ' ---- the sample data: quarter-hours of the meters; customer 20's tariff (all days): 0.098 / 0.192 from 10:00 / 0.139 from 14:00 ----
    Private Shared ReadOnly Lecturas As List(Of Tuple(Of Integer, Date, Double)) =
        File.ReadLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "readings.tsv")).Where(Function(l) Char.IsDigit(l(0))).
            Select(Function(l) l.Split(ControlChars.Tab)).
            Select(Function(c) Tuple.Create(CInt(c(0)), Date.ParseExact(c(1), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture), Double.Parse(c(2), CultureInfo.InvariantCulture))).ToList

    Private Shared Function QH(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As List(Of Tuple(Of Integer, Date, Double))
        Return Lecturas.Where(Function(x) iDisp.Contains(x.Item1) AndAlso x.Item2 >= dDesde AndAlso x.Item2 < dHasta).ToList
    End Function

    Private Shared Function Energia(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As Double
        Return QH(iDisp, dDesde, dHasta).Sum(Function(x) x.Item3)
    End Function

    Private Shared Function Coste20(ByVal iDisp As Integer(), ByVal dDesde As Date, ByVal dHasta As Date) As Double
        Return QH(iDisp, dDesde, dHasta).Sum(Function(x) x.Item3 * If(x.Item2.Hour < 10, 0.098, If(x.Item2.Hour < 14, 0.192, 0.139)))
    End Function

    ' A figure as the program shows it ("1.234,56 EUR").
    Private Function Cifra(ByVal sTexto As String) As Double
        Return Double.Parse(sTexto.Trim.Split(" "c)(0), es)
    End Function

    ' Picks an entry of the meter and group list as a user does (the popup closed).
    Private Sub Elegir(ByVal sNombre As String)
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        Dim i As Integer = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "'")(0))
        fMainForm.lstMedidores.SelectedIndex = i
        Assert.Equal(sNombre, fMainForm.SELECCION("NombreMedicion"))
    End Sub

    Private Function Ventana(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).Single
    End Function

    ' ---- M1, M2 ----

    <Fact>
    Public Sub M1_ElegirCliente_ListaDeMedidoresYGrupos_PUE()
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.lueClientes.EditValue = 20
            fMainForm.ClienteCambiado()

            Dim dt As DataTable = fMainForm.lstMedidores.DataSource
            Assert.Equal({"Tienda Centro", "Almacen", "", "Tiendas y almacen"},
                         dt.Rows.Cast(Of DataRow).Select(Function(r) If(r("Separador"), "", CStr(r("NombreMedicion")))).ToArray)
            Assert.Equal("EUR", FMT_Moneda_Simbolo)
            ' PUE of customer 20: group 120 (meters 5 and 6) over group 105 (meter 5), the 30 days up to the last one stored.
            Dim dFin As Date = Lecturas.Where(Function(x) x.Item1 = 5 AndAlso x.Item2 < Today.AddDays(1)).Max(Function(x) x.Item2).Date.AddDays(1)
            Dim dPUE As Double = Math.Round(Energia({5, 6}, dFin.AddDays(-30), dFin) / Energia({5}, dFin.AddDays(-30), dFin), 2)
            Assert.True(fMainForm.grpPUE_DCIE.Visible)
            Assert.Equal(dPUE, Cifra(fMainForm.lblPUE.Text))
            Assert.Equal(CInt(100 / dPUE) & "%", fMainForm.lblDCIE.Text)
        End Using
    End Sub

    <Fact>
    Public Sub M2_ElegirMedidor_ResumenDeSemanaMesYAño()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")

            Dim d As Date = Today, dLunes As Date = d.AddDays(-((CInt(d.DayOfWeek) + 6) Mod 7))
            Assert.Equal(Math.Round(Coste20({5}, dLunes, d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Semana.Text))
            Assert.Equal(Math.Round(Coste20({5}, New Date(d.Year, d.Month, 1), d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Mes.Text))
            Assert.Equal(Math.Round(Coste20({5}, New Date(d.Year, 1, 1), d.AddDays(1)), 2), Cifra(fMainForm.lblGASTO_ACUMULADO_Año.Text))
            ' The year's total forecast: the stored days of the year scaled to the whole year.
            Dim nDias As Integer = Lecturas.Where(Function(x) x.Item1 = 5 AndAlso x.Item2.Year = d.Year).Select(Function(x) x.Item2.Date).Distinct.Count
            Dim dTotal As Double = Coste20({5}, New Date(d.Year, 1, 1), New Date(d.Year + 1, 1, 1)) * (New Date(d.Year + 1, 1, 1) - New Date(d.Year, 1, 1)).TotalDays / nDias
            Assert.Equal(Math.Round(dTotal, 2), Cifra(fMainForm.lblGasto_TOTAL.Text))
            Assert.True(fMainForm.rpggConsultaPorAgrupacion.Visible)
        End Using
    End Sub

End Class
