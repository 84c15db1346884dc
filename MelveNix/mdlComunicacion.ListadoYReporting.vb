' Sends requests to a server over the fMainForm.tcpCliente connection and turns the replies into
' results for listings and reports. Every request is built by chaining AnexaAComunicacion calls
' that start from an ACTION pair and carry COMMID from PROP_IDComunicacion, and most also carry
' cAppConfig.ID. Each request then goes out through COMM_GET_Envio_SINCRONO, which blocks for a
' multiple of OPC_EsperaComunicacion. One function downloads productive and non-productive
' consumption for a month or a year into a DataTable. The others set a day count, add a
' unit-consumption entry or remove one, and judge the outcome from the reply text.
Imports System.Net.Sockets
Imports System.Data.SqlClient
Imports System.Math

Partial Module mdlComunicacion


    '//
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '// LISTADO Y REPORTING
    '///////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '//

    Public Function COMM_GET_PideTendenciaConsumoProductivo(ByVal IDAgrupacion As Integer, ByVal bAnual As Boolean, ByVal dDesde As Date, ByRef dtNiveles As DataTable) As DataTable
        ' The result stays Nothing when the guard below fails, so callers must test for Nothing
        ' before using the table.
        COMM_GET_PideTendenciaConsumoProductivo = Nothing

        ' dtNiveles is replaced with a fresh two-column table before the guard, so the caller gets
        ' this schema even when nothing is requested. No rows are added to it anywhere in this
        ' function.
        dtNiveles = New DataTable
        Dim dcNiveles As DataColumn
        dcNiveles = New DataColumn
        dcNiveles.ColumnName = "IDNivel"
        dcNiveles.DataType = GetType(System.Int32)
        dcNiveles.DefaultValue = 0
        dtNiveles.Columns.Add(dcNiveles)
        dcNiveles = New DataColumn
        dcNiveles.ColumnName = "Nivel"
        dcNiveles.DataType = GetType(System.String)
        dcNiveles.DefaultValue = ""
        dtNiveles.Columns.Add(dcNiveles)

        ' Plain And evaluates both operands, so Connected is read even when IDAgrupacion is zero
        ' or negative.
        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim CadenaComunicacion As String = ""
            Dim RespuestaComunicacion As String = ""

            Dim dHasta As Date

            ' The window is snapped to whole periods with an exclusive upper bound. In monthly
            ' mode, day 17 of a month becomes day 1 of that month, and dHasta becomes day 1 of the
            ' next month. In annual mode it runs from January 1 to January 1 of the following
            ' year. The snapped dDesde is also the starting day for the gap filling below.
            If bAnual Then
                dDesde = New Date(dDesde.Year, 1, 1)
                dHasta = dDesde.AddYears(1)
            Else
                dDesde = New Date(dDesde.Year, dDesde.Month, 1)
                dHasta = dDesde.AddMonths(1)
            End If

            CadenaComunicacion = AnexaAComunicacion("ACTION", "GETCONSUMOPRODUCTIVO")
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "COMMID", PROP_IDComunicacion.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "IDCUST", cAppConfig.ID.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "ID", IDAgrupacion.ToString)

            ' CInt(True) is -1 in Visual Basic, so the server receives "-1" for annual and "0" for
            ' monthly.
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "GET_ANUAL", CInt(bAnual).ToString)
            ' The invariant culture is used, so "/" is sent whatever the machine's regional
            ' settings.
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "GET_FROM", dDesde.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "GET_BEFORE", dHasta.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

            ' This request waits four times the standard wait, longer than the other requests
            ' here.
            RespuestaComunicacion = COMM_GET_Envio_SINCRONO(CadenaComunicacion, OPC_EsperaComunicacion * 4)
            ' Trailing CR and LF characters are removed one at a time. Without this, the check
            ' against sCola at the end of the reply would fail.
            While RespuestaComunicacion.Length > 0
                Dim sUltimoCaracter As String = RespuestaComunicacion.Substring(RespuestaComunicacion.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    RespuestaComunicacion = RespuestaComunicacion.Substring(0, RespuestaComunicacion.Length - 1)
                Else
                    Exit While
                End If
            End While

            ' The field list is used both to compute the minimum reply length and as the field
            ' layout passed to DividePaquete for each record.
            Dim sCampos As String = "Fecha;Productivo;NoProductivo;Productivo_Coste;NoProductivo_Coste;Productivo_GND;NoProductivo_GND;Productivo_GND_Coste;NoProductivo_GND_Coste;CO2"
            Dim sCabecera As String = "TABLE=GETCONSUMOPRODUCTIVO;"
            Dim sCola As String = ";ENDTABLE=GETCONSUMOPRODUCTIVO"
            ' A reply must be strictly longer than header plus field list plus tail. A shorter
            ' reply leaves the returned table empty but not Nothing.
            Dim iLonMinima As Integer = (sCabecera & sCampos & sCola).Length

            ' The result table is created only after the guard passes and before the reply is
            ' validated. A rejected reply therefore still yields all fourteen columns with no
            ' rows.
            COMM_GET_PideTendenciaConsumoProductivo = New DataTable
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Fecha", GetType(System.DateTime))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo_GND", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo_GND", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("CO2", GetType(Double))

            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo_Euros", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo_Euros", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo_GND_Euros", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo_GND_Euros", GetType(Double))

            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo_Tendencia", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo_Tendencia", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("Productivo_GND_Tendencia", GetType(Double))
            COMM_GET_PideTendenciaConsumoProductivo.Columns.Add("NoProductivo_GND_Tendencia", GetType(Double))

            If RespuestaComunicacion.Length > iLonMinima Then
                ' Both frame markers must match exactly and case-sensitively at the very start and
                ' the very end. Anything else leaves the table empty.
                If RespuestaComunicacion.Substring(0, sCabecera.Length) = sCabecera And RespuestaComunicacion.Substring(RespuestaComunicacion.Length - sCola.Length, sCola.Length) = sCola Then
                    Dim iInicioCortado As Integer
                    Dim sBloque As String

                    sBloque = RespuestaComunicacion.Substring(sCabecera.Length)
                    sBloque = sBloque.Substring(0, sBloque.Length - sCola.Length)
                    ' The marker is honoured only when it is found after position 0. The text up
                    ' to and including it is dropped, and the rest is kept as the record block.
                    iInicioCortado = sBloque.IndexOf(COMM_InicioRegistros_Marcador)
                    If iInicioCortado > 0 Then
                        Try
                            sBloque = sBloque.Substring(iInicioCortado + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideTendenciaConsumoProductivo", "1", "", "")
                            sBloque = ""
                        End Try
                    End If
                    ' Exactly two characters are compared here, so this strips a trailing
                    ' separator only when MYSQL_FinRegistro is one character long.
                    If sBloque.Length >= 2 AndAlso sBloque.Substring(sBloque.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sBloque = sBloque.Substring(0, sBloque.Length - 2)
                    End If

                    If sBloque.Length > 0 Then
                        ' Each piece between record separators is one record. Empty pieces, such
                        ' as one left by a doubled separator, are skipped in the loop.
                        Dim sPaquetes() As String = Split(sBloque, MYSQL_FinRegistro)
                        If sPaquetes.Length > 0 Then
                            Dim sPaquete As String
                            Dim namePares As Hashtable
                            Dim Fecha As DateTime
                            Dim consumo_ProductivoMes As Double
                            Dim consumo_NoProductivoMes As Double
                            Dim consumo_ProductivoMes_coste As Double
                            Dim consumo_NoProductivoMes_coste As Double
                            Dim consumo_ProductivoMes_GND As Double
                            Dim consumo_NoProductivoMes_GND As Double
                            Dim consumo_ProductivoMes_GND_coste As Double
                            Dim consumo_NoProductivoMes_GND_coste As Double
                            Dim consumo_CO2Mes As Double

                            Dim bRellenadiasSinDatos As Boolean
                            Dim drNew As DataRow
                            consumo_CO2Mes = 0
                            bRellenadiasSinDatos = False
                            ' Records become rows in the order received, with no sorting and no
                            ' merging. Two records with the same date give two rows.
                            For Each sPaquete In sPaquetes
                                If sPaquete <> "" Then

                                    namePares = DividePaquete(sPaquete, sCampos)
                                    ' A record whose FECHA is missing or not a valid date is
                                    ' stored under this fixed default date instead of being
                                    ' dropped.
                                    Fecha = "1-1-2000"
                                    If namePares.ContainsKey("FECHA") AndAlso IsDate(namePares.Item("FECHA")) Then Fecha = CDate(namePares.Item("FECHA"))

                                    ' Gap filling applies only in monthly mode and only before the
                                    ' first non-empty record. Example: dDesde is day 1 and the
                                    ' first record is dated day 4. Rows for days 1, 2 and 3 are
                                    ' then added, with only Fecha set and every other column left
                                    ' as DBNull. The comparison uses Fecha including its time, so
                                    ' a record at day 4 08:00 also gets a row for day 4 at
                                    ' midnight.
                                    If Not bAnual Then
                                        If Not bRellenadiasSinDatos And Date.Compare(Fecha.Date, dDesde) > 0 Then
                                            Dim dRelleno As Date = dDesde
                                            While Date.Compare(dRelleno, Fecha) < 0
                                                drNew = COMM_GET_PideTendenciaConsumoProductivo.NewRow
                                                drNew.Item("Fecha") = dRelleno
                                                COMM_GET_PideTendenciaConsumoProductivo.Rows.Add(drNew)
                                                dRelleno = dRelleno.AddDays(1)
                                            End While
                                        End If
                                        ' The flag is set after the first record even when no
                                        ' filling was needed. Gaps between later records, and days
                                        ' after the last record, are therefore never filled.
                                        bRellenadiasSinDatos = True
                                    End If

                                    ' Each value starts at 0 for every record, and lookups use
                                    ' upper-case keys. Prefixing "0" lets an empty value pass the
                                    ' IsNumeric test. A missing key or a non-numeric value leaves
                                    ' 0 in the row, while DameValorNumericoDobleDeCampo converts
                                    ' accepted values.
                                    consumo_ProductivoMes = 0
                                    If namePares.ContainsKey("PRODUCTIVO") Then
                                        If IsNumeric("0" & namePares.Item("PRODUCTIVO")) Then consumo_ProductivoMes = DameValorNumericoDobleDeCampo(namePares.Item("PRODUCTIVO"))
                                    End If

                                    consumo_NoProductivoMes = 0
                                    If namePares.ContainsKey("NOPRODUCTIVO") Then
                                        If IsNumeric("0" & namePares.Item("NOPRODUCTIVO")) Then consumo_NoProductivoMes = DameValorNumericoDobleDeCampo(namePares.Item("NOPRODUCTIVO"))
                                    End If

                                    consumo_ProductivoMes_coste = 0
                                    If namePares.ContainsKey("PRODUCTIVO_COSTE") Then
                                        If IsNumeric("0" & namePares.Item("PRODUCTIVO_COSTE")) Then consumo_ProductivoMes_coste = DameValorNumericoDobleDeCampo(namePares.Item("PRODUCTIVO_COSTE"))
                                    End If

                                    consumo_NoProductivoMes_coste = 0
                                    If namePares.ContainsKey("NOPRODUCTIVO_COSTE") Then
                                        If IsNumeric("0" & namePares.Item("NOPRODUCTIVO_COSTE")) Then consumo_NoProductivoMes_coste = DameValorNumericoDobleDeCampo(namePares.Item("NOPRODUCTIVO_COSTE"))
                                    End If

                                    consumo_ProductivoMes_GND = 0
                                    If namePares.ContainsKey("PRODUCTIVO_GND") Then
                                        If IsNumeric("0" & namePares.Item("PRODUCTIVO_GND")) Then consumo_ProductivoMes_GND = DameValorNumericoDobleDeCampo(namePares.Item("PRODUCTIVO_GND"))
                                    End If

                                    consumo_NoProductivoMes_GND = 0
                                    If namePares.ContainsKey("NOPRODUCTIVO_GND") Then
                                        If IsNumeric("0" & namePares.Item("NOPRODUCTIVO_GND")) Then consumo_NoProductivoMes_GND = DameValorNumericoDobleDeCampo(namePares.Item("NOPRODUCTIVO_GND"))
                                    End If

                                    consumo_ProductivoMes_GND_coste = 0
                                    If namePares.ContainsKey("PRODUCTIVO_GND_COSTE") Then
                                        If IsNumeric("0" & namePares.Item("PRODUCTIVO_GND_COSTE")) Then consumo_ProductivoMes_GND_coste = DameValorNumericoDobleDeCampo(namePares.Item("PRODUCTIVO_GND_COSTE"))
                                    End If

                                    consumo_NoProductivoMes_GND_coste = 0
                                    If namePares.ContainsKey("NOPRODUCTIVO_GND_COSTE") Then
                                        If IsNumeric("0" & namePares.Item("NOPRODUCTIVO_GND_COSTE")) Then consumo_NoProductivoMes_GND_coste = DameValorNumericoDobleDeCampo(namePares.Item("NOPRODUCTIVO_GND_COSTE"))
                                    End If

                                    consumo_CO2Mes = 0
                                    If namePares.ContainsKey("CO2") Then
                                        If IsNumeric("0" & namePares.Item("CO2")) Then consumo_CO2Mes = DameValorNumericoDobleDeCampo(namePares.Item("CO2"))
                                    End If

                                    ' Each _COSTE value from the reply is written to the matching
                                    ' _Euros column. The reply's field order differs from the
                                    ' column order, so every value is placed by name.
                                    drNew = COMM_GET_PideTendenciaConsumoProductivo.NewRow
                                    drNew.Item("Fecha") = Fecha
                                    '-------------------------------------------
                                    drNew.Item("CO2") = consumo_CO2Mes

                                    drNew.Item("Productivo") = consumo_ProductivoMes
                                    drNew.Item("NoProductivo") = consumo_NoProductivoMes
                                    drNew.Item("Productivo_GND") = consumo_ProductivoMes_GND
                                    drNew.Item("NoProductivo_GND") = consumo_NoProductivoMes_GND

                                    drNew.Item("Productivo_Euros") = consumo_ProductivoMes_coste
                                    drNew.Item("NoProductivo_Euros") = consumo_NoProductivoMes_coste
                                    drNew.Item("Productivo_GND_Euros") = consumo_ProductivoMes_GND_coste
                                    drNew.Item("NoProductivo_GND_Euros") = consumo_NoProductivoMes_GND_coste

                                    ' The four trend columns are always set to 0 here. Nothing in
                                    ' this function computes them.
                                    drNew.Item("Productivo_Tendencia") = 0
                                    drNew.Item("NoProductivo_Tendencia") = 0
                                    drNew.Item("Productivo_GND_Tendencia") = 0
                                    drNew.Item("NoProductivo_GND_Tendencia") = 0
                                    COMM_GET_PideTendenciaConsumoProductivo.Rows.Add(drNew)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Sends SET_DAYSFORPUE and returns the DAYSFORPUE value echoed in the reply, or 0. The result
    ''' cannot tell a server-side 0 apart from a failure. Unlike the other requests here, it does
    ''' not check Connected, sends no IDCUST and does not trim the reply before parsing it.
    ''' </summary>
    Public Function COMM_GET_EstableceDiasParaPUEMedio(ByVal IDCliente As Integer, iDiasParaPUE As Integer) As Integer
        COMM_GET_EstableceDiasParaPUEMedio = 0

        If IDCliente > 0 Then
            Dim CadenaComunicacion As String = ""
            Dim RespuestaComunicacion As String = ""
            Dim Respuesta As Hashtable

            CadenaComunicacion = AnexaAComunicacion("ACTION", "SETCONSUMOSUNITARIOS")
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "ID", IDCliente)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "COMMID", PROP_IDComunicacion.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "SET_DAYSFORPUE", iDiasParaPUE.ToString)

            RespuestaComunicacion = COMM_GET_Envio_SINCRONO(CadenaComunicacion, OPC_EsperaComunicacion)
            If RespuestaComunicacion.Length > 0 Then
                ' The single-argument DividePaquete is used here, without a field list, and a
                ' Nothing result is handled by keeping 0.
                Respuesta = DividePaquete(RespuestaComunicacion)
                If Not Respuesta Is Nothing Then
                    ' Plain And also evaluates Item for a missing key. Hashtable returns Nothing
                    ' for a missing key, and IsNumeric(Nothing) is False, so the result stays 0.
                    If Respuesta.ContainsKey("DAYSFORPUE") And IsNumeric(Respuesta.Item("DAYSFORPUE")) Then COMM_GET_EstableceDiasParaPUEMedio = CInt(Respuesta.Item("DAYSFORPUE"))
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Adds one unit-consumption entry for an aggregation, with a description, an amount and a
    ''' consumption. Returns True only when the reply contains SET=OK. It returns False when the
    ''' guard fails or no such text arrives.
    ''' </summary>
    Public Function COMM_GET_EstableceConsumoUnitario(ByVal IDAgrupacion As Integer, ByVal dFechaHora As Date, ByVal sDescripcion As String, ByVal dImporte As Double, ByVal dConsumo As Double) As Boolean
        Dim RespuestaComunicacion As String = ""

        COMM_GET_EstableceConsumoUnitario = False

        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim CadenaComunicacion As String = ""

            CadenaComunicacion = AnexaAComunicacion("ACTION", "SETCONSUMOSUNITARIOS")
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "COMMID", PROP_IDComunicacion.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "IDCUST", cAppConfig.ID.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "ID", IDAgrupacion.ToString)
            ' Only minutes are sent, so seconds are dropped. The invariant culture keeps "/" and ":".
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "FH", dFechaHora.ToString("yyyy/MM/dd HH:mm", System.Globalization.CultureInfo.InvariantCulture))
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "DESCR", sDescripcion)
            ' Both numbers are rounded to three decimals in the current culture before N2USA. For
            ' example, 12.3456 becomes 12.346, written with the machine's decimal separator.
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "IMPORTE", N2USA(dImporte.ToString("0.000")))
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "CONSUMO", N2USA(dConsumo.ToString("0.000")))

            ' This request waits twice the standard wait.
            RespuestaComunicacion = COMM_GET_Envio_SINCRONO(CadenaComunicacion, OPC_EsperaComunicacion * 2)

            While RespuestaComunicacion.Length > 0
                Dim sUltimoCaracter As String = RespuestaComunicacion.Substring(RespuestaComunicacion.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    RespuestaComunicacion = RespuestaComunicacion.Substring(0, RespuestaComunicacion.Length - 1)
                Else
                    Exit While
                End If
            End While

            ' SET=OK is searched for anywhere in the reply. An empty reply, or any reply without
            ' that text, returns False.
            If RespuestaComunicacion.IndexOf("SET=OK") >= 0 Then COMM_GET_EstableceConsumoUnitario = True
        End If
    End Function

    ''' <summary>
    ''' Asks the server to remove the unit-consumption entry iIDConsumoUnitario from the
    ''' aggregation. Returns True only when ACTION=OK appears in the reply. It returns False when
    ''' the guard fails.
    ''' </summary>
    Public Function COMM_GET_EliminaConsumoUnitario(ByVal IDAgrupacion As Integer, ByVal iIDConsumoUnitario As Integer) As Boolean
        Dim RespuestaComunicacion As String = ""

        COMM_GET_EliminaConsumoUnitario = False

        ' As in the other guards, plain And reads Connected even when IDAgrupacion is not
        ' positive.
        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim CadenaComunicacion As String = ""

            CadenaComunicacion = AnexaAComunicacion("ACTION", "EXECCONSUMOSUNITARIOS_REMOVE")
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "COMMID", PROP_IDComunicacion.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "IDCUST", cAppConfig.ID.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "ID", IDAgrupacion.ToString)
            CadenaComunicacion = AnexaAComunicacion(CadenaComunicacion, "IDCU", iIDConsumoUnitario.ToString)

            ' This request waits twice the standard wait, the same as adding an entry.
            RespuestaComunicacion = COMM_GET_Envio_SINCRONO(CadenaComunicacion, OPC_EsperaComunicacion * 2)

            While RespuestaComunicacion.Length > 0
                Dim sUltimoCaracter As String = RespuestaComunicacion.Substring(RespuestaComunicacion.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    RespuestaComunicacion = RespuestaComunicacion.Substring(0, RespuestaComunicacion.Length - 1)
                Else
                    Exit While
                End If
            End While

            ' ACTION=OK is matched anywhere in the reply. Any other text, or an empty reply after
            ' trimming, leaves the result False.
            If RespuestaComunicacion.IndexOf("ACTION=OK") >= 0 Then COMM_GET_EliminaConsumoUnitario = True
        End If
    End Function

End Module
