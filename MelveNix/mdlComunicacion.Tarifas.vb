' Requests rate, device, range, period and deviation tables from the server over
' fMainForm.tcpCliente and turns each text reply into a DataTable. Each function runs the same
' path: a guard on the id and the connection, a GET_ builder for the request text, a synchronous
' send through COMM_GET_Envio_SINCRONO, trimming of trailing line breaks, a check of the
' "TABLE=<name>;" start and ";ENDTABLE=<name>;<key>=<id>" end markers, then splitting the body
' into records with MYSQL_FinRegistro and each record into named fields with DividePaquete. The
' functions share PROP_IDComunicacion and OPC_EsperaComunicacion and hold no state between calls.
' A failed guard returns Nothing, while a rejected or empty reply returns a table that has its
' columns but no rows; missing or unreadable fields fall back to per-column defaults instead of
' dropping the record.
Partial Module mdlComunicacion

    ''' <summary>
    ''' Asks the server for the rates of one device from dDesde on and returns IDTarifa,
    ''' Fecha_Desde, NombreTarifa and Zona rows. The jump to Salida on a failed guard happens before
    ''' oTable is created, so that case returns Nothing; every other path returns a table, possibly
    ''' with no rows.
    ''' </summary>
    Public Function COMM_GET_PideTarifasPorDispositivo(ByVal IDDispositivo As Integer, _
                                                       ByVal dDesde As Date) As DataTable
        Dim oTable As DataTable = Nothing
        Dim HashPaquete As Hashtable
        Dim StringEnvio As String = ""
        Dim StringRetorno As String = ""
        Dim StringRetornoComprobar As String
        Dim StringInicio As String
        Dim StringFinal As String
        Dim StringMedio As String
        Dim TotalLong As Integer
        ' Or does not short-circuit, so both conditions are evaluated and fMainForm.tcpCliente is
        ' read even when the id is already invalid.
        If IDDispositivo <= 0 Or (fMainForm.tcpCliente.Connected = False) Then GoTo Salida

        StringEnvio = GET_TarifasPorDispositivo(IDDispositivo, _
                                                PROP_IDComunicacion, dDesde)
        ' The wait passed here is OPC_EsperaComunicacion * 10, ten times the wait used by the
        ' other four requests in this module; the reply is whatever text COMM_GET_Envio_SINCRONO
        ' returns for the request.
        StringRetorno = COMM_GET_Envio_SINCRONO(StringEnvio, _
                                                OPC_EsperaComunicacion * 10)

        ' Removes carriage returns and line feeds from the end only, one character per pass, so a
        ' reply ending in CR LF loses both and the loop stops at the first other character. The
        ' end-marker comparison below matches the exact tail, so a leftover line break would
        ' reject the whole reply.
        While StringRetorno.Length > 0
            Dim Letra As String = StringRetorno.Substring(StringRetorno.Length - 1, 1)
            If Asc(Letra) = 10 Or Asc(Letra) = 13 Then
                StringRetorno = StringRetorno.Substring(0, StringRetorno.Length - 1)
            Else
                Exit While
            End If
        End While

        ' Field names expected in each record, in the order handed to DividePaquete; the same text
        ' also counts toward the minimum reply length checked below.
        StringMedio = "IDRATE;FROM;NAME;ZONE"
        ' The table is built before the reply is validated, so a rejected reply still yields an
        ' empty table with these four columns.
        oTable = New DataTable()
        oTable.Columns.Add("IDTarifa", GetType(Integer))
        oTable.Columns.Add("Fecha_Desde", GetType(Date))
        oTable.Columns.Add("NombreTarifa", GetType(String))
        oTable.Columns.Add("Zona", GetType(String))

        ' StringFinal must be built before ";" is appended to StringInicio. This gives
        ' "TABLE=RATESFORDEV;" as the start marker and ";ENDTABLE=RATESFORDEV;IDDEV=<id>" as the
        ' end marker.
        StringInicio = "TABLE=RATESFORDEV"
        StringFinal = ";END" + StringInicio + ";IDDEV=" + IDDispositivo.ToString()
        StringInicio = StringInicio + ";"
        StringRetornoComprobar = StringInicio + StringMedio + StringFinal


        ' For IDDispositivo 7 the check string is the 18-character "TABLE=RATESFORDEV;", the
        ' 21-character field list and the 29-character ";ENDTABLE=RATESFORDEV;IDDEV=7", 68
        ' characters in all, so the reply must be at least 69 characters before its markers are
        ' compared; this also keeps the Substring calls below within range.
        TotalLong = StringRetornoComprobar.Length
        If StringRetorno.Length > TotalLong Then
            ' Both markers must match exactly, the end one including the requested device id, so a
            ' reply for another device or another table adds no rows.
            If StringRetorno.Substring(0, StringInicio.Length) = StringInicio And
               StringRetorno.Substring(StringRetorno.Length - StringFinal.Length, StringFinal.Length) = StringFinal Then
                ' Cuts the start marker off the front here and the end marker off the back on the
                ' next line, leaving only what lies between them.
                Dim sSubCadenaTabla As String = StringRetorno.Substring(StringInicio.Length)
                Dim i As Integer
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - StringFinal.Length)

                ' When the start-of-records marker is found after the first character, everything
                ' up to and including it is discarded so only record text remains; if IndexOf
                ' gives -1 (absent) or 0 the text is kept as it is.
                i = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)
                If i > 0 Then
                    Try
                        sSubCadenaTabla = sSubCadenaTabla.Substring(i + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        ' A failing Substring is logged through DBG_Excepcion with step "1" and
                        ' the text is emptied, so the function returns a table with no rows
                        ' instead of raising.
                        DBG_Excepcion(True, "mdlComunicacion",
                                      "COMM_GET_PideTarifasPorDispositivo", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If
                ' Comprobamos si termina bien:
                If sSubCadenaTabla.Length >= 2 AndAlso sSubCadenaTabla.Substring(sSubCadenaTabla.Length - 2) = _
                   ";" + MYSQL_FinRegistro Then
                    ' Drops the last two characters, a ';' followed by the record separator, so
                    ' the final record does not carry a trailing ';' into DividePaquete; the
                    ' Length >= 2 test keeps Substring from failing on shorter text.
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, _
                            sSubCadenaTabla.Length - 2)
                End If
                If sSubCadenaTabla.Length > 0 Then
                    ' Each piece is one record; empty pieces, such as the one after a trailing
                    ' separator or between two separators in a row, are skipped in the loop rather
                    ' than turned into rows.
                    Dim vecRegistros() As String = Split(sSubCadenaTabla, MYSQL_FinRegistro)
                    If vecRegistros.Length > 0 Then
                        Dim vecRegistroActual As String
                        ' These variables are declared once outside the loop and reset before each
                        ' record is read, so a field missing from one record never inherits the
                        ' previous record's value.
                        Dim ID As Integer = 0
                        Dim sNombreTarifa As String = ""
                        Dim dFecha As Date
                        Dim sZona As String = ""

                        For iNumRegistro = 0 To vecRegistros.Length - 1
                            vecRegistroActual = vecRegistros(iNumRegistro)
                            If vecRegistroActual <> "" Then
                                ' DividePaquete receives the record and the expected field list
                                ' and returns a Hashtable keyed by field name; every key is tested
                                ' with ContainsKey before it is read.
                                HashPaquete = DividePaquete(vecRegistroActual, StringMedio)
                                Dim rowT As DataRow
                                rowT = oTable.NewRow

                                ID = 0
                                If HashPaquete.ContainsKey("IDRATE") Then
                                    ' Prefixing "0" turns an empty value into "0", so an empty
                                    ' IDRATE gives 0, while "12" becomes "012" and converts to 12.
                                    ' A value that is still not numeric leaves ID at 0 and the row
                                    ' is still added.
                                    If IsNumeric("0" & HashPaquete("IDRATE")) Then
                                        ID = CInt("0" & HashPaquete("IDRATE"))
                                    End If
                                End If

                                ' Both day and month are 1, so this is 1 January 2000 whatever the
                                ' day/month order of the current culture; it is the Fecha_Desde of
                                ' any record whose FROM is missing or not a date.
                                dFecha = CDate("1-1-2000")
                                If HashPaquete.ContainsKey("FROM") Then
                                    If IsDate(HashPaquete("FROM")) Then
                                        ' IsDate and CDate follow the same current-culture rules,
                                        ' so the value is converted the same way it was tested.
                                        dFecha = CDate(HashPaquete("FROM"))
                                    End If
                                End If

                                sNombreTarifa = ""
                                If HashPaquete.ContainsKey("NAME") Then
                                    sNombreTarifa = HashPaquete("NAME").ToString
                                End If

                                sZona = ""
                                If HashPaquete.ContainsKey("ZONE") Then
                                    sZona = HashPaquete("ZONE").ToString
                                End If

                                rowT("IDTarifa") = ID
                                rowT("Fecha_Desde") = dFecha
                                rowT("NombreTarifa") = sNombreTarifa
                                rowT("Zona") = sZona

                                ' Every non-empty record produces exactly one row, even when all
                                ' of its fields fell back to defaults.
                                oTable.Rows.Add(rowT)
                            End If
                        Next
                    End If
                End If
            End If
        End If

' Reached both by the guard jump, with oTable still Nothing, and by normal fall-through after
' parsing.
Salida:
        Return oTable
    End Function


    ''' <summary>
    ''' Asks the server which devices belong to a grouping and returns IDDispositivo, Descripcion
    ''' and Suma rows, using the same guard, trimming, marker checks and record splitting as the
    ''' rates request but the plain OPC_EsperaComunicacion wait.
    ''' </summary>
    Public Function COMM_GET_PideDispositivosPorAgrupacion(ByVal IDAgrupacion As Integer) As DataTable
        Dim oTable As DataTable = Nothing
        Dim HashPaquete As Hashtable
        Dim StringEnvio As String = ""
        Dim StringRetorno As String = ""
        Dim StringRetornoComprobar As String
        Dim StringInicio As String
        Dim StringFinal As String
        Dim StringMedio As String
        Dim TotalLong As Integer
        If IDAgrupacion <= 0 Or (fMainForm.tcpCliente.Connected = False) Then GoTo Salida

        StringEnvio = GET_DispositivosPorAgrupacion(IDAgrupacion, PROP_IDComunicacion)
        StringRetorno = COMM_GET_Envio_SINCRONO(StringEnvio, _
                                                OPC_EsperaComunicacion)

        While StringRetorno.Length > 0
            Dim Letra As String = StringRetorno.Substring(StringRetorno.Length - 1, 1)
            If Asc(Letra) = 10 Or Asc(Letra) = 13 Then
                StringRetorno = StringRetorno.Substring(0, StringRetorno.Length - 1)
            Else
                Exit While
            End If
        End While

        Dim sTabla As String = "DEVICESBYGROUP"
        ' The start marker gets its ';' directly here, giving "TABLE=DEVICESBYGROUP;" and, for
        ' group 3, the end marker ";ENDTABLE=DEVICESBYGROUP;IDGROUP=3".
        StringInicio = "TABLE=" + sTabla + ";"
        StringFinal = ";ENDTABLE=" + sTabla + ";IDGROUP=" + IDAgrupacion.ToString()
        StringMedio = "IDDEV;NAME;ADD"
        oTable = New DataTable()
        oTable.Columns.Add("IDDispositivo", GetType(Integer))
        oTable.Columns.Add("Descripcion", GetType(String))
        oTable.Columns.Add("Suma", GetType(Boolean))

        StringRetornoComprobar = StringInicio + StringMedio + StringFinal


        ' For group 3 the check string is 21 + 14 + 34 = 69 characters, so a reply needs at least
        ' 70 characters to be considered.
        TotalLong = StringRetornoComprobar.Length
        If StringRetorno.Length > TotalLong Then
            If StringRetorno.Substring(0, StringInicio.Length) = StringInicio And
               StringRetorno.Substring(StringRetorno.Length - StringFinal.Length, StringFinal.Length) = StringFinal Then
                Dim sSubCadenaTabla As String = StringRetorno.Substring(StringInicio.Length)
                Dim i As Integer
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - StringFinal.Length)

                i = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)
                If i > 0 Then
                    Try
                        ' Same marker skip as in the rates request; a failure is logged under this
                        ' function's name and leaves the table without rows.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(i + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion",
                                      "COMM_GET_PideDispositivosPorAgrupacion", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If
                ' Comprobamos si termina bien:
                If sSubCadenaTabla.Length >= 2 AndAlso sSubCadenaTabla.Substring(sSubCadenaTabla.Length - 2) = _
                   ";" + MYSQL_FinRegistro Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, _
                            sSubCadenaTabla.Length - 2)
                End If
                If sSubCadenaTabla.Length > 0 Then
                    Dim vecRegistros() As String = Split(sSubCadenaTabla, MYSQL_FinRegistro)
                    If vecRegistros.Length > 0 Then
                        Dim vecRegistroActual As String
                        ' Reset for each record below, so a missing field falls back to its
                        ' default rather than the previous device's value.
                        Dim ID As Integer = 0
                        Dim Descripcion As String = ""
                        Dim bSuma As Boolean = True

                        For iNumRegistro = 0 To vecRegistros.Length - 1
                            vecRegistroActual = vecRegistros(iNumRegistro)
                            If vecRegistroActual <> "" Then
                                HashPaquete = DividePaquete(vecRegistroActual, StringMedio)
                                Dim rowT As DataRow
                                rowT = oTable.NewRow

                                ID = 0
                                If HashPaquete.ContainsKey("IDDEV") Then
                                    If IsNumeric("0" & HashPaquete("IDDEV")) Then
                                        ID = CInt("0" & HashPaquete("IDDEV"))
                                    End If
                                End If
                                Descripcion = ""
                                If HashPaquete.ContainsKey("NAME") Then
                                    Descripcion = HashPaquete("NAME").ToString
                                End If
                                ' Suma defaults to True and becomes False only when ADD is present
                                ' and is neither "1" nor "TRUE" in any letter case: a missing ADD
                                ' gives True, "0" or an empty value gives False, "true" gives
                                ' True.
                                bSuma = True
                                If HashPaquete.ContainsKey("ADD") Then
                                    If Not (HashPaquete("ADD").ToString = "1") And Not (HashPaquete("ADD").ToString.ToUpper = "TRUE") Then
                                        bSuma = False
                                    End If
                                End If

                                ' ID is 0 when IDDEV was missing or not numeric; such a row is
                                ' still added.
                                rowT("IDDispositivo") = ID
                                rowT("Descripcion") = Descripcion
                                rowT("Suma") = bSuma
                                oTable.Rows.Add(rowT)
                            End If
                        Next
                    End If
                End If
            End If
        End If

Salida:
        Return oTable
    End Function

    ' *** COMM_GET_RangosPorTarifa ***
    Public Function COMM_GET_RangosPorTarifa(ByVal IDTarifa As Integer) As DataTable
        ' Asks the server for the time ranges of one rate and returns one row per range with its
        ' name, start text, one Boolean per weekday from L to D and AplicarEnFestivos; a failed
        ' guard returns Nothing as in the other requests.
        Dim oTable As DataTable = Nothing
        Dim HashPaquete As Hashtable
        Dim StringEnvio As String = ""
        Dim StringRetorno As String = ""
        Dim StringRetornoComprobar As String
        Dim StringInicio As String
        Dim StringFinal As String
        Dim StringMedio As String
        Dim TotalLong As Integer
        If IDTarifa <= 0 Or (fMainForm.tcpCliente.Connected = False) Then GoTo Salida

        StringEnvio = GET_RangosPorTarifa(IDTarifa, PROP_IDComunicacion)
        StringRetorno = COMM_GET_Envio_SINCRONO(StringEnvio, _
                                                OPC_EsperaComunicacion)

        While StringRetorno.Length > 0
            Dim Letra As String = StringRetorno.Substring(StringRetorno.Length - 1, 1)
            If Asc(Letra) = 10 Or Asc(Letra) = 13 Then
                StringRetorno = StringRetorno.Substring(0, StringRetorno.Length - 1)
            Else
                Exit While
            End If
        End While

        Dim sTabla As String = "RANGESBYRATE"
        StringInicio = "TABLE=" + sTabla + ";"
        ' For rate 4 the markers are "TABLE=RANGESBYRATE;" and ";ENDTABLE=RANGESBYRATE;IDRATE=4".
        StringFinal = ";ENDTABLE=" + sTabla + ";IDRATE=" + IDTarifa.ToString()

        ' Eleven field names: id, name and start, seven weekday flags MO to SU written to columns
        ' L to D in the same order, and HO written to AplicarEnFestivos.
        StringMedio = "IDRANGE;NAME;FROM;MO;TU;WE;TH;FR;SA;SU;HO"
        oTable = New DataTable()
        oTable.Columns.Add("IDRango", GetType(Integer))
        oTable.Columns.Add("NombreRango", GetType(String))
        ' Desde is text rather than Date because a five-character start value is rewritten with a
        ' month name below.
        oTable.Columns.Add("Desde", GetType(String))

        oTable.Columns.Add("L", GetType(Boolean))
        oTable.Columns.Add("M", GetType(Boolean))
        oTable.Columns.Add("X", GetType(Boolean))
        oTable.Columns.Add("J", GetType(Boolean))
        oTable.Columns.Add("V", GetType(Boolean))
        oTable.Columns.Add("S", GetType(Boolean))
        oTable.Columns.Add("D", GetType(Boolean))

        oTable.Columns.Add("AplicarEnFestivos", GetType(Boolean))

        StringRetornoComprobar = StringInicio + StringMedio + StringFinal


        ' For rate 4 the check string is 19 + 41 + 31 = 91 characters, so the reply must be at
        ' least 92 characters long.
        TotalLong = StringRetornoComprobar.Length
        If StringRetorno.Length > TotalLong Then
            If StringRetorno.Substring(0, StringInicio.Length) = StringInicio And
               StringRetorno.Substring(StringRetorno.Length - StringFinal.Length, StringFinal.Length) = StringFinal Then
                Dim sSubCadenaTabla As String = StringRetorno.Substring(StringInicio.Length)
                Dim i As Integer
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - StringFinal.Length)

                i = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)
                If i > 0 Then
                    Try
                        ' Same marker skip as the other requests; a failure is logged with this
                        ' function's name and no rows are added.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(i + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion",
                                      "COMM_GET_RangosPorTarifa", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If
                ' Comprobamos si termina bien:
                If sSubCadenaTabla.Length >= 2 AndAlso sSubCadenaTabla.Substring(sSubCadenaTabla.Length - 2) = _
                   ";" + MYSQL_FinRegistro Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, _
                            sSubCadenaTabla.Length - 2)
                End If
                If sSubCadenaTabla.Length > 0 Then
                    Dim vecRegistros() As String = Split(sSubCadenaTabla, MYSQL_FinRegistro)
                    If vecRegistros.Length > 0 Then
                        Dim vecRegistroActual As String
                        Dim ID As Integer = 0
                        Dim sNombreRango As String = ""
                        Dim sDesde As String = ""
                        Dim bL As Boolean = False
                        Dim bM As Boolean = False
                        Dim bX As Boolean = False
                        Dim bJ As Boolean = False
                        Dim bV As Boolean = False
                        Dim bS As Boolean = False
                        Dim bD As Boolean = False
                        Dim bFestivos As Boolean = False

                        For iNumRegistro = 0 To vecRegistros.Length - 1
                            vecRegistroActual = vecRegistros(iNumRegistro)
                            If vecRegistroActual <> "" Then
                                HashPaquete = DividePaquete(vecRegistroActual, StringMedio)
                                Dim rowT As DataRow
                                rowT = oTable.NewRow

                                ID = 0
                                If HashPaquete.ContainsKey("IDRANGE") Then
                                    If IsNumeric("0" & HashPaquete("IDRANGE")) Then
                                        ID = CInt("0" & HashPaquete("IDRANGE"))
                                    End If
                                End If
                                sNombreRango = ""
                                If HashPaquete.ContainsKey("NAME") Then
                                    sNombreRango = HashPaquete("NAME").ToString
                                End If
                                sDesde = ""
                                If HashPaquete.ContainsKey("FROM") Then
                                    sDesde = HashPaquete("FROM").ToString
                                End If
                                ' A five-character FROM such as "15/03" has its last two
                                ' characters read as the month: 3 is replaced by the text
                                ' DameNombreDeMes(3, True) returns, keeping the first three
                                ' characters "15/". Other lengths, a non-numeric month, or a month
                                ' outside 1 to 12 such as "15/00" or "15/13" are left as received.
                                If sDesde.Length = 5 Then
                                    Dim sMes As String = sDesde.Substring(3, 2)
                                    If IsNumeric(sMes) Then
                                        Dim iMes As Integer = CInt(sMes)
                                        If iMes > 0 And iMes <= 12 Then
                                            sMes = DameNombreDeMes(iMes, True)
                                            sDesde = sDesde.Substring(0, 3) + sMes
                                        End If
                                    End If
                                End If

                                ' Each weekday flag starts False and becomes True when its field
                                ' is present and is neither "0" nor "FALSE" in any case, the
                                ' opposite leaning from ADD in the devices request: "1", "true",
                                ' "x" and even an empty value give True, while a missing field
                                ' gives False.
                                bL = False
                                If HashPaquete.ContainsKey("MO") Then
                                    If Not (HashPaquete("MO").ToString = "0") And Not (HashPaquete("MO").ToString.ToUpper = "FALSE") Then
                                        bL = True
                                    End If
                                End If
                                bM = False
                                If HashPaquete.ContainsKey("TU") Then
                                    If Not (HashPaquete("TU").ToString = "0") And Not (HashPaquete("TU").ToString.ToUpper = "FALSE") Then
                                        bM = True
                                    End If
                                End If
                                bX = False
                                If HashPaquete.ContainsKey("WE") Then
                                    If Not (HashPaquete("WE").ToString = "0") And Not (HashPaquete("WE").ToString.ToUpper = "FALSE") Then
                                        bX = True
                                    End If
                                End If
                                bJ = False
                                If HashPaquete.ContainsKey("TH") Then
                                    If Not (HashPaquete("TH").ToString = "0") And Not (HashPaquete("TH").ToString.ToUpper = "FALSE") Then
                                        bJ = True
                                    End If
                                End If
                                bV = False
                                If HashPaquete.ContainsKey("FR") Then
                                    If Not (HashPaquete("FR").ToString = "0") And Not (HashPaquete("FR").ToString.ToUpper = "FALSE") Then
                                        bV = True
                                    End If
                                End If
                                bS = False
                                If HashPaquete.ContainsKey("SA") Then
                                    If Not (HashPaquete("SA").ToString = "0") And Not (HashPaquete("SA").ToString.ToUpper = "FALSE") Then
                                        bS = True
                                    End If
                                End If
                                bD = False
                                If HashPaquete.ContainsKey("SU") Then
                                    If Not (HashPaquete("SU").ToString = "0") And Not (HashPaquete("SU").ToString.ToUpper = "FALSE") Then
                                        bD = True
                                    End If
                                End If
                                bFestivos = False
                                ' HO follows the same rule as the weekday fields and feeds
                                ' AplicarEnFestivos.
                                If HashPaquete.ContainsKey("HO") Then
                                    If Not (HashPaquete("HO").ToString = "0") And Not (HashPaquete("HO").ToString.ToUpper = "FALSE") Then
                                        bFestivos = True
                                    End If
                                End If


                                ' All flag variables were reset for this record, so a field
                                ' missing here is written as False rather than the previous
                                ' range's value.
                                rowT("IDRango") = ID
                                rowT("NombreRango") = sNombreRango
                                rowT("Desde") = sDesde
                                rowT("L") = bL
                                rowT("M") = bM
                                rowT("X") = bX
                                rowT("J") = bJ
                                rowT("V") = bV
                                rowT("S") = bS
                                rowT("D") = bD
                                rowT("AplicarEnFestivos") = bFestivos

                                oTable.Rows.Add(rowT)
                            End If
                        Next
                    End If
                End If
            End If
        End If

Salida:
        Return oTable

    End Function

    ''' <summary>
    ''' Asks the server for the periods of one range and returns IDRango_Periodo, NombrePeriodo,
    ''' HoraDesde and Precio rows, with the same guard and reply handling as the other requests.
    ''' </summary>
    Public Function COMM_GET_PeriodosPorRango(ByVal IDRango As Integer) As DataTable
        Dim oTable As DataTable = Nothing
        Dim HashPaquete As Hashtable
        Dim StringEnvio As String = ""
        Dim StringRetorno As String = ""
        Dim StringRetornoComprobar As String
        Dim StringInicio As String
        Dim StringFinal As String
        Dim StringMedio As String
        Dim TotalLong As Integer
        If IDRango <= 0 Or (fMainForm.tcpCliente.Connected = False) Then GoTo Salida

        ' Now.Date is today at midnight, so the request always carries the current date; the
        ' caller has no way to pass another one.
        StringEnvio = GET_PeriodosPorRango(IDRango, Now.Date, PROP_IDComunicacion)
        StringRetorno = COMM_GET_Envio_SINCRONO(StringEnvio, _
                                                OPC_EsperaComunicacion)

        While StringRetorno.Length > 0
            Dim Letra As String = StringRetorno.Substring(StringRetorno.Length - 1, 1)
            If Asc(Letra) = 10 Or Asc(Letra) = 13 Then
                StringRetorno = StringRetorno.Substring(0, StringRetorno.Length - 1)
            Else
                Exit While
            End If
        End While

        Dim sTabla As String = "PERIODSBYRANGE"
        StringInicio = "TABLE=" + sTabla + ";"
        ' For range 9 the markers are "TABLE=PERIODSBYRANGE;" and
        ' ";ENDTABLE=PERIODSBYRANGE;IDRANGE=9".
        StringFinal = ";ENDTABLE=" + sTabla + ";IDRANGE=" + IDRango.ToString()

        StringMedio = "IDPERIOD;NAME;FROM;PRICE"
        oTable = New DataTable()
        oTable.Columns.Add("IDRango_Periodo", GetType(Integer))
        oTable.Columns.Add("NombrePeriodo", GetType(String))
        oTable.Columns.Add("HoraDesde", GetType(Date))
        oTable.Columns.Add("Precio", GetType(Double))


        StringRetornoComprobar = StringInicio + StringMedio + StringFinal


        TotalLong = StringRetornoComprobar.Length
        If StringRetorno.Length > TotalLong Then
            If StringRetorno.Substring(0, StringInicio.Length) = StringInicio And
               StringRetorno.Substring(StringRetorno.Length - StringFinal.Length, StringFinal.Length) = StringFinal Then
                Dim sSubCadenaTabla As String = StringRetorno.Substring(StringInicio.Length)
                Dim i As Integer
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - StringFinal.Length)

                i = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)
                If i > 0 Then
                    Try
                        ' Same marker skip as the other requests; a failure is logged with this
                        ' function's name and no rows are added.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(i + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion",
                                      "COMM_GET_PeriodosPorRango", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If
                ' Comprobamos si termina bien:
                If sSubCadenaTabla.Length >= 2 AndAlso sSubCadenaTabla.Substring(sSubCadenaTabla.Length - 2) = _
                   ";" + MYSQL_FinRegistro Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, _
                            sSubCadenaTabla.Length - 2)
                End If
                If sSubCadenaTabla.Length > 0 Then
                    Dim vecRegistros() As String = Split(sSubCadenaTabla, MYSQL_FinRegistro)
                    If vecRegistros.Length > 0 Then
                        Dim vecRegistroActual As String
                        Dim ID As Integer = 0
                        Dim sNombrePeriodo As String = ""
                        Dim dDesde As Date = New Date
                        Dim dPrecio As Double = 0


                        For iNumRegistro = 0 To vecRegistros.Length - 1
                            vecRegistroActual = vecRegistros(iNumRegistro)
                            If vecRegistroActual <> "" Then
                                HashPaquete = DividePaquete(vecRegistroActual, StringMedio)
                                Dim rowT As DataRow
                                rowT = oTable.NewRow

                                ID = 0
                                If HashPaquete.ContainsKey("IDPERIOD") Then
                                    If IsNumeric("0" & HashPaquete("IDPERIOD")) Then
                                        ID = CInt("0" & HashPaquete("IDPERIOD"))
                                    End If
                                End If
                                sNombrePeriodo = ""
                                If HashPaquete.ContainsKey("NAME") Then
                                    sNombrePeriodo = HashPaquete("NAME").ToString
                                End If
                                ' Midnight of 1 January of year 1, the smallest Date value, is the
                                ' HoraDesde of any record whose FROM is missing or not a date.
                                dDesde = New Date(1, 1, 1, 0, 0, 0)
                                If HashPaquete.ContainsKey("FROM") Then
                                    ' The value is turned into text before IsDate and CDate, so it
                                    ' is tested and converted under the same current-culture
                                    ' rules.
                                    If IsDate(HashPaquete("FROM").ToString) Then
                                        dDesde = CDate(HashPaquete("FROM").ToString)
                                    End If
                                End If

                                dPrecio = 0
                                If HashPaquete.ContainsKey("PRICE") Then
                                    ' A missing PRICE keeps the reset value 0; otherwise the price
                                    ' is whatever DameValorNumericoDobleDeCampo returns for the
                                    ' raw field.
                                    dPrecio = DameValorNumericoDobleDeCampo(HashPaquete("PRICE"))
                                End If

                                rowT("IDRango_Periodo") = ID
                                rowT("NombrePeriodo") = sNombrePeriodo
                                rowT("HoraDesde") = dDesde
                                rowT("Precio") = dPrecio

                                oTable.Rows.Add(rowT)
                            End If
                        Next
                    End If
                End If
            End If
        End If

Salida:
        Return oTable

    End Function

    ''' <summary>
    ''' Asks the server for the spending deviations of a grouping between dDesde and dHasta and
    ''' returns total, admitted, GND and saved amounts, either one row per dated record or, when
    ''' bResumen is True, rows without a date.
    ''' </summary>
    Public Function COMM_GET_DesviacionesPorAgrupacion(ByVal IDAgrupacion As Integer, _
                                                       ByVal dDesde As Date, _
                                                       ByVal dHasta As Date, _
                                                       ByVal bResumen As Boolean) As DataTable
        Dim oTable As DataTable = Nothing
        Dim HashPaquete As Hashtable
        Dim StringEnvio As String = ""
        Dim StringRetorno As String = ""
        Dim StringRetornoComprobar As String
        Dim StringInicio As String
        Dim StringFinal As String
        Dim StringMedio As String
        Dim TotalLong As Integer
        If IDAgrupacion <= 0 Or (fMainForm.tcpCliente.Connected = False) Then GoTo Salida

        ' dDesde, dHasta and bResumen are only passed on to the request builder; this function
        ' does not check that dDesde comes before dHasta.
        StringEnvio = GET_DesviacionesPorAgrupacion(IDAgrupacion, PROP_IDComunicacion, dDesde, dHasta, bResumen)
        StringRetorno = COMM_GET_Envio_SINCRONO(StringEnvio, _
                                                OPC_EsperaComunicacion)

        While StringRetorno.Length > 0
            Dim Letra As String = StringRetorno.Substring(StringRetorno.Length - 1, 1)
            If Asc(Letra) = 10 Or Asc(Letra) = 13 Then
                StringRetorno = StringRetorno.Substring(0, StringRetorno.Length - 1)
            Else
                Exit While
            End If
        End While

        Dim sTabla As String = "DEVBYGROUP"

        StringMedio = "TOTAL;ADMITTED;UNWANTED;SAVED"
        oTable = New DataTable()
        ' bResumen changes both the expected reply and the table: False prepends DATE to the field
        ' list and adds Fecha as the first column, while True appends "_SUMMARY" so the markers
        ' become "TABLE=DEVBYGROUP_SUMMARY;" and ";ENDTABLE=DEVBYGROUP_SUMMARY;IDGROUP=<id>".
        If bResumen = False Then
            StringMedio = "DATE;" + StringMedio
            oTable.Columns.Add("Fecha", GetType(Date))
        Else
            sTabla = sTabla + "_SUMMARY"
        End If
        oTable.Columns.Add("IDAgrupacion", GetType(Integer))
        oTable.Columns.Add("GastoTotal", GetType(Double))
        oTable.Columns.Add("GastoAdmitido", GetType(Double))
        oTable.Columns.Add("GND", GetType(Double))
        oTable.Columns.Add("AhorroSobreModelo", GetType(Double))


        ' The markers are built only after sTabla has its final value; building them before the
        ' bResumen branch would make summary replies fail the marker comparison and return no
        ' rows.
        StringInicio = "TABLE=" + sTabla + ";"
        StringFinal = ";ENDTABLE=" + sTabla + ";IDGROUP=" + IDAgrupacion.ToString()

        StringRetornoComprobar = StringInicio + StringMedio + StringFinal


        ' For group 5 with bResumen False the check string is 17 + 34 + 30 = 81 characters, so the
        ' reply needs at least 82; with bResumen True it is 25 + 29 + 38 = 92, so at least 93.
        TotalLong = StringRetornoComprobar.Length
        If StringRetorno.Length > TotalLong Then
            If StringRetorno.Substring(0, StringInicio.Length) = StringInicio And
               StringRetorno.Substring(StringRetorno.Length - StringFinal.Length, StringFinal.Length) = StringFinal Then
                Dim sSubCadenaTabla As String = StringRetorno.Substring(StringInicio.Length)
                Dim i As Integer
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - StringFinal.Length)

                i = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)
                If i > 0 Then
                    Try
                        ' Same marker skip as the other requests; a failure is logged with this
                        ' function's name and no rows are added.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(i + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion",
                                      "COMM_GET_DesviacionesPorAgrupacion", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If
                ' Comprobamos si termina bien:
                If sSubCadenaTabla.Length >= 2 AndAlso sSubCadenaTabla.Substring(sSubCadenaTabla.Length - 2) = _
                   ";" + MYSQL_FinRegistro Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, _
                            sSubCadenaTabla.Length - 2)
                End If
                If sSubCadenaTabla.Length > 0 Then
                    Dim vecRegistros() As String = Split(sSubCadenaTabla, MYSQL_FinRegistro)
                    If vecRegistros.Length > 0 Then
                        Dim vecRegistroActual As String
                        Dim dGastoTotal As Double = 0.0
                        Dim dGastoAdmisible As Double = 0.0
                        Dim dGND As Double = 0.0
                        Dim dAhorro As Double = 0.0
                        Dim dFecha As Date

                        For iNumRegistro = 0 To vecRegistros.Length - 1
                            vecRegistroActual = vecRegistros(iNumRegistro)
                            If vecRegistroActual <> "" Then
                                HashPaquete = DividePaquete(vecRegistroActual, StringMedio)
                                Dim rowT As DataRow
                                rowT = oTable.NewRow

                                ' dFecha is only set and written when bResumen is False, matching
                                ' the Fecha column that exists only then; writing rowT("Fecha") in
                                ' summary mode would fail because that column was never added.
                                If bResumen = False Then
                                    dFecha = CDate("1-1-2000")
                                    If HashPaquete.ContainsKey("DATE") Then
                                        If IsDate(HashPaquete("DATE")) Then
                                            dFecha = CDate(HashPaquete("DATE"))
                                        End If
                                    End If
                                End If

                                ' Each amount is reset to 0.0 so a missing field reads as zero; a
                                ' present one becomes whatever DameValorNumericoDobleDeCampo
                                ' returns for the raw value.
                                dGastoTotal = 0.0
                                If HashPaquete.ContainsKey("TOTAL") Then
                                    dGastoTotal = DameValorNumericoDobleDeCampo(HashPaquete("TOTAL"))
                                End If

                                dGastoAdmisible = 0.0
                                If HashPaquete.ContainsKey("ADMITTED") Then
                                    dGastoAdmisible = DameValorNumericoDobleDeCampo(HashPaquete("ADMITTED"))
                                End If

                                dGND = 0.0
                                If HashPaquete.ContainsKey("UNWANTED") Then
                                    dGND = DameValorNumericoDobleDeCampo(HashPaquete("UNWANTED"))
                                End If

                                dAhorro = 0.0
                                If HashPaquete.ContainsKey("SAVED") Then
                                    dAhorro = DameValorNumericoDobleDeCampo(HashPaquete("SAVED"))
                                End If

                                If bResumen = False Then
                                    rowT("Fecha") = dFecha
                                End If

                                ' IDAgrupacion comes from the argument rather than the reply, so
                                ' every row carries the requested grouping id.
                                rowT("IDAgrupacion") = IDAgrupacion

                                rowT("GastoTotal") = dGastoTotal
                                rowT("GastoAdmitido") = dGastoAdmisible
                                rowT("GND") = dGND
                                rowT("AhorroSobreModelo") = dAhorro

                                oTable.Rows.Add(rowT)
                            End If
                        Next
                    End If
                End If
            End If
        End If

Salida:
        ' DoEvents lets the Windows Forms message loop handle pending messages before returning,
        ' on the early guard exit as well as after parsing.
        System.Windows.Forms.Application.DoEvents()
        Return oTable

    End Function


End Module
