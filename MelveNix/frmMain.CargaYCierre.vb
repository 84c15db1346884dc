' Runs the main ribbon MDI window's startup, its shutdown and its link to the server. On load it
' prepares the export folder, applies and saves the skin, shows branding, starts communication
' through MAIN_ReiniciaComunicacion, loads the quick toolbar, starts the IAM timer and records the
' starting position of each MDI child. MAIN_IniciaComunicacion fills the shared currency
' collection, the zones table, the active modules and the client lookup; the client lookup comes
' from dtAgrupacionesAutorizadas through MAIN_Sub_RecargaClientesYAgrupaciones, which also fills
' cllAgrupacionesPorCliente. Closing asks for confirmation, then disconnects, saves the toolbar
' and ends the program. The TCP events add received segments to COMM_Parte_Recibida and switch the
' status bar to disconnected on socket errors.
#Region " IMPORTS "

Imports System.Threading

Imports DevExpress.LookAndFeel
Imports DevExpress.Skins
Imports DevExpress.UserSkins
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository


#End Region

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region " CONTROLES "

#End Region

#Region " VARIABLES NIVEL MODULO "

#End Region

#Region " PROPIEDADES FORMULARIO "

#End Region

#Region " METODOS - VISUALES "

    ''' <summary>
    ''' Inicializar las galerias de Skins Visuales
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub InitSkinsGallery()
        ' InitSkinGallery fills the ribbon gallery with the skins. The loop below looks only at
        ' the first group and relabels two entries, which it finds by their Hint text.
        SkinHelper.InitSkinGallery(skinGalleryBarItem, True)

        Dim gallery As DevExpress.XtraBars.Ribbon.Gallery.InRibbonGallery = skinGalleryBarItem.Gallery

        Dim ii As Integer
        For ii = 0 To gallery.Groups(0).Items.Count - 1
            Dim i As DevExpress.XtraBars.Ribbon.GalleryItem = gallery.Groups(0).Items(ii)

            If i.Hint = "DevExpress Style" Then
                i.Caption = "BClient"
            ElseIf i.Hint = "The Asphalt World" Then
                i.Caption = "BClient Black"
                ' Only this entry also gets a new Hint. A second pass would no longer find it
                ' under "The Asphalt World", while the first entry keeps its Hint and simply gets
                ' the same caption again.
                i.Hint = i.Caption
            End If

            ' This drops only the loop's local reference; the item stays in the gallery.
            i = Nothing
        Next

    End Sub

#End Region

#Region " METODOS - GENERALES "

#End Region

#Region " EVENTOS DE BARRA MDI "

    Private Sub frmMain_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The handler returns at once, so activating the window runs nothing.
        Return
    End Sub

#End Region

#Region " CARGA FORMULARIO MAIN "

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The form stays hidden during loading and is maximised only near the end, just before the
        ' splash screen closes.
        Me.Hide()

        Me.Icon = My.Resources.BCLIENT

        'Carga Config General.
        '---------------------

        'Establece SKIN Actual.
        '----------------------

        Dim bConectado As Boolean

        Dim sRUTAEXPORT As String = cAppConfig.RutaCierres
        ' An empty or blank RutaCierres falls back to an EXPORT folder beside the executable, for
        ' example C:\App\EXPORT when the startup path is C:\App.
        If sRUTAEXPORT Is Nothing OrElse sRUTAEXPORT.Trim = "" Then sRUTAEXPORT = Application.StartupPath & "\EXPORT"

        ' The folder is created when it is missing, so later exports find it in place.
        If My.Computer.FileSystem.DirectoryExists(sRUTAEXPORT) = False Then
            My.Computer.FileSystem.CreateDirectory(sRUTAEXPORT)
        End If

        Dim sSkin As String = cAppConfig.Skin

        ' The skin is written back unchanged, so the configuration file at sFicheroXMLConfig is
        ' saved again on every start.
        cAppConfig.Skin = sSkin
        cAppConfig.Save(sFicheroXMLConfig, cAppConfig)

        ' The skin is applied to the default look and feel before form and MDI skins are enabled
        ' and the gallery is built; SKIN_ACTUAL keeps its name for the rest of the program.
        UserLookAndFeel.Default.SetSkinStyle(sSkin)
        SKIN_ACTUAL = sSkin

        SkinManager.EnableFormSkins()
        LookAndFeelHelper.ForceDefaultLookAndFeelChanged()
        SkinManager.EnableMdiFormSkins()
        InitSkinsGallery()

        ' The administrator group is only ever made visible here, never hidden, so for other users
        ' it keeps its initial visibility.
        If LOGIN_EsAdmin = True Then
            Me.rpgAdministrador.Visible = True
        End If

        Call BRANDING_ObtenerLogos()

        'Branding
        '========
        If LOGIN_DISTR_Linea1 <> "" Then
            bsiDISTRIB_Caption.Visibility = BarItemVisibility.Always
            bsiDISTRIB_Caption.Caption = LOGIN_DISTR_Linea1
        End If

        If LOGIN_DISTR_Linea2 <> "" Then
            bsiDISTRIB_Linea1.Visibility = BarItemVisibility.Always
            bsiDISTRIB_Linea1.Caption = LOGIN_DISTR_Linea2
        End If

        If LOGIN_DISTR_Linea3 <> "" Then
            bsiDISTRIB_Linea2.Visibility = BarItemVisibility.Always
            bsiDISTRIB_Linea2.Caption = LOGIN_DISTR_Linea3
        End If

        ' The mini logo is hidden first, so it appears only when a small logo exists and
        ' LOGIN_BrandingUnico is False.
        beiLOGOMini.Visibility = BarItemVisibility.Never

        ' Without a small branding logo only the default beiLOGO shows; with one, the branding
        ' logo takes its place.
        If imgLOGO_Small Is Nothing Then
            beiLOGOMini.Visibility = BarItemVisibility.Never
            beiLogoBranding.Visibility = BarItemVisibility.Never

            beiLOGO.Visibility = BarItemVisibility.Always
        Else
            If LOGIN_BrandingUnico = False Then
                beiLOGOMini.EditValue = pctLOGOMini.Image
                beiLOGOMini.Visibility = BarItemVisibility.Always
            End If
            beiLogoBranding.EditValue = imgLOGO_Small
            beiLogoBranding.Visibility = BarItemVisibility.Always
            beiLOGO.Visibility = BarItemVisibility.Never
        End If

        XML_ActualizaYCargaDisposicionVentanas()


        RibbonControl.SelectedPage = Me.rpgEspacioTrabajo

        Call PonImagenDeLogotipo(sSkin)
        Me.Text = sBRANDING_AppName

        ' The status caption joins fixed text, the long application name and the version text from
        ' clsFileVersion.GET_Info.
        Me.bsiAplicacion.Caption = "© 2011 Melvoza   -   " & sBRANDING_AppName_Large & " " & clsFileVersion.GET_Info.ToString

        ' The list returns IDAgrupacion as its value and shows NombreMedicion, so any data source
        ' bound to it later needs both columns.
        lstMedidores.ValueMember = "IDAgrupacion"
        lstMedidores.DisplayMember = "NombreMedicion"

        'A. PROCESO DE INICIO.
        '---------------------------------

        bConectado = MAIN_ReiniciaComunicacion()

        'Cargamos el quick toolbar
        '=========================
        sQuickXML = sRutaApp & "QuickToolbar.xml"
        ' CargaQuickToolbar runs after sQuickXML is set. The path is a plain concatenation, so
        ' sRutaApp must already end with a separator.
        Call CargaQuickToolbar()

        ' The timer interval is in milliseconds and the next due time is in seconds. For example,
        ' TMR_TiempoControlIAM = 30 gives 30000 ms and a due time of now plus 30 s.
        iIAM_ESPERA_TMR = (TMR_TiempoControlIAM * 1000)
        dIAM_PROXIMO = Now.AddSeconds(TMR_TiempoControlIAM)
        tmrIAM.Enabled = True

        Me.SendToBack()
        Me.WindowState = FormWindowState.Maximized

        ' The splash screen closes only after the form is maximised and sent back.
        Call DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm(False)

        ' Starting positions are recorded only when the connection succeeded, so after a failed
        ' start cllPosicionVentanasMDI keeps its previous value.
        If bConectado Then
            ' The last view is loaded by frmMain_Shown, once the window is visible, as a load during the session.
            bPintadoPorPrimeraVez = True

            'Graba la posicion inicial de las ventanas
            '-----------------------------------------
            Dim oPosVti As clsPosicionVentanasMDI
            ' Because oChild is an Object, Key, Left and Top are bound at run time. Every MDI
            ' child must expose these members, or the access raises an error.
            Dim oChild As Object

            ' A new collection replaces any positions recorded earlier.
            cllPosicionVentanasMDI = New Collection

            For Each oChild In Me.MdiChildren

                oPosVti = New clsPosicionVentanasMDI

                oPosVti.KEY = oChild.Key
                oPosVti.Left = oChild.Left
                oPosVti.Top = oChild.Top

                ' Collection.Add with a key that is already present raises an error, so each
                ' child's Key must be unique.
                cllPosicionVentanasMDI.Add(oPosVti, oPosVti.KEY)

            Next

        End If

        ' PROCESO_MAIN is cleared only after every startup step has run.
        PROCESO_MAIN = False

    End Sub

#End Region

#Region " SOPORTE DRAG&DROP "

    Private Sub frmMain_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop

        ' This first result is discarded, because the loop below assigns myForm again for each
        ' format.
        Dim myForm As XtraForm = DirectCast(e.Data.GetData(GetType(XtraForm)), XtraForm)

        ' Every format the drag data offers is tried. A format whose data is not an XtraForm
        ' throws in DirectCast, is caught, and the loop moves on; a form found under several
        ' formats is placed once for each.
        For Each oFormat As String In e.Data.GetFormats


            Try
                myForm = DirectCast(e.Data.GetData(oFormat), XtraForm)

                If Not myForm Is Nothing Then
                    Dim myLocation As Point

                    Const iOFFSET As Integer = 80

                    Dim iBordeAncho As Integer = 32

                    ' This converts the drop point into a client position. For example, e.X = 700,
                    ' Me.Left = 0 and a form 400 wide give 700 - (0 + 320) = 380; with a 4-pixel
                    ' frame border and spcSplitter.Left = 200, the next step gives 380 - 218 =
                    ' 162.
                    Dim iPosX As Integer = e.X - (Me.Left + (myForm.Width - iOFFSET))
                    Dim iPosY As Integer = e.Y - (Me.Top + iBordeAncho)

                    Dim iBordeMainView As Integer = 14

                    Dim iSystemBorderAlto As Integer = SystemInformation.FrameBorderSize.Height
                    Dim iSystemBorderAncho As Integer = SystemInformation.FrameBorderSize.Width

                    iPosX = iPosX - (iSystemBorderAncho + iBordeMainView + Me.spcSplitter.Left)
                    ' Vertically, e.Y = 500 with Me.Top = 0 gives 468. With a 4-pixel border and a
                    ' caption height of 23, subtracting 4 + 23 + 120 + 14 = 161 leaves 307.
                    iPosY = iPosY - (iSystemBorderAlto + SystemInformation.CaptionHeight + 120 + iBordeMainView)


                    ' Negative results are clamped to 0, so a form dropped near the edge starts at
                    ' the top-left of the MDI area instead of outside it.
                    If iPosX < 0 Then iPosX = 0
                    If iPosY < 0 Then iPosY = 0

                    myLocation = New Point(iPosX, iPosY)


                    ' PanelNumber is set through late binding, so the dropped form must expose
                    ' that member; an error here is caught by the surrounding Try.
                    CObj(myForm).PanelNumber = 0
                    myForm.MdiParent = Me
                    myForm.Location = myLocation
                    myForm.Activate()

                    ' The parent and location are assigned again after Activate, repeating the
                    ' placement made above.
                    myForm.MdiParent = Me
                    myForm.Location = myLocation
                End If
            Catch ex As Exception


            End Try

        Next

    End Sub

#End Region

#Region " EVENTO CERRAR "

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Dim sMensaje As String

        ' Detail forms are hidden while the question is shown and made visible again if the user
        ' does not confirm.
        For Each oVis As XtraForm In cllFormsAbiertos_OtrosNoVinculados
            If oVis.Name = "sxfrDetallesDeAgrupacion" Then
                oVis.Visible = False
            End If

        Next

        sMensaje = My.Resources.UserMessages.MSG_QUESTION_EXIT

        Beep()

        ' The default button is No, so pressing Enter keeps the application open.
        If XtraMessageBox.Show(mdlGeneral.fMainForm, sMensaje, MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            e.Cancel = True
            For Each oVis As XtraForm In cllFormsAbiertos_OtrosNoVinculados
                If oVis.Name = "sxfrDetallesDeAgrupacion" Then
                    oVis.Visible = True
                End If
            Next

        Else

            ' Errors during disconnection are swallowed so that the toolbar is still saved and End
            ' is still reached; End stops the whole program.
            Try

                ' The flag is raised before disconnecting, so code running during the
                ' disconnection can tell the application is closing.
                bCerrandoAplicacion = True

                COMM_Desconexion()
                Me.tcpCliente.Close()

                'Graba la posicion del quick toolbar
                '===================================
                Call GuardaQuickToolbar()

            Catch ex As Exception

            End Try

            End

        End If

    End Sub

#End Region

#Region " INICIO PROCESO GENERAL QUE GENERA LOS CLIENTES "

    Public Function MAIN_IniciaComunicacion() As Boolean

        Dim bConectado As Boolean = False

        ' The client lookup is cleared first, so a failed connection leaves it empty.
        Me.lueClientes.Properties.DataSource = Nothing

        ' dtZonas is reset to an empty table with three columns. It is replaced by GET_ZONAS only
        ' when the connection succeeds, so after a failure readers find zero rows.
        dtZonas = New DataTable
        Dim dc As system.data.DataColumn

        dc = New System.Data.DataColumn("IDZona", GetType(System.String))
        dtZonas.Columns.Add(dc)

        dc = New DataColumn("Nombre", GetType(System.String))
        dtZonas.Columns.Add(dc)

        dc = New DataColumn("Descripcion", GetType(System.String))
        dtZonas.Columns.Add(dc)

        ' Every other step depends on GET_Dev_and_Groups; its result becomes the function's return
        ' value.
        If GET_Dev_and_Groups() Then
            bConectado = True

            Dim dtDivisas As DataTable = Nothing
            ' An error from GET_DIVISAS is ignored and leaves dtDivisas as Nothing, which triggers
            ' the built-in table below.
            Try
                dtDivisas = GET_DIVISAS()
            Catch ex As Exception
            End Try

            ' A returned table with fewer than three columns is treated as missing.
            If Not dtDivisas Is Nothing AndAlso dtDivisas.Columns.Count < 3 Then
                dtDivisas = Nothing
            End If

            ' The built-in table holds three currencies with IDs 1 to 3 and has the five columns
            ' the loop below reads.
            If dtDivisas Is Nothing Then

                Dim dcDivisa As DataColumn
                Dim drDivisa As DataRow

                dtDivisas = New DataTable("")

                dcDivisa = New DataColumn("ID", GetType(Integer))
                dtDivisas.Columns.Add(dcDivisa)

                dcDivisa = New DataColumn("NAME", GetType(String))
                dtDivisas.Columns.Add(dcDivisa)

                dcDivisa = New DataColumn("SYMBOL", GetType(String))
                dtDivisas.Columns.Add(dcDivisa)

                dcDivisa = New DataColumn("FORMAT", GetType(String))
                dtDivisas.Columns.Add(dcDivisa)

                dcDivisa = New DataColumn("FORMAT_SIMBOL", GetType(String))
                dtDivisas.Columns.Add(dcDivisa)

                drDivisa = dtDivisas.NewRow
                drDivisa("ID") = 1
                drDivisa("NAME") = "Euro"
                drDivisa("SYMBOL") = "€"
                drDivisa("FORMAT") = "#,##0.00"
                drDivisa("FORMAT_SIMBOL") = "#,##0.00 €"
                dtDivisas.Rows.Add(drDivisa)

                drDivisa = dtDivisas.NewRow
                drDivisa("ID") = 2
                drDivisa("NAME") = "Dollar"
                drDivisa("SYMBOL") = "$"
                drDivisa("FORMAT") = "#,##0.00"
                drDivisa("FORMAT_SIMBOL") = "$ #,##0.00"
                dtDivisas.Rows.Add(drDivisa)

                drDivisa = dtDivisas.NewRow
                drDivisa("ID") = 3
                drDivisa("NAME") = "Peso"
                drDivisa("SYMBOL") = "$"
                drDivisa("FORMAT") = "#,##0.00"
                drDivisa("FORMAT_SIMBOL") = "$ #,##0.00"
                dtDivisas.Rows.Add(drDivisa)

            End If

            Dim fDivisa As clsDivisa
            ' cllDivisas is rebuilt on every call and keyed by the ID as text, for example "1". A
            ' repeated ID would make Add raise an error.
            cllDivisas = New Collection

            For Each drRow As DataRow In dtDivisas.Rows
                fDivisa = New clsDivisa
                fDivisa.IDDivisa = drRow("ID")
                fDivisa.Nombre = drRow("NAME")
                fDivisa.Simbolo = drRow("SYMBOL")
                fDivisa.Formato = drRow("FORMAT")
                fDivisa.FormatoYSimbolo = drRow("FORMAT_SIMBOL")

                cllDivisas.Add(fDivisa, fDivisa.IDDivisa.ToString)
            Next

            dtZonas = GET_ZONAS()

            'CAMBIO PARA MULTICLIENTE 
            '-------------------------------------------------------------------
            Dim dtModulosActivos As DataTable = COMM_GET_PideModulosPorIDCliente(LOGIN_IDCust)

            ' Module rows are copied into MODULOS_PARA_EL_CLIENTE without clearing it first, so
            ' calling this again appends the same modules a second time.
            If Not dtModulosActivos Is Nothing Then
                For Each drDatos As DataRow In dtModulosActivos.Rows
                    MODULOS_PARA_EL_CLIENTE.ImportRow(drDatos)

                Next
            End If

            Dim dtClientes As DataTable = MAIN_Sub_RecargaClientesYAgrupaciones()

            If Not dtClientes Is Nothing Then
                If dtClientes.Rows.Count > 0 Then
                    Me.lueClientes.Properties.DataSource = dtClientes
                    ' The first client is selected and ClienteCambiado runs, but only when at
                    ' least one client exists.
                    Me.lueClientes.EditValue = dtClientes.Rows(0).Item("IDCliente")

                    'CAMBIO PARA MULTICLIENTE 
                    '------------------------------------------------------------
                    ClienteCambiado()
                End If
            End If

        End If

        Return bConectado

    End Function

#Region " Sub - MAIN_Sub_RecargaClientesYAgrupaciones "

    ''' <summary>
    ''' The function has no declared type, so it returns Object: a table with one row per distinct
    ''' client, or Nothing when there are none. As a side effect it adds each grouping to
    ''' cllAgrupacionesPorCliente.
    ''' </summary>
    Private Function MAIN_Sub_RecargaClientesYAgrupaciones()
        Dim oAgrupacionPorCliente As clsAgrupacionesPorCliente

        Dim dtTemp As DataTable = Nothing

        ' The device collection is replaced only when it already holds items; it is not used
        ' further in this function.
        If cllDispositivosPorCliente.Count > 0 Then
            cllDispositivosPorCliente = New Collection
        End If

        Dim iIDClienteActual As Integer = 0

        Dim dtDatos As DataTable
        dtDatos = New DataTable
        dtDatos.Columns.Add(New DataColumn("IDCliente", GetType(Integer)))
        dtDatos.Columns.Add(New DataColumn("Cliente", GetType(String)))
        dtDatos.Columns.Add(New DataColumn("TipoDeCliente", GetType(Integer)))
        dtDatos.Columns.Add(New DataColumn("Divisa_ID", GetType(Integer)))
        dtDatos.Columns.Add(New DataColumn("Zona", GetType(String)))

        Dim drClientes As DataRow = Nothing

        Dim iID_Cliente As Integer
        Dim sCliente As String
        Dim iIDAgrupacion As Integer
        Dim sNombreAgrupacion As String
        Dim iIDDispositivo As Integer
        Dim sNombreDispositivo As String
        Dim dblSegundosLectura As Double
        Dim sEstadoQS As String
        Dim enEstadoCliente As enTipoDeCliente
        Dim iTipoDivisa As Integer
        Dim sZoneCliente As String
        Dim sTipoLectura As String
        Dim sOrigen As String

        For Each drRow As DataRow In dtAgrupacionesAutorizadas.Rows
            iID_Cliente = 0
            sCliente = ""
            iIDAgrupacion = 0
            sNombreAgrupacion = ""
            iIDDispositivo = 0
            sNombreDispositivo = ""
            dblSegundosLectura = 0
            sEstadoQS = ""
            enEstadoCliente = enTipoDeCliente.INI
            iTipoDivisa = 1
            sZoneCliente = "NACIONAL"
            sTipoLectura = "ELEC"
            sOrigen = "MED"

            iID_Cliente = drRow("IDCliente")
            sCliente = drRow("Cliente")
            iIDAgrupacion = drRow("IDAgrupacion")
            sNombreAgrupacion = drRow("Agrupacion")
            iIDDispositivo = drRow("IDDispositivo")
            sNombreDispositivo = drRow("Dispositivo")
            dblSegundosLectura = drRow("SegundosLectura")
            sEstadoQS = drRow("TipoCliente").ToString.Trim.ToUpper
            iTipoDivisa = drRow("IDDivisa")
            ' A currency ID below 1 becomes 1, which is Euro in the built-in table.
            If iTipoDivisa < 1 Then iTipoDivisa = 1
            sZoneCliente = drRow("Zona")
            sTipoLectura = drRow("TipoLectura")
            sOrigen = drRow("Origen")

            ' Any TipoCliente other than ADV or PRO, blanks included, maps to INI.
            Select Case sEstadoQS
                Case "ADV"
                    enEstadoCliente = enTipoDeCliente.ADV
                Case "PRO"
                    enEstadoCliente = enTipoDeCliente.PRO
                Case Else
                    enEstadoCliente = enTipoDeCliente.INI
            End Select

            ' Comparing with the previous client skips the lookup for consecutive rows of the same
            ' client, and Select still catches repeats that are not consecutive. For example,
            ' clients 5, 5, 7, 5 give two rows, 5 and 7; a client's type, currency and zone come
            ' from its first row.
            If iID_Cliente <> iIDClienteActual Then
                iIDClienteActual = iID_Cliente

                Dim bYaExiste As Boolean = False

                Dim rowsEncontrados() As DataRow = dtDatos.Select(String.Format("IDCliente={0}", iID_Cliente))
                bYaExiste = rowsEncontrados.Length > 0

                If bYaExiste = False Then

                    drClientes = dtDatos.NewRow

                    drClientes("IDCliente") = iID_Cliente
                    drClientes("Cliente") = sCliente
                    drClientes("TipoDeCliente") = enEstadoCliente
                    drClientes("Divisa_ID") = iTipoDivisa
                    drClientes("Zona") = sZoneCliente

                    dtDatos.Rows.Add(drClientes)
                End If

            End If

            oAgrupacionPorCliente = New clsAgrupacionesPorCliente

            oAgrupacionPorCliente.IDCliente = iID_Cliente
            oAgrupacionPorCliente.Cliente = sCliente

            oAgrupacionPorCliente.IDAgrupacion = iIDAgrupacion
            ' The text key joins the client and the grouping, for example "5:12", so equal
            ' grouping IDs under different clients stay apart.
            oAgrupacionPorCliente.TXT_ID_Agrupacion = iID_Cliente.ToString & ":" & iIDAgrupacion.ToString
            oAgrupacionPorCliente.NombreAgrupacion = sNombreAgrupacion

            oAgrupacionPorCliente.IDDispositivo = iIDDispositivo
            oAgrupacionPorCliente.NombreDispositivo = sNombreDispositivo
            oAgrupacionPorCliente.SegundosLectura = dblSegundosLectura

            oAgrupacionPorCliente.Tipo = sEstadoQS
            oAgrupacionPorCliente.TipoLectura = sTipoLectura

            Try

                ' A key that is already present makes Add throw, and the error is swallowed, so
                ' the first entry wins. The collection is not cleared here, so entries from
                ' earlier calls remain.
                cllAgrupacionesPorCliente.Add(oAgrupacionPorCliente, oAgrupacionPorCliente.TXT_ID_Agrupacion, Nothing, Nothing)

            Catch ex As Exception
            End Try
        Next

        ' An empty result comes back as Nothing rather than as an empty table.
        If dtDatos.Rows.Count > 0 Then dtTemp = dtDatos

        Return dtTemp

    End Function

#End Region

#End Region

#Region " STATUS BAR "


    ''' <summary>
    ''' The toolbar is saved here too, for closings that reach FormClosed.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        'Graba la posicion del quick toolbar
        '===================================
        Call GuardaQuickToolbar()

    End Sub

#End Region

#Region " FUNCIONES COMUNICACION CON EL SERVIDOR "

    Public Sub Conectado()

        Dim sMsgConexion As String = My.Resources.UserMessages.DATA_Conectado

        ' The host is compared in upper case, so "localhost" in any letter case adds the suffix.
        If cAppConfig.Host.ToUpper = "LOCALHOST" Then
            sMsgConexion = sMsgConexion & " (LOCALHOST)"
        End If

        fMainForm.bsInformacion.Caption = sMsgConexion
        fMainForm.beiLED.EditValue = My.Resources.LED_Verde

    End Sub

    Public Sub Desconectado()

        Dim sMsgDesconexion As String = My.Resources.UserMessages.DATA_Desconectado

        fMainForm.bsInformacion.Caption = sMsgDesconexion
        fMainForm.beiLED.EditValue = My.Resources.LED_Rojo

        'Cerramos el objeto de comunicacion
        Try
            ' Errors from Close are ignored, so this can run when the socket is already closed.
            Me.tcpCliente.Close()
        Catch ex As Exception
        End Try

    End Sub

    Public Function EXISTE_CONEXION() As Boolean

        Dim bConexion As Boolean = False

        ' When the socket is not connected, a new login is tried through REALIZA_LOGIN(False). If
        ' it fails, any wait window is closed before the error message is shown, and False is
        ' returned.
        If fMainForm.tcpCliente.Connected = False Then

            If REALIZA_LOGIN(False) Then
                bConexion = True
            Else
                Try
                    If WAIT_EstaMostrado Then WAIT_Close()
                Catch ex As Exception
                End Try

                Beep()
                XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.MSG_ERROR_NoConexionConServidor, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

        Else
            bConexion = True
        End If

        Return bConexion

    End Function

    ''' <summary>
    ''' Desconectado runs whenever EndConnect fires, whatever e holds.
    ''' </summary>
    Private Sub tcpCliente_EndConnect(ByVal sender As Object, ByVal e As Dart.PowerTCP.Sockets.ExceptionEventArgs) Handles tcpCliente.EndConnect
        Call Desconectado()
    End Sub

    Private Sub tcpCliente_EndReceive(ByVal sender As Object, ByVal e As Dart.PowerTCP.Sockets.SegmentEventArgs) Handles tcpCliente.EndReceive
        Dim sPARTE_RECIBIDA As String

        Try

            ' Exceptions are told apart only by their type name. BusyException returns without
            ' processing; SocketException marks the link as disconnected and returns. Both returns
            ' skip tcpCliente_Recepcion.
            If TypeName(e.Exception) = "BusyException" Then

                'HACER NADA. Solo está ocupado el envio.
                Return

            ElseIf TypeName(e.Exception) = "SocketException" Then

                Call Desconectado()
                Return

            Else
                sPARTE_RECIBIDA = e.Segment.ToString
                ' Segments are appended to COMM_Parte_Recibida as they arrive, so a message may
                ' build up over several receives before tcpCliente_Recepcion handles it.
                COMM_Parte_Recibida = COMM_Parte_Recibida & sPARTE_RECIBIDA

            End If

        Catch ex As Exception
            ' After an error is logged, processing still continues to tcpCliente_Recepcion below.
            LOG_DEBUG("ERROR frmMain.tcpCliente.EndReceive (1): " & ex.Message.ToString)
        End Try

        tcpCliente_Recepcion()

    End Sub

    ''' <summary>
    ''' The trace handler is empty, so trace events are received and ignored.
    ''' </summary>
    Private Sub tcpCliente_Trace(ByVal sender As Object, ByVal e As Dart.PowerTCP.Sockets.SegmentEventArgs) Handles tcpCliente.Trace


    End Sub


#End Region

End Class
