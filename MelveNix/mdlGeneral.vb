Imports System.Globalization
Imports DevExpress.XtraEditors

''' <summary>
''' Globales de la aplicación, arranque y login, y utilidades de números, fechas y cuartos de hora.
''' </summary>
Module mdlGeneral

#Region "CONSTANTES"
    ' Clave XOR de la contraseña (configuración y LOGIN); el servidor la descifra con la misma.
    Public Const CONST_CLAVEENCRIPTACION As String = "MELVENIX"
    Public Const PUERTO_POR_DEFECTO_para_conexion As Integer = 9505
#End Region

#Region "GLOBALES"
    ''' <summary>
    ''' Created in INICIO_Aplicacion before the first login attempt. REALIZA_LOGIN uses its
    ''' tcpCliente, Conectado and Desconectado, so it must exist before REALIZA_LOGIN is called.
    ''' </summary>
    Public fMainForm As frmMain
    Public fLogin As xfrLogin
    Public cAppConfig As clsAppConfig
    Public sFicheroXMLConfig As String = ""
    ''' <summary>
    ''' INICIO_Aplicacion sets this to the startup folder with a trailing separator, so the log and
    ''' configuration paths are built by plain concatenation.
    ''' </summary>
    Public sRutaApp As String = ""
    Public sPathLOG_DEBUG As String = ""
    Public sPathLOG_DEBUG_ERROR As String = ""
    Public PROCESO_MAIN As Boolean = False
    Public ERROR_CONEXION_APP_SoloPrimeraVez As Boolean = False
    ''' <summary>
    ''' Starts as "es". After each login dialog closed with OK, it is copied into cAppConfig.Idioma
    ''' and saved.
    ''' </summary>
    Public IDIOMA_EN_LOGIN As String = "es"
    ''' <summary>
    ''' Built when the module is initialised: columns ID and Description, with the rows "es" and
    ''' "en".
    ''' </summary>
    Public dtIdiomas As DataTable = DameTablaIdiomas()

    Public cllFormsAbiertos As New Collection
    Public cllFormsAbiertos_OtrosNoVinculados As New Collection
    Public iContadorVentanas As Integer = 0
    Public cllPanelesMonitor As New Collection
    Public iPanelesMonitor As Integer = 0

    Public cllDispositivos As New Collection
    Public cllAgrupaciones As New Collection
    Public dtAgrupacionesAutorizadas As DataTable
    Public dtZonas As DataTable
    ''' <summary>
    ''' Starts empty, with the single string column IDMODULO.
    ''' </summary>
    Public MODULOS_PARA_EL_CLIENTE As DataTable = DameTablaModulos()
    Public OPC_INI_MostrarEuros As Boolean = True

    ''' <summary>
    ''' Ten colours in a fixed order.
    ''' </summary>
    Public aColores() As Color = {Color.RoyalBlue, Color.OrangeRed, Color.ForestGreen, Color.Goldenrod, Color.MediumPurple,
                                  Color.Teal, Color.Crimson, Color.SaddleBrown, Color.DeepPink, Color.SlateGray}

    ''' <summary>
    ''' DameTipoUsuario_DelLogin only ever yields ADV, PRO or INI, so FREE and BASIC are not
    ''' produced by the login mapping.
    ''' </summary>
    Public Enum enTipoDeCliente
        FREE = 0
        INI = 1
        BASIC = 2
        PRO = 3
        ADV = 4
    End Enum

    Public Enum enTiempoDeRecepcionDeMedidas
        SIN_RECEPCION = 0
        Instantaneo = 1
        Minuto = 2
        CincoMinutos = 3
        QuinceMinutos = 4
    End Enum

    Private Function DameTablaIdiomas() As DataTable
        Dim dt As New DataTable("Idiomas")
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Description", GetType(String))
        dt.Rows.Add("es", "Español")
        dt.Rows.Add("en", "English")
        Return dt
    End Function

    Private Function DameTablaModulos() As DataTable
        Dim dt As New DataTable("Modulos")
        dt.Columns.Add("IDMODULO", GetType(String))
        Return dt
    End Function
#End Region

#Region "BRANDING"
    Public ReadOnly Property imgBRANDING_Plataforma_Reports As Image
        Get
            Return My.Resources.Branding.PLATAFORMA_REPORTS
        End Get
    End Property

    Public ReadOnly Property imgBRANDING_Plataforma_Ribbon As Image
        Get
            Return My.Resources.Branding.PLATAFORMA_RIBBON
        End Get
    End Property

    Public ReadOnly Property imgBRANDING_Login_Logo As Image
        Get
            Return My.Resources.Branding.LOGIN_BCLIENT
        End Get
    End Property

    Public ReadOnly Property imgBRANDING_Login_Empresa As Image
        Get
            Return My.Resources.Branding.LOGIN_EMPRESA
        End Get
    End Property

    Public ReadOnly Property sBRANDING_AppName As String
        Get
            Return My.Resources.Branding.BCLIENT_APPNAME
        End Get
    End Property

    Public ReadOnly Property sBRANDING_AppName_Large As String
        Get
            Return My.Resources.Branding.BCLIENT_APPNAME_LARGE
        End Get
    End Property

    Public ReadOnly Property sTextoTipAyuda_Medidas As String
        Get
            Return My.Resources.UserMessages.DATA_TIP_Medidas
        End Get
    End Property

    ' Los "Acerca de" de MuestraAcercaDe: las instancias por defecto de xfrmAcercaDe y xfrmAcercaDe_Branding.
    Public ReadOnly Property frmBRANDING_AcercaDe As xfrmAcercaDe
        Get
            ' The My.Forms default instance is created again after it has been disposed, so a
            ' closed "Acerca de" form can be shown again.
            Return My.Forms.xfrmAcercaDe
        End Get
    End Property

    Public ReadOnly Property frmBRANDING_AcercaDe_ConBrandingSencillo As xfrmAcercaDe_Branding
        Get
            Return My.Forms.xfrmAcercaDe_Branding
        End Get
    End Property
#End Region

#Region "ARRANQUE Y LOGIN"
    ''' <summary>
    ''' Rutas, configuración y login (hasta 3 intentos). False si el usuario cancela o agota los intentos.
    ''' </summary>
    Public Function INICIO_Aplicacion() As Boolean
        ' Application.StartupPath has no trailing separator, so one is appended here once.
        sRutaApp = Application.StartupPath & IO.Path.DirectorySeparatorChar
        sPathLOG_DEBUG = sRutaApp & "LOG_DEBUG.txt"
        sPathLOG_DEBUG_ERROR = sRutaApp & "LOG_DEBUG_ERROR.txt"
        sFicheroXMLConfig = sRutaApp & "XMLConfig_BClient.xml"
        Try
            ' A failure creating the log is swallowed, so startup goes on without logging.
            Crear_LOG()
        Catch ex As Exception
        End Try

        ' When Load yields Nothing, a default configuration is written to the same path and the
        ' user is told. Startup then goes on with those defaults.
        cAppConfig = New clsAppConfig().Load(sFicheroXMLConfig)
        If cAppConfig Is Nothing Then
            cAppConfig = New clsAppConfig
            cAppConfig.Save(sFicheroXMLConfig, cAppConfig)
            XtraMessageBox.Show(My.Resources.UserMessages.MSG_TXT_FicheroDeConfiguracionCreado, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        PROCESO_MAIN = True
        fMainForm = New frmMain
        ' One login form is reused for all three attempts, which is why OK and the timer are reset
        ' on every pass.
        fLogin = New xfrLogin

        ' Trace with AutoLogin on. Attempt 1 hides the dialog and logs in with the saved settings.
        ' If that fails, attempts 2 and 3 show the dialog normally, and Cancel on either returns
        ' False.
        For iIntento As Integer = 1 To 3
            ' Con inicio automático (solo el primer intento) tmrAutoLogin oculta el formulario en cuanto se carga.
            Dim bAutomatico As Boolean = (iIntento = 1 And cAppConfig.AutoLogin)
            fLogin.OK = False
            fLogin.tmrAutoLogin.Enabled = bAutomatico
            fLogin.ShowDialog()
            ' Disabled straight after the dialog so the timer can't hide the form on a later,
            ' manual attempt.
            fLogin.tmrAutoLogin.Enabled = False
            ' Cancel on a manual attempt ends startup. On the automatic attempt, a dialog closed
            ' without OK still goes on to REALIZA_LOGIN with the saved configuration.
            If Not fLogin.OK And Not bAutomatico Then Return False
            If fLogin.OK Then
                cAppConfig.Host = fLogin.SERVER
                cAppConfig.Puerto = fLogin.PORT
                cAppConfig.ID = fLogin.ID
                cAppConfig.Usuario = fLogin.USER
                ' The password is handed over through Clave_Descifrada. REALIZA_LOGIN reads it
                ' back with the parameterless overload.
                cAppConfig.Clave_Descifrada(fLogin.PASS)
                cAppConfig.ClaveGuardada = fLogin.chkGuardarClave.Checked
                cAppConfig.AutoLogin = fLogin.chkInicioAutomatico.Checked
                cAppConfig.Idioma = IDIOMA_EN_LOGIN
                ' The entered values are saved before the server checks them, so rejected
                ' credentials are also stored.
                cAppConfig.Save(sFicheroXMLConfig, cAppConfig)
            End If

            ' Messages are suppressed inside REALIZA_LOGIN. Every failure reason, such as no
            ' server or bad parameters, ends in the single message below.
            If REALIZA_LOGIN(False) Then
                ' frmMain_Load la cierra al terminar el arranque.
                DevExpress.XtraSplashScreen.SplashScreenManager.ShowForm(fLogin, GetType(INICIO_Splash), True, True, False)
                Return True
            End If

            Beep()
            XtraMessageBox.Show(fLogin, My.Resources.UserMessages.MSG_ERROR_IDNombreOClaveInvalidos, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Next

        ' Reached only after three failed logins, none of them cancelled.
        XtraMessageBox.Show(My.Resources.UserMessages.MSG_TXT_MaximosIntentosDeValidacion, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Return False
    End Function

    ''' <summary>
    ''' GET_HOST y LOGIN con los datos de la configuración; después conecta el canal permanente
    ''' fMainForm.tcpCliente al host y puerto que dio el servidor y empieza a recibir.
    ''' </summary>
    Public Function REALIZA_LOGIN(ByVal bMostrarMensajes As Boolean) As Boolean
        Dim bOK As Boolean = False
        Dim sMensaje As String = ""

        Try
            ' Any previous permanent connection is closed first, so a repeated call (a
            ' reconnection) starts from a clean socket.
            fMainForm.tcpCliente.Close()

            ' GET_HOST se envía a CONEX_HOST:CONEX_PUERTO_CONEXION, y su respuesta los cambia.
            CONEX_HOST = cAppConfig.Host
            CONEX_PUERTO_CONEXION = cAppConfig.Puerto

            ' Empty host or a port of zero or less fails without any network call.
            If CONEX_HOST.Trim = "" Or CONEX_PUERTO_CONEXION <= 0 Then
                sMensaje = My.Resources.UserMessages.MSG_ERROR_NoConexionPorParametroNoConfigurado
            ElseIf Not COMM_GET_HOST(cAppConfig.Host, cAppConfig.Puerto, cAppConfig.Usuario) Then
                sMensaje = My.Resources.UserMessages.MSG_TXT_ServidorNoEncontrado
            ElseIf Not COMM_Login(cAppConfig.ID, cAppConfig.Usuario, cAppConfig.Clave_Descifrada()) Then
                sMensaje = My.Resources.UserMessages.MSG_ERROR_IDNombreOClaveInvalidos
            Else
                fMainForm.tcpCliente.Connect(CONEX_HOST, CONEX_PUERTO_CONEXION)
                ' The receive buffer is allocated only on the first successful login, sized to the
                ' socket's ReceiveBufferSize. For example, 8192 gives indexes 0 to 8191, and later
                ' logins reuse it.
                If COMM_Buffer Is Nothing Then ReDim COMM_Buffer(fMainForm.tcpCliente.ReceiveBufferSize - 1)
                ' The accumulated partial message is cleared so leftovers from an earlier
                ' connection are not joined to new data.
                COMM_Parte_Recibida = ""
                fMainForm.tcpCliente.BeginReceive(COMM_Buffer)
                ' bOK is set before the token request. An exception from WebAPI_PedirTOKEN or
                ' TOKEN_ConfigurarRibbon is then logged in the error log, but the call still ends
                ' in Conectado and returns True.
                bOK = True
                ' Las peticiones iniciales a la WebAPI de cada login (mdlWebAPI_PeticionesIniciales): el TOKEN.
                WebAPI_PedirTOKEN()
                fMainForm.TOKEN_ConfigurarRibbon()
            End If
        Catch ex As Exception
            DBG_Excepcion(True, "mdlGeneral", "REALIZA_LOGIN", "1", "", ex.Message)
            sMensaje = My.Resources.UserMessages.MSG_ERROR_NoInicializaComunicacion
        End Try

        ' The main form's connected state is updated on every call. The message is shown only on
        ' failure and only when the caller asked for it.
        If bOK Then
            fMainForm.Conectado()
        Else
            fMainForm.Desconectado()
            If bMostrarMensajes Then XtraMessageBox.Show(sMensaje, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return bOK
    End Function

    Public Function DameTipoUsuario_DelLogin() As enTipoDeCliente
        ' Trimmed and upper-cased, so " pro " gives PRO. Any other text, including empty, gives
        ' INI.
        Select Case LOGIN_TipoUsuario.Trim.ToUpper
            Case "ADV"
                Return enTipoDeCliente.ADV
            Case "PRO"
                Return enTipoDeCliente.PRO
            Case Else
                Return enTipoDeCliente.INI
        End Select
    End Function

    Public Function EXE_FileVersion() As String
        Dim sVersion As String = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).FileVersion
        ' FileVersion is Nothing when the executable has no file-version resource; callers always
        ' get a string.
        If sVersion Is Nothing Then sVersion = ""
        Return sVersion
    End Function
#End Region

#Region "DEPURACION"
    ''' <summary>
    ''' One flag shared by DBG_Excepcion and DBG_MSG. While either is writing, any nested call from
    ''' either one is dropped instead of recursing.
    ''' </summary>
    Private bEnDBG As Boolean = False

    ''' <summary>
    ''' Anota una excepción: bMostrar=True en el log de errores, False en el de depuración.
    ''' mdlLOG la llama desde sus propios Catch, por eso no se vuelve a entrar.
    ''' </summary>
    Public Sub DBG_Excepcion(ByVal bMostrar As Boolean, ByVal sModulo As String, ByVal sFuncion As String, Optional ByVal sPunto As String = "", Optional ByVal sExtra As String = "", Optional ByVal sMensaje As String = "")
        If bEnDBG Then Return
        bEnDBG = True
        Try
            ' For example, ("mdlGeneral", "REALIZA_LOGIN", "1", "", "boom") gives
            ' "mdlGeneral.REALIZA_LOGIN [1]  boom", with two spaces where the empty extra text
            ' sits.
            Dim sTexto As String = String.Format("{0}.{1} [{2}] {3} {4}", sModulo, sFuncion, sPunto, sExtra, sMensaje)
            Debug.WriteLine(sTexto)
            If bMostrar Then LOG_DEBUG_ERROR(sTexto) Else LOG_DEBUG(sTexto)
        Catch ex As Exception
        Finally
            ' Reset in Finally, so a logging failure does not leave the flag set and silence all
            ' later logging.
            bEnDBG = False
        End Try
    End Sub

    ''' <summary>
    ''' bMostrar does not change anything here. The text always goes to the debug log and is not
    ''' written to the Debug output.
    ''' </summary>
    Public Sub DBG_MSG(ByVal bMostrar As Boolean, ByVal sModulo As String, ByVal sFuncion As String, Optional ByVal sPunto As String = "", Optional ByVal sExtra As String = "", Optional ByVal sMensaje As String = "")
        If bEnDBG Then Return
        bEnDBG = True
        Try
            LOG_DEBUG(String.Format("{0}.{1} [{2}] {3} {4}", sModulo, sFuncion, sPunto, sExtra, sMensaje))
        Catch ex As Exception
        Finally
            bEnDBG = False
        End Try
    End Sub
#End Region

#Region "ESPERA"
    ''' <summary>
    ''' Set by WAIT_Show and cleared by WAIT_Close.
    ''' </summary>
    Public WAIT_EstaMostrado As Boolean = False
    Private frmEspera As Form
    Private lblEspera As Label

    ''' <summary>
    ''' Before the first WAIT_Show the label does not exist: the getter returns "" and the setter
    ''' does nothing.
    ''' </summary>
    Public Property WAIT_Mensaje As String
        Get
            If lblEspera Is Nothing Then Return ""
            Return lblEspera.Text
        End Get
        Set(ByVal value As String)
            If lblEspera Is Nothing Then Return
            ' An empty message is replaced by the application name, so the window never shows
            ' blank text.
            If value = "" Then value = sBRANDING_AppName
            lblEspera.Text = value
            ' Refresh repaints the label at once, without waiting for the message loop.
            lblEspera.Refresh()
        End Set
    End Property

    Public Sub WAIT_Show(Optional ByVal sMensaje As String = "")
        ' The window is built lazily and rebuilt only after it has been disposed. WAIT_Close only
        ' hides it, so later calls reuse the same form and label.
        If frmEspera Is Nothing OrElse frmEspera.IsDisposed Then
            frmEspera = New Form With {.FormBorderStyle = FormBorderStyle.FixedSingle, .ControlBox = False, .ShowInTaskbar = False,
                                       .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(320, 80), .TopMost = True}
            lblEspera = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
            frmEspera.Controls.Add(lblEspera)
        End If
        frmEspera.Show()
        WAIT_Mensaje = sMensaje
        Cursor.Current = Cursors.WaitCursor
        WAIT_EstaMostrado = True
    End Sub

    Public Sub WAIT_Close()
        If frmEspera IsNot Nothing AndAlso Not frmEspera.IsDisposed Then frmEspera.Hide()
        Cursor.Current = Cursors.Default
        WAIT_EstaMostrado = False
    End Sub

    ''' <summary>
    ''' Espera los milisegundos indicados atendiendo los eventos de la interfaz.
    ''' </summary>
    Public Sub EsperaMS(ByVal iMilisegundos As Integer)
        ' Messages are pumped about every 10 ms, so event handlers, including re-entrant ones, can
        ' run during the wait. Zero or negative values return at once.
        Dim swEspera As Stopwatch = Stopwatch.StartNew()
        Do While swEspera.ElapsedMilliseconds < iMilisegundos
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
#End Region

#Region "NUMEROS"
    Public ReadOnly Property SeparadorDecimal As String
        Get
            ' Follows the current culture; under es-ES, for example, this is ",".
            Return CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property

    ''' <summary>
    ''' Número del servidor (punto decimal) al separador decimal local.
    ''' </summary>
    Public Function N2Local(ByVal sNumero As String) As String
        If sNumero Is Nothing Then Return ""
        ' For example, "12.5" becomes "12,5" under a comma culture. Under a point culture the
        ' string is unchanged.
        Return sNumero.Replace(".", SeparadorDecimal)
    End Function

    ''' <summary>
    ''' Número local al formato del servidor (punto decimal).
    ''' </summary>
    Public Function N2USA(ByVal sNumero As String) As String
        If sNumero Is Nothing Then Return ""
        ' The reverse of N2Local: "12,5" becomes "12.5" under a comma culture.
        Return sNumero.Replace(SeparadorDecimal, ".")
    End Function

    ''' <summary>
    ''' Campo numérico de un paquete del servidor (punto decimal); 0 si está vacío o no es un número.
    ''' </summary>
    Public Function DameValorNumericoDobleDeCampo(ByVal sCampo As Object) As Double
        Dim dValor As Double = 0
        If sCampo Is Nothing OrElse IsDBNull(sCampo) Then Return 0
        ' Parsed with the invariant culture, so "3.75" is 3.75 whatever the locale. "3,75" fails,
        ' and so does "1,000", because NumberStyles.Float allows no group separator; both give 0.
        If Not Double.TryParse(CStr(sCampo).Trim, NumberStyles.Float, CultureInfo.InvariantCulture, dValor) Then dValor = 0
        Return dValor
    End Function

    Public Function DameValorNumericoEnteroDeCampo(ByVal sCampo As Object) As Integer
        Dim dValor As Double = DameValorNumericoDobleDeCampo(sCampo)
        ' Out-of-range values give 0 instead of an overflow. CInt then rounds half to even, so 2.5
        ' gives 2 and 3.5 gives 4.
        If dValor > Integer.MaxValue Or dValor < Integer.MinValue Then Return 0
        Return CInt(dValor)
    End Function

    ''' <summary>
    ''' Corta (sin redondear) a iDecimales decimales.
    ''' </summary>
    Public Function RecortarDecimales(ByVal dValor As Double, ByVal iDecimales As Integer) As Double
        ' NaN and infinities are returned as they are, because they can't be converted to Decimal.
        If Double.IsNaN(dValor) OrElse Double.IsInfinity(dValor) Then Return dValor
        Dim dFactor As Decimal = CDec(10 ^ iDecimales)
        ' Decimal avoids binary rounding. RecortarDecimales(2.789, 2) gives factor 100, then 278.9
        ' truncated to 278, then 2.78. Truncation goes toward zero, so -2.789 gives -2.78.
        Return CDbl(Decimal.Truncate(CDec(dValor) * dFactor) / dFactor)
    End Function

    Public Function DecimalesSegunValor(ByVal dValor As Double) As String
        ' For example, 1234.5 uses no decimals, 12.34 uses one, and 9.99 uses two. The sign is
        ' ignored.
        If Math.Abs(dValor) >= 1000 Then Return "#,##0"
        If Math.Abs(dValor) >= 10 Then Return "#,##0.0"
        Return "#,##0.00"
    End Function

    Public Function DecimalesKWH(ByVal dValor As Double) As String
        Return DecimalesSegunValor(dValor)
    End Function

    Public Function DecimalesEuros(ByVal dValor As Double) As String
        ' Los precios por kWh son menores que 1 y necesitan más decimales.
        If dValor <> 0 And Math.Abs(dValor) < 1 Then Return "#,##0.0000"
        Return "#,##0.00"
    End Function

    Public Function DecimalesCO2(ByVal dValor As Double) As String
        ' Non-zero values below 1 in magnitude take three decimals. All others follow
        ' DecimalesSegunValor.
        If dValor <> 0 And Math.Abs(dValor) < 1 Then Return "#,##0.000"
        Return DecimalesSegunValor(dValor)
    End Function

    Public Function UnidadesPorVariable(ByVal sVariable As String) As String
        ' Case-insensitive. Each suffix starts with a space so it can be appended directly, and
        ' unknown codes get an empty suffix.
        Select Case sVariable.Trim.ToUpper
            Case "PAC" : Return " kW"
            Case "PAP" : Return " kVA"
            Case "PRE" : Return " kVAr"
            Case "TFA", "TFB", "TFC" : Return " V"
            Case "CFA", "CFB", "CFC" : Return " A"
            Case "EACTIVAEXP" : Return " kWh"
            Case "EREACTIVAINDEXP", "EREACTIVACAP", "EREACTIVACAPEXP" : Return " kVArh"
            Case "T1", "T2" : Return " ºC"
            Case "RAD" : Return " W/m²"
            Case Else : Return ""
        End Select
    End Function

    Public Function UnidadFormateada(ByVal dValor As Double, ByVal iDecimales As Integer, ByVal sVariable As String) As String
        ' "N" formatting uses the current culture's separators. (1234.567, 1, "pac") gives
        ' "1,234.6 kW" under en-US.
        Return dValor.ToString("N" & iDecimales) & UnidadesPorVariable(sVariable)
    End Function

    Public Function PonNombreDeFicheroCorrecto(ByVal sNombre As String) As String
        ' Every character invalid in a file name, path separators included, becomes "_". The
        ' result is therefore a single file name, never a path.
        For Each c As Char In IO.Path.GetInvalidFileNameChars()
            sNombre = sNombre.Replace(c, "_"c)
        Next
        Return sNombre
    End Function
#End Region

#Region "FECHAS Y CUARTOS DE HORA"
    ''' <summary>
    ''' Cuarto de hora del día (0 = 00:00-00:15 ... 95 = 23:45-24:00).
    ''' </summary>
    Public Function QH_Desde_Hora(ByVal dHora As Date) As Integer
        ' Seconds are ignored and \ is integer division. 13:40 gives 13*4 + 40\15 = 52 + 2 = 54.
        Return dHora.Hour * 4 + dHora.Minute \ 15
    End Function

    ''' <summary>
    ''' "HH:mm" del inicio del cuarto de hora; 96 da "00:00" (fin del día).
    ''' </summary>
    Public Function Hora_Desde_QH(ByVal iQH As Integer) As String
        ' 54 gives 810 minutes, so "13:30". 96 reaches midnight of the next day, so "00:00".
        Return Date.Today.AddMinutes(iQH * 15).ToString("HH:mm")
    End Function

    ''' <summary>
    ''' Lunes (bPrimero) o domingo de la semana de dFecha.
    ''' </summary>
    Public Function DamePrimeroOUltimo_DeSemana(ByVal dFecha As Date, ByVal bPrimero As Boolean) As Date
        ' DayOfWeek counts Sunday as 0, and (n + 6) Mod 7 is the number of days since Monday.
        ' Wednesday (3) steps back 2 days; Sunday (0) steps back 6.
        Dim dLunes As Date = dFecha.Date.AddDays(-((CInt(dFecha.DayOfWeek) + 6) Mod 7))
        If bPrimero Then Return dLunes
        Return dLunes.AddDays(6)
    End Function

    Public Function DamePrimeroOUltimo_DeMes(ByVal dFecha As Date, ByVal bPrimero As Boolean) As Date
        Dim dPrimero As New Date(dFecha.Year, dFecha.Month, 1)
        If bPrimero Then Return dPrimero
        ' One month on, minus one day, is the month's last day; a leap-year February gives the
        ' 29th.
        Return dPrimero.AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' Último día de la semana que empieza en dFecha.
    ''' </summary>
    Public Function DameSemanaDesdeFecha(ByVal dFecha As Date) As Date
        ' No alignment to Monday is done; dFecha is taken as the first day.
        Return dFecha.Date.AddDays(6)
    End Function

    ''' <summary>
    ''' Último día del mes que empieza en dFecha.
    ''' </summary>
    Public Function DameMesDesdeFecha(ByVal dFecha As Date) As Date
        ' Starting on the 15th gives the 14th of the next month. AddMonths clamps a 31st start to
        ' the end of a shorter next month before the day is subtracted.
        Return dFecha.Date.AddMonths(1).AddDays(-1)
    End Function

    Public Function DameDiasDelMes(ByVal iAño As Integer, ByVal iMes As Integer) As Integer
        ' Throws for a month outside 1 to 12.
        Return Date.DaysInMonth(iAño, iMes)
    End Function

    Public Function DameNombreDeMes(ByVal iMes As Integer, ByVal bMayuscula As Boolean) As String
        Dim sMes As String = CultureInfo.CurrentCulture.DateTimeFormat.GetMonthName(iMes)
        ' Names such as "enero" become "Enero". The empty check avoids Substring on the empty name
        ' that some calendars return for month 13.
        If bMayuscula And sMes <> "" Then sMes = sMes.Substring(0, 1).ToUpper & sMes.Substring(1)
        Return sMes
    End Function

    ''' <summary>
    ''' Nombre del día: 0 = lunes ... 6 = domingo.
    ''' </summary>
    Public Function DameDiaDeLaSemana(ByVal iDia As Integer) As String
        ' Shifts to .NET numbering, where Sunday is 0: 0 gives (0+1) Mod 7 = 1, Monday, and 6
        ' gives 0, Sunday.
        Return CultureInfo.CurrentCulture.DateTimeFormat.GetDayName(CType((iDia + 1) Mod 7, DayOfWeek))
    End Function

    ''' <summary>
    ''' Horario de verano (igual en todas las zonas): del último domingo de marzo al último de octubre.
    ''' </summary>
    Public Function DiaVerano_INICIO(ByVal sZona As String, ByVal dFecha As Date) As Date
        Return UltimoDomingo(dFecha.Year, 3)
    End Function

    Public Function DiaVerano_FIN(ByVal sZona As String, ByVal dFecha As Date) As Date
        Return UltimoDomingo(dFecha.Year, 10)
    End Function

    Private Function UltimoDomingo(ByVal iAño As Integer, ByVal iMes As Integer) As Date
        Dim dUltimo As New Date(iAño, iMes, Date.DaysInMonth(iAño, iMes))
        ' The last day minus its DayOfWeek number lands on Sunday. A month ending on a Wednesday
        ' steps back 3 days, and one ending on a Sunday steps back 0.
        Return dUltimo.AddDays(-CInt(dUltimo.DayOfWeek))
    End Function

    ''' <summary>
    ''' "VERANO" desde el día del cambio de marzo hasta el día anterior al de octubre; si no, "INVIERNO".
    ''' </summary>
    Public Function TipoDia_InviernoVerano(ByVal sZona As String, ByVal dFecha As Date) As String
        ' The time of day is dropped. The March change day counts as summer, while the last Sunday
        ' of October already returns "INVIERNO".
        If dFecha.Date >= DiaVerano_INICIO(sZona, dFecha) And dFecha.Date < DiaVerano_FIN(sZona, dFecha) Then Return "VERANO"
        Return "INVIERNO"
    End Function

    ''' <summary>
    ''' 1 en verano, 0 en invierno.
    ''' </summary>
    Public Function TipoDia_InviernoVerano_Integer(ByVal sZona As String, ByVal dFecha As Date) As Integer
        ' Depends on the exact "VERANO" text returned above.
        If TipoDia_InviernoVerano(sZona, dFecha) = "VERANO" Then Return 1
        Return 0
    End Function
#End Region

End Module
