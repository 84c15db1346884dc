' Requests energy data from the server over the TCP client held by fMainForm and turns each text
' reply into a DataTable with fixed, typed columns. Every request carries the communication id
' PROP_IDComunicacion and the customer id cAppConfig.ID, goes through COMM_GET_Envio_SINCRONO with
' a timeout that is a multiple of OPC_EsperaComunicacion, and most functions log in again and
' resend once when the reply contains "LOG=NOK". A reply is parsed only when it is framed as
' "TABLE=name;...;ENDTABLE=name". The records start after COMM_InicioRegistros_Marcador and are
' split on MYSQL_FinRegistro, and DividePaquete maps each record onto a header list. An id of 0 or
' less, or a disconnected socket, gives Nothing, while a reply that is framed but holds no records
' gives an empty table.
Option Explicit On

Imports Newtonsoft.Json
Imports DevExpress.XtraEditors

Partial Module mdlComunicacion

#Region "CONSTANTES"

    ''' <summary>
    ''' Fetches the QH_LB rows for an agrupación between dDesde and dHasta as a ten-column table. It
    ''' builds its request with GET_PedirQH_LB and, unlike the other requests in this module, does
    ''' not log in again when the server answers "LOG=NOK".
    ''' </summary>
    Function COMM_GET_PideQH_LB(ByVal IDAgrupacion As Integer, dDesde As Date, dHasta As Date) As DataTable

        Dim rDtDatos As DataTable = Nothing

        ' Or does not short-circuit, so the socket state is read even when the id alone already
        ' rejects the call.
        If IDAgrupacion <= 0 Or Not fMainForm.tcpCliente.Connected Then

            Return rDtDatos

        End If

        Dim sMensajeEnviar As String = "" 'Variable para almacenar comando y parámetros para enviar al servidor
        Dim sMensajeRecibido As String = "" 'Variable para almacenar respuesta al envio del PEEK de tabla salidas
        Dim bLogCorrecto As Boolean

        bLogCorrecto = True
        sMensajeEnviar = GET_PedirQH_LB(IDAgrupacion, PROP_IDComunicacion, cAppConfig.ID, dDesde, dHasta)

        ' The wait is twice the normal timeout, which gives a range query more time than a plain
        ' request.
        sMensajeRecibido = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 2)

        While sMensajeRecibido.Length > 0
            If Asc(sMensajeRecibido.Substring(sMensajeRecibido.Length - 1, 1)) = 10 Or Asc(sMensajeRecibido.Substring(sMensajeRecibido.Length - 1, 1)) = 13 Then
                sMensajeRecibido = sMensajeRecibido.Substring(0, sMensajeRecibido.Length - 1)
            Else
                Exit While
            End If
        End While

        'añadir en la recepción las siguientes dos variables para capturar los datos que se envían desde el servidor
        Dim Head As String = "FECHAHORA;ENERGIA;COSTE;CO2;EXTRA;EXTRA_COST;EXTRA_CO2;SAVED;SAVED_COST;SAVED_CO2" '; TAMBIEN ASI QH_LB
        Dim TABLA As String = "QH_LB"
        ' Length of an empty framed table with only its header line: 6 + 5 + 1 + 81 + 10 + 5 = 108
        ' characters. A reply of 108 characters or fewer is treated as having no data and yields
        ' an empty table.
        Dim nLongitudMinimaMensaje As Integer = (String.Concat("TABLE=", TABLA, ";", Head, ";ENDTABLE=", TABLA)).Length
        Dim sHeaders As String = Head

        rDtDatos = New DataTable
        rDtDatos.Columns.Add("FechaHora", GetType(Date))
        rDtDatos.Columns.Add("Energia", GetType(Double))
        rDtDatos.Columns.Add("Coste", GetType(Double))
        rDtDatos.Columns.Add("CO2", GetType(Double))
        rDtDatos.Columns.Add("Extra_Kw", GetType(Double))
        rDtDatos.Columns.Add("Extra_Coste", GetType(Double))
        rDtDatos.Columns.Add("Extra_CO2", GetType(Double))
        rDtDatos.Columns.Add("Ahorro_Kw", GetType(Double))
        rDtDatos.Columns.Add("Ahorro_Coste", GetType(Double))
        rDtDatos.Columns.Add("Ahorro_CO2", GetType(Double))



        Dim sCabeceraDatos As String = "TABLE=" & TABLA & ";"
        Dim sCabeceraDatos2 As String = ";ENDTABLE=" & TABLA

        ' The length test comes first so that the Substring on the opening marker cannot run past
        ' the end of a short reply. The closing marker must appear after position 0.
        If sMensajeRecibido.Length > nLongitudMinimaMensaje AndAlso sMensajeRecibido.Substring(0, sCabeceraDatos.Length) = sCabeceraDatos And sMensajeRecibido.IndexOf(sCabeceraDatos2) > 0 Then
            'Estamos ante un mensaje de datos
            Dim sCabeceras As String = ""
            Dim nUltimoPuntoYComaCabecera, nInicioSeparadorRegistros As Integer
            Dim sTextoDatos As String
            Dim sRegistros() As String
            Dim hsRegistro As Hashtable
            Dim dFechaHora As Date
            Dim dEnergia As Double
            Dim dCoste As Double
            Dim dCO2 As Double
            Dim dExtra_kW As Double
            Dim dExtra_Coste As Double
            Dim dExtra_CO2 As Double
            Dim dAhorro_kW As Double
            Dim dAhorro_Coste As Double
            Dim dAhorro_CO2 As Double
            Dim sRegistro As String
            Dim nConta As Integer
            Dim rDrNuevaFila As DataRow

            sCabeceras = ""

            sCabeceras = sMensajeRecibido.Substring(sCabeceraDatos.Length)
            ' The header text runs up to the first ";~;". If that sequence sits right at the
            ' start, the closing marker is used as the end instead. The headers are upper-cased
            ' only when an end was found past position 0.
            nUltimoPuntoYComaCabecera = sCabeceras.IndexOf(";~;")
            If nUltimoPuntoYComaCabecera = 0 Then
                nUltimoPuntoYComaCabecera = sCabeceras.IndexOf(sCabeceraDatos2)
            End If
            If nUltimoPuntoYComaCabecera > 0 Then
                sCabeceras = sCabeceras.Substring(0, nUltimoPuntoYComaCabecera).ToUpper
            End If

            'obtenemos los datos y buscamos el registro del que partirán los datos
            sTextoDatos = sMensajeRecibido.Substring(sCabeceraDatos.Length)
            ' Drops the closing marker by length, not by search, which assumes the trimmed reply
            ' ends with ";ENDTABLE=QH_LB". For example, "TABLE=QH_LB;X;ENDTABLE=QH_LB" leaves "X".
            sTextoDatos = sTextoDatos.Substring(0, sTextoDatos.Length - sCabeceraDatos2.Length)
            ' Anything before COMM_InicioRegistros_Marcador, such as the header names, is skipped.
            ' A marker at position 0 or a missing marker leaves the text as it is.
            nInicioSeparadorRegistros = sTextoDatos.IndexOf(COMM_InicioRegistros_Marcador)

            'Si se ha encontrado el texto separador, cogemos lo que hay a partir de esa posición
            If nInicioSeparadorRegistros > 0 Then
                ' If the Substring throws, the error is logged through DBG_Excepcion and the
                ' record text is cleared, so the table comes back empty instead of raising.
                Try
                    sTextoDatos = sTextoDatos.Substring(nInicioSeparadorRegistros + COMM_InicioRegistros_Marcador.Length)
                Catch ex As Exception
                    DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideQH_LB", "1", "", "")
                    sTextoDatos = ""
                End Try

            End If
            'dividimos los datos en registros
            nInicioSeparadorRegistros = sTextoDatos.IndexOf(";ENDTABLE")
            ' Cuts at any remaining ";ENDTABLE", so text after an inner end marker is not read as
            ' records.
            If nInicioSeparadorRegistros > 0 Then
                sTextoDatos = sTextoDatos.Substring(0, nInicioSeparadorRegistros)
            End If

            sTextoDatos = sTextoDatos.Trim

            If sTextoDatos.Length > 0 Then
                sRegistros = Split(sTextoDatos, MYSQL_FinRegistro)

                If sRegistros.Length > 0 Then
                    'obtener los datos de cada registro.
                    'Rellenar con los datos el datatable rDtDatos


                    dFechaHora = #1/1/2000#
                    ' These starting values are overwritten by every record, so they only matter
                    ' before the first record is read.
                    dEnergia = 0
                    dCoste = 0
                    dCO2 = 0
                    dExtra_kW = 0
                    dExtra_Coste = 0
                    dExtra_CO2 = 0
                    dAhorro_kW = 0
                    dAhorro_Coste = 0
                    dAhorro_CO2 = 0
                    For nConta = 0 To sRegistros.Length - 1
                        sRegistro = sRegistros(nConta)
                        If sRegistro <> "" Then
                            ' DividePaquete keys the record's fields by the names in Head, and the
                            ' HT_ObtenerValor calls below look them up by those same upper-case
                            ' names.
                            hsRegistro = DividePaquete(sRegistro, Head)
                            'Crear una nueva fila de DataTable de salida
                            rDrNuevaFila = rDtDatos.NewRow

                            ' HT_ObtenerValor returns an Object. Because Option Strict is not
                            ' switched on here, it is converted implicitly to Date or Double, and
                            ' a value that cannot be converted raises an error at this assignment.
                            dFechaHora = HT_ObtenerValor(hsRegistro, "FECHAHORA", GetType(Date))
                            dEnergia = HT_ObtenerValor(hsRegistro, "ENERGIA", GetType(Double))
                            dCoste = HT_ObtenerValor(hsRegistro, "COSTE", GetType(Double))
                            dCO2 = HT_ObtenerValor(hsRegistro, "CO2", GetType(Double))
                            dExtra_kW = HT_ObtenerValor(hsRegistro, "EXTRA", GetType(Double))
                            dExtra_Coste = HT_ObtenerValor(hsRegistro, "EXTRA_COST", GetType(Double))
                            dExtra_CO2 = HT_ObtenerValor(hsRegistro, "EXTRA_CO2", GetType(Double))
                            dAhorro_kW = HT_ObtenerValor(hsRegistro, "SAVED", GetType(Double))
                            dAhorro_Coste = HT_ObtenerValor(hsRegistro, "SAVED_COST", GetType(Double))
                            dAhorro_CO2 = HT_ObtenerValor(hsRegistro, "SAVED_CO2", GetType(Double))

                            'Dar valor a la nueva fila nueva
                            rDrNuevaFila("FechaHora") = dFechaHora
                            rDrNuevaFila("Energia") = dEnergia
                            rDrNuevaFila("Coste") = dCoste
                            rDrNuevaFila("CO2") = dCO2
                            rDrNuevaFila("Extra_kW") = dExtra_kW
                            rDrNuevaFila("Extra_Coste") = dExtra_Coste
                            rDrNuevaFila("Extra_CO2") = dExtra_CO2
                            rDrNuevaFila("Ahorro_kW") = dAhorro_kW
                            rDrNuevaFila("Ahorro_Coste") = dAhorro_Coste
                            rDrNuevaFila("Ahorro_CO2") = dAhorro_CO2

                            'añadir la fila al dt
                            rDtDatos.Rows.Add(rDrNuevaFila)

                        End If
                    Next
                End If

            End If
        End If

        ' Returns Nothing after the guard, an empty ten-column table for an unusable reply, or one
        ' row per non-empty record.
        Return rDtDatos

    End Function
    ''' <summary>
    ''' Same as the three-argument overload with no comments table.
    ''' </summary>
    Function COMM_GET_PideTABLA(sTabla As String, ByRef htParametros As Hashtable) As DataTable
        Return COMM_GET_PideTABLA(sTabla, htParametros, Nothing)
    End Function

    ''' <summary>
    ''' Generic table request whose message is built from htParametros by DameString_PedirTABLA.
    ''' When the "HEADS" key is present, its value is passed to COMM_DameDT_De_Respuesta, and
    ''' whatever sHeads holds afterwards is written back under "HEADS" so the caller sees it. The
    ''' result is Nothing unless the reply is authorized and contains "ENDCOMM".
    ''' </summary>
    Function COMM_GET_PideTABLA(sTabla As String, ByRef htParametros As Hashtable, ByRef htComentarios As Hashtable) As DataTable
        Dim rDtDatos As DataTable = Nothing

        Dim sMensajeEnviar As String = ""
        Dim sMensajeRecibido As String = ""
        Dim nEspera As Integer
        Dim bLogCorrecto As Boolean
        Dim bEsPrimeroHeads As Boolean
        Dim sHeads As String
        Dim sCabeceraFinMensaje As String

        sCabeceraFinMensaje = "ENDTABLE="
        sHeads = ""
        nEspera = OPC_EsperaComunicacion
        If htParametros.ContainsKey("HEADS") Then
            sHeads = htParametros("HEADS")
        End If
        bEsPrimeroHeads = (sHeads = "")

        fMainForm.Cursor = Cursors.WaitCursor
        sMensajeEnviar = DameString_PedirTABLA(sTabla, htParametros)
        sMensajeRecibido = COMM_GET_Envio_SINCRONO(sMensajeEnviar, nEspera)
        ' A reply counts as logged in when it has no "LOG=NOK" or is exactly "EMPTY" once trimmed.
        ' After a fresh login the resend waits ten times as long, passes PROP_IDComunicacion
        ' explicitly, and drops the "EMPTY" exception.
        bLogCorrecto = (sMensajeRecibido.IndexOf("LOG=NOK") < 0 OrElse sMensajeRecibido.Trim = "EMPTY")
        If Not bLogCorrecto Then
            'posible desconexión, realizo login
            bLogCorrecto = REALIZA_LOGIN(False)
            If bLogCorrecto Then 'repito el mensaje
                sMensajeRecibido = COMM_GET_Envio_SINCRONO(sMensajeEnviar, nEspera * 10, PROP_IDComunicacion)
                bLogCorrecto = sMensajeRecibido.IndexOf("LOG=NOK") < 0

            End If
        End If

        'Comprobar que el contenido recibido no contiene instrucciones inválidas: NOK.
        If bLogCorrecto And sMensajeRecibido <> "" And COMM_AccionYLogAutorizados(sMensajeRecibido) Then
            'Comprobar que el mensaje recibido no es una respuesta Invalid. En ese caso se cumple condición?
            fMainForm.Cursor = Cursors.Default

            ' A reply without "ENDCOMM" after position 0 is not parsed, and the function returns
            ' Nothing.
            If sMensajeRecibido.IndexOf("ENDCOMM") > 0 Then
                rDtDatos = COMM_DameDT_De_Respuesta(sMensajeRecibido, sTabla, sHeads, htComentarios)
            End If

            If htParametros.ContainsKey("HEADS") Then
                ' Only updates a key the caller supplied. If "HEADS" was absent, nothing is added
                ' to the hashtable.
                htParametros("HEADS") = sHeads
            End If
        End If
        fMainForm.Cursor = Cursors.Default

        Return rDtDatos

    End Function
    ''' <summary>
    ''' Fetches maximum and minimum values of one variable for the day dDia as a Fecha/Maximo/Minimo
    ''' table. A sTipoDatos of "2TR" adds "_2TR" to both the action and the table name, giving
    ''' "GETMINMAX_2TR" and "MYM_2TR". Any other value uses the plain names.
    ''' </summary>
    Function COMM_GET_PideMYM(IDAgrupacion As Integer, sVAR As String, dDia As Date, sTipoDatos As String) As DataTable
        Dim rDtDatos As DataTable = Nothing

        If IDAgrupacion <= 0 Or Not fMainForm.tcpCliente.Connected Then

            Return rDtDatos

        End If


        Dim sMensajeEnviar As String = "" 'Variable para almacenar comando y parámetros para enviar al servidor
        Dim sMensajeRecibido As String = "" 'Variable para almacenar respuesta al envio de la petición
        Dim sMensajeRecibidoPar2 As String
        Dim bLogCorrecto As Boolean
        Dim sAccion As String = "GETMINMAX"
        Dim sTabla As String = "MYM"

        If sTipoDatos = "2TR" Then
            sAccion = sAccion & "_2TR"
            sTabla = sTabla & "_2TR"
        End If
        ' The two-argument form of AnexaAComunicacion starts the message, and each three-argument
        ' call appends one more key and value to it. sVAR is sent in upper case.
        sMensajeEnviar = AnexaAComunicacion("ACTION", sAccion)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "COMMID", PROP_IDComunicacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "IDCUST", cAppConfig.ID.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "ID", IDAgrupacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "VAR", sVAR.ToUpper)
        ' In .NET custom formats "/" is replaced by the culture's date separator, so the invariant
        ' culture is used to keep the day text independent of regional settings.
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "DAY", dDia.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

        ' Waits three times the normal timeout. When the reply has "LOG=NOK", the code logs in
        ' once with REALIZA_LOGIN(False) and resends with the communication id passed explicitly.
        sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3)
        bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0
        If Not bLogCorrecto Then
            'posible desconexión, realizo login
            bLogCorrecto = REALIZA_LOGIN(False)
            If bLogCorrecto Then 'repito el mensaje
                sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3, PROP_IDComunicacion)
                bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0

            End If
        End If

        If bLogCorrecto And sMensajeRecibidoPar2 <> "" Then
            'Comprobar que el contenido recibido no contiene instrucciones inválidas: NOK.
            If sMensajeRecibidoPar2.IndexOf("LOG=UNAUTHORIZED") < 0 And sMensajeRecibidoPar2.IndexOf("ACTION=NACK") < 0 Then

                sMensajeRecibido = sMensajeRecibidoPar2
            End If
        End If

        If sMensajeRecibido = "" Then
            ' Exit Function returns the implicit function value, which is never assigned here, so
            ' the caller gets Nothing and not an empty table.
            Exit Function
        End If

        'añadir en la recepción las dos variables para capturar los datos que se envían desde el servidor
        Dim sHeaders As String = "FECHA;MAXIMO;MINIMO"
        Dim sCabeceraDatos As String = "TABLE=" & sTabla & ";"
        Dim sCabeceraDatos2 As String = ";ENDTABLE=" & sTabla
        ' 10 + 19 + 13 = 42 characters for "MYM", and 14 + 19 + 17 = 50 for "MYM_2TR". A reply of
        ' that length or shorter yields an empty three-column table.
        Dim nLongitudMinimaMensaje As Integer = (sCabeceraDatos & sHeaders & sCabeceraDatos2).Length

        rDtDatos = New DataTable
        rDtDatos.Columns.Add("Fecha", GetType(Date))
        rDtDatos.Columns.Add("Maximo", GetType(Double))
        rDtDatos.Columns.Add("Minimo", GetType(Double))




        If sMensajeRecibido.Length > nLongitudMinimaMensaje Then
            'Estamos ante un mensaje de datos
            Dim nPosFinTabla As Integer = sMensajeRecibido.IndexOf(sCabeceraDatos2)
            Dim sDatos As String
            Dim nPosRegExtr As Integer
            Dim sRegistros() As String
            Dim hsRegistro As Hashtable
            Dim dFechaHora As Date
            Dim dMaximo As Double
            Dim dMinimo As Double
            Dim sAux As String
            Dim sRegistro As String
            Dim nConta As Integer
            Dim rDrNuevaFila As DataRow


            ' The Substring is in range because the reply is already longer than the opening
            ' marker. A missing closing marker means no rows are read.
            If sMensajeRecibido.Substring(0, sCabeceraDatos.Length) = sCabeceraDatos And nPosFinTabla > 0 Then
                'Cogemos sólo la parte que nos interesa del recibido (después de los punto y coma)
                sDatos = sMensajeRecibido.Substring(sCabeceraDatos.Length)
                nPosRegExtr = sDatos.IndexOf(sCabeceraDatos2)
                ' Cuts at the first closing marker, so nothing after it is read as data.
                sDatos = sDatos.Substring(0, nPosRegExtr)
                nPosRegExtr = sDatos.IndexOf(COMM_InicioRegistros_Marcador)
                'Si se ha encontrado el texto separador, cogemos lo que hay a partir de esa posición
                If nPosRegExtr > 0 Then
                    Try
                        sDatos = sDatos.Substring(nPosRegExtr + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideMYM", "1", "", "")
                        sDatos = ""
                    End Try

                End If
                If sDatos.Length > 0 Then
                    sRegistros = Split(sDatos, MYSQL_FinRegistro)
                    If sRegistros.Length > 0 Then
                        ' The default start date reads the same whether the culture takes day or
                        ' month first. It only shows up when the first record has an empty FECHA,
                        ' which gives that date plus 15 minutes.
                        dFechaHora = CDate("1-1-2000")
                        dMaximo = 0
                        dMinimo = 0

                        sAux = ""
                        For nConta = 0 To sRegistros.Length - 1
                            sRegistro = sRegistros(nConta)
                            If sRegistro <> "" Then
                                hsRegistro = DividePaquete(sRegistro, sHeaders)
                                'Crear una nueva fila
                                rDrNuevaFila = rDtDatos.NewRow
                                ' A valid FECHA replaces the running date, and an empty FECHA
                                ' advances it by 15 minutes. For example, a record at 10:00
                                ' followed by two empty FECHA fields gives 10:15 and 10:30. A
                                ' FECHA that is neither empty nor a date repeats the previous
                                ' value.
                                If hsRegistro.ContainsKey("FECHA") Then
                                    If IsDate(hsRegistro("FECHA")) Then
                                        dFechaHora = hsRegistro("FECHA")
                                    ElseIf hsRegistro("FECHA") = "" Then
                                        dFechaHora = dFechaHora.AddMinutes(15)
                                    End If
                                End If

                                ' Maximo and Minimo are reset for every record, so a missing or
                                ' non-numeric field becomes 0 and never carries over from the
                                ' previous row the way the date does.
                                dMaximo = 0
                                If hsRegistro.ContainsKey("MAXIMO") Then
                                    ' An empty field fails IsNumeric, so a missing value gives 0.
                                    ' A value starting with a minus sign, for example "-3", is
                                    ' kept as a negative number.
                                    sAux = "" & hsRegistro("MAXIMO")
                                    If IsNumeric(sAux) Then
                                        dMaximo = N2Local(sAux)
                                    End If
                                End If

                                dMinimo = 0
                                If hsRegistro.ContainsKey("MINIMO") Then
                                    sAux = "" & hsRegistro("MINIMO")
                                    If IsNumeric(sAux) Then
                                        dMinimo = N2Local(sAux)
                                    End If
                                End If

                                'Dar valor a la nueva fila nueva
                                rDrNuevaFila("Fecha") = dFechaHora
                                rDrNuevaFila("Maximo") = dMaximo
                                rDrNuevaFila("Minimo") = dMinimo

                                'añadir la fila al dt
                                rDtDatos.Rows.Add(rDrNuevaFila)
                            End If
                        Next 'Añadir tantas nuevas filas como registros se reciban
                    End If
                End If
            End If
        End If
        Return rDtDatos
    End Function

    ''' <summary>
    ''' Same request pattern as COMM_GET_PideMYM, but for values within a single day keyed by HORA,
    ''' with action "GETMINMAX_DAY" and table "MYM_DIA", each suffixed with "_2TR" when asked. The
    ''' reply checks are delegated to COMM_AccionYLogAutorizados.
    ''' </summary>
    Function COMM_GET_PideMYM_Dia(IDAgrupacion As Integer, sVAR As String, dDia As Date, sTipoDatos As String) As DataTable

        'Def var
        Dim rDtDatos As DataTable = Nothing
        If IDAgrupacion <= 0 Or Not fMainForm.tcpCliente.Connected Then
            Return rDtDatos
        End If

        Dim sMensajeEnviar As String = "" 'Variable para almacenar comando y parámetros para enviar al servidor
        Dim sMensajeRecibido As String = "" 'Variable para almacenar respuesta al envio de la petición
        Dim sMensajeRecibidoPar2 As String
        Dim bLogCorrecto As Boolean
        Dim sAccion As String = "GETMINMAX_DAY"
        Dim sTabla As String = "MYM_DIA"


        If sTipoDatos = "2TR" Then
            sAccion = sAccion & "_2TR"
            sTabla = sTabla & "_2TR"
        End If
        sMensajeEnviar = AnexaAComunicacion("ACTION", sAccion)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "COMMID", PROP_IDComunicacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "IDCUST", cAppConfig.ID.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "ID", IDAgrupacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "VAR", sVAR.ToUpper)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "DAY", dDia.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

        sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3)
        bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0
        If Not bLogCorrecto Then
            'posible desconexión, realizo login
            bLogCorrecto = REALIZA_LOGIN(False)
            If bLogCorrecto Then 'repito el mensaje
                sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3, PROP_IDComunicacion)
                bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0

            End If
        End If

        'Comprobar que el contenido recibido no contiene instrucciones inválidas: NOK.
        If bLogCorrecto And sMensajeRecibidoPar2 <> "" And COMM_AccionYLogAutorizados(sMensajeRecibidoPar2) Then
            sMensajeRecibido = sMensajeRecibidoPar2
        End If

        If sMensajeRecibido = "" Then
            ' Returns the unassigned function value, which is Nothing, when the reply was rejected
            ' or empty.
            Exit Function
        End If

        'añadir en la recepción las dos variables para capturar los datos que se envían desde el servidor
        Dim sHeaders As String = "HORA;MAXIMO;MINIMO"
        Dim sCabeceraDatos As String = "TABLE=" & sTabla & ";"
        Dim sCabeceraDatos2 As String = ";ENDTABLE=" & sTabla
        ' 14 + 18 + 17 = 49 characters, or 18 + 18 + 21 = 57 with the "_2TR" names. A reply this
        ' short or shorter gives an empty table.
        Dim nLongitudMinimaMensaje As Integer = (sCabeceraDatos & sHeaders & sCabeceraDatos2).Length

        rDtDatos = New DataTable

        rDtDatos.Columns.Add("Hora", GetType(Date))
        rDtDatos.Columns.Add("Maximo", GetType(Double))
        rDtDatos.Columns.Add("Minimo", GetType(Double))


        If sMensajeRecibido.Length > nLongitudMinimaMensaje Then
            'Estamos ante un mensaje de datos
            Dim nPosFinTabla As Integer = sMensajeRecibido.IndexOf(sCabeceraDatos2)
            Dim sCabHead As String
            Dim sArrayCabeceras() As String
            Dim sDatos As String
            Dim nPosRegExtr As Integer
            Dim sRegistros() As String
            Dim hsRegistro As Hashtable
            Dim dFechaHora As Date
            Dim dMaximo As Double
            Dim dMinimo As Double
            Dim sAux As String
            Dim sRegistro As String
            Dim nConta As Integer
            Dim rDrNuevaFila As DataRow


            If sMensajeRecibido.Substring(0, sCabeceraDatos.Length) = sCabeceraDatos And nPosFinTabla > 0 Then
                'Obtenemos solo los header (no hay variables)
                sCabHead = sMensajeRecibido.Substring(nPosFinTabla + sCabeceraDatos2.Length)
                If sCabHead.Length > 0 AndAlso sCabHead.Substring(0, 1) = ";" Then
                    sCabHead = sCabHead.Substring(1)
                End If

                If sCabHead.Length > 0 Then
                    sCabHead = sCabHead.Trim
                    sArrayCabeceras = Split(sCabHead, ";")
                End If

                'obtenemos los datos y buscamos el registro del que partirán los datos
                sDatos = sMensajeRecibido.Substring(sCabeceraDatos.Length)
                ' The records are still read from between the opening marker and the first closing
                ' marker, not from the trailing header text.
                nPosRegExtr = sDatos.IndexOf(sCabeceraDatos2)

                sDatos = sDatos.Substring(0, nPosRegExtr)
                nPosRegExtr = sDatos.IndexOf(COMM_InicioRegistros_Marcador)
                'Si se ha encontrado el texto separador, cogemos lo que hay a partir de esa posición
                If nPosRegExtr > 0 Then
                    Try
                        sDatos = sDatos.Substring(nPosRegExtr + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideMYM_Dia", "1", "", "")
                        sDatos = ""
                    End Try

                End If

                'Dividir los datos en registros uno por uno
                If sDatos.Length > 0 And sCabHead.Contains("DATE") Then
                    sRegistros = Split(sDatos, MYSQL_FinRegistro)

                    If sRegistros.Length > 0 Then
                        'Obtenemos los valores y los rellenamos en los dataTables
                        dFechaHora = Nothing
                        dMaximo = 0
                        dMinimo = 0

                        sAux = ""
                        For nConta = 0 To sRegistros.Length - 1
                            sRegistro = sRegistros(nConta)

                            If sRegistro <> "" Then
                                hsRegistro = DividePaquete(sRegistro, sHeaders)

                                'Crear las nuevas filas nuevas
                                rDrNuevaFila = rDtDatos.NewRow

                                dFechaHora = Nothing
                                If hsRegistro.ContainsKey("HORA") Then
                                    If IsDate(hsRegistro("HORA")) Then
                                        ' CDate of a time-only text such as "13:45" has no date
                                        ' part, so its Ticks equal the time of day, and adding
                                        ' them to dDia.Date gives dDia at 13:45.
                                        dFechaHora = CDate(hsRegistro("HORA"))
                                        dFechaHora = dDia.Date.AddTicks(dFechaHora.Ticks)
                                    End If
                                End If
                                ' Records whose HORA is missing or not a date are skipped, not
                                ' added with a default time. Midnight still passes because dDia's
                                ' date is added to it.
                                If dFechaHora <> Nothing Then
                                    dMaximo = 0
                                    If hsRegistro.ContainsKey("MAXIMO") Then
                                        sAux = "" & hsRegistro("MAXIMO")
                                        If IsNumeric(sAux) Then
                                            dMaximo = N2Local(sAux)
                                        End If
                                    End If
                                    dMinimo = 0
                                    If hsRegistro.ContainsKey("MINIMO") Then
                                        sAux = "" & hsRegistro("MINIMO")
                                        If IsNumeric(sAux) Then
                                            dMinimo = N2Local(sAux)
                                        End If
                                    End If

                                    'Dar valor a la nueva fila nueva
                                    rDrNuevaFila("Hora") = dFechaHora
                                    rDrNuevaFila("Maximo") = dMaximo
                                    rDrNuevaFila("Minimo") = dMinimo

                                    'añadir la fila al dt
                                    rDtDatos.Rows.Add(rDrNuevaFila)
                                End If
                            End If

                        Next
                    End If

                End If
            End If
        End If

        Return rDtDatos
    End Function

    ''' <summary>
    ''' Same as requesting a day with no comparison day. The Nothing passed as the comparison date
    ''' is ignored because the flag is False.
    ''' </summary>
    Function COMM_GET_PideACCUM(IDAgrupacion As Integer, dDia As Date) As DataTable
        Return COMM_GET_PideACCUM(IDAgrupacion, dDia, False, Nothing)
    End Function

    ''' <summary>
    ''' Fetches the accumulated energy, cost and CO2 for dDia as a Fecha/Energia/Coste/CO2 table,
    ''' from the "ACCUM" table only. When bComparativa is set, a second day is sent as
    ''' COMPARE_WITH_DAY.
    ''' </summary>
    Function COMM_GET_PideACCUM(IDAgrupacion As Integer, dDia As Date, bComparativa As Boolean, dDiaComparativa As Date) As DataTable

        'Def var
        Dim rDtDatos As DataTable = Nothing
        If IDAgrupacion <= 0 Or Not fMainForm.tcpCliente.Connected Then
            Return rDtDatos
        End If

        Dim sMensajeEnviar As String = "" 'Variable para almacenar comando y parámetros para enviar al servidor
        Dim sMensajeRecibido As String = "" 'Variable para almacenar respuesta al envio de la petición
        Dim sMensajeRecibidoPar2 As String
        Dim bLogCorrecto As Boolean

        sMensajeEnviar = AnexaAComunicacion("ACTION", "GETACCUM")
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "COMMID", PROP_IDComunicacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "IDCUST", cAppConfig.ID.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "ID", IDAgrupacion.ToString)
        sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "DAY", dDia.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

        If bComparativa Then
            sMensajeEnviar = AnexaAComunicacion(sMensajeEnviar, "COMPARE_WITH_DAY", dDiaComparativa.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        End If

        Dim dTiempoEnvio As Date = Now

        ' Three times the normal timeout, with the same single login-and-resend on "LOG=NOK" as
        ' the other requests.
        sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3)

        Dim dTiempoRecibo As Date = Now

        bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0
        If Not bLogCorrecto Then
            'posible desconexión, realizo login
            bLogCorrecto = REALIZA_LOGIN(False)
            If bLogCorrecto Then 'repito el mensaje
                sMensajeRecibidoPar2 = COMM_GET_Envio_SINCRONO(sMensajeEnviar, OPC_EsperaComunicacion * 3, PROP_IDComunicacion)
                bLogCorrecto = sMensajeRecibidoPar2.IndexOf("LOG=NOK") < 0

            End If
        End If

        'Comprobar que el contenido recibido no contiene instrucciones inválidas: NOK.
        If bLogCorrecto And sMensajeRecibidoPar2 <> "" And COMM_AccionYLogAutorizados(sMensajeRecibidoPar2) Then
            sMensajeRecibido = sMensajeRecibidoPar2
        End If

        If sMensajeRecibido = "" Then
            ' Here the function returns rDtDatos explicitly, which is still Nothing, for a
            ' rejected or empty reply.
            Return rDtDatos
        End If


        'añadir en la recepción las dos variables para capturar los datos que se envían desde el servidor
        Dim sHeaders As String = "FECHA;ENERGIA;COSTE;CO2"
        Dim sCabeceraDatos As String = "TABLE=ACCUM;"
        Dim sCabeceraDatos2 As String = ";ENDTABLE=ACCUM"
        ' 12 + 23 + 15 = 50 characters. A reply this short or shorter returns an empty four-column
        ' table.
        Dim nLongitudMinimaMensaje As Integer = (sCabeceraDatos & sHeaders & sCabeceraDatos2).Length

        rDtDatos = New DataTable
        rDtDatos.Columns.Add("Fecha", GetType(Date))
        rDtDatos.Columns.Add("Energia", GetType(Double))
        rDtDatos.Columns.Add("Coste", GetType(Double))
        rDtDatos.Columns.Add("CO2", GetType(Double))

        If sMensajeRecibido.Length > nLongitudMinimaMensaje Then
            'Estamos ante un mensaje de datos
            Dim nPosFinTabla As Integer = sMensajeRecibido.IndexOf(sCabeceraDatos2)
            Dim sDatos As String
            Dim nPosRegExtr As Integer
            Dim sRegistros() As String
            Dim hsRegistro As Hashtable
            Dim dFechaHora As Date
            Dim dEnergia As Double
            Dim dCoste As Double
            Dim dCO2 As Double
            Dim sRegistro As String
            Dim nConta As Integer
            Dim rDrNuevaFila As DataRow

            If sMensajeRecibido.Substring(0, sCabeceraDatos.Length) = sCabeceraDatos And nPosFinTabla > 0 Then

                'Cogemos sólo la parte que nos interesa del recibido (después de los punto y coma)
                sDatos = sMensajeRecibido.Substring(sCabeceraDatos.Length)
                nPosRegExtr = sDatos.IndexOf(sCabeceraDatos2)
                sDatos = sDatos.Substring(0, nPosRegExtr)
                nPosRegExtr = sDatos.IndexOf(COMM_InicioRegistros_Marcador)
                'Si se ha encontrado el texto separador, cogemos lo que hay a partir de esa posición
                If nPosRegExtr > 0 Then
                    Try
                        sDatos = sDatos.Substring(nPosRegExtr + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideACCUM", "1", "", "")
                        sDatos = ""
                    End Try

                End If
                If sDatos.Length > 0 Then
                    sRegistros = Split(sDatos, MYSQL_FinRegistro)

                    If sRegistros.Length > 0 Then
                        'Obtenemos los valores y los rellenamos en los dataTables
                        dFechaHora = #1/1/2000#
                        dEnergia = 0
                        dCoste = 0
                        dCO2 = 0
                        For nConta = 0 To sRegistros.Length - 1
                            sRegistro = sRegistros(nConta)
                            If sRegistro <> "" Then
                                hsRegistro = DividePaquete(sRegistro, sHeaders)


                                'Crear una nueva fila
                                rDrNuevaFila = rDtDatos.NewRow
                                ' Same rule as in COMM_GET_PideMYM: a valid FECHA sets the date,
                                ' an empty one adds 15 minutes to the previous date, and anything
                                ' else repeats it.
                                If hsRegistro.ContainsKey("FECHA") Then
                                    If IsDate(hsRegistro("FECHA")) Then
                                        dFechaHora = hsRegistro("FECHA")
                                    ElseIf hsRegistro("FECHA") = "" Then
                                        dFechaHora = dFechaHora.AddMinutes(15)
                                    End If
                                End If

                                dEnergia = 0
                                If hsRegistro.ContainsKey("ENERGIA") Then
                                    ' Prefixing "0" makes an empty field pass as numeric, so it
                                    ' still reaches DameValorNumericoDobleDeCampo. A leading
                                    ' minus, as in "-3", becomes "0-3", which is not numeric, so
                                    ' such a value stays 0.
                                    If IsNumeric("0" & hsRegistro("ENERGIA")) Then
                                        dEnergia = DameValorNumericoDobleDeCampo(hsRegistro("ENERGIA"))
                                    End If
                                End If

                                dCoste = 0
                                If hsRegistro.ContainsKey("COSTE") Then
                                    If IsNumeric("0" & hsRegistro("COSTE")) Then
                                        dCoste = DameValorNumericoDobleDeCampo(hsRegistro("COSTE"))
                                    End If
                                End If

                                dCO2 = 0
                                If hsRegistro.ContainsKey("CO2") Then
                                    If IsNumeric("0" & hsRegistro("CO2")) Then
                                        dCO2 = DameValorNumericoDobleDeCampo(hsRegistro("CO2"))
                                    End If
                                End If

                                'Dar valor a la nueva fila nueva
                                rDrNuevaFila("Fecha") = dFechaHora
                                rDrNuevaFila("Energia") = dEnergia
                                rDrNuevaFila("Coste") = dCoste
                                rDrNuevaFila("CO2") = dCO2

                                'añadir la fila al dt
                                rDtDatos.Rows.Add(rDrNuevaFila)


                            End If
                        Next

                        ' Returns as soon as the records are read. This returns the same table the
                        ' final Return would give.
                        Return rDtDatos
                    End If

                End If
            End If

        End If

        Return rDtDatos

    End Function

    ''' <summary>
    ''' After the same id and connection guard as the other requests, the whole fetch is delegated
    ''' to GET_EnergiaPorDispositivoYFecha. This function builds no message and does no parsing
    ''' itself.
    ''' </summary>
    Function COMM_GET_PideEnergiaPorDispositivoYFecha(IDDispositivo As Integer, dDesde As Date, dHasta As Date) As DataTable

        Dim rDtDatos As DataTable = Nothing

        If IDDispositivo <= 0 Or Not fMainForm.tcpCliente.Connected Then

            Return rDtDatos

        End If

        Dim sMensajeEnviar As String = "" 'Variable para almacenar comando y parámetros para enviar al servidor
        Dim sMensajeRecibido As String = "" 'Variable para almacenar respuesta al envio de la petición

        rDtDatos = GET_EnergiaPorDispositivoYFecha(IDDispositivo, dDesde, dHasta)


        Return rDtDatos

    End Function

#End Region

End Module
