' Fetches four kinds of data from the server over the main form's TCP client and returns each as a
' typed DataTable: modules per customer, alert history, measurements and unit consumptions. Each
' function builds a request, sends it with COMM_GET_Envio_SINCRONO and waits for the reply. It
' then accepts the reply only when it starts with "TABLE=<name>;" and ends with
' ";ENDTABLE=<name>". The text between is cut after COMM_InicioRegistros_Marcador and split into
' records on MYSQL_FinRegistro. DividePaquete turns each record into a Hashtable whose values fill
' one row, with defaults for missing or unparsable fields. Each function returns Nothing when its
' guard fails, and otherwise a table that may have no rows.
Imports System.Globalization

Partial Module mdlComunicacion

    ''' <summary>
    ''' Returns the IDCliente and IDModulo pairs the server reports for iIDCust. Nothing is returned
    ''' when the TCP client is not connected. Once connected, a table is always returned, empty when
    ''' the reply is malformed or holds no valid records.
    ''' </summary>
    Public Function COMM_GET_PideModulosPorIDCliente(iIDCust As Integer) As DataTable
        Dim tbDevuelve As DataTable = Nothing


        ' The whole request is skipped when the client is disconnected, so callers must handle a
        ' Nothing result as well as an empty table.
        If fMainForm.tcpCliente.Connected Then
            Dim fc As Integer
            Dim sRegistros As String
            Dim tblName As String
            Dim FieldsName As String
            Dim strHead As String
            Dim strFoot As String
            Dim myHash As Hashtable
            Dim tMODULS_BYIDCUST As DataTable
            Dim textoWho As String = ""
            Dim Response As String = ""
            Dim IDCliente As Integer
            Dim IDModulo As String

            ' GET_Modulos_ByIDCust builds the request text from the communication ID and the
            ' requested customer. The other three functions build theirs inline with
            ' AnexaAComunicacion and send cAppConfig.ID as the customer instead of a parameter.
            textoWho = GET_Modulos_ByIDCust(PROP_IDComunicacion, iIDCust)
            ' The wait passed here is OPC_EsperaComunicacion multiplied by 1000. The alerts and
            ' consumptions requests multiply it by 2.
            Response = COMM_GET_Envio_SINCRONO(textoWho, OPC_EsperaComunicacion * 1000)


            ' Trailing CR and LF characters are removed one at a time from the end. A reply ending
            ' in the footer followed by CR LF loses both, so the exact footer comparison below can
            ' match. The loop stops at the first other character, or when the string becomes
            ' empty.
            Do While Response.Length > 0
                Dim lpLast As String = Response.Substring(Response.Length - 1, 1)
                Select Case Asc(lpLast)
                    Case 10, 13
                        Response = Response.Substring(0, Response.Length - 1)
                    Case Else
                        Exit Do
                End Select
            Loop

            ' Header, field list and footer together form the shortest framed reply with no
            ' records; its length becomes fc below.
            tblName = "MODULS_BYIDCUST"
            strHead = "TABLE" & "=" & tblName & ";"
            strFoot = ";ENDTABLE" & "=" & tblName
            FieldsName = "IDCLIENTE;IDMODULO"
            tMODULS_BYIDCUST = New DataTable()
            tMODULS_BYIDCUST.Columns.Add("IDCliente", GetType(System.Int32))
            tMODULS_BYIDCUST.Columns.Add("IDModulo", GetType(System.String))

            Dim strLimpio As String
            strLimpio = strHead & FieldsName
            strLimpio = strLimpio & strFoot
            ' A reply must be strictly longer than fc to be parsed. An empty reply, one carrying
            ' only the field names, or any shorter error text therefore leaves the table empty.
            ' The check also keeps both Substring calls on the next line within range.
            fc = strLimpio.Length
            If Response.Length > fc Then
                ' And evaluates both sides, so both Substring calls always run; the length check
                ' above is what keeps them from going out of range.
                If Response.Substring(0, strHead.Length) = strHead And Response.Substring(Response.Length - strFoot.Length, strFoot.Length) = strFoot Then
                    'quitamos el head y el foot
                    sRegistros = Response.Substring(strHead.Length)
                    ' With head and foot removed,
                    ' "TABLE=MODULS_BYIDCUST;A;ENDTABLE=MODULS_BYIDCUST" leaves "A".
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - strFoot.Length)

                    Dim Ipos As Integer
                    ' The record-start marker and everything before it are dropped. When the
                    ' marker is missing, or sits at index 0, sRegistros is kept whole.
                    Ipos = sRegistros.IndexOf(COMM_InicioRegistros_Marcador)
                    If Ipos > 0 Then
                        Try
                            sRegistros = sRegistros.Substring(Ipos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            ' On failure the record text is emptied, so the function still returns
                            ' an empty table instead of throwing.
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideModulosPorIDCliente", "1", "", "")
                            sRegistros = ""
                        End Try
                    End If

                    ' Record text ending in ";" plus MYSQL_FinRegistro has those last two
                    ' characters dropped. Because exactly two characters are compared, this can
                    ' match only when MYSQL_FinRegistro is one character long.
                    If sRegistros.Length >= 2 AndAlso sRegistros.Substring(sRegistros.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sRegistros = sRegistros.Substring(0, sRegistros.Length - 2)
                    End If

                    If sRegistros.Length > 0 Then

                        'dividimos registro
                        Dim sArrayRegistro() As String = Split(sRegistros, MYSQL_FinRegistro)
                        If sArrayRegistro.Length > 0 Then
                            ' Empty pieces, produced by doubled or trailing separators, are
                            ' skipped rather than becoming rows.
                            For Each ln As String In sArrayRegistro
                                If ln <> "" Then
                                    'Rellenamos tabla
                                    myHash = DividePaquete(ln, FieldsName)
                                    ' The Hashtable is read with the uppercase names from
                                    ' FieldsName. The new row is attached to the table only after
                                    ' both values pass the checks below.
                                    Dim myRow As DataRow = tMODULS_BYIDCUST.NewRow

                                    IDCliente = 0
                                    ' Prefixing "0" turns an empty value into "0", which passes
                                    ' IsNumeric and yields 0. A non-numeric value also leaves
                                    ' IDCliente at 0, and such records are dropped further down.
                                    If myHash.ContainsKey("IDCLIENTE") AndAlso IsNumeric("0" & myHash("IDCLIENTE")) Then
                                        IDCliente = CInt("0" & myHash("IDCLIENTE"))
                                    End If

                                    IDModulo = ""
                                    If myHash.ContainsKey("IDMODULO") Then
                                        ' Module IDs are trimmed and uppercased, so " ab " is
                                        ' stored as "AB". A blank value stays "" and causes the
                                        ' record to be dropped.
                                        IDModulo = myHash("IDMODULO").ToString().Trim.ToUpper()
                                    End If

                                    ' A record is added only with a positive customer ID and a
                                    ' non-blank module ID; a rejected NewRow is never attached to
                                    ' the table.
                                    If IDCliente > 0 And IDModulo <> "" Then
                                        myRow("IDCliente") = IDCliente
                                        myRow("IDModulo") = IDModulo

                                        tMODULS_BYIDCUST.Rows.Add(myRow)
                                    End If

                                End If
                            Next
                        End If

                    End If
                End If
            End If
            ' Reached on every connected call, so the table is returned even when no record was
            ' added.
            tbDevuelve = tMODULS_BYIDCUST
        End If
        Return tbDevuelve
    End Function

    ''' <summary>
    ''' Returns the alert history of IDAgrupacion between dDesde and dHasta. Nothing comes back when
    ''' IDAgrupacion is zero or negative, or when the TCP client is disconnected. Otherwise a table
    ''' is returned, empty for a rejected or recordless reply.
    ''' </summary>
    Public Function COMM_GET_PideALERTAS(ByVal IDAgrupacion As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As DataTable
        Dim tbDevuelve As DataTable = Nothing

        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim fc As Integer
            Dim sRegistros As String
            Dim tblName As String
            Dim FieldsName As String
            Dim strHead As String
            Dim strFoot As String
            Dim myHash As Hashtable
            Dim tALERTAS As DataTable
            Dim textoWho As String
            Dim Response As String


            textoWho = ""
            Response = ""

            textoWho = AnexaAComunicacion("ACTION", "GETALERTS")
            textoWho = AnexaAComunicacion(textoWho, "COMMID", PROP_IDComunicacion.ToString)
            textoWho = AnexaAComunicacion(textoWho, "IDCUST", cAppConfig.ID.ToString)
            textoWho = AnexaAComunicacion(textoWho, "ID", IDAgrupacion.ToString)
            ' Both dates are sent as yyyy/MM/dd with the invariant culture, so the separator is
            ' always "/" whatever the user's regional settings. Any time of day is dropped.
            textoWho = AnexaAComunicacion(textoWho, "GET_DATEINI", dDesde.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            textoWho = AnexaAComunicacion(textoWho, "GET_DATEFIN", dHasta.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))

            ' At most two attempts are made. If the trimmed reply is exactly "LOG=NOK",
            ' REALIZA_LOGIN(False) runs and the request is sent again; any other reply ends the
            ' loop. A second "LOG=NOK" triggers one more login call, and that reply, being shorter
            ' than the frame, yields an empty table.
            For nReponse As Integer = 1 To 2
                Response = COMM_GET_Envio_SINCRONO(textoWho, OPC_EsperaComunicacion * 2)

                ' Trailing CR and LF are trimmed first, so the "LOG=NOK" comparison also matches a
                ' reply that ends in a line break.
                Do While Response.Length > 0
                    Dim lpLast As String = Response.Substring(Response.Length - 1, 1)
                    Select Case Asc(lpLast)
                        Case 10, 13
                            Response = Response.Substring(0, Response.Length - 1)
                        Case Else
                            Exit Do
                    End Select
                Loop
                If Response = "LOG=NOK" Then
                    REALIZA_LOGIN(False)
                Else
                    Exit For
                End If
            Next
            ' These server fields share the table's column names. The lookups below use their
            ' uppercase forms as Hashtable keys.
            FieldsName = "IDAlertaHistorico;IDAlerta;Alerta;FechaHora;Variable;Exceso;ValorAlerta;Minutos"
            tALERTAS = New DataTable()
            tALERTAS.Columns.Add("IDAlertaHistorico", GetType(System.Int32))
            tALERTAS.Columns.Add("IDAlerta", GetType(System.Int32))
            tALERTAS.Columns.Add("Alerta", GetType(System.String))
            tALERTAS.Columns.Add("FechaHora", GetType(System.DateTime))
            tALERTAS.Columns.Add("Variable", GetType(System.String))
            tALERTAS.Columns.Add("Exceso", GetType(System.Int32))
            tALERTAS.Columns.Add("ValorAlerta", GetType(System.String))
            tALERTAS.Columns.Add("Minutos", GetType(System.Int32))


            tblName = "ALERTS_HIST"

            Dim strLimpio As String
            ' The minimum frame is built from the column names in the order they were added above,
            ' e.g. "TABLE=ALERTS_HIST;IDAlertaHistorico;...;Minutos;ENDTABLE=ALERTS_HIST". Adding
            ' or renaming a column therefore changes fc.
            strLimpio = "TABLE" & "=" & tblName
            For Each dcColumn As DataColumn In tALERTAS.Columns
                strLimpio &= ";" & dcColumn.ColumnName
            Next
            strLimpio &= ";ENDTABLE=" & tblName
            fc = strLimpio.Length

            strHead = "TABLE" & "=" & tblName & ";"
            strFoot = ";ENDTABLE=" & tblName

            If Response.Length > fc Then
                ' Here the footer only has to appear somewhere in the reply, while the other
                ' requests require it at the end. The lines below still remove strFoot.Length
                ' characters from the end of the text.
                If Response.Substring(0, strHead.Length) = strHead And Response.Contains(strFoot) Then
                    'quitamos el head y el foot
                    sRegistros = Response.Substring(strHead.Length)
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - strFoot.Length)

                    Dim Ipos As Integer
                    Ipos = sRegistros.IndexOf(COMM_InicioRegistros_Marcador)
                    If Ipos > 0 Then
                        Try
                            sRegistros = sRegistros.Substring(Ipos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideALERTAS", "1", "", "")
                            sRegistros = ""
                        End Try
                    End If

                    If sRegistros.Length >= 2 AndAlso sRegistros.Substring(sRegistros.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sRegistros = sRegistros.Substring(0, sRegistros.Length - 2)
                    End If

                    If sRegistros.Length > 0 Then

                        'dividimos registro
                        Dim sArrayRegistro() As String = Split(sRegistros, MYSQL_FinRegistro)
                        If sArrayRegistro.Length > 0 Then
                            For Each ln As String In sArrayRegistro
                                If ln <> "" Then
                                    'Rellenamos tabla
                                    myHash = DividePaquete(ln, FieldsName)
                                    Dim myRow As DataRow = tALERTAS.NewRow

                                    ' Each record starts from these defaults, so a missing or
                                    ' unreadable field gives 0, "" or the default date set below
                                    ' rather than rejecting the row. Unlike the modules request,
                                    ' every non-empty record is added.
                                    Dim IDAlertaHistorico As Integer = 0
                                    Dim IDAlerta As Integer = 0
                                    Dim Alerta As String = ""
                                    Dim FechaHora As Date
                                    Dim Variable As String = ""
                                    ' Exceso starts True and becomes False only when the field
                                    ' exists and is not "TRUE" in any letter case, so a missing
                                    ' EXCESO counts as True. When stored in the Int32 column, the
                                    ' DataTable converts True to 1 and False to 0.
                                    Dim Exceso As Boolean = True
                                    Dim Minutos As Integer = 0
                                    Dim ValorAlerta As String = ""

                                    If myHash.ContainsKey("IDALERTAHISTORICO") AndAlso IsNumeric("0" & myHash("IDALERTAHISTORICO")) Then
                                        IDAlertaHistorico = CInt("0" & myHash("IDALERTAHISTORICO"))
                                    End If

                                    If myHash.ContainsKey("IDALERTA") AndAlso IsNumeric("0" & myHash("IDALERTA")) Then
                                        IDAlerta = CInt("0" & myHash("IDALERTA"))
                                    End If

                                    If myHash.ContainsKey("ALERTA") Then
                                        Alerta = myHash("ALERTA").ToString
                                    End If

                                    ' IsDate and CDate read the text with the current culture, so
                                    ' the day and month order of the server text is interpreted by
                                    ' the user's settings. A missing or unparsable value keeps
                                    ' this default.
                                    FechaHora = CDate("1-1-2000")
                                    If myHash.ContainsKey("FECHAHORA") AndAlso IsDate(myHash("FECHAHORA")) Then
                                        FechaHora = CDate(myHash("FECHAHORA"))
                                    End If

                                    If myHash.ContainsKey("VARIABLE") Then
                                        Variable = myHash("VARIABLE").ToString
                                    End If

                                    If myHash.ContainsKey("EXCESO") Then
                                        If myHash("EXCESO").ToString.ToUpper <> "TRUE" Then
                                            Exceso = False
                                        End If
                                    End If

                                    If myHash.ContainsKey("MINUTOS") Then
                                        Minutos = DameValorNumericoEnteroDeCampo(myHash("MINUTOS"))
                                    End If

                                    If myHash.ContainsKey("VALORALERTA") Then
                                        ValorAlerta = myHash("VALORALERTA").ToString

                                        ' The value stays text. Commas and dots are replaced with
                                        ' the current culture's group and decimal separators in
                                        ' one pass before it is stored, so "1,234.5" gives "1.234,5"
                                        ' on es-ES.
                                        ValorAlerta = String.Join(CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator, ValorAlerta.Split(","c).Select(Function(sParte) sParte.Replace(".", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)))
                                    End If

                                    ' Values are matched to columns by name, so the assignment
                                    ' order need not follow the column order.
                                    myRow("IDAlertaHistorico") = IDAlertaHistorico
                                    myRow("IDAlerta") = IDAlerta
                                    myRow("Alerta") = Alerta
                                    myRow("FechaHora") = FechaHora
                                    myRow("Variable") = Variable
                                    myRow("Exceso") = Exceso
                                    myRow("Minutos") = Minutos
                                    myRow("ValorAlerta") = ValorAlerta

                                    tALERTAS.Rows.Add(myRow)

                                End If
                            Next
                        End If

                    End If
                End If
            End If
            ' The table is returned whenever the guard passed, with or without rows.
            tbDevuelve = tALERTAS
        End If


        Return tbDevuelve
    End Function

    ''' <summary>
    ''' Returns the measurements of IDAgrupacion starting at dDesde, with iMinutos sent as MIN. Only
    ''' IDAgrupacion &gt; 0 is checked before sending; this function has no Connected check. A table
    ''' is returned whenever that check passes, empty for a rejected reply.
    ''' </summary>
    Public Function COMM_GET_PideMEDIDAS(ByVal iCommID As Integer, ByVal IDAgrupacion As Integer, ByVal dDesde As Date, ByVal iMinutos As Integer) As DataTable
        Dim tbDevuelve As DataTable = Nothing

        If IDAgrupacion > 0 Then
            Dim fc As Integer
            Dim sRegistros As String
            Dim FieldsName As String
            Dim strHead As String
            Dim strFoot As String
            Dim myHash As Hashtable
            Dim IdCliente As Integer = CInt(cAppConfig.ID.ToString)
            Dim tMEASURES As DataTable
            Dim textoWho As String = ""
            Dim Response As String = ""

            ' The request carries PROP_IDComunicacion as COMMID and cAppConfig.ID as IDCUST, like
            ' the alerts request.
            textoWho = AnexaAComunicacion("ACTION", "GETMEASURES")
            textoWho = AnexaAComunicacion(textoWho, "COMMID", PROP_IDComunicacion.ToString)
            textoWho = AnexaAComunicacion(textoWho, "IDCUST", cAppConfig.ID.ToString)
            textoWho = AnexaAComunicacion(textoWho, "ID", IDAgrupacion.ToString)
            ' The start is sent with both date and 24-hour time as yyyy/MM/dd HH:mm:ss in the
            ' invariant culture, so it does not depend on regional settings.
            textoWho = AnexaAComunicacion(textoWho, "FROM", dDesde.ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture))
            textoWho = AnexaAComunicacion(textoWho, "MIN", iMinutos.ToString)

            strHead = "TABLE" & "=" & "MEASURES" & ";"
            strFoot = ";ENDTABLE=" & "MEASURES"
            Response = ""
            ' The wait is OPC_EsperaComunicacion unscaled.
            Response = COMM_GET_Envio_SINCRONO(textoWho, OPC_EsperaComunicacion)

            ' The server field FECHAHORAREAL fills the FechaHora column. No CR/LF trimming is done
            ' in this function; the reply is cut at the footer instead.
            FieldsName = "FECHAHORAREAL;PACTIVA;PAPARENTE;PREACTIVA;PHI;CFA;CFB;CFC;TFA;TFB;TFC;COSTE"
            Dim strLimpio As String
            strLimpio = strHead & FieldsName
            strLimpio = strLimpio & strFoot
            fc = strLimpio.Length
            tMEASURES = New DataTable()
            tMEASURES.Columns.Add("FechaHora", GetType(System.DateTime))
            tMEASURES.Columns.Add("PActiva", GetType(System.Double))
            tMEASURES.Columns.Add("PAparente", GetType(System.Double))
            tMEASURES.Columns.Add("PReactiva", GetType(System.Double))
            tMEASURES.Columns.Add("PHI", GetType(System.Double))
            tMEASURES.Columns.Add("CFA", GetType(System.Double))
            tMEASURES.Columns.Add("CFB", GetType(System.Double))
            tMEASURES.Columns.Add("CFC", GetType(System.Double))
            tMEASURES.Columns.Add("TFA", GetType(System.Double))
            tMEASURES.Columns.Add("TFB", GetType(System.Double))
            tMEASURES.Columns.Add("TFC", GetType(System.Double))
            tMEASURES.Columns.Add("Coste", GetType(System.Double))
            ' PFA, PFB, PFC and PF are not in the reply; they are computed for each record from
            ' the CF and TF values.
            tMEASURES.Columns.Add("PFA", GetType(System.Double))
            tMEASURES.Columns.Add("PFB", GetType(System.Double))
            tMEASURES.Columns.Add("PFC", GetType(System.Double))
            tMEASURES.Columns.Add("PF", GetType(System.Double))


            Dim p As Integer
            ' Everything after the first footer is dropped, including a trailing line break, so
            ' the end comparison below can match. When the footer is absent, IndexOf gives -1 and
            ' the reply is left as it is, which then fails the frame checks.
            p = Response.IndexOf(strFoot)
            If p > 0 Then
                p += strFoot.Length
                Response = Response.Substring(0, p)
            End If

            ' The reply must be strictly longer than the empty frame, which also keeps both
            ' Substring calls below in range.
            If Response.Length > fc Then
                If Response.Substring(0, strHead.Length) = strHead And Response.Substring(Response.Length - strFoot.Length, strFoot.Length) = strFoot Then
                    'quitamos el head y el foot
                    sRegistros = Response.Substring(strHead.Length)
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - strFoot.Length)

                    Dim Ipos As Integer
                    Ipos = sRegistros.IndexOf(COMM_InicioRegistros_Marcador)
                    If Ipos > 0 Then
                        Try
                            sRegistros = sRegistros.Substring(Ipos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideMEDIDAS", "1", "", "")
                            sRegistros = ""
                        End Try
                    End If

                    If sRegistros.Length >= 2 AndAlso sRegistros.Substring(sRegistros.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sRegistros = sRegistros.Substring(0, sRegistros.Length - 2)
                    End If

                    If sRegistros.Length > 0 Then

                        'dividimos registro
                        Dim sArrayRegistro() As String = Split(sRegistros, MYSQL_FinRegistro)
                        If sArrayRegistro.Length > 0 Then
                            For Each ln As String In sArrayRegistro
                                If ln <> "" Then
                                    'Rellenamos tabla
                                    myHash = DividePaquete(ln, FieldsName)
                                    Dim myRow As DataRow = tMEASURES.NewRow

                                    ' A missing or non-numeric field stays at these defaults, and
                                    ' every non-empty record becomes a row.
                                    Dim FechaHora As Date = CDate("1-1-2000")
                                    Dim PActiva As Double = 0
                                    Dim PReactiva As Double = 0
                                    Dim PAparente As Double = 0
                                    Dim PHI As Double = 0
                                    Dim CFA As Double = 0
                                    Dim CFB As Double = 0
                                    Dim CFC As Double = 0
                                    Dim TFA As Double = 0
                                    Dim TFB As Double = 0
                                    Dim TFC As Double = 0
                                    Dim PFA As Double = 0
                                    Dim PFB As Double = 0
                                    Dim PFC As Double = 0
                                    Dim PF As Double = 0
                                    Dim Coste As Double = 0
                                    Dim strCoste As String
                                    Dim strFecha As String


                                    If myHash.ContainsKey("FECHAHORAREAL") AndAlso IsDate(myHash("FECHAHORAREAL")) Then
                                        FechaHora = CDate(myHash("FECHAHORAREAL"))
                                    End If


                                    If myHash.ContainsKey("PACTIVA") Then
                                        ' strFecha holds the text of each numeric field in turn.
                                        ' The "0" prefix turns an empty value into "0" and ".5"
                                        ' into "0.5". A leading minus gives "0-...", which
                                        ' IsNumeric rejects, so that field stays 0. Only text that
                                        ' passes IsNumeric reaches N2Local.
                                        strFecha = "0" & myHash("PACTIVA").ToString
                                        If IsNumeric(strFecha) Then
                                            PActiva = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("PREACTIVA") Then
                                        strFecha = "0" & myHash("PREACTIVA").ToString
                                        If IsNumeric(strFecha) Then
                                            PReactiva = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("PAPARENTE") Then
                                        strFecha = "0" & myHash("PAPARENTE").ToString
                                        If IsNumeric(strFecha) Then
                                            PAparente = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("PHI") Then
                                        strFecha = "0" & myHash("PHI").ToString
                                        If IsNumeric(strFecha) Then
                                            PHI = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("CFA") Then
                                        strFecha = "0" & myHash("CFA").ToString
                                        If IsNumeric(strFecha) Then
                                            CFA = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("CFB") Then
                                        strFecha = "0" & myHash("CFB").ToString
                                        If IsNumeric(strFecha) Then
                                            CFB = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("CFC") Then
                                        strFecha = "0" & myHash("CFC").ToString
                                        If IsNumeric(strFecha) Then
                                            CFC = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("TFA") Then
                                        strFecha = "0" & myHash("TFA").ToString
                                        If IsNumeric(strFecha) Then
                                            TFA = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("TFB") Then
                                        strFecha = "0" & myHash("TFB").ToString
                                        If IsNumeric(strFecha) Then
                                            TFB = N2Local(strFecha)
                                        End If
                                    End If

                                    If myHash.ContainsKey("TFC") Then
                                        strFecha = "0" & myHash("TFC").ToString
                                        If IsNumeric(strFecha) Then
                                            TFC = N2Local(strFecha)
                                        End If
                                    End If

                                    'Calculos 
                                    If myHash.ContainsKey("COSTE") Then
                                        ' COSTE follows the same pattern: an empty or non-numeric
                                        ' value leaves Coste at 0.
                                        strCoste = "0" & myHash("COSTE").ToString
                                        If IsNumeric(strCoste) Then
                                            Coste = N2Local(strCoste)
                                        End If
                                    End If


                                    ' Each phase value is CF times TF divided by 1000, so CFA 10
                                    ' and TFA 230 give PFA 2.3. A phase whose fields are missing
                                    ' contributes 0.
                                    PFA = (CFA * TFA) / 1000.0#
                                    PFB = (CFB * TFB) / 1000.0#
                                    PFC = (CFC * TFC) / 1000.0#

                                    ' PF is the plain mean of the three phase values and always
                                    ' divides by 3. For example, PFA 2.3, PFB 2.0 and PFC 1.6 give
                                    ' 5.9 / 3 ≈ 1.967. With only PFA 2.3 present, PF is about
                                    ' 0.767.
                                    PF = (PFA + PFB + PFC) / 3.0#


                                    myRow("FechaHora") = FechaHora
                                    myRow("PActiva") = PActiva
                                    myRow("PAparente") = PAparente
                                    myRow("PReactiva") = PReactiva
                                    myRow("PHI") = PHI
                                    myRow("CFA") = CFA
                                    myRow("CFB") = CFB
                                    myRow("CFC") = CFC
                                    myRow("TFA") = TFA
                                    myRow("TFB") = TFB
                                    myRow("TFC") = TFC
                                    myRow("Coste") = Coste
                                    myRow("PFA") = PFA
                                    myRow("PFB") = PFB
                                    myRow("PFC") = PFC
                                    myRow("PF") = PF

                                    tMEASURES.Rows.Add(myRow)

                                End If
                            Next
                        End If


                    End If

                End If
            End If

            ' Returned whenever IDAgrupacion > 0, including when the reply was empty or malformed.
            tbDevuelve = tMEASURES

        End If

        Return tbDevuelve
    End Function
    ''' <summary>
    ''' Returns the unit consumption records of IDAgrupacion. Nothing is returned when IDAgrupacion
    ''' is zero or negative, or when the client is disconnected. Otherwise a table is returned,
    ''' possibly empty.
    ''' </summary>
    Public Function COMM_GET_PideConsumosUnitarios(ByVal IDAgrupacion As Integer) As DataTable
        Dim tbDevuelve As DataTable = Nothing

        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim fc As Integer
            Dim sRegistros As String
            Dim tblName As String
            Dim FieldsName As String
            Dim strHead As String
            Dim strFoot As String
            Dim myHash As Hashtable
            Dim tCONSUMOSUNITARIOS As DataTable
            Dim textoWho As String = ""
            Dim Response As String = ""

            textoWho = AnexaAComunicacion("ACTION", "GETCONSUMOSUNITARIOS")
            textoWho = AnexaAComunicacion(textoWho, "COMMID", PROP_IDComunicacion.ToString)
            textoWho = AnexaAComunicacion(textoWho, "IDCUST", cAppConfig.ID.ToString)
            textoWho = AnexaAComunicacion(textoWho, "ID", IDAgrupacion.ToString)


            ' Uses the same doubled wait and trailing CR/LF trimming as the alerts request, but
            ' without the LOG=NOK retry.
            Response = COMM_GET_Envio_SINCRONO(textoWho, OPC_EsperaComunicacion * 2)
            Do While Response.Length > 0
                Dim lpLast As String = Response.Substring(Response.Length - 1, 1)
                Select Case Asc(lpLast)
                    Case 10, 13
                        Response = Response.Substring(0, Response.Length - 1)
                    Case Else
                        Exit Do
                End Select
            Loop


            tblName = "CONSUMOSUNITARIOS"
            strHead = "TABLE" & "=" & tblName & ";"
            strFoot = ";ENDTABLE" & "=" & tblName
            ' The short server field names map onto the columns: ID to ID, FH to FechaHora, DESCR
            ' to Descripcion, IMPORTE to Importe and CONSUMO to Consumo. The column order differs
            ' from the field order.
            FieldsName = "ID;FH;DESCR;IMPORTE;CONSUMO"

            Dim strLimpio As String
            strLimpio = strHead & FieldsName
            strLimpio = strLimpio & strFoot
            fc = strLimpio.Length

            tCONSUMOSUNITARIOS = New DataTable()
            tCONSUMOSUNITARIOS.Columns.Add("FechaHora", GetType(System.DateTime))
            tCONSUMOSUNITARIOS.Columns.Add("Descripcion", GetType(System.String))
            tCONSUMOSUNITARIOS.Columns.Add("Importe", GetType(System.Double))
            tCONSUMOSUNITARIOS.Columns.Add("Consumo", GetType(System.Double))
            tCONSUMOSUNITARIOS.Columns.Add("ID", GetType(System.Int32))


            If Response.Length > fc Then
                ' A reply must be longer than the empty frame and must end exactly in the footer;
                ' the trimming above is what lets a reply with a trailing line break pass.
                If Response.Substring(0, strHead.Length) = strHead And Response.Substring(Response.Length - strFoot.Length, strFoot.Length) = strFoot Then
                    Dim posFoot As Integer
                    Dim e As String = ""

                    e = Response.Substring(strHead.Length)
                    posFoot = e.IndexOf(";~;")
                    If posFoot = 0 Then
                        posFoot = e.IndexOf(strFoot)
                    End If
                    If posFoot > 0 Then
                        e = e.Substring(0, posFoot).ToUpper
                    End If

                    'quitamos el head y el foot
                    sRegistros = Response.Substring(strHead.Length)
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - strFoot.Length)

                    Dim Ipos As Integer
                    Ipos = sRegistros.IndexOf(COMM_InicioRegistros_Marcador)
                    If Ipos > 0 Then
                        Try
                            sRegistros = sRegistros.Substring(Ipos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideConsumosUnitarios", "1", "", "")
                            sRegistros = ""
                        End Try
                    End If


                    If sRegistros.Length >= 2 AndAlso sRegistros.Substring(sRegistros.Length - 2) = ";" & MYSQL_FinRegistro Then
                        sRegistros = sRegistros.Substring(0, sRegistros.Length - 2)
                    End If


                    If sRegistros.Length > 0 Then
                        'dividimos registro
                        Dim sArrayRegistro() As String = Split(sRegistros, MYSQL_FinRegistro)
                        If sArrayRegistro.Length > 0 Then
                            ' These variables are declared once outside the loop, and each is
                            ' reset at the start of its block for every record. A field missing
                            ' from one record therefore never keeps the previous record's value.
                            Dim Importe As Double = 0
                            Dim Consumo As Double = 0
                            Dim FechaHora As Date
                            Dim Descripcion As String = ""
                            Dim ID As Integer = 0
                            Dim lpStr As String
                            For Each ln As String In sArrayRegistro
                                If ln <> "" Then
                                    'Rellenamos tabla
                                    myHash = DividePaquete(ln, FieldsName)
                                    Dim myRow As DataRow = tCONSUMOSUNITARIOS.NewRow

                                    ID = 0
                                    ' An empty or non-numeric ID gives 0, and the record is still
                                    ' added, unlike in the modules request.
                                    If myHash.ContainsKey("ID") AndAlso IsNumeric("0" & myHash("ID")) Then
                                        ID = CInt("0" & myHash("ID"))
                                    End If

                                    FechaHora = CDate("1-1-2000")
                                    ' FH is parsed with the current culture; a missing or
                                    ' unparsable value keeps the default date set just above.
                                    If myHash.ContainsKey("FH") AndAlso IsDate(myHash("FH")) Then
                                        FechaHora = CDate(myHash("FH"))
                                    End If

                                    Descripcion = ""
                                    If myHash.ContainsKey("DESCR") Then
                                        Descripcion = myHash("DESCR").ToString
                                    End If

                                    Importe = 0
                                    If myHash.ContainsKey("IMPORTE") Then
                                        ' As in the measurements request, empty text reads as 0
                                        ' through the "0" prefix, and only text passing IsNumeric
                                        ' reaches N2Local.
                                        lpStr = "0" & myHash("IMPORTE").ToString
                                        If IsNumeric(lpStr) Then
                                            Importe = N2Local(lpStr)
                                        End If
                                    End If

                                    Consumo = 0
                                    If myHash.ContainsKey("CONSUMO") Then
                                        lpStr = "0" & myHash("CONSUMO").ToString
                                        If IsNumeric(lpStr) Then
                                            Consumo = N2Local(lpStr)
                                        End If
                                    End If

                                    ' Values are matched to columns by name, so the assignment
                                    ' order differs from the column order without effect.
                                    myRow("ID") = ID
                                    myRow("FechaHora") = FechaHora
                                    myRow("Descripcion") = Descripcion
                                    myRow("Importe") = Importe
                                    myRow("Consumo") = Consumo


                                    tCONSUMOSUNITARIOS.Rows.Add(myRow)

                                End If
                            Next
                        End If

                    End If

                End If
            End If
            ' The table is returned for every call that passed the guard, whether or not any
            ' record was parsed.
            tbDevuelve = tCONSUMOSUNITARIOS

        End If


        Return tbDevuelve
    End Function

End Module
