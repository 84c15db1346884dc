Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports MelveNix

' Issue 12: the forms the first commit lacked and the parts nothing joined (jobs L1-L10, A5, A15, O9, O11 and
' the start's splash), through the program's own code against the stand-in server (stubs/GceServer).
<Collection("MelveNix")>
Public Class FormulariosTests
    Implements IDisposable

    Private ReadOnly pServidor As Process
    Private ReadOnly sCarpeta As String = Path.Combine(Path.GetTempPath(), "MelveNixForms_" & Guid.NewGuid.ToString("N"))

    Private Shared Function PuertoLibre() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        PuertoLibre = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    ' The server on free ports and a copy of its sample data; the admin of customer 10 logged in.
    Public Sub New()
        Dim sDatos As String = Path.Combine(sCarpeta, "data")
        Directory.CreateDirectory(sDatos)
        For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(sDatos, Path.GetFileName(f)))
        Next
        Dim iPuerto As Integer = PuertoLibre(), iPuertoWeb As Integer = PuertoLibre()
        Dim sExe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GceServer.exe")
        Dim psi As New ProcessStartInfo("mono", String.Format("""{0}"" {1} {2} ""{3}""", sExe, iPuerto, iPuertoWeb, sDatos)) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        If Type.GetType("Mono.Runtime") Is Nothing Then psi = New ProcessStartInfo(sExe, String.Format("{0} {1} ""{2}""", iPuerto, iPuertoWeb, sDatos)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        pServidor = Process.Start(psi)
        pServidor.StandardOutput.ReadLine()

        Try
            Preparar(iPuerto, iPuertoWeb)
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    Private Sub Preparar(ByVal iPuerto As Integer, ByVal iPuertoWeb As Integer)
        sRutaApp = sCarpeta & Path.DirectorySeparatorChar
        sFicheroXMLConfig = sRutaApp & "XMLConfig_BClient.xml"
        cAppConfig = New clsAppConfig With {.Host = "127.0.0.1", .Puerto = iPuerto, .ID = 10, .Usuario = "ADMIN",
                                            .WebAPI = "http://127.0.0.1:" & iPuertoWeb, .RutaCierres = sRutaApp & "EXPORT"}
        cAppConfig.Clave_Descifrada("ADMIN10")
        UsarBucleDeMensajes()
        fMainForm = New frmMain
        Assert.True(REALIZA_LOGIN(False))
    End Sub

    <Fact>
    Public Sub VentanaEnVivo_AbreTrasConfirmarseLaVinculacion()
        Dim sKey As String = "10:1;PAC"
        Dim frmX As DevExpress.XtraEditors.XtraForm = GRA_PAC(sKey, 1, "Potencia activa", fMainForm)

        Assert.True(cllFormsAbiertos.Contains(sKey))
        Assert.False(frmX.IsDisposed)
        Assert.True(CType(cllPidiendo_Medidas_Vinculaciones("1"), clsPidiendoMedidas_Vinculaciones).VinculadoOK)
        Assert.True(cllPidiendo_Medidores.Contains("1"))
        ' The link pushes the device's recent readings on the open channel.
        Assert.True(Esperar(Function() cllPidiendo_Medidas.Contains("1") AndAlso CType(cllPidiendo_Medidas("1"), DataTable).Rows.Count > 0))
        frmX.Close()
    End Sub

    <Fact>
    Public Sub Agrupaciones_ListaNivelesYModelos_YGuardaUnNivel()
        fMainForm.dtMedidoresYAgrupaciones = New DataTable ' TEMP
        Assert.True(fMainForm.MAIN_ReiniciaComunicacion())
        Dim frmA As frmADMIN_AGRUPACIONES = Global.MelveNix.My.MyProject.Forms.frmADMIN_AGRUPACIONES
        frmA.Show()
        Try
            frmA.lueAgrupaciones.EditValue = 101
            Dim dtNiveles As DataTable = frmA.grdNiveles.DataSource
            Dim dtModelos As DataTable = frmA.grdModelos.DataSource
            Assert.Equal({"Reposo", "Produccion", "Punta"}, dtNiveles.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descripcion"))).ToArray)
            Assert.Equal({"Laborable", "Fin de semana"}, dtModelos.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descripcion"))).ToArray)

            ' Edit the second level in its dialog and accept: saved on the server and listed again.
            frmA.grvNiveles.FocusedRowHandle = 1
            AlAbrirse(Of frmADMIN_NivelParaAgrupacion)(Sub(f)
                                                           f.txtNIV_Descripcion.Text = "Produccion alta"
                                                           f.sbtNIV_Aceptar.PerformClick()
                                                       End Sub)
            frmA.sbtNIV_Editar.PerformClick()
            Assert.Contains("Produccion alta", CType(frmA.grdNiveles.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descripcion"))))
            Assert.Contains("Produccion alta", COMM_GET_NivelesPorAgrupacion(101).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Descripcion"))))
        Finally
            frmA.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InformeDeTarifas_MuestraLasTarifasDelCliente()
        Dim ds As DataSet = COMM_GET_ReporteTarifas_PorCliente(10)
        Dim dtTarifas As DataTable = ds.Tables("TARIFAS")
        Assert.True(dtTarifas.Rows.Count > 0)

        Dim rpt As rptTarifaDispositivo = rptTarifaDispositivo.DeTarifas(ds)
        rpt.CreateDocument()
        ' After the document is laid out, the detail cells hold the last tariff row, the device by its name.
        Dim drUltima As DataRow = dtTarifas.Rows(dtTarifas.Rows.Count - 1)
        Dim drDispositivo As DataRow = ds.Tables("DISPOSITIVOS").Select("IDDEV=" & drUltima("IDDEV"))(0)
        Assert.Equal(CStr(drDispositivo("NAME")), rpt.cellDia.Text)
        Assert.Equal(CStr(drUltima("RATE")), rpt.cellkW.Text)
        Assert.Equal(CStr(drUltima("PERIOD")), rpt.cellMediaKWH.Text)
    End Sub

    <Fact>
    Public Sub AcercaDe_MuestraLaVersion()
        mdlGUI.imgLOGO_Report = Nothing
        Dim sVersion As String = Nothing
        AlAbrirse(Of xfrmAcercaDe)(Sub(f)
                                       sVersion = f.lblVersion.Text
                                       f.Close()
                                   End Sub)
        MuestraAcercaDe()
        Assert.Equal("Versión " & clsFileVersion.GET_Info, sVersion)
    End Sub

    <Fact>
    Public Sub Skins_LaGaleriaListaLosSkins_YElegidoSeGuarda()
        fLogin = New xfrLogin
        fMainForm.dtMedidoresYAgrupaciones = New DataTable ' TEMP
        fMainForm.Show()
        Try
            Dim grupo As GalleryItemGroup = fMainForm.skinGalleryBarItem.Gallery.Groups(0)
            Assert.Contains("BClient", grupo.Items.Select(Function(i) i.Caption))

            ' Choosing one raises the item's GalleryItemClick, which frmMain handles.
            Dim item As GalleryItem = grupo.Items.First(Function(i) CStr(i.Tag) = "Black")
            Dim evento = CType(GetType(RibbonGalleryBarItem).GetField("GalleryItemClickEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fMainForm.skinGalleryBarItem), GalleryItemClickEventHandler)
            evento(fMainForm.skinGalleryBarItem, New GalleryItemClickEventArgs(item, fMainForm.skinGalleryBarItem.Gallery))
            Assert.Equal("Black", New clsAppConfig().Load(sFicheroXMLConfig).Skin)
        Finally
            ' Exit, answering Yes to its question.
            AlAbrirse(Of Form)(Sub(f) f.DialogResult = DialogResult.Yes, Function(f) f IsNot fMainForm AndAlso f.Modal)
            fMainForm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Arranque_ErrorDeLaWebAPI_VuelveAMostrarElSplash()
        cAppConfig.WebAPI = "http://127.0.0.1:" & PuertoLibre()
        PROCESO_MAIN = True
        Try
            WebAPI_PedirTOKEN(10, "ADMIN", "ADMIN10")
            Assert.True(Application.OpenForms.OfType(Of INICIO_Splash).Any(Function(f) f.Visible))
        Finally
            PROCESO_MAIN = False
            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            pServidor.Kill()
            pServidor.WaitForExit(5000)
        Catch ex As Exception
        End Try
        Try
            For Each f As Form In cllFormsAbiertos
                f.Dispose()
            Next
            cllFormsAbiertos = New Collection
            fMainForm.tcpCliente.Close()
            Directory.Delete(sCarpeta, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
