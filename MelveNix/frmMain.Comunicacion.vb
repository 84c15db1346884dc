' Handles the client's TCP traffic and the main form's selection lists. tcpCliente_Recepcion
' splits the shared receive buffer COMM_Parte_Recibida into packets ending in COMM_Fin, publishes
' each one in COMM_Recepcion, runs the measurement ACK check, passes the packet to ProcesaPaquete
' and then posts the next BeginReceive. GET_Groups, GET_Dev_and_Groups and CL_IAM build requests
' with AnexaAComunicacion and send them synchronously through the GET_Groups(String) overload,
' then give the reply to ProcesaPaquete. GET_Dev_and_Groups merges dtAgrupacionesAutorizadas into
' dtMedidoresYAgrupaciones. ClienteCambiado filters that table by the chosen client to fill
' lstMedidores, so GET_Dev_and_Groups must run first.
Imports Dart.PowerTCP.Sockets

Imports DevExpress.XtraBars

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Variables GLOBALES"

#End Region

#Region "Eventos"

    '-------------------------------------
    'RECEPCION DATOS DE LA COMUNICACION
    '-------------------------------------
    Private Sub tcpCliente_Recepcion()
        Dim iPosicionFin As Integer
        Dim sPaqueteRecibido As String
        Dim sFin As String
        Dim bContinuarRecorriendo As Boolean

        ' Finds the first terminator. A result of -1 means there is no complete packet yet, so the
        ' loop is skipped and the partial text stays in COMM_Parte_Recibida until the next receive
        ' adds to it.
        iPosicionFin = COMM_Parte_Recibida.IndexOf(COMM_Fin)

        ' Any incoming data moves the next IAM deadline TMR_TiempoControlIAM seconds forward, but
        ' only while the IAM timer is running.
        If tmrIAM.Enabled Then
            dIAM_PROXIMO = Now.AddSeconds(TMR_TiempoControlIAM)
        End If

        ' If RECONNECT_NOW appears anywhere in the buffer, a new login starts and the buffer is
        ' not parsed on this pass.
        If COMM_Parte_Recibida.IndexOf("RECONNECT_NOW") >= 0 Then
            REALIZA_LOGIN(False)
        Else
            ' A buffer holding only whitespace skips parsing but still reaches the receive re-arm
            ' at the end.
            If COMM_Parte_Recibida.Trim = "" Then
            Else
                'Comprobar si hay paquetes completos
                Do While iPosicionFin >= 0

                    Try
                        ' Collapses each doubled terminator into one before the packet is cut out.
                        COMM_Parte_Recibida = COMM_Parte_Recibida.Replace(COMM_Fin + COMM_Fin, COMM_Fin)
                        ' The cut includes the character at iPosicionFin, so the packet keeps its
                        ' terminator. For example, with iPosicionFin = 9 the packet is characters
                        ' 0 to 9 and the remainder starts at index 10.
                        sPaqueteRecibido = COMM_Parte_Recibida.Substring(0, iPosicionFin + 1) 'Obtengo la parte del paquete recibido que es completa
                        sFin = ""
                        bContinuarRecorriendo = True
                        Try
                            'Guardo en sFin lo que queda por procesar en el buffer para extraer otro paquete en el siguiente ciclo
                            If iPosicionFin + 1 <= COMM_Parte_Recibida.Length Then
                                sFin = COMM_Parte_Recibida.Substring(iPosicionFin + 1)
                            End If
                        Catch ex As Exception
                            sFin = ""
                            DBG_Excepcion(True, "frmMain", "tcpCliente_EndReceive", "Obteniendo indice del FIN DE PAQUETE", "sFin = COMM_Parte_Recibida.Substring(iPosicionFin + 1)", ex.Message)
                        End Try
                        ' The packet is published and the buffer is cut down to the remainder
                        ' before processing starts. If processing throws, only this packet is lost
                        ' and the loop goes on with what is left.
                        COMM_Recepcion = sPaqueteRecibido
                        COMM_Parte_Recibida = sFin

                        Dim sRecibido As String
                        sRecibido = COMM_Recepcion.Trim()

                        If sRecibido <> "" Then
                            Dim bEsPaqueteADM As Boolean

                            ' An ADM packet is one that contains ";APP=ADM" or starts with
                            ' "APP=ADM". The length test stops Substring from throwing on strings
                            ' shorter than 7 characters. ADM packets are neither acknowledged nor
                            ' processed here.
                            bEsPaqueteADM = False
                            If sRecibido.Contains(";APP=ADM") Then
                                bEsPaqueteADM = True
                            Else
                                If sRecibido.Length >= 7 Then
                                    If (sRecibido.Substring(0, 7) = "APP=ADM") Then
                                        bEsPaqueteADM = True
                                    End If
                                End If
                            End If

                            If Not (bEsPaqueteADM = True) Then
                                ' Packets that carry TABLE=DAYQH skip both the ACK check and
                                ' ProcesaPaquete in this routine.
                                If COMM_Recepcion.Contains("TABLE=DAYQH") Then
                                    bContinuarRecorriendo = False
                                End If

                                If bContinuarRecorriendo Then
                                    Dim sCadena, sCaracter, sIDMedidor As String

                                    ' While measurement requests are pending, the whole packet is
                                    ' first checked with COMM_AccionACK. If that fails, the first
                                    ' 11 characters that are not CR or LF are taken as a meter ID
                                    ' and checked again. If that also fails, the pending list is
                                    ' cleared.
                                    If cllPidiendo_Medidas_Ahora.Count > 0 Then
                                        If Not COMM_AccionACK(COMM_Recepcion) Then
                                            sCadena = COMM_Recepcion.Trim
                                            sIDMedidor = ""
                                            ' Line breaks inside the packet are skipped while
                                            ' characters are collected. For example, "12345" &
                                            ' vbCrLf & "6789012" gives the ID "12345678901".
                                            For i = 0 To sCadena.Length - 1
                                                sCaracter = sCadena.Substring(i, 1)
                                                If sCaracter <> vbLf And sCaracter <> vbCr Then
                                                    sIDMedidor = String.Concat(sIDMedidor, sCaracter)
                                                End If

                                                ' Collection stops at 11 characters. A shorter
                                                ' packet yields all of its non-break characters.
                                                If sIDMedidor.Length = 11 Then
                                                    Exit For
                                                End If
                                            Next

                                            If COMM_AccionACK(sIDMedidor) Then
                                            Else
                                                cllPidiendo_Medidas_Ahora.Clear()
                                            End If
                                        End If
                                    End If

                                    ' The packet reaches ProcesaPaquete whether or not the ACK
                                    ' check matched it.
                                    If COMM_Recepcion.Trim() <> "" Then
                                        ProcesaPaquete(COMM_Recepcion, Me)
                                    End If
                                End If
                            End If
                        End If
                    Catch ex As System.Data.ConstraintException
                        ' Every ConstraintException is reported through DBG_Excepcion. The extra
                        ' LOG_DEBUG entry is left out when the message names the 'FechaHoraReal'
                        ' column.
                        DBG_Excepcion(True, "frmMain", "tcpCliente_EndReceive", "MEDIO 2", "", "")
                        Dim bRegistrar As Boolean
                        bRegistrar = True
                        If TypeName(ex) = "ConstraintException" Then
                            If ex.Message.IndexOf("'FechaHoraReal'") >= 0 Then
                                bRegistrar = False
                            End If
                        End If
                        If bRegistrar Then
                            mdlLOG.LOG_DEBUG("ERROR frmMain.tcpCliente.EndReceive (2): " & ex.Message.ToString)
                        End If
                    Catch ex As Exception
                        ' Any other failure is logged, and the loop moves on to look for the next
                        ' packet in the remaining buffer.
                        mdlLOG.LOG_DEBUG("ERROR frmMain.tcpCliente.EndReceive (3): " & ex.Message.ToString)
                    End Try

                    'Busco si queda otro paquete recibido dentro del buffer
                    iPosicionFin = COMM_Parte_Recibida.IndexOf(COMM_Fin)
                Loop
            End If
        End If

        ' Each pass ends by posting a new BeginReceive into COMM_Buffer, so reception continues
        ' only while the socket is connected and this call succeeds. A failure is reported but not
        ' rethrown.
        If tcpCliente.Connected Then
            Try
                tcpCliente.BeginReceive(COMM_Buffer)
            Catch ex As Exception
                DBG_Excepcion(False, "frmMain", "tcpCliente.EndReceive", "Revinculo de calnal TCP", "", ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the quick toolbar layout each time the customization menu is requested. The menu is
    ''' then hidden when the clicked item's caption equals the styles caption.
    ''' </summary>
    Private Sub RibbonControl_ShowCustomizationMenu(sender As Object, e As DevExpress.XtraBars.Ribbon.RibbonCustomizationMenuEventArgs) Handles RibbonControl.ShowCustomizationMenu
        Dim bMostrarMenu As Boolean = True

        GuardaQuickToolbar()

        ' If the caption cannot be read, the error is logged and the menu is still shown.
        Try

            If e.HitInfo.Item.Caption = My.Resources.GUI.ITEMCAPTION_Estilos.ToString Then
                bMostrarMenu = False
            End If

        Catch ex As Exception
            DBG_Excepcion(True, "frmMain", "RibbonControl_ShowCustomizationMenu", "1", "", ex.Message)
        End Try

        If bMostrarMenu = False Then
            e.ShowCustomizationMenu = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the current quick toolbar layout to sQuickXML, which CargaQuickToolbar reads back.
    ''' </summary>
    Sub GuardaQuickToolbar()
        RibbonControl.Toolbar.SaveLayoutToXml(sQuickXML)
    End Sub

    ''' <summary>
    ''' Restores the quick toolbar from sQuickXML. Any restore failure is logged instead of being
    ''' thrown to the caller.
    ''' </summary>
    Private Sub CargaQuickToolbar()

        Try
            RibbonControl.Toolbar.RestoreLayoutFromXml(sQuickXML)

        Catch ex As Exception
            mdlLOG.LOG_DEBUG_ERROR("frmMain.CargaQuickToolbar(): " & ex.Message)
        End Try
    End Sub

    Private Sub tmrQuickToolbar_Tick(sender As System.Object, e As System.EventArgs) Handles tmrQuickToolbar.Tick
    End Sub

#End Region

#Region "FUNCIONES VARIAS"

    Private Sub bbtSalir_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtSalir.ItemClick
        Me.Close()
    End Sub

    Private Sub bbtnOpciones_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnOpciones.ItemClick
    End Sub

#End Region

#Region "Funciones de Comunicación"

    ''' <summary>
    ''' Returns True only when the reply is non-empty, does not start with "ERROR:" and does not
    ''' contain "LOG=NOK". In that case ProcesaPaquete has already consumed the reply.
    ''' </summary>
    Public Function GET_Groups() As Boolean
        Dim bGroups As Boolean = False
        Dim iPuerto As Integer
        Dim sIPServidor As String
        Dim iIDCliente As Integer
        Dim sUsuario As String
        Dim sAEnviar As String
        Dim sRecibido As String

        sIPServidor = CONEX_HOST
        iPuerto = CONEX_PUERTO_CONEXION

        iIDCliente = cAppConfig.ID
        sUsuario = cAppConfig.Usuario

        Dim sPass As String = cAppConfig.Clave_Descifrada
        sAEnviar = ""
        sRecibido = ""

        ' The request carries three fields: ACTION=GETDEVGRP, the customer ID and the current
        ' communication ID. AnexaAComunicacion builds the string one field at a time.
        sAEnviar = AnexaAComunicacion("ACTION", "GETDEVGRP")
        sAEnviar = AnexaAComunicacion(sAEnviar, "IDCUST", iIDCliente.ToString)
        sAEnviar = AnexaAComunicacion(sAEnviar, "COMMID", PROP_IDComunicacion.ToString)

        sRecibido = GET_Groups(sAEnviar)
        ' The length test must pass before Substring runs. The first six characters are trimmed
        ' and upper-cased, so "error:" also counts as a failure.
        If sRecibido.Length >= 6 AndAlso sRecibido.Substring(0, 6).Trim.ToUpper = "ERROR:" Then
            bGroups = False
        Else
            If sRecibido.Length > 0 Then
                If sRecibido.IndexOf("LOG=NOK") < 0 Then
                    ProcesaPaquete(sRecibido, Me)
                    bGroups = True
                End If
            End If
        End If

        Return bGroups
    End Function

    ''' <summary>
    ''' Sends the same GETDEVGRP request as GET_Groups. It then builds dtMedidoresYAgrupaciones from
    ''' dtAgrupacionesAutorizadas as filled after ProcesaPaquete has run.
    ''' </summary>
    Public Function GET_Dev_and_Groups() As Boolean
        Dim bData As Boolean = False
        Dim iPuerto As Integer
        Dim sIPServidor As String
        Dim iIDCliente As Integer
        Dim sUsuario As String
        Dim sAEnviar As String
        Dim sRecibido As String

        sIPServidor = CONEX_HOST
        iPuerto = CONEX_PUERTO_CONEXION

        iIDCliente = cAppConfig.ID
        sUsuario = cAppConfig.Usuario

        Dim sPass As String = cAppConfig.Clave_Descifrada
        sAEnviar = ""
        sRecibido = ""

        sAEnviar = AnexaAComunicacion("ACTION", "GETDEVGRP")
        sAEnviar = AnexaAComunicacion(sAEnviar, "IDCUST", iIDCliente.ToString)
        sAEnviar = AnexaAComunicacion(sAEnviar, "COMMID", PROP_IDComunicacion.ToString)

        ' Both shared tables are replaced before the request, so a failed or refused reply leaves
        ' them empty instead of stale.
        dtAgrupacionesAutorizadas = New DataTable
        dtMedidoresYAgrupaciones = New DataTable("MedidoresYAgrupaciones")

        sRecibido = GET_Groups(sAEnviar)
        If sRecibido.Length >= 6 AndAlso sRecibido.Substring(0, 6).Trim.ToUpper = "ERROR:" Then
            bData = False
        Else
            If sRecibido.Length > 0 Then
                If sRecibido.IndexOf("LOG=NOK") < 0 Then
                    ProcesaPaquete(sRecibido, Me)

                    If Not dtAgrupacionesAutorizadas Is Nothing Then
                        If dtAgrupacionesAutorizadas.Rows.Count > 0 Then
                            Dim Columna As DataColumn, Columna_NEW As DataColumn
                            Dim ROW_NEW, ROW As DataRow
                            Dim bEsGrupo As Boolean

                            ' The merged table copies every source column by name and type, then
                            ' adds NombreMedicion, EsGrupo and Separador.
                            For Each Columna In dtAgrupacionesAutorizadas.Columns
                                Columna_NEW = New DataColumn(Columna.ColumnName, Columna.DataType)
                                dtMedidoresYAgrupaciones.Columns.Add(Columna_NEW)
                            Next

                            Columna_NEW = New DataColumn("NombreMedicion", GetType(System.String))
                            dtMedidoresYAgrupaciones.Columns.Add(Columna_NEW)

                            Columna_NEW = New DataColumn("EsGrupo", GetType(System.Boolean))
                            dtMedidoresYAgrupaciones.Columns.Add(Columna_NEW)

                            Columna_NEW = New DataColumn("Separador", GetType(System.Boolean))
                            dtMedidoresYAgrupaciones.Columns.Add(Columna_NEW)

                            Dim bPonerSeparador As Boolean = False

                            'Cargo la lista de MEDIDORES JUNTO CON LOS GRUPOS
                            For Each ROW In dtAgrupacionesAutorizadas.Rows
                                ' A row whose Origen is "GRP" is a group, and its display name
                                ' comes from Agrupacion. Any other row is a meter and takes
                                ' Dispositivo.
                                bEsGrupo = (ROW("Origen") = "GRP")
                                ROW_NEW = dtMedidoresYAgrupaciones.NewRow
                                For Each Columna In dtAgrupacionesAutorizadas.Columns
                                    ' A value that cannot be copied is skipped for that column
                                    ' only, so the row is still added.
                                    Try
                                        ROW_NEW(Columna.ColumnName) = ROW(Columna.ColumnName)
                                    Catch ex As Exception

                                    End Try
                                Next

                                ' Data rows are never separators. ClienteCambiado inserts the
                                ' separator rows when it builds the list.
                                ROW_NEW("Separador") = False
                                ROW_NEW("EsGrupo") = bEsGrupo
                                If bEsGrupo Then
                                    ROW_NEW("NombreMedicion") = ROW("Agrupacion")
                                Else
                                    ROW_NEW("NombreMedicion") = ROW("Dispositivo")
                                End If

                                dtMedidoresYAgrupaciones.Rows.Add(ROW_NEW)
                            Next
                        End If
                    End If

                    ' Success is reported even when no authorized rows came back. In that case the
                    ' merged table has no columns.
                    bData = True
                End If
            End If
        End If

        Return bData
    End Function

    ''' <summary>
    ''' Adds a newline to the request and shows the wait cursor. It then waits up to
    ''' TIMEOUT_RecepcionGrupos for the synchronous reply. An empty reply returns "", and an
    ''' exception returns a message starting with "ERROR:".
    ''' </summary>
    Public Function GET_Groups(sAEnviar As String) As String
        Dim sRespuestaComm As String = ""
        Dim sTemp As String
        Dim cronometro As Stopwatch

        Dim sPaquete As String
        Dim sRecibido, sValor As String

        sPaquete = ""
        sRecibido = ""

        sValor = System.Environment.NewLine
        sAEnviar = sAEnviar & sValor


        sPaquete = ""
        sRecibido = ""

        cronometro = New Stopwatch
        cronometro = Stopwatch.StartNew
        sTemp = sRecibido
        fMainForm.Cursor = Cursors.WaitCursor
        Try
            Dim sServidor As String
            Dim iPuerto As Integer
            Dim iIDCliente As Integer
            Dim sUsuario As String
            Dim sClave As String

            sPaquete = ""

            sServidor = CONEX_HOST
            iPuerto = CONEX_PUERTO_CONEXION

            iIDCliente = cAppConfig.ID
            sUsuario = cAppConfig.Usuario
            sClave = cAppConfig.Clave

            sPaquete = COMM_GET_Envio_SINCRONO(sAEnviar, TIMEOUT_RecepcionGrupos)
            If sPaquete <> "" Then
                sRespuestaComm = sPaquete
            End If

        Catch ex As Exception
            ' The text starts with "ERROR:" so that callers testing the first six characters treat
            ' the call as failed.
            sRespuestaComm = String.Concat("ERROR: 'TEST_Envio ha fallado. El error reportado ha sido: ", System.Environment.NewLine, "", ex.Message, "'")
            DBG_Excepcion(True, "frmMain", "GET_Groups", "2", "", sRespuestaComm)
            fMainForm.Cursor = Cursors.Default
        End Try
        fMainForm.Cursor = Cursors.Default
        Return sRespuestaComm
    End Function

    ''' <summary>
    ''' Returns "LOG=NOK" unless a reply arrives that does not contain LOG=NOK. In that case the
    ''' reply itself is returned after ProcesaPaquete has handled it.
    ''' </summary>
    Public Function CL_IAM() As String
        Dim sRespuestaCommLOGNOK As String = "LOG=NOK"
        Dim iPuerto As Integer
        Dim sIPServidor As String
        Dim iIDCliente As Integer
        Dim sUsuario As String
        Dim sAEnviar As String
        Dim sRecibido As String

        sIPServidor = CONEX_HOST
        iPuerto = CONEX_PUERTO_CONEXION

        iIDCliente = cAppConfig.ID
        sUsuario = cAppConfig.Usuario

        Dim sPass As String = cAppConfig.Clave_Descifrada
        sAEnviar = ""
        sRecibido = ""

        sAEnviar = AnexaAComunicacion("ACTION", "CL_IAM")
        sAEnviar = AnexaAComunicacion(sAEnviar, "IDCUST", iIDCliente.ToString)
        sAEnviar = AnexaAComunicacion(sAEnviar, "COMMID", PROP_IDComunicacion.ToString)

        Dim sTemp As String
        Dim cronometro As Stopwatch

        Dim sPaquete As String
        Dim sRecibido2, sValor As String

        sPaquete = ""
        sRecibido2 = ""

        sValor = System.Environment.NewLine
        ' The newline ends the request, as in GET_Groups(String).
        sAEnviar = sAEnviar & sValor


        sPaquete = ""
        sRecibido2 = ""

        cronometro = New Stopwatch
        cronometro = Stopwatch.StartNew
        sTemp = sRecibido2
        fMainForm.Cursor = Cursors.WaitCursor
        Try
            Dim iIDCliente2 As Integer
            Dim sUsuario2 As String
            Dim sClave2 As String

            sPaquete = ""

            iIDCliente2 = CInt(cAppConfig.ID)
            sUsuario2 = cAppConfig.Usuario
            sClave2 = cAppConfig.Clave

            sPaquete = COMM_GET_Envio_SINCRONO(sAEnviar, TIMEOUT_RecepcionGrupos)
            If sPaquete <> "" Then
                sRecibido = sPaquete
            End If

            Dim sRespuestaEnUnaLinea As String
            sRespuestaEnUnaLinea = sRecibido
            ' Line breaks are removed so the reply fits on one debug log line.
            sRespuestaEnUnaLinea = sRespuestaEnUnaLinea.Replace(System.Environment.NewLine, "")
            DBG_MSG(True, "frmMain", "CL_IAM", "", "", String.Format("Respuesta: '{0}'", sRespuestaEnUnaLinea))
        Catch ex As Exception
            fMainForm.Cursor = Cursors.Default

            Dim sCadErr As String
            sCadErr = String.Concat("CL_IAM: Ha ocurrido el siguiente error al enviar información:", System.Environment.NewLine, ex.Message, "")
            DBG_Excepcion(True, "frmMain", "CL_IAM", "2", "", ex.Message)
        End Try

        fMainForm.Cursor = Cursors.Default

        ' If sending failed, sRecibido is still "", so the caller gets "LOG=NOK".
        If sRecibido.Length > 0 Then
            If sRecibido.IndexOf("LOG=NOK") < 0 Then
                ProcesaPaquete(sRecibido, Me)

                sRespuestaCommLOGNOK = sRecibido
            End If
        End If


        Return sRespuestaCommLOGNOK
    End Function

#End Region

#Region "Obtener seleccionado de DATAVIEWS"

    ''' <summary>
    ''' Parses a TABLE=CLIENTS; packet into dtClientes with the columns IDCliente and Nombre.
    ''' dtClientes is first reset to an empty table and is replaced only if at least one client row
    ''' is parsed.
    ''' </summary>
    Private Sub CrearDT_Clientes(sPaquetes As String)
        Dim iIndiceInicio, iIndiceFin As Integer
        Dim sListadoClientes As String
        Dim dtDT As DataTable

        dtClientes = New DataTable
        If sPaquetes.Substring(0, 14) = "TABLE=CLIENTS;" Then
            iIndiceInicio = 13
            ' The client block starts at the first "~". If there is none, it starts at ENDTABLE,
            ' and the text before ENDTABLE is what gets split.
            iIndiceFin = sPaquetes.IndexOf("~"c)
            If iIndiceFin < 0 Then
                iIndiceFin = sPaquetes.IndexOf("ENDTABLE")
            End If
            If iIndiceFin >= 0 Then
                sListadoClientes = sPaquetes.Substring(iIndiceInicio, iIndiceFin - (iIndiceInicio + 1))
                iIndiceInicio = iIndiceFin
                iIndiceFin = sPaquetes.IndexOf("ENDTABLE")
                If iIndiceInicio <> iIndiceFin Then
                    Dim sCliente As String
                    sCliente = sPaquetes.Substring(iIndiceInicio, iIndiceFin - iIndiceInicio)
                    Dim sClientes() As String = {}
                    Dim sTemp, sSeparador1, sSeparador2 As String
                    ' Each record boundary, the sequence ";" & MySQL_FinRegistro & ";" &
                    ' MySQL_InicioRegistro & ";", is replaced by the single character Chr(129), so
                    ' Split can cut on one character.
                    sSeparador1 = ";" & MySQL_FinRegistro & ";" & MySQL_InicioRegistro & ";"
                    sSeparador2 = Chr(129)
                    sTemp = sCliente.Replace(sSeparador1, sSeparador2)
                    ' Drops the first two and the last three characters of the block so that the
                    ' markers of the first and last record are removed.
                    sTemp = sTemp.Substring(2)
                    sTemp = sTemp.Substring(0, sTemp.Length - 3)
                    sClientes = sTemp.Split(sSeparador2)
                    Dim sBloque As String
                    If sClientes.Length > 0 Then
                        Dim r As DataRow
                        Dim sTroceado As String()
                        dtDT = New DataTable
                        Try
                            dtDT.Columns.Add("IDCliente", Type.GetType("System.Int32"))
                            dtDT.Columns.Add("Nombre", Type.GetType("System.String"))
                            For Each sBloque In sClientes
                                ' Each record is "id;name". For example, "7;North" becomes
                                ' IDCliente 7 and Nombre "North".
                                sTroceado = sBloque.Split(";")
                                r = dtDT.NewRow
                                r("IDCliente") = CInt(sTroceado(0))
                                r("Nombre") = sTroceado(1)
                                dtDT.Rows.Add(r)
                            Next
                        Catch ex As Exception
                            DBG_Excepcion(True, "frmMain", "CrearDT_Clientes", "1", "", ex.Message)
                        End Try

                        If dtDT.Rows.Count > 0 Then
                            dtClientes = dtDT
                        End If
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends through the main form's socket. Nothing is sent when it is disconnected.
    ''' </summary>
    Public Sub Send(sAEnviar As String)
        If fMainForm.tcpCliente.Connected Then
            fMainForm.tcpCliente.Send(sAEnviar)
        End If
    End Sub

    ''' <summary>
    ''' Builds the cancel command with EXEC_CancelarDispositivo and sends it only while connected.
    ''' Failures are logged, not raised.
    ''' </summary>
    Public Sub CancelarAgrupacion(iAgrupacion As Integer)
        Dim sComando As String

        If tcpCliente.Connected Then
            Try
                sComando = EXEC_CancelarDispositivo(iAgrupacion)
                Send(sComando)
            Catch ex As Exception
                LOG_DEBUG("FALLO en EXEC_CancelarDispositivo: " & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 when no client is selected. ClienteCambiado treats 0 as "do nothing".
    ''' </summary>
    Public Function ObtenerDelComboClientes_ID() As Integer
        Dim iIDCliente As Integer = 0

        Dim CliRowView As DataRowView = CType(lueClientes.GetSelectedDataRow(), DataRowView)
        If Not CliRowView Is Nothing Then
            iIDCliente = CliRowView.Item("IDCliente")
        End If

        Return iIDCliente
    End Function

    ''' <summary>
    ''' For a meter selection, returns the FISCAL column of SELECCION. For a group selection,
    ''' returns False.
    ''' </summary>
    Public Function ObtenerDelComboMedidores_EsContadorFiscal() As Boolean
        Dim bEsContadorFiscal As Boolean = False

        If SELECCION_EsAgrupacion = False Then


            Dim drvMedidor As DataRowView = SELECCION
            If Not drvMedidor Is Nothing Then
                bEsContadorFiscal = drvMedidor.Item("FISCAL")
            End If
        End If

        Return bEsContadorFiscal
    End Function

    Function ObtenerIDAgrupacionDelCombo() As Integer
        Dim iAgrupacion As Integer = 0

        iAgrupacion = SELECCION.Item("IDAgrupacion")

        Return iAgrupacion
    End Function

    ''' <summary>
    ''' Returns "" when no client is selected.
    ''' </summary>
    Function ObtenerClienteDelCombo() As String
        Dim sCliente As String = ""

        Dim CliRowView As DataRowView = CType(lueClientes.GetSelectedDataRow(), DataRowView)
        If Not CliRowView Is Nothing Then
            sCliente = CliRowView.Item("Cliente")
        End If

        Return sCliente
    End Function

    ''' <summary>
    ''' Runs the full refresh after a client change. It stores the selection, clears the meter list,
    ''' resolves the currency and client type, clears both measurement panels, loads PUE, refreshes
    ''' the current group or meter view and rebuilds lstMedidores.
    ''' </summary>
    Sub ClienteCambiado()
        Dim row As Object = lueClientes.GetSelectedDataRow()
        If Not row Is Nothing Then
            Dim idCliente As Integer

            CLIENTE_SELECCIONADO = ObtenerClienteDelCombo()
            ' -1 clears the meter index before the list is rebound.
            iMEDIDOR_SELECCIONADO_Index = -1
            lstMedidores.DataSource = Nothing

            idCliente = ObtenerDelComboClientes_ID()
            IDCLIENTE_SELECCIONADO = idCliente

            If idCliente > 0 Then
                Me.Cursor = Cursors.WaitCursor
                Dim dt As DataTable

                dt = GET_DEVICESDETAILS_BYCUST(idCliente)

                Dim QueEs As AgrupacionOMedidorSeleccionado

                If SELECCION_EsAgrupacion Then
                    QueEs.QueEs = ENUM_AgrupacionOMedidor.Agrupacion
                Else
                    QueEs.QueEs = ENUM_AgrupacionOMedidor.Medidor
                End If

                Dim cTipoDeCliente As enTipoDeCliente = enTipoDeCliente.INI
                Dim rows() As DataRow
                ' The client's own row in the combo's table supplies Divisa_ID, used to look up
                ' cllDivisas, and TipoDeCliente, which drives LINKS_CambiaTipoDeCliente.
                rows = CType(lueClientes.Properties.DataSource, DataTable).Select("IDCliente=" & idCliente.ToString)

                If (rows.Length > 0) Then
                    DIVISA_SELECCIONADA = cllDivisas.Item(rows(0).Item("Divisa_ID"))
                    cTipoDeCliente = CType(rows(0).Item("TipoDeCliente"), enTipoDeCliente)
                    LINKS_CambiaTipoDeCliente(cTipoDeCliente)
                Else
                    ' If the client has no row, the currency defaults to ID 1, "Euro", with the €
                    ' symbol and the pattern "#,##0.00".
                    DIVISA_SELECCIONADA = New clsDivisa
                    DIVISA_SELECCIONADA.IDDivisa = 1
                    DIVISA_SELECCIONADA.Nombre = "Euro"
                    DIVISA_SELECCIONADA.Simbolo = ChrW(&H20AC)
                    DIVISA_SELECCIONADA.Formato = "#,##0.00"
                    DIVISA_SELECCIONADA.FormatoYSimbolo = "#,##0.00 " & ChrW(&H20AC)
                End If
                ' Lets the form repaint while the wait cursor is showing.
                Application.DoEvents()

                FMT_Moneda_Simbolo = DIVISA_SELECCIONADA.Simbolo
                FMT_MonedaHora = FMT_Moneda_Simbolo & "/h"

                ' With the default currency this gives "{0:#,##0.00 €}" for String.Format and
                ' "#,##0.00 €" as the plain pattern.
                FMT_FormatString_Moneda = "{0:" & DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
                FMT_Moneda_FormatoCompleto = DIVISA_SELECCIONADA.FormatoYSimbolo

                scrGRP_Mediciones.Controls.Clear()
                scrMED_Mediciones.Controls.Clear()
                Application.DoEvents()

                Try
                    ' A CargaPUE failure is ignored so the rest of the refresh still runs.
                    CargaPUE(idCliente)
                Catch ex As Exception

                End Try

                ' Reloads whichever kind of selection was active, based on SELECCION_EsAgrupacion.
                If SELECCION_EsAgrupacion Then
                    AgrupacionCambiada(True)
                Else
                    MedidorCambiado(True)
                End If

                Try

                    'Puedo directamente filtrarlo del todo con DT.Select, pero mantengo el generador e row ordenado
                    Dim dv As DataView
                    Dim dtORDENADO As DataTable, dtFILTRADO As DataTable
                    Dim RowFILTRADO As DataRow
                    ' The RowFilter is set on the shared table's DefaultView and stays on it after
                    ' this call. ToTable copies only the client's rows.
                    dv = dtMedidoresYAgrupaciones.DefaultView
                    dv.RowFilter = "IDCliente=" & IDCLIENTE_SELECCIONADO.ToString
                    dtFILTRADO = dv.ToTable
                    dtORDENADO = dtMedidoresYAgrupaciones.Clone

                    Dim columna As DataColumn
                    Dim ROW_ORDER As DataRow
                    Dim bHaPuestoGrupo As Boolean

                    bHaPuestoGrupo = False
                    ' Copies the rows in their existing order and adds one separator row just
                    ' before the first group row. For example, M1, M2, G1, G2 becomes M1, M2,
                    ' separator, G1, G2. Any failure leaves the list unbound.
                    For Each ROW_ORDER In dtFILTRADO.Rows
                        If ROW_ORDER("EsGrupo") And bHaPuestoGrupo = False Then
                            RowFILTRADO = dtORDENADO.NewRow
                            RowFILTRADO("Separador") = True
                            RowFILTRADO("EsGrupo") = False
                            dtORDENADO.Rows.Add(RowFILTRADO)
                            bHaPuestoGrupo = True
                        End If
                        RowFILTRADO = dtORDENADO.NewRow
                        For Each columna In dtORDENADO.Columns
                            RowFILTRADO.Item(columna.ColumnName) = ROW_ORDER(columna.ColumnName)
                        Next
                        dtORDENADO.Rows.Add(RowFILTRADO)
                    Next
                    lstMedidores.DataSource = dtORDENADO
                Catch ex As Exception

                End Try
            End If
        End If
        ' The cursor is reset even when no client was selected.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
