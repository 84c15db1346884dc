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
            Dim tcp As New Dart.PowerTCP.Sockets.Tcp
            Try
                tcp.Connect(CONEX_HOST, CONEX_PUERTO_CONEXION)
                Console.WriteLine("c1 " & tcp.Connected & CONEX_HOST & CONEX_PUERTO_CONEXION)
                Application.DoEvents()
                Console.WriteLine("c2 " & tcp.Connected)
                tcp.Send("ACTION=GETCONSMES;COMMID=" & PROP_IDComunicacion & ";IDCUST=10;ID=101;GET_DATE=2026/12" & vbCrLf)
                Console.WriteLine("c3 " & tcp.Stream.Read(vbCrLf).Length)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            End Try
            Dim sw As Stopwatch = Stopwatch.StartNew()
            For i As Integer = 1 To 30
                Dim sR As String = COMM_GET_Envio_SINCRONO("ACTION=GETCONSMES;COMMID=" & PROP_IDComunicacion & ";IDCUST=10;ID=101;GET_DATE=2026/12", 5000)
                Console.WriteLine(sw.ElapsedMilliseconds & " " & sR.Length & " " & Left(sR, 30))
            Next
            If IO.File.Exists(sPathLOG_DEBUG) Then Console.WriteLine(IO.File.ReadAllText(sPathLOG_DEBUG))
            If IO.File.Exists(sPathLOG_DEBUG_ERROR) Then Console.WriteLine(IO.File.ReadAllText(sPathLOG_DEBUG_ERROR))
        End Using
    End Sub
End Class
