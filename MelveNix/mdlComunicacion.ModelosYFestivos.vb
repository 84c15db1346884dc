' Fetches model, exception, holiday, ACUM_WMY and module data from the server over the main form's
' TCP client and turns each reply into a DataTable. Each function builds its request with a
' matching GET_ builder and PROP_IDComunicacion, sends it through COMM_GET_Envio_SINCRONO and
' waits for the text reply, then removes trailing CR/LF characters. A reply is parsed only if it
' begins with "TABLE=name;" and carries the matching ENDTABLE footer. The text after
' COMM_InicioRegistros_Marcador is split on MYSQL_FinRegistro into records, and DividePaquete maps
' each record to a Hashtable looked up by the names in sCampos. Option Strict Off lets the string
' results of those lookups be assigned straight to Integer variables.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Net.Sockets
Imports Dart.PowerTCP.Sockets

Partial Module mdlComunicacion
    ' *******************************************************************************************
    '           COMUNICACION CON PROTOCOLO JSON
    '               (Modificaciones desde Agosto 2012)
    ' *******************************************************************************************
    '
    ' *******************************************************************************************
    '   GRUPOS - *MODELOS* - *EXCEPCIONES*
    ' *******************************************************************************************
    Public Function COMM_GET_PideModelosPorAgrupacionYAño(ByVal IDAgrupacion As Integer, ByVal iAño As Integer) As DataTable
        ' Stays Nothing when the guard below fails. A connected call whose reply fails validation
        ' returns an empty table that still has all its columns, so callers must handle both
        ' Nothing and zero rows.
        Dim dTablaResultado As DataTable = Nothing
        ' Both operands are evaluated because this uses And, so Connected is read even when the
        ' group id is zero or negative; only positive ids with a live connection send a request.
        If IDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim OPC_Envio As String = ""
            Dim JSONmsg_Retorno As String = ""
            ' The request carries the group, the year and the session identifier
            ' PROP_IDComunicacion; iAño is used only here, so it does not appear in the footer the
            ' reply is checked against.
            OPC_Envio = mdlComunicacion.GET_ModelosPorAgrupacionYAño(IDAgrupacion, iAño, PROP_IDComunicacion)
            ' Blocks until the reply arrives or the wait ends; this function passes
            ' OPC_EsperaComunicacion as is, while the exception, holiday and module requests pass
            ' it multiplied by 1000, and the ACUM_WMY request multiplies it by 2.
            JSONmsg_Retorno = COMM_GET_Envio_SINCRONO(OPC_Envio, OPC_EsperaComunicacion)
            ' Formatear respuesta 
            While JSONmsg_Retorno.Length > 0
                ' Removes CR (13) and LF (10) from the end one character at a time, so a reply
                ' ending in CR LF takes two passes. Without this the footer comparison below would
                ' fail on every line-terminated reply. The loop also stops on an empty string, so
                ' Substring never gets a negative index.
                Dim sUltimoCaracter As String = JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' Procesar resultado
            Dim SepRegistro As String = ""
            Dim SepTableName_Ini As String = ""
            Dim SepTableName_Fin As String = ""
            Dim sCadena As String = ""
            Dim JSONmsg_IniMensaje As String = ""
            Dim MinLongitud As Integer
            Dim HT_Temp As Hashtable
            Dim sCampos As String = ""
            '
            Dim sTableName As String = ""
            ' Valores identificativos de la sentencia (NOMBRES de TABLA, SEPARADORES de CAMPOS y DATOS, FIN de TABLA)
            sTableName = "MODELSBYGROUPANDYEAR"
            ' The header and footer frame the reply; the footer also echoes the requested group
            ' id, so a reply for another group fails the end-of-string check and yields an empty
            ' table.
            SepTableName_Ini = "TABLE=" & sTableName & ";"
            SepTableName_Fin = ";ENDTABLE=" & sTableName & ";IDGROUP=" & IDAgrupacion.ToString()
            ' Field names in the order DividePaquete is told to expect them; each one is also a
            ' key read back from HT_Temp below.
            sCampos = "IDMODEL;LEVEL;NAME;FROM;TO;MO;TU;WE;TH;FR;SA;SU"
            '
            dTablaResultado = New DataTable
            ' Columns are added to the table before validation, so even a rejected reply returns
            ' this exact schema; Activo is not sent by the server but computed per row from the
            ' date range.
            dTablaResultado.Columns.Add("IDModelo", GetType(Integer))
            dTablaResultado.Columns.Add("IDNivel_Por_Defecto", GetType(Integer))
            dTablaResultado.Columns.Add("Descripcion", GetType(String))
            ' 20110129
            dTablaResultado.Columns.Add("Desde", GetType(Date))
            dTablaResultado.Columns.Add("Hasta", GetType(Date))
            ' Antes Integer
            dTablaResultado.Columns.Add("L", GetType(Boolean))
            dTablaResultado.Columns.Add("M", GetType(Boolean))
            dTablaResultado.Columns.Add("X", GetType(Boolean))
            dTablaResultado.Columns.Add("J", GetType(Boolean))
            dTablaResultado.Columns.Add("V", GetType(Boolean))
            dTablaResultado.Columns.Add("S", GetType(Boolean))
            dTablaResultado.Columns.Add("D", GetType(Boolean))
            ' 20120229
            dTablaResultado.Columns.Add("Activo", GetType(Boolean))
            ' FIN 20120229
            sCadena = SepTableName_Ini & sCampos
            sCadena = sCadena & SepTableName_Fin
            ' The shortest reply that could hold the framing plus the field list; replies must be
            ' strictly longer. For group 5 the header has 27 characters, the field list 47 and the
            ' footer 40, so the minimum is 114 characters.
            MinLongitud = sCadena.Length
            ' Checks length first so both Substring calls have enough characters, then requires
            ' the exact header at the start and the exact footer at the end; anything else leaves
            ' the table empty.
            If JSONmsg_Retorno.Length > MinLongitud AndAlso (JSONmsg_Retorno.Substring(0, SepTableName_Ini.Length) = SepTableName_Ini And JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - SepTableName_Fin.Length, SepTableName_Fin.Length) = SepTableName_Fin) Then
                Dim iPosDatosReg As Integer
                ' Extraer
                ' 1): Eliminar nombre de tabla y marcas SEP de inicio y final
                JSONmsg_Retorno = JSONmsg_Retorno.Substring((SepTableName_Ini.Length))
                ' Removes the footer by its length; this relies on the end-of-string check above
                ' having matched exactly.
                JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - SepTableName_Fin.Length)
                ' 3): Extraer registros
                iPosDatosReg = JSONmsg_Retorno.IndexOf(COMM_InicioRegistros_Marcador)
                ' IndexOf returns -1 when the marker is absent, and in that case the body is kept
                ' whole and split as is. When the marker is found, everything up to and including
                ' it is dropped.
                If iPosDatosReg > 0 Then
                    Try
                        JSONmsg_Retorno = JSONmsg_Retorno.Substring(iPosDatosReg + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        ' Logs through DBG_Excepcion and blanks the body, which makes the record
                        ' loop below add no rows.
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideModelosPorAgrupacionYAño", "1", "", "")
                        JSONmsg_Retorno = ""
                    End Try
                End If
                ' Drops a trailing ";" plus record terminator so the split does not produce an
                ' empty last record. The two-character comparison can only match when
                ' MYSQL_FinRegistro is a single character.
                If JSONmsg_Retorno.Length >= 2 AndAlso JSONmsg_Retorno.Substring((JSONmsg_Retorno.Length - 2)) = ";" & MYSQL_FinRegistro Then JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 2)
                ' 4): Recorrer registros y dividir cada uno de ellos
                If JSONmsg_Retorno.Length > 0 Then
                    Dim ArrDatosRegistros() As String
                    ' Binary comparison makes the split case-sensitive; consecutive terminators
                    ' produce empty entries, which the loop skips.
                    ArrDatosRegistros = Split(JSONmsg_Retorno, MYSQL_FinRegistro, , vbBinaryCompare)
                    If ArrDatosRegistros.Length > 0 Then
                        For r As Integer = 0 To ArrDatosRegistros.Length - 1
                            Dim sDatosRegistro As String
                            Dim bCheckD As Boolean
                            Dim bCheckM As Boolean
                            Dim bCheckX As Boolean
                            Dim bCheckJ As Boolean
                            Dim bCheckV As Boolean
                            Dim bCheckS As Boolean
                            Dim bCheckL As Boolean
                            Dim dDesde As Date
                            Dim dhasta As Date
                            Dim iIDModelo As Integer
                            Dim iIDnivel As Integer
                            Dim SNombre As String
                            sDatosRegistro = ArrDatosRegistros(r)
                            ' Empty pieces from the split are ignored, so they never become rows
                            ' filled with default values.
                            If sDatosRegistro <> "" Then
                                ' Each record is parsed on its own, so a key missing from one
                                ' record only falls back to that record's defaults.
                                HT_Temp = DividePaquete(sDatosRegistro, sCampos)
                                Dim NewRowTable As DataRow = dTablaResultado.NewRow
                                ' RECUPERAR DATOS DE LA FILA
                                ' (Identificadores del PERFIL)
                                iIDModelo = 0
                                ' Putting "0" in front of the value makes a missing or empty value
                                ' parse as 0, and the concatenated string is converted implicitly.
                                ' "12" becomes "012" and then 12, while "-5" becomes "0-5", which
                                ' is not numeric, so the id stays 0.
                                If HT_Temp.ContainsKey("IDMODEL") AndAlso IsNumeric("0" & HT_Temp.Item("IDMODEL")) Then iIDModelo = "0" & HT_Temp.Item("IDMODEL")
                                '
                                iIDnivel = 0
                                ' Uses the same "0" prefix check as IDMODEL, so a missing, empty
                                ' or non-numeric LEVEL becomes 0.
                                If HT_Temp.ContainsKey("LEVEL") AndAlso IsNumeric("0" & HT_Temp.Item("LEVEL")) Then iIDnivel = "0" & HT_Temp.Item("LEVEL")
                                '
                                SNombre = ""
                                ' A missing NAME gives an empty description; the value is stored
                                ' as is, without trimming.
                                If HT_Temp.ContainsKey("NAME") Then SNombre = HT_Temp.Item("NAME").ToString
                                '
                                ' Periododes establecidos de vigencia
                                dDesde = New Date(Date.Today.Year, 1, 1)
                                ' Without a valid FROM the period starts on 1 January of the
                                ' current year. Any time part is then dropped so whole days
                                ' compare cleanly.
                                If HT_Temp.ContainsKey("FROM") AndAlso IsDate(HT_Temp.Item("FROM")) Then dDesde = CDate(HT_Temp.Item("FROM"))
                                dDesde = dDesde.Date
                                ' Without a valid TO the period ends on 31 December of the current
                                ' year, also with the time part dropped, so by default a model
                                ' covers the whole current year.
                                dhasta = New Date(Date.Today.Year, 12, 31)
                                If HT_Temp.ContainsKey("TO") AndAlso IsDate(HT_Temp.Item("TO")) Then dhasta = CDate(HT_Temp.Item("TO"))
                                dhasta = dhasta.Date
                                ' Dias de la semana
                                ' 20120210: Cambiados los CHECK a ESTOS OTROS
                                bCheckL = True
                                ' Each weekday flag defaults to True and becomes False only when
                                ' its key is present and its value is neither "1" nor a
                                ' case-insensitive "TRUE". A missing MO leaves Monday on, "true"
                                ' keeps it on, and "0" or "" turns it off. The same rule applies
                                ' to every day below.
                                If HT_Temp.ContainsKey("MO") AndAlso (HT_Temp.Item("MO").ToString <> "1" And HT_Temp.Item("MO").ToString.ToUpper <> "TRUE") Then bCheckL = False
                                '
                                bCheckM = True
                                If HT_Temp.ContainsKey("TU") AndAlso (HT_Temp.Item("TU").ToString <> "1" And HT_Temp.Item("TU").ToString.ToUpper <> "TRUE") Then bCheckM = False
                                '
                                bCheckX = True
                                If HT_Temp.ContainsKey("WE") AndAlso (HT_Temp.Item("WE").ToString <> "1" And HT_Temp.Item("WE").ToString.ToUpper <> "TRUE") Then bCheckX = False
                                '
                                bCheckJ = True
                                If HT_Temp.ContainsKey("TH") AndAlso (HT_Temp.Item("TH").ToString <> "1" And HT_Temp.Item("TH").ToString.ToUpper <> "TRUE") Then bCheckJ = False
                                '
                                bCheckV = True
                                If HT_Temp.ContainsKey("FR") AndAlso (HT_Temp.Item("FR").ToString <> "1" And HT_Temp.Item("FR").ToString.ToUpper <> "TRUE") Then bCheckV = False
                                '
                                bCheckS = True
                                If HT_Temp.ContainsKey("SA") AndAlso (HT_Temp.Item("SA").ToString <> "1" And HT_Temp.Item("SA").ToString.ToUpper <> "TRUE") Then bCheckS = False
                                '
                                bCheckD = True
                                If HT_Temp.ContainsKey("SU") AndAlso (HT_Temp.Item("SU").ToString <> "1" And HT_Temp.Item("SU").ToString.ToUpper <> "TRUE") Then bCheckD = False
                                '
                                NewRowTable.Item("IDModelo") = iIDModelo
                                NewRowTable.Item("IDNivel_Por_Defecto") = iIDnivel
                                NewRowTable.Item("Descripcion") = SNombre
                                ' 20110129
                                NewRowTable.Item("Desde") = dDesde
                                NewRowTable.Item("Hasta") = dhasta
                                '
                                NewRowTable.Item("L") = bCheckL
                                NewRowTable.Item("M") = bCheckM
                                NewRowTable.Item("X") = bCheckX
                                NewRowTable.Item("J") = bCheckJ
                                NewRowTable.Item("V") = bCheckV
                                NewRowTable.Item("S") = bCheckS
                                NewRowTable.Item("D") = bCheckD
                                ' 20120229
                                Dim DiaActual As Date = Now.Date
                                Dim bActivo As Boolean = False
                                Try
                                    If DiaActual >= dDesde And DiaActual <= dhasta Then bActivo = True
                                Catch ex As Exception
                                End Try
                                NewRowTable.Item("Activo") = bActivo
                                ' AÑADIR FILA
                                dTablaResultado.Rows.Add(NewRowTable)
                            End If
                        Next r
                    End If
                End If
            End If
        End If
        ' Returns Nothing, an empty table or the parsed rows, as described at the declaration of
        ' dTablaResultado.
        Return dTablaResultado
    End Function
    Public Function COMM_GET_PideExcepcionesPorModeloYAño(ByVal IDModelo As Integer, ByVal iAño As Integer) As DataTable
        ' As with the models request, this is Nothing when the guard fails and an empty table with
        ' both columns when the reply is rejected.
        Dim dTablaResultado As DataTable = Nothing
        ' Only positive model ids on a live connection are requested.
        If IDModelo > 0 And fMainForm.tcpCliente.Connected Then
            Dim OPC_Envio As String = ""
            Dim JSONmsg_Retorno As String = ""
            OPC_Envio = mdlComunicacion.GET_ExcepcionesPorModeloYAño(IDModelo, iAño, PROP_IDComunicacion)
            ' The wait passed is OPC_EsperaComunicacion multiplied by 1000.
            JSONmsg_Retorno = COMM_GET_Envio_SINCRONO(OPC_Envio, OPC_EsperaComunicacion * 1000)
            ' Formatear respuesta 
            While JSONmsg_Retorno.Length > 0
                Dim sUltimoCaracter As String = JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' Procesar resultado
            Dim SepRegistro As String = ""
            Dim SepTableName_Ini As String = ""
            Dim SepTableName_Fin As String = ""
            Dim sCadena As String = ""
            Dim JSONmsg_IniMensaje As String = ""
            Dim MinLongitud As Integer
            Dim HT_Temp As Hashtable
            Dim sCampos As String = ""
            '
            Dim sTableName As String = ""
            ' Valores identificativos de la sentencia (NOMBRES de TABLA, SEPARADORES de CAMPOS y DATOS, FIN de TABLA)
            sTableName = "EXCEPBYGROUPANDYEAR"
            SepTableName_Ini = "TABLE=" & sTableName & ";"
            ' The footer echoes IDMODEL, so a reply for another model is rejected. iAño goes into
            ' the request only, not into the footer check.
            SepTableName_Fin = ";ENDTABLE=" & sTableName & ";IDMODEL=" & IDModelo.ToString()
            ' Each record carries a date and the model to use on that date.
            sCampos = "DATE;NEWMODEL"
            '
            dTablaResultado = New DataTable
            dTablaResultado.Columns.Add("Fecha", GetType(Date))
            dTablaResultado.Columns.Add("IDModelo_A_Aplicar", GetType(Integer))
            sCadena = SepTableName_Ini & sCampos
            sCadena = sCadena & SepTableName_Fin
            MinLongitud = sCadena.Length
            ' Uses the same framing check as the models request, with this table's name and the
            ' IDMODEL footer.
            If JSONmsg_Retorno.Length > MinLongitud AndAlso (JSONmsg_Retorno.Substring(0, SepTableName_Ini.Length) = SepTableName_Ini And JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - SepTableName_Fin.Length, SepTableName_Fin.Length) = SepTableName_Fin) Then
                Dim iPosDatosReg As Integer
                ' Extraer
                ' 1): Eliminar nombre de tabla y marcas SEP de inicio y final
                JSONmsg_Retorno = JSONmsg_Retorno.Substring((SepTableName_Ini.Length))
                JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - SepTableName_Fin.Length)
                ' 3): Extraer registros
                iPosDatosReg = JSONmsg_Retorno.IndexOf(COMM_InicioRegistros_Marcador)
                If iPosDatosReg > 0 Then
                    Try
                        JSONmsg_Retorno = JSONmsg_Retorno.Substring(iPosDatosReg + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideExcepcionesPorModeloYAño", "1", "", "")
                        JSONmsg_Retorno = ""
                    End Try
                End If
                ' Removes a trailing ";" plus terminator before splitting, so no empty final
                ' record is produced.
                If JSONmsg_Retorno.Length >= 2 AndAlso JSONmsg_Retorno.Substring((JSONmsg_Retorno.Length - 2)) = ";" & MYSQL_FinRegistro Then JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 2)
                ' 4): Recorrer registros y dividir cada uno de ellos
                If JSONmsg_Retorno.Length > 0 Then
                    Dim ArrDatosRegistros() As String
                    ArrDatosRegistros = Split(JSONmsg_Retorno, MYSQL_FinRegistro, , vbBinaryCompare)
                    If ArrDatosRegistros.Length > 0 Then
                        For r As Integer = 0 To ArrDatosRegistros.Length - 1
                            Dim sDatosRegistro As String
                            Dim dFecha As Date
                            Dim iIDModeloAplicar As Integer
                            sDatosRegistro = ArrDatosRegistros(r)
                            If sDatosRegistro <> "" Then
                                HT_Temp = DividePaquete(sDatosRegistro, sCampos)
                                Dim NewRowTable As DataRow = dTablaResultado.NewRow
                                ' RECUPERAR DATOS DE LA FILA
                                dFecha = New Date(1, 1, 1)
                                If HT_Temp.ContainsKey("DATE") AndAlso IsDate(HT_Temp.Item("DATE")) Then dFecha = CDate(HT_Temp.Item("DATE"))
                                iIDModeloAplicar = 0
                                ' The same "0" prefix check as the other ids, so a missing, empty
                                ' or non-numeric NEWMODEL becomes 0.
                                If HT_Temp.ContainsKey("NEWMODEL") AndAlso IsNumeric("0" & HT_Temp.Item("NEWMODEL")) Then iIDModeloAplicar = "0" & HT_Temp.Item("NEWMODEL")
                                '
                                NewRowTable.Item("Fecha") = dFecha
                                NewRowTable.Item("IDModelo_A_Aplicar") = iIDModeloAplicar
                                ' AÑADIR FILA
                                dTablaResultado.Rows.Add(NewRowTable)
                            End If
                        Next r
                    End If
                End If
            End If
        End If
        ' Returns Nothing, an empty table or one row per non-empty record.
        Return dTablaResultado
    End Function
    ' *******************************************************************************************
    ' (4) FESTIVOS
    ' *******************************************************************************************
    Public Function COMM_GET_PideFestivosPorZona(ByVal iIDTarifa As Integer, ByVal sZona As String) As DataTable
        Dim dTablaResultado As DataTable = Nothing
        ' Cambio para hacer comprobacion
        sZona = sZona.Trim.ToUpper
        ' Only the zone is validated; iIDTarifa is passed to the request whatever its value.
        If sZona <> "" And fMainForm.tcpCliente.Connected Then
            Dim OPC_Envio As String = ""
            Dim JSONmsg_Retorno As String = ""
            OPC_Envio = mdlComunicacion.GET_FestivosPorZona(iIDTarifa, sZona, PROP_IDComunicacion)
            JSONmsg_Retorno = COMM_GET_Envio_SINCRONO(OPC_Envio, OPC_EsperaComunicacion * 1000)
            ' Formatear respuesta 
            While JSONmsg_Retorno.Length > 0
                Dim sUltimoCaracter As String = JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' Procesar resultado
            Dim SepRegistro As String = ""
            Dim SepTableName_Ini As String = ""
            Dim SepTableName_Fin As String = ""
            Dim sCadena As String = ""
            Dim JSONmsg_IniMensaje As String = ""
            Dim MinLongitud As Integer
            Dim HT_Temp As Hashtable
            Dim sCampos As String = ""
            '
            Dim sTableName As String = ""
            ' Valores identificativos de la sentencia (NOMBRES de TABLA, SEPARADORES de CAMPOS y DATOS, FIN de TABLA)
            sTableName = "HOLIDAYSFORZONE"
            SepTableName_Ini = "TABLE=" & sTableName & ";"
            ' The footer ends with the normalised zone, so a reply for another zone, or one that
            ' echoes it in different case, is rejected.
            SepTableName_Fin = ";ENDTABLE=" & sTableName & ";ZONE=" & sZona
            sCampos = "DATE"
            '
            dTablaResultado = New DataTable
            dTablaResultado.Columns.Add("FechaFestivo", GetType(Date))
            sCadena = SepTableName_Ini & sCampos
            sCadena = sCadena & SepTableName_Fin
            ' For a three-letter zone the header has 22 characters, the field list 4 and the
            ' footer 34, so replies of 60 characters or fewer are rejected.
            MinLongitud = sCadena.Length
            If JSONmsg_Retorno.Length > MinLongitud AndAlso (JSONmsg_Retorno.Substring(0, SepTableName_Ini.Length) = SepTableName_Ini And JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - SepTableName_Fin.Length, SepTableName_Fin.Length) = SepTableName_Fin) Then
                Dim iPosDatosReg As Integer
                ' Extraer
                ' 1): Eliminar nombre de tabla y marcas SEP de inicio y final
                JSONmsg_Retorno = JSONmsg_Retorno.Substring((SepTableName_Ini.Length))
                JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - SepTableName_Fin.Length)
                ' 3): Extraer registros
                iPosDatosReg = JSONmsg_Retorno.IndexOf(COMM_InicioRegistros_Marcador)
                If iPosDatosReg > 0 Then
                    Try
                        JSONmsg_Retorno = JSONmsg_Retorno.Substring(iPosDatosReg + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideFestivosPorZona", "1", "", "")
                        JSONmsg_Retorno = ""
                    End Try
                End If
                If JSONmsg_Retorno.Length >= 2 AndAlso JSONmsg_Retorno.Substring((JSONmsg_Retorno.Length - 2)) = ";" & MYSQL_FinRegistro Then JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 2)
                ' 4): Recorrer registros y dividir cada uno de ellos
                If JSONmsg_Retorno.Length > 0 Then
                    Dim ArrDatosRegistros() As String
                    ArrDatosRegistros = Split(JSONmsg_Retorno, MYSQL_FinRegistro, , vbBinaryCompare)
                    If ArrDatosRegistros.Length > 0 Then
                        For r As Integer = 0 To ArrDatosRegistros.Length - 1
                            Dim sDatosRegistro As String
                            Dim dFecha As Date
                            sDatosRegistro = ArrDatosRegistros(r)
                            If sDatosRegistro <> "" Then
                                HT_Temp = DividePaquete(sDatosRegistro, sCampos)
                                Dim NewRowTable As DataRow = dTablaResultado.NewRow
                                ' RECUPERAR DATOS DE LA FILA
                                dFecha = New Date(1, 1, 1)
                                ' A missing or unparseable DATE gives Date.MinValue, and the row
                                ' is still added.
                                If HT_Temp.ContainsKey("DATE") AndAlso IsDate(HT_Temp.Item("DATE")) Then dFecha = CDate(HT_Temp.Item("DATE"))
                                '
                                NewRowTable.Item("FechaFestivo") = dFecha
                                ' AÑADIR FILA
                                dTablaResultado.Rows.Add(NewRowTable)
                            End If
                        Next r
                    End If
                End If
            End If
        End If
        ' Returns Nothing, an empty table or one holiday date per non-empty record.
        Return dTablaResultado
    End Function
    ' *******************************************************************************************
    '   ACUMS
    ' *******************************************************************************************
    Public Function COMM_GET_PedirAcum_WMY(ByVal iIDAgrupacion As Integer) As DataTable
        Dim dTablaResultado As DataTable = Nothing
        ' Only positive group ids on a live connection are requested; otherwise Nothing is
        ' returned.
        If iIDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            Dim bProcesarControlTotales As Boolean = True
            Dim OPC_Envio As String = ""
            Dim JSONmsg_Retorno As String = ""
            OPC_Envio = mdlComunicacion.GET_PedirAcum_WMY(iIDAgrupacion, PROP_IDComunicacion)
            ' The wait passed is OPC_EsperaComunicacion multiplied by 2.
            JSONmsg_Retorno = COMM_GET_Envio_SINCRONO(OPC_Envio, OPC_EsperaComunicacion * 2)
            ' Formatear respuesta 
            While JSONmsg_Retorno.Length > 0
                Dim sUltimoCaracter As String = JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' Procesar resultado
            Dim SepRegistro As String = ""
            Dim sCadena As String = ""
            Dim JSONmsg_IniMensaje As String = ""
            Dim MinLongitud As Integer
            Dim HT_Temp As Hashtable
            Dim sCampos As String = ""
            '
            Dim sTableName As String = ""
            ' Valores identificativos de la sentencia (NOMBRES de TABLA, SEPARADORES de CAMPOS y DATOS, FIN de TABLA)
            sCampos = "W_ENERGIA;W_COSTE;M_ENERGIA;M_COSTE;Y_ENERGIA;Y_COSTE;Y_CO2"
            sTableName = "ACUM_WMY"
            ' The minimum length counts the header, the field list and a footer with no echoed id
            ' and no separator after it, so it is the smallest framing this table can have.
            MinLongitud = ("TABLE=" & sTableName & ";" & sCampos & ";ENDTABLE=" & sTableName).Length
            sCadena = sCampos
            '
            dTablaResultado = New DataTable
            dTablaResultado.Columns.Add("W_Energia", GetType(Double))
            dTablaResultado.Columns.Add("W_Coste", GetType(Double))
            dTablaResultado.Columns.Add("M_Energia", GetType(Double))
            dTablaResultado.Columns.Add("M_Coste", GetType(Double))
            dTablaResultado.Columns.Add("Y_Energia", GetType(Double))
            dTablaResultado.Columns.Add("Y_Coste", GetType(Double))
            dTablaResultado.Columns.Add("Y_CO2", GetType(Double))
            Dim SepTableName_Ini As String      ' 20130107
            Dim SepTableName_Fin As String      ' 20130107
            SepTableName_Ini = "TABLE=" & sTableName & ";"      ' 20130107
            SepTableName_Fin = ";ENDTABLE=" & sTableName      ' 20130107
            ' This check is looser than in the other requests: the header must start the reply,
            ' but the footer only has to appear somewhere after the first character, so text after
            ' the footer is tolerated.
            If JSONmsg_Retorno.Length > MinLongitud AndAlso (JSONmsg_Retorno.Substring(0, SepTableName_Ini.Length) = SepTableName_Ini And JSONmsg_Retorno.IndexOf(SepTableName_Fin) > 0) Then      ' 20130107
                Dim iPosDatosReg As Integer
                Dim Control_Totales As String = ""
                ' Extraer
                ' 0): Parte de Control de Totales?
                Control_Totales = ""
                ' Takes the text after the header up to the first ";~;" and uppercases it. If
                ' ";~;" is missing, the whole remainder is kept as it was, not uppercased.
                Control_Totales = JSONmsg_Retorno.Substring(SepTableName_Ini.Length)
                iPosDatosReg = Control_Totales.IndexOf(";~;")
                ' When ";~;" sits at the very start, the cut falls back to the footer position
                ' instead, so Control_Totales does not become an empty string.
                If iPosDatosReg = 0 Then iPosDatosReg = Control_Totales.IndexOf(SepTableName_Fin)      ' 20130107
                If iPosDatosReg > 0 Then Control_Totales = Control_Totales.Substring(0, iPosDatosReg).ToUpper
                ' 1): Eliminar nombre de tabla y marcas SEP de inicio y final
                JSONmsg_Retorno = JSONmsg_Retorno.Substring((SepTableName_Ini.Length))
                ' This cuts as many characters as the footer is long from the end, whether or not
                ' the footer is actually the final text. The IndexOf cut below then removes any
                ' footer that is still left.
                JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - SepTableName_Fin.Length)
                ' 3): Extraer registros
                iPosDatosReg = JSONmsg_Retorno.IndexOf(COMM_InicioRegistros_Marcador)
                If iPosDatosReg > 0 Then
                    Try
                        JSONmsg_Retorno = JSONmsg_Retorno.Substring(iPosDatosReg + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PedirAcum_WMY", "1", "", "")
                        JSONmsg_Retorno = ""
                    End Try
                End If
                ' Cuts at the first ";ENDTABLE" still present and trims spaces, which leaves only
                ' the record text.
                iPosDatosReg = JSONmsg_Retorno.IndexOf(";ENDTABLE")
                If iPosDatosReg > 0 Then JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, iPosDatosReg)
                JSONmsg_Retorno = JSONmsg_Retorno.Trim
                ' 4): Recorrer registros y dividir cada uno de ellos
                If JSONmsg_Retorno.Length > 0 Then
                    Dim ArrDatosRegistros() As String
                    ArrDatosRegistros = Split(JSONmsg_Retorno, MYSQL_FinRegistro, , vbBinaryCompare)
                    If ArrDatosRegistros.Length > 0 Then
                        Dim NowTM As String = ""
                        For n As Integer = 0 To ArrDatosRegistros.Length - 1
                            Dim sDatosRegistro As String
                            sDatosRegistro = ArrDatosRegistros(n)
                            If sDatosRegistro <> "" Then
                                ' RECUPERAR DATOS DE LA FILA
                                HT_Temp = DividePaquete(sDatosRegistro, sCampos)
                                Dim NewRowTable As DataRow = dTablaResultado.NewRow
                                ' Each accumulator is converted through HT_ObtenerValor with
                                ' Double requested; the column names differ in case from the
                                ' server keys.
                                NewRowTable.Item("W_Energia") = HT_ObtenerValor(HT_Temp, "W_ENERGIA", GetType(Double))
                                NewRowTable.Item("W_Coste") = HT_ObtenerValor(HT_Temp, "W_COSTE", GetType(Double))
                                NewRowTable.Item("M_Energia") = HT_ObtenerValor(HT_Temp, "M_ENERGIA", GetType(Double))
                                NewRowTable.Item("M_Coste") = HT_ObtenerValor(HT_Temp, "M_COSTE", GetType(Double))
                                NewRowTable.Item("Y_Energia") = HT_ObtenerValor(HT_Temp, "Y_ENERGIA", GetType(Double))
                                NewRowTable.Item("Y_Coste") = HT_ObtenerValor(HT_Temp, "Y_COSTE", GetType(Double))
                                NewRowTable.Item("Y_CO2") = HT_ObtenerValor(HT_Temp, "Y_CO2", GetType(Double))
                                ' AÑADIR FILA
                                dTablaResultado.Rows.Add(NewRowTable)
                            End If
                        Next n
                    End If
                End If
            End If
        End If
        ' Returns Nothing, an empty table or one row per non-empty record; a row is added for
        ' every non-empty record, with no filtering.
        Return dTablaResultado
    End Function
    ' ********************************************************************************************************************
    ' Módulos por Cliente y usuario
    ' ********************************************************************************************************************
    Public Function COMM_GET_PideModulosPorClientesParaUsuario() As DataTable
        Dim dTablaResultado As DataTable = Nothing
        ' No id is needed here; only the connection is checked.
        If fMainForm.tcpCliente.Connected Then
            Dim OPC_Envio As String = ""
            Dim JSONmsg_Retorno As String = ""
            OPC_Envio = mdlComunicacion.GET_Modulos(PROP_IDComunicacion)
            ' The wait passed is OPC_EsperaComunicacion multiplied by 1000.
            JSONmsg_Retorno = COMM_GET_Envio_SINCRONO(OPC_Envio, OPC_EsperaComunicacion * 1000)
            ' Formatear respuesta 
            While JSONmsg_Retorno.Length > 0
                Dim sUltimoCaracter As String = JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' Procesar resultado
            Dim SepRegistro As String = ""
            Dim SepTableName_Ini As String = ""
            Dim SepTableName_Fin As String = ""
            Dim sCadena As String = ""
            Dim JSONmsg_IniMensaje As String = ""
            Dim MinLongitud As Integer
            Dim HT_Temp As Hashtable
            Dim sCampos As String = ""
            '
            Dim sTableName As String = ""
            ' Valores identificativos de la sentencia (NOMBRES de TABLA, SEPARADORES de CAMPOS y DATOS, FIN de TABLA)
            sTableName = "MODULS"
            SepTableName_Ini = "TABLE=" & sTableName & ";"
            ' The footer carries no echoed id, so any reply framed as MODULS is accepted.
            SepTableName_Fin = ";ENDTABLE=" & sTableName
            sCampos = "IDCLIENTE;IDMODULO"
            '
            dTablaResultado = New DataTable
            dTablaResultado.Columns.Add("IDCliente", GetType(Integer))
            dTablaResultado.Columns.Add("IDModulo", GetType(String))
            sCadena = SepTableName_Ini & sCampos
            sCadena = sCadena & SepTableName_Fin
            MinLongitud = sCadena.Length
            ' Uses the same exact header and footer check as the models request, with this table's
            ' framing.
            If JSONmsg_Retorno.Length > MinLongitud AndAlso (JSONmsg_Retorno.Substring(0, SepTableName_Ini.Length) = SepTableName_Ini And JSONmsg_Retorno.Substring(JSONmsg_Retorno.Length - SepTableName_Fin.Length, SepTableName_Fin.Length) = SepTableName_Fin) Then
                Dim iPosDatosReg As Integer
                ' Extraer
                ' 1): Eliminar nombre de tabla y marcas SEP de inicio y final
                JSONmsg_Retorno = JSONmsg_Retorno.Substring((SepTableName_Ini.Length))
                JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - SepTableName_Fin.Length)
                ' 3): Extraer registros
                iPosDatosReg = JSONmsg_Retorno.IndexOf(COMM_InicioRegistros_Marcador)
                If iPosDatosReg > 0 Then
                    Try
                        JSONmsg_Retorno = JSONmsg_Retorno.Substring(iPosDatosReg + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_PideModulosPorClientesParaUsuario", "1", "", "")
                        JSONmsg_Retorno = ""
                    End Try
                End If
                If JSONmsg_Retorno.Length >= 2 AndAlso JSONmsg_Retorno.Substring((JSONmsg_Retorno.Length - 2)) = ";" & MYSQL_FinRegistro Then JSONmsg_Retorno = JSONmsg_Retorno.Substring(0, JSONmsg_Retorno.Length - 2)
                ' 4): Recorrer registros y dividir cada uno de ellos
                If JSONmsg_Retorno.Length > 0 Then
                    Dim ArrDatosRegistros() As String
                    ArrDatosRegistros = Split(JSONmsg_Retorno, MYSQL_FinRegistro, , vbBinaryCompare)
                    If ArrDatosRegistros.Length > 0 Then
                        For r As Integer = 0 To ArrDatosRegistros.Length - 1
                            Dim sDatosRegistro As String
                            Dim iIDCliente As Integer
                            Dim sIDModulo As String
                            sDatosRegistro = ArrDatosRegistros(r)
                            If sDatosRegistro <> "" Then
                                HT_Temp = DividePaquete(sDatosRegistro, sCampos)
                                Dim NewRowTable As DataRow = dTablaResultado.NewRow
                                ' RECUPERAR DATOS DE LA FILA
                                iIDCliente = 0
                                ' Uses the "0" prefix numeric check, so a missing, empty or
                                ' non-numeric IDCLIENTE becomes 0 and the row is then dropped by
                                ' the filter below.
                                If HT_Temp.ContainsKey("IDCLIENTE") AndAlso IsNumeric("0" & HT_Temp.Item("IDCLIENTE")) Then iIDCliente = "0" & HT_Temp.Item("IDCLIENTE")
                                '
                                sIDModulo = ""
                                ' Module ids are trimmed and uppercased, so " ab " and "AB" are
                                ' stored the same way.
                                If HT_Temp.ContainsKey("IDMODULO") Then sIDModulo = HT_Temp.Item("IDMODULO").ToString.Trim.ToUpper
                                ' A row is added only when it has both a positive client and a
                                ' non-empty module. A rejected record's new row is never added, so
                                ' it does not appear in the table.
                                If iIDCliente > 0 And sIDModulo <> "" Then
                                    NewRowTable.Item("IDCliente") = iIDCliente
                                    NewRowTable.Item("IDModulo") = sIDModulo
                                    '
                                    ' AÑADIR FILA
                                    dTablaResultado.Rows.Add(NewRowTable)
                                End If
                            End If
                        Next r
                    End If
                End If
            End If
        End If
        ' Returns Nothing when disconnected, otherwise a table holding only the valid client and
        ' module pairs.
        Return dTablaResultado
    End Function
End Module
