Imports MelveNix

' Issue 20, jobs Q7-Q15, Q17, Q18 and Q20: the query and analysis windows, opened from the program's start.
<Collection("MelveNix")>
Public Class ConsultasTests

    ' Chooses the customer and then the meter or group named sNombre in the list, as a user does.
    Private Shared Sub Elegir(ByVal iCliente As Integer, ByVal sNombre As String)
        fMainForm.lueClientes.EditValue = iCliente
        fMainForm.ClienteCambiado()
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        Dim i As Integer = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "' AND Separador=False")(0))
        fMainForm.lstMedidores.SelectedIndex = i
        Assert.Equal(sNombre, fMainForm.SELECCION("NombreMedicion"))
    End Sub

    <Fact>
    Public Sub Explorar()
        Using s As New Sesion()
            s.Arrancar()
            Elegir(10, "Contador General")
            fMainForm.bbiConsumosMensual.PerformClick()
            For Each f As Form In fMainForm.MdiChildren
                Console.WriteLine(f.Name & " | " & f.Text)
            Next
            Dim fq As sxfrConsumosMensuales = fMainForm.MdiChildren.OfType(Of sxfrConsumosMensuales).First
            Dim dt As DataTable = fq.grdConsumos.DataSource
            For Each c As DataColumn In dt.Columns : Console.Write(c.ColumnName & " | ") : Next
            Console.WriteLine()
            For Each r As DataRow In dt.Rows.Cast(Of DataRow).Take(4)
                Console.WriteLine(String.Join(" | ", r.ItemArray.Select(Function(x) x.ToString)))
            Next
            Console.WriteLine(dt.Rows.Count & " " & fq.cmbMes.SelectedIndex & " " & fq.speAño.Text)
            Dim sw As Stopwatch = Stopwatch.StartNew()
            For i As Integer = 1 To 30
                Dim sR As String = COMM_GET_Envio_SINCRONO("ACTION=GETCONSMES;COMMID=" & PROP_IDComunicacion & ";IDCUST=10;ID=101;GET_DATE=2026/12", 5000)
                Console.WriteLine(sw.ElapsedMilliseconds & " " & sR.Length & " " & Left(sR, 30))
            Next
            For k As Integer = 1 To 4
                fq.Close()
                fMainForm.bbiConsumosMensual.PerformClick()
                fq = fMainForm.MdiChildren.OfType(Of sxfrConsumosMensuales).First
                Console.WriteLine("again " & CType(fq.grdConsumos.DataSource, DataTable).Rows.Count)
            Next
            If IO.File.Exists(sPathLOG_DEBUG) Then Console.WriteLine(IO.File.ReadAllText(sPathLOG_DEBUG))
            If IO.File.Exists(sPathLOG_DEBUG_ERROR) Then Console.WriteLine(IO.File.ReadAllText(sPathLOG_DEBUG_ERROR))
        End Using
    End Sub
End Class
