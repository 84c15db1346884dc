Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports DevExpress.XtraEditors
Imports MelveNix

' Jobs O1-O8 and O12-O16 from the program's start, as the plain user of customer 20: export,
' report preview, copy, layouts, chart panel, monitor panels, language, reconnection, exit, the web links and the debug logs.
<Collection("MelveNix")>
Public Class OtrosTests

    ' ---- sample data: active energy (kWh) of a meter on one day, from data/readings.tsv ----
    Private Shared Function Energia(ByVal iDisp As Integer, ByVal dDia As Date) As Double
        Dim sDia As String = dDia.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Return File.ReadLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "readings.tsv")).
            Select(Function(l) l.Split(ControlChars.Tab)).Where(Function(c) c(0) = iDisp.ToString AndAlso c(1).StartsWith(sDia)).
            Sum(Function(c) Double.Parse(c(2), CultureInfo.InvariantCulture))
    End Function

    ' ---- as a user does ----
    Private Shared Sub Elegir(ByVal sNombre As String)
        Dim dt As DataTable = fMainForm.lstMedidores.DataSource
        fMainForm.lstMedidores.SelectedIndex = dt.Rows.IndexOf(dt.Select("NombreMedicion='" & sNombre & "' AND Separador=False")(0))
    End Sub

    Private Shared Function Ventana(Of T As Form)() As T
        Return fMainForm.MdiChildren.OfType(Of T).Single
    End Function

    ' A chart link of the left panel (Tag = chart key), for the meter chosen.
    Private Shared Sub AbrirEnlace(ByVal sTag As String)
        fMainForm.scrMED_Mediciones.Controls.OfType(Of HyperLinkEdit).First(Function(h) CStr(h.Tag) = sTag).PerformOpenLink()
    End Sub

    ' The next modal dialog (message box, input box, preview...) gets accion; its caption is added to lista.
    Private Shared Sub AlPreguntar(ByVal accion As Action(Of Form), Optional ByVal lista As List(Of String) = Nothing)
        AlAbrirse(Of Form)(Sub(f)
                               If lista IsNot Nothing Then lista.Add(f.Text)
                               accion(f)
                           End Sub, Function(f) f.Modal AndAlso f IsNot fMainForm)
    End Sub

    Private Shared Sub Responder(ByVal r As DialogResult, Optional ByVal lista As List(Of String) = Nothing)
        AlPreguntar(Sub(f) f.DialogResult = r, lista)
    End Sub

    ' The input box (InputBox) gets sTexto and OK.
    Private Shared Sub Escribir(ByVal sTexto As String)
        AlPreguntar(Sub(f)
                        f.Controls.OfType(Of TextBox).Single.Text = sTexto
                        f.AcceptButton.PerformClick()
                    End Sub)
    End Sub

    ' Clicks an export button; the save dialog gets sFichero, and the question to open it gets No.
    Private Shared Sub Exportar(ByVal boton As DevExpress.XtraBars.BarButtonItem, ByVal sFichero As String)
        AlPreguntar(Sub(d)
                        d.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFichero
                        Responder(DialogResult.No)
                        d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                    End Sub)
        boton.PerformClick()
    End Sub

    ' The end of a drag by the window's fbMDI handle: the window dropped on destino.
    Private Shared Sub Soltar(ByVal destino As Form, ByVal ventana As Form)
        Dim e As New DragEventArgs(New DataObject(ventana), 0, destino.Left + 300, destino.Top + 200, DragDropEffects.Move, DragDropEffects.Move)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(destino, {e})
    End Sub

    Private Shared Function Disposiciones(ByVal s As Sesion) As DataSet
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(s.Carpeta, "Disposiciones.xml"))
        Return ds
    End Function

    ' ---- O1 ----

    <Fact>
    Public Sub O1_ExportarLaVentanaActiva_ACadaFormato()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            Dim dt As DataTable = Ventana(Of sxfrConsumosMensuales).ObtenerDatatableDeDatos
            ' Activating the window enables the exports: customer 20 has the EXCEL module.
            Assert.True(fMainForm.bbiExportarAExcel.Enabled AndAlso fMainForm.bbiExportarATXT.Enabled AndAlso fMainForm.bbiExportarAPDF.Enabled)

            Assert.NotEmpty(dt.Rows)
            Dim formatos As New Dictionary(Of DevExpress.XtraBars.BarButtonItem, String) From {
                {fMainForm.bbiExportarAExcel, "xls"}, {fMainForm.bbiExportarAPDF, "pdf"}, {fMainForm.bbiExportarAWord, "doc"},
                {fMainForm.bbiExportarAHTML, "html"}, {fMainForm.bbiExportarATXT, "txt"}}
            For Each par In formatos
                Dim sFichero As String = Path.Combine(s.Carpeta, "consumos." & par.Value)
                Exportar(par.Key, sFichero)
                Dim sTexto As String = File.ReadAllText(sFichero)
                ' Every row of the window: its day, then that day's energy (data/readings.tsv), in the format's own markup.
                For Each r As DataRow In dt.Rows
                    Dim sEnergia As String = Math.Round(Energia(5, CDate(r("FH"))), 2).ToString(CultureInfo.InvariantCulture)
                    Assert.Matches(Regex.Escape(CDate(r("FH")).ToString("yyyy/MM/dd")) & "[^0-9]+" & Regex.Escape(sEnergia) & "[^0-9]", sTexto)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub O1_Exportar_SoloConElModuloYDeVentanasConDatosExportables()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            ' The live cost window (its designer Name is the active power one's) exports its readings.
            AbrirEnlace("GI")
            Dim frmGI As sxfrGastoInstantaneo_Linea = Ventana(Of sxfrGastoInstantaneo_Linea)()
            Assert.True(Esperar(Function() CType(frmGI.ObtenerDatatableDeDatos, DataTable).Rows.Count > 0, 8000))
            Dim sFichero As String = Path.Combine(s.Carpeta, "gi.txt")
            Exportar(fMainForm.bbiExportarATXT, sFichero)
            Dim sLineas() As String = File.ReadAllLines(sFichero)
            Assert.StartsWith(Global.MelveNix.My.Resources.UserMessages.EXPORT_COLUMN_FechaHora & vbTab & Global.MelveNix.My.Resources.UserMessages.EXPORT_COLUMN_GastoInstantaneoPorHora, sLineas(0))
            Assert.True(sLineas.Length > 1)

            ' A window the export does not list: a warning, and no file dialog.
            fMainForm.bbiConsumoEntreFechas.PerformClick()
            Dim avisos As New List(Of String)
            Responder(DialogResult.OK, avisos)
            fMainForm.bbiExportarAExcel.PerformClick()
            Assert.Equal({MSG_Caption}, avisos)

            ' Without the EXCEL module, activating a window leaves every export disabled.
            MODULOS_PARA_EL_CLIENTE.Clear()
            frmGI.Activate()
            Assert.False(fMainForm.bbiExportarAExcel.Enabled OrElse fMainForm.bbiExportarATXT.Enabled OrElse fMainForm.bbiExportarAHTML.Enabled)
        End Using
    End Sub

    ' ---- O2 ----

    <Fact>
    Public Sub O2_VistaPreviaDeLasAlertas()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiAlertas.PerformClick()
            Dim frmA As sxfrAlertas = Ventana(Of sxfrAlertas)()
            frmA.dteDesde.DateTime = New Date(2026, 11, 1)
            frmA.dteHasta.DateTime = New Date(2026, 12, 31)
            Dim dt As DataTable = frmA.grdAlertas.DataSource
            Assert.True(dt.Rows.Count > 0)

            Dim iPaginas As Integer = 0
            AlPreguntar(Sub(f)
                            iPaginas = f.Controls.OfType(Of FlowLayoutPanel).Single.Controls.Count
                            f.Close()
                        End Sub)
            frmA.btnVistaPrevia.PerformClick()
            Assert.True(iPaginas > 0)
            ' The report's heading: the group, and each alert's kind (customer 20's alert is an excess one).
            Assert.Equal("Tienda Centro", frmA.Agrupacion)
            Assert.All(dt.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(Global.MelveNix.My.Resources.UserMessages.DATA_ALERTAS_Superior, r("Tipo")))
        End Using
    End Sub

    ' ---- O3 ----

    <Fact>
    Public Sub O3_CopiarLaVentana_ImagenConSuTitulo()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            AbrirEnlace("GI")
            Clipboard.Clear()
            fMainForm.bbiEspTrabajo_Copiar.PerformClick()
            ' (Mono's clipboard holds the image but does not hand it back in the same process.)
            Assert.True(Clipboard.ContainsImage)
            Assert.False(File.Exists(sPathLOG_DEBUG_ERROR) AndAlso File.ReadAllText(sPathLOG_DEBUG_ERROR).Contains("CopiarImagenDeVentanaActiva"))

            ' A window without a chart to copy: a warning, and the clipboard is left alone.
            fMainForm.bbiConsumosMensual.PerformClick()
            Clipboard.Clear()
            Dim avisos As New List(Of String)
            Responder(DialogResult.OK, avisos)
            fMainForm.bbiEspTrabajo_Copiar.PerformClick()
            Assert.Equal({MSG_Caption}, avisos)
            Assert.False(Clipboard.ContainsImage)
        End Using
    End Sub

    ' ---- O4, O5, O6 ----

    <Fact>
    Public Sub O4_GuardarLaDisposicion()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            AbrirEnlace("GI")
            Escribir("Tienda")
            fMainForm.bbiOrgVentana_Guardar.PerformClick()

            Dim ds As DataSet = Disposiciones(s)
            Dim drVista As DataRow = ds.Tables("Disposiciones").Select("Titulo='Tienda'").Single
            Assert.Equal("1", drVista("IDDisposicion"))
            Assert.Equal("1", drVista("LastView"))
            Assert.Equal({"CONSMES", "GI"}, ds.Tables("Ventanas").Select("IDDisposicion=1").Select(Function(r) CStr(r("Grafico"))).OrderBy(Function(x) x).ToArray)
            ' The selector offers it and shows it.
            Assert.Equal("1", fMainForm.beiDisposiciones.EditValue)
            Assert.Contains("Tienda", CType(fMainForm.RepositoryVistas.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Titulo"))))

            ' The same name again asks to replace it; No keeps one row and says it was not saved.
            Dim avisos As New List(Of String)
            fMainForm.beiDisposiciones.EditValue = "0"
            Escribir("Tienda")
            Responder(DialogResult.No, avisos)
            Responder(DialogResult.OK, avisos)
            fMainForm.bbiOrgVentana_Guardar.PerformClick()
            Assert.Equal(2, avisos.Count)
            Assert.Single(Disposiciones(s).Tables("Disposiciones").Select("Titulo='Tienda'"))
        End Using
    End Sub

    <Fact>
    Public Sub O5_CargarLaDisposicion_AlArrancarYConSuBoton()
        Dim ds As DataSet
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            AbrirEnlace("GI")
            Ventana(Of sxfrConsumosMensuales).Location = New Drawing.Point(40, 30)
            Ventana(Of sxfrGastoInstantaneo_Linea).Location = New Drawing.Point(300, 120)
            Escribir("Tienda")
            fMainForm.bbiOrgVentana_Guardar.PerformClick()
            ds = Disposiciones(s)
        End Using
        ' The main window's size saved with it (panel 0).
        Dim drPrincipal As DataRow = ds.Tables("Paneles").Select("IDDisposicion=1 AND PanelNumber=0").Single()
        drPrincipal("Width") = "1100"
        drPrincipal("Height") = "800"

        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            ds.WriteXml(Path.Combine(s.Carpeta, "Disposiciones.xml"))
            s.Arrancar()
            ' The last layout saved comes back at start, each window at its place, the PUE box above the chart links.
            Assert.Equal("1", fMainForm.beiDisposiciones.EditValue)
            Assert.Equal(2, fMainForm.MdiChildren.Length)
            Assert.Contains("Tienda Centro", Ventana(Of sxfrConsumosMensuales).Text)
            Assert.Equal(New Drawing.Point(40, 30), Ventana(Of sxfrConsumosMensuales).Location)
            Assert.Equal(New Drawing.Point(300, 120), Ventana(Of sxfrGastoInstantaneo_Linea).Location)
            Assert.Equal(New Drawing.Size(1100, 800), fMainForm.Size)
            Assert.True(fMainForm.grpPUE_DCIE.Visible)

            ' Closed, and loaded again with the selector's load button.
            fMainForm.bbiCerrarVista.PerformClick()
            Assert.Empty(fMainForm.MdiChildren)
            fMainForm.beiDisposiciones.EditValue = "1"
            Dim editor As LookUpEdit = Editores(Of LookUpEdit)(fMainForm.RibbonControl).Single(Function(l) l.Properties Is fMainForm.RepositoryVistas)
            editor.PerformClick(fMainForm.RepositoryVistas.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).Single(Function(b) CStr(b.Tag) = "CARGAR"))
            Assert.Equal(2, fMainForm.MdiChildren.Length)

            ' Layout 0 (not saved) cannot be loaded.
            Dim avisos As New List(Of String)
            fMainForm.beiDisposiciones.EditValue = "0"
            Responder(DialogResult.OK, avisos)
            editor.PerformClick(fMainForm.RepositoryVistas.Buttons.Cast(Of DevExpress.XtraEditors.Controls.EditorButton).Single(Function(b) CStr(b.Tag) = "CARGAR"))
            Assert.Equal({MSG_Caption}, avisos)
        End Using
    End Sub

    Private Shared Iterator Function Editores(Of T As Control)(ByVal c As Control) As IEnumerable(Of T)
        For Each h As Control In c.Controls
            If TypeOf h Is T Then Yield CType(h, T)
            For Each x As T In Editores(Of T)(h)
                Yield x
            Next
        Next
    End Function

    <Fact>
    Public Sub O6_EliminarLaDisposicion_YCerrarLasVentanas()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            fMainForm.bbiConsumosMensual.PerformClick()
            Escribir("Tienda")
            fMainForm.bbiOrgVentana_Guardar.PerformClick()

            Responder(DialogResult.Yes)
            fMainForm.bbiOrgVentana_Eliminar.PerformClick()
            Dim ds As DataSet = Disposiciones(s)
            Assert.Empty(ds.Tables("Disposiciones").Select("Titulo='Tienda'"))
            Assert.True(ds.Tables("Ventanas") Is Nothing OrElse ds.Tables("Ventanas").Rows.Count = 0)
            Assert.Equal("0", fMainForm.beiDisposiciones.EditValue)
            ' Layout 0 cannot be deleted.
            Dim avisos As New List(Of String)
            Responder(DialogResult.OK, avisos)
            fMainForm.bbiOrgVentana_Eliminar.PerformClick()
            Assert.Equal({MSG_Caption}, avisos)

            ' Close all: every window, and no layout is reopened at the next start.
            fMainForm.bbiCerrarVista.PerformClick()
            Assert.Empty(fMainForm.MdiChildren)
            Assert.Equal(0, cllFormsAbiertos.Count + cllFormsAbiertos_OtrosNoVinculados.Count)
            Assert.Empty(Disposiciones(s).Tables("Disposiciones").Select("LastView=1 AND IDDisposicion<>0"))
        End Using
    End Sub

    ' ---- O7, O8 ----

    <Fact>
    Public Sub O7_MostrarYOcultarElSelectorDeGraficos()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Dim mdi As MdiClient = fMainForm.Controls.OfType(Of MdiClient).Single
            Assert.True(fMainForm.grpAdministracion.Visible)
            fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.PerformClick()
            Assert.False(fMainForm.grpAdministracion.Visible)
            Assert.Equal(Global.MelveNix.My.Resources.GUI.ITEMCAPTION_SelectorDeGraficos_Mostrar, fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.Caption)
            Assert.Equal(fMainForm.spcSplitter.Right, mdi.Left)
            ' A double click on the splitter shows it again.
            GetType(Control).GetMethod("OnMouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fMainForm.spcSplitter, {New MouseEventArgs(MouseButtons.Left, 2, 2, 100, 0)})
            Assert.True(fMainForm.grpAdministracion.Visible)
            Assert.Equal(Global.MelveNix.My.Resources.GUI.ITEMCAPTION_SelectorDeGraficos_Ocultar, fMainForm.bbiOpcionesGenerales_MostrarSelectorGraficos.Caption)
            Assert.True(mdi.Left >= fMainForm.grpAdministracion.Right)
        End Using
    End Sub

    <Fact>
    Public Sub O8_PanelDeMonitor_DesdeUnaDisposicion_RecibeLaVentana_YVuelve()
        Dim ds As DataSet
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            Elegir("Tienda Centro")
            AbrirEnlace("GI")
            Escribir("Con panel")
            fMainForm.bbiOrgVentana_Guardar.PerformClick()
            ds = Disposiciones(s)
        End Using
        ' The program hides the panel button's group, so a panel comes from a saved layout that holds one:
        ' panel 1, with the chart in it.
        Dim drPanel As DataRow = ds.Tables("Paneles").Rows.Add(ds.Tables("Paneles").Select("IDDisposicion=1").Single().ItemArray)
        drPanel("PanelNumber") = "1"
        drPanel("PanelName") = "Pared"
        ds.Tables("Ventanas").Select("IDDisposicion=1").Single()("PanelNumber") = "1"

        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            ds.WriteXml(Path.Combine(s.Carpeta, "Disposiciones.xml"))
            s.Arrancar()
            Dim panel As xfrmPanelMonitor = cllPanelesMonitor("1")
            Assert.True(panel.Visible)
            Assert.Equal(CONST_InicioPanel & " Pared", panel.Text)
            Dim frmGI As sxfrGastoInstantaneo_Linea = panel.MdiChildren.OfType(Of sxfrGastoInstantaneo_Linea).Single
            Assert.Equal(1, frmGI.PanelNumber)

            ' Dropped on the main window it is saved there; dropped on the panel again and the panel renamed, there.
            Soltar(fMainForm, frmGI)
            Assert.Same(fMainForm, frmGI.MdiParent)
            Responder(DialogResult.Yes)
            fMainForm.bbiOrgVentana_Guardar.PerformClick()
            Assert.Equal("0", Disposiciones(s).Tables("Ventanas").Select("IDDisposicion=1").Single()("PanelNumber"))
            Soltar(panel, frmGI)
            Assert.Same(panel, frmGI.MdiParent)
            Assert.Equal(1, frmGI.PanelNumber)
            Escribir("Norte")
            panel.bbiEstablecerNombrePanel.PerformClick()
            Assert.Equal(CONST_InicioPanel & " Norte", panel.Text)
            Responder(DialogResult.Yes)
            fMainForm.bbiOrgVentana_Guardar.PerformClick()
            ds = Disposiciones(s)
            Assert.Equal("Norte", ds.Tables("Paneles").Select("IDDisposicion=1 AND PanelNumber=1").Single()("PanelName"))
            Assert.Equal("1", ds.Tables("Ventanas").Select("IDDisposicion=1").Single()("PanelNumber"))

            ' Closing all the windows closes the panels too.
            fMainForm.bbiCerrarVista.PerformClick()
            Assert.True(panel.IsDisposed)
            Assert.Equal(0, cllPanelesMonitor.Count)
        End Using
    End Sub

    ' ---- O12 ----

    <Fact>
    Public Sub O12_IdiomaEnElLogin_TextosYFormatos()
        Dim cCultura As CultureInfo = Thread.CurrentThread.CurrentCulture, cCulturaUI As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            Try
                cAppConfig.Idioma = "es"
                fLogin.Show()
                Assert.Equal("Usuario:", fLogin.lblUsuario.Text)
                fLogin.cmbIdioma.EditValue = "en"
                Assert.Equal("User:", fLogin.lblUsuario.Text)
                Assert.Equal("Cancel", fLogin.btnCancelar.Text)
                Assert.Equal("en", IDIOMA_EN_LOGIN)
                Assert.Equal("1,234.50", String.Format(FMT_FormatString_Numero_2DEC, 1234.5))
                Assert.Equal("12/31/2026", #12/31/2026#.ToString(FMT_FECHA))
                Assert.StartsWith("12/31/2026 ", String.Format(FMT_FormatString_FECHA_Y_HORA, #12/31/2026#))
                fLogin.btnValidar.PerformClick()
                Assert.True(fLogin.OK)

                ' The main window shows its figures in English formats.
                s.Arrancar()
                Elegir("Tienda Centro")
                Assert.Matches("^[0-9]{1,3}(,[0-9]{3})*\.[0-9]{2} ", fMainForm.lblGASTO_ACUMULADO_Mes.Text)
                ' and the messages and captions the code sets.
                Assert.Equal("Connected", fMainForm.bsInformacion.Caption)
                fMainForm.bbiConsumoEntreFechas_Agrupacion.PerformClick()
                Assert.StartsWith("Consumption between dates", Ventana(Of sxfrConsumosEntreFechas)().Text)
                ' L3's titles carry the day with its CO2, and the hours of the track bar.
                AbrirEnlace("G_GCD")
                Dim l3 = Ventana(Of sxfrQH_RES)()
                Assert.True(Esperar(Function() Not l3.tmr1Segundo.Enabled AndAlso l3.dteFecha.Enabled, 8000))
                l3.dteFecha.DateTime = #12/1/2026#
                l3.rtcHoras.EditValue = New DevExpress.XtraEditors.Repository.TrackBarRange(32, 71)
                Assert.Matches("^Tuesday 12/01/2026   -   CO2: [0-9.,]+ kg$", l3.splitFondo.Panel1.Controls.OfType(Of DevExpress.XtraCharts.ChartControl).First.Titles(0).Text)
                Assert.Equal("Consumption hours: 08:00 - 18:00", l3.gvGND.ViewCaption)

                ' The language saved is the one the login offers at the next start; back to Spanish.
                cAppConfig.Idioma = IDIOMA_EN_LOGIN
                fLogin = New xfrLogin
                fLogin.Show()
                Assert.Equal("Password:", fLogin.lblContraseña.Text)
                fLogin.cmbIdioma.EditValue = "es"
                Assert.Equal("Contraseña:", fLogin.lblContraseña.Text)
                Assert.Equal("1.234,50", String.Format(FMT_FormatString_Numero_2DEC, 1234.5))
                fLogin.Close()
            Finally
                Thread.CurrentThread.CurrentCulture = cCultura
                Thread.CurrentThread.CurrentUICulture = cCulturaUI
            End Try
        End Using
    End Sub

    ' ---- O13-O16 ----

    <Fact>
    Public Sub O13_ReiniciarLaComunicacion()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' The watchdog would reconnect by itself; the user does it here.
            fMainForm.tmrConectadoAServer.Enabled = False
            fMainForm.tcpCliente.Close()
            fMainForm.bbiReiniciarComunicación.PerformClick()
            Assert.True(fMainForm.tcpCliente.Connected)
            Assert.Equal(Global.MelveNix.My.Resources.UserMessages.DATA_Conectado, fMainForm.bsInformacion.Caption)
            Assert.True(fMainForm.EXISTE_CONEXION())

            ' No server on the port: disconnected, and said so.
            Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            cAppConfig.Puerto = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            fMainForm.bbiReiniciarComunicación.PerformClick()
            Assert.False(fMainForm.tcpCliente.Connected)
            Assert.Equal(Global.MelveNix.My.Resources.UserMessages.DATA_Desconectado, fMainForm.bsInformacion.Caption)
        End Using
    End Sub

    <Fact>
    Public Sub O15_Salir_PreguntaAntes()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' Answering Yes sends DISCONNECT and ends the process (End), which a test cannot survive; No keeps all.
            Dim avisos As New List(Of String)
            Responder(DialogResult.No, avisos)
            fMainForm.bbtSalir.PerformClick()
            Assert.Equal({MSG_Caption}, avisos)
            Assert.True(fMainForm.Visible)
            Assert.True(fMainForm.tcpCliente.Connected)
        End Using
    End Sub

    <Fact>
    Public Sub O15_Salir_GuardaLaBarraRapida_YElArranqueLaRecupera()
        Dim sXML As String
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' Yes saves the quick toolbar (GuardaQuickToolbar) just before End.
            fMainForm.RibbonControl.Toolbar.ItemLinks.Add(fMainForm.bbiConsumosMensual)
            fMainForm.GuardaQuickToolbar()
            sXML = File.ReadAllText(Path.Combine(s.Carpeta, "QuickToolbar.xml"))
        End Using
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            File.WriteAllText(Path.Combine(s.Carpeta, "QuickToolbar.xml"), sXML)
            s.Arrancar()
            Assert.Equal({"bbiConsumosMensual"}, fMainForm.RibbonControl.Toolbar.ItemLinks.Select(Function(l) l.Item.Name))
        End Using
    End Sub

    <Fact>
    Public Sub O14_EnlacesWeb_LlamanAlNavegador()
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            s.Arrancar()
            ' The distributor's line from the login reply is the link the ribbon shows (customers.tsv LINE2).
            Dim enlace As Control = Editores(Of Control)(fMainForm.RibbonControl).First(Function(c) c.Visible AndAlso c.Text = "http://www.distribuidor.example")
            ' Clicked, it goes to Process.Start(its URL) through the shell. Mono here has no browser (no xdg-open) to hand
            ' the URL to, so the call is seen by the shell's failure, thrown from Process.Start(fileName) in the link's handler.
            Dim ex As Exception = Record.Exception(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(enlace, {EventArgs.Empty}))
            Assert.IsType(Of ComponentModel.Win32Exception)(ex.InnerException)
            Assert.Matches("StartWithShellExecuteEx[^\n]*\n(.*\n)*.*Process\.Start \(System\.String fileName\).*\n.*frmMain\.bsiDISTRIB_Linea1_ItemClick", ex.InnerException.StackTrace)
        End Using
    End Sub

    <Fact>
    Public Sub O16_LogsDeDepuracion()
        Dim iIAM As Integer = TMR_TiempoControlIAM
        Using s As New Sesion(20, "USUARIO", "USUARIO20")
            Try
                File.WriteAllText(sPathLOG_DEBUG, "anterior")
                Crear_LOG()
                Assert.Equal("", File.ReadAllText(sPathLOG_DEBUG))
                Assert.Equal("", File.ReadAllText(sPathLOG_DEBUG_ERROR))

                ' The keep-alive's answer goes to the debug log.
                TMR_TiempoControlIAM = 0
                s.Arrancar()
                Assert.True(Esperar(Function() File.ReadAllText(sPathLOG_DEBUG).Contains("frmMain.CL_IAM [] "), 5000))
                Assert.Matches("^\(" & Regex.Escape(Now.ToString(FMT_FECHA)) & " ", File.ReadAllText(sPathLOG_DEBUG))

                ' A failure goes to the error log, each entry closed by a dashed line.
                Assert.Null(New clsAppConfig().Load(Path.Combine(s.Carpeta, "no_existe.xml")))
                Dim sError As String = File.ReadAllText(sPathLOG_DEBUG_ERROR)
                Assert.Contains("clsAppConfig.Load [1]", sError)
                Assert.Contains("----- -----", sError.Substring(sError.IndexOf("clsAppConfig.Load [1]")))

                ' With the option off nothing is written.
                OPC_LOGDebug = False
                Dim iLargo As Long = New FileInfo(sPathLOG_DEBUG_ERROR).Length
                DBG_Excepcion(True, "OtrosTests", "O16")
                Assert.Equal(iLargo, New FileInfo(sPathLOG_DEBUG_ERROR).Length)
            Finally
                OPC_LOGDebug = True
                TMR_TiempoControlIAM = iIAM
            End Try
        End Using
    End Sub
End Class
