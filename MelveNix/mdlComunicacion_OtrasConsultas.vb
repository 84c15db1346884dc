' Requests a device's historical measurements from a server over the main form's TCP client and
' turns the text reply into a DataTable. Each function builds a key/value command with
' AnexaAComunicacion and sends it through COMM_GET_Envio_SINCRONO, allowing twice the usual wait.
' It strips trailing line breaks and checks that the reply is framed by a TABLE= header and an
' ENDTABLE= trailer for the expected table. It then cuts away the header field list and the
' trailer and splits the rest into records. DividePaquete breaks each record into named fields,
' which HT_ObtenerValor reads back into a typed row.
Imports DevExpress.XtraEditors
Imports System.Timers
Imports System.Runtime.InteropServices
Module mdlComunicacion_OtrasConsultas
    ''' <summary>
    ''' Returns Nothing when the device id is not positive or the TCP client is disconnected; both
    ''' tests run, since And does not short-circuit. Otherwise it returns a table with FechaHora,
    ''' Temperatura1 and Temperatura2 columns, which has no rows when the reply is empty, badly
    ''' framed or an error.
    ''' </summary>
    Public Function COMM_GET_TYR_PideMedidas_Temperaturas(ByVal iIDDispositivo As Integer, _
                                                          ByVal dDesde As DateTime) As DataTable

        '-------------------------------------------------------------------------------------------------------
        'pide las medidas de temperaturas  de un equipo tyr
        '------------------------------------------------------------------------------------------------------

        Dim DTR As DataTable = Nothing
        Dim HT As Hashtable

        Dim sTabla As String
        Dim iPosPaquete As Integer
        Dim sListadoCamposSELECT As String
        Dim sMarcadorVacio As String
        Dim sMarcadorEntrada As String
        Dim sMarcadorSalida As String
        Dim sValor As String
        Dim sCadena As String
        '--------------------------------------

        If iIDDispositivo > 0 And fMainForm.tcpCliente.Connected Then
            Dim sComando As String = ""
            Dim sRespuesta As String = ""
            Dim fv As Date

            Dim dValorT1 As Double
            Dim dValorT2 As Double
            Dim bPermiso As Boolean

            Dim dtFilaMedidas As DataRow

            bPermiso = True

            'construct command
            sComando = AnexaAComunicacion("ACTION", "GETTYR_MEASURES_TEMP")
            ' The command chains the action, the current communication id, the device id and the
            ' start instant, written with the yyyy-MM-dd HH:mm:ss pattern on a 24-hour clock.
            sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
            sComando = AnexaAComunicacion(sComando, "ID", iIDDispositivo.ToString)
            sComando = AnexaAComunicacion(sComando, "FROM", dDesde.ToString("yyyy-MM-dd HH:mm:ss"))

            'nesecitamos más espera por que es muy pesado
            sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion * 2)

            ' Trailing LF (10) and CR (13) characters are removed one at a time so the reply can
            ' end exactly on the trailer; for example "...=TYRMEASURES_TEMP" followed by CR LF
            ' loses LF, then CR, and stops at P. An empty reply skips the loop.
            While sRespuesta.Length > 0
                sValor = sRespuesta.Substring(sRespuesta.Length - 1, 1)

                If Asc(sValor) = 10 Or Asc(sValor) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While

            ' The same list is the header the server echoes after TABLE= and the names handed to
            ' DividePaquete for keying each record's values.
            sListadoCamposSELECT = "FH;T1;T2"
            sTabla = "TYRMEASURES_TEMP"

            'comprueba que tiene los datos
            sMarcadorVacio = "TABLE=" & sTabla & ";" & sListadoCamposSELECT & ";ENDTABLE=" & sTabla
            sCadena = sListadoCamposSELECT
            ' The table is created before the framing check, so a connected call with a valid id
            ' never returns Nothing.
            DTR = New DataTable
            DTR.Columns.Add("FechaHora", GetType(DateTime))
            DTR.Columns.Add("Temperatura1", GetType(Double))
            DTR.Columns.Add("Temperatura2", GetType(Double))

            ' The entry marker is "TABLE=TYRMEASURES_TEMP;", the trailer start is ";ENDTABLE", and
            ' sValor now holds the full trailer ";ENDTABLE=TYRMEASURES_TEMP".
            sMarcadorEntrada = "TABLE=" & sTabla & ";"
            sMarcadorSalida = ";ENDTABLE"
            sValor = sMarcadorSalida & "=" & sTabla


            ' Rejects the header-only reply
            ' "TABLE=TYRMEASURES_TEMP;FH;T1;T2;ENDTABLE=TYRMEASURES_TEMP" and requires the reply
            ' to start with the entry marker and to hold the trailer past position 0. AndAlso runs
            ' the Substring only after Contains has shown the reply is at least as long as the
            ' entry marker, so a short reply cannot make it throw.
            If sRespuesta.IndexOf(sMarcadorVacio) < 0 _
                    And sRespuesta.Contains(sMarcadorEntrada) _
                    And sRespuesta.Contains(sValor) _
                    AndAlso (sRespuesta.Substring(0, sMarcadorEntrada.Length) = sMarcadorEntrada _
                    And sRespuesta.IndexOf(sValor) > 0) Then

                '-------------------------------------------------------------------------------------------
                'comprueba si Ha habido algun error y si es asi extraerlo
                '------------------------------------------------------------------------------------------
                sCadena = ""
                ' If ";~;" sits at position 0 after the entry marker, sCadena is cut at the
                ' trailer and becomes upper-case ";~;...". If it appears later, sCadena keeps only
                ' the text before it. If it is absent, sCadena keeps the whole remainder. Only the
                ' StartsWith test below reads sCadena.
                sCadena = sRespuesta.Substring(sMarcadorEntrada.Length)
                iPosPaquete = sCadena.IndexOf(";~;")

                If iPosPaquete = 0 Then
                    'significa que el propio tabla es el número del error
                    iPosPaquete = sCadena.IndexOf(sValor)
                End If

                If iPosPaquete > 0 Then
                    sCadena = sCadena.Substring(0, iPosPaquete).ToUpper
                End If

                ' Drops the entry marker and then as many final characters as the trailer has,
                ' which removes the trailer when the trimmed reply ends with it.
                sTabla = sRespuesta.Substring(sMarcadorEntrada.Length)
                sTabla = sTabla.Substring(0, sTabla.Length - sValor.Length)


                'buscamos el marcador de separación
                iPosPaquete = sTabla.IndexOf(COMM_InicioRegistros_Marcador)

                ' Removes the header up to and including COMM_InicioRegistros_Marcador. If the
                ' marker is absent or at position 0, the text is left unchanged. A failure is
                ' logged through DBG_Excepcion and gives no records instead of propagating.
                If iPosPaquete > 0 Then
                    Try
                        'quitamos la cabecera de la tabla
                        sTabla = sTabla.Substring(iPosPaquete + COMM_InicioRegistros_Marcador.Length)

                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_TYR_PideMedidas_Temperaturas", "1", "", "")
                        sTabla = ""
                    End Try
                End If

                'eliminamos el rema y nos quedamos con la parte de los registros
                iPosPaquete = sTabla.IndexOf(sMarcadorSalida)

                ' Also cuts at any ";ENDTABLE" still left in the text.
                If iPosPaquete > 0 Then
                    sTabla = sTabla.Substring(0, iPosPaquete)
                End If

                ' An error reply carries no records.
                If sCadena.StartsWith(";~;") Then
                    sTabla = ""
                End If

                'quitamos los blancos de principio y final
                sTabla = sTabla.Trim


                ' An empty string after trimming leaves the table with columns but no rows.
                If sTabla.Length > 0 Then
                    Dim Registros() As String
                    Dim sPaquete As String
                    Dim i As Integer
                    ' Records are separated by MYSQL_FinRegistro; empty pieces, such as one after
                    ' a final separator, are skipped.
                    Registros = Split(sTabla, MYSQL_FinRegistro)

                    If Registros.Length > 0 Then
                        For i = 0 To Registros.Length - 1
                            sPaquete = Registros(i)
                            If sPaquete <> "" Then
                                'extraemos los datos que contengan el paquete
                                HT = DividePaquete(sPaquete, sListadoCamposSELECT)
                                dtFilaMedidas = DTR.NewRow
                                ' Each field is fetched by name, converted to the requested type,
                                ' and stored in the row; rows keep the reply's record order.
                                fv = HT_ObtenerValor(HT, "FH", GetType(DateTime))
                                dValorT1 = HT_ObtenerValor(HT, "T1", GetType(Double))
                                dValorT2 = HT_ObtenerValor(HT, "T2", GetType(Double))

                                dtFilaMedidas("FechaHora") = fv
                                dtFilaMedidas("Temperatura1") = dValorT1
                                dtFilaMedidas("Temperatura2") = dValorT2
                                DTR.Rows.Add(dtFilaMedidas)
                            End If
                        Next
                    End If
                End If
            End If

        End If

        Return DTR

    End Function

    ''' <summary>
    ''' Follows the temperature query step by step, but with action GETTYR_MEASURES_RAD and fields
    ''' FH;RAD, filling FechaHora and Radiacion.
    ''' </summary>
    Public Function COMM_GET_TYR_PideMedidas_Radiacion(ByVal iIDDispositivo As Integer, _
                                                        ByVal dDesde As DateTime) As DataTable

        '-------------------------------------------------------------------------------------------------------
        'pide las medidas de radiación de un equipo tyr
        '------------------------------------------------------------------------------------------------------

        Dim DTR As DataTable = Nothing
        Dim HT As Hashtable

        Dim sTabla As String
        Dim iPosPaquete As Integer
        Dim sListadoCamposSELECT As String
        Dim sMarcadorVacio As String
        Dim sMarcadorEntrada As String
        Dim sMarcadorSalida As String
        Dim sValor As String
        Dim sCadena As String
        '--------------------------------------

        If iIDDispositivo > 0 And fMainForm.tcpCliente.Connected Then
            Dim sComando As String = ""
            Dim sRespuesta As String = ""
            Dim fv As Date

            Dim dValorRAD As Double
            Dim bPermiso As Boolean

            Dim dtFilaMedidas As DataRow

            bPermiso = True

            'construct command
            sComando = AnexaAComunicacion("ACTION", "GETTYR_MEASURES_RAD")
            sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
            sComando = AnexaAComunicacion(sComando, "ID", iIDDispositivo.ToString)
            sComando = AnexaAComunicacion(sComando, "FROM", dDesde.ToString("yyyy-MM-dd HH:mm:ss"))

            'nesecitamos más espera por que es muy pesado
            sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion * 2)

            While sRespuesta.Length > 0
                sValor = sRespuesta.Substring(sRespuesta.Length - 1, 1)

                If Asc(sValor) = 10 Or Asc(sValor) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While

            sListadoCamposSELECT = "FH;RAD"
            sTabla = "TYRMEASURES_RAD"

            'comprueba que tiene los datos
            sMarcadorVacio = "TABLE=" & sTabla & ";" & sListadoCamposSELECT & ";ENDTABLE=" & sTabla
            sCadena = sListadoCamposSELECT
            DTR = New DataTable
            DTR.Columns.Add("FechaHora", GetType(DateTime))
            DTR.Columns.Add("Radiacion", GetType(Double))

            sMarcadorEntrada = "TABLE=" & sTabla & ";"
            sMarcadorSalida = ";ENDTABLE"
            sValor = sMarcadorSalida & "=" & sTabla


            ' The header-only form "TABLE=TYRMEASURES_RAD;FH;RAD;ENDTABLE=TYRMEASURES_RAD" fails
            ' here, so the caller gets the table without rows.
            If sRespuesta.IndexOf(sMarcadorVacio) < 0 _
                    And sRespuesta.Contains(sMarcadorEntrada) _
                    And sRespuesta.Contains(sValor) _
                    AndAlso (sRespuesta.Substring(0, sMarcadorEntrada.Length) = sMarcadorEntrada _
                    And sRespuesta.IndexOf(sValor) > 0) Then

                '-------------------------------------------------------------------------------------------
                'comprueba si Ha habido algun error y si es asi extraerlo
                '------------------------------------------------------------------------------------------
                sCadena = ""
                sCadena = sRespuesta.Substring(sMarcadorEntrada.Length)
                iPosPaquete = sCadena.IndexOf(";~;")

                ' ";~;" directly after the entry marker marks an error reply, and the record text
                ' is later cleared.
                If iPosPaquete = 0 Then
                    'significa que el propio tabla es el número del error
                    iPosPaquete = sCadena.IndexOf(sValor)
                End If

                If iPosPaquete > 0 Then
                    sCadena = sCadena.Substring(0, iPosPaquete).ToUpper
                End If

                sTabla = sRespuesta.Substring(sMarcadorEntrada.Length)
                sTabla = sTabla.Substring(0, sTabla.Length - sValor.Length)


                'buscamos el marcador de separación
                iPosPaquete = sTabla.IndexOf(COMM_InicioRegistros_Marcador)

                If iPosPaquete > 0 Then
                    Try
                        'quitamos la cabecera de la tabla
                        sTabla = sTabla.Substring(iPosPaquete + COMM_InicioRegistros_Marcador.Length)

                    Catch ex As Exception
                        ' Logged under this function's name; the reply then yields no rows.
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_TYR_PideMedidas_Radiacion", "1", "", "")
                        sTabla = ""
                    End Try
                End If

                'eliminamos el rema y nos quedamos con la parte de los registros
                iPosPaquete = sTabla.IndexOf(sMarcadorSalida)

                If iPosPaquete > 0 Then
                    sTabla = sTabla.Substring(0, iPosPaquete)
                End If

                ' An error reply carries no records.
                If sCadena.StartsWith(";~;") Then
                    sTabla = ""
                End If

                'quitamos los blancos de principio y final
                sTabla = sTabla.Trim


                If sTabla.Length > 0 Then
                    Dim Registros() As String
                    Dim sPaquete As String
                    Dim i As Integer
                    Registros = Split(sTabla, MYSQL_FinRegistro)

                    If Registros.Length > 0 Then
                        For i = 0 To Registros.Length - 1
                            sPaquete = Registros(i)
                            If sPaquete <> "" Then
                                'extraemos los datos que contengan el paquete
                                HT = DividePaquete(sPaquete, sListadoCamposSELECT)
                                dtFilaMedidas = DTR.NewRow
                                ' One row per non-empty record, holding its timestamp and
                                ' radiation value.
                                fv = HT_ObtenerValor(HT, "FH", GetType(DateTime))
                                dValorRAD = HT_ObtenerValor(HT, "RAD", GetType(Double))


                                dtFilaMedidas("FechaHora") = fv
                                dtFilaMedidas("Radiacion") = dValorRAD
                                DTR.Rows.Add(dtFilaMedidas)
                            End If
                        Next
                    End If
                End If
            End If

        End If

        ' Nothing only when the opening guard failed; otherwise a table, possibly without rows.
        Return DTR

    End Function

End Module
