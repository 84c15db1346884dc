Imports System.Reflection
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports MelveNix

' Jobs L1-L10, A5, A15, O9, O11 and the start's splash: their forms and parts, from the program's start against the
' stand-in server (stubs/GceServer).
<Collection("MelveNix")>
Public Class FormulariosTests

    Private Shared Function Textos(ByVal dt As DataTable, ByVal sCampo As String) As String()
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(sCampo))).ToArray
    End Function

    <Fact>
    Public Sub L_VentanaEnVivo_AbreTrasConfirmarseLaVinculacion()
        Using s As New Sesion()
            s.Arrancar()
            ' No device asked for yet in this process (the program keeps them in modules).
            cllPidiendo_Medidores.Clear()
            cllPidiendo_Medidas_Vinculaciones.Clear()
            Dim sKey As String = "10:1;PAC"
            ' The wait for the link has no button: its caller takes any end short of the link for a timeout.
            Dim iBotones As Integer = -1
            AlAbrirse(Of WAIT_InicializandoVinculacion)(Sub(w) iBotones = w.Controls.OfType(Of DevExpress.XtraEditors.SimpleButton).Count)
            Dim frmGrafico As DevExpress.XtraEditors.XtraForm = GRA_PAC(sKey, 1, "Potencia activa", fMainForm)

            Assert.Equal(0, iBotones)
            Assert.True(cllFormsAbiertos.Contains(sKey))
            Assert.False(frmGrafico.IsDisposed)
            Assert.True(CType(cllPidiendo_Medidas_Vinculaciones("1"), clsPidiendoMedidas_Vinculaciones).VinculadoOK)
            Assert.True(cllPidiendo_Medidores.Contains("1"))
            ' The link pushes the device's recent readings on the open channel.
            Assert.True(Esperar(Function() cllPidiendo_Medidas.Contains("1") AndAlso CType(cllPidiendo_Medidas("1"), DataTable).Rows.Count > 0))
        End Using
    End Sub

    <Fact>
    Public Sub A5_Agrupaciones_ListaNivelesYModelos_YGuardaUnNivel()
        Using s As New Sesion()
            s.Arrancar()
            fMainForm.bbtnADMIN_Agrupaciones.PerformClick()
            Dim frmA As frmADMIN_AGRUPACIONES = fMainForm.MdiChildren.OfType(Of frmADMIN_AGRUPACIONES).Single
            frmA.lueAgrupaciones.EditValue = 101
            Assert.Equal({"Reposo", "Produccion", "Punta"}, Textos(frmA.grdNiveles.DataSource, "Descripcion"))
            Assert.Equal({"Laborable", "Fin de semana"}, Textos(frmA.grdModelos.DataSource, "Descripcion"))

            ' Edit the second level in its dialog and accept: saved on the server and listed again.
            frmA.grvNiveles.FocusedRowHandle = 1
            AlAbrirse(Of frmADMIN_NivelParaAgrupacion)(Sub(f)
                                                           f.txtNIV_Descripcion.Text = "Produccion alta"
                                                           f.sbtNIV_Aceptar.PerformClick()
                                                       End Sub)
            frmA.sbtNIV_Editar.PerformClick()
            Assert.Contains("Produccion alta", Textos(frmA.grdNiveles.DataSource, "Descripcion"))
            Assert.Contains("Produccion alta", Textos(COMM_GET_NivelesPorAgrupacion(101), "Descripcion"))

            ' The model editor's hour band: both bars, the start's and the end's, lie where a user reaches them (inside
            ' the band's group), and moving the start moves the band's start.
            Dim lFuera As New List(Of String), iDesde As Integer = -1
            AlAbrirse(Of frmADMIN_Modelo)(Sub(m)
                                              m.xtcTABS.SelectedTabPage = m.tabModelo
                                              Dim grp As Control = m.grpHORA_NuevoRango
                                              Dim barras = m.rtcHoras.Controls(0).Controls.OfType(Of TrackBar).OrderBy(Function(b) b.Top).ToList
                                              For Each b As TrackBar In barras
                                                  Dim r = grp.RectangleToClient(b.RectangleToScreen(b.ClientRectangle))
                                                  If r.Height <= 0 OrElse Not grp.ClientRectangle.Contains(r) Then lFuera.Add(r.ToString)
                                              Next
                                              barras(0).Value = 16
                                              iDesde = m.rtcHoras.Value.Minimum
                                              m.Close()
                                          End Sub)
            frmA.grvModelos.FocusedRowHandle = 0
            frmA.sbtMOD_Editar.PerformClick()
            Assert.Empty(lFuera)
            Assert.Equal(16, iDesde)

            ' A band added for the level Punta takes that level's colour (DC143C) in the chart.
            Dim iColor As Integer = -1
            AlAbrirse(Of frmADMIN_Modelo)(Sub(m)
                                              m.xtcTABS.SelectedTabPage = m.tabModelo
                                              m.cmbHORA_Nivel.EditValue = 3
                                              m.sbtHORA_Añadir.PerformClick()
                                              Dim cll As Collection = GetType(frmADMIN_Modelo).GetField("cllQH", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m)
                                              iColor = CType(cll(New Date(1, 1, 1).AddMinutes(15 * m.rtcHoras.Value.Minimum).ToString("HH:mm")), clsADMIN_QH).ColorBarra.ToArgb And &HFFFFFF
                                              m.Close()
                                          End Sub)
            frmA.sbtMOD_Editar.PerformClick()
            Assert.Equal(&HDC143C, iColor)

            ' Saving Laborable unchanged stores its band as it was (06:00 to the start of its last quarter, 21:45).
            AlAbrirse(Of frmADMIN_Modelo)(Sub(m)
                                              AlAbrirse(Of Form)(Sub(q) q.DialogResult = DialogResult.Yes, Function(q) q.GetType.Name = "MessageBoxForm")
                                              m.sbtGuardar.PerformClick()
                                          End Sub)
            frmA.sbtMOD_Editar.PerformClick()
            Assert.Equal({"06:00-21:45"}, COMM_GET_DatosDeModelo(1).Tables("HORAS").Rows.Cast(Of DataRow).Select(Function(r) CDate(r("HoraDesde")).ToString("HH:mm") & "-" & CDate(r("HoraHasta")).ToString("HH:mm")))

            ' A save the server refuses (the model was removed meanwhile) keeps the editor open, with a warning.
            Dim bAbierto As Boolean = False
            AlAbrirse(Of frmADMIN_Modelo)(Sub(m)
                                              EXEC_Modelo_Eliminar(2)
                                              For Each r As DialogResult In {DialogResult.Yes, DialogResult.OK}
                                                  AlAbrirse(Of Form)(Sub(q) q.DialogResult = r, Function(q) q.GetType.Name = "MessageBoxForm" AndAlso q.DialogResult = DialogResult.None)
                                              Next
                                              m.sbtGuardar.PerformClick()
                                              bAbierto = m.Visible
                                              m.Close()
                                          End Sub)
            frmA.grvModelos.FocusedRowHandle = 1
            frmA.sbtMOD_Editar.PerformClick()
            Assert.True(bAbierto)

            frmA.Close()
        End Using
    End Sub

    <Fact>
    Public Sub A15_InformeDeTarifas_MuestraLasTarifasDelCliente()
        Using s As New Sesion()
            s.Arrancar()
            Dim ds As DataSet = COMM_GET_ReporteTarifas_PorCliente(10)
            Dim dtTarifas As DataTable = ds.Tables("TARIFAS")
            Assert.True(dtTarifas.Rows.Count > 0)

            Dim rpt As rptTarifaDispositivo = rptTarifaDispositivo.DeTarifas(ds)
            rpt.CreateDocument()
            ' Once laid out, the detail cells hold the last tariff row, the device by its name.
            Dim drUltima As DataRow = dtTarifas.Rows(dtTarifas.Rows.Count - 1)
            Dim drDispositivo As DataRow = ds.Tables("DISPOSITIVOS").Select("IDDEV=" & drUltima("IDDEV"))(0)
            Assert.Equal(CStr(drDispositivo("NAME")), rpt.cellDia.Text)
            Assert.Equal(CStr(drUltima("RATE")), rpt.cellkW.Text)
            Assert.Equal(CStr(drUltima("PERIOD")), rpt.cellMediaKWH.Text)
        End Using
    End Sub

    <Fact>
    Public Sub O9_AcercaDe_MuestraLaVersion()
        Using s As New Sesion()
            s.Arrancar()
            ' Customer 10 has a branding: the distributor's lines and its report logo.
            Dim sLineas As String() = Nothing
            AlAbrirse(Of Form)(Sub(f)
                                   Dim b = TryCast(f, xfrmAcercaDe_Branding)
                                   sLineas = If(b Is Nothing, {f.Name}, {b.lblLinea1.Text, b.hypLinea2.Text, b.lblLinea3.Text, If(b.pctLogo.Image Is Nothing, "", "LOGO")})
                                   f.Close()
                               End Sub, Function(f) TypeOf f Is xfrmAcercaDe_Branding OrElse TypeOf f Is xfrmAcercaDe)
            fMainForm.bbtAcercaDe.PerformClick()
            Assert.Equal({"Distribuciones Ejemplo", "http://www.distribuidor.example", "900 000 000", "LOGO"}, sLineas)
            mdlGUI.imgLOGO_Report = Nothing
            Dim sVersion As String = Nothing
            AlAbrirse(Of xfrmAcercaDe)(Sub(f)
                                           sVersion = f.lblVersion.Text
                                           f.Close()
                                       End Sub)
            fMainForm.bbtAcercaDe.PerformClick()
            Assert.Equal("Versión " & clsFileVersion.GET_Info, sVersion)
        End Using
    End Sub

    <Fact>
    Public Sub O11_Skins_LaGaleriaListaLosSkins_YElegidoSeGuarda()
        Using s As New Sesion()
            s.Arrancar()
            Dim grupo As GalleryItemGroup = fMainForm.skinGalleryBarItem.Gallery.Groups(0)
            Assert.Contains("BClient", grupo.Items.Select(Function(i) i.Caption))

            ' Choosing one raises the gallery's GalleryItemClick, which frmMain handles.
            Dim item As GalleryItem = grupo.Items.First(Function(i) CStr(i.Tag) = "Black")
            Dim evento = CType(GetType(RibbonGalleryBarItem).GetField("GalleryItemClickEvent", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(fMainForm.skinGalleryBarItem), GalleryItemClickEventHandler)
            evento(fMainForm.skinGalleryBarItem, New GalleryItemClickEventArgs(item, fMainForm.skinGalleryBarItem.Gallery))
            Assert.Equal("Black", New clsAppConfig().Load(sFicheroXMLConfig).Skin)
        End Using
    End Sub

    <Fact>
    Public Sub Arranque_ErrorDeLaWebAPI_VuelveAMostrarElSplash()
        Using s As New Sesion()
            s.Arrancar()
            ' A port nobody listens on: the request fails before any HTTP answer.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            cAppConfig.WebAPI = "http://127.0.0.1:" & CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            PROCESO_MAIN = True
            Try
                WebAPI_PedirTOKEN(10, "ADMIN", "ADMIN10")
                Assert.True(Application.OpenForms.OfType(Of INICIO_Splash).Any(Function(f) f.Visible))
            Finally
                PROCESO_MAIN = False
                DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)
            End Try
        End Using
    End Sub
End Class
