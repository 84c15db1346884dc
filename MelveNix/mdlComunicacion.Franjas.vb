' Exchanges request and reply strings with the server to update a table row, to fetch level bands
' for a grouping or a model, and to fetch quarter-hour data as DataTables. Each request is sent
' synchronously through COMM_GET_Envio_SINCRONO. When the reply carries LOG=NOK, REALIZA_LOGIN is
' called, and if it succeeds the same message is resent once with the current PROP_IDComunicacion.
' Replies are only parsed when COMM_AccionYLogAutorizados accepts them. Both band fetchers map
' records through EstablecerCamposDeFranjas, then rebuild the caller's current band table with
' chained Nivel_Desde values, while EXEC_CancelarDispositivo only builds a message for the caller
' to send.
Partial Module mdlComunicacion

    ''' <summary>
    ''' Sends an UPDATE_TABLE request carrying every entry of htParametros as a field and returns
    ''' the number the server reports after UPDATED=. It returns -1 when there is no positive
    ''' numeric ID, no such reply, or a non-numeric value.
    ''' </summary>
    Public Function EXEC_ActualizarTABLA(ByVal sTabla As String, ByRef htParametros As Hashtable) As Object
        Dim iNuevoID As Integer
        Dim resp As String
        Dim res_mysql As String
        Dim iID As Integer
        Dim soloAnexar As Boolean
        Dim sMsgR As String

        EXEC_ActualizarTABLA = -1
        iNuevoID = -1
        iID = 0
        sMsgR = ""
        res_mysql = ""
        ' ID must be present and numeric. A missing, non-numeric, zero or negative ID leaves iID
        ' at 0 and ends the function with -1 before anything is sent.
        If htParametros.Contains("ID") Then
            If IsNumeric(htParametros("ID")) Then iID = htParametros("ID")
        End If

        If iID <= 0 Then Exit Function

        ' The two-argument call starts the message and the three-argument calls append to it, so
        ' ACTION, TABLE and COMMID always come before the caller's fields.
        sMsgR = AnexaAComunicacion("ACTION", "UPDATE_TABLE")
        sMsgR = AnexaAComunicacion(sMsgR, "TABLE", sTabla)
        sMsgR = AnexaAComunicacion(sMsgR, "COMMID", PROP_IDComunicacion.ToString)

        ' Hashtable keys are enumerated in no set order, so the message does not keep the order in
        ' which the caller added fields, and ID is sent again here as an ordinary field.
        ' Semicolons in values become underscores because the semicolon separates fields in the
        ' message.
        For Each sCampo As String In htParametros.Keys
            sMsgR = AnexaAComunicacion(sMsgR, sCampo, htParametros(sCampo).ToString.Replace(";", "_"))
        Next

        res_mysql = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion)

        ' soloAnexar is True unless the reply holds LOG=NOK. On LOG=NOK a login is tried, and only
        ' if it succeeds is the same message resent once with the current PROP_IDComunicacion; a
        ' failed login keeps the first reply.
        soloAnexar = (res_mysql.IndexOf("LOG=NOK") < 0)
        If Not soloAnexar Then
            If REALIZA_LOGIN(False) Then
                res_mysql = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion, PROP_IDComunicacion)
                soloAnexar = (res_mysql.IndexOf("LOG=NOK") < 0)
            End If
        End If

        res_mysql = res_mysql.Trim
        ' The trimmed reply must be longer than the eight characters of UPDATED= and start with
        ' it, and the text after it is cut at the first semicolon. Example: UPDATED=57;OK gives
        ' 57, while UPDATED= alone or UPDATED=abc leaves -1.
        If res_mysql.Length > 8 Then
            If res_mysql.Substring(0, 8) = "UPDATED=" Then
                resp = res_mysql.Substring(8).Trim
                If resp.Contains(";") Then resp = resp.Substring(0, resp.IndexOf(";"))
                If IsNumeric(resp) Then iNuevoID = resp
            End If
        End If

        EXEC_ActualizarTABLA = iNuevoID

    End Function


    ''' <summary>
    ''' Builds, without sending, a UDISABLE_DEV request for the given grouping ID and returns it
    ''' with a trailing newline for the caller to send.
    ''' </summary>
    Public Function EXEC_CancelarDispositivo(ByVal iAgrupacion As Integer) As String
        Dim sMsgR As String

        EXEC_CancelarDispositivo = ""
        sMsgR = ""

        sMsgR = AnexaAComunicacion("ACTION", "UDISABLE_DEV")
        sMsgR = AnexaAComunicacion(sMsgR, "COMMID", PROP_IDComunicacion)
        sMsgR = AnexaAComunicacion(sMsgR, "ID", iAgrupacion)

        EXEC_CancelarDispositivo = sMsgR + Environment.NewLine

    End Function


    ''' <summary>
    ''' Requests the bands of grouping iIDAgrupacion for day dDia and returns them as a band table,
    ''' writing the server's MAX into dMax. When at least one band row was parsed, it also replaces
    ''' dtFranjasActuales with a fresh table built from those rows. On an unaccepted or empty reply
    ''' it returns a new DataTable without columns and leaves dtFranjasActuales and dMax untouched.
    ''' </summary>
    Public Function COMM_GET_ObtenerFranjas(ByVal iIDAgrupacion As Integer, ByVal iIDComm As Integer, ByRef dtFranjasActuales As DataTable, ByVal dDia As Date, ByRef dMax As Double) As DataTable

        Dim soloAnexar As Boolean
        Dim dr As DataRow
        Dim iI1 As Integer, iI2 As Integer
        Dim dMaxActual As Double
        Dim sRes As String
        Dim sMsgR As String

        Dim drFranjasExistentes() As DataRow
        Dim IDNivelAux As Integer
        Dim dDesdeAcumuladoAux As Double
        Dim dHastaAux As Double
        Dim sColorAux As String
        Dim sDescripcionAux As String
        Dim dNuevaFilaAux As DataRow

        COMM_GET_ObtenerFranjas = New DataTable

        sMsgR = GET_PedirFranjas(iIDAgrupacion, iIDComm, dDia, True)
        ' Band requests wait half again the normal communication time.
        sRes = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 1.5)

        soloAnexar = (sRes.IndexOf("LOG=NOK") < 0)
        ' Besides LOG=NOK, an ACTION=NACK reply also triggers the login and single resend here.
        If sRes.Contains("ACTION=NACK") Then soloAnexar = False
        If Not soloAnexar Then
            If REALIZA_LOGIN(False) Then
                sRes = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 1.5, PROP_IDComunicacion)
                soloAnexar = (sRes.IndexOf("LOG=NOK") < 0)
            End If
        End If

        ' VB And does not short-circuit, so COMM_AccionYLogAutorizados is called even when the
        ' reply is empty or still shows LOG=NOK. All three conditions must hold before parsing
        ' starts.
        If soloAnexar And Not sRes = "" And COMM_AccionYLogAutorizados(sRes) Then

            ' iI1 finds the records' start marker and iI2 the first ;ENDTABLE. The result table
            ' gets its band columns before either index is checked, so an accepted reply without
            ' records still returns an empty typed table.
            iI1 = sRes.IndexOf(";" & MYSQL_InicioRegistro & ";")
            COMM_GET_ObtenerFranjas = mdlBD.CrearTablaFranjas_ParaColeccion(iIDAgrupacion.ToString, False, True)

            iI2 = sRes.IndexOf(";ENDTABLE")

            dMaxActual = 0
            Dim iI As Integer, iFin As Integer

            ' MAX is read from the first ;MAX= up to the next semicolon, skipping the five
            ' characters of ;MAX=. Example: ...;MAX=120;... gives 120. dMax is only written when
            ' that text, after mdlGeneral.N2Local, is numeric.
            iI = sRes.IndexOf(";MAX=")
            If iI > 0 Then
                iFin = sRes.IndexOf(";", iI + 1)
                If iFin > iI Then
                    Dim sDat As String
                    sDat = mdlGeneral.N2Local(sRes.Substring(iI + 5, iFin - (iI + 5)))
                    If IsNumeric(sDat) Then dMax = CDbl(sDat)
                End If

            End If

            ' Records are parsed only when the start marker lies past position 0 and an end marker
            ' exists. Adding 3 steps past the start marker, which fits a one-character
            ' MYSQL_InicioRegistro between two semicolons, and the substring then runs up to the
            ' end marker.
            If iI1 > 0 AndAlso iI2 >= 0 AndAlso Not iI1 = iI2 Then
                iI1 = iI1 + 3

                Dim sSubStr As String
                Dim sRegistros As String
                Dim matriz_registro() As String
                Dim matriz_registros() As String

                sSubStr = sRes.Substring(iI1, iI2 - iI1)
                matriz_registros = New String() {}
                sRegistros = sSubStr
                matriz_registros = sRegistros.Split(MYSQL_FinRegistro)

                If matriz_registros.Length > 0 Then
                    Try

                        ' Each record is split on semicolons and mapped by
                        ' EstablecerCamposDeFranjas in its eight-field layout. The outer Try
                        ' covers the whole loop, so a record with too few fields or an
                        ' unconvertible value stops the remaining records, while rows already
                        ' added stay. The inner Try only covers Rows.Add, so a rejected row is
                        ' logged and the loop goes on.
                        For Each sRegistro As String In matriz_registros
                            matriz_registro = sRegistro.Split(";"c)
                            dr = COMM_GET_ObtenerFranjas.NewRow

                            EstablecerCamposDeFranjas(dr, matriz_registro, True)

                            If IsNumeric(dr("Nivel_Hasta")) Then
                                If dr("Nivel_Hasta") > dMaxActual Then dMaxActual = dr("Nivel_Hasta")
                            End If

                            Try
                                COMM_GET_ObtenerFranjas.Rows.Add(dr)
                            Catch ex As Exception
                                DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "1", "Error al añadir fila de franjas", ex.Message)
                            End Try
                        Next

                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "2", "", ex.Message)
                    End Try

                    If COMM_GET_ObtenerFranjas.Rows.Count > 0 Then
                        ' dtFranjasActuales is replaced, not merged into, and only when at least
                        ' one band row was added; otherwise the caller keeps its own table.
                        dtFranjasActuales = mdlBD.CrearTablaFranjas_ParaColeccion(iIDAgrupacion.ToString, False, False)
                        If COMM_GET_ObtenerFranjas Is Nothing Then Exit Function
                        dMaxActual = 0
                        If COMM_GET_ObtenerFranjas.Rows.Count > 0 Then
                            'El proceso será leer la tabla de franjas nueva e ir comparando con la actual. 
                            'Solo se actualizará si la nueva tiene franjas no existentes en la actual.
                            For Each drFranjasAux As DataRow In COMM_GET_ObtenerFranjas.Rows
                                ' Walks the new rows in order and copies a row only if its IDNivel
                                ' is not yet in dtFranjasActuales. A later row repeating an
                                ' IDNivel is therefore dropped, so the first occurrence wins, and
                                ' a null IDNivel counts as 0.
                                IDNivelAux = CInt(If(IsDBNull(drFranjasAux("IDNivel")) = True, 0, drFranjasAux("IDNivel")))
                                drFranjasExistentes = dtFranjasActuales.Select("IDNivel=" & IDNivelAux.ToString, "Nivel_Hasta")
                                If drFranjasExistentes.Length = 0 Then
                                    ' Nivel_Desde is the Nivel_Hasta of the previously copied row,
                                    ' starting from 0, so the copied bands join end to end.
                                    ' Example: copied rows with Nivel_Hasta 40 then 75 become 0 to
                                    ' 40 and 40 to 75, and a dropped duplicate does not move the
                                    ' start.
                                    dDesdeAcumuladoAux = dMaxActual
                                    dHastaAux = CDbl(If(IsDBNull(drFranjasAux("Nivel_Hasta")) = True, 0, drFranjasAux("Nivel_Hasta")))
                                    dMaxActual = dHastaAux
                                    ' A null colour falls back to 000000 and a null description to
                                    ' an empty string. Only IDNivel, the two levels, Color and
                                    ' Descripcion are set on the copy.
                                    sColorAux = If(IsDBNull(drFranjasAux("Color")) = True, "000000", drFranjasAux("Color"))
                                    sDescripcionAux = If(IsDBNull(drFranjasAux("Descripcion")) = True, "", drFranjasAux("Descripcion"))
                                    dNuevaFilaAux = dtFranjasActuales.NewRow
                                    dNuevaFilaAux("IDNivel") = IDNivelAux
                                    dNuevaFilaAux("Nivel_Desde") = dDesdeAcumuladoAux
                                    dNuevaFilaAux("Nivel_Hasta") = dHastaAux
                                    dNuevaFilaAux("Color") = sColorAux
                                    dNuevaFilaAux("Descripcion") = sDescripcionAux
                                    dtFranjasActuales.Rows.Add(dNuevaFilaAux)
                                End If
                            Next
                        End If
                    End If
                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Follows the same flow as COMM_GET_ObtenerFranjas but for model iIDModelo. It has no
    ''' ACTION=NACK check, the records end at ;ENDTABLE=MODEL_BYID, and MAX is read from the fields
    ''' after that tag into dMaximoPorModelo.
    ''' </summary>
    Public Function COMM_GET_ObtenerFranjas_DeModelo(ByVal iIDModelo As Integer, ByVal iIDComm As Integer, ByRef dtFranjasActuales As DataTable, ByRef dMaximoPorModelo As Double) As DataTable

        Dim soloAnexar As Boolean
        Dim dr As DataRow
        Dim iI1 As Integer, iI2 As Integer
        Dim dMaxActual As Double
        Dim sRes As String
        Dim sMsgR As String

        Dim drFranjasExistentes() As DataRow
        Dim IDNivelAux As Integer
        Dim dDesdeAcumuladoAux As Double
        Dim dHastaAux As Double
        Dim sColorAux As String
        Dim sDescripcionAux As String
        Dim dNuevaFilaAux As DataRow

        COMM_GET_ObtenerFranjas_DeModelo = New DataTable

        sMsgR = GET_PedirFranjas_DeModelo(iIDModelo, iIDComm)
        sRes = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 1.5)

        soloAnexar = (sRes.IndexOf("LOG=NOK") < 0)
        If Not soloAnexar Then
            If REALIZA_LOGIN(False) Then
                sRes = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 1.5, PROP_IDComunicacion)
                soloAnexar = (sRes.IndexOf("LOG=NOK") < 0)
            End If
        End If

        If soloAnexar And Not sRes = "" And COMM_AccionYLogAutorizados(sRes) Then

            iI1 = sRes.IndexOf(";" & MYSQL_InicioRegistro & ";")
            ' The result is built with the True form of CrearTablaFranjas_ParaColeccion and the
            ' rebuilt current table with the False form, not with the grouping-ID overload.
            COMM_GET_ObtenerFranjas_DeModelo = mdlBD.CrearTablaFranjas_ParaColeccion(True)

            Dim sNomTabla As String = "MODEL_BYID"
            Dim sTagEnd As String
            sTagEnd = ";ENDTABLE=" & sNomTabla
            ' The end tag includes the table name, so an ;ENDTABLE belonging to any other table in
            ' the reply is not taken as the end of these records.
            iI2 = sRes.IndexOf(sTagEnd)

            dMaxActual = 0

            If iI1 > 0 AndAlso iI2 >= 0 AndAlso Not iI1 = iI2 Then
                iI1 = iI1 + 3

                Dim sSubStr As String
                Dim sRegistros As String
                Dim matriz_registro() As String
                Dim matriz_registros() As String

                sSubStr = sRes.Substring(iI1, iI2 - iI1)
                matriz_registros = New String() {}
                sRegistros = sSubStr
                matriz_registros = sRegistros.Split(MYSQL_FinRegistro)

                ' The fields after the end tag, skipping one separator, are parsed by
                ' DividePaquete. Math.Min keeps the start index inside the string when the tag
                ' ends the reply, which gives an empty string.
                sSubStr = sRes.Substring(Math.Min(iI2 + sTagEnd.Length + 1, sRes.Length)).Trim
                Dim hPacket As Hashtable
                hPacket = New Hashtable
                hPacket = DividePaquete(sSubStr)
                ' Prefixing 0 lets an empty MAX pass IsNumeric, and the value is then converted by
                ' mdlGeneral.DameValorNumericoDobleDeCampo. Without a MAX entry, dMaximoPorModelo
                ' keeps the caller's value.
                If hPacket.ContainsKey("MAX") Then
                    If IsNumeric("0" & hPacket("MAX").ToString) Then dMaximoPorModelo = mdlGeneral.DameValorNumericoDobleDeCampo(hPacket("MAX"))
                End If

                If matriz_registros.Length > 0 Then
                    Try

                        ' Records are handled as for groupings: the outer Try stops at the first
                        ' record that throws, and the inner one only skips rows that Rows.Add
                        ' rejects.
                        For Each sRegistro As String In matriz_registros
                            matriz_registro = sRegistro.Split(";"c)
                            dr = COMM_GET_ObtenerFranjas_DeModelo.NewRow

                            EstablecerCamposDeFranjas(dr, matriz_registro, True)

                            If IsNumeric(dr("Nivel_Hasta")) Then
                                If dr("Nivel_Hasta") > dMaxActual Then dMaxActual = dr("Nivel_Hasta")
                            End If

                            Try
                                COMM_GET_ObtenerFranjas_DeModelo.Rows.Add(dr)
                            Catch ex As Exception
                                DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ObtenerFranjas_DeModelo", "1", "Error al añadir fila de franjas", ex.Message)
                            End Try
                        Next

                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ObtenerFranjas_DeModelo", "2", "", ex.Message)
                    End Try

                    If COMM_GET_ObtenerFranjas_DeModelo.Rows.Count > 0 Then
                        ' Rebuilds the caller's current table as for groupings: the first
                        ' occurrence of each IDNivel wins, and Nivel_Desde chains from the
                        ' previous copied Nivel_Hasta, starting at 0.
                        dtFranjasActuales = mdlBD.CrearTablaFranjas_ParaColeccion(False)
                        If COMM_GET_ObtenerFranjas_DeModelo Is Nothing Then Exit Function
                        dMaxActual = 0
                        If COMM_GET_ObtenerFranjas_DeModelo.Rows.Count > 0 Then
                            'El proceso será leer la tabla de franjas nueva e ir comparando con la actual. 
                            'Solo se actualizará si la nueva tiene franjas no existentes en la actual.
                            For Each drFranjasAux As DataRow In COMM_GET_ObtenerFranjas_DeModelo.Rows
                                IDNivelAux = CInt(If(IsDBNull(drFranjasAux("IDNivel")) = True, 0, drFranjasAux("IDNivel")))
                                drFranjasExistentes = dtFranjasActuales.Select("IDNivel=" & IDNivelAux.ToString, "Nivel_Hasta")
                                If drFranjasExistentes.Length = 0 Then
                                    dDesdeAcumuladoAux = dMaxActual
                                    dHastaAux = CDbl(If(IsDBNull(drFranjasAux("Nivel_Hasta")) = True, 0, drFranjasAux("Nivel_Hasta")))
                                    dMaxActual = dHastaAux
                                    sColorAux = If(IsDBNull(drFranjasAux("Color")) = True, "000000", drFranjasAux("Color"))
                                    sDescripcionAux = If(IsDBNull(drFranjasAux("Descripcion")) = True, "", drFranjasAux("Descripcion"))
                                    dNuevaFilaAux = dtFranjasActuales.NewRow
                                    dNuevaFilaAux("IDNivel") = IDNivelAux
                                    dNuevaFilaAux("Nivel_Desde") = dDesdeAcumuladoAux
                                    dNuevaFilaAux("Nivel_Hasta") = dHastaAux
                                    dNuevaFilaAux("Color") = sColorAux
                                    dNuevaFilaAux("Descripcion") = sDescripcionAux
                                    dtFranjasActuales.Rows.Add(dNuevaFilaAux)
                                End If
                            Next
                        End If
                    End If
                End If
            End If

        End If

    End Function

    ''' <summary>
    ''' Fills a band row from one record's fields and replaces each MYSQL_Nulo field with a default.
    ''' With bConModelo the record holds eight fields, starting with the two hours; without it, five
    ''' fields starting at IDNivel. Dates and decimals pass through mdlGeneral.N2Local before CDate
    ''' or CDbl, and a missing index or unconvertible value throws to the caller.
    ''' </summary>
    Public Sub EstablecerCamposDeFranjas(ByRef dr As DataRow, ByVal sCamposRegistro() As Object, ByVal bConModelo As Boolean)

        If bConModelo Then
            ' Null defaults are the date literal shown for Hora_Desde, the noon literal for
            ' Hora_Hasta, True for Productivo, E0E0E0 for Color and three dots for Descripcion.
            dr("Hora_Desde") = If(sCamposRegistro(0) = MYSQL_Nulo, #1/1/0001#, CDate(mdlGeneral.N2Local(sCamposRegistro(0))))
            dr("Hora_Hasta") = If(sCamposRegistro(1) = MYSQL_Nulo, #12:00:00 PM#, CDate(mdlGeneral.N2Local(sCamposRegistro(1))))
            dr("IDNivel") = If(sCamposRegistro(2) = MYSQL_Nulo, 0, CInt(sCamposRegistro(2)))
            dr("Nivel_Desde") = If(sCamposRegistro(3) = MYSQL_Nulo, 0, CDbl(mdlGeneral.N2Local(sCamposRegistro(3))))
            dr("Nivel_Hasta") = If(sCamposRegistro(4) = MYSQL_Nulo, 0, CDbl(mdlGeneral.N2Local(sCamposRegistro(4))))
            dr("Productivo") = If(sCamposRegistro(5) = MYSQL_Nulo, True, CBool(sCamposRegistro(5)))
            dr("Color") = If(sCamposRegistro(6) = MYSQL_Nulo, "E0E0E0", sCamposRegistro(6))
            dr("Descripcion") = If(sCamposRegistro(7) = MYSQL_Nulo, "...", sCamposRegistro(7))
        Else
            ' The short layout is shifted: IDNivel is field 0, and Nivel_Desde, Nivel_Hasta, Color
            ' and Descripcion follow in fields 1 to 4.
            dr("IDNivel") = If(sCamposRegistro(0) = MYSQL_Nulo, 0, CInt(sCamposRegistro(0)))
            dr("Nivel_Desde") = If(sCamposRegistro(1) = MYSQL_Nulo, 0, CDbl(mdlGeneral.N2Local(sCamposRegistro(1))))
            dr("Nivel_Hasta") = If(sCamposRegistro(2) = MYSQL_Nulo, 0, CDbl(mdlGeneral.N2Local(sCamposRegistro(2))))
            dr("Color") = If(sCamposRegistro(3) = MYSQL_Nulo, "E0E0E0", sCamposRegistro(3))
            dr("Descripcion") = If(sCamposRegistro(4) = MYSQL_Nulo, "...", sCamposRegistro(4))
        End If


    End Sub


    ''' <summary>
    ''' Requests quarter-hour data for grouping IDAgrupacion between dDesde and dHasta and returns a
    ''' twelve-column table. It returns Nothing when the guard fails or the reply is not accepted.
    ''' </summary>
    Public Function COMM_GET_PideQH_RAP(ByVal IDAgrupacion As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipo As String, ByVal sVariable As String) As DataTable

        Dim res_mysql As String
        Dim soloAnexar As Boolean
        Dim sMsgR As String

        COMM_GET_PideQH_RAP = Nothing
        sVariable = sVariable.Trim.ToUpper

        ' Runs only for a positive grouping ID, a connected tcpCliente, and a variable that is
        ' PAC, PRE, PAP or PHI after trimming and upper-casing; otherwise it returns Nothing
        ' without sending. And evaluates every part, so fMainForm.tcpCliente is read even for a
        ' non-positive ID.
        If Not (IDAgrupacion > 0 And mdlGeneral.fMainForm.tcpCliente.Connected And (sVariable = "PAC" Or sVariable = "PRE" Or sVariable = "PAP" Or sVariable = "PHI")) Then Exit Function

        sMsgR = ""

        sTipo = sTipo.Trim.ToUpper
        Dim bDevMax As Boolean
        bDevMax = False

        If sTipo = "S" Then bDevMax = True
        sMsgR = GET_PedirQH_RAP(IDAgrupacion, PROP_IDComunicacion, mdlGeneral.cAppConfig.ID, dDesde, dHasta, sTipo, sVariable)

        ' This request waits three times the normal communication time.
        res_mysql = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 3)
        soloAnexar = (res_mysql.IndexOf("LOG=NOK") < 0)

        If Not soloAnexar Then
            If REALIZA_LOGIN(False) Then
                res_mysql = COMM_GET_Envio_SINCRONO(sMsgR, OPC_EsperaComunicacion * 3, PROP_IDComunicacion)
                soloAnexar = (res_mysql.IndexOf("LOG=NOK") < 0)
            End If
        End If

        If soloAnexar And Not res_mysql = "" And COMM_AccionYLogAutorizados(res_mysql) Then
            COMM_GET_PideQH_RAP = New DataTable
            Dim hDatosRegistro As Hashtable

            ' cabecera names the fields that DividePaquete uses as keys for each record. lCabecera
            ' is the length of an envelope holding only that header, so a reply must be longer
            ' than it to carry any record.
            Dim cabecera As String = "FECHAHORA;EACTIVA;EREACTIVA;EAPARENTE;PHI;CO2;COSTE;EXCESO;COSTEEXCESO;PERIODO;PRODUCTIVO;IDNIVEL"

            Dim lCabecera As Integer
            Dim inicio_registro As String = "TABLE=DAYQH_RAP;"
            Dim fin_registro As String = ";ENDTABLE=DAYQH_RAP"

            lCabecera = ("TABLE=DAYQH_RAP;" & cabecera & ";ENDTABLE=DAYQH_RAP").Length

            COMM_GET_PideQH_RAP.Columns.Add("FechaHora", GetType(DateTime))
            COMM_GET_PideQH_RAP.Columns.Add("EActiva", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("EReactiva", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("EAparente", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("PHI", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("CO2", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("Coste", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("Exceso", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("CosteExceso", GetType(Double))
            COMM_GET_PideQH_RAP.Columns.Add("Periodo", GetType(Integer))
            COMM_GET_PideQH_RAP.Columns.Add("Productivo", GetType(Integer))
            COMM_GET_PideQH_RAP.Columns.Add("IDNivel", GetType(Integer))

            Dim iI1 As Integer
            Dim sSubStr As String

            ' Everything after the first ;ENDTABLE=DAYQH_RAP is cut off into sSubStr without its
            ' leading semicolon, so the end check below sees the marker as the reply's last
            ' characters.
            iI1 = res_mysql.IndexOf(fin_registro)
            If iI1 > 0 Then
                iI1 = iI1 + fin_registro.Length
                sSubStr = res_mysql.Substring(iI1)
                res_mysql = res_mysql.Substring(0, iI1)
                If sSubStr.Length > 0 Then
                    If sSubStr.Substring(0, 1) = ";" Then sSubStr = sSubStr.Substring(1)
                End If
            End If

            If res_mysql.IndexOf("LOG=NOK") >= 0 Then
                Dim IDCO2 As Integer

                IDCO2 = PROP_IDComunicacion
                REALIZA_LOGIN(False)
                If PROP_IDComunicacion <> IDCO2 Then COMM_GET_PideQH_RAP = COMM_GET_PideQH_RAP(IDAgrupacion, dDesde, dHasta, sTipo, sVariable)
            Else

                ' The reply must start with TABLE=DAYQH_RAP; and end with the end marker, and both
                ' are stripped before the records are searched for. A reply failing these checks
                ' returns the table with columns but no rows.
                If res_mysql.Length > lCabecera Then
                    If res_mysql.Substring(0, inicio_registro.Length) = inicio_registro _
                                                    And res_mysql.Substring(res_mysql.Length - fin_registro.Length, fin_registro.Length) = fin_registro Then

                        res_mysql = res_mysql.Substring(inicio_registro.Length)
                        res_mysql = res_mysql.Substring(0, res_mysql.Length - fin_registro.Length)

                        Dim iStartRegistros As Integer

                        ' Records begin after COMM_InicioRegistros_Marcador. When that marker is
                        ' found past position 0, everything before it is dropped.
                        iStartRegistros = res_mysql.IndexOf(COMM_InicioRegistros_Marcador)
                        If iStartRegistros > 0 Then
                            Try
                                res_mysql = res_mysql.Substring(iStartRegistros + COMM_InicioRegistros_Marcador.Length)
                            Catch ex As Exception
                                DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideQH_RAP", "1", "", "")
                                res_mysql = ""
                            End Try
                        End If

                        If res_mysql.Length > 0 Then
                            Dim matriz_registros As String()

                            ' Records are split on MYSQL_FinRegistro with the Visual Basic Split,
                            ' and empty pieces, such as one after a trailing separator, are
                            ' skipped.
                            matriz_registros = Split(res_mysql, MYSQL_FinRegistro)

                            If matriz_registros.Length > 0 Then
                                Dim fechaHora As Date
                                Dim ea, ear, eap, ePHI, co2, cost As Double
                                Dim ea_exc, cost_exc As Double
                                Dim bProduct As Boolean, iPeriodo As Integer
                                Dim iIDNIvel As Integer
                                Dim sCoef As String
                                Dim rowR As DataRow

                                fechaHora = CDate("1-1-2000")
                                ea = 0
                                ear = 0
                                eap = 0
                                ePHI = 0
                                co2 = 0
                                cost = 0
                                ea_exc = 0
                                cost_exc = 0

                                iPeriodo = 0
                                bProduct = False
                                iIDNIvel = 0
                                sCoef = ""
                                For Each sRegistro As String In matriz_registros
                                    If Not sRegistro = "" Then
                                        hDatosRegistro = DividePaquete(sRegistro, cabecera)

                                        rowR = COMM_GET_PideQH_RAP.NewRow

                                        ' Each value is looked up by its header name and converted
                                        ' by HT_ObtenerValor to the given type. eap receives
                                        ' EREACTIVA and ear receives EAPARENTE, and each goes to
                                        ' the column of the same name below.
                                        fechaHora = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "FECHAHORA", GetType(DateTime))
                                        ea = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "EACTIVA", GetType(Double))
                                        eap = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "EREACTIVA", GetType(Double))
                                        ear = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "EAPARENTE", GetType(Double))
                                        ePHI = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "PHI", GetType(Double))
                                        co2 = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "CO2", GetType(Double))
                                        cost = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "COSTE", GetType(Double))
                                        ea_exc = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "EXCESO", GetType(Double))
                                        cost_exc = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "COSTEEXCESO", GetType(Double))
                                        iPeriodo = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "PERIODO", GetType(Integer))
                                        bProduct = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "PRODUCTIVO", GetType(Integer))
                                        iIDNIvel = mdlComunicacion_ConsultasEspeciales.HT_ObtenerValor(hDatosRegistro, "IDNIVEL", GetType(Integer))

                                        rowR("FechaHora") = fechaHora
                                        rowR("EActiva") = ea
                                        rowR("EReactiva") = eap
                                        rowR("EAparente") = ear
                                        rowR("PHI") = ePHI
                                        rowR("CO2") = co2
                                        rowR("Coste") = cost
                                        rowR("Exceso") = ea_exc
                                        rowR("CosteExceso") = cost_exc
                                        rowR("Periodo") = iPeriodo
                                        rowR("Productivo") = bProduct
                                        rowR("IDNivel") = iIDNIvel

                                        COMM_GET_PideQH_RAP.Rows.Add(rowR)

                                    End If

                                Next

                            End If

                        End If

                    End If
                End If

            End If
        End If

    End Function

End Module
