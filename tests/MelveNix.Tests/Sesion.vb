Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports MelveNix

' The stand-in server (stubs/GceServer) on free loopback ports and a copy of its sample data, the program's
' config pointing at it, and the start as MelveNix runs it: login, then the main window's Load.
Public Class Sesion
    Implements IDisposable

    Private pServidor As Process
    Private ReadOnly psiServidor As ProcessStartInfo
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "MelveNixTests_" & Guid.NewGuid.ToString("N"))
    Public ReadOnly PuertoWeb As Integer

    Friend Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        PuertoLibre = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub New(Optional ByVal iCliente As Integer = 10, Optional ByVal sUsuario As String = "ADMIN", Optional ByVal sClave As String = "ADMIN10")
        Dim sDatos As String = Path.Combine(Carpeta, "data")
        Directory.CreateDirectory(sDatos)
        For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(sDatos, Path.GetFileName(f)))
        Next
        Dim iPuerto As Integer = PuertoLibre()
        PuertoWeb = PuertoLibre()
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GceServer.exe")
        Dim sArgs As String = String.Format("{0} {1} ""{2}""", iPuerto, PuertoWeb, sDatos)
        Dim bMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
        psiServidor = New ProcessStartInfo(If(bMono, "mono", sExe), If(bMono, """" & sExe & """ ", "") & sArgs) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        pServidor = Process.Start(psiServidor)
        pServidor.StandardOutput.ReadLine()

        UsarBucleDeMensajes()
        sRutaApp = Carpeta & Path.DirectorySeparatorChar
        sFicheroXMLConfig = sRutaApp & "XMLConfig_BClient.xml"
        sPathLOG_DEBUG = sRutaApp & "LOG_DEBUG.txt"
        sPathLOG_DEBUG_ERROR = sRutaApp & "LOG_DEBUG_ERROR.txt"
        ' The layouts file: its path is fixed when mdlXML is first touched, and its DataSet lives on.
        GetType(mdlXML).GetField("XML_Disposiciones_Fichero", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, sRutaApp & "Disposiciones.xml")
        XML_dsDisposiciones = New DataSet
        cAppConfig = New clsAppConfig With {.Host = "127.0.0.1", .Puerto = iPuerto, .ID = iCliente, .Usuario = sUsuario,
                                            .WebAPI = "http://127.0.0.1:" & PuertoWeb, .RutaCierres = sRutaApp & "EXPORT"}
        cAppConfig.Clave_Descifrada(sClave)
        fMainForm = New frmMain
        fLogin = New xfrLogin
    End Sub

    ' The start after the login form: REALIZA_LOGIN, then the main window (its Load does the start-up work).
    Public Sub Arrancar()
        Assert.True(REALIZA_LOGIN(False))
        fMainForm.Show()
        Assert.True(Esperar(Function() Not PROCESO_MAIN AndAlso fMainForm.lueClientes.Properties.DataSource IsNot Nothing, 20000))
    End Sub

    ' Stops the server and starts it again on the same ports and data: only what it saved to its files survives.
    Public Sub ReiniciarServidor()
        pServidor.Kill()
        pServidor.WaitForExit(5000)
        pServidor = Process.Start(psiServidor)
        pServidor.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            For Each f As Form In fMainForm.MdiChildren
                f.Close()
            Next
            fMainForm.tcpCliente.Close()
            ' frmMain has no Dispose of its components: its timers (the reconnecting watchdog among them) would
            ' go on ticking against the next session's globals.
            CType(GetType(frmMain).GetField("components", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fMainForm), IDisposable).Dispose()
            fMainForm.Dispose()
        Catch ex As Exception
        End Try
        Try
            pServidor.Kill()
            pServidor.WaitForExit(5000)
            Directory.Delete(Carpeta, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
