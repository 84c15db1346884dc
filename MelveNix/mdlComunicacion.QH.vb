' Fetches quarter-hour energy data from a server over the TCP client held by fMainForm.tcpCliente,
' either for a grouping or for a device, and also fetches a weekly forecast, returning each as a
' DataTable. Each fetch builds a request, sends it synchronously and treats any response
' containing "LOG=NOK" as a failure, after which it calls REALIZA_LOGIN once and resends the same
' request. A good response is a text table framed by "TABLE=<name>;" and ";ENDTABLE=<name>": the
' header is removed up to COMM_InicioRegistros_Marcador, records are split on MYSQL_FinRegistro,
' and DividePaquete turns each record into a Hashtable whose keys fill one DataRow. For the two
' quarter-hour functions, text after the closing frame holds totals that reach the caller through
' ByRef arguments. COMM_GET_AseguraConexion_SINCRONO packages the send-and-retry step, and the
' forecast function uses it.
Partial Module mdlComunicacion


#Region "Asigna Property"
#End Region

#Region "Constantes"
    ' ACCIONES PARA EL SERVIDOR
#End Region

#Region "Envios-Peticiones"

    ''' <summary>
    ''' Returns Nothing when the grouping ID is 0 or less, when no connection exists even after a
    ''' login attempt, when the response still fails after the retry, or when
    ''' COMM_AccionYLogAutorizados rejects it. Otherwise it returns a table, which may have no rows.
    ''' An sTipo of "S" (spaces and case ignored) adds a CuentaQH column. Every row also gets
    ''' Modelo, PotenciaContratada and CosteKWH columns.
    ''' </summary>
    Public Function COMM_GET_PideQH_PorAgrupacion(ByVal IDAgrupacion As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String, ByRef dTotEnergy As Double, ByRef dTotCost As Double) As DataTable
        Dim dtTemporal As DataTable = Nothing
        Dim bResultadoOK, bEsSobre As Boolean
        Dim bSucedeErrorPeticion As Boolean
        Dim iMaxTiempoEsperaSegsRepeticion As Integer
        Dim sComando As String
        Dim drQH As DataRow


        ' The totals are reset before any exit, so on every failure path the caller gets 0 and
        ' never keeps its old values.
        dTotEnergy = 0
        dTotCost = 0

        ' The result of this login attempt is ignored because the Connected check on the next
        ' condition decides whether to go on.
        If Not fMainForm.tcpCliente.Connected Then
            REALIZA_LOGIN(False)
        End If

        ' Both conditions are evaluated because And does not short-circuit. No request is sent for
        ' an ID of 0 or less.
        If (IDAgrupacion > 0) And fMainForm.tcpCliente.Connected Then
            Dim sPeticion As String = ""
            Dim sRespuesta As String = ""

            ' sTipos = 'S' --> Con columna Cuenta Quarter Hours - Para Consumos y Resworting
            ' sTipos <> 'S' --> Sin columna Cuenta Quarter Hours
            sTipo = sTipo.Trim.ToUpper
            ' The normalized sTipo is also sent in the request, so the server and this parser
            ' agree on whether CUENTAQH is present.
            bEsSobre = (sTipo = "S")
            ' The same wait is used for the first send and for the one resend after a relogin.
            iMaxTiempoEsperaSegsRepeticion = OPC_EsperaComunicacion

#Region "Intentamos pedir los datos de consumo"
            sPeticion = GET_PedirQH_PorAgrupacion(IDAgrupacion, PROP_IDComunicacion, cAppConfig.ID, dDesde, dHasta, sTipo)

            sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, iMaxTiempoEsperaSegsRepeticion)
            ' An empty response contains no "LOG=NOK" and so counts as OK here. That is why the
            ' next check also requires sRespuesta to be non-empty.
            bResultadoOK = (sRespuesta.IndexOf("LOG=NOK") < 0)

            ' There is only one retry, and only if REALIZA_LOGIN succeeds. If the relogin fails,
            ' bResultadoOK stays False and the function returns Nothing.
            If Not bResultadoOK Then
                'Puede haber caído la consexión, tenemos el programa en modo Desconectado.
                'O fallar la comunicación por cualquier otro motivo.

                If REALIZA_LOGIN(False) Then
                    'Lanza de nuevo el comando anterior
                    sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, iMaxTiempoEsperaSegsRepeticion)
                    bResultadoOK = (sRespuesta.IndexOf("LOG=NOK") < 0)
                End If
            End If

#Region "Tratamos la respuesta con normalidad"
            If bResultadoOK And (sRespuesta <> "") And COMM_AccionYLogAutorizados(sRespuesta) Then
                Dim RH As Hashtable
                Dim sPreDescriptor As String
                Dim sPosDescriptor As String
                Dim iPosDesc As Integer
                Dim iLongDescriptor As Integer
                Dim sDESCRIPTOR As String
                Dim LongCampos As Integer
                Dim dPotContrada As Double
                Dim dCosteKWH As Double

                If bEsSobre Then
                    ' The records are positional, so this order has to match the server's field
                    ' order. The keys looked up for each record below are these names.
                    sDESCRIPTOR = "FECHAHORA;ENERGIA;COSTE;CO2;CUENTAQH;MAX_PACTIVA;MAX_PACTIVA_FECHAHORA"
                Else
                    sDESCRIPTOR = "FECHAHORA;ENERGIA;COSTE;CO2;MAX_PACTIVA;MAX_PACTIVA_FECHAHORA"
                End If
                sPreDescriptor = "TABLE=DAYQH" & ";"
                sPosDescriptor = ";ENDTABLE=DAYQH"

                ' This is the length of a frame that holds only the descriptor. For "S" it is 12 +
                ' 70 + 15 = 97, and otherwise 12 + 61 + 15 = 88. The response has to be longer
                ' than this to be parsed.
                LongCampos = (sPreDescriptor & sDESCRIPTOR & sPosDescriptor).Length

                ' CuentaQH is inserted in the middle only for "S", so column positions differ
                ' between the two types. Callers should address columns by name.
                dtTemporal = New DataTable
                dtTemporal.Columns.Add("FechaHora", GetType(Date))
                dtTemporal.Columns.Add("Energia", GetType(Double))
                dtTemporal.Columns.Add("Coste", GetType(Double))
                dtTemporal.Columns.Add("CO2", GetType(Double))
                If bEsSobre Then dtTemporal.Columns.Add("CuentaQH", GetType(Double))
                dtTemporal.Columns.Add("Max_PActiva", GetType(Double))
                dtTemporal.Columns.Add("Max_PActiva_FechaHora", GetType(Date))
                dtTemporal.Columns.Add("Modelo", GetType(Double))
                dtTemporal.Columns.Add("PotenciaContratada", GetType(Double))
                dtTemporal.Columns.Add("CosteKWH", GetType(Double))


                ' These stay 0 when the response has no trailer after the closing frame.
                dPotContrada = 0
                dCosteKWH = 0

                'Obtenemos los datos finales de la potencia y costes enviados a la unidad.
                iPosDesc = sRespuesta.IndexOf(sPosDescriptor)
                ' The closing marker is used only when found after position 0. The response is
                ' then cut to end exactly at the marker, so the end-of-frame test below sees it as
                ' the last text. Everything after the marker is read as trailer fields.
                If iPosDesc > 0 Then
                    iPosDesc = iPosDesc + sPosDescriptor.Length
                    Dim sDatosFinales As String = sRespuesta.Substring(iPosDesc)
                    sRespuesta = sRespuesta.Substring(0, iPosDesc)
                    If sDatosFinales.Length > 0 Then
                        ' The separator right after the marker is dropped before DividePaquete
                        ' reads the trailer.
                        If sDatosFinales.Substring(0, 1) = ";" Then
                            sDatosFinales = sDatosFinales.Substring(1)
                        End If

                        RH = DividePaquete(sDatosFinales)
                        'Obtenemos la potencia contratada.
                        If RH.Contains("PC") Then
                            ' The "0" prefix lets an empty PC value pass the numeric test: ""
                            ' becomes "0". A non-numeric PC leaves dPotContrada at 0.
                            If IsNumeric("0" + RH.Item("PC").ToString) Then
                                dPotContrada = DameValorNumericoDobleDeCampo(RH.Item("PC"))
                            End If
                        End If

                        'Obtenemos el TotEnergy
                        If RH.Contains("TOTENERGY") Then
                            ' Unlike TOTCOST, TOTENERGY goes straight to
                            ' DameValorNumericoDobleDeCampo without an IsNumeric check.
                            dTotEnergy = DameValorNumericoDobleDeCampo(RH.Item("TOTENERGY"))
                        End If
                        'Obtenemos la TotCost
                        If RH.Contains("TOTCOST") Then
                            If IsNumeric(RH.Item("TOTCOST")) Then
                                dTotCost = DameValorNumericoDobleDeCampo(RH.Item("TOTCOST"))
                            End If
                        End If
                    End If
                End If

                ' AndAlso short-circuits, so both Substring calls run only once the length test
                ' guarantees the string is long enough to hold both markers.
                If (sRespuesta.Length > LongCampos) _
                  AndAlso (sRespuesta.Substring(0, sPreDescriptor.Length) = sPreDescriptor) _
                  AndAlso (sRespuesta.Substring(sRespuesta.Length - sPosDescriptor.Length, sPosDescriptor.Length) = sPosDescriptor) Then

                    Dim iPosVal As Integer

                    ' These two cuts remove the opening and closing frame, leaving the descriptor
                    ' header followed by the records.
                    sRespuesta = sRespuesta.Substring(sPreDescriptor.Length)
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - sPosDescriptor.Length)
                    ' When the marker is missing or sits at position 0, sRespuesta is split as it
                    ' stands.
                    iPosVal = sRespuesta.IndexOf(COMM_InicioRegistros_Marcador)
                    If iPosVal > 0 Then
                        Try
                            sRespuesta = sRespuesta.Substring(iPosVal + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            ' A failed cut is logged and leaves sRespuesta empty, so the caller
                            ' gets a table with its columns but no rows.
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideQH", "1", "", "")
                            sRespuesta = ""
                        End Try
                    End If

                    If sRespuesta.Length > 0 Then
                        ' Parte los datos
                        Dim vDeDatos() As String = Split(sRespuesta, MYSQL_FinRegistro)

                        If vDeDatos.Length > 0 Then
                            Dim i As Integer


                            Dim dFechaHora As Date
                            Dim dEnergy As Double
                            Dim dCoste As Double
                            Dim dCO2 As Double
                            Dim dCuentaQH As Double
                            Dim dMax_PActiva As Double
                            Dim dMax_PActiva_FechaHora As Date
                            Dim DModelo As Double

                            Dim iValor As Integer

                            ' This is only a seed. A record with an empty FECHAHORA gets the
                            ' previous timestamp plus 15 minutes, so a leading record without a
                            ' date is based on this fixed value.
                            dFechaHora = "1-1-2000"
                            dCoste = 0
                            dEnergy = 0
                            dCO2 = 0
                            dCuentaQH = 0
                            dMax_PActiva = 0
                            DModelo = 0

                            Dim iNumRegistro As Integer = 1
                            Dim sDatos As String = ""

                            For i = 0 To vDeDatos.Length - 1
                                sDatos = vDeDatos(i)

                                ' Empty pieces, such as the one after a trailing
                                ' MYSQL_FinRegistro, are skipped and produce no row.
                                If sDatos <> "" Then
                                    RH = DividePaquete(sDatos, sDESCRIPTOR)
                                    drQH = dtTemporal.NewRow()

                                    'Obtenemos la fecha
                                    If RH.ContainsKey("FECHAHORA") Then
                                        ' A valid date replaces the running timestamp. An empty
                                        ' value advances it by 15 minutes: a record at 10:00
                                        ' followed by two empty ones gives 10:15 and 10:30. Any
                                        ' other value, or a missing key, keeps the previous
                                        ' timestamp unchanged.
                                        If IsDate(RH.Item("FECHAHORA")) Then
                                            dFechaHora = RH.Item("FECHAHORA")
                                        ElseIf RH.Item("FECHAHORA") = "" Then
                                            dFechaHora = dFechaHora.AddMinutes(15)
                                        Else
                                            'Error lectura de Fecha y Hora
                                        End If
                                    End If

                                    'Obtenemos la energía consumida.
                                    dEnergy = 0
                                    ' Each measure is reset before it is read, so a field missing
                                    ' from one record becomes 0 instead of carrying over from the
                                    ' previous record.
                                    If RH.ContainsKey("ENERGIA") Then
                                        dEnergy = DameValorNumericoDobleDeCampo(RH.Item("ENERGIA"))
                                    End If

                                    'Obtenemos el coste
                                    dCoste = 0
                                    If RH.ContainsKey("COSTE") Then
                                        dCoste = DameValorNumericoDobleDeCampo(RH.Item("COSTE"))
                                    End If

                                    'Obtenemos el CO2
                                    dCO2 = 0
                                    If RH.ContainsKey("CO2") Then
                                        dCO2 = DameValorNumericoDobleDeCampo(RH.Item("CO2"))
                                    End If

                                    'Obtener los contadores Quarter Horas
                                    If bEsSobre Then
                                        ' CuentaQH is read and stored only for "S", because only
                                        ' then does the table have that column.
                                        dCuentaQH = 0
                                        If RH.ContainsKey("CUENTAQH") Then
                                            dCuentaQH = DameValorNumericoDobleDeCampo(RH.Item("CUENTAQH"))
                                        End If
                                    End If

                                    'Obtenemos la potencia activa máxima
                                    dMax_PActiva = 0
                                    If RH.ContainsKey("MAX_PACTIVA") Then
                                        dMax_PActiva = DameValorNumericoDobleDeCampo(RH.Item("MAX_PACTIVA"))
                                    End If

                                    ' Añadido movido de sitio el 23-3-2017
                                    'Obtenemos la fechaHora correspondiente a la MaxPActiva
                                    dMax_PActiva_FechaHora = dFechaHora
                                    ' MAX_PACTIVA_FECHAHORA packs minutes and seconds as one
                                    ' number mmss, combined with the date and hour of the current
                                    ' FechaHora. For example, 1234 gives minute 12 and second 34,
                                    ' and an empty value becomes "0", which gives minute 0 and
                                    ' second 0. Both parts must be below 60, or the Date
                                    ' constructor throws. Without this field, the time of the
                                    ' maximum is FechaHora itself.
                                    If RH.ContainsKey("MAX_PACTIVA_FECHAHORA") Then
                                        iValor = CInt(DameValorNumericoDobleDeCampo(RH.Item("MAX_PACTIVA_FECHAHORA")))
                                        iValor = ("0" & RH.Item("MAX_PACTIVA_FECHAHORA"))
                                        Dim curMin As Integer = Int(iValor / 100)
                                        Dim curSec As Integer = iValor Mod 100
                                        dMax_PActiva_FechaHora = New Date(dFechaHora.Year, dFechaHora.Month, dFechaHora.Day, dFechaHora.Hour, curMin, curSec)
                                    End If


                                    'Obtenemos el modelo
                                    DModelo = 0
                                    ' MODELO is not in sDESCRIPTOR, so it is found only if
                                    ' DividePaquete returns that key. Otherwise it stays 0.
                                    If RH.ContainsKey("MODELO") Then
                                        DModelo = DameValorNumericoDobleDeCampo(RH.Item("MODELO"))
                                    End If

                                    drQH.Item("FechaHora") = dFechaHora
                                    drQH.Item("Energia") = dEnergy
                                    drQH.Item("Coste") = dCoste
                                    drQH.Item("CO2") = dCO2
                                    If bEsSobre Then drQH.Item("CuentaQH") = dCuentaQH
                                    drQH.Item("Max_PActiva") = dMax_PActiva
                                    drQH.Item("Max_PActiva_FechaHora") = dMax_PActiva_FechaHora
                                    drQH.Item("Modelo") = DModelo

                                    ' Every row gets the same contracted-power value, taken once
                                    ' from the trailer.
                                    If Not IsNothing(dPotContrada) Then
                                        drQH.Item("PotenciaContratada") = dPotContrada
                                    End If

                                    ' Energy is divided by 4 before dividing the cost by it. For
                                    ' example, Coste 2 and Energia 8 give 2 / (8 / 4) = 1. Zero
                                    ' energy gives 0.
                                    If dEnergy <> 0 Then dCosteKWH = dCoste / (dEnergy / 4) Else dCosteKWH = 0
                                    If Not IsNothing(dCosteKWH) Then
                                        drQH.Item("CosteKWH") = dCosteKWH
                                    End If


                                    iNumRegistro = iNumRegistro + 1
                                    ' Rows are added in the order the server sent them.
                                    dtTemporal.Rows.Add(drQH)
                                End If
                            Next i

                        End If

                    End If
                End If
            End If
#End Region


#End Region

        End If

        ' Returns Nothing on any early failure, so callers must test for Nothing before using the
        ' table.
        Return dtTemporal
    End Function
    ''' <summary>
    ''' Follows the same flow as COMM_GET_PideQH_PorAgrupacion but for one device. The table has no
    ''' Modelo or PotenciaContratada columns, and any PC value in the trailer is not read. It
    ''' returns Nothing under the same conditions.
    ''' </summary>
    Public Function COMM_GET_PideQH_PorDispositivo(ByVal IDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String, ByRef dTotEnergy As Double, ByRef dTotCost As Double) As DataTable
        Dim dtTemporal As DataTable = Nothing
        Dim bResultadoOK, bEsSobre As Boolean
        Dim bSucedeErrorPeticion As Boolean
        Dim iMaxTiempoEsperaSegsRepeticion As Integer
        Dim drQH As DataRow

        ' The totals are reset first so every failure path returns 0 through the ByRef arguments.
        dTotEnergy = 0
        dTotCost = 0

        If Not fMainForm.tcpCliente.Connected Then
            REALIZA_LOGIN(False)
        End If

        ' A device ID of 0 or less, or a connection that the login attempt did not restore, skips
        ' the request and returns Nothing.
        If (IDDispositivo > 0) And fMainForm.tcpCliente.Connected Then
            Dim sPeticion As String = ""
            Dim sRespuesta As String = ""

            ' sTipos = 'S' --> Con columna Cuenta Quarter Hours - Para Consumos y Resworting
            ' sTipos <> 'S' --> Sin columna Cuenta Quarter Hours
            sTipo = sTipo.Trim.ToUpper
            bEsSobre = (sTipo = "S")
            iMaxTiempoEsperaSegsRepeticion = OPC_EsperaComunicacion

#Region "Intentamos pedir los datos de consumo"
            ' The request carries the same communication and configuration IDs as the grouping
            ' version. Only the builder differs.
            sPeticion = GET_PedirQH_PorDispositivo(IDDispositivo, PROP_IDComunicacion, cAppConfig.ID, dDesde, dHasta, sTipo)

            sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, iMaxTiempoEsperaSegsRepeticion)
            ' A successful result only needs the absence of "LOG=NOK". An empty response passes
            ' here and is rejected by the non-empty test further on.
            bResultadoOK = (sRespuesta.IndexOf("LOG=NOK") < 0)

            If Not bResultadoOK Then
                'Puede haber caído la consexión, tenemos el programa en modo Desconectado.
                'O fallar la comunicación por cualquier otro motivo.

                If REALIZA_LOGIN(False) Then
                    'Lanza de nuevo el comando anterior
                    sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, iMaxTiempoEsperaSegsRepeticion)
                    bResultadoOK = (sRespuesta.IndexOf("LOG=NOK") < 0)
                End If
            End If

#Region "Tratamos la respuesta con normalidad"
            ' The authorization check receives the full response, before the trailer is cut off.
            If bResultadoOK And (sRespuesta <> "") And COMM_AccionYLogAutorizados(sRespuesta) Then
                Dim RH As Hashtable
                Dim sPreDescriptor As String
                Dim sPosDescriptor As String
                Dim iPosDesc As Integer
                Dim iLongDescriptor As Integer
                Dim sDESCRIPTOR As String
                Dim LongCampos As Integer
                Dim dCosteKWH As Double

                If bEsSobre Then
                    sDESCRIPTOR = "FECHAHORA;ENERGIA;COSTE;CO2;CUENTAQH;MAX_PACTIVA;MAX_PACTIVA_FECHAHORA"
                Else
                    sDESCRIPTOR = "FECHAHORA;ENERGIA;COSTE;CO2;MAX_PACTIVA;MAX_PACTIVA_FECHAHORA"
                End If
                sPreDescriptor = "TABLE=DAYQH" & ";"
                sPosDescriptor = ";ENDTABLE=DAYQH"

                ' The minimum length is the same as for the grouping: 97 for "S" and 88 otherwise.
                LongCampos = (sPreDescriptor & sDESCRIPTOR & sPosDescriptor).Length

                dtTemporal = New DataTable
                dtTemporal.Columns.Add("FechaHora", GetType(Date))
                dtTemporal.Columns.Add("Energia", GetType(Double))
                dtTemporal.Columns.Add("Coste", GetType(Double))
                dtTemporal.Columns.Add("CO2", GetType(Double))
                If bEsSobre Then dtTemporal.Columns.Add("CuentaQH", GetType(Double))
                dtTemporal.Columns.Add("Max_PActiva", GetType(Double))
                dtTemporal.Columns.Add("Max_PActiva_FechaHora", GetType(Date))
                ' CosteKWH directly follows the maximum-power columns here, so column positions
                ' differ from the grouping table.
                dtTemporal.Columns.Add("CosteKWH", GetType(Double))


                dCosteKWH = 0

                'Obtenemos los datos finales de la potencia y costes enviados a la unidad.
                iPosDesc = sRespuesta.IndexOf(sPosDescriptor)
                ' The totals are read from the trailer only when the closing marker appears after
                ' position 0. Otherwise both stay 0.
                If iPosDesc > 0 Then
                    iPosDesc = iPosDesc + sPosDescriptor.Length
                    Dim sDatosFinales As String = sRespuesta.Substring(iPosDesc)
                    sRespuesta = sRespuesta.Substring(0, iPosDesc)
                    If sDatosFinales.Length > 0 Then
                        If sDatosFinales.Substring(0, 1) = ";" Then
                            sDatosFinales = sDatosFinales.Substring(1)
                        End If

                        RH = DividePaquete(sDatosFinales)

                        'Obtenemos el TotEnergy
                        If RH.Contains("TOTENERGY") Then
                            dTotEnergy = DameValorNumericoDobleDeCampo(RH.Item("TOTENERGY"))
                        End If
                        'Obtenemos la TotCost
                        If RH.Contains("TOTCOST") Then
                            If IsNumeric(RH.Item("TOTCOST")) Then
                                dTotCost = DameValorNumericoDobleDeCampo(RH.Item("TOTCOST"))
                            End If
                        End If
                    End If
                End If

                ' AndAlso makes the two Substring checks run only on strings already longer than
                ' the empty frame.
                If (sRespuesta.Length > LongCampos) _
                  AndAlso (sRespuesta.Substring(0, sPreDescriptor.Length) = sPreDescriptor) _
                  AndAlso (sRespuesta.Substring(sRespuesta.Length - sPosDescriptor.Length, sPosDescriptor.Length) = sPosDescriptor) Then

                    Dim iPosVal As Integer

                    sRespuesta = sRespuesta.Substring(sPreDescriptor.Length)
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - sPosDescriptor.Length)
                    iPosVal = sRespuesta.IndexOf(COMM_InicioRegistros_Marcador)
                    If iPosVal > 0 Then
                        Try
                            sRespuesta = sRespuesta.Substring(iPosVal + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            ' The log uses the same tag as the grouping version, so a log entry
                            ' does not show which of the two functions failed.
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideQH", "1", "", "")
                            sRespuesta = ""
                        End Try
                    End If

                    If sRespuesta.Length > 0 Then
                        ' Parte los datos
                        Dim vDeDatos() As String = Split(sRespuesta, MYSQL_FinRegistro)

                        If vDeDatos.Length > 0 Then
                            Dim i As Integer

                            Dim dFechaHora As Date
                            Dim dEnergy As Double
                            Dim dCoste As Double
                            Dim dCO2 As Double
                            Dim dCuentaQH As Double
                            Dim dMax_PActiva As Double
                            Dim dMax_PActiva_FechaHora As Date


                            ' This seed matters only when the first records have an empty
                            ' FECHAHORA, which adds 15 minutes to the previous timestamp.
                            dFechaHora = "1-1-2000"
                            dCoste = 0
                            dEnergy = 0
                            dCO2 = 0
                            dCuentaQH = 0
                            dMax_PActiva = 0

                            Dim iNumRegistro As Integer = 1
                            Dim sDatos As String = ""

                            For i = 0 To vDeDatos.Length - 1
                                sDatos = vDeDatos(i)

                                If sDatos <> "" Then
                                    RH = DividePaquete(sDatos, sDESCRIPTOR)
                                    drQH = dtTemporal.NewRow()

                                    'Obtenemos la fecha
                                    If RH.ContainsKey("FECHAHORA") Then
                                        If IsDate(RH.Item("FECHAHORA")) Then
                                            dFechaHora = RH.Item("FECHAHORA")
                                        ElseIf RH.Item("FECHAHORA") = "" Then
                                            ' An empty date continues the sequence in 15-minute
                                            ' steps. An unreadable, non-empty date repeats the
                                            ' previous timestamp.
                                            dFechaHora = dFechaHora.AddMinutes(15)
                                        Else
                                            'Error lectura de Fecha y Hora
                                        End If
                                    End If

                                    'Obtenemos la energía consumida.
                                    dEnergy = 0
                                    If RH.ContainsKey("ENERGIA") Then
                                        dEnergy = DameValorNumericoDobleDeCampo(RH.Item("ENERGIA"))
                                    End If

                                    'Obtenemos el coste
                                    dCoste = 0
                                    If RH.ContainsKey("COSTE") Then
                                        dCoste = DameValorNumericoDobleDeCampo(RH.Item("COSTE"))
                                    End If

                                    'Obtenemos el CO2
                                    dCO2 = 0
                                    If RH.ContainsKey("CO2") Then
                                        dCO2 = DameValorNumericoDobleDeCampo(RH.Item("CO2"))
                                    End If

                                    'Obtener los contadores Quarter Horas
                                    If bEsSobre Then
                                        dCuentaQH = 0
                                        If RH.ContainsKey("CUENTAQH") Then
                                            dCuentaQH = DameValorNumericoDobleDeCampo(RH.Item("CUENTAQH"))
                                        End If
                                    End If

                                    'Obtenemos la potencia activa máxima
                                    dMax_PActiva = 0
                                    If RH.ContainsKey("MAX_PACTIVA") Then
                                        dMax_PActiva = DameValorNumericoDobleDeCampo(RH.Item("MAX_PACTIVA"))
                                    End If

                                    ' Añadido movido de sitio el 23-3-2017
                                    'Obtenemos la fechaHora correspondiente a la MaxPActiva
                                    dMax_PActiva_FechaHora = dFechaHora
                                    ' The value is read as mmss and placed in the current
                                    ' FechaHora's hour. For example, 503 gives minute 5 and second
                                    ' 3. Minutes or seconds of 60 or more make the Date
                                    ' constructor throw.
                                    If RH.ContainsKey("MAX_PACTIVA_FECHAHORA") Then
                                        Dim valor As Integer = CInt(DameValorNumericoDobleDeCampo(RH.Item("MAX_PACTIVA_FECHAHORA")))
                                        valor = ("0" & RH.Item("MAX_PACTIVA_FECHAHORA"))
                                        Dim curMin As Integer = Int(valor / 100)
                                        Dim curSec As Integer = valor Mod 100
                                        dMax_PActiva_FechaHora = New Date(dFechaHora.Year, dFechaHora.Month, dFechaHora.Day, dFechaHora.Hour, curMin, curSec)
                                    End If

                                    drQH.Item("FechaHora") = dFechaHora
                                    drQH.Item("Energia") = dEnergy
                                    drQH.Item("Coste") = dCoste
                                    drQH.Item("CO2") = dCO2
                                    If bEsSobre Then drQH.Item("CuentaQH") = dCuentaQH
                                    drQH.Item("Max_PActiva") = dMax_PActiva
                                    drQH.Item("Max_PActiva_FechaHora") = dMax_PActiva_FechaHora

                                    ' For example, Coste 2 and Energia 8 give 2 / (8 / 4) = 1.
                                    ' Zero energy gives 0.
                                    If dEnergy <> 0 Then dCosteKWH = dCoste / (dEnergy / 4) Else dCosteKWH = 0
                                    If Not IsNothing(dCosteKWH) Then
                                        drQH.Item("CosteKWH") = dCosteKWH
                                    End If

                                    iNumRegistro = iNumRegistro + 1
                                    ' The row is added even when some fields were missing, with 0
                                    ' in their place.
                                    dtTemporal.Rows.Add(drQH)
                                End If
                            Next i
                        End If
                    End If
                End If
            End If
#End Region

#End Region

        End If

        Return dtTemporal
    End Function
    ''' <summary>
    ''' Sends the request and, if the reply contains "LOG=NOK" and REALIZA_LOGIN succeeds, sends it
    ''' once more. Unlike the quarter-hour functions, it returns the second reply without checking
    ''' it, so the caller has to test for "LOG=NOK" itself.
    ''' </summary>
    Public Function COMM_GET_AseguraConexion_SINCRONO(ByVal sPeticion As String, _
                                                  ByVal iEsperaComunicaciones As Integer) As String
        Dim sResultado As String
        Dim bResultadoOK As Boolean

        sResultado = ""

        ' Hacemos la comunicación
        sResultado = COMM_GET_Envio_SINCRONO(sPeticion, iEsperaComunicaciones)
        bResultadoOK = (sResultado.IndexOf("LOG=NOK") < 0)

        If Not bResultadoOK Then
            'Puede haber caído la consexión, tenemos el programa en modo Desconectado.
            'O fallar la comunicación por cualquier otro motivo.

            If REALIZA_LOGIN(False) Then
                'Lanza de nuevo el comando anterior

                sResultado = COMM_GET_Envio_SINCRONO(sPeticion, iEsperaComunicaciones)
            End If
        End If

        ' This is either the first reply, when it was OK or the relogin failed, or the reply to
        ' the resend.
        Return sResultado
    End Function


    ''' <summary>
    ''' Returns Nothing when the grouping ID is 0 or less or the client is not connected, and unlike
    ''' the quarter-hour functions it makes no login attempt first. The reply is read as
    ''' FORECASTFOR/ENERGY records in a DAYQH_WEEKLYFORECAST table.
    ''' </summary>
    Public Function COMM_GET_PideQH_PrevisionSemanal(ByVal iIDAgrupacion As Integer, ByVal dDesde As Date, ByVal iIDFiltro As Integer) As DataTable
        Dim tResultado As DataTable = Nothing

        If (iIDAgrupacion > 0) And fMainForm.tcpCliente.Connected Then
            Dim sPeticion As String
            sPeticion = ""
            Dim sRespuesta As String
            sRespuesta = ""

            ' A negative filter is sent as 0.
            If iIDFiltro < 0 Then iIDFiltro = 0

            ' The request is built as successive key/value pairs, starting from the action and
            ' followed by the communication ID, grouping, start time and filter.
            sPeticion = AnexaAComunicacion("ACTION", "GETQH_WEEKLYFORECAST")
            sPeticion = AnexaAComunicacion(sPeticion, "COMMID", PROP_IDComunicacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "ID", iIDAgrupacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "FROM", dDesde.ToString("yyyy-MM-dd HH:mm:ss"))
            sPeticion = AnexaAComunicacion(sPeticion, "FILTER", iIDFiltro.ToString)

            ' This request waits twice the usual communication time and gets one
            ' relogin-and-resend through COMM_GET_AseguraConexion_SINCRONO.
            sRespuesta = COMM_GET_AseguraConexion_SINCRONO(sPeticion, OPC_EsperaComunicacion * 2)

            ' Trailing line feeds and carriage returns are removed only from a reply without
            ' "LOG=NOK". For example, a reply ending in CR LF loses both characters, so the frame
            ' can end exactly with the closing marker.
            If sRespuesta.IndexOf("LOG=NOK") < 0 Then

                'Quitar los caracteres extraños del final, para que no afecten al procesado de datos.
                While sRespuesta.Length > 0
                    Dim cCaracExtraños As String = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                    If (Asc(cCaracExtraños) = 10) Or (Asc(cCaracExtraños) = 13) Then
                        sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                    Else
                        Exit While
                    End If
                End While
            End If

            Dim sDescriptor As String = "FORECASTFOR;ENERGY"

            Dim sCabecera As String = "DAYQH_WEEKLYFORECAST"

            ' This is the exact text of a table that has a descriptor but no records. Finding it
            ' sends control to the Else branch.
            Dim sMarcaInicioNoExisteTabla As String = "TABLE=" & sCabecera & ";" & sDescriptor & ";ENDTABLE=" & sCabecera
            Dim sMarcaCabeceraDescriptor As String = sDescriptor
            ' The result gets its two columns only on this path. The Else branch replaces it with
            ' a table that has no columns.
            tResultado = New DataTable
            tResultado.Columns.Add("FechaHora", GetType(Date))
            tResultado.Columns.Add("Energia", GetType(Double))


            Dim sMarcaInicio As String = "TABLE=" & sCabecera & ";"
            Dim sMarcaFinal As String = ";ENDTABLE"
            Dim sMarcaFinal2 As String = sMarcaFinal & "=" & sCabecera

            ' This requires that the reply is not the empty-table frame and that it contains both
            ' the opening and the closing marker. A reply that failed with "LOG=NOK" normally
            ' lacks these markers and ends in the Else branch.
            If sRespuesta.IndexOf(sMarcaInicioNoExisteTabla) < 0 And sRespuesta.Contains(sMarcaInicio) And sRespuesta.Contains(sMarcaFinal2) Then
                ' The Substring cannot throw here, because the Contains test above guarantees the
                ' reply is at least as long as sMarcaInicio.
                If sRespuesta.Substring(0, sMarcaInicio.Length) = sMarcaInicio And sRespuesta.IndexOf(sMarcaFinal2) > 0 Then
                    Dim sObjetos As String = ""
                    sObjetos = sRespuesta.Substring(sMarcaInicio.Length)
                    Dim idiv As Integer = sObjetos.IndexOf(";~;")
                    If idiv = 0 Then
                        idiv = sObjetos.IndexOf(sMarcaFinal2)
                    End If
                    If idiv > 0 Then
                        sObjetos = sObjetos.Substring(0, idiv).ToUpper
                    End If

                    ' This removes the opening marker and as many trailing characters as the
                    ' closing marker has. That lines up only when the reply ends with the closing
                    ' marker, which the CR/LF trim above allows.
                    sCabecera = sRespuesta.Substring(sMarcaInicio.Length)
                    sCabecera = sCabecera.Substring(0, sCabecera.Length - sMarcaFinal2.Length)
                    ' As in the quarter-hour functions, the header before this marker is dropped
                    ' only when the marker is found after position 0.
                    Dim ipos As Integer = sCabecera.IndexOf(COMM_InicioRegistros_Marcador)
                    If ipos > 0 Then
                        Try
                            sCabecera = sCabecera.Substring(ipos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            ' A failed cut is logged and leaves sCabecera empty, which yields the
                            ' two-column table with no rows.
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideQH_PrevisionSemanal", "1", "", "")
                            sCabecera = ""
                        End Try
                    End If
                    ' Anything from the first ";ENDTABLE" onward is cut off, including a closing
                    ' marker left behind when the previous cut did not line up.
                    ipos = sCabecera.IndexOf(sMarcaFinal)
                    If ipos > 0 Then
                        ' Parte los datos
                        sCabecera = sCabecera.Substring(0, ipos)
                    End If
                    ' Surrounding spaces are trimmed so that a body made only of whitespace counts
                    ' as empty.
                    sCabecera = sCabecera.Trim
                    If sCabecera.Length > 0 Then

                        ' Each piece between MYSQL_FinRegistro separators is one forecast record.
                        ' Empty pieces are skipped in the loop below.
                        Dim vDeDatos() As String = Split(sCabecera, MYSQL_FinRegistro)

                        Dim RH As Hashtable
                        If vDeDatos.Length > 0 Then
                            Dim i As Integer
                            Dim sDatos As String

                            For i = 0 To vDeDatos.Length - 1
                                sDatos = vDeDatos(i)
                                If sDatos <> "" Then
                                    RH = DividePaquete(sDatos, sMarcaCabeceraDescriptor)
                                    Dim NR As DataRow = tResultado.NewRow()
                                    Dim dFechaHora As Date
                                    Dim dEnergia As Double

                                    ' HT_ObtenerValor reads each key as the requested type, and
                                    ' the results fill one row per record in server order.
                                    dFechaHora = HT_ObtenerValor(RH, "FORECASTFOR", GetType(Date))
                                    dEnergia = HT_ObtenerValor(RH, "ENERGY", GetType(Double))

                                    'Rellenamos la nueva línea
                                    NR.Item("FechaHora") = dFechaHora
                                    NR.Item("Energia") = dEnergia

                                    tResultado.Rows.Add(NR)
                                End If
                            Next i
                        End If
                    End If
                End If
            Else
                ' A reply that holds the empty-table frame, or lacks either marker, gives a new
                ' DataTable without columns, unlike the two-column table returned for a parsed
                ' reply.
                tResultado = New DataTable
            End If
        End If

        ' Returns Nothing, a table without columns, or a FechaHora/Energia table, so callers must
        ' handle all three cases.
        Return tResultado
    End Function
#End Region

End Module
