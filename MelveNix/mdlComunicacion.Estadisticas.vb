' Requests energy statistics from a server through the main form's TCP client, waits for the
' reply, and turns the text reply into DataTables. Each function builds a key/value request with
' AnexaAComunicacion (action, communication id, customer id, grouping id, date range), sends it
' with COMM_GET_Envio_SINCRONO and waits up to a multiple of OPC_EsperaComunicacion. A valid reply
' is framed by "TABLE=<action>;" and ";ENDTABLE=<action>" and holds a column list, a
' start-of-records marker and records separated by MYSQL_FinRegistro, which DividePaquete splits
' into named fields. The two expenditure functions also read a numbered level list placed after
' the closing frame and return it through a ByRef table. When the grouping id is not positive or
' the client is not connected, no request is sent and Nothing is returned.
Imports MelveNix.mdlGeneral

Partial Module mdlComunicacion

#Region "Comunicación SINCRONO... (la termina en cuanto recibe respuesta o TimeOUT"

#Region "SINCRONO - Procedimientos de Envío y consulta de ESTADISTICAS EN MySQL"


    ''' <summary>
    ''' Returns consumption over one year (one row per month) or one month (one row per day),
    ''' depending on bAnual, in a table with columns Fecha, Consumo, CO2 and QH.
    ''' </summary>
    Public Function COMM_GET_PideEvolucionConsumo(ByVal IDAgrupacion As Integer, ByVal bAnual As Boolean, ByVal dDesde As DateTime) As System.Data.DataTable
        ' Stays Nothing unless a request is actually sent, so callers must test for Nothing before
        ' reading rows.
        Dim dtEvolucion As System.Data.DataTable = Nothing
        Dim rRow As DataRow

        ' The grouping id must be positive and the client connected; otherwise the function skips
        ' straight to the final trim and returns Nothing.
        If (IDAgrupacion > 0) And (fMainForm.tcpCliente.Connected) Then
            'todo ok
            Dim sPeticion As String = ""
            Dim sRespuesta As String = ""
            Dim dHasta As DateTime
            ' Widens dDesde to a whole period: a mid-February date becomes the 1st of February
            ' with the end at the 1st of March, or in annual mode the 1st of January to the 1st of
            ' January of the next year.
            If bAnual Then
                dDesde = New DateTime(dDesde.Year, 1, 1)
                dHasta = dDesde.AddYears(1)
            Else
                dDesde = New DateTime(dDesde.Year, dDesde.Month, 1)
                dHasta = dDesde.AddMonths(1)
            End If


            'Montamos una petición de datos para el Agrupacion pedido
            sPeticion = AnexaAComunicacion("ACTION", "GETEVOCONS")
            sPeticion = AnexaAComunicacion(sPeticion, "COMMID", PROP_IDComunicacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "IDCUST", cAppConfig.ID.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "ID", IDAgrupacion.ToString)
            ' In VB CInt(True) is -1, so the flag travels as "-1" for annual and "0" for monthly.
            sPeticion = AnexaAComunicacion(sPeticion, "GET_ANUAL", CStr(CInt(bAnual)))
            ' The invariant culture keeps the "/" separators and digits the same whatever the
            ' machine's regional settings.
            sPeticion = AnexaAComunicacion(sPeticion, "GET_FROM", dDesde.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            sPeticion = AnexaAComunicacion(sPeticion, "GET_BEFORE", dHasta.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            'enviar petición
            sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, OPC_EsperaComunicacion * 2)


            ' The reply was waited for up to twice OPC_EsperaComunicacion. Trailing CR and LF
            ' characters are removed one at a time until another character is found, so the reply
            ' ends exactly with sFin and the frame check below can match. An empty reply stays
            ' empty.
            While sRespuesta.Length > 0
                Dim sLastByte As String = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sLastByte) = 10 Or Asc(sLastByte) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While


            ' The same column list is passed to DividePaquete for each record and also counts
            ' toward the minimum reply length.
            Dim sColumnasPaquete As String = "FECHA;CONSUMO;CO2;QH"
            Dim sIni As String = "TABLE=GETEVOCONS;"
            Dim sFin As String = ";ENDTABLE=GETEVOCONS"
            ' Length of a reply that has only the frame and the column names: 17 + 20 + 20 = 57
            ' characters for this action.
            Dim iFinCabecera As Integer = (sIni & sColumnasPaquete & sFin).Length

            ' The table is created once a request has been sent, so a malformed or empty reply
            ' gives an empty table rather than Nothing.
            dtEvolucion = New DataTable
            dtEvolucion.Columns.Add("Fecha", GetType(DateTime))
            dtEvolucion.Columns.Add("Consumo", GetType(Double))
            dtEvolucion.Columns.Add("CO2", GetType(Double))
            dtEvolucion.Columns.Add("QH", GetType(Integer))

            Dim htColumnasDatos As Hashtable
            Dim dtDateTime As DateTime

            ' Only a reply longer than the bare frame, which starts with sIni and ends with sFin,
            ' is parsed; anything else leaves the table without rows.
            If sRespuesta.Length > iFinCabecera Then
                'Extraer cabecera esperada
                If sRespuesta.Substring(0, sIni.Length) = sIni And _
                   sRespuesta.Substring(sRespuesta.Length - sFin.Length, sFin.Length) = sFin Then



                    'registrar cabecera de respuesta
                    Dim sCabecera As String = sRespuesta.Substring(sIni.Length)
                    ' sCabecera now holds only what lies between the two frame markers: the column
                    ' names, the start-of-records marker and the records.
                    sCabecera = sCabecera.Substring(0, sCabecera.Length - sFin.Length)

                    Dim iIniData As Integer = sCabecera.IndexOf(COMM_InicioRegistros_Marcador)

                    ' When the marker is found after position 0, everything up to and including it
                    ' is dropped, leaving only the records; a failure is logged and treated as no
                    ' data.
                    If iIniData > 0 Then
                        Try
                            sCabecera = sCabecera.Substring(iIniData + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideEvolucionConsumo", "1", "", "")
                            sCabecera = ""
                        End Try
                    End If
                    'debe terminar con ";(Marca de Fin de Registro)"
                    If sCabecera.Length >= 2 AndAlso sCabecera.Substring(sCabecera.Length - 2) = ";" & MYSQL_FinRegistro Then
                        ' Drops the final separator and record-end mark so the split below does
                        ' not produce a trailing empty entry.
                        sCabecera = sCabecera.Substring(0, sCabecera.Length - 2)
                    End If

                    Dim iMes As Integer
                    Dim iHasta As Integer
                    Dim iMesDesde As Integer
                    Dim iDia As Integer

                    ' Pre-filling a zero row for every month or day makes row index equal to
                    ' month-1 or day-1, which the update loop relies on, and keeps periods without
                    ' data in the series.
                    If bAnual Then
                        'Crear todos los registros a cero PARA TODOS LOS MESES DEL AÑO
                        For iMes = 1 To 12
                            dtDateTime = New DateTime(dDesde.Year, iMes, 1)
                            rRow = dtEvolucion.NewRow
                            rRow("FECHA") = dtDateTime
                            rRow("CONSUMO") = 0
                            rRow("CO2") = 0
                            rRow("QH") = 0
                            dtEvolucion.Rows.Add(rRow)
                        Next
                    Else
                        'Crear todos los registros a cero PARA TODOS LOS DIAS DEL MES
                        iMesDesde = dDesde.Month
                        ' The last day of the month is the day before dHasta, so a 30-day month
                        ' gives 30 rows and February in a leap year gives 29.
                        iHasta = dHasta.AddDays(-1).Day
                        For iDia = 1 To iHasta
                            dtDateTime = New DateTime(dDesde.Year, iMesDesde, iDia)

                            rRow = dtEvolucion.NewRow
                            rRow("FECHA") = dtDateTime
                            rRow("CONSUMO") = 0
                            rRow("CO2") = 0
                            rRow("QH") = 0
                            dtEvolucion.Rows.Add(rRow)
                        Next
                    End If


                    'Ahora recorrer los registros recibidos y cambiar simplemente los valores (POR si no estuviera para algun dia
                    If sCabecera.Length > 0 Then 'Habrían datos
                        'Pasar a vector los datos recibidos
                        Dim sListaDatos() As String = Split(sCabecera, MYSQL_FinRegistro)

                        ' Each record from the split is parsed on its own, and empty entries are
                        ' skipped.
                        If sListaDatos.Length > 0 Then
                            Dim dPot As Double = 0
                            Dim dKWh As Double = 0
                            Dim iQH As Integer = 0

                            Dim iI As Integer
                            Dim sEntrada As String

                            Dim dt As DateTime
                            '-- Recorrer entradas
                            For iI = 0 To sListaDatos.Length - 1
                                sEntrada = sListaDatos(iI)
                                If sEntrada <> "" Then
                                    ' DividePaquete returns a Hashtable keyed by the names in
                                    ' sColumnasPaquete; fields missing from a record are simply
                                    ' absent as keys.
                                    htColumnasDatos = DividePaquete(sEntrada, sColumnasPaquete)

                                    ' Fallback date for a record with no valid FECHA; such a
                                    ' record lands in the first row (January or day 1).
                                    dt = CType("1-1-2000", DateTime)
                                    If htColumnasDatos.ContainsKey("FECHA") Then
                                        If IsDate(htColumnasDatos.Item("FECHA")) Then
                                            dt = htColumnasDatos.Item("FECHA")
                                        End If
                                    End If


                                    ' The CONSUMO field fills Consumo, the CO2 field fills CO2 and
                                    ' the QH field fills QH; any missing field leaves 0.
                                    dPot = 0 ' Potencia
                                    If htColumnasDatos.ContainsKey("CONSUMO") Then dPot = DameValorNumericoDobleDeCampo(htColumnasDatos.Item("CONSUMO"))

                                    dKWh = 0 ' KWh
                                    If htColumnasDatos.ContainsKey("CO2") Then dKWh = DameValorNumericoDobleDeCampo(htColumnasDatos.Item("CO2"))

                                    iQH = 0 ' QH
                                    If htColumnasDatos.ContainsKey("QH") Then iQH = DameValorNumericoEnteroDeCampo(htColumnasDatos.Item("QH"))

                                    '- hay dos posibilidades segun sea anual o mensual

                                    If bAnual Then
                                        ' Updates the pre-filled row chosen by month or day number
                                        ' instead of adding a row, so the table size never changes
                                        ' here, and a later record for the same period overwrites
                                        ' an earlier one.
                                        rRow = dtEvolucion.Rows(dt.Month - 1)
                                    Else
                                        rRow = dtEvolucion.Rows(dt.Day - 1)
                                    End If

                                    rRow("CONSUMO") = dPot
                                    rRow("CO2") = dKWh
                                    rRow("qh") = iQH
                                End If
                            Next
                        End If

                    End If
                End If
            End If


        End If

        ' Walks backwards from the last row and removes rows whose consumption and QH are both 0,
        ' stopping at the first row with data. A monthly request with data up to day 20 of 31
        ' loses rows 21 to 31. Leading empty rows stay, and a period with no data ends as an empty
        ' table.
        If Not (dtEvolucion Is Nothing) Then 'Tenemos datos - Quitar los ultimos o primeros día consecutivos que no tengan datos
            For iI As Integer = dtEvolucion.Rows.Count - 1 To 0 Step -1
                rRow = dtEvolucion.Rows(iI)
                If (rRow.Item("CONSUMO") = 0 And rRow.Item("QH") = 0) Then
                    dtEvolucion.Rows.Remove(rRow)
                Else
                    Exit For
                End If
            Next
        End If
        Return dtEvolucion
    End Function

    ''' <summary>
    ''' Returns the daily expenditure records for the month containing dDesde, one row per received
    ''' record, and fills dtNiveles with the level list sent after the table.
    ''' </summary>
    Public Function COMM_GET_PideGastoPorDiaYPeriodo(ByVal IDAgrupacion As Integer, ByVal dDesde As DateTime, ByRef dtNiveles As DataTable) As System.Data.DataTable
        Dim dtGND As System.Data.DataTable = Nothing

        ' dtNiveles is replaced before the connection check, so the caller always gets an
        ' IDNivel/Nivel table, which is empty when nothing was sent.
        dtNiveles = New System.Data.DataTable
        Dim cCampos As DataColumn

        cCampos = New DataColumn
        cCampos.ColumnName = "IDNivel"
        cCampos.DataType = GetType(Integer)
        cCampos.DefaultValue = 0
        dtNiveles.Columns.Add(cCampos)

        cCampos = New DataColumn
        cCampos.ColumnName = "Nivel"
        cCampos.DataType = GetType(String)
        cCampos.DefaultValue = ""
        dtNiveles.Columns.Add(cCampos)

        If (IDAgrupacion > 0) And (fMainForm.tcpCliente.Connected) Then
            'todo ok
            Dim sPeticion As String = ""
            Dim sRespuesta As String = ""
            Dim dHasta As DateTime

            ' This request always covers one calendar month, from the 1st to the 1st of the next
            ' month.
            dDesde = New DateTime(dDesde.Year, dDesde.Month, 1)
            dHasta = dDesde.AddMonths(1)


            'Montamos una petición de datos para el Agrupacion pedido
            sPeticion = AnexaAComunicacion("ACTION", "GETDIARYEXPEND")
            sPeticion = AnexaAComunicacion(sPeticion, "COMMID", PROP_IDComunicacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "IDCUST", cAppConfig.ID.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "ID", IDAgrupacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "GET_FROM", dDesde.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            sPeticion = AnexaAComunicacion(sPeticion, "GET_BEFORE", dHasta.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            'enviar petición
            sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, OPC_EsperaComunicacion * 6)


            ' Same CR/LF trimming as above; the wait here is six times OPC_EsperaComunicacion.
            While sRespuesta.Length > 0
                Dim sLastByte As String = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sLastByte) = 10 Or Asc(sLastByte) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While


            ' EXPEND and PERIOD are listed so DividePaquete can place the fields, but only FECHA,
            ' IDNIVEL and GND are read below.
            Dim sColumnasPaquete As String = "FECHA;IDNIVEL;EXPEND;GND;PERIOD"
            Dim sIni As String = "TABLE=GETDIARYEXPEND;"
            Dim sFin As String = ";ENDTABLE=GETDIARYEXPEND"
            Dim iNiveles As Integer
            ' The level list, if any, follows the first occurrence of the closing frame; a match
            ' at position 0 is ignored.
            iNiveles = sRespuesta.IndexOf(sFin)
            If iNiveles > 0 Then
                Dim iPosicionCabeceraNiveles As Integer = iNiveles + sFin.Length
                If sRespuesta.Length > iPosicionCabeceraNiveles Then
                    Dim sTrozCabeceraNiveles As String = ""
                    ' A ";" right after the closing frame marks the start of the level list;
                    ' without it the reply is parsed as the bare table.
                    sTrozCabeceraNiveles = sRespuesta.Substring(iPosicionCabeceraNiveles, 1)
                    If sTrozCabeceraNiveles = ";" Then
                        'Tenemos los Niveles
                        sTrozCabeceraNiveles = sRespuesta.Substring(iPosicionCabeceraNiveles + 1)
                        ' Each entry has the form "id=name", so "3=Name" adds level 3 called
                        ' "Name". Entries with no "=", more than one "=" or a non-numeric id are
                        ' skipped. The reply is then cut back to end at the closing frame, so the
                        ' frame check below still matches.
                        Dim sEntradas() As String = sTrozCabeceraNiveles.Split(";"c)
                        Dim sEntrada() As String
                        Dim rNuevoNivel As DataRow
                        For Each sLinea As String In sEntradas
                            sEntrada = sLinea.Split("="c)
                            If sEntrada.Length = 2 Then
                                If IsNumeric(sEntrada(0)) Then
                                    rNuevoNivel = dtNiveles.NewRow
                                    rNuevoNivel("IDNivel") = sEntrada(0)
                                    rNuevoNivel("Nivel") = sEntrada(1)
                                    dtNiveles.Rows.Add(rNuevoNivel)
                                End If
                            End If
                        Next
                        'terminar la respuesta hasta niveles
                        sRespuesta = sRespuesta.Substring(0, iPosicionCabeceraNiveles)

                    End If
                End If
            End If

            ' Minimum reply length for this action's frame and column names, checked against the
            ' reply as cut back after the level list.
            Dim iFinCabecera As Integer = (sIni & sColumnasPaquete & sFin).Length

            ' Unlike the consumption table, rows are not pre-filled or trimmed: each valid record
            ' adds exactly one row, duplicates included.
            dtGND = New DataTable
            dtGND.Columns.Add("Fecha", GetType(DateTime))
            dtGND.Columns.Add("IDNivel", GetType(Integer))
            dtGND.Columns.Add("GND", GetType(Double))

            Dim htColumnasDatos As Hashtable


            If sRespuesta.Length > iFinCabecera Then
                'Extraer cabecera esperada
                If sRespuesta.Substring(0, sIni.Length) = sIni And _
                   sRespuesta.Substring(sRespuesta.Length - sFin.Length, sFin.Length) = sFin Then



                    'registrar cabecera de respuesta
                    Dim sCabecera As String = sRespuesta.Substring(sIni.Length)
                    sCabecera = sCabecera.Substring(0, sCabecera.Length - sFin.Length)

                    Dim iIniData As Integer = sCabecera.IndexOf(COMM_InicioRegistros_Marcador)

                    ' Same marker handling as the consumption request: text before the
                    ' start-of-records marker is discarded, and a failure gives no data.
                    If iIniData > 0 Then
                        Try
                            sCabecera = sCabecera.Substring(iIniData + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideEvolucionGND", "1", "", "")
                            sCabecera = ""
                        End Try
                    End If
                    'debe terminar con ";(Marca de Fin de Registro)"
                    If sCabecera.Length >= 2 AndAlso sCabecera.Substring(sCabecera.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sCabecera = sCabecera.Substring(0, sCabecera.Length - 2)
                    End If

                    'Ahora recorrer los registros recibidos y cambiar simplemente los valores (POR si no estuviera para algun dia
                    If sCabecera.Length > 0 Then 'Habrían datos
                        'Pasar a vector los datos recibidos
                        Dim sListaDatos() As String = Split(sCabecera, MYSQL_FinRegistro)


                        If sListaDatos.Length > 0 Then
                            Dim iNivel As Integer = 0
                            Dim dPot As Double = 0

                            Dim iI As Integer
                            Dim sEntrada As String
                            Dim rRow As DataRow
                            Dim dt As DateTime
                            '-- Recorrer entradas
                            For iI = 0 To sListaDatos.Length - 1
                                sEntrada = sListaDatos(iI)
                                If sEntrada <> "" Then
                                    ' Each non-empty record is split into fields keyed by the
                                    ' names in sColumnasPaquete.
                                    htColumnasDatos = DividePaquete(sEntrada, sColumnasPaquete)

                                    rRow = dtGND.NewRow


                                    ' Records without a valid FECHA keep this fallback date
                                    ' instead of being dropped.
                                    dt = CType("1-1-2000", DateTime)
                                    If htColumnasDatos.ContainsKey("FECHA") Then
                                        If IsDate(htColumnasDatos.Item("FECHA")) Then
                                            dt = htColumnasDatos.Item("FECHA")
                                        End If
                                    End If

                                    iNivel = 0
                                    If htColumnasDatos.ContainsKey("IDNIVEL") Then
                                        ' Prefixing "0" lets an empty field pass the numeric test,
                                        ' so it reaches the conversion helper instead of leaving
                                        ' the level at 0 by default.
                                        If IsNumeric("0" & htColumnasDatos.Item("IDNIVEL")) Then
                                            iNivel = DameValorNumericoEnteroDeCampo(htColumnasDatos.Item("IDNIVEL"))
                                        End If
                                    End If
                                    dPot = 0 ' Potencia
                                    If htColumnasDatos.ContainsKey("GND") Then
                                        If IsNumeric("0" & htColumnasDatos.Item("GND")) Then
                                            dPot = DameValorNumericoDobleDeCampo(htColumnasDatos.Item("GND"))
                                        End If
                                    End If

                                    rRow("Fecha") = dt
                                    rRow("IDNivel") = iNivel
                                    rRow("GND") = dPot
                                    ' The row is added whatever its level id, even when that id
                                    ' does not appear in dtNiveles.
                                    dtGND.Rows.Add(rRow)

                                End If
                            Next
                        End If

                    End If
                End If
            End If


        End If


        Return dtGND
    End Function


    ''' <summary>
    ''' Returns expenditure records for a year or a month as one row per record, fills dtNiveles
    ''' with levels whose names carry a trailing six-character colour, and merges levels that share
    ''' name and colour.
    ''' </summary>
    Public Function COMM_GET_PideEvolucionGND(ByVal IDAgrupacion As Integer, ByVal bAnual As Boolean, _
                                              ByVal dDesde As DateTime, ByRef dtNiveles As DataTable) As System.Data.DataTable
        Dim dtGND As System.Data.DataTable = Nothing

        '   Response(16){14}: FECHA;IDNIVEL;GND
        dtNiveles = New System.Data.DataTable
        Dim cCampos As DataColumn

        cCampos = New DataColumn
        cCampos.ColumnName = "IDNivel"
        cCampos.DataType = GetType(Integer)
        cCampos.DefaultValue = 0
        dtNiveles.Columns.Add(cCampos)

        cCampos = New DataColumn
        cCampos.ColumnName = "Nivel"
        cCampos.DataType = GetType(String)
        cCampos.DefaultValue = ""
        dtNiveles.Columns.Add(cCampos)

        ' Colour column added for this request; every received level sets it explicitly.
        cCampos = New DataColumn
        cCampos.ColumnName = "Color"
        cCampos.DataType = GetType(String)
        cCampos.DefaultValue = "c0c0c0"
        dtNiveles.Columns.Add(cCampos)


        ' Without a request, dtNiveles stays as the empty three-column table and the function
        ' returns Nothing.
        If (IDAgrupacion > 0) And (fMainForm.tcpCliente.Connected) Then
            'todo ok
            Dim sPeticion As String = ""
            Dim sRespuesta As String = ""
            Dim dHasta As DateTime
            ' Same period widening as the consumption request: a whole year or a whole calendar
            ' month.
            If bAnual Then
                dDesde = New DateTime(dDesde.Year, 1, 1)
                dHasta = dDesde.AddYears(1)
            Else
                dDesde = New DateTime(dDesde.Year, dDesde.Month, 1)
                dHasta = dDesde.AddMonths(1)
            End If


            'Montamos una petición de datos para el Agrupacion pedido
            sPeticion = AnexaAComunicacion("ACTION", "GETEVOGND")
            sPeticion = AnexaAComunicacion(sPeticion, "COMMID", PROP_IDComunicacion.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "IDCUST", cAppConfig.ID.ToString)
            sPeticion = AnexaAComunicacion(sPeticion, "ID", IDAgrupacion.ToString)
            ' Annual flag sent as "-1" or "0", as VB converts True to -1.
            sPeticion = AnexaAComunicacion(sPeticion, "GET_ANUAL", CStr(CInt(bAnual)))
            sPeticion = AnexaAComunicacion(sPeticion, "GET_FROM", dDesde.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            sPeticion = AnexaAComunicacion(sPeticion, "GET_BEFORE", dHasta.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            'enviar petición
            sRespuesta = COMM_GET_Envio_SINCRONO(sPeticion, OPC_EsperaComunicacion * 6)


            ' Trailing CR/LF removal so the frame end can be matched; the wait is six times the
            ' configured one.
            While sRespuesta.Length > 0
                Dim sLastByte As String = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sLastByte) = 10 Or Asc(sLastByte) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While


            Dim sColumnasPaquete As String = "FECHA;IDNIVEL;GND"
            Dim sIni As String = "TABLE=GETEVOGND;"
            Dim sFin As String = ";ENDTABLE=GETEVOGND"
            Dim iNiveles As Integer
            ' The level list follows the first closing frame, as in the daily expenditure request.
            iNiveles = sRespuesta.IndexOf(sFin)
            If iNiveles > 0 Then
                Dim iPosicionCabeceraNiveles As Integer = iNiveles + sFin.Length
                If sRespuesta.Length > iPosicionCabeceraNiveles Then
                    Dim sTrozCabeceraNiveles As String = ""
                    sTrozCabeceraNiveles = sRespuesta.Substring(iPosicionCabeceraNiveles, 1)
                    If sTrozCabeceraNiveles = ";" Then
                        'Tenemos los Niveles
                        sTrozCabeceraNiveles = sRespuesta.Substring(iPosicionCabeceraNiveles + 1)
                        Dim sEntradas() As String = sTrozCabeceraNiveles.Split(";"c)
                        Dim sEntrada() As String
                        Dim rNuevoNivel As DataRow
                        Dim sNivel As String, sColor6 As String
                        For Each sLinea As String In sEntradas
                            sEntrada = sLinea.Split("="c)
                            If sEntrada.Length = 2 Then
                                If IsNumeric(sEntrada(0)) Then
                                    rNuevoNivel = dtNiveles.NewRow
                                    rNuevoNivel("IDNivel") = sEntrada(0)
                                    sNivel = sEntrada(1)
                                    ' The last six characters of the level text are taken as the
                                    ' colour and the rest as the name: "PuntaFF0000" gives name
                                    ' "Punta" and colour "FF0000", and a text of exactly six
                                    ' characters gives an empty name.
                                    sColor6 = If(sNivel.Length >= 6, sNivel.Substring(0, sNivel.Length - 6), sNivel)
                                    Dim sColorSup As String = ""
                                    ' For text shorter than six characters Substring throws, so
                                    ' the colour becomes "000000" and the whole text is kept as
                                    ' the name, as with "abc".
                                    Try
                                        sColorSup = sNivel.Substring(sNivel.Length - 6)
                                    Catch ex As Exception
                                        sColorSup = "000000"
                                    End Try
                                    If sColorSup.Length < 6 Then
                                        sColorSup = "000000" & sColorSup
                                        sColorSup = sColorSup.Substring(sColorSup.Length - 6)
                                    End If
                                    rNuevoNivel("Nivel") = sColor6
                                    rNuevoNivel("Color") = sColorSup
                                    dtNiveles.Rows.Add(rNuevoNivel)
                                End If
                            End If
                        Next
                        'terminar la respuesta hasta niveles
                        sRespuesta = sRespuesta.Substring(0, iPosicionCabeceraNiveles)

                    End If
                End If
            End If

            Dim iFinCabecera As Integer = (sIni & sColumnasPaquete & sFin).Length

            dtGND = New DataTable
            dtGND.Columns.Add("Fecha", GetType(DateTime))
            dtGND.Columns.Add("IDNivel", GetType(Integer))
            dtGND.Columns.Add("GND", GetType(Double))

            Dim htColumnasDatos As Hashtable


            ' Records are parsed only from a correctly framed reply longer than the bare header.
            If sRespuesta.Length > iFinCabecera Then
                'Extraer cabecera esperada
                If sRespuesta.Substring(0, sIni.Length) = sIni And _
                   sRespuesta.Substring(sRespuesta.Length - sFin.Length, sFin.Length) = sFin Then



                    'registrar cabecera de respuesta
                    Dim sCabecera As String = sRespuesta.Substring(sIni.Length)
                    sCabecera = sCabecera.Substring(0, sCabecera.Length - sFin.Length)

                    Dim iIniData As Integer = sCabecera.IndexOf(COMM_InicioRegistros_Marcador)

                    ' Everything up to the start-of-records marker is dropped; on failure the
                    ' error is logged and no records are read.
                    If iIniData > 0 Then
                        Try
                            sCabecera = sCabecera.Substring(iIniData + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideEvolucionGND", "1", "", "")
                            sCabecera = ""
                        End Try
                    End If
                    'debe terminar con ";(Marca de Fin de Registro)"
                    If sCabecera.Length >= 2 AndAlso sCabecera.Substring(sCabecera.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sCabecera = sCabecera.Substring(0, sCabecera.Length - 2)
                    End If

                    'Ahora recorrer los registros recibidos y cambiar simplemente los valores (POR si no estuviera para algun dia
                    If sCabecera.Length > 0 Then 'Habrían datos
                        'Pasar a vector los datos recibidos
                        Dim sListaDatos() As String = Split(sCabecera, MYSQL_FinRegistro)


                        If sListaDatos.Length > 0 Then
                            Dim iNivel As Integer = 0
                            Dim dPot As Double = 0

                            Dim iI As Integer
                            Dim sEntrada As String
                            Dim rRow As DataRow
                            Dim dt As DateTime
                            '-- Recorrer entradas
                            For iI = 0 To sListaDatos.Length - 1
                                sEntrada = sListaDatos(iI)
                                If sEntrada <> "" Then
                                    htColumnasDatos = DividePaquete(sEntrada, sColumnasPaquete)

                                    rRow = dtGND.NewRow


                                    dt = CType("1-1-2000", DateTime)
                                    If htColumnasDatos.ContainsKey("FECHA") Then
                                        If IsDate(htColumnasDatos.Item("FECHA")) Then
                                            dt = htColumnasDatos.Item("FECHA")
                                        End If
                                    End If

                                    ' A missing or non-numeric IDNIVEL leaves level 0; an empty
                                    ' field passes the test through the "0" prefix.
                                    iNivel = 0
                                    If htColumnasDatos.ContainsKey("IDNIVEL") Then
                                        If IsNumeric("0" & htColumnasDatos.Item("IDNIVEL")) Then
                                            iNivel = DameValorNumericoEnteroDeCampo(htColumnasDatos.Item("IDNIVEL"))
                                        End If
                                    End If
                                    dPot = 0 ' Potencia
                                    If htColumnasDatos.ContainsKey("GND") Then
                                        If IsNumeric("0" & htColumnasDatos.Item("GND")) Then
                                            dPot = DameValorNumericoDobleDeCampo(htColumnasDatos.Item("GND"))
                                        End If
                                    End If

                                    ' One row per record; no pre-filling by month or day is done
                                    ' for this table.
                                    rRow("Fecha") = dt
                                    rRow("IDNivel") = iNivel
                                    rRow("GND") = dPot
                                    dtGND.Rows.Add(rRow)

                                End If
                            Next
                        End If

                    End If
                End If
            End If

            ' Levels with the same name and colour are merged. The first one in received order
            ' keeps its id, later ones are mapped onto it, and the data rows are renumbered to
            ' match.
            If dtNiveles.Rows.Count > 0 Then
                'Concatenar de menor a mayor niveles iguales
                Dim dtNivelesNew As DataTable = dtNiveles.Clone
                Dim dtCambiosId As DataTable = New DataTable
                cCampos = New DataColumn("IDNivel_Viejo", GetType(Integer))
                dtCambiosId.Columns.Add(cCampos)
                cCampos = New DataColumn("IDNivel_Nuevo", GetType(Integer))
                dtCambiosId.Columns.Add(cCampos)


                Dim iOldIDNivel As Integer = 0
                Dim iNewIDNivel As Integer = 0
                Dim rNuevoNivel As DataRow
                'Ahora recorrer los Niveles y concatenar...
                For Each rNivel As DataRow In dtNiveles.Rows
                    ' Single quotes are doubled so names or colours containing a quote stay valid
                    ' literals in the DataTable filter expression.
                    Dim drNivelesNewIguales() As DataRow = dtNivelesNew.Select(String.Format("Nivel='{0}' and Color='{1}'", rNivel("Nivel").ToString().Replace("'", "''"), rNivel("Color").ToString().Replace("'", "''")))
                    If drNivelesNewIguales.Length = 0 Then
                        'Primer ciclo... añadir
                        dtNivelesNew.ImportRow(rNivel)
                    Else
                        'ja existe... preparar conversoin
                        If drNivelesNewIguales(0).Item("IDNivel") <> rNivel("IDNivel") Then
                            'cambiar el ID
                            iOldIDNivel = rNivel("IDNivel")
                            ' Example: levels 1 and 4 both "Punta"/"FF0000" give the pair 4→1.
                            ' Each old/new pair is stored only once, and a repeated row with the
                            ' same id adds no pair.
                            iNewIDNivel = drNivelesNewIguales(0).Item("IDNivel")
                            'Entrar en la VT de datos y cambiar

                            Dim dr() As DataRow = dtCambiosId.Select(String.Format("IDNivel_Viejo={0} AND IDNivel_Nuevo={1}", iOldIDNivel, iNewIDNivel))
                            If dr.Length = 0 Then
                                rNuevoNivel = dtCambiosId.NewRow
                                rNuevoNivel("IDNivel_Viejo") = iOldIDNivel
                                rNuevoNivel("IDNivel_Nuevo") = iNewIDNivel
                                dtCambiosId.Rows.Add(rNuevoNivel)
                            End If
                        End If
                    End If
                Next
                ' Every data row still carrying an old level id is rewritten to the surviving id,
                ' so the level ids in dtGND match the merged level table.
                If dtCambiosId.Rows.Count > 0 Then
                    For Each rCambio As DataRow In dtCambiosId.Rows
                        iOldIDNivel = rCambio("IDNivel_Viejo")
                        iNewIDNivel = rCambio("IDNivel_Nuevo")
                        For Each rDato As DataRow In dtGND.Rows
                            If rDato("IDNivel") = iOldIDNivel Then
                                rDato("IDNivel") = iNewIDNivel
                            End If
                        Next
                    Next
                    ' dtNiveles is replaced by the merged table only when at least one id changed;
                    ' otherwise the original table, repeats with identical ids included, is
                    ' returned.
                    dtNiveles = dtNivelesNew
                End If
            End If

        End If

        ' Nothing when no request was sent; otherwise a table that may have no rows if the reply
        ' was empty or malformed.
        Return dtGND
    End Function

#End Region


#End Region

End Module
