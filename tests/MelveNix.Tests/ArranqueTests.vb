Imports MelveNix

' Job S1: the start's login and connection against the stand-in server (stubs/GceServer).
<Collection("MelveNix")>
Public Class ArranqueTests

    <Fact>
    Public Sub Login_ListaDeClientes_YClaveErronea()
        ' Login, the communication restart and the wrong-key attempt all run inside one Sesion, so
        ' each step acts on the state the previous step left behind.
        Using s As New Sesion()
            Assert.True(REALIZA_LOGIN(False))
            Assert.True(fMainForm.tcpCliente.Connected)
            Assert.True(LOGIN_EsAdmin)

            ' Restarting communication reloads the customer lookup, and customer 10 must be among
            ' its rows.
            Assert.True(fMainForm.MAIN_ReiniciaComunicacion())
            Dim dtClientes As DataTable = fMainForm.lueClientes.Properties.DataSource
            Assert.Contains(dtClientes.Rows.Cast(Of DataRow), Function(r) CInt(r("IDCliente")) = 10)

            ' Setting a different decrypted key makes the next login fail, and the client must
            ' then be disconnected.
            cAppConfig.Clave_Descifrada("OTRA")
            Assert.False(REALIZA_LOGIN(False))
            Assert.False(fMainForm.tcpCliente.Connected)
        End Using
    End Sub
End Class
