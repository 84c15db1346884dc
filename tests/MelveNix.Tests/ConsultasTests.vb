Imports System.Globalization
Imports System.IO
Imports MelveNix

' Issue 20, jobs Q7-Q15, Q17, Q18 and Q20: the query and analysis windows opened from the program's start against
' the stand-in server; the figures are checked against the sample quarter-hours (data/readings.tsv).
<Collection("MelveNix")>
Public Class ConsultasTests

    Private Shared mLecturas As List(Of String())

    ' Sum of a column of a meter's quarter-hours in [dDesde, dHasta) (2 = kWh, 3 = kvarh).
    Private Shared Function Suma(ByVal iDev As Integer, ByVal dDesde As Date, ByVal dHasta As Date, Optional ByVal iCol As Integer = 2) As Double
        If mLecturas Is Nothing Then
            mLecturas = File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "readings.tsv")) _
                .Where(Function(l) Char.IsDigit(l(0))).Select(Function(l) l.Split(ControlChars.Tab)).ToList
        End If
        Dim a As String = dDesde.ToString("yyyy-MM-dd HH:mm"), b As String = dHasta.ToString("yyyy-MM-dd HH:mm")
        Return mLecturas.Where(Function(c) c(0) = iDev.ToString AndAlso String.CompareOrdinal(c(1), a) >= 0 AndAlso String.CompareOrdinal(c(1), b) < 0) _
            .Sum(Function(c) Double.Parse(c(iCol), CultureInfo.InvariantCulture))
    End Function

    ' Cost of a day of a customer-20 meter: tariff 20 (prices.tsv) has one range for every day, P3 0-10 h, P1 10-14 h, P2 14-24 h.
    Private Shared Function Coste20(ByVal iDev As Integer, ByVal d As Date) As Double
        Return 0.098 * Suma(iDev, d, d.AddHours(10)) + 0.192 * Suma(iDev, d.AddHours(10), d.AddHours(14)) + 0.139 * Suma(iDev, d.AddHours(14), d.AddDays(1))
    End Function

    ' Chooses the customer and then the meter or group named sNombre in the list, as a user does.
    Private Shared Sub Elegir(ByVal iCliente As Integer, ByVal sNombre As String)
        fMainForm.lueClientes.EditValue = iCliente
        fMainForm.ClienteCambiado()
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        fMainForm.lstMedidores.SelectedIndex = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "' AND Separador=False")(0))
        Assert.Equal(sNombre, fMainForm.SELECCION("NombreMedicion"))
    End Sub

    Private Shared Function Ventana(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).Last
    End Function

    ' The next modal window (message box, preview, selector) is closed with r; its caption goes to lista.
    Private Shared Sub AlPreguntar(ByVal lista As List(Of String), Optional ByVal r As DialogResult = DialogResult.OK)
        AlAbrirse(Of Form)(Sub(f)
                               lista.Add(f.Text)
                               f.DialogResult = r
                           End Sub, Function(f) f.Modal AndAlso f IsNot fMainForm)
    End Sub

    Private Shared Function Tabla(ByVal g As DevExpress.XtraGrid.GridControl) As DataTable
        Return CType(g.DataSource, DataTable)
    End Function

    <Fact>
    Public Sub Q7_ConsumoMensual_DiasDelMes_OtroMes_YVistaPrevia()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir(20, "Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            Dim f As sxfrConsumosMensuales = Ventana(Of sxfrConsumosMensuales)()

            Dim dt As DataTable = Tabla(f.grdConsumos)
            Assert.Equal(31, dt.Rows.Count)
            Dim r As DataRow = dt.Select("FH='2026-12-03'")(0)
            Assert.Equal(Suma(5, #12/3/2026#, #12/4/2026#), CDbl(r("Energia")), 2)
            Assert.Equal(Coste20(5, #12/3/2026#), CDbl(r("Coste")), 2)

            f.cmbMes.SelectedIndex = 10
            dt = Tabla(f.grdConsumos)
            Assert.Equal(30, dt.Rows.Count)
            Assert.Equal(Suma(5, #11/1/2026#, #12/1/2026#), CDbl(dt.Compute("SUM(Energia)", "")), 1)

            Dim lista As New List(Of String)
            AlPreguntar(lista)
            f.btnVistaPrevia.PerformClick()
            Assert.Equal({"rptConsumos"}, lista)
        End Using
    End Sub
End Class
