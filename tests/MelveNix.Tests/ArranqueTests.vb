Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports MelveNix

' Issue 13 (job S1): the start's login and connection against the stand-in server (stubs/GceServer).
<Collection("MelveNix")>
Public Class ArranqueTests
    Implements IDisposable

    Private ReadOnly pServidor As Process
    Private ReadOnly sCarpeta As String = Path.Combine(Path.GetTempPath(), "MelveNixTests_" & Guid.NewGuid.ToString("N"))

    Private Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        PuertoLibre = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ' The server on free ports, on a copy of its sample data; the client's config pointing at it.
    Public Sub New()
        NuevaVentanaPrincipal()
        Dim sDatos As String = Path.Combine(sCarpeta, "data")
        Directory.CreateDirectory(sDatos)
        For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(sDatos, Path.GetFileName(f)))
        Next
        Dim iPuerto As Integer = PuertoLibre(), iPuertoWeb As Integer = PuertoLibre()
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GceServer.exe")
        Dim bMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        Dim sArgs As String = String.Format("{0} {1} ""{2}""", iPuerto, iPuertoWeb, sDatos)
        Dim psi As New ProcessStartInfo(If(bMono, "mono", sExe), If(bMono, """" & sExe & """ ", "") & sArgs) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        pServidor = Process.Start(psi)
        pServidor.StandardOutput.ReadLine()

        sRutaApp = sCarpeta & Path.DirectorySeparatorChar
        sFicheroXMLConfig = sRutaApp & "XMLConfig_BClient.xml"
        cAppConfig = New clsAppConfig With {.Host = "127.0.0.1", .Puerto = iPuerto, .ID = 10, .Usuario = "ADMIN",
                                            .WebAPI = "http://127.0.0.1:" & iPuertoWeb, .RutaCierres = sRutaApp & "EXPORT"}
        cAppConfig.Clave_Descifrada("ADMIN10")
    End Sub

    <Fact>
    Public Sub Login_ListaDeClientes_YClaveErronea()
        Assert.True(REALIZA_LOGIN(False))
        Assert.True(fMainForm.tcpCliente.Connected)
        Assert.True(LOGIN_EsAdmin)

        Assert.True(fMainForm.MAIN_ReiniciaComunicacion())
        Dim dtClientes As DataTable = fMainForm.lueClientes.Properties.DataSource
        Assert.Contains(dtClientes.Rows.Cast(Of DataRow), Function(r) CInt(r("IDCliente")) = 10)

        cAppConfig.Clave_Descifrada("OTRA")
        Assert.False(REALIZA_LOGIN(False))
        Assert.False(fMainForm.tcpCliente.Connected)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            fMainForm.tcpCliente.Close()
            pServidor.Kill()
            pServidor.WaitForExit(5000)
            Directory.Delete(sCarpeta, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
