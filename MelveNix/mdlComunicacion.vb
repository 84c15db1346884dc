Option Strict Off
Option Explicit On

Imports Dart.PowerTCP.Sockets

Partial Module mdlComunicacion

    Public COMM_Buffer() As Byte
    Private COMM_GET_Buffer() As Byte

    Public TIEMPO_GRAFICOS As Integer = 5
    ''' <summary>
    ''' Dispositivo_Pedir scans this collection's items for the device ID to see whether the device
    ''' is already being requested. It also removes entries keyed by the device ID as text, both
    ''' before showing the wait dialog and after a failed attempt.
    ''' </summary>
    Public cllPidiendo_Medidores As New Collection
    Public cllPidiendo_Medidores_ControlTimerIAM As New Collection
    ''' <summary>
    ''' Dispositivo_Pedir reads this collection by the device ID as text and casts each item to a
    ''' DataTable. It polls that table's row count to decide when the initial measurements have
    ''' stopped arriving.
    ''' </summary>
    Public cllPidiendo_Medidas As New Collection
    Public cllPidiendo_Medidas_Ahora As New Collection
    Public cllPidiendo_Medidas_Vinculaciones As New Collection

    'Datos para conexion con el servidor
    Public CONEX_HOST As String = "server.example"
    Public CONEX_PUERTO_POR_DEFECTO As Integer = 9505
    ''' <summary>
    ''' COMM_GET_HOST overwrites this with the PORT value from the server's reply, or with 0 when
    ''' that value is not numeric. It reports success only while this stays above zero.
    ''' </summary>
    Public CONEX_PUERTO_CONEXION As Integer = 9512
    'Datos del usuario logeado
    Public LOGIN_IDCust As Integer = 0
    ''' <summary>
    ''' COMM_Login clears LOGIN_IDCust and this field before checking every reply. They are filled
    ''' again only when the reply carries LOG=OK, so a failed login leaves 0 and an empty name.
    ''' </summary>
    Public LOGIN_User As String = ""
    Public LOGIN_Debug As Boolean = False
    ''' <summary>
    ''' COMM_Login sets this to True when the reply has ADMIN=TRUE and does not clear it otherwise.
    ''' </summary>
    Public LOGIN_EsAdmin As Boolean = False
    ''' <summary>
    ''' COMM_Login prefixes the received IDBRANDING with "0" before converting it, so an empty value
    ''' yields 0 rather than a conversion error.
    ''' </summary>
    Public LOGIN_IDBRANDING As Integer = 0
    Public LOGIN_DISTR_Linea1 As String = ""
    Public LOGIN_DISTR_Linea2 As String = ""
    Public LOGIN_DISTR_Linea3 As String = ""
    Public LOGIN_TipoUsuario As String = ""
    Public LOGIN_BrandingUnico As Boolean = False
    Public LOGIN_ColumnasExtra_Invisibles As Boolean = False

    Public ULTIMA_CADENA_ENVIADA As String = ""

    Public iContador_LOG_NOK As Integer = 0

    'Codigos de comunicacion con el servidor
    Public ACCION_NO_AUTORIZADA As String = "ACTION=NACK"   'Accion no autorizada en este cliente
    ''' <summary>
    ''' COMM_LogAutorizado and COMM_LogOK look for these markers anywhere in a reply, not as whole
    ''' key/value pairs.
    ''' </summary>
    Public LOG_NO_AUTORIZADO As String = "LOG=UNAUTHORIZED" 'Login No autorizado para esta accion
    Public LOG_NO_OK As String = "LOG=NOK" 'Login No autorizado para esta accion

    Public COMM_Recepcion As String = ""
    ''' <summary>
    ''' COMM_ObtenerTablaDeRecepcion skips past the first occurrence of this marker to reach the
    ''' record section of a table.
    ''' </summary>
    Public COMM_InicioRegistros_Marcador As String = "~;"
    Public COMM_Parte_Recibida As String = ""
    Public COMM_Fin As String = Environment.NewLine
    Public GCE_Inicio As String = "~"
    Public GCE_Fin As String = Chr(129)
    ''' <summary>
    ''' This is built once, at module initialization, by wrapping a fixed code between GCE_Inicio
    ''' and GCE_Fin. Assigning new values to those two fields later does not rebuild it.
    ''' </summary>
    Public GCE_FinalPaquetes As String = GCE_Inicio & "46FF00B9" & GCE_Fin

    Public TIMEOUT_RecepcionGrupos As Integer = 3000
    ''' <summary>
    ''' COMM_GET_Envio_SINCRONO receives this as the wait value for the login, host lookup and
    ''' group-name requests. Dispositivo_Pedir uses OPC_EsperaComunicacion_1000 for its parameter
    ''' request instead.
    ''' </summary>
    Public OPC_EsperaComunicacion As Integer = 5000
    Public OPC_EsperaComunicacion_1000 As Integer = 1000
    Public OPC_EsperaEntrePeticiones As Integer = 400

    Public TMR_TiempoControlIAM As Integer = 120 'Ahora son en segundos

    ''' <summary>
    ''' COMM_Login takes this from the COMMID key and resets it to 0 when LOG is not OK or COMMID is
    ''' absent. Disconnect and group-name requests send it back to the server, and Dispositivo_Pedir
    ''' passes it to the wait dialog.
    ''' </summary>
    Public PROP_IDComunicacion As Integer = 0 'ID Unico de conexion a server asignado cuando se conecta
    ''' <summary>
    ''' Dispositivo_Pedir copies this into the wait dialog's Count before each attempt.
    ''' </summary>
    Public PROP_SegundosInicialesDeMedidas As Integer = 300

    Public MYSQL_InicioRegistro As String = "~"
    ''' <summary>
    ''' COMM_DameDT_De_Respuesta splits the record section on this character, one record per piece.
    ''' </summary>
    Public MYSQL_FinRegistro As String = Chr(127)
    Public MYSQL_Nulo As String = Chr(2)
    ''' <summary>
    ''' Separates both column specs in a table header and the name/value pairs built by
    ''' AnexaAComunicacion.
    ''' </summary>
    Public MYSQL_SeparadorDeCampo As String = ";"

    Private COMM_GET_Recepcion As String = ""

    ''' <summary>
    ''' Parses one table reply of the shape
    ''' TABLE=&lt;sTabla&gt;;&lt;headers&gt;;~;&lt;records&gt;;ENDTABLE=&lt;sTabla&gt;[;&lt;comments&gt;]
    ''' into a DataTable. Headers are NAME/Type specs joined by ';', and records are joined by
    ''' MYSQL_FinRegistro. s_PAR_HEADS carries headers across calls, and htComentarios receives any
    ''' trailing key/value text. The result is Nothing when no headers are available or any row
    ''' fails to convert.
    ''' </summary>
    Public Function COMM_DameDT_De_Respuesta(ByVal sRespuesta As String, ByVal sTabla As String, ByRef s_PAR_HEADS As String, ByRef htComentarios As Hashtable) As DataTable
        Dim sParCab, sParametro As String
        Dim cll As ArrayList
        Dim dt As DataTable = Nothing
        Dim sTypes() As String
        Dim sCampos() As String
        Dim sCampo, sTipo As String
        Dim ht As Hashtable
        Dim i, iini, iFinTabla As Integer
        Dim sCadBusquedaCabecera As String
        Dim sCadBusquedaCabeceraFIn As String
        Dim sCabeceras As String
        Dim sRegistros As String
        Dim sComentarios As String = ""
        Dim sTablaConComillas As String = "TABLE=" & sTabla & ";"

        sParCab = ""
        iini = 0
        iFinTabla = 0
        sRegistros = ""
        sCabeceras = ""
        sComentarios = ""

        sCadBusquedaCabecera = ";~;"
        ' Only the length of the TABLE=<sTabla>; prefix is used; the reply is assumed to begin
        ' with it and its text is never checked. Example: for sTabla "T" the headers start at
        ' index 8.
        iini = sTablaConComillas.Length

        sCadBusquedaCabeceraFIn = ";ENDTABLE=" & sTabla

        If iini < sRespuesta.Length Then
            ' The header ends at the first ";~;" after the prefix. For
            ' "TABLE=T;A/Int32;B/String;~;..." that is index 24, giving headers
            ' "A/Int32;B/String". A ";~;" right at the prefix end yields empty headers; it is
            ' neither greater than iini nor negative, so no fallback runs.
            iFinTabla = sRespuesta.IndexOf(sCadBusquedaCabecera, iini)
            If iFinTabla > 0 And iFinTabla > iini Then
                sCabeceras = sRespuesta.Substring(iini, iFinTabla - iini)
            Else
                ' With no ";~;" at all, the table has no record section, so the headers run up to
                ' ";ENDTABLE=<sTabla>".
                If iFinTabla < 0 Then
                    sCadBusquedaCabecera = sCadBusquedaCabeceraFIn
                    iFinTabla = sRespuesta.IndexOf(sCadBusquedaCabecera, iini)
                    If iFinTabla > 0 And iFinTabla > iini Then
                        sCabeceras = sRespuesta.Substring(iini, iFinTabla - iini)
                    End If
                End If
            End If
        End If

        ' The first non-empty header list is stored in the caller's s_PAR_HEADS. Later replies
        ' whose headers are empty or "{}" reuse it, so follow-up packets can omit their column
        ' definitions.
        If s_PAR_HEADS = "" And sCabeceras <> "" And sCabeceras <> "{}" Then
            s_PAR_HEADS = sCabeceras
        ElseIf (sCabeceras = "" Or sCabeceras = "{}") And s_PAR_HEADS <> "" Then
            sCabeceras = s_PAR_HEADS
        End If

        sCadBusquedaCabecera = ";~;"
        ' Records lie between the first ";~;" in the whole reply and the closing
        ' ";ENDTABLE=<sTabla>". When no ";~;" exists, iFinTabla keeps its value from the header
        ' search, so in that fallback case the comment text after ENDTABLE is still located.
        i = sRespuesta.IndexOf(sCadBusquedaCabecera)
        If i > 0 Then
            i = i + sCadBusquedaCabecera.Length
            iFinTabla = sRespuesta.IndexOf(sCadBusquedaCabeceraFIn, i)
            If iFinTabla > 0 And iFinTabla > i Then
                sRegistros = sRespuesta.Substring(i, iFinTabla - i)
            End If
        End If

        i = 0
        If iFinTabla > 0 Then
            i = iFinTabla + sCadBusquedaCabeceraFIn.Length
            ' Whatever follows ";ENDTABLE=<sTabla>" is treated as comments. The text is trimmed
            ' only when it starts with ';', and htComentarios is left untouched when nothing
            ' follows.
            sComentarios = sRespuesta.Substring(i)
            If sComentarios.Length > 0 Then
                If sComentarios.Substring(0, 1) = ";" Then
                    sComentarios = sComentarios.Substring(1)
                    sComentarios = sComentarios.Trim()
                End If

                If sComentarios.Length > 0 Then htComentarios = DividePaquete(sComentarios)
            End If
        End If

        ' Despite its name, sTypes holds the record strings. A trailing terminator produces an
        ' empty last piece, which the row loop skips.
        sTypes = Split(sRegistros, MYSQL_FinRegistro)
        sCampos = Split(sCabeceras, MYSQL_SeparadorDeCampo)


        cll = New ArrayList
        Dim j As Integer = 0
        ht = New Hashtable

        If sCabeceras.Length > 0 Then

            For Each sParametro In sCampos

                Dim sTypCamp() As String
                ' A spec with exactly one '/' and both parts non-empty gives a name and type. A
                ' spec without '/' gives an Object column. Specs with several slashes or an empty
                ' part are dropped.
                sTypCamp = Split(sParametro, "/")
                If sTypCamp.Length = 2 Then
                    If sTypCamp(0) <> "" And sTypCamp(1) <> "" Then
                        sTipo = sTypCamp(1)


                        If sTipo.ToUpper = "DATETIME" Then
                            sTipo = "DateTime"
                        Else
                            ' Normalizes the type to .NET capitalization, e.g. "INT32" or "int32"
                            ' becomes "Int32" and "STRING" becomes "String". DATETIME is
                            ' special-cased because this rule would produce "Datetime".
                            sTipo = sTipo.Substring(0, 1).ToUpper & sTipo.Substring(1).ToLower
                        End If

                        ' A repeated column name makes Hashtable.Add throw. This loop lies outside
                        ' the Try below, so that exception reaches the caller.
                        ht.Add(sTypCamp(0).ToString.ToUpper, sTipo)
                        cll.Add(sTypCamp(0).ToString.ToUpper)
                    End If
                ElseIf sTypCamp.Length = 1 Then
                    ht.Add(sTypCamp(0).ToString.ToUpper, "Object")
                    cll.Add(sTypCamp(0).ToString.ToUpper)
                End If

            Next
            sCabeceras = ""
            ' Rebuilds the header as upper-case names only, e.g. "A/Int32;B/String" becomes "A;B".
            ' DividePaquete receives this list for every record.
            For i = 0 To cll.Count - 1
                If i > 0 Then sCabeceras = sCabeceras & MYSQL_SeparadorDeCampo
                sCabeceras = sCabeceras & cll(i)
            Next
            sCabeceras = sCabeceras

            dt = New DataTable

            Dim TipoDeCampo As String
            Dim NombreDeCampo As String

            For Each NombreDeCampo In cll
                TipoDeCampo = ht(NombreDeCampo)
                Try
                    Dim sTypeDeCampo As String
                    sTypeDeCampo = "System." & TipoDeCampo
                    ' Any exception from Add, for example from a type name that cannot be resolved
                    ' as "System.<type>", is swallowed and that column is left out. A later row
                    ' assignment to the missing name then fails inside the Try below and discards
                    ' the whole table.
                    dt.Columns.Add(NombreDeCampo, Type.GetType(sTypeDeCampo))
                Catch ex As Exception

                End Try
            Next

        End If


        Try

            Dim RegistroDT As DataRow
            Dim sRegistro, sValor As String
            Dim DatoCampo As Object = Nothing
            Dim hValores As Hashtable
            Dim TipoDeCampo As String
            Dim NombreDeCampo As String
            Dim DatoCadena As String
            If Not dt Is Nothing And sRegistros.Length > 0 Then
                If ht.Count > 0 Then
                    If sTypes.Length > 0 Then

                        sParametro = ""
                        For j = 0 To sTypes.Length - 1
                            sRegistro = sTypes(j)
                            If sRegistro <> "" Then

                                ' hValores is read by the upper-case names in cll. A missing key
                                ' yields Nothing, which the cases below replace with a default.
                                hValores = DividePaquete(sRegistro, sCabeceras)
                                RegistroDT = dt.NewRow

                                For Each NombreDeCampo In cll
                                    TipoDeCampo = ht(NombreDeCampo).ToString.ToUpper
                                    DatoCadena = hValores(NombreDeCampo)

                                    DatoCampo = Nothing

                                    ' Int32 and Int64 columns share the integer conversion path.
                                    If TipoDeCampo = "INT32" Or TipoDeCampo = "INT64" Then TipoDeCampo = "INTEGER"
                                    Select Case TipoDeCampo
                                        Case "BYTE", "SBYTE", "INTEGER"
                                            ' Missing numeric values become 0 through the helper.
                                            ' A missing DATETIME stays Nothing, while text that
                                            ' CDate cannot read throws and the Catch turns the
                                            ' result into Nothing.
                                            If DatoCadena Is Nothing Then DatoCadena = "0"
                                            DatoCampo = DameValorNumericoEnteroDeCampo(DatoCadena)
                                        Case "DOUBLE", "SINGLE"
                                            If DatoCadena Is Nothing Then DatoCadena = "0"
                                            DatoCampo = DameValorNumericoDobleDeCampo(DatoCadena)
                                        Case "DATETIME"
                                            If Not DatoCadena Is Nothing Then DatoCampo = CDate(DatoCadena)
                                        Case Else
                                            If DatoCadena Is Nothing Then DatoCadena = ""
                                            DatoCampo = DatoCadena
                                    End Select

                                    RegistroDT(NombreDeCampo) = DatoCampo
                                Next
                                dt.Rows.Add(RegistroDT)
                            End If
                        Next
                    End If

                End If
            End If
        Catch ex As Exception
            ' One bad row discards the whole table, not just that row.
            DBG_Excepcion(True, "mdlComunicacion", "COMM_DameDT_De_Respuesta", "1", ex.Message, "")
            dt = Nothing
        End Try

        COMM_DameDT_De_Respuesta = dt

    End Function

    ''' <summary>
    ''' Returns only the record text of a table packet. Example: with sRecepcion
    ''' "TABLE=T;A;B;~;1;2;ENDTABLE=T", sInicioTabla "TABLE=" and sFinTabla ";ENDTABLE=T", the cut
    ''' starts at index 12 ("~;1;2;ENDTABLE=T"), is trimmed to "~;1;2" and then to "1;2" after the
    ''' marker.
    ''' </summary>
    Public Function COMM_ObtenerTablaDeRecepcion(ByVal sRecepcion As String, ByVal sInicioTabla As String, ByVal sFinTabla As String) As String
        Dim sResultado As String
        Dim iINI, iFIN As Integer
        Dim iInicioPares As Integer
        Dim sTabla As String
        Dim iInicioTabla As Integer

        sResultado = ""
        sTabla = ""

        sTabla = sRecepcion.Substring(sInicioTabla.Length)
        ' sTabla ends up holding everything from after the prefix up to ";~;", which can include
        ' the header, not only the table name. Its length is what positions the cut. When ";~;" is
        ' missing or at position 0, sFinTabla is used instead.
        iINI = sTabla.IndexOf(";~;")
        If iINI <= 0 Then
            iINI = sTabla.IndexOf(sFinTabla)
        End If

        If iINI > 0 Then
            sTabla = sTabla.Substring(0, iINI).ToUpper
        End If

        iInicioTabla = sInicioTabla.Length + sTabla.Length + 1

        sResultado = sRecepcion.Substring(iInicioTabla)
        'Quitamos el final del paquete
        iFIN = sResultado.IndexOf(sFinTabla)

        ' sFinTabla must appear after the start position; otherwise IndexOf returns -1 and
        ' Substring throws out of this function.
        sResultado = sResultado.Substring(0, iFIN)

        iInicioPares = sResultado.IndexOf(COMM_InicioRegistros_Marcador)

        If iInicioPares >= 0 Then
            Try
                sResultado = sResultado.Substring(iInicioPares + COMM_InicioRegistros_Marcador.Length)
            Catch ex As Exception
                DBG_Excepcion(True, "mdlComunicacion", "COMM_ObtenerTablaDeRecepcion", "1", "", "")
                sResultado = ""
            End Try
        End If

        ' This second cut handles text in which an ENDTABLE marker still remains after the
        ' sFinTabla cut.
        iINI = sResultado.IndexOf(";ENDTABLE")
        If iINI > 0 Then sResultado = sResultado.Substring(0, iINI)

        sResultado = sResultado.Trim()


        COMM_ObtenerTablaDeRecepcion = sResultado

    End Function

    ''' <summary>
    ''' These checks test only for the absence of a negative marker, so an empty or unrelated reply
    ''' counts as acknowledged or authorized.
    ''' </summary>
    Public Function COMM_AccionACK(ByVal sMensaje As String) As Boolean
        COMM_AccionACK = sMensaje.IndexOf(ACCION_NO_AUTORIZADA) < 0
    End Function

    Public Function COMM_LogAutorizado(ByVal sMensaje As String) As Boolean
        COMM_LogAutorizado = sMensaje.IndexOf(LOG_NO_AUTORIZADO) < 0
    End Function

    Public Function COMM_LogOK(ByVal sMensaje As String) As Boolean
        COMM_LogOK = sMensaje.IndexOf(LOG_NO_OK) < 0
    End Function

    Public Function COMM_AccionYLogAutorizados(ByVal sMensaje As String) As Boolean
        ' True only when both the action marker and the login-unauthorized marker are absent.
        COMM_AccionYLogAutorizados = COMM_AccionACK(sMensaje) And COMM_LogAutorizado(sMensaje)
    End Function

    Public Function COMM_ConexionPerdida(ByVal sMensaje As String) As Boolean
        Dim bres As Boolean = False
        ' Any reply containing RES=UNAUTHORIZED is read as the server no longer recognising this
        ' session.
        If sMensaje.IndexOf("RES=UNAUTHORIZED") >= 0 Then
            bres = True
        End If

        COMM_ConexionPerdida = bres
    End Function


    ''' <summary>
    ''' Runs only while the main form reports a connection and the TCP link is up. It logs in again
    ''' only when the reply from fMainForm.CL_IAM signals a lost session.
    ''' </summary>
    Public Sub FUERZA_RECONEXION()
        If fMainForm.EXISTE_CONEXION Then
            If TCP_CONECTADO() Then
                Dim sResp As String = fMainForm.CL_IAM()
                If COMM_ConexionPerdida(sResp) Then
                    REALIZA_LOGIN(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends a LOGIN request with customer, user, encoded password and client details. On LOG=OK it
    ''' fills the LOGIN_* profile fields and PROP_IDComunicacion from the reply.
    ''' </summary>
    Public Function COMM_Login(ByVal ID As Integer, ByVal User As String, ByVal Pass As String) As Boolean

        COMM_Login = False
        Dim sMensaje As String = ""
        Dim sResp As String = ""
        sMensaje = AnexaAComunicacion("ACTION", "LOGIN")
        sMensaje = AnexaAComunicacion(sMensaje, "IDCUST", ID.ToString)
        sMensaje = AnexaAComunicacion(sMensaje, "USER", User)

        Dim sPasswCif As String
        sPasswCif = CifraXOR(Pass, CONST_CLAVEENCRIPTACION)
        ' Requests are written as KEY=value pairs, so any '=' in the encoded password is swapped
        ' for ':' to keep it from being read as a separator.
        sPasswCif = sPasswCif.Replace("=", ":")

        sMensaje = AnexaAComunicacion(sMensaje, "PASS", sPasswCif)
        sMensaje = AnexaAComunicacion(sMensaje, "APP", "BCLIENT")
        sMensaje = AnexaAComunicacion(sMensaje, "APP_VERS", EXE_FileVersion())

        Dim oVersionSO As Version
        Dim sSistOP As String

        oVersionSO = System.Environment.OSVersion.Version
        sSistOP = oVersionSO.Major & "." & oVersionSO.Minor & "." & oVersionSO.Build

        sMensaje = AnexaAComunicacion(sMensaje, "SIST_OP", sSistOP)
        oVersionSO = Nothing
        sMensaje = AnexaAComunicacion(sMensaje, "PC_NAME", System.Environment.MachineName)
        Dim rPantalla As System.Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.Bounds
        ' The primary screen size is sent as width x height, e.g. 1920x1080.
        sMensaje = AnexaAComunicacion(sMensaje, "SCREEN_RES", rPantalla.Width & "x" & rPantalla.Height)

        Dim sErrores As String
        sResp = COMM_GET_Envio_SINCRONO(sMensaje, OPC_EsperaComunicacion)

        ' Cleared before the reply is checked, so every failure path leaves no user logged in.
        LOGIN_IDCust = 0
        LOGIN_User = ""


        ' An empty reply, or one equal to NO_CONNECTION, leaves COMM_Login False with
        ' PROP_IDComunicacion unchanged.
        If sResp.Length > 0 And sResp <> "NO_CONNECTION" Then
            Dim htParametros As Hashtable
            htParametros = DividePaquete(sResp)

            If Not (htParametros Is Nothing) Then
                If htParametros.ContainsKey("LOG") Then
                    sErrores = htParametros("LOG").ToString.Trim.ToUpper
                    If sErrores = "OK" Then
                        LOGIN_IDCust = ID
                        LOGIN_User = User
                        COMM_Login = True

                        ' With LOG=OK but no COMMID, the function still returns True, yet
                        ' PROP_IDComunicacion becomes 0 and none of the profile fields below are
                        ' updated.
                        If htParametros.ContainsKey("COMMID") Then
                            PROP_IDComunicacion = htParametros("COMMID")

                            ' USUARIO_DE_PRUEBAS is set for customer ID 265, or for ID 1 with user
                            ' DEMO in any letter case; it is never cleared here.
                            If LOGIN_IDCust = 265 Then
                                USUARIO_DE_PRUEBAS = True
                            ElseIf LOGIN_IDCust = 1 And LOGIN_User.ToUpper = "DEMO" Then
                                USUARIO_DE_PRUEBAS = True
                            End If
                            If htParametros.ContainsKey("ADMIN") Then
                                sErrores = htParametros("ADMIN").ToString.Trim.ToUpper
                                If sErrores = "TRUE" Then
                                    LOGIN_EsAdmin = True
                                End If
                            End If

                            ' IDBRANDING "12" is tested and stored as "012", which gives 12. An
                            ' empty value gives 0.
                            If htParametros.Contains("IDBRANDING") Then If IsNumeric("0" & htParametros("IDBRANDING")) Then LOGIN_IDBRANDING = "0" & htParametros("IDBRANDING")
                            If htParametros.Contains("LINE1") Then LOGIN_DISTR_Linea1 = htParametros("LINE1").ToString.Trim
                            If htParametros.Contains("LINE2") Then LOGIN_DISTR_Linea2 = htParametros("LINE2").ToString.Trim
                            If htParametros.Contains("LINE3") Then LOGIN_DISTR_Linea3 = htParametros("LINE3").ToString.Trim

                            ' With Option Strict Off, a numeric BT string converts to Boolean: "0"
                            ' gives False and any other number gives True.
                            If htParametros.Contains("BT") Then If IsNumeric(htParametros("BT")) Then LOGIN_BrandingUnico = htParametros("BT")

                            If htParametros.Contains("TU") Then LOGIN_TipoUsuario = htParametros("TU").ToString.Trim

                            ' CE_I must be numeric text; CInt throws out of COMM_Login otherwise.
                            If htParametros.Contains("CE_I") Then LOGIN_ColumnasExtra_Invisibles = CInt(htParametros("CE_I").ToString.Trim) <> 0

                            'MONEDA
                            OPC_INI_MostrarEuros = True
                            ' Currency display is switched back on at every successful login and
                            ' turned off only by SHOWCURRENCY=FALSE.
                            If htParametros.Contains("SHOWCURRENCY") Then
                                If htParametros("SHOWCURRENCY").ToString.Trim.ToUpper = "FALSE" Then OPC_INI_MostrarEuros = False
                            End If
                        Else
                            PROP_IDComunicacion = 0
                        End If
                    Else
                        PROP_IDComunicacion = 0
                    End If
                End If
            End If

        End If
    End Function

    ''' <summary>
    ''' Sends DISCONNECT with the current COMMID and passes whatever comes back, even an empty
    ''' reply, to ProcesaPaquete. PROP_IDComunicacion is not reset here.
    ''' </summary>
    Public Sub COMM_Desconexion()
        Dim sMensaje As String = ""
        Dim sResp As String = ""
        sMensaje = AnexaAComunicacion("ACTION", "DISCONNECT")
        sMensaje = AnexaAComunicacion(sMensaje, "COMMID", PROP_IDComunicacion.ToString)
        sResp = COMM_GET_Envio_SINCRONO(sMensaje, 1000)

        ProcesaPaquete(sResp, fMainForm)

    End Sub


    ''' <summary>
    ''' Returns the group name, trimmed and upper-cased, or an empty string when the ID is not
    ''' positive, there is no reply or GROUPNAME is absent.
    ''' </summary>
    Public Function COMM_NombreAgrupacion(ByVal IDAgrupacion As Integer) As String
        COMM_NombreAgrupacion = ""
        Dim sResp As String = ""
        Dim sMensaje As String = ""

        If IDAgrupacion > 0 Then
            sMensaje = AnexaAComunicacion("ACTION", "GETGROUPNAME")
            sMensaje = AnexaAComunicacion(sMensaje, "ID", IDAgrupacion)
            sMensaje = AnexaAComunicacion(sMensaje, "COMMID", PROP_IDComunicacion.ToString)
            sResp = COMM_GET_Envio_SINCRONO(sMensaje, OPC_EsperaComunicacion)

            If sResp.Length > 0 Then
                Dim htParametros As Hashtable
                htParametros = DividePaquete(sResp)
                If Not (htParametros Is Nothing) Then
                    If htParametros.ContainsKey("GROUPNAME") Then
                        COMM_NombreAgrupacion = htParametros("GROUPNAME").ToString.Trim.ToUpper
                    End If
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Asks the server which host and port to use. WAN=FALSE is added when the configuration is not
    ''' WAN. sHost and iPort act only as a gate for sending the request.
    ''' </summary>
    Public Function COMM_GET_HOST(ByVal sHost As String, ByVal iPort As Integer, ByVal sUser As String) As Boolean
        COMM_GET_HOST = False
        Dim sResp As String = ""
        sHost = sHost.Trim

        If sHost <> "" And iPort > 0 Then
            Dim sMensaje As String = ""
            Dim sVersion As String
            sVersion = EXE_FileVersion()
            sMensaje = AnexaAComunicacion("ACTION", "GET_HOST")
            sMensaje = AnexaAComunicacion(sMensaje, "USR", sUser)
            sMensaje = AnexaAComunicacion(sMensaje, "APP", "BCLIENT" & "_" & sVersion)

            If Not cAppConfig.WAN Then
                sMensaje = AnexaAComunicacion(sMensaje, "WAN", "FALSE")
            End If

            sResp = COMM_GET_Envio_SINCRONO(sMensaje, OPC_EsperaComunicacion)

            If sResp.Length > 0 Then
                If sResp = "NO_CONNECTION" Then
                    COMM_GET_HOST = False
                Else
                    Dim htParametros As Hashtable
                    htParametros = DividePaquete(sResp)
                    If Not (htParametros Is Nothing) Then
                        If htParametros.ContainsKey("ACTION") Then
                            ' CONEX_HOST and CONEX_PUERTO_CONEXION change only when the reply
                            ' echoes ACTION=GET_HOST.
                            If htParametros("ACTION") = "GET_HOST" Then
                                If htParametros.ContainsKey("HOST") Then CONEX_HOST = htParametros("HOST")
                                If htParametros.ContainsKey("PORT") Then
                                    If IsNumeric("0" & htParametros("PORT")) Then
                                        CONEX_PUERTO_CONEXION = htParametros("PORT")
                                    Else
                                        CONEX_PUERTO_CONEXION = 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        End If
        ' The result reflects the current CONEX_HOST and port values. When the request is skipped
        ' or the reply is ignored, it can still be True from values set earlier.
        If CONEX_HOST.Trim <> "" And CONEX_PUERTO_CONEXION > 0 And (sResp <> "NO_CONNECTION") Then
            COMM_GET_HOST = True
        End If
    End Function

    Public Function AnexaAComunicacion(ByVal sParametro As String, ByVal sValor As String) As String
        AnexaAComunicacion = AnexaAComunicacion("", sParametro, sValor)
    End Function

    ''' <summary>
    ''' Appends KEY=value to a ';'-separated request. Example: ("ACTION=LOGIN", " user ", " x ")
    ''' gives "ACTION=LOGIN;USER=x". An empty value adds a bare key, and an empty key returns the
    ''' trimmed request unchanged. Values are not escaped.
    ''' </summary>
    Public Function AnexaAComunicacion(ByVal sPeticion As String, ByVal sParametro As String, ByVal sValor As String) As String
        Dim sRes As String
        Dim sPeticionClean As String = sPeticion.Trim

        sRes = ""

        sParametro = sParametro.Trim.ToUpper
        sValor = sValor.Trim

        If sParametro <> "" Then
            sRes = sParametro
            If sValor <> "" Then sRes = sRes & "=" & sValor

            If sPeticionClean <> "" Then sPeticionClean = sPeticionClean & ";"
            sPeticionClean = sPeticionClean & sRes

        End If

        AnexaAComunicacion = sPeticionClean

    End Function

    ''' <summary>
    ''' Starts linking a device through the modal WAIT_InicializandoVinculacion dialog, with up to
    ''' three attempts. On success it waits for the initial measurements to settle, then requests
    ''' the device parameters. Returns True when the dialog reports OK or the device is already
    ''' listed in cllPidiendo_Medidores.
    ''' </summary>
    Public Function Dispositivo_Pedir(ByVal tcpCliente As Tcp, ByVal iIDDispositivo As Integer, ByVal dQHInicial As Date) As Boolean

        Dispositivo_Pedir = False

        ' Tries to log in again first, so the Connected test below sees the outcome.
        If Not tcpCliente.Connected Then
            REALIZA_LOGIN(False)
        End If
        Dim bPidiendoy_EncoladoEsteDispositivoMedidores As Boolean

        Dim iMedidor, iContador As Integer

        If tcpCliente.Connected Then
            bPidiendoy_EncoladoEsteDispositivoMedidores = False

            For Each iMedidor In cllPidiendo_Medidores
                If iMedidor = iIDDispositivo Then
                    bPidiendoy_EncoladoEsteDispositivoMedidores = True
                    Exit For
                End If
            Next

            If Not bPidiendoy_EncoladoEsteDispositivoMedidores Then

                iContador = 0
                iContador = 1
                Do
                    Try
                        WAIT_InicializandoVinculacion.IDDispositivo = iIDDispositivo
                        WAIT_InicializandoVinculacion.COMMID = PROP_IDComunicacion
                        WAIT_InicializandoVinculacion.Count = PROP_SegundosInicialesDeMedidas
                        WAIT_InicializandoVinculacion.DialogResult = Windows.Forms.DialogResult.Abort

                        ' Clears any stale pending entry for this device before the dialog runs.
                        If cllPidiendo_Medidores.Contains(iIDDispositivo.ToString) Then
                            cllPidiendo_Medidores.Remove(iIDDispositivo.ToString)
                        End If

                        WAIT_InicializandoVinculacion.StartPosition = FormStartPosition.Manual
                        WAIT_InicializandoVinculacion.Location = New Point(fMainForm.Left + 200, fMainForm.Top + 100)

                        Dim iLeft, iTop As Integer
                        ' Centres the dialog over the main form, replacing the fixed offset set
                        ' just above. Example: main form 1000 wide and dialog 400 wide give Left =
                        ' fMainForm.Left + 300.
                        iLeft = (fMainForm.Width - WAIT_InicializandoVinculacion.Width) / 2
                        iTop = (fMainForm.Height - WAIT_InicializandoVinculacion.Height) / 2

                        iLeft = iLeft + fMainForm.Left
                        iTop = iTop + fMainForm.Top

                        WAIT_InicializandoVinculacion.Location = New Point(iLeft, iTop)
                        WAIT_InicializandoVinculacion.TopMost = True

                        WAIT_InicializandoVinculacion.ShowDialog()

                        ' The dialog's DialogResult is preset to Abort, but success is read from
                        ' its Resultado property.
                        If WAIT_InicializandoVinculacion.Resultado = Windows.Forms.DialogResult.OK Then
                            Dispositivo_Pedir = True
                            WAIT_InicializandoVinculacion.Close()
                            Exit Do
                        Else
                            WAIT_InicializandoVinculacion.Close()


                            Try
                                If cllPidiendo_Medidores.Contains(iIDDispositivo.ToString) Then
                                    cllPidiendo_Medidores.Remove(iIDDispositivo.ToString)
                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    Catch ex As Exception
                        LOG_DEBUG("FALLO en mdlComunicacion.Dispositivo_Pedir: " & ex.Message)
                    End Try

                    ' Stops retrying as soon as the connection drops, even before three attempts.
                    If Not tcpCliente.Connected Then Exit Do
                    iContador = iContador + 1

                Loop While iContador <= 3

                If Dispositivo_Pedir = True Then

                    Dim iSecMedRel As Integer = DEV_SegundosParaDispositivo(iIDDispositivo)

                    Dim dQH_Ini As Date = Now

                    If iSecMedRel > 0 Then dQH_Ini = dQH_Ini.AddSeconds(iSecMedRel * -1)

                    Dim sMeas, sResp As String

                    Dim iContador2, iInicial, iFinal As Integer

                    sMeas = ""
                    sResp = ""


                    iInicial = 0
                    iFinal = 0

                    iContador2 = 1
                    Do

                        ' Polls up to 15 times, pausing EsperaMS(200) each time. It stops once the
                        ' measurement table has rows and its count matches the previous poll, e.g.
                        ' counts 0, 40, 40 end on the third poll.
                        EsperaMS(200)
                        If cllPidiendo_Medidas.Contains(iIDDispositivo.ToString) Then
                            If iFinal > 0 AndAlso iFinal = CType(cllPidiendo_Medidas.Item(iIDDispositivo.ToString), DataTable).Rows.Count Then
                                Exit Do
                            Else
                                iFinal = CType(cllPidiendo_Medidas.Item(iIDDispositivo.ToString), DataTable).Rows.Count
                            End If
                        End If

                        iContador2 = iContador2 + 1
                    Loop While iContador2 <= 15

                    sMeas = GET_PARAMETERS(iIDDispositivo)

                    ' Uses the shorter wait for the parameter request. A non-empty reply is handed
                    ' to ProcesaPaquete.
                    sResp = COMM_GET_Envio_SINCRONO(sMeas, OPC_EsperaComunicacion_1000)
                    If sResp <> "" Then ProcesaPaquete(sResp, fMainForm)
                Else
                    ' Reached after three failed attempts or a dropped connection.
                    WAIT_Close()
                    Beep()
                    DevExpress.XtraEditors.XtraMessageBox.Show(My.Resources.UserMessages.MSG_ERROR_NoConexionConServidor, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            Else
                ' A device already being requested is reported as success without showing the
                ' dialog again.
                Dispositivo_Pedir = True
            End If

        Else
            ERROR_ShowMSG_NoConexionAServer()
        End If
    End Function

End Module
