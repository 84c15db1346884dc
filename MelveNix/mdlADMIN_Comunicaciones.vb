Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Data
Imports System.Text
Imports System.Globalization
Imports Newtonsoft.Json
Imports DevExpress
Imports DevExpress.Data

Module mdlADMIN_Comunicaciones

    Public USUARIO_DE_PRUEBAS As Boolean = False
    ''' <summary>
    ''' Kept in the same ";KEY=VALUE" shape the request fields use, with the leading separator
    ''' included, so the text can be appended to a request as it stands without adding another
    ''' separator.
    ''' </summary>
    Public INDICADOR_ADMIN As String = ";APP=ADM"
    ''' <summary>
    ''' Module-level tables that any caller can fill and read. They start with no columns, so the
    ''' first code that fills one decides its schema. The readers in this module build and return
    ''' their own new tables and leave these three as they are.
    ''' </summary>
    Public dtCLIENTS As New DataTable
    Public dtGROUPS As New DataTable
    Public dtDEVICES As New DataTable

    ''' <summary>
    ''' Empty table with the columns for customer groups. It has no rows.
    ''' </summary>
    Public Function ADMIN_CreaNuevoDT_Clientes() As DataTable
        ' A new DataTable is made on every call, so two callers never share rows or column
        ' objects, and rows filled for one screen never show up in another.
        Dim NewDT As New DataTable
        ' Type.GetType with the full framework name gives the same Int32 type that
        ' GetType(Integer) gives in the readers further down, so values must convert to Int32 when
        ' they are assigned.
        NewDT.Columns.Add("IDAgrupacion", Type.GetType("System.Int32"))
        NewDT.Columns.Add("Agrupacion", Type.GetType("System.String"))
        NewDT.Columns.Add("IDCliente", Type.GetType("System.Int32"))
        NewDT.Columns.Add("Cliente", Type.GetType("System.String"))
        NewDT.Columns.Add("NombreCompleto", Type.GetType("System.String"))
        NewDT.Columns.Add("Items", Type.GetType("System.Int32"))
        Return NewDT
    End Function

    ''' <summary>
    ''' IDZona is not filled by ADMIN_COMM_GET_Zonas_Variables, so it stays DBNull in the rows built
    ''' there.
    ''' </summary>
    Public Function ADMIN_CreaNuevoDT_ZonasVariables() As DataTable
        ' Built fresh on each call. ADMIN_COMM_GET_Zonas_Variables fills this table by column
        ' name, so renaming a column here means changing the matching Item("...") assignment in
        ' that reader too.
        Dim NewDT As New DataTable
        NewDT.Columns.Add("IDZonaVariable", Type.GetType("System.Int32"))
        NewDT.Columns.Add("IDZona", Type.GetType("System.String"))
        NewDT.Columns.Add("Variable", Type.GetType("System.String"))
        NewDT.Columns.Add("Variable_Descripcion", Type.GetType("System.String"))
        ' Variable_AplicableDesde is typed DateTime, so the reader has to run the text field
        ' through CDate before it assigns it. Text that CDate cannot read throws at that point.
        NewDT.Columns.Add("Variable_AplicableDesde", Type.GetType("System.DateTime"))
        NewDT.Columns.Add("Variable_Texto", Type.GetType("System.String"))
        ' Variable_Numero is Double. The reader prefixes "0" to the wire text before converting
        ' it, so an empty field ends up as 0 rather than failing.
        NewDT.Columns.Add("Variable_Numero", Type.GetType("System.Double"))

        Return NewDT
    End Function

    ''' <summary>
    ''' Handles a reply made of several lines. Table packets and "EMPTY" are skipped. A LOG=OK
    ''' packet stores its numeric COMMID. A packet with a numeric ID and VALUE=MEASURES or
    ''' VALUE=PARAMETERS fills cDatosParaGCE.
    ''' </summary>
    Public Sub ADMIN_ProcesaPaquete(ByVal sPaquetes As String)
        ' The String argument is turned into its first character, so the text is split on CR only.
        ' The LF that follows each CR stays at the start of the next piece, and Trim then removes
        ' it along with any spaces.
        Dim aPaquetes() As String = sPaquetes.Split(Environment.NewLine)
        Dim sPaquete As String
        ' Records whether the latest LOG or ID packet counted as accepted. It lives only for the
        ' length of this call and changes nothing outside the Sub.
        Dim bEnviado As Boolean
        Dim aPaq As Hashtable
        ' Reset at the start of each call, so a reply with neither a LOG packet nor an ID packet
        ' leaves it False.
        bEnviado = False
        ' Packets are handled in the order they appear in the reply. When one reply holds several
        ' MEASURES or PARAMETERS packets, each one overwrites cDatosParaGCE, so the values of the
        ' last one are what remain.
        For Each sPaquete In aPaquetes
            ' Trim also removes spaces and tabs around the packet, so " EMPTY " or a "TABLE=QH;"
            ' packet with leading blanks is still recognised by the prefix tests below.
            sPaquete = sPaquete.Trim()
            ' Blank pieces, such as the one after a final CR LF, are skipped before any test reads
            ' a prefix or a Substring.
            If sPaquete = "" Then Continue For
            While (sPaquete.Length > 0)
                Dim iAsc = Asc(sPaquete.Substring(0, 1))
                If (iAsc = 10 Or iAsc = 13) Then
                    sPaquete = sPaquete.Substring(1)
                Else
                    Exit While
                End If
            End While
            ' The comparison is exact and case-sensitive. A packet reading "Empty" is not skipped
            ' here and goes on to DividePaquete like any other text.
            If (sPaquete = "EMPTY") Then Continue For
            ' Each prefix test checks the length first, so Substring never reads past the end. A
            ' packet of exactly nine characters equal to "TABLE=QH;" is still skipped.
            If sPaquete.Length >= 9 AndAlso sPaquete.Substring(0, 9) = "TABLE=QH;" Then Continue For 'Omite la tabla de valores QH
            ' "TABLE=MEASURES;" is fifteen characters long. A shorter packet such as
            ' "TABLE=MEASURES" cannot match here and is caught by the general TABLE= test further
            ' down.
            If sPaquete.Length >= 15 AndAlso sPaquete.Substring(0, 15) = "TABLE=MEASURES;" Then Continue For 'Omite la tabla de MEASURES
            If sPaquete.Length >= 15 AndAlso sPaquete.Substring(0, 15) = "TABLE=SECTIONS;" Then Continue For 'Omite la tabla de SECTIONS
            ' Any other packet starting with "TABLE=" is skipped as well, so only key=value
            ' packets reach DividePaquete. Length > 5 keeps Substring(0, 6) in range.
            If sPaquete.Length > 5 AndAlso sPaquete.Substring(0, 6) = "TABLE=" Then Continue For
            If sPaquete.Trim.Length > 0 Then
                ' The key=value pairs of the packet come back in this Hashtable, and every test
                ' below reads it by key name.
                aPaq = DividePaquete(sPaquete)
                If (aPaq.Count = 0) And sPaquete.Length > 0 Then
                End If
                ' LOG is checked before ID, so a packet with both is handled only as a LOG reply.
                If aPaq.ContainsKey("LOG") Then
                    ' Only the exact text "OK" counts. Any other LOG value, such as "ERROR" or
                    ' "ok", sets bEnviado to False and leaves PROP_IDComunicacion as it was.
                    If aPaq.Item("LOG") = "OK" Then
                        bEnviado = True
                        ' A LOG=OK without COMMID, or with a COMMID that is not numeric, still
                        ' counts as accepted. It keeps the previous PROP_IDComunicacion, so later
                        ' requests go out with the old value.
                        If aPaq.ContainsKey("COMMID") Then
                            If IsNumeric(aPaq.Item("COMMID")) Then
                                ' This COMMID is the value every request built in this module
                                ' sends as COMMID.
                                PROP_IDComunicacion = aPaq.Item("COMMID")
                            End If
                        End If
                    Else
                        ' A refused LOG clears the flag, even if an earlier packet in the same
                        ' reply had set it.
                        bEnviado = False
                    End If
                ElseIf aPaq.ContainsKey("ID") Then
                    ' A packet with an ID is taken as accepted before its content is checked, so
                    ' even an ID packet with an unknown VALUE sets the flag.
                    bEnviado = True
                    ' A non-numeric ID leaves cDatosParaGCE unchanged, and the packet has no other
                    ' effect.
                    If IsNumeric(aPaq.Item("ID")) Then
                        If aPaq.ContainsKey("VALUE") Then
                            ' VALUE is compared exactly. Any other value, including lower-case
                            ' "measures", leaves every field of cDatosParaGCE as it was.
                            If aPaq.Item("VALUE") = "MEASURES" Then
                                ' Every reading is converted from the wire decimal format and
                                ' clamped at zero, so negative readings are stored as 0.
                                With cDatosParaGCE
                                    ' There is no Try here. A FECHAHORA that CDate cannot read
                                    ' throws to the caller.
                                    .FechaHora = CDate(aPaq.Item("FECHAHORA"))
                                    ' All eleven MEASURES keys are read without a ContainsKey
                                    ' test, so each MEASURES packet is expected to carry every one
                                    ' of them. Example: a PACTIVA of "-0.2" is stored as 0, while
                                    ' "3.5" is stored as 3.5 once ReemplazaDecimal_ALocal has
                                    ' converted it.
                                    .PotenciaActiva = ReemplazaDecimal_ALocal(aPaq.Item("PACTIVA"))
                                    If .PotenciaActiva < 0 Then .PotenciaActiva = 0
                                    .PotenciaAparente = ReemplazaDecimal_ALocal(aPaq.Item("PAPARENTE"))
                                    If .PotenciaAparente < 0 Then .PotenciaAparente = 0
                                    .PotenciaReactiva = ReemplazaDecimal_ALocal(aPaq.Item("PREACTIVA"))
                                    If .PotenciaReactiva < 0 Then .PotenciaReactiva = 0
                                    .CosenoPHI = ReemplazaDecimal_ALocal(aPaq.Item("PHI"))
                                    ' CosenoPHI is clamped in the same way as the power readings.
                                    ' A negative value is kept as 0, and its sign is not stored
                                    ' anywhere.
                                    If .CosenoPHI < 0 Then .CosenoPHI = 0
                                    .CorrienteFaseA = ReemplazaDecimal_ALocal(aPaq.Item("CFA"))
                                    If .CorrienteFaseA < 0 Then .CorrienteFaseA = 0
                                    .CorrienteFaseB = ReemplazaDecimal_ALocal(aPaq.Item("CFB"))
                                    If .CorrienteFaseB < 0 Then .CorrienteFaseB = 0
                                    .CorrienteFaseC = ReemplazaDecimal_ALocal(aPaq.Item("CFC"))
                                    If .CorrienteFaseC < 0 Then .CorrienteFaseC = 0
                                    .TensionFaseA = ReemplazaDecimal_ALocal(aPaq.Item("TFA"))
                                    If .TensionFaseA < 0 Then .TensionFaseA = 0
                                    .TensionFaseB = ReemplazaDecimal_ALocal(aPaq.Item("TFB"))
                                    If .TensionFaseB < 0 Then .TensionFaseB = 0
                                    .TensionFaseC = ReemplazaDecimal_ALocal(aPaq.Item("TFC"))
                                    If .TensionFaseC < 0 Then .TensionFaseC = 0
                                End With
                            ElseIf aPaq.Item("VALUE") = "PARAMETERS" Then
                                With cDatosParaGCE
                                    ' MEASURES and PARAMETERS packets both write FechaHora, so it
                                    ' ends up holding the time from whichever of the two kinds
                                    ' came last in the reply.
                                    .FechaHora = CDate(aPaq.Item("FECHAHORA"))
                                    ' PCONTRATADA, MONEDA, UDPANT and the fields after them are
                                    ' assigned straight from the Hashtable, so the only conversion
                                    ' is the one VB applies for the property's type. As with
                                    ' MEASURES, none of these keys is tested with ContainsKey
                                    ' first.
                                    .PotenciaContratada = aPaq.Item("PCONTRATADA")
                                    .Moneda = aPaq.Item("MONEDA")
                                    .UnidadEnPantalla = aPaq.Item("UDPANT")
                                    ' COSTE is the only PARAMETERS value passed through
                                    ' ReemplazaDecimal_ALocal, the same converter used for every
                                    ' MEASURES reading.
                                    .CosteKWH = ReemplazaDecimal_ALocal(aPaq.Item("COSTE"))
                                    ' LREACTIVA goes through CDbl first so values with decimals
                                    ' are accepted. CInt then rounds half to even, so 2.5 gives 2
                                    ' and 3.5 gives 4.
                                    .LimiteReactiva = CInt(CDbl(aPaq.Item("LREACTIVA")))
                                    .MargenSeguridad = aPaq.Item("MARGENSEG")
                                    .AvisoMensual = aPaq.Item("AVMENSUAL")
                                    .ModoLineaCarga = aPaq.Item("MLCARGA")
                                    ' C1ON and C1OFF must be at least "HH:mm". Characters 0–1 are
                                    ' the hours and 3–4 the minutes, e.g. "07:30" gives 7:30:00.
                                    ' Shorter text throws.
                                    .Carga1ON = TimeSerial(CInt(aPaq.Item("C1ON").ToString.Substring(0, 2)), CInt(aPaq.Item("C1ON").ToString.Substring(3, 2)), 0)
                                    ' C1OFF uses the same two-digit layout as C1ON. Example:
                                    ' "23:45" gives 23 hours and 45 minutes, so Carga1OFF becomes
                                    ' 23:45:00.
                                    .Carga1OFF = TimeSerial(CInt(aPaq.Item("C1OFF").ToString.Substring(0, 2)), CInt(aPaq.Item("C1OFF").ToString.Substring(3, 2)), 0)
                                    ' These last five values are also read without a presence
                                    ' check and stored as they are sent.
                                    .RelacionAmperios = aPaq.Item("RELAMP")
                                    .RangoNivelesLEDS = aPaq.Item("RANGOLEDS")
                                    .Estado3Leds = aPaq.Item("3LEDS")
                                    .RangoNivelesKW = aPaq.Item("RANGOKW")
                                    .RelacionVoltaje = aPaq.Item("RELVOL")
                                End With
                            End If
                        ElseIf aPaq.ContainsKey("MEASURES") AndAlso aPaq.Item("MEASURES") = MYSQL_Nulo Then
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the request that ADMIN_COMM_GET_PUE sends: ACTION first, then COMMID taken from
    ''' PROP_IDComunicacion, then the customer id. The first call to AnexaAComunicacion starts the
    ''' text from a key and a value. Each later call receives the text built so far and adds one
    ''' more pair to it.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PUE(ByVal IDCliente As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_PUE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString())
        ' The Integer id is handed over without ToString, unlike most builders here. The key is
        ' IDCUST.
        Envio = AnexaAComunicacion(Envio, "IDCUST", IDCliente)
        Return Envio
    End Function

    ''' <summary>
    ''' PorDefecto goes out as the integer given. ADMIN_COMM_GET_PUE reads it back as True for any
    ''' value other than 0.
    ''' </summary>
    Public Function ADMIN_STRING_SET_PUE(ByVal IDCliente As Integer, IDPue As Integer, Nombre As String, ByVal IDAgrupacion_General As Integer, ByVal IDAgrupacion_Subconsumo As Integer, ByVal PorDefecto As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_SET_PUE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString())
        ' SET_IDPUE names the record to save. ADMIN_SET_PUE reads the IDPUE the server sends back
        ' and uses it as the confirmation.
        Envio = AnexaAComunicacion(Envio, "SET_IDPUE", IDPue)
        Envio = AnexaAComunicacion(Envio, "SET_IDCUST", IDCliente)
        Envio = AnexaAComunicacion(Envio, "SET_NAME", Nombre)
        Envio = AnexaAComunicacion(Envio, "SET_GROUP", IDAgrupacion_General)
        Envio = AnexaAComunicacion(Envio, "SET_SUBGROUP", IDAgrupacion_Subconsumo)
        Envio = AnexaAComunicacion(Envio, "SET_BYDEFAULT", PorDefecto)
        Return Envio
    End Function

    ''' <summary>
    ''' Returns the IDPUE in the reply. It returns 0 when there is none or it is not numeric, so 0
    ''' means the save was not confirmed.
    ''' </summary>
    Public Function ADMIN_SET_PUE(ByVal IDCliente As Integer, IDPue As Integer, Nombre As String, ByVal IDAgrupacion_General As Integer, ByVal IDAgrupacion_Subconsumo As Integer, ByVal PorDefecto As Integer) As Integer
        Dim iReturn As Integer = 0
        Dim sEnvio As String = ""
        Dim Resultado As String = ""
        Dim aPaq As Hashtable
        ' The request text comes from ADMIN_STRING_SET_PUE, called with the same six arguments in
        ' the same order, so the two signatures have to change together.
        sEnvio = ADMIN_STRING_SET_PUE(IDCliente, IDPue, Nombre, IDAgrupacion_General, IDAgrupacion_Subconsumo, PorDefecto)
        ' Waits the plain OPC_EsperaComunicacion, not the tenfold wait the table readers use,
        ' because only one key is expected back.
        Resultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        ' A reply without "IDPUE=" is not parsed at all, so an empty or refused reply returns 0
        ' straight away.
        If Resultado.Contains("IDPUE=") Then
            aPaq = DividePaquete(Resultado)
            If aPaq.ContainsKey("IDPUE") AndAlso IsNumeric(aPaq.Item("IDPUE")) Then
                ' IsNumeric has already passed, and assigning the Hashtable value to Integer
                ' converts it. "12" gives 12, and "12.6" would be rounded to 13.
                iReturn = aPaq.Item("IDPUE")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Builds the zone-variables request read by ADMIN_COMM_GET_Zonas_Variables. The zone is sent
    ''' exactly as given, with no trimming or uppercasing, unlike the template and holiday requests
    ''' further down.
    ''' </summary>
    Public Function ADMIN_STRING_GET_ZonasTarifarias_Variables(ByVal IDZona As String) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_ZONES_VARIABLES")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString())
        Envio = AnexaAComunicacion(Envio, "IDZONE", IDZona)
        Return Envio
    End Function

    ''' <summary>
    ''' Builds the request for the rate list of one device. The id goes out as ID, and GET_Tarifas
    ''' later expects the end marker of the reply to repeat it after IDDEV=.
    ''' </summary>
    Public Function ADMIN_STRING_GET_Tarifas(ByVal iIDDispositivo As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_RATE_FOR_DEVICE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString())
        Envio = AnexaAComunicacion(Envio, "ID", iIDDispositivo.ToString())
        Return Envio
    End Function

    ''' <summary>
    ''' Returns Nothing when the reply holds neither "~" nor "ENDTABLE". Otherwise it returns a
    ''' table, which may have no rows.
    ''' </summary>
    Public Function ADMIN_COMM_GET_Zonas_Variables(sIDZona As String) As DataTable
        Dim sEnvio As String
        Dim sRespuesta As String = ""
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim sTrozo As String
        Dim iEndPos As Integer
        ' Only a starting value. It is replaced by the "~" or ENDTABLE position before the slice
        ' is taken, so 13 is never used as a position in this function.
        Dim iTotalChars As Integer = 13
        sEnvio = ADMIN_STRING_GET_ZonasTarifarias_Variables(sIDZona)
        ' Table replies get ten times the normal wait.
        sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion * 10)
        ' Only trailing CR and LF are removed. Ones inside the reply stay part of the data.
        While (sRespuesta.Length > 0)
            ' Only the final character is tested on each pass, so a reply ending in CR LF takes
            ' two passes. A reply ending "x;ENDTABLE" followed by CR LF ends as "x;ENDTABLE".
            Dim ultimoChar = sRespuesta.Substring(sRespuesta.Length - 1, 1)
            If Asc(ultimoChar) = 10 Or Asc(ultimoChar) = 13 Then
                sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
            Else
                Exit While
            End If
        End While
        sTrozo = sRespuesta
        iStartPos = iTotalChars
        ' Records start at the first "~" (Chr 126). If there is none, the start falls on ENDTABLE
        ' itself, start equals end, and the table is returned with no rows.
        iEndPos = sTrozo.IndexOf(Chr(126))
        ' ENDTABLE becomes the start when no "~" appears. That leads to the empty-table case
        ' below, where start and end are equal.
        If iEndPos < 0 Then iEndPos = sTrozo.IndexOf("ENDTABLE")
        ' When neither marker is found, nothing else runs and DTReturn stays Nothing.
        If iEndPos >= 0 Then
            iStartPos = iEndPos
            ' The end is the first ENDTABLE in the reply, searched from the beginning of the text,
            ' not from the "~".
            iEndPos = sTrozo.IndexOf("ENDTABLE")
            ' The table exists from here on, so a caller gets an empty table, not Nothing, when
            ' the reply has ENDTABLE but no records.
            DTReturn = ADMIN_CreaNuevoDT_ZonasVariables()
            If iStartPos <> iEndPos Then
                ' The slice runs from the "~" up to the character just before ENDTABLE. Example:
                ' "~" at 20 and ENDTABLE at 80 give 60 characters, positions 20 to 79.
                Dim sTablaDeDatos As String = sTrozo.Substring(iStartPos, iEndPos - iStartPos)
                Dim sCabecera As String
                Dim sDelimitador As String
                Dim sReemplazo As String
                Dim sCadenaADividir As String
                Dim aCadenasAdividir() As String = {}
                ' Each boundary between records is ";" FinRegistro ";" InicioRegistro ";". It is
                ' replaced by the single character Chr(129) because String.Split with a String
                ' argument here uses only its first character.
                sCabecera = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                sDelimitador = Chr(129)
                ' After this Replace, each boundary between records is a single Chr(129), while
                ' the fields inside each record are still separated by ";".
                sCadenaADividir = sTablaDeDatos.Replace(sCabecera, sDelimitador)
                ' Two characters are dropped from the front, starting with the "~" found at 215.
                ' Three are dropped from the end, just before ENDTABLE. Text shorter than five
                ' characters throws here, outside the Try below.
                sCadenaADividir = sCadenaADividir.Substring(2)
                sCadenaADividir = sCadenaADividir.Substring(0, sCadenaADividir.Length - 3)
                ' Gives one element per record. A slice holding a single record and no boundary
                ' gives one element with that record in it.
                aCadenasAdividir = sCadenaADividir.Split(sDelimitador)
                If aCadenasAdividir.Length > 0 Then
                    Dim sRecordActual As String
                    Dim aCampos() As String
                    Dim drRowAdd As DataRow
                    ' The first record that fails to convert ends the loop silently. Rows added
                    ' before it stay in the table.
                    Try
                        For Each sRecordActual In aCadenasAdividir
                            ' Fields are split on every ";". Text fields are stored as they
                            ' arrive, and "$CHR(59)" is not turned back into ";".
                            aCampos = sRecordActual.Split(";")
                            drRowAdd = DTReturn.NewRow
                            ' Fields are read by position: id;name;description;date;text;number. A
                            ' record with fewer than six fields throws and ends parsing.
                            drRowAdd.Item("IDZonaVariable") = CInt(aCampos(0))
                            drRowAdd.Item("Variable") = aCampos(1)
                            drRowAdd.Item("Variable_Descripcion") = aCampos(2)
                            ' CDate reads the date in the current culture. A value it cannot read
                            ' throws, and the Catch below ends the loop, keeping the rows already
                            ' added.
                            drRowAdd.Item("Variable_AplicableDesde") = CDate(aCampos(3))
                            drRowAdd.Item("Variable_Texto") = aCampos(4)
                            ' The "0" prefix turns an empty field into 0 and restores the zero the
                            ' sender may drop. Examples: "" gives "0", ".5" gives "0.5", and
                            ' "12.5" gives "012.5", which is 12.5.
                            drRowAdd.Item("Variable_Numero") = CDbl(N2Local("0" & aCampos(5)))
                            ' The row is added only after all six assignments succeed, so a record
                            ' that fails leaves no partial row behind.
                            DTReturn.Rows.Add(drRowAdd)
                        Next
                    Catch ex As Exception

                    End Try
                Else

                End If
            End If
            If DTReturn.Rows.Count >= 0 Then
            End If
        End If
        ' The result is Nothing, an empty table, or a table holding every record up to the first
        ' one that failed to convert.
        Return DTReturn
    End Function

    ''' <summary>
    ''' Returns Nothing when the customer id is not positive or the socket is closed. Otherwise it
    ''' returns the five-column table, empty if the reply does not match.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PUE(ByVal iIDCliente As Integer) As DataTable
        Dim DTReturn As DataTable = Nothing
        Dim aPaquetes As Hashtable
        ' And is used, not AndAlso, so tcpCliente.Connected is read even when the id is 0 or
        ' negative. fMainForm.tcpCliente therefore has to exist whenever this runs.
        If (iIDCliente > 0) And fMainForm.tcpCliente.Connected Then
            Dim Envio As String = ""
            Dim Respuesta As String = ""
            Dim sMarcadorInicioTabla As String
            Dim sMarcadorInicioTablaEsperado As String
            Dim sMarcadorFinTabla As String
            Dim iPosMarcadorFinTabla As Integer
            Dim iPosMarcadorInicioTabla As Integer
            Dim iStartPos As Integer
            Dim sTrozo As String
            Dim iEndPos As Integer
            Dim iTotalChars As Integer
            Dim sCampos As String
            Dim sTabla As String
            Dim aCampos() As String
            Dim sCampo As String
            Dim iMinDevices As Integer
            Dim iMaxDevices As Integer
            Dim iLabeLen As Integer
            ' The request carries only COMMID and IDCUST besides the action.
            Envio = ADMIN_STRING_GET_PUE(iIDCliente)
            ' Table replies get ten times OPC_EsperaComunicacion here, as in the other table
            ' readers.
            Respuesta = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion * 10)
            ' Example: a reply ending in "PUE" followed by CR LF ends in "PUE" after two passes. A
            ' CR in the middle of a record stays where it is.
            While (Respuesta.Length > 0)
                Dim ultimoChar = Respuesta.Substring(Respuesta.Length - 1, 1)
                If Asc(ultimoChar) = 10 Or Asc(ultimoChar) = 13 Then
                    Respuesta = Respuesta.Substring(0, Respuesta.Length - 1)
                Else
                    Exit While
                End If
            End While
            ' The table is created as soon as any reply is back, so from here on the function
            ' returns a table, never Nothing.
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDPUE", GetType(Integer))
            DTReturn.Columns.Add("NombrePUE", GetType(String))
            DTReturn.Columns.Add("IDAgrupacion_General", GetType(Integer))
            DTReturn.Columns.Add("IDAgrupacion_Subconsumo", GetType(Integer))
            DTReturn.Columns.Add("PorDefecto", GetType(Boolean))
            ' The field names in the order the records carry them. The same string goes to
            ' DividePaquete with each record, and the names are then read back as keys.
            sCampos = "IDPUE;NAME;GEN;SUB;DEF"
            sTabla = "PUE"
            'Longitud máxima de un registro de datos antes de la cabcera que comprende el Table y los Campos
            'TABLE=ALARMS;CAMPO1;CAMPO2;ENDTABLE=ALARMS
            iMinDevices = "TABLE=".Length + sTabla.Length + ";".Length + sCampos.Length + ";ENDTABLE=".Length + sTabla.Length
            sMarcadorInicioTabla = "TABLE=" & sTabla & ";"
            sMarcadorInicioTablaEsperado = sMarcadorInicioTabla
            sMarcadorFinTabla = ";ENDTABLE=" & sTabla 'Sin el ; al final por si no hubiera campos
            'Análisis de la respuesta y procesamiento del DataTable
            If (Respuesta.Length > iMinDevices) And (Respuesta.Contains(COMM_InicioRegistros_Marcador)) Then
                iPosMarcadorFinTabla = 0
                ' The end marker is searched from the start of the reply. A result of -1 or 0
                ' fails the > 0 test below.
                iPosMarcadorFinTabla = Respuesta.IndexOf(sMarcadorFinTabla)
                ' The reply must begin exactly with "TABLE=PUE;". The Substring is in range
                ' because the length was checked to exceed 45.
                If (Respuesta.Substring(0, sMarcadorInicioTablaEsperado.Length) = sMarcadorInicioTablaEsperado) And (iPosMarcadorFinTabla > 0) Then
                    ' COMM_ObtenerTablaDeRecepcion receives the reply together with both markers,
                    ' and its result is treated as the record text. An empty result adds no rows.
                    Dim sTablaDeDatos As String = COMM_ObtenerTablaDeRecepcion(Respuesta, sMarcadorInicioTablaEsperado, sMarcadorFinTabla)
                    If (sTablaDeDatos.Length > 0) Then
                        ' Strings.Split splits on the whole MYSQL_FinRegistro. Empty pieces, such
                        ' as the one after the last terminator, are skipped below.
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTablaDeDatos, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim iPosCampo As Integer = 0
                            Dim sCampoid As String = ""
                            Dim idPue As Integer = 0
                            Dim sNombre As String = ""
                            Dim iGen As Integer = 0
                            Dim iSub As Integer = 0
                            Dim iDef As Integer = 0
                            Dim aRegistroActual As String
                            Dim aDatosPaquete As Hashtable
                            ' Records are walked by index, and an empty piece, such as the one
                            ' after the last terminator, is passed over.
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    ' The keys read below are the names listed in sCampos.
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    'Inicializa las variables
                                    idPue = HT_ObtenerValor(aDatosPaquete, "IDPUE", GetType(Integer))
                                    sNombre = HT_ObtenerValor(aDatosPaquete, "NAME", GetType(String))
                                    iGen = HT_ObtenerValor(aDatosPaquete, "GEN", GetType(Integer))
                                    iSub = HT_ObtenerValor(aDatosPaquete, "SUB", GetType(Integer))
                                    iDef = HT_ObtenerValor(aDatosPaquete, "DEF", GetType(Integer))
                                    'Incluirlas en el DataRow
                                    drRowAdd.Item("IDPUE") = idPue
                                    drRowAdd.Item("NombrePUE") = sNombre
                                    drRowAdd.Item("IDAgrupacion_General") = iGen
                                    drRowAdd.Item("IDAgrupacion_Subconsumo") = iSub
                                    ' DEF is sent as an integer, and any value other than 0 reads
                                    ' as True.
                                    drRowAdd.Item("PorDefecto") = Convert.ToBoolean(iDef)
                                    'Almacenárla en el DataTable
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Builds the groups request for one customer. Here COMMID follows the id, and the text ends
    ''' with Environment.NewLine, which the action and device requests do not add.
    ''' </summary>
    Public Function ADMIN_STRING_GET_Groups(ByVal iIDCliente As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_GROUPS")
        Envio = AnexaAComunicacion(Envio, "GET_IDCUST", iIDCliente.ToString)
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        ' The line break is part of the request text itself and is sent together with the pairs.
        Envio &= Environment.NewLine
        Return Envio
    End Function
    ''' <summary>
    ''' Builds the single-group request that ADMIN_COMM_GET_DatosAgrupacion sends. It has the same
    ''' layout as the groups request: id key, then COMMID, then a line break.
    ''' </summary>
    Public Function ADMIN_STRING_GET_Group(ByVal iIDGrupo As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_GROUP")
        Envio = AnexaAComunicacion(Envio, "GET_IDGROUP", iIDGrupo.ToString)
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio &= Environment.NewLine
        Return Envio
    End Function

    ''' <summary>
    ''' Returns Nothing when the id is not positive, the socket is closed, or the reply has neither
    ''' "~" nor ENDTABLE.
    ''' </summary>
    Public Function ADMIN_COMM_GET_Groups(ByVal iIDCliente As Integer) As DataTable
        Dim sEnvio As String
        Dim sRespuesta As String = ""
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim sTrozo As String
        Dim iEndPos As Integer
        Dim iTotalChars As Integer = 13
        ' Same guard as the PUE reader. A non-positive id or a closed socket returns Nothing
        ' without sending a request.
        If (iIDCliente > 0) And fMainForm.tcpCliente.Connected Then
            sEnvio = ""
            sRespuesta = ""
            sEnvio = ADMIN_STRING_GET_Groups(iIDCliente)
            ' Tenfold wait, as for the other table replies in this module.
            sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion * 10)
            ' Example: a reply ending "ENDTABLE" followed by LF loses the LF in one pass. Line
            ' breaks earlier in the reply stay in the record text.
            While (sRespuesta.Length > 0)
                Dim ultimoChar = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(ultimoChar) = 10 Or Asc(ultimoChar) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While
            sTrozo = sRespuesta
            iStartPos = iTotalChars
            ' The first "~" marks where the records begin. The header and field names in front of
            ' it are not read by this function.
            iEndPos = sTrozo.IndexOf(Chr(126))
            If iEndPos < 0 Then iEndPos = sTrozo.IndexOf("ENDTABLE")
            If iEndPos >= 0 Then
                iStartPos = iEndPos
                iEndPos = sTrozo.IndexOf("ENDTABLE")
                ' The columns are added later, either inside the Try before the first row or in
                ' the no-records branch, so both paths end with the same three columns.
                DTReturn = New DataTable
                If iStartPos <> iEndPos Then
                    ' Example: "~" at 50 and ENDTABLE at 170 give a 120-character slice covering
                    ' positions 50 to 169.
                    Dim sTablaDeDatos As String = sTrozo.Substring(iStartPos, iEndPos - iStartPos)
                    Dim sCabecera As String
                    Dim sDelimitador As String
                    Dim sReemplazo As String
                    Dim sCadenaADividir As String
                    Dim aCadenasAdividir() As String = {}
                    ' This is the text that sits between two records. After the Replace, a record,
                    ' the boundary and the next record become the two records joined by one
                    ' Chr(129).
                    sCabecera = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                    sDelimitador = Chr(129)
                    sCadenaADividir = sTablaDeDatos.Replace(sCabecera, sDelimitador)
                    ' The same cut as in the zone-variables reader: two characters off the front
                    ' and three off the end.
                    sCadenaADividir = sCadenaADividir.Substring(2)
                    sCadenaADividir = sCadenaADividir.Substring(0, sCadenaADividir.Length - 3)
                    aCadenasAdividir = sCadenaADividir.Split(sDelimitador)
                    If aCadenasAdividir.Length > 0 Then
                        Dim sRecordActual As String
                        Dim aCampos() As String
                        Dim drRowAdd As DataRow
                        Try
                            ' The columns go in inside the Try, before the first NewRow, so every
                            ' row is created with all three.
                            DTReturn.Columns.Add("IDAgrupacion", Type.GetType("System.Int32"))
                            DTReturn.Columns.Add("Agrupacion", Type.GetType("System.String"))
                            DTReturn.Columns.Add("Observaciones", Type.GetType("System.String"))
                            For Each sRecordActual In aCadenasAdividir
                                ' Fields are split on ";". A record with fewer than three fields
                                ' throws at the missing index, and the loop ends with the rows
                                ' read so far.
                                aCampos = sRecordActual.Split(";")
                                drRowAdd = DTReturn.NewRow
                                ' Values are assigned as text, and the DataTable converts
                                ' IDAgrupacion to Int32. A non-numeric id throws and ends the loop
                                ' with the rows read so far.
                                drRowAdd.Item("IDAgrupacion") = aCampos(0)
                                drRowAdd.Item("Agrupacion") = aCampos(1)
                                drRowAdd.Item("Observaciones") = aCampos(2)
                                DTReturn.Rows.Add(drRowAdd)
                            Next
                        Catch ex As Exception

                        End Try
                    Else

                    End If
                ElseIf iStartPos = iEndPos Then
                    ' When "~" is missing, the start lands on ENDTABLE itself, and this branch
                    ' gives the caller an empty table with the same three columns.
                    DTReturn.Columns.Add("IDAgrupacion", Type.GetType("System.Int32"))
                    DTReturn.Columns.Add("Agrupacion", Type.GetType("System.String"))
                    DTReturn.Columns.Add("Observaciones", Type.GetType("System.String"))
                End If
                If DTReturn.Rows.Count >= 0 Then
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Asks COMM_GET_PideTABLA for RATESBYCUST with the customer id and the template flag. Whatever
    ''' it returns, including Nothing, is passed on unchanged.
    ''' </summary>
    Public Function ADMIN_COMM_GET_TarifasPorCliente(iIDCliente As Integer, bVerPlantillas As Boolean) As DataTable
        Dim ReturnDT As DataTable = Nothing
        Dim htParametros As New Hashtable
        ' The id is sent as text under ID, the key that every COMM_GET_PideTABLA caller in this
        ' module uses.
        htParametros.Add("ID", iIDCliente.ToString())
        ' INCLUDETEMPLATES is sent as "1" or "0".
        htParametros.Add("INCLUDETEMPLATES", IIf(bVerPlantillas, "1", "0"))
        ReturnDT = COMM_GET_PideTABLA("RATESBYCUST", htParametros)
        Return ReturnDT
    End Function
    ''' <summary>
    ''' Asks for the RATESBYRATESGROUP table of one rating group, with the group id under ID. The
    ''' result is returned exactly as COMM_GET_PideTABLA gives it.
    ''' </summary>
    Public Function ADMIN_COMM_GET_TarifasPorGrupoTarificacion(iIDGrupoTarificacion As Integer) As DataTable
        Dim ReturnDT As DataTable = Nothing
        Dim htParametros As New Hashtable
        htParametros.Add("ID", iIDGrupoTarificacion.ToString())
        ReturnDT = COMM_GET_PideTABLA("RATESBYRATESGROUP", htParametros)
        Return ReturnDT
    End Function

    ''' <summary>
    ''' Asks for the RATESGROUPSBYCUST table of one customer. There is no guard on the id or the
    ''' connection here, so any value is sent.
    ''' </summary>
    Public Function ADMIN_COMM_GET_GruposTarificacion_PorCliente(iIDCliente As Integer) As DataTable
        Dim ReturnDT As DataTable = Nothing
        Dim htParametros As New Hashtable
        htParametros.Add("ID", iIDCliente.ToString())
        ReturnDT = COMM_GET_PideTABLA("RATESGROUPSBYCUST", htParametros)
        Return ReturnDT
    End Function

    ''' <summary>
    ''' The DATE column is replaced by a DateTime column of the same name. The new column is added
    ''' last, so DATE moves to the end of the column list. Values that are not dates are left
    ''' DBNull.
    ''' </summary>
    Public Function ADMIN_COMM_GET_GruposTarificacion_PorDispositivo(iIDDispositivo As Integer) As DataTable
        Dim ReturnDT As DataTable = Nothing
        Dim htParametros As New Hashtable
        htParametros.Add("ID", iIDDispositivo.ToString())
        ' The result is used right away, so a Nothing from COMM_GET_PideTABLA throws at the column
        ' add below.
        ReturnDT = COMM_GET_PideTABLA("RATESGROUPSBYDEVICE", htParametros)
        ' A typed DateTime column that receives DATE, converted row by row, whatever type DATE
        ' arrived in.
        Dim dcDate2 As New DataColumn("Date2", Type.GetType("System.DateTime"))

        ReturnDT.Columns.Add(dcDate2)
        For Each iRowTarifa As DataRow In ReturnDT.Rows
            ' Rows whose DATE fails IsDate keep DBNull in Date2, so they end up with DBNull under
            ' the renamed DATE column.
            If IsDate(iRowTarifa.Item("DATE")) Then iRowTarifa.Item("Date2") = CDate(iRowTarifa.Item("DATE"))
        Next
        ' The old column must be removed before the rename, or the two names would clash.
        ReturnDT.Columns.Remove("DATE")
        ' Renaming keeps the same DataColumn object, so the values copied above stay in place
        ' under the new name.
        ReturnDT.Columns("Date2").ColumnName = "DATE"
        Return ReturnDT
    End Function

    ''' <summary>
    ''' Puts the rates and devices tables in one DataSet, linked by IDDEV.
    ''' </summary>
    Public Function COMM_GET_ReporteTarifas_PorCliente(iIDCliente As Integer) As DataSet
        Dim ReturnDT As DataSet = Nothing
        Dim DTTarifas As DataTable
        Dim DTDispositivos As DataTable
        Dim htParametros As New Hashtable
        ' A single parameter Hashtable serves both requests, so rates and devices are asked for
        ' with the same ID.
        htParametros.Add("ID", iIDCliente.ToString())
        DTTarifas = Nothing
        DTTarifas = COMM_GET_PideTABLA("RPT_RATESBYCUST_RATES", htParametros)
        ' The names set here are the ones the relation below looks up through Tables(...), so the
        ' two must match.
        DTTarifas.TableName = "TARIFAS"
        DTDispositivos = Nothing
        ' The devices table is requested after the rates. A Nothing result throws when its
        ' TableName is set.
        DTDispositivos = COMM_GET_PideTABLA("RPT_RATESBYCUST_DEVICES", htParametros)
        DTDispositivos.TableName = "DISPOSITIVOS"
        ReturnDT = New DataSet("Reporte_TarifasPorCliente")
        ' Rates are added first and devices second. The relation finds both by name, so this order
        ' does not affect it.
        ReturnDT.Tables.Add(DTTarifas)
        ReturnDT.Tables.Add(DTDispositivos)
        Try
            ' The relation puts a unique constraint on DISPOSITIVOS.IDDEV and a foreign key on
            ' TARIFAS.IDDEV. Duplicate device ids, or rates whose IDDEV has no device row, make it
            ' throw, and the DataSet is then returned without the relation.
            ReturnDT.Relations.Add("DispositivosPorTarifa", ReturnDT.Tables("DISPOSITIVOS").Columns("IDDEV"), ReturnDT.Tables("TARIFAS").Columns("IDDEV"))
        Catch ex As Exception

        End Try
        Return ReturnDT
    End Function
    '''''''''''''''''''''''
    ' DEVICES INFORMATION
    '''''''''''''''''''''''
    Public Function ADMIN_STRING_GET_Devices(ByVal iIDGroup As Integer) As String
        ' Builds the devices request for one group. COMMID goes last, as in the group requests,
        ' but no line break is appended.
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_DEVICES")
        Envio = AnexaAComunicacion(Envio, "GET_IDGROUP", iIDGroup.ToString)
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Return Envio
    End Function

    ''' <summary>
    ''' All CR and LF are removed anywhere in the reply, not only at the end, so line breaks inside
    ''' field text are lost too.
    ''' </summary>
    Public Function ADMIN_COMM_GET_Dispositivos(ByVal iIDGroup As Integer) As DataTable
        Dim sEnvio As String
        Dim sRespuesta As String = ""
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim sTrozo As String
        Dim iEndPos As Integer
        ' Only a starting value. The "~" or ENDTABLE position replaces it before any slice is
        ' taken.
        Dim iTotalChars As Integer = 14
        ' A non-positive group id or a closed socket returns Nothing without sending.
        If (iIDGroup > 0) And fMainForm.tcpCliente.Connected Then
            sEnvio = ""
            sRespuesta = ""
            sEnvio = ADMIN_STRING_GET_Devices(iIDGroup)
            sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion * 10)
            sRespuesta = sRespuesta.Replace(Chr(10), "")
            sRespuesta = sRespuesta.Replace(Chr(13), "")
            sTrozo = sRespuesta
            iStartPos = iTotalChars
            ' Positions found from here on refer to the reply with every CR and LF removed.
            ' Example: "~" at 35 and ENDTABLE at 120 give an 85-character slice.
            iEndPos = sTrozo.IndexOf(Chr(126))
            If iEndPos < 0 Then iEndPos = sTrozo.IndexOf("ENDTABLE")
            If iEndPos >= 0 Then
                iStartPos = iEndPos
                iEndPos = sTrozo.IndexOf("ENDTABLE")
                DTReturn = New DataTable
                If iStartPos <> iEndPos Then
                    Dim sTablaDeDatos As String = sTrozo.Substring(iStartPos, iEndPos - iStartPos)
                    Dim sCabecera As String
                    Dim sDelimitador As String
                    Dim sReemplazo As String
                    Dim sCadenaADividir As String
                    Dim aCadenasAdividir() As String = {}
                    sCabecera = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                    sDelimitador = Chr(129)
                    sCadenaADividir = sTablaDeDatos.Replace(sCabecera, sDelimitador)
                    sCadenaADividir = sCadenaADividir.Substring(2)
                    sCadenaADividir = sCadenaADividir.Substring(0, sCadenaADividir.Length - 3)
                    ' One element per device record, once the boundaries have become Chr(129).
                    aCadenasAdividir = sCadenaADividir.Split(sDelimitador)
                    If aCadenasAdividir.Length > 0 Then
                        Dim sRecordActual As String
                        Dim aCampos() As String
                        Dim drRowAdd As DataRow
                        Try
                            ' The columns are added before the first row is created, inside the
                            ' Try.
                            DTReturn.Columns.Add("IDDispositivo", Type.GetType("System.Int32"))
                            DTReturn.Columns.Add("Descripcion", Type.GetType("System.String"))
                            DTReturn.Columns.Add("Zona", Type.GetType("System.String"))
                            For Each sRecordActual In aCadenasAdividir
                                aCampos = sRecordActual.Split(";")
                                drRowAdd = DTReturn.NewRow
                                ' IDDispositivo is Int32, so the DataTable converts the text. An
                                ' id that does not convert throws, and the loop stops with the
                                ' rows added so far.
                                drRowAdd.Item("IDDispositivo") = aCampos(0)
                                drRowAdd.Item("Descripcion") = aCampos(1)
                                ' Only the first three fields are read. Any further ";"-separated
                                ' fields in a record are ignored.
                                drRowAdd.Item("Zona") = aCampos(2)
                                DTReturn.Rows.Add(drRowAdd)
                            Next
                        Catch ex As Exception

                        End Try
                    Else

                    End If
                ElseIf iStartPos = iEndPos Then
                    ' With no records, the caller still gets the three columns and no rows.
                    DTReturn.Columns.Add("IDDispositivo", Type.GetType("System.Int32"))
                    DTReturn.Columns.Add("Descripcion", Type.GetType("System.String"))
                    DTReturn.Columns.Add("Zona", Type.GetType("System.String"))
                End If
                If DTReturn.Rows.Count >= 0 Then
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Returns Nothing when the id is not positive, the socket is closed, or the reply has neither
    ''' "~" nor ENDTABLE.
    ''' </summary>
    Public Function ADMIN_COMM_GET_DatosAgrupacion(iIDAgrupacion As Integer) As DataTable
        Dim sEnvio As String
        Dim sRespuesta As String = ""
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim iEndPos As Integer
        ' Here the value is used: the field-name list is read from position 13, so the reply has
        ' to put its field names there.
        Dim iTotalChars As Integer = 13

        ' Both conditions are evaluated, and the request is sent only for a positive id on an open
        ' socket.
        If iIDAgrupacion > 0 And fMainForm.tcpCliente.Connected Then
            sEnvio = ""
            sRespuesta = ""
            ' Uses the single-group request, keyed by GET_IDGROUP.
            sEnvio = ADMIN_STRING_GET_Group(iIDAgrupacion)
            ' Tenfold wait, as in the other table readers.
            sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion * 10)

            While (sRespuesta.Length > 0)
                Dim ultimoChar = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(ultimoChar) = 10 Or Asc(ultimoChar) = 13 Then
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    Exit While
                End If
            End While

            Dim sTrozo As String = sRespuesta
            iStartPos = iTotalChars
            iEndPos = sTrozo.IndexOf(Chr(126))

            If iEndPos < 0 Then iEndPos = sTrozo.IndexOf("ENDTABLE")
            If iEndPos >= 0 Then
                ' The field-name list is read from position 13 up to two characters before "~",
                ' and DividePaquete uses it as keys. Example: "~" at 40 gives characters 13 to 38.
                ' A "~" before position 14 throws here.
                Dim sTabla As String = sTrozo.Substring(iStartPos, iEndPos - (iStartPos + 1))
                iStartPos = iEndPos
                iEndPos = sTrozo.IndexOf("ENDTABLE")
                ' The table has two columns. The group id is not copied into it.
                DTReturn = New DataTable
                DTReturn.Columns.Add("Agrupacion", Type.GetType("System.String"))
                DTReturn.Columns.Add("Observaciones", Type.GetType("System.String"))
                ' When "~" was absent, start equals end, and the table comes back with its two
                ' columns and no row.
                If iStartPos <> iEndPos Then
                    Dim sTablaDeDatos As String = sTrozo.Substring(iStartPos, iEndPos - iStartPos)
                    Dim sCabecera As String
                    Dim sDelimitador As String
                    Dim sReemplazo As String
                    Dim sCadenaADividir As String
                    Dim aCadenasAdividir() As String = {}
                    sCabecera = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                    sDelimitador = Chr(129)
                    sCadenaADividir = sTablaDeDatos.Replace(sCabecera, sDelimitador)
                    sCadenaADividir = sCadenaADividir.Substring(2)
                    sCadenaADividir = sCadenaADividir.Substring(0, sCadenaADividir.Length - 3)
                    aCadenasAdividir = sCadenaADividir.Split(sDelimitador)
                    If aCadenasAdividir.Length > 0 Then
                        Dim sRecordActual As String
                        Dim aCampos() As String
                        Dim drRowAdd As DataRow
                        Dim aDatosPaquete As Hashtable
                        Try
                            For Each sRecordActual In aCadenasAdividir
                                ' Each record is matched against the field names read from the
                                ' header, so the keys follow whatever list the server sent, not a
                                ' fixed list.
                                aDatosPaquete = DividePaquete(sRecordActual, sTabla)

                                drRowAdd = DTReturn.NewRow
                                ' Hashtable.Item returns Nothing for a missing key, and IIf
                                ' evaluates both branches, so the ContainsKey test is what yields
                                ' "" in that case.
                                drRowAdd.Item("Agrupacion") = IIf(aDatosPaquete.ContainsKey("AGRUPACION"), aDatosPaquete.Item("AGRUPACION"), "")
                                drRowAdd.Item("Observaciones") = IIf(aDatosPaquete.ContainsKey("OBSERVACIONES"), aDatosPaquete.Item("OBSERVACIONES"), "")
                                DTReturn.Rows.Add(drRowAdd)
                                ' Only the first record is read. The table holds at most one row.
                                Exit For
                            Next
                        Catch ex As Exception

                        End Try
                    End If

                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Writes a DataTable as one line: "TABLE=&lt;name&gt;", the field names, one block per row
    ''' starting with ";" and InicioRegistro and closed by FinRegistro, then
    ''' ";ENDTABLE=&lt;name&gt;" and a newline. aFieldValues must hold a clsADMIN_CampoTabla for
    ''' each entry of aFieldNames, in the same order, because both are walked by position. A DBNull
    ''' cell is sent as MYSQL_Nulo.
    ''' </summary>
    Public Function ADMIN_GET_AnexaTabla(ByRef DT As DataTable, sTable As String, aFieldNames() As String, aFieldValues() As Object) As String
        ' The entry for the current field. Its Nombre is the DataTable column to read, and its
        ' NumeroDoble flag forces number formatting.
        Dim objGet As clsADMIN_CampoTabla
        Dim sFieldName As String
        Dim sResponse As String = ""
        Dim sValue As String = ""
        Dim sTemp As String = ""
        Dim iTotalFields As Integer = 0
        Dim iTotalValues As Integer = 0
        Dim FechaHoraAnterior As DateTime
        Dim MaxPActivaFechaHoraAnterior As DateTime
        Dim bOnlyChanges As Boolean
        Dim sCampo As String = ""
        Dim sTextoDeCampo As String = ""
        ' The header starts from TABLE and the table name, and each field name is then added with
        ' an empty value. Example: fields ID and NAME give the table pair followed by ID and NAME.
        sTemp = AnexaAComunicacion("TABLE", sTable)
        For Each sFieldName In aFieldNames
            sTemp = AnexaAComunicacion(sTemp, sFieldName, "")
            iTotalFields += 1
        Next
        sResponse &= sTemp
        ' CDate(Nothing) gives the default Date, 1 January of year 1. Year = 1 is then used below
        ' as the "nothing seen yet" state.
        FechaHoraAnterior = CDate(Nothing)
        MaxPActivaFechaHoraAnterior = CDate(Nothing)
        ' Rows are written in DataTable order. The DAYQH branch depends on that order, since each
        ' FECHAHORA is compared with the one written before it.
        For Each rRowData As DataRow In DT.Rows
            iTotalValues = 0
            ' Every record begins with ";" plus MYSQL_InicioRegistro, which is the marker the
            ' readers look for before the records.
            sTemp = ";" & AnexaAComunicacion(MYSQL_InicioRegistro, "")
            ' Field order follows aFieldNames, and aFieldValues is read at the same position, so
            ' both arrays must line up entry for entry.
            For Each sFieldName In aFieldNames
                ' iTotalValues starts at 0 for each row and advances once per field, which keeps
                ' the two arrays in step.
                objGet = aFieldValues(iTotalValues)
                ' DBNull is checked before any per-table handling, so a null FECHAHORA neither
                ' updates FechaHoraAnterior nor breaks the quarter-hour sequence.
                If IsDBNull(rRowData.Item(objGet.Nombre)) Then
                    sValue = MYSQL_Nulo
                Else
                    ' Uppercased so the Select Case labels match the column name whatever its case
                    ' in the DataTable.
                    Dim sRealFieldNameOfDT As String = objGet.Nombre.ToUpper
                    Dim dMilisegundosPorMinutoActivo As Double 'Para establecer el tiempo que permanece un minuto en estado activo
                    Dim FechaHoraActual As DateTime
                    ' A fixed starting value, replaced whenever FECHAHORA or RANGO_DESDE is read
                    ' in this row.
                    FechaHoraActual = CDate("2000-01-01 00:00:00")
                    Dim iValTemp As Integer
                    iValTemp = 0
                    ' For DAYQH tables, FECHAHORA is written out in full only when it does not
                    ' follow the previous row by exactly 15 minutes. A row that continues the
                    ' quarter-hour sequence sends an empty value. Example: 10:00 then 10:15 sends
                    ' "…10:00" and then "". 10:00 then 10:30 sends both in full.
                    If DT.TableName = "DAYQH" Then
                        Select Case sRealFieldNameOfDT
                            Case "FECHAHORA"
                                If rRowData.Item(objGet.Nombre).GetType Is GetType(Byte()) Then
                                    ' When FECHAHORA arrives as Byte(), the bytes are read from
                                    ' column 1 of the row, not by the column name. FECHAHORA has
                                    ' to sit in that column for the two branches to agree.
                                    FechaHoraActual = CDate(Encoding.ASCII.GetString(CType(rRowData(1), Byte())))
                                Else
                                    ' Any other value type is read through its text form, so that
                                    ' text must be a date CDate accepts in the current culture.
                                    FechaHoraActual = CDate(rRowData.Item(objGet.Nombre).ToString)
                                End If
                                ' The "first row" test reads MaxPActivaFechaHoraAnterior, which is
                                ' set only by the MAX_PACTIVA_FECHAHORA column. Until a row has
                                ' filled that column, every FECHAHORA is sent in full and
                                ' FechaHoraAnterior is not compared.
                                If MaxPActivaFechaHoraAnterior.Year = 1 Then
                                    FechaHoraAnterior = FechaHoraActual
                                    ' In a custom format, "/" is replaced by the culture's date
                                    ' separator, so the invariant culture keeps "/" in any culture.
                                    sValue = FechaHoraAnterior.ToString("yyyy/MM/dd HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    ' The quarter-hour step by which a continuous sequence
                                    ' advances.
                                    Dim tsTimeSpan As New TimeSpan(0, 15, 0)
                                    Dim dAuxDate As Date = FechaHoraAnterior + tsTimeSpan
                                    ' Example: a previous 10:15 and a current 10:30 match 10:15
                                    ' plus 15 minutes, so an empty value is sent. A current 11:00
                                    ' does not match and is sent in full.
                                    If FechaHoraActual <> dAuxDate Then
                                        FechaHoraAnterior = FechaHoraActual
                                        sValue = FechaHoraAnterior.ToString("yyyy/MM/dd HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                                    Else
                                        sValue = "" 'IDs que hayan dado el salto por no haber tenido en cuenta el DayLightSavingTime
                                    End If
                                    ' FechaHoraAnterior moves to this row's time whether or not
                                    ' the time was sent, so the next row is compared with this
                                    ' one.
                                    FechaHoraAnterior = FechaHoraActual
                                    Exit Select
                                End If
                            Case "MAX_PACTIVA_FECHAHORA"
                                ' This column sets MaxPActivaFechaHoraAnterior. Once it holds a
                                ' year other than 1, the FECHAHORA case stops sending every time
                                ' in full and starts comparing rows.
                                MaxPActivaFechaHoraAnterior = CDate(rRowData.Item(objGet.Nombre))
                                ' "mss" gives the minutes without a leading zero followed by
                                ' two-digit seconds. Hour and date are dropped. Examples: 10:07:05
                                ' gives "705", and 10:00:30 gives "030".
                                sValue = MaxPActivaFechaHoraAnterior.ToString("mss")
                            Case "ENERGIA", "COSTE", "MAX_PACTIVA"
                                ' "0.###" keeps at most three decimals and no trailing zeros, with
                                ' the culture's decimal separator. Examples: 12.34567 gives
                                ' "12,346" in a comma culture, and 5.0 gives "5".
                                sValue = Format(CDbl(rRowData.Item(objGet.Nombre)), "0.###").ToString
                            Case Else
                                ' Other DAYQH columns go out as their value, with no ";" escaping.
                                sValue = rRowData.Item(objGet.Nombre)
                                Exit Select
                        End Select
                    ElseIf (DT.TableName = "RATES") Then
                        Select Case sRealFieldNameOfDT
                            Case "RANGO_DESDE"
                                ' A RANGO_DESDE that is not a date goes out empty, not as
                                ' MYSQL_Nulo.
                                If IsDate(rRowData.Item(objGet.Nombre)) Then
                                    FechaHoraActual = CDate(rRowData.Item(objGet.Nombre))
                                    ' Only year, month and day are sent. A value carrying 14:30
                                    ' goes out without its time.
                                    sValue = FechaHoraActual.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)
                                Else
                                    sValue = ""
                                End If
                            ' Day and holiday flags are sent only as 0 or 1. A VB Boolean True
                            ' converts to -1, which is why negatives become 1. Example: a Boolean
                            ' column with True passes IsNumeric, CInt gives -1, and 1 is sent.
                            ' Values greater than 1 also become 1, and non-numeric values become
                            ' 0.
                            Case "L", "M", "X", "J", "V", "S", "D", "APLICARENFESTIVOS"
                                iValTemp = 0
                                If IsNumeric(rRowData.Item(objGet.Nombre)) Then
                                    ' Assigning to Integer rounds, so 0.6 gives 1 and 0.4 gives 0
                                    ' before the clamp.
                                    iValTemp = rRowData.Item(objGet.Nombre)
                                    If (iValTemp < 0) Then
                                        iValTemp = 1
                                    ElseIf iValTemp > 1 Then
                                        iValTemp = 1
                                    End If
                                End If
                                sValue = iValTemp.ToString
                            Case Else
                                ' Other RATES columns go out through ToString, with no ";"
                                ' escaping.
                                sValue = rRowData.Item(objGet.Nombre).ToString
                        End Select
                    Else
                        ' Outside DAYQH and RATES, dates go out as "yyyy/MM/dd HH:mm:ss" and plain
                        ' text has ";" escaped as "$CHR(59)", since ";" separates fields on the
                        ' wire. The table readers in this module turn "$CHR(59)" back into ";".
                        ' Numbers are not escaped.
                        If TypeName(rRowData.Item(objGet.Nombre)) = "Date" Then
                            ' Example: a value at 14:05:09 goes out with its seconds, in the
                            ' invariant "yyyy/MM/dd 14:05:09" form.
                            sValue = CDate(rRowData.Item(objGet.Nombre)).ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                        ElseIf (TypeName(rRowData.Item(objGet.Nombre)) = "Double") Or (TypeName(rRowData.Item(objGet.Nombre)) = "Single") Then
                            ' Double and Single are first written with the current culture's
                            ' ToString. The numeric block below then reformats them.
                            sValue = CDbl(rRowData.Item(objGet.Nombre)).ToString
                        Else
                            sValue = rRowData.Item(objGet.Nombre).ToString
                            sValue = sValue.Replace(";", "$CHR(59)")
                        End If
                    End If
                End If
                ' A value is formatted as a number when the field is flagged NumeroDoble or the
                ' cell holds a Double or Single, and the text is numeric. Up to three decimals are
                ' kept, or ten for PRICE in tables whose name contains PERIODSBYRANGE. The leading
                ' zero is then dropped and the separator becomes a point. Examples: 0.1234 goes
                ' out as ".123", and a price of 0.0123456789 goes out as ".0123456789".
                If (objGet.NumeroDoble Or ((TypeName(rRowData.Item(objGet.Nombre)) = "Double") Or (TypeName(rRowData.Item(objGet.Nombre)) = "Single"))) AndAlso sValue.Trim <> "" Then
                    Try
                        If IsNumeric(sValue) Then
                            ' And is used, not AndAlso, so both tests run. The field name checked
                            ' is the one from aFieldNames, not the DataTable column name.
                            If DT.TableName.Contains("PERIODSBYRANGE") And sFieldName = "PRICE" Then
                                ' Up to ten decimals for PRICE, so small prices keep their digits.
                                ' Example: 0.0123456789 stays whole, where "0.###" would give
                                ' 0.012.
                                sValue = Format(CDbl(sValue), "0.##########")
                            Else
                                ' Up to three decimals and no trailing zeros. Example: 2.5000
                                ' gives "2.5", and 1.23456 gives "1.235".
                                sValue = Format(CDbl(sValue), "0.###")
                            End If
                            ' The Length > 1 check keeps Substring(0, 2) in range for
                            ' one-character values such as "5". Only a leading "0," or "0." is
                            ' cut, so "-0.5" keeps its zero.
                            If (sValue.Length > 1) AndAlso ((sValue.Substring(0, 2) = "0,") Or (sValue.Substring(0, 2) = "0.")) Then
                                sValue = sValue.Substring(1)
                            End If
                            ' The readers put the dropped zero back by prefixing "0", for example
                            ' "0" & ".5" gives "0.5" (1680, 1786, 1921).
                            sValue = N2USA(sValue) 'Los valores numéricos decimales se envían siempre separados por punto
                        End If
                    Catch ex As Exception
                        ' The failure is logged, and the value keeps the text it had reached
                        ' before the failing step.
                        DBG_Excepcion(True, "mdlComunicaciones", "GET_AnexaTabla", "Convirtiendo número a americano", "", ex.Message)
                    End Try
                End If
                ' Each value is appended with an empty second part, the same call the header used
                ' for the field names.
                sTemp = AnexaAComunicacion(sTemp, sValue, "")
                iTotalValues += 1
            Next
            If sTemp <> "" Then
                ' Each record is closed with MYSQL_FinRegistro, the terminator the readers split
                ' records on.
                sTemp = AnexaAComunicacion(sTemp, MYSQL_FinRegistro, "")
                sResponse &= sTemp
            End If
        Next
        ' The closing marker starts with ";", which keeps it apart from the last record's
        ' terminator.
        sTemp = ";" & AnexaAComunicacion("ENDTABLE", sTable)
        ' A trailing CR LF ends the whole table text.
        sResponse = sResponse & sTemp & Environment.NewLine
        Return sResponse
    End Function

    ''' <summary>
    ''' Removes a midnight time from anywhere in the text, e.g. "2020/01/05 00:00:00" gives
    ''' "2020/01/05". The leading space is part of the pattern, so other times such as " 10:00:00"
    ''' are left alone.
    ''' </summary>
    Public Function RETURN_QuitaHoras(ByVal sReturn As String) As String
        Dim sAux As String
        Dim sInit As String = ""
        ' The unpadded form " 0:00:00" is removed first and the padded " 00:00:00" second. Each
        ' form matches only together with its leading space.
        sAux = " 0:00:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        ' The padded form. A time such as " 00:00:01" does not match and is left whole.
        sAux = " 00:00:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        Return sReturn
    End Function

    ''' <summary>
    ''' Shortens quarter-hour times to hours and minutes, e.g. "10:15:00" gives "10:15". The second
    ''' Replace of each pair catches a match that overlapped one already replaced, e.g. ":00:00:00"
    ''' gives ":00:00" and then ":00".
    ''' </summary>
    Public Function RETURN_QuitaSegundosQH(ByVal sReturn As String) As String
        Dim sAux As String
        Dim sInit As String = ":00"
        sAux = ":00:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        ' Each quarter is handled on its own, so a time such as ":07:00" keeps its seconds.
        sInit = ":15"
        sAux = ":15:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        sInit = ":30"
        sAux = ":30:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        ' Example: "10:45:00" gives "10:45".
        sInit = ":45"
        sAux = ":45:00"
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        Return sReturn
    End Function

    ''' <summary>
    ''' Removes the year-1 date that DateTime values holding only a time carry, such as the defaults
    ''' built with New DateTime(1, 1, 1, …). Example: "0001/01/01 08:00" gives "08:00".
    ''' </summary>
    Public Function RETURN_FechasQH(ByVal sReturn As String) As String
        Dim sAux As String
        Dim sInit As String = ""
        ' Only the year-1 date followed by a space is removed. The date on its own, with no time
        ' after it, is left.
        sAux = "0001/01/01 "
        sReturn = sReturn.Replace(sAux, sInit)
        sReturn = sReturn.Replace(sAux, sInit)
        Return sReturn
    End Function

    ''' <summary>
    ''' Turns the words True and False into 1 and 0 where they stand as a whole field: after ";" or
    ''' "=" and before ";" or the end of the text. Only "True"/"TRUE" and "False"/"FALSE" are
    ''' matched, so "true" is left as it is. Example: "A;True;B=False" becomes "A;1;B=0".
    ''' </summary>
    Public Function RETURN_EstableceBoolean(ByVal sReturn As String) As String
        Dim sAuxBuscaTrue As String
        Dim sAuxBuscaFalse As String
        Dim sAuxSustituyeTrue As String
        Dim sAuxSustituyeFalse As String
        'X;True;X
        sAuxBuscaTrue = ";True;"
        sAuxSustituyeTrue = ";1;"
        ' Each Replace runs twice because neighbouring fields share their ";" separator. One pass
        ' skips every other match in a run. Example: ";True;True;" becomes ";1;True;" after the
        ' first pass and ";1;1;" after the second. Two passes cover a run of any length.
        sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
        sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
        ' The upper-case form is searched separately, so mixed forms such as "tRUE" are left as
        ' they are.
        sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        'Final;True FINAL   o FINAL;TRUE
        sAuxBuscaTrue = ";True"
        sAuxSustituyeTrue = ";1"
        ' The last field has no closing ";", so ";True" at the very end needs its own test.
        ' Example: "A;B;True" becomes "A;B;1".
        If sReturn.Length >= sAuxBuscaTrue.Length AndAlso ((sReturn.Substring(sReturn.Length - (sAuxBuscaTrue.Length)) = sAuxBuscaTrue) Or (sReturn.Substring(sReturn.Length - (sAuxBuscaTrue.Length)) = sAuxBuscaTrue.ToUpper)) Then
            ' Once the end test passes, Replace changes every ";True" in the text, not only the
            ' last one.
            sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
            sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        End If
        ' False gets the same two-pass treatment. Example: ";False;False;" becomes ";0;0;".
        sAuxBuscaFalse = ";False;"
        sAuxSustituyeFalse = ";0;"
        sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        sAuxBuscaFalse = ";False"
        sAuxSustituyeFalse = ";0"
        If sReturn.Length >= sAuxBuscaFalse.Length AndAlso ((sReturn.Substring(sReturn.Length - (sAuxBuscaFalse.Length)) = sAuxBuscaFalse) Or (sReturn.Substring(sReturn.Length - (sAuxBuscaFalse.Length)) = sAuxBuscaFalse.ToUpper)) Then
            sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
            sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        End If

        ' The "=" forms cover key=value pairs. Example: "FLAG=True;X=1" becomes "FLAG=1;X=1".
        sAuxBuscaTrue = "=True;"
        sAuxSustituyeTrue = "=1;"
        sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
        sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
        sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        ' Example: a text ending in "FLAG=True" ends in "FLAG=1".
        sAuxBuscaTrue = "=True"
        sAuxSustituyeTrue = "=1"
        If sReturn.Length >= sAuxBuscaTrue.Length AndAlso ((sReturn.Substring(sReturn.Length - (sAuxBuscaTrue.Length)) = sAuxBuscaTrue) Or (sReturn.Substring(sReturn.Length - (sAuxBuscaTrue.Length)) = sAuxBuscaTrue.ToUpper)) Then
            sReturn = sReturn.Replace(sAuxBuscaTrue, sAuxSustituyeTrue)
            sReturn = sReturn.Replace(sAuxBuscaTrue.ToUpper, sAuxSustituyeTrue)
        End If
        ' Example: "FLAG=FALSE;" becomes "FLAG=0;".
        sAuxBuscaFalse = "=False;"
        sAuxSustituyeFalse = "=0;"
        sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        sAuxBuscaFalse = "=False"
        sAuxSustituyeFalse = "=0"
        If sReturn.Length >= sAuxBuscaFalse.Length AndAlso ((sReturn.Substring(sReturn.Length - (sAuxBuscaFalse.Length)) = sAuxBuscaFalse) Or (sReturn.Substring(sReturn.Length - (sAuxBuscaFalse.Length)) = sAuxBuscaFalse.ToUpper)) Then
            sReturn = sReturn.Replace(sAuxBuscaFalse, sAuxSustituyeFalse)
            sReturn = sReturn.Replace(sAuxBuscaFalse.ToUpper, sAuxSustituyeFalse)
        End If

        Return sReturn
    End Function

#Region "RATES_CLIENT Sub DataLayer TARIFAS_Subconsumo"

    ''' <summary>
    ''' The zone is trimmed and uppercased. The reply's ";ZONE=" end marker is compared with the
    ''' value normalised the same way (1393).
    ''' </summary>
    Public Function ADMIN_STRING_PlantillasPorZona(ByVal sZona As String) As String
        Dim sEnvio As String = ""
        ' Normalised before it is sent, so " zn " and "ZN" produce the same request.
        sZona = sZona.Trim.ToUpper
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_RATETEMPLATES")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ZONE", sZona)
        ' The request ends in CR LF, like the other rate requests in this region.
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the request whose reply GET_PeriodosPorTarifa_SinPrecio parses as the
    ''' PERIODSBYRATE_WP table. The rate id is handed over as Integer under ID.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PeriodosPorTarifa_SinPrecio(ByVal iIDTarifa As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_PERIODSBYRATE")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDTarifa)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function
    ''' <summary>
    ''' Builds the range-periods request without prices. GET_PeriodosPorRango_SinPrecio reads the
    ''' reply as PERIODSBYRANGE_WP and checks the range id in the end marker.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PeriodosPorRango_SinPrecio(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_PERIODSBYRANGE")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDRango)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the group-for-device request. ADMIN_GET_AgrupacionParaDispositivo reads IDGROUP,
    ''' GROUP and IDCUST from the reply.
    ''' </summary>
    Public Function ADMIN_STRING_GET_AgrupacionParaDispositivo(ByVal iIDDispositivo As Integer) As String
        Dim sEnvio As String
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_GROUP_FOR_DEVICE")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDDispositivo.ToString)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the devices-by-customer request. The key here is IDCUSTOMER, not IDCUST as in the PUE
    ''' request.
    ''' </summary>
    Public Function ADMIN_STRING_GET_DispositivosPorCliente(ByVal iIDCliente As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_DEVICES_FOR_CLIENT")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "IDCUSTOMER", iIDCliente.ToString)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the prices-only range request. ADMIN_COMM_GET_PeriodosPorRango_Precios sends it and
    ''' returns the raw reply.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PeriodosPorRango_Precios(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_PERIODSBYRANGE_PRICES")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDRango)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the request whose reply GET_PeriodosPorRango_DatosYPrecios parses as
    ''' PERIODSBYRANGE_DATAANDPRICES.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PeriodosPorRango_DatosYPrecios(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_PERIODSBYRANGE_DATAANDPRICES")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDRango)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

    ''' <summary>
    ''' Builds the holidays-by-zone request. The zone is trimmed and uppercased here, and
    ''' ADMIN_GET_PideFestivosPorZona builds its expected end marker from the same normalised value.
    ''' </summary>
    Public Function STRING_GET_FestivosPorZona(ByVal sZona As String) As String
        Dim sEnvio As String = ""
        sZona = sZona.Trim.ToUpper
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_HOLIDAYS_FOR_ZONE")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ZONE", sZona)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function

#End Region

#Region "Cadenas para obtener datos"

    ''' <summary>
    ''' Builds the actions request for one customer. COMMID goes last, and no line break is added.
    ''' </summary>
    Public Function STRING_GET_Acciones(ByVal iIDCliente As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_ACTIONS")
        Envio = AnexaAComunicacion(Envio, "GET_IDCLIENT", iIDCliente.ToString)
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Return Envio
    End Function
    ''' <summary>
    ''' Builds the single-action request keyed by GET_IDACTION, laid out like the actions request.
    ''' </summary>
    Public Function STRING_GET_Accion(ByVal IDAccion As Integer) As String
        Dim Envio As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_GET_ACTION")
        Envio = AnexaAComunicacion(Envio, "GET_IDACTION", IDAccion.ToString)
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Return Envio
    End Function


    ''' <summary>
    ''' Builds the rate-period prices request, which GET_PeriodosPorTarifa_Precios sends with the
    ''' plain wait.
    ''' </summary>
    Public Function ADMIN_STRING_GET_PeriodosPorTarifa_Precios(ByVal iIDTarifa As Integer) As String
        Dim sEnvio As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_PERIODSBYRATE_PRICES")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDTarifa)
        sEnvio &= Environment.NewLine
        Return sEnvio
    End Function


    ''' <summary>
    ''' All line breaks are removed, and an empty reply becomes "ACTION=NACK", so callers need to
    ''' test only that one value.
    ''' </summary>
    Public Function ADMIN_COMM_GET_Tarifas(ByVal iIDDispositivo As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_Tarifas(iIDDispositivo)
        ' Plain wait, not the tenfold one, even though the reply is a table.
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        Dim sRespuestaLocal As String
        ' Trim removes outer spaces and line breaks, and the Replace calls then remove any left
        ' inside, so the whole reply becomes one line.
        sRespuestaLocal = sResultado.Trim
        sRespuestaLocal = sRespuestaLocal.Replace(Environment.NewLine, "")
        sRespuestaLocal = sRespuestaLocal.Replace(Chr(10), "")
        sRespuestaLocal = sRespuestaLocal.Replace(Chr(13), "")
        ' Callers compare with this exact text, so an empty reply and a NACK are treated alike.
        If sRespuestaLocal = "" Then sRespuestaLocal = "ACTION=NACK"
        Return sRespuestaLocal
    End Function

    ''' <summary>
    ''' Sends the group-for-device request and returns the trimmed reply, which may be empty.
    ''' </summary>
    Public Function ADMIN_COMM_GET_AgrupacionParaDispositivo(ByVal iIDDispositivo As Integer) As String
        Dim Envio As String
        Dim Respuesta As String = ""
        Envio = ADMIN_STRING_GET_AgrupacionParaDispositivo(iIDDispositivo)
        ' Unlike the other readers, an empty reply stays "" here, and
        ' ADMIN_GET_AgrupacionParaDispositivo tests for that.
        Respuesta = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion).ToString.Trim
        Return Respuesta
    End Function

    ''' <summary>
    ''' Sends the devices-by-customer request and returns the reply as it came, or the NACK text
    ''' when it is empty.
    ''' </summary>
    Public Function ADMIN_COMM_GET_DispositivosPorCliente(ByVal iIDCliente As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_DispositivosPorCliente(iIDCliente)
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        ' Only an exactly empty reply is replaced. One made only of spaces or line breaks is
        ' passed through as it is.
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    ''' <summary>
    ''' Sends the rate-templates request for a zone. GET_PidePlantillasDeTarifa parses the raw text
    ''' this returns.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PlantillasPorZona(ByVal sZona As String) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_PlantillasPorZona(sZona)
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function
    ''' <summary>
    ''' Sends the rate-periods request without prices and returns the raw reply or the NACK text.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PeriodosPorTarifa_SinPrecio(ByVal iIDTarifa As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_PeriodosPorTarifa_SinPrecio(iIDTarifa)
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function
    ''' <summary>
    ''' Sends the range-periods request without prices and returns the raw reply or the NACK text.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PeriodosPorRango_SinPrecio(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_PeriodosPorRango_SinPrecio(iIDRango)
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    Public Function ADMIN_COMM_GET_PeriodosPorRango_Precios(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_PeriodosPorRango_Precios(iIDRango)
        ' Application.DoEvents lets the window process messages before and after the wait.
        ' Handlers that run during it can start other requests before this one returns.
        Application.DoEvents()
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        Application.DoEvents()

        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    Public Function ADMIN_COMM_GET_PeriodosPorRango_DatosYPrecios(ByVal iIDRango As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = ADMIN_STRING_GET_PeriodosPorRango_DatosYPrecios(iIDRango)
        ' Same DoEvents calls around the wait as in the prices-only range request.
        Application.DoEvents()
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        Application.DoEvents()

        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    ''' <summary>
    ''' Sends the holidays request. The zone is normalised inside the request builder.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PideFestivosPorZona(ByVal sZona As String) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = STRING_GET_FestivosPorZona(sZona)
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    ''' <summary>
    ''' Requests DEVICESINGTANDDATE through COMM_GET_PideTABLA with the rating group id and one
    ''' date.
    ''' </summary>
    Public Function ADMIN_COMM_GET_PideDispositivosEnGTyFecha(ByVal iIDGrupoTarificacion As Integer, dFecha As Date) As DataTable
        Dim DTDispositivos As DataTable = Nothing
        Dim htParametros As New Hashtable
        htParametros.Add("ID", iIDGrupoTarificacion.ToString())
        ' Only the date part goes out, as yyyy-MM-dd, and the time of dFecha is dropped.
        htParametros.Add("DATE", dFecha.ToString("yyyy-MM-dd"))
        DTDispositivos = COMM_GET_PideTABLA("DEVICESINGTANDDATE", htParametros)
        Return DTDispositivos
    End Function

    ''' <summary>
    ''' Returns IDGROUP or 0. sAgrupacion is reset to "", but iIDCliente keeps its previous value
    ''' when the reply has no numeric IDCUST.
    ''' </summary>
    Public Function ADMIN_GET_AgrupacionParaDispositivo(ByVal iIDDispositivo As Integer, ByRef sAgrupacion As String, ByRef iIDCliente As Integer) As Integer
        Dim iReturn As Integer = 0
        Dim sRecepcion As String = ""
        ' Cleared first, so a reply without GROUP leaves it empty instead of holding the caller's
        ' earlier text.
        sAgrupacion = ""
        sRecepcion = ADMIN_COMM_GET_AgrupacionParaDispositivo(iIDDispositivo)
        ' An empty reply skips parsing, returns 0 and leaves iIDCliente untouched.
        If sRecepcion <> "" Then
            Dim aPaquete As Hashtable
            aPaquete = DividePaquete(sRecepcion)
            If aPaquete.ContainsKey("IDGROUP") AndAlso IsNumeric(aPaquete.Item("IDGROUP")) Then
                iReturn = aPaquete.Item("IDGROUP")
            End If
            ' GROUP is read even when IDGROUP is missing or not numeric, so a name can come back
            ' together with an id of 0.
            If aPaquete.ContainsKey("GROUP") Then sAgrupacion = aPaquete.Item("GROUP")
            If aPaquete.ContainsKey("IDCUST") AndAlso IsNumeric(aPaquete.Item("IDCUST")) Then
                iIDCliente = aPaquete.Item("IDCUST")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Returns Nothing only when the reply is empty or NACK. Otherwise it returns a table with its
    ''' four columns, which stays empty if the reply does not match the expected frame.
    ''' </summary>
    Public Function GET_Tarifas(ByVal iIDDispositivo As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim Respuesta As String = Nothing
        Dim DTReturn As DataTable = Nothing
        Respuesta = ADMIN_COMM_GET_Tarifas(iIDDispositivo)
        ' Compared with the exact NACK text from ADMIN_COMM_GET_Tarifas. Any other reply goes on
        ' to parsing.
        If Respuesta <> "ACTION=NACK" Then
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            ' The names the records carry, passed to DividePaquete with each record.
            sCampos = "IDRATE;FROM;NAME;ZONE"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDTarifa", GetType(Integer))
            DTReturn.Columns.Add("Fecha_Desde", GetType(Date))
            DTReturn.Columns.Add("NombreTarifa", GetType(String))
            DTReturn.Columns.Add("Zona", GetType(String))
            sEncabezado = "TABLE=RATESFORDEV"
            ' The end marker carries the device id. Example: for device 15 it is
            ' ";ENDTABLE=RATESFORDEV;IDDEV=15", so a table sent for another device is not
            ' accepted.
            sEncabezadoFIN = ";END" & sEncabezado & ";IDDEV=" & iIDDispositivo.ToString
            sEncabezado = sEncabezado & ";"
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado
            sCadenaEsperada &= sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' The minimum length is header + field list + end marker. For device 15 that is 18 +
            ' 21 + 30 = 69, and the reply must be longer than that to hold any record.
            iTotalEsperados = sCadenaEsperada.Length
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                ' The first header in the reply. The end marker is searched only after it.
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                ' If the header is missing, -1 + 18 = 17 becomes the search start, and the test
                ' below still fails on the -1.
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    ' The cut is made from the header length, as if the header starts at position
                    ' 0 of the reply. A reply with text before the header passes the IndexOf test
                    ' at 1153 but is cut in the wrong place.
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    ' Cut at the end marker, so the text now holds the field list, the records and
                    ' the closing terminator.
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    ' Records follow COMM_InicioRegistros_Marcador. When the marker is absent, the
                    ' field list stays in front of the data.
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)

                    ' The test is > 0, so a marker found at position 0 is left in place.
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PideTarifasPorDispositivo", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    ' The two-character test matches only when MYSQL_FinRegistro is a single
                    ' character. It removes the closing ";" and terminator so Split does not leave
                    ' a trailing piece.
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        ' Strings.Split splits on the whole MYSQL_FinRegistro string, unlike
                        ' String.Split at 233. Empty pieces are skipped below.
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim idTarifa As Integer = 0
                            Dim FechaTarifa As DateTime
                            Dim sNombre As String = ""
                            Dim sZona As String = ""
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    ' Each row starts from defaults, so a record missing a field
                                    ' gets 0, the default date or an empty text.
                                    idTarifa = 0
                                    If aDatosPaquete.ContainsKey("IDRATE") AndAlso IsNumeric(aDatosPaquete.Item("IDRATE")) Then
                                        idTarifa = aDatosPaquete.Item("IDRATE")
                                    End If
                                    ' Default date when FROM is missing or not a date. In
                                    ' "1-1-2000" day and month are both 1, so the culture's
                                    ' day/month order does not matter.
                                    FechaTarifa = CDate("1-1-2000")
                                    If aDatosPaquete.ContainsKey("FROM") AndAlso IsDate(aDatosPaquete.Item("FROM")) Then
                                        FechaTarifa = CDate(aDatosPaquete.Item("FROM"))
                                    End If
                                    sNombre = ""
                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        sNombre = aDatosPaquete.Item("NAME").ToString
                                        ' Undoes the "$CHR(59)" escaping used for ";" inside text
                                        ' fields.
                                        sNombre = sNombre.Replace("$CHR(59)", ";")
                                    End If
                                    sZona = ""
                                    If aDatosPaquete.ContainsKey("ZONE") Then
                                        sZona = aDatosPaquete.Item("ZONE").ToString
                                        sZona = sZona.Replace("$CHR(59)", ";")
                                    End If
                                    drRowAdd.Item("IDTarifa") = idTarifa
                                    ' Fecha_Desde is typed Date, so the DateTime value goes in
                                    ' unchanged.
                                    drRowAdd.Item("Fecha_Desde") = FechaTarifa
                                    drRowAdd.Item("NombreTarifa") = sNombre
                                    drRowAdd.Item("Zona") = sZona
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Sends the same request and parses the same RATESFORDEV table as GET_Tarifas, so both return
    ''' the same rows.
    ''' </summary>
    Public Function GET_GruposTarificacion(ByVal iIDDispositivo As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim Respuesta As String = Nothing
        Dim DTReturn As DataTable = Nothing
        ' Sends the same rate request as GET_Tarifas, through ADMIN_COMM_GET_Tarifas.
        Respuesta = ADMIN_COMM_GET_Tarifas(iIDDispositivo)
        If Respuesta <> "ACTION=NACK" Then
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            sCampos = "IDRATE;FROM;NAME;ZONE"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDTarifa", GetType(Integer))
            DTReturn.Columns.Add("Fecha_Desde", GetType(Date))
            DTReturn.Columns.Add("NombreTarifa", GetType(String))
            DTReturn.Columns.Add("Zona", GetType(String))
            sEncabezado = "TABLE=RATESFORDEV"
            ' Example: for device 7 the end marker is ";ENDTABLE=RATESFORDEV;IDDEV=7".
            sEncabezadoFIN = ";END" & sEncabezado & ";IDDEV=" & iIDDispositivo.ToString
            sEncabezado = sEncabezado & ";"
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado
            sCadenaEsperada &= sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For device 7 the frame without records is 18 + 21 + 29 = 68 characters.
            iTotalEsperados = sCadenaEsperada.Length
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    ' As in GET_Tarifas, the cut counts from position 0, so the header is expected
                    ' at the start of the reply.
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)

                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PideTarifasPorDispositivo", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    ' Removes the closing ";" and a one-character terminator when they are
                    ' present.
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim idTarifa As Integer = 0
                            Dim FechaTarifa As DateTime
                            Dim sNombre As String = ""
                            Dim sZona As String = ""
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    idTarifa = 0
                                    If aDatosPaquete.ContainsKey("IDRATE") AndAlso IsNumeric(aDatosPaquete.Item("IDRATE")) Then
                                        idTarifa = aDatosPaquete.Item("IDRATE")
                                    End If
                                    ' Same default date as in GET_Tarifas when FROM is missing or
                                    ' not a date.
                                    FechaTarifa = CDate("1-1-2000")
                                    If aDatosPaquete.ContainsKey("FROM") AndAlso IsDate(aDatosPaquete.Item("FROM")) Then
                                        FechaTarifa = CDate(aDatosPaquete.Item("FROM"))
                                    End If
                                    sNombre = ""
                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        sNombre = aDatosPaquete.Item("NAME").ToString
                                        ' Undoes the "$CHR(59)" escaping used for ";" inside text.
                                        sNombre = sNombre.Replace("$CHR(59)", ";")
                                    End If
                                    sZona = ""
                                    If aDatosPaquete.ContainsKey("ZONE") Then
                                        sZona = aDatosPaquete.Item("ZONE").ToString
                                        sZona = sZona.Replace("$CHR(59)", ";")
                                    End If
                                    drRowAdd.Item("IDTarifa") = idTarifa
                                    drRowAdd.Item("Fecha_Desde") = FechaTarifa
                                    drRowAdd.Item("NombreTarifa") = sNombre
                                    drRowAdd.Item("Zona") = sZona
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function


    ''' <summary>
    ''' Needs a non-empty zone and an open connection, otherwise it returns Nothing. The zone is
    ''' trimmed and uppercased here and again inside the request builder, so the ";ZONE=" end marker
    ''' matches what was sent.
    ''' </summary>
    Public Function ADMIN_GET_PideFestivosPorZona(ByVal sZona As String) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        ' Normalised the same way as in the request builder, so the end marker below matches the
        ' one the request carries.
        sZona = sZona.Trim.ToUpper
        ' And is used, not AndAlso, so Connected is read even for an empty zone.
        If (sZona <> "") And fMainForm.tcpCliente.Connected Then
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Respuesta = ADMIN_COMM_GET_PideFestivosPorZona(sZona)
            sTabla = "HOLIDAYSFORZONE"
            sEncabezado = "TABLE=" & sTabla & ";"
            ' Example: zone " zn " becomes "ZN", and the end marker is
            ' ";ENDTABLE=HOLIDAYSFORZONE;ZONE=ZN".
            sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";ZONE=" & sZona
            sCampos = "DATE"
            DTReturn = New DataTable
            DTReturn.Columns.Add("FechaFestivo", GetType(Date))
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado & sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For zone "ZN" the frame without records is 22 + 4 + 33 = 59 characters, and the
            ' reply must be longer than that.
            iTotalEsperados = sCadenaEsperada.Length
            ' The Trim here lets the end-marker test below match a reply that ends with a line
            ' break.
            Respuesta = Respuesta.Trim
            If Respuesta.Length > iTotalEsperados Then
                ' The reply must begin with the header and end with the end marker, after Trim.
                ' Both Substring calls are in range because the length was checked above.
                Dim bEncabezado As Boolean = Respuesta.Substring(0, sEncabezado.Length) = sEncabezado
                Dim bEncabezadoFin As Boolean = Respuesta.Substring(Respuesta.Length - (sEncabezadoFIN.Length), sEncabezadoFIN.Length) = sEncabezadoFIN
                If bEncabezado And bEncabezadoFin Then
                    Dim iMarcadorInicioDatos As Integer
                    Dim sTrozo As String
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    ' Drops the end marker, which the test above found at the very end of the
                    ' reply.
                    sTrozo = sTrozo.Substring(0, sTrozo.Length - sEncabezadoFIN.Length)
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PideFestivosPorZona", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    ' The two-character test matches only when MYSQL_FinRegistro is one character,
                    ' and it removes the closing ";" and terminator.
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim iTras As Integer = 0
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    ' Year 1, 1 January marks a holiday row whose DATE could not
                                    ' be read.
                                    Dim FechaFestivo As Date = New Date(1, 1, 1)
                                    ' A DATE that IsDate rejects keeps the year-1 default.
                                    If aDatosPaquete.ContainsKey("DATE") AndAlso IsDate(aDatosPaquete.Item("DATE")) Then
                                        FechaFestivo = CDate(aDatosPaquete.Item("DATE"))
                                    End If
                                    drRowAdd.Item("FechaFestivo") = FechaFestivo
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Needs a non-empty zone and an open connection. The end marker carries the zone normalised
    ''' the same way as in the request.
    ''' </summary>
    Public Function GET_PidePlantillasDeTarifa(ByVal sZona As String) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        ' Normalised as in the request builder, so the end marker matches.
        sZona = sZona.Trim.ToUpper
        If (sZona <> "") And fMainForm.tcpCliente.Connected Then
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Respuesta = ADMIN_COMM_GET_PlantillasPorZona(sZona)
            sTabla = "RATESFORZONE"
            sEncabezado = "TABLE=" & sTabla & ";"
            ' Example: zone "ZN" gives ";ENDTABLE=RATESFORZONE;ZONE=ZN".
            sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";ZONE=" & sZona
            sCampos = "IDRATE;NAME"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDTarifa", GetType(Integer))
            DTReturn.Columns.Add("NombreTarifa", GetType(String))
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado & sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For "ZN" the frame without records is 19 + 11 + 30 = 60 characters.
            iTotalEsperados = sCadenaEsperada.Length
            ' Unlike the holiday reader, the reply is not trimmed, and the end marker is found
            ' with IndexOf, so text after it is allowed.
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PidePlantillasDeTarifa", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    Dim iIDPlantilla As Integer = 0
                                    ' An IDRATE that is missing or not numeric gives 0.
                                    If aDatosPaquete.ContainsKey("IDRATE") AndAlso IsNumeric(aDatosPaquete.Item("IDRATE")) Then
                                        iIDPlantilla = aDatosPaquete.Item("IDRATE")
                                    End If
                                    Dim sNombrePlantilla As String = ""

                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        sNombrePlantilla = aDatosPaquete.Item("NAME").ToString
                                        ' Undoes the "$CHR(59)" escaping in the template name.
                                        sNombrePlantilla = sNombrePlantilla.Replace("$CHR(59)", ";")
                                    End If
                                    drRowAdd.Item("IDTarifa") = iIDPlantilla
                                    drRowAdd.Item("NombreTarifa") = sNombrePlantilla
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Needs a positive rate id and an open connection. The end marker carries the rate id, so a
    ''' table for another rate is rejected.
    ''' </summary>
    Public Function GET_PeriodosPorTarifa_SinPrecio(ByVal IDTarifa As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        ' Needs a positive rate id and an open socket. Otherwise it returns Nothing and sends no
        ' request.
        If (IDTarifa > 0) And fMainForm.tcpCliente.Connected Then
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Respuesta = ADMIN_COMM_GET_PeriodosPorTarifa_SinPrecio(IDTarifa)
            sTabla = "PERIODSBYRATE_WP"
            sEncabezado = "TABLE=" & sTabla & ";"
            ' Example: rate 12 gives ";ENDTABLE=PERIODSBYRATE_WP;IDRATE=12".
            sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";IDRATE=" & IDTarifa.ToString
            sCampos = "IDPERIOD;NAME"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDPeriodo", GetType(Integer))
            DTReturn.Columns.Add("NombrePeriodo", GetType(String))
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado & sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For rate 12 the frame without records is 23 + 13 + 36 = 72 characters.
            iTotalEsperados = sCadenaEsperada.Length
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PeriodosPorTarifa_SinPrecio", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    Dim iIDPeriodo As Integer = 0
                                    ' An IDPERIOD that is missing or not numeric gives 0.
                                    If aDatosPaquete.ContainsKey("IDPERIOD") AndAlso IsNumeric(aDatosPaquete.Item("IDPERIOD")) Then
                                        iIDPeriodo = aDatosPaquete.Item("IDPERIOD")
                                    End If
                                    Dim sNombrePeriodo As String = ""

                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        sNombrePeriodo = aDatosPaquete.Item("NAME").ToString
                                        ' Undoes the "$CHR(59)" escaping in the period name.
                                        sNombrePeriodo = sNombrePeriodo.Replace("$CHR(59)", ";")
                                    End If
                                    drRowAdd.Item("IDPeriodo") = iIDPeriodo
                                    drRowAdd.Item("NombrePeriodo") = sNombrePeriodo
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Needs a positive range id and an open connection. The end marker carries the range id.
    ''' </summary>
    Public Function GET_PeriodosPorRango_SinPrecio(ByVal IDRango As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        If (IDRango > 0) And fMainForm.tcpCliente.Connected Then
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Respuesta = ADMIN_COMM_GET_PeriodosPorRango_SinPrecio(IDRango)
            sTabla = "PERIODSBYRANGE_WP"
            sEncabezado = "TABLE=" & sTabla & ";"
            ' Example: range 4 gives ";ENDTABLE=PERIODSBYRANGE_WP;IDRANGE=4".
            sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";IDRANGE=" & IDRango.ToString
            sCampos = "IDPERIOD;NAME;FROM"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDPeriodo", GetType(Integer))
            DTReturn.Columns.Add("NombrePeriodo", GetType(String))
            DTReturn.Columns.Add("HoraDesde", GetType(Date))
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado & sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For range 4 the frame without records is 24 + 18 + 37 = 79 characters.
            iTotalEsperados = sCadenaEsperada.Length
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PeriodosPorRango_SinPrecio", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim aRegistroActual As String
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    Dim iIDPeriodo As Integer = 0
                                    If aDatosPaquete.ContainsKey("IDPERIOD") AndAlso IsNumeric(aDatosPaquete.Item("IDPERIOD")) Then
                                        iIDPeriodo = aDatosPaquete.Item("IDPERIOD")
                                    End If
                                    Dim sNombrePeriodo As String = ""

                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        sNombrePeriodo = aDatosPaquete.Item("NAME").ToString
                                        sNombrePeriodo = sNombrePeriodo.Replace("$CHR(59)", ";")
                                    End If
                                    ' HoraDesde defaults to year 1 at 00:00 when FROM is missing
                                    ' or not a date.
                                    Dim dHoraDesde As DateTime = New DateTime(1, 1, 1, 0, 0, 0)
                                    ' A time-only text such as "08:30" passes IsDate and converts
                                    ' with CDate, so HoraDesde can hold just a time of day.
                                    If aDatosPaquete.ContainsKey("FROM") AndAlso IsDate(aDatosPaquete.Item("FROM").ToString) Then
                                        dHoraDesde = CDate(aDatosPaquete.Item("FROM").ToString)
                                    End If
                                    drRowAdd.Item("IDPeriodo") = iIDPeriodo
                                    drRowAdd.Item("NombrePeriodo") = sNombrePeriodo
                                    drRowAdd.Item("HoraDesde") = dHoraDesde
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Needs a positive range id and an open connection. The end marker carries the range id.
    ''' </summary>
    Public Function GET_PeriodosPorRango_DatosYPrecios(ByVal IDRango As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        If (IDRango > 0) And fMainForm.tcpCliente.Connected Then
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Respuesta = ADMIN_COMM_GET_PeriodosPorRango_DatosYPrecios(IDRango)
            ' The table name contains PERIODSBYRANGE, the text ADMIN_GET_AnexaTabla looks for
            ' before it gives PRICE ten decimals.
            sTabla = "PERIODSBYRANGE_DATAANDPRICES"
            sEncabezado = "TABLE=" & sTabla & ";"
            ' Example: range 4 gives ";ENDTABLE=PERIODSBYRANGE_DATAANDPRICES;IDRANGE=4".
            sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";IDRANGE=" & IDRango.ToString
            sCampos = "IDPERIOD_PRICE;NAME;PRICE"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDPeriodo_Precio", GetType(Integer))
            DTReturn.Columns.Add("NombrePeriodo", GetType(String))
            DTReturn.Columns.Add("Precio", GetType(Double))
            'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
            sCadenaEsperada = sEncabezado & sCampos
            sCadenaEsperada &= sEncabezadoFIN
            ' For range 4 the frame without records is 35 + 25 + 48 = 108 characters.
            iTotalEsperados = sCadenaEsperada.Length
            If Respuesta.Length > iTotalEsperados Then
                Dim iPosFinDeCabecera As Integer
                Dim iPosFinDeRegistros As Integer
                Dim sTrozo As String
                iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                    Dim iMarcadorInicioDatos As Integer
                    sTrozo = Respuesta.Substring(sEncabezado.Length)
                    sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                    iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                    If (iMarcadorInicioDatos > 0) Then
                        Try
                            sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PeriodosPorRango_DatosYPrecios", "1", "", "")
                            sTrozo = ""
                        End Try
                    End If
                    If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                    If sTrozo.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim aRegistroActual As String
                            Dim dPrecio As Double
                            Dim iIDPeriodoPrecio As Integer
                            Dim sNombrePeriodo As String = ""
                            Dim sPrecio As String = ""
                            For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                If (aRegistroActual <> "") Then
                                    aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    iIDPeriodoPrecio = 0
                                    If aDatosPaquete.ContainsKey("IDPERIOD_PRICE") AndAlso IsNumeric(aDatosPaquete.Item("IDPERIOD_PRICE")) Then
                                        iIDPeriodoPrecio = aDatosPaquete.Item("IDPERIOD_PRICE")
                                    End If
                                    sNombrePeriodo = ""
                                    If aDatosPaquete.ContainsKey("NAME") Then
                                        ' NAME is taken as sent here, and "$CHR(59)" is not turned
                                        ' back into ";".
                                        sNombrePeriodo = aDatosPaquete.Item("NAME").ToString
                                    End If
                                    dPrecio = 0
                                    If aDatosPaquete.ContainsKey("PRICE") Then
                                        ' Prices may arrive without a leading zero (see 775). The
                                        ' "0" prefix restores it and makes an empty price read as
                                        ' 0.
                                        sPrecio = "0" & aDatosPaquete.Item("PRICE").ToString
                                        If IsNumeric(sPrecio) Then
                                            ' N2Local receives the prefixed text, for example
                                            ' "0.125" made from ".125", and its result is stored
                                            ' as the price.
                                            dPrecio = N2Local(sPrecio)
                                        End If
                                    End If

                                    drRowAdd.Item("IDPeriodo_Precio") = iIDPeriodoPrecio
                                    drRowAdd.Item("NombrePeriodo") = sNombrePeriodo
                                    drRowAdd.Item("Precio") = dPrecio
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Needs a positive rate id and an open connection, otherwise it returns Nothing.
    ''' </summary>
    Public Function GET_PeriodosPorTarifa_Precios(ByVal IDTarifa As Integer) As DataTable
        Dim iTotalCaracteresExtra As Integer
        Dim sCampos As String
        Dim sTabla As String
        Dim sEncabezado As String
        Dim sEncabezadoFIN As String
        Dim sCadenaEsperada As String
        Dim DTReturn As DataTable = Nothing
        If (IDTarifa > 0) And fMainForm.tcpCliente.Connected Then
            Dim Envio As String = ""
            Dim Respuesta As String = ""
            Dim aDatosPaquete As Hashtable
            Dim iTotalEsperados As Integer
            Envio = ADMIN_STRING_GET_PeriodosPorTarifa_Precios(IDTarifa)
            ' Application.DoEvents runs on both sides of the wait, so other window messages are
            ' handled while this request is outstanding.
            Application.DoEvents()
            Respuesta = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
            Application.DoEvents()
            ' An empty reply is treated as NACK. Unlike the other period readers, this one returns
            ' the table with its columns but no rows in that case, not Nothing.
            If Respuesta = "" Then Respuesta = "ACTION=NACK"
            sTabla = "PERIODSBYRATE_PRICES"
            sCampos = "IDPRICE;IDPERIOD;NAME;FROM;PRICE"
            ' The table is named PERIODSBYRATE_PRICES. ADMIN_GET_AnexaTabla gives PRICE ten
            ' decimals only for names containing PERIODSBYRANGE, so this table would be sent with
            ' three.
            DTReturn = New DataTable(sTabla)
            DTReturn.Columns.Add("IDPeriodo_Precio", GetType(Integer))
            DTReturn.Columns.Add("IDPeriodo", GetType(Integer))
            DTReturn.Columns.Add("NombrePeriodo", GetType(String))
            DTReturn.Columns.Add("Fecha_Desde", GetType(DateTime))
            DTReturn.Columns.Add("Precio", GetType(Double))
            ' Contains is used, not equality, so any reply that mentions ACTION=NACK leaves the
            ' table without rows.
            If Not Respuesta.Contains("ACTION=NACK") Then
                sEncabezado = "TABLE=" & sTabla & ";"
                ' Example: rate 5 gives ";ENDTABLE=PERIODSBYRATE_PRICES;IDRATE=5".
                sEncabezadoFIN = ";ENDTABLE=" & sTabla & ";IDRATE=" & IDTarifa.ToString
                'Longitud máxima de un registro de datos antes de la cabecera que comprende el Table y los Campos
                sCadenaEsperada = sEncabezado & sCampos
                sCadenaEsperada &= sEncabezadoFIN
                ' For rate 5 the frame without records is 27 + 32 + 39 = 98 characters.
                iTotalEsperados = sCadenaEsperada.Length
                If Respuesta.Length > iTotalEsperados Then
                    Dim iPosFinDeCabecera As Integer
                    Dim iPosFinDeRegistros As Integer
                    Dim sTrozo As String
                    iPosFinDeCabecera = Respuesta.IndexOf(sEncabezado)
                    iPosFinDeRegistros = Respuesta.IndexOf(sEncabezadoFIN, iPosFinDeCabecera + sEncabezado.Length)
                    If (iPosFinDeCabecera >= 0) And (iPosFinDeRegistros > iPosFinDeCabecera) Then
                        Dim iMarcadorInicioDatos As Integer
                        sTrozo = Respuesta.Substring(sEncabezado.Length)
                        sTrozo = sTrozo.Substring(0, sTrozo.IndexOf(sEncabezadoFIN))
                        iMarcadorInicioDatos = sTrozo.IndexOf(COMM_InicioRegistros_Marcador)
                        If (iMarcadorInicioDatos > 0) Then
                            Try
                                sTrozo = sTrozo.Substring(iMarcadorInicioDatos + COMM_InicioRegistros_Marcador.Length)
                            Catch ex As Exception
                                DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_PeriodosPorTarifa_Precios", "1", "", "")
                                sTrozo = ""
                            End Try
                        End If
                        If sTrozo.Substring(sTrozo.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozo = sTrozo.Substring(0, sTrozo.Length - 2)
                        If sTrozo.Length > 0 Then
                            Dim aRegistrosDeDatos() As String = Strings.Split(sTrozo, MYSQL_FinRegistro)
                            If aRegistrosDeDatos.Length > 0 Then
                                Dim aRegistroActual As String
                                Dim dFechaDesde As DateTime
                                Dim dPrecio As Double
                                Dim iIDPeriodoPrecio As Integer
                                Dim iIDPeriodo As Integer
                                Dim sNombrePeriodo As String
                                Dim sPrecio As String = ""
                                For iRegistroActual = 0 To aRegistrosDeDatos.Length - 1
                                    aRegistroActual = aRegistrosDeDatos(iRegistroActual)
                                    If (aRegistroActual <> "") Then
                                        aDatosPaquete = DividePaquete(aRegistroActual, sCampos)
                                        Dim drRowAdd As DataRow = DTReturn.NewRow
                                        iIDPeriodoPrecio = 0
                                        If aDatosPaquete.ContainsKey("IDPRICE") AndAlso IsNumeric(aDatosPaquete.Item("IDPRICE")) Then
                                            iIDPeriodoPrecio = aDatosPaquete.Item("IDPRICE")
                                        End If
                                        iIDPeriodo = 0
                                        If aDatosPaquete.ContainsKey("IDPERIOD") AndAlso IsNumeric(aDatosPaquete.Item("IDPERIOD")) Then
                                            iIDPeriodo = aDatosPaquete.Item("IDPERIOD")
                                        End If
                                        ' An unnamed period shows "---" here, while the other
                                        ' readers leave the name empty.
                                        sNombrePeriodo = "---"
                                        If aDatosPaquete.ContainsKey("NAME") Then
                                            sNombrePeriodo = aDatosPaquete.Item("NAME").ToString
                                        End If
                                        ' FROM defaults to year 1 at 00:00 when it is missing or
                                        ' not a date.
                                        dFechaDesde = New DateTime(1, 1, 1, 0, 0, 0)
                                        If aDatosPaquete.ContainsKey("FROM") AndAlso IsDate(aDatosPaquete.Item("FROM").ToString) Then
                                            dFechaDesde = CDate(aDatosPaquete.Item("FROM").ToString)
                                        End If
                                        dPrecio = 0
                                        If aDatosPaquete.ContainsKey("PRICE") Then
                                            ' The "0" prefix puts back a dropped leading zero and
                                            ' makes an empty price read as 0.
                                            sPrecio = "0" & aDatosPaquete.Item("PRICE").ToString
                                            If IsNumeric(sPrecio) Then
                                                dPrecio = N2Local(sPrecio)
                                            End If
                                        End If
                                        drRowAdd.Item("IDPeriodo_Precio") = iIDPeriodoPrecio
                                        drRowAdd.Item("IDPeriodo") = iIDPeriodo
                                        drRowAdd.Item("NombrePeriodo") = sNombrePeriodo
                                        drRowAdd.Item("Fecha_Desde") = dFechaDesde
                                        drRowAdd.Item("Precio") = dPrecio
                                        DTReturn.Rows.Add(drRowAdd)
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Returns the raw reply, or "ACTION=NACK" when it is empty.
    ''' </summary>
    Function ADMIN_GET_NivelesPorAgrupacion(ByVal iIDAgrupacion As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_RANGESBYGROUP")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDAgrupacion)
        sEnvio &= Environment.NewLine
        ' Mi_DoEvents is called on both sides of the wait, in the places where the period readers
        ' call Application.DoEvents.
        Mi_DoEvents()
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        Mi_DoEvents()
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    Function ADMIN_GET_ModelosPorAgrupacion(ByVal iIDAgrupacion As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_MODELSBYGROUP")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDAgrupacion)
        sEnvio &= Environment.NewLine
        ' The request is sent three times, and only the last reply is kept. Each send waits up to
        ' OPC_EsperaComunicacion.
        For i As Integer = 1 To 3
            Mi_DoEvents()
            ' Each pass overwrites sResultado, so an empty third reply gives NACK even if an
            ' earlier pass got data.
            sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
            Mi_DoEvents()
        Next
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    ''' <summary>
    ''' Sends the model-details request once and returns the raw reply or the NACK text.
    ''' COMM_GET_DatosDeModelo parses it.
    ''' </summary>
    Function ADMIN_GET_DatosDeModelo(ByVal iIDModelo As Integer) As String
        Dim sEnvio As String = ""
        Dim sResultado As String = ""
        sEnvio = AnexaAComunicacion("ACTION", "AD_GET_MODELDETAILS")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "ID", iIDModelo)
        sEnvio &= Environment.NewLine
        Mi_DoEvents()
        sResultado = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        Mi_DoEvents()
        If sResultado = "" Then sResultado = "ACTION=NACK"
        Return sResultado
    End Function

    ''' <summary>
    ''' Returns Nothing when the id is not positive or the socket is closed. Otherwise it returns
    ''' the four-column table, possibly empty.
    ''' </summary>
    Function COMM_GET_NivelesPorAgrupacion(IDAgrupacion As Integer) As DataTable
        Dim htPaquete As Hashtable
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim iEndPos As Integer
        Dim sContenido As String = ""
        Dim sContenidos As String = ""
        Dim sMarcadorTabla As String
        Dim sMarcadorInicioTabla As String
        Dim sMarcadorFinTabla As String

        If (IDAgrupacion > 0) And fMainForm.tcpCliente.Connected Then
            ' Raw reply or the NACK text. A NACK has no TABLE= marker, so it leaves the table
            ' empty.
            sContenidos = ADMIN_GET_NivelesPorAgrupacion(IDAgrupacion)
            sMarcadorTabla = "RANGESBYGROUP"
            sMarcadorInicioTabla = "TABLE=" & sMarcadorTabla & ";"
            sMarcadorFinTabla = ";ENDTABLE=" & sMarcadorTabla
            ' The field names the records carry. They are passed to DividePaquete, and they are
            ' also compared with the remaining text to spot a table with no records.
            sContenido = "IDRANGE;TO;DESC;COLOR"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDNivel", GetType(Integer))
            DTReturn.Columns.Add("Nivel_Hasta", GetType(Double))
            DTReturn.Columns.Add("Descripcion", GetType(String))
            DTReturn.Columns.Add("Color", GetType(Integer))

            Dim iTotalEsperados As Integer
            Dim iPosInicioTabla As Integer
            Dim iPosFinTabla As Integer
            Dim sCadenaEsperada As String
            sCadenaEsperada = sMarcadorInicioTabla & sContenido
            sCadenaEsperada &= sMarcadorFinTabla
            iTotalEsperados = sCadenaEsperada.Length
            iPosInicioTabla = sContenidos.IndexOf(sMarcadorInicioTabla)
            ' When the start marker is missing, IndexOf returns -1. The end marker is then not
            ' searched for, and the start test below rejects the reply.
            iPosFinTabla = -1
            If iPosInicioTabla >= 0 Then iPosFinTabla = sContenidos.IndexOf(sMarcadorFinTabla, iPosInicioTabla + sMarcadorInicioTabla.Length)
            If (iPosInicioTabla >= 0) And (iPosFinTabla > iPosInicioTabla) Then
                Dim sTrozoDeTablas As String
                Dim iPosInicioRegistros As Integer
                ' The cut counts from position 0, so the header is expected at the start of the
                ' reply.
                sTrozoDeTablas = sContenidos.Substring(sMarcadorInicioTabla.Length)
                sTrozoDeTablas = sTrozoDeTablas.Substring(0, sTrozoDeTablas.IndexOf(sMarcadorFinTabla))
                iPosInicioRegistros = sTrozoDeTablas.IndexOf(COMM_InicioRegistros_Marcador)
                If iPosInicioRegistros > 0 Then
                    Try
                        sTrozoDeTablas = sTrozoDeTablas.Substring(iPosInicioRegistros + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_NivelesPorAgrupacion", "1", "", "")
                        sTrozoDeTablas = ""
                    End Try
                End If
                ' Removes a closing ";" and a one-character terminator when they are present.
                If sTrozoDeTablas.Substring(sTrozoDeTablas.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozoDeTablas = sTrozoDeTablas.Substring(0, sTrozoDeTablas.Length - 2)
                ' Stops when only the field list is left, which means the table has no records.
                If sTrozoDeTablas.Length > 0 And sTrozoDeTablas <> sContenido Then
                    Dim aRegistrosDeDatos() As String = Strings.Split(sTrozoDeTablas, MYSQL_FinRegistro)
                    Dim sCampo As String = ""
                    If aRegistrosDeDatos.Length > 0 Then
                        Dim idNivel As Integer
                        Dim dHasta As Double
                        Dim sTexto As String
                        Dim cColor As Color = Color.Transparent
                        Dim sColor As String
                        Dim sDato As String = ""
                        ' For Each is used here, where the other readers index the array. Empty
                        ' pieces are skipped in the same way.
                        For Each sRecord As String In aRegistrosDeDatos
                            If sRecord <> "" Then
                                htPaquete = DividePaquete(sRecord, sContenido)
                                Dim drRowAdd As DataRow = DTReturn.NewRow
                                idNivel = 0
                                sCampo = "IDRANGE"
                                If htPaquete.ContainsKey(sCampo) AndAlso IsNumeric(htPaquete.Item(sCampo)) Then
                                    idNivel = htPaquete.Item(sCampo)
                                End If
                                dHasta = 0
                                sCampo = "TO"
                                If htPaquete.ContainsKey(sCampo) Then
                                    ' Example: a TO of ".5" becomes "0.5", and then 0.5 through
                                    ' N2Local.
                                    sDato = "0" & htPaquete.Item(sCampo).ToString
                                    If IsNumeric(sDato) Then dHasta = N2Local(sDato)
                                End If
                                sTexto = ""
                                sCampo = "DESC"
                                If htPaquete.ContainsKey(sCampo) Then
                                    ' DESC is trimmed, and "$CHR(59)" is left as sent.
                                    sTexto = htPaquete.Item(sCampo).ToString.Trim
                                End If
                                cColor = Color.Transparent
                                sCampo = "COLOR"
                                If htPaquete.ContainsKey(sCampo) Then
                                    sColor = htPaquete.Item(sCampo).ToString.Trim
                                    ' COLOR arrives as hexadecimal text, and VB reads "&h"
                                    ' followed by the digits as a hex number.
                                    ' Color.FromArgb(Int32) takes all 32 bits as ARGB, so six
                                    ' digits give alpha 0. Example: "FF0000" gives &hFF0000 =
                                    ' 16711680, which is red with alpha 0. Eight digits such as
                                    ' "FFFF0000" become a negative Integer (-65536), which is
                                    ' opaque red.
                                    If IsNumeric("&h" & sColor) Then
                                        cColor = Color.FromArgb(CInt("&h" & sColor))
                                    End If
                                End If
                                drRowAdd.Item("IDNivel") = idNivel
                                drRowAdd.Item("Nivel_Hasta") = dHasta
                                drRowAdd.Item("Descripcion") = sTexto
                                ' The colour is stored as its ToArgb integer, so a value read from
                                ' six digits keeps alpha 0 in the table.
                                drRowAdd.Item("Color") = cColor.ToArgb
                                DTReturn.Rows.Add(drRowAdd)
                            End If
                        Next
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    Function COMM_GET_ModelosPorAgrupacion(IDAgrupacion As Integer) As DataTable
        Dim htPaquete As Hashtable
        Dim DTReturn As DataTable = Nothing
        Dim iStartPos As Integer
        Dim iEndPos As Integer
        Dim sContenido As String = ""
        Dim sContenidos As String = ""
        Dim sMarcadorTabla As String
        Dim sMarcadorInicioTabla As String
        Dim sMarcadorFinTabla As String

        If (IDAgrupacion > 0) And fMainForm.tcpCliente.Connected Then
            ' The request behind this call is sent three times, and only the last reply is parsed.
            sContenidos = ADMIN_GET_ModelosPorAgrupacion(IDAgrupacion)
            sMarcadorTabla = "MODELSBYGROUP"
            sMarcadorInicioTabla = "TABLE=" & sMarcadorTabla & ";"
            sMarcadorFinTabla = ";ENDTABLE=" & sMarcadorTabla
            sContenido = "IDMODEL;DEFAULTIDRANGE;DESC;MO;TU;WE;TH;FR;SA;SU"
            DTReturn = New DataTable
            DTReturn.Columns.Add("IDModelo", GetType(Integer))
            DTReturn.Columns.Add("IDNivel_Por_Defecto", GetType(Integer))
            DTReturn.Columns.Add("Descripcion", GetType(String))
            DTReturn.Columns.Add("L", GetType(Boolean))
            DTReturn.Columns.Add("M", GetType(Boolean))
            DTReturn.Columns.Add("X", GetType(Boolean))
            DTReturn.Columns.Add("J", GetType(Boolean))
            DTReturn.Columns.Add("V", GetType(Boolean))
            DTReturn.Columns.Add("S", GetType(Boolean))
            DTReturn.Columns.Add("D", GetType(Boolean))
            Dim iTotalEsperados As Integer
            Dim iPosInicioTabla As Integer
            Dim iPosFinTabla As Integer
            Dim sCadenaEsperada As String
            sCadenaEsperada = sMarcadorInicioTabla & sContenido
            sCadenaEsperada &= sMarcadorFinTabla
            ' Frame length without records: 20 + 48 + 23 = 91 characters. The reply must be longer
            ' than that to be parsed.
            iTotalEsperados = sCadenaEsperada.Length
            If sContenidos.Length > iTotalEsperados Then
                iPosInicioTabla = sContenidos.IndexOf(sMarcadorInicioTabla)
                ' If the header is missing, the search starts at -1 + 20 = 19, and the combined
                ' test below rejects the reply.
                iPosFinTabla = sContenidos.IndexOf(sMarcadorFinTabla, iPosInicioTabla + sMarcadorInicioTabla.Length)
                If (iPosInicioTabla >= 0) And (iPosFinTabla > iPosInicioTabla) Then
                    Dim sTrozoDeTablas As String
                    Dim iPosInicioRegistros As Integer
                    sTrozoDeTablas = sContenidos.Substring(sMarcadorInicioTabla.Length)
                    ' Cut at the end marker, so the text holds the field list, the record marker
                    ' and the records.
                    sTrozoDeTablas = sTrozoDeTablas.Substring(0, sTrozoDeTablas.IndexOf(sMarcadorFinTabla))
                    iPosInicioRegistros = sTrozoDeTablas.IndexOf(COMM_InicioRegistros_Marcador)
                    If iPosInicioRegistros > 0 Then
                        Try
                            sTrozoDeTablas = sTrozoDeTablas.Substring(iPosInicioRegistros + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicaciones", "COMM_GET_ModelosPorAgrupacion", "1", "", "")
                            sTrozoDeTablas = ""
                        End Try
                    End If

                    ' Removes a closing ";" and a one-character terminator when they are present,
                    ' as in the level reader.
                    If sTrozoDeTablas.Substring(sTrozoDeTablas.Length - 2) = ";" & MYSQL_FinRegistro Then sTrozoDeTablas = sTrozoDeTablas.Substring(0, sTrozoDeTablas.Length - 2)
                    If sTrozoDeTablas.Length > 0 Then
                        Dim aRegistrosDeDatos() As String = Strings.Split(sTrozoDeTablas, MYSQL_FinRegistro)
                        Dim sCampo As String = ""
                        If aRegistrosDeDatos.Length > 0 Then
                            Dim bL As Boolean
                            Dim bM As Boolean
                            Dim bX As Boolean
                            Dim bJ As Boolean
                            Dim bV As Boolean
                            Dim bS As Boolean
                            Dim bD As Boolean
                            Dim iIdModelo As Integer
                            Dim iIdNivelDefecto As Integer
                            Dim sDescripcion As String
                            Dim sRegistro As String
                            For iRegistro = 0 To aRegistrosDeDatos.Length - 1
                                sRegistro = aRegistrosDeDatos(iRegistro)
                                If sRegistro <> "" Then
                                    htPaquete = DividePaquete(sRegistro, sContenido)
                                    Dim drRowAdd As DataRow = DTReturn.NewRow
                                    iIdModelo = 0
                                    sCampo = "IDMODEL"
                                    If htPaquete.ContainsKey(sCampo) AndAlso IsNumeric(htPaquete.Item(sCampo)) Then
                                        ' An IDMODEL that is missing or not numeric gives 0.
                                        iIdModelo = htPaquete.Item(sCampo)
                                    End If
                                    iIdNivelDefecto = 0
                                    sCampo = "DEFAULTIDRANGE"
                                    If htPaquete.ContainsKey(sCampo) AndAlso IsNumeric(htPaquete.Item(sCampo)) Then
                                        iIdNivelDefecto = htPaquete.Item(sCampo)
                                    End If
                                    sDescripcion = ""
                                    sCampo = "DESC"
                                    If htPaquete.ContainsKey(sCampo) Then
                                        sDescripcion = htPaquete.Item(sCampo).ToString
                                        ' Undoes the "$CHR(59)" escaping in the description.
                                        sDescripcion = sDescripcion.Replace("$CHR(59)", ";")
                                    End If
                                    bL = False
                                    ' Field MO fills column L, TU fills M, and so on in the same
                                    ' order, down to SU, which fills D.
                                    sCampo = "MO"
                                    ' A day counts as set unless the value is "0" or "false" in
                                    ' any letter case. A missing field counts as not set.
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bL = True
                                    End If
                                    bM = False
                                    sCampo = "TU"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bM = True
                                    End If
                                    bX = False
                                    sCampo = "WE"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bX = True
                                    End If
                                    bJ = False
                                    sCampo = "TH"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bJ = True
                                    End If
                                    bV = False
                                    sCampo = "FR"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bV = True
                                    End If
                                    bS = False
                                    sCampo = "SA"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bS = True
                                    End If
                                    bD = False
                                    sCampo = "SU"
                                    If htPaquete.ContainsKey(sCampo) AndAlso ((htPaquete.Item(sCampo).ToString <> "0") And (htPaquete.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                        bD = True
                                    End If

                                    drRowAdd.Item("IDModelo") = iIdModelo
                                    drRowAdd.Item("IDNivel_Por_Defecto") = iIdNivelDefecto
                                    drRowAdd.Item("Descripcion") = sDescripcion
                                    drRowAdd.Item("L") = bL
                                    drRowAdd.Item("M") = bM
                                    drRowAdd.Item("X") = bX
                                    drRowAdd.Item("J") = bJ
                                    drRowAdd.Item("V") = bV
                                    drRowAdd.Item("S") = bS
                                    drRowAdd.Item("D") = bD
                                    DTReturn.Rows.Add(drRowAdd)
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Reads one model reply. It has general key=value fields, then a MODELDATES table, then a
    ''' MODELLEVELS table, all inside ACTION=AD_GET_MODELDETAILS … ENDACTION=AD_GET_MODELDETAILS.
    ''' The result is a DataSet with GENERALES (one row), FECHAS and HORAS. It is Nothing when the
    ''' id is not positive, the socket is closed, any of the three parts is missing or empty, or
    ''' IDGROUP is not numeric.
    ''' </summary>
    Function COMM_GET_DatosDeModelo(IDModelo As Integer) As DataSet
        Dim DTReturn As DataSet = Nothing
        Dim DTModelo As DataTable = Nothing
        Dim DTFechas As DataTable = Nothing
        Dim DTNiveles As DataTable = Nothing
        Dim sContenido As String = ""
        Dim sRegistro As String = ""
        Dim sResultado As String = ""
        ' Needs a positive id and an open connection, otherwise it returns Nothing without sending
        ' anything.
        If (IDModelo > 0) And fMainForm.tcpCliente.Connected Then
            Dim sContenidos As String = ""
            Dim htTemp As Hashtable
            Dim sMarcadorTabla As String
            Dim sMarcadorInicioTabla As String
            Dim sMarcadorFinTabla As String
            ' Raw reply or the NACK text from ADMIN_GET_DatosDeModelo.
            sContenidos = ADMIN_GET_DatosDeModelo(IDModelo)
            sMarcadorTabla = "AD_GET_MODELDETAILS"
            sMarcadorInicioTabla = "ACTION=" & sMarcadorTabla
            sMarcadorFinTabla = "ENDACTION=" & sMarcadorTabla
            Dim iTotalEsperados As Integer
            Dim iPosInicioTabla As Integer
            Dim iPosFinTabla As Integer
            ' The reply must exceed 26 + 29 = 55 characters before any marker is searched.
            If sContenidos.Length > (sMarcadorInicioTabla.Length + sMarcadorFinTabla.Length) Then
                iPosInicioTabla = sContenidos.IndexOf(sMarcadorInicioTabla)
                ' If the action marker is missing, the end search starts at -1 + 26 = 25, and the
                ' test below rejects the reply.
                iPosFinTabla = sContenidos.IndexOf(sMarcadorFinTabla, iPosInicioTabla + sMarcadorInicioTabla.Length)
                If (iPosInicioTabla >= 0) And (iPosFinTabla > iPosInicioTabla) Then
                    Dim iDesde As Integer
                    Dim iHasta As Integer
                    Dim iDesdeDates As Integer
                    Dim iDesdeLevels As Integer
                    Dim iHastaDates As Integer
                    Dim iHastaLevels As Integer
                    Dim sMarcadorTablaDates As String
                    Dim sMarcadorTablaLevels As String
                    Dim sMarcadorInicioTablaDates As String
                    Dim sMarcadorFinTablaDates As String
                    Dim sMarcadorInicioTablaLevels As String
                    Dim sMarcadorFinTablaLevels As String

                    sMarcadorTablaDates = "MODELDATES"
                    sMarcadorTablaLevels = "MODELLEVELS"

                    sMarcadorInicioTablaDates = "TABLE=" & sMarcadorTablaDates
                    iDesdeDates = sContenidos.IndexOf(sMarcadorInicioTablaDates)
                    ' Each start position is moved past its "TABLE=…" marker and one more
                    ' character, and each end position (2145, 2153) stops one character before its
                    ' "ENDTABLE=…" marker. A marker that is not found stays at -1 or 0 and fails
                    ' the test at 2155.
                    If iDesdeDates > 0 Then iDesdeDates = iDesdeDates + (sMarcadorInicioTablaDates.Length + 1)
                    iHastaDates = 0
                    ' "ENDTABLE=MODELDATES" also contains "TABLE=MODELDATES", so the start search
                    ' above finds the right marker only because the start comes first in the
                    ' reply.
                    sMarcadorFinTablaDates = "ENDTABLE=" & sMarcadorTablaDates
                    iHastaDates = sContenidos.IndexOf(sMarcadorFinTablaDates)
                    ' Subtracting one leaves out the character just before "ENDTABLE=".
                    If iHastaDates > 0 Then iHastaDates = iHastaDates - 1

                    sMarcadorInicioTablaLevels = "TABLE=" & sMarcadorTablaLevels
                    ' The same search for the levels table. Its start is moved 18 characters past
                    ' the first letter of the marker: 17 for "TABLE=MODELLEVELS" plus one.
                    iDesdeLevels = sContenidos.IndexOf(sMarcadorInicioTablaLevels)
                    If iDesdeLevels > 0 Then iDesdeLevels = iDesdeLevels + (sMarcadorInicioTablaLevels.Length + 1)

                    sMarcadorFinTablaLevels = "ENDTABLE=" & sMarcadorTablaLevels
                    iHastaLevels = sContenidos.IndexOf(sMarcadorFinTablaLevels)
                    If iHastaLevels > 0 Then iHastaLevels = iHastaLevels - 1

                    ' All four positions must be found, and each end must follow its start.
                    ' Otherwise the result stays Nothing.
                    If ((iDesdeDates > 0) And (iDesdeLevels > 0)) And (iHastaLevels > iDesdeLevels) And (iHastaDates > iDesdeDates) Then
                        ' The general fields are taken to start right after
                        ' "ACTION=AD_GET_MODELDETAILS", which is 26 characters, plus one, so at
                        ' position 27. This holds only when the reply begins with that marker.
                        iDesde = sMarcadorInicioTabla.Length + 1
                        Dim iTamanyo As Integer
                        Dim sGeneral As String = ""
                        'MODELDATES
                        If iDesdeDates > iDesde Then
                            ' iDesdeDates has already been moved 17 characters past the start of
                            ' "TABLE=MODELDATES" (16 characters plus one). Subtracting 27 + 16 + 2
                            ' makes sGeneral end one character before "TABLE=MODELDATES". Example:
                            ' marker at 100, iDesdeDates = 117, length = 117 - 45 = 72, so
                            ' sGeneral covers 27..98.
                            sGeneral = sContenidos.Substring(iDesde, iDesdeDates - (iDesde + sMarcadorInicioTablaDates.Length + 2))
                            iDesde = iDesdeDates
                            ' Example: iDesdeDates at 117 and ENDTABLE=MODELDATES at 200 give
                            ' iHastaDates 199 and a size of 82, so the text covers positions 117
                            ' to 198.
                            iTamanyo = iHastaDates - iDesdeDates
                            If (iDesde > 0) And (iTamanyo > 0) Then
                                ' From here sMarcadorTablaDates holds the table text, not the
                                ' marker name.
                                sMarcadorTablaDates = sContenidos.Substring(iDesde, iTamanyo)
                            Else
                                sMarcadorTablaDates = ""
                            End If
                            iDesde = iDesdeLevels
                            ' A size of zero or less gives an empty text, and the check at 2176
                            ' then returns Nothing.
                            iTamanyo = iHastaLevels - iDesdeLevels
                            If (iDesde > 0) And (iTamanyo > 0) Then
                                sMarcadorTablaLevels = sContenidos.Substring(iDesde, iTamanyo)
                            Else
                                sMarcadorTablaLevels = ""
                            End If
                            ' All three parts must be non-empty. Otherwise no table is built and
                            ' the result is Nothing.
                            If (sGeneral.Length > 0) And (sMarcadorTablaDates.Length > 0) And (sMarcadorTablaLevels.Length > 0) Then
                                ' DTNiveles holds the GENERALES table. Further down, DTModelo
                                ' holds HORAS.
                                DTNiveles = New DataTable("GENERALES")
                                DTNiveles.Columns.Add("IDModelo", GetType(Integer))
                                DTNiveles.Columns.Add("Descripcion", GetType(String))
                                DTNiveles.Columns.Add("IDAgrupacion", GetType(Integer))
                                DTNiveles.Columns.Add("Agrupacion", GetType(String))
                                DTNiveles.Columns.Add("IDNivelPorDefecto", GetType(Integer))
                                DTNiveles.Columns.Add("L", GetType(Boolean))
                                DTNiveles.Columns.Add("M", GetType(Boolean))
                                DTNiveles.Columns.Add("X", GetType(Boolean))
                                DTNiveles.Columns.Add("J", GetType(Boolean))
                                DTNiveles.Columns.Add("V", GetType(Boolean))
                                DTNiveles.Columns.Add("S", GetType(Boolean))
                                DTNiveles.Columns.Add("D", GetType(Boolean))


                                DTFechas = New DataTable("FECHAS")
                                DTFechas.Columns.Add("Desde", GetType(DateTime))
                                DTFechas.Columns.Add("Hasta", GetType(DateTime))

                                DTModelo = New DataTable("HORAS")
                                DTModelo.Columns.Add("IDNivel", GetType(Integer))
                                DTModelo.Columns.Add("HoraDesde", GetType(DateTime))
                                DTModelo.Columns.Add("HoraHasta", GetType(DateTime))
                                DTModelo.Columns.Add("Productivo", GetType(Boolean))

                                ''''''''''''''
                                ' GENERAL
                                ''''''''''''''
                                Dim bL As Boolean
                                Dim bM As Boolean
                                Dim bX As Boolean
                                Dim bJ As Boolean
                                Dim bV As Boolean
                                Dim bS As Boolean
                                Dim bD As Boolean
                                Dim aGeneral As Hashtable
                                Dim iIdModelo As Integer
                                Dim sDescripcion As String = ""
                                Dim iIdAgrupacion As Integer
                                Dim sAgrupacion As String
                                Dim iIdNivelDefecto As Integer
                                Dim sCampo As String
                                Dim sDatosRegistro As String = ""

                                ' The general block is parsed without a field list, as key=value
                                ' pairs.
                                aGeneral = DividePaquete(sGeneral)
                                iIdAgrupacion = 0
                                sAgrupacion = ""
                                iIdNivelDefecto = 0
                                bL = False
                                bM = False
                                bX = False
                                bJ = False
                                bV = False
                                bS = False
                                bD = False

                                sCampo = "IDGROUP"
                                ' Nothing below, including the DataSet, is built unless IDGROUP is
                                ' numeric. A reply without it therefore returns Nothing even when
                                ' both tables are present.
                                If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                    iIdAgrupacion = aGeneral.Item(sCampo)

                                    sCampo = "DESC"
                                    If aGeneral.ContainsKey(sCampo) Then
                                        ' DESC is taken as sent, and "$CHR(59)" is not turned back
                                        ' into ";" here.
                                        sDescripcion = aGeneral.Item(sCampo)
                                    End If
                                    sCampo = "GROUP"
                                    If aGeneral.ContainsKey(sCampo) Then
                                        sAgrupacion = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "DEFAULTLEVEL"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        ' A DEFAULTLEVEL that is missing or not numeric gives 0.
                                        iIdNivelDefecto = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "MO"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        ' The day flags come in as numeric text, and converting
                                        ' that text to Boolean gives False for "0" and True for
                                        ' any other number.
                                        bL = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "TU"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bM = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "WE"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bX = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "TH"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bJ = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "FR"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bV = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "SA"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bS = aGeneral.Item(sCampo)
                                    End If

                                    sCampo = "SU"
                                    If aGeneral.ContainsKey(sCampo) AndAlso IsNumeric(aGeneral.Item(sCampo)) Then
                                        bD = aGeneral.Item(sCampo)
                                    End If

                                    ' GENERALES gets one row per reply, built from the values just
                                    ' read.
                                    Dim drRowAdd As DataRow = DTNiveles.NewRow
                                    ' IDModelo is taken from the argument, not from the reply.
                                    drRowAdd.Item("IDModelo") = IDModelo
                                    drRowAdd.Item("Descripcion") = sDescripcion
                                    drRowAdd.Item("IDAgrupacion") = iIdAgrupacion
                                    drRowAdd.Item("Agrupacion") = sAgrupacion
                                    drRowAdd.Item("IDNivelPorDefecto") = iIdNivelDefecto
                                    drRowAdd.Item("L") = bL
                                    drRowAdd.Item("M") = bM
                                    drRowAdd.Item("X") = bX
                                    drRowAdd.Item("J") = bJ
                                    drRowAdd.Item("V") = bV
                                    drRowAdd.Item("S") = bS
                                    drRowAdd.Item("D") = bD

                                    DTNiveles.Rows.Add(drRowAdd)

                                    ''' '''''''''''''''''''
                                    ' FECHAS
                                    ''' '''''''''''''''''''

                                    sContenido = "FROM;TO"
                                    sResultado = ""

                                    ' The field list "FROM;TO" (7 characters) and three more
                                    ' characters are skipped, so records start at position 10 of
                                    ' the MODELDATES text. With a different field list this offset
                                    ' changes with it.
                                    If (sMarcadorTablaDates.Length > (sContenido.Length + 3)) Then
                                        sResultado = sMarcadorTablaDates.Substring(sContenido.Length + 3)
                                        ' Records are split on the whole MYSQL_FinRegistro text,
                                        ' and empty pieces are skipped.
                                        Dim aRegistrosDeDatos() As String = Strings.Split(sResultado, MYSQL_FinRegistro)
                                        Dim sCampos As String = ""
                                        Dim dDesde As DateTime
                                        Dim dHasta As DateTime
                                        Dim drFecha As DataRow
                                        If aRegistrosDeDatos.Length > 0 Then
                                            Dim iTras As Integer = 0
                                            For iRegistro = 0 To aRegistrosDeDatos.Length - 1
                                                sRegistro = aRegistrosDeDatos(iRegistro)
                                                If (sRegistro <> "") Then
                                                    htTemp = DividePaquete(sRegistro, sContenido)
                                                    drFecha = DTFechas.NewRow
                                                    dDesde = New DateTime(1, 1, 1, 0, 0, 0)
                                                    ' FROM and TO are tested separately. Either one that
                                                    ' fails keeps year 1 at 00:00.
                                                    If htTemp.ContainsKey("FROM") AndAlso IsDate(htTemp.Item("FROM").ToString) Then
                                                        dDesde = CDate(htTemp.Item("FROM").ToString)
                                                    End If

                                                    dHasta = New DateTime(1, 1, 1, 0, 0, 0)
                                                    If htTemp.ContainsKey("TO") AndAlso IsDate(htTemp.Item("TO").ToString) Then
                                                        dHasta = CDate(htTemp.Item("TO").ToString)
                                                    End If

                                                    drFecha.Item("Desde") = dDesde
                                                    drFecha.Item("Hasta") = dHasta
                                                    DTFechas.Rows.Add(drFecha)
                                                End If
                                            Next
                                        End If
                                    End If

                                    ''' '''''''''''''''''''
                                    ' HORAS
                                    ''' '''''''''''''''''''

                                    sContenido = "LEVELID;FROM;TO;PRODUCTIVE"
                                    sResultado = ""

                                    ' Same skip for the level table: "LEVELID;FROM;TO;PRODUCTIVE"
                                    ' is 26 characters, so records start at 29.
                                    If (sMarcadorTablaLevels.Length > (sContenido.Length + 3)) Then
                                        ' Records follow the 26-character field list and three
                                        ' more characters.
                                        sResultado = sMarcadorTablaLevels.Substring(sContenido.Length + 3)
                                        Dim aRegistrosDeDatos() As String = Strings.Split(sResultado, MYSQL_FinRegistro)
                                        Dim sCampos As String = ""
                                        Dim dDesde As DateTime
                                        Dim dHasta As DateTime
                                        Dim sTexto As String
                                        Dim sDato As String = ""
                                        Dim drHora As DataRow
                                        If aRegistrosDeDatos.Length > 0 Then
                                            Dim iTras As Integer = 0
                                            For iRegistro = 0 To aRegistrosDeDatos.Length - 1
                                                sRegistro = aRegistrosDeDatos(iRegistro)
                                                If (sRegistro <> "") Then
                                                    htTemp = DividePaquete(sRegistro, sContenido)
                                                    drHora = DTModelo.NewRow
                                                    dDesde = New DateTime(1, 1, 1, 0, 0, 0)
                                                    If htTemp.ContainsKey("FROM") AndAlso IsDate(htTemp.Item("FROM").ToString) Then
                                                        dDesde = CDate(htTemp.Item("FROM").ToString)
                                                    End If

                                                    dHasta = New DateTime(1, 1, 1, 0, 0, 0)
                                                    If htTemp.ContainsKey("TO") AndAlso IsDate(htTemp.Item("TO").ToString) Then
                                                        dHasta = CDate(htTemp.Item("TO").ToString)
                                                    End If

                                                    Dim iIdNivel As Integer = 0
                                                    sCampo = "LEVELID"
                                                    ' A LEVELID that is missing or not numeric gives 0.
                                                    If htTemp.ContainsKey(sCampo) AndAlso IsNumeric(htTemp.Item(sCampo)) Then
                                                        iIdNivel = htTemp.Item(sCampo)
                                                    End If
                                                    Dim bProductivo As Boolean = False
                                                    sCampo = "PRODUCTIVE"
                                                    ' Productive unless the value is "0" or "false" in
                                                    ' any letter case. A missing field counts as not
                                                    ' productive.
                                                    If htTemp.ContainsKey(sCampo) AndAlso ((htTemp.Item(sCampo).ToString <> "0") And (htTemp.Item(sCampo).ToString.ToUpper <> "FALSE")) Then
                                                        bProductivo = True
                                                    End If

                                                    drHora.Item("IDNivel") = iIdNivel
                                                    drHora.Item("HoraDesde") = dDesde
                                                    drHora.Item("HoraHasta") = dHasta
                                                    drHora.Item("Productivo") = bProductivo
                                                    DTModelo.Rows.Add(drHora)
                                                End If
                                            Next
                                        End If
                                    End If

                                    ' The DataSet is created only after all three tables are
                                    ' filled. Any earlier exit leaves the result Nothing.
                                    DTReturn = New DataSet
                                    DTReturn.Tables.Add(DTNiveles)
                                    DTReturn.Tables.Add(DTFechas)
                                    DTReturn.Tables.Add(DTModelo)


                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Requests CFISC_LISTA_CIERRES_FISCALES for one device when the id is positive and the socket
    ''' is open. Otherwise it returns Nothing without sending anything.
    ''' </summary>
    Function GET_CFISC_ListaCierresFiscales_PorDispositivo(ByVal iIDDispositivo As Integer) As DataTable
        Dim DTReturn As DataTable = Nothing
        Dim sContenido As String = ""
        sContenido = "CFISC_LISTA_CIERRES_FISCALES"
        If sContenido <> "" Then

            If (iIDDispositivo > 0) And fMainForm.tcpCliente.Connected Then
                Dim htParametros As New Hashtable
                htParametros.Add("ID", iIDDispositivo.ToString())
                DTReturn = COMM_GET_PideTABLA(sContenido, htParametros)
            End If

        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' The request type is trimmed and uppercased. An unknown type returns Nothing without sending
    ''' anything. STARTBILL is sent only for CURVAS and CURVAS_H, and only when it reads as a date.
    ''' </summary>
    Function GET_CFISC_Dispositivo_DesdeHasta(ByVal iIDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date, ByVal sTipoPeticion As String, ByVal sDiaInicioFacturacion As String) As DataTable
        Dim DTReturn As DataTable = Nothing
        Dim sContenido As String = ""
        ' Normalised, so "curvas" and " CURVAS " choose the same case.
        sTipoPeticion = sTipoPeticion.Trim.ToUpper
        Select Case sTipoPeticion
            Case "CIERRE"
                sContenido = "CFISC_CIERRE"
                ' The closure requests never send STARTBILL, whatever the caller passed.
                sDiaInicioFacturacion = ""
            Case "CIERRE_FISCAL"
                sContenido = "CFISC_CIERRE_FISCAL"
                sDiaInicioFacturacion = ""
            Case "CURVAS"
                sContenido = "CFISC_CURVAS"
                ' A billing-start text that IsDate rejects is dropped, and the request goes out
                ' without STARTBILL.
                If Not IsDate(sDiaInicioFacturacion) Then sDiaInicioFacturacion = ""
            Case "CURVAS_H"
                sContenido = "CFISC_CURVAS_H"
                If Not IsDate(sDiaInicioFacturacion) Then sDiaInicioFacturacion = ""
        End Select
        If sContenido <> "" Then
            Dim dFechaTemp As Date
            If (iIDDispositivo > 0) And fMainForm.tcpCliente.Connected Then
                ' Reversed dates are swapped so FROM is never later than TO.
                If (dDesde > dHasta) Then
                    dFechaTemp = dDesde
                    dDesde = dHasta
                    dHasta = dFechaTemp
                End If
                Dim htParametros As New Hashtable
                htParametros.Add("ID", iIDDispositivo.ToString())
                ' Dates go out as yyyy-MM-dd, and any time of day is dropped.
                htParametros.Add("FROM", dDesde.ToString("yyyy-MM-dd"))
                htParametros.Add("TO", dHasta.ToString("yyyy-MM-dd"))
                If sDiaInicioFacturacion <> "" Then htParametros.Add("STARTBILL", sDiaInicioFacturacion)
                DTReturn = COMM_GET_PideTABLA(sContenido, htParametros)
            End If
        End If
        Return DTReturn
    End Function

    ''' <summary>
    ''' Requests CFISC_DATOSFISCALES for one device. There is no id or connection check here, unlike
    ''' the two requests above.
    ''' </summary>
    Function GET_CFISC_DatosFiscales(ByVal IDDispositivo As Integer) As DataTable
        Dim DTReturn As DataTable = Nothing
        Dim htParametros As New Hashtable
        htParametros.Add("ID", IDDispositivo.ToString())
        DTReturn = COMM_GET_PideTABLA("CFISC_DATOSFISCALES", htParametros)
        Return DTReturn
    End Function

#End Region


    ''' <summary>
    ''' Returns -1 when the reply shows no success, 0 on "SET=OK", or the number after "UPDATED=".
    ''' Everything after the marker must be numeric. Example: "SET=OK;UPDATED=3" gives 3, but
    ''' "UPDATED=3;X=1" is not numeric and keeps 0 or -1.
    ''' </summary>
    Public Function ADMIN_SET_PrecioPorPeriodo(IDPeriodoPrecio As Integer, IDPeriodo As Integer, dFechaDesde As Date, dPrecio As Double) As Integer
        ' -1 means the reply showed neither SET=OK nor a usable UPDATED count.
        Dim iReturn As Integer = -1
        Dim sEnvio As String = ""
        Dim sRespuesta As String = ""
        Dim sCadenaBusca As String
        sEnvio = AnexaAComunicacion("ACTION", "AD_SET_RANGEPRICE")
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "SET_IDRANGEPRICE", IDPeriodoPrecio.ToString)
        sEnvio = AnexaAComunicacion(sEnvio, "SET_IDRANGE", IDPeriodo.ToString)
        ' Only the date part of dFechaDesde goes out.
        sEnvio = AnexaAComunicacion(sEnvio, "SET_FROM", dFechaDesde.ToString("yyyy-MM-dd"))
        ' N2USA makes the price use a point as decimal separator.
        sEnvio = AnexaAComunicacion(sEnvio, "SET_PRICE", N2USA(dPrecio.ToString))
        sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        sRespuesta = sRespuesta.Trim
        ' SET=OK on its own gives 0. An UPDATED count found below replaces it.
        If (sRespuesta.Contains("SET=OK")) Then iReturn = 0
        sCadenaBusca = "UPDATED="
        If sRespuesta.Contains(sCadenaBusca) Then
            ' Everything after the first "UPDATED=" is kept. Example: "SET=OK;UPDATED=12" leaves
            ' "12", which is numeric.
            sRespuesta = sRespuesta.Substring(sRespuesta.IndexOf(sCadenaBusca) + sCadenaBusca.Length)
            If IsNumeric(sRespuesta) Then
                iReturn = CInt(sRespuesta)
            End If
        End If

        Return iReturn
    End Function

    ''' <summary>
    ''' The caller builds the request. COMMID is appended last here, where the other builders place
    ''' it second.
    ''' </summary>
    Public Function ADMIN_SET_DetallesDeModelo(sEnvio As String) As Boolean
        Dim bReturn As Boolean = False
        Dim sRespuesta As String = ""
        sEnvio = AnexaAComunicacion(sEnvio, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sEnvio, OPC_EsperaComunicacion)
        ' True only when the reply contains SET=OK. An empty reply gives False.
        If sRespuesta.Contains("SET=OK") Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Only builds the request string; nothing is sent.
    ''' </summary>
    Function ADMIN_SET_Accion(IDAccion As Integer, IDCliente As Integer, Descripcion As String, SMS_Destino As String, SMS_Titulo As String, SMS_Mensaje As String, EMAIL_Correos As String, EMAIL_Asunto As String, EMAIL_Mensaje As String) As String
        Dim Envio As String
        Envio = AnexaAComunicacion("ACTION", "AD_SET_ACTION")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "SET_IDACCION", IDAccion.ToString)
        Envio = AnexaAComunicacion(Envio, "SET_IDCLIENTE", IDCliente.ToString)
        ' Text values are appended as given, with no "$CHR(59)" escaping, unlike the creation
        ' requests further down.
        Envio = AnexaAComunicacion(Envio, "SET_DESCRIPCION", Descripcion)
        Envio = AnexaAComunicacion(Envio, "SET_SMS_DESTINO", SMS_Destino)
        Envio = AnexaAComunicacion(Envio, "SET_SMS_TITULO", SMS_Titulo)
        Envio = AnexaAComunicacion(Envio, "SET_SMS_MENSAJE", SMS_Mensaje)
        Envio = AnexaAComunicacion(Envio, "SET_EMAIL_DESTINO", EMAIL_Correos)
        Envio = AnexaAComunicacion(Envio, "SET_EMAIL_ASUNTO", EMAIL_Asunto)
        Envio = AnexaAComunicacion(Envio, "SET_EMAIL_MENSAJE", EMAIL_Mensaje)
        Return Envio
    End Function

    ''' <summary>
    ''' Only builds the request string; nothing is sent.
    ''' </summary>
    Function ADMIN_SET_GROUP(IDAgrupacion As Integer, Agrupacion As String, Observaciones As String) As String
        ' The group name and observations go out as given. The caller is the one that sends the
        ' text.
        Dim Envio As String
        Envio = AnexaAComunicacion("ACTION", "AD_SET_GROUP")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "SET_IDGROUP", IDAgrupacion.ToString)
        Envio = AnexaAComunicacion(Envio, "SET_GROUP", Agrupacion)
        Envio = AnexaAComunicacion(Envio, "SET_OBS", Observaciones)
        Return Envio
    End Function

    ''' <summary>
    ''' Sends AD_EXEC_ACTION_REMOVE for one action and returns True only when the reply contains
    ''' EXEC=OK.
    ''' </summary>
    Public Function EXEC_Accion_Eliminar(IDAccion As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_ACTION_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDACTION", IDAccion.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Sends AD_EXEC_RATE_REMOVE for one rate. The result is True only when the reply contains
    ''' EXEC=OK.
    ''' </summary>
    Public Function EXEC_Tarifa_Eliminar(IDTarifa As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATE_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE", IDTarifa.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Removes a rating group by id. The result follows the EXEC=OK text in the reply.
    ''' </summary>
    Public Function EXEC_GrupoTarificacion_Eliminar(IDGrupoTarificacion As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATESGROUP_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATESGROUP", IDGrupoTarificacion.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Links a rate to a device from a given date. The four EXEC_ values go out in the order shown,
    ''' and success is read from EXEC=OK.
    ''' </summary>
    Public Function EXEC_TarifaDeDispositivo_Vincular(iIDGT_Tarifa As Integer, IDTarifa As Integer, IDDispositivo As Integer, dDesde As Date) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEVICERATE_LINK")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGT_RATE", iIDGT_Tarifa.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE", IDTarifa.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", IDDispositivo.ToString)
        ' Only the date part of dDesde is sent.
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", dDesde.ToString("yyyy-MM-dd"))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Unlinks one device-rate record by its own id, not by the rate id or the device id.
    ''' </summary>
    Public Function EXEC_TarifaDeDispositivo_Desvincular(IDTarifa_Dispositivo As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEVICERATE_UNLINK")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE_DEV", IDTarifa_Dispositivo.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Adds a device to a rating group from a date. True on EXEC=OK.
    ''' </summary>
    Public Function EXEC_DispositivoEnGrupoDeTarificacion_Vincular(iIDGT As Integer, iIDDispositivo As Integer, dDesde As Date) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEV_IN_GT_LINK")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGT", iIDGT.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", iIDDispositivo.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", dDesde.ToString("yyyy-MM-dd"))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Removes one device-in-group link by the link's own id.
    ''' </summary>
    Public Function EXEC_DispositivoEnGrupoDeTarificacion_Desvincular(iIDGT_Dispositivo As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEV_IN_GT_UNLINK")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGT_DEVICE", iIDGT_Dispositivo.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns the UPDATED count, or 0 when the reply has none.
    ''' </summary>
    Public Function EXEC_ActualizarPrecioEnPeriodo(IDPeriodo_Precio As Integer, dPrecio As Double) As Integer
        Dim iReturn As Integer = 0 'No se ha producido Upgrade
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        Envio = AnexaAComunicacion("ACTION", "AD_SET_PERIODPRICE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "ID", IDPeriodo_Precio.ToString)
        ' N2USA is given the price's text in the current culture, the same conversion the other
        ' price requests use.
        Envio = AnexaAComunicacion(Envio, "SET_PRICE", N2USA(dPrecio.ToString))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        ' The Contains test skips parsing replies that cannot hold the count.
        If Resultado.Contains("UPDATED=") Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("UPDATED") AndAlso IsNumeric(aPaquete.Item("UPDATED")) Then
                iReturn = aPaquete.Item("UPDATED")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Starts a new model for a group from two dates, a week type and an apply-from date. True on
    ''' EXEC=OK.
    ''' </summary>
    Public Function EXEC_NuevoModeloDesdeAsistente(iIDAgrupacion As Integer, dDesde As Date, dHasta As Date, iTipoSemana As Integer, dAplicarDesde As Date) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_NEWMODELBYWIZARD")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_ID", iIDAgrupacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", dDesde.ToString("yyyy-MM-dd"))
        Envio = AnexaAComunicacion(Envio, "EXEC_TO", dHasta.ToString("yyyy-MM-dd"))
        ' The week type goes out as its number, and no range check is made here.
        Envio = AnexaAComunicacion(Envio, "EXEC_TYPEOFWEEK", iTipoSemana.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_APPLYFROM", dAplicarDesde.ToString("yyyy-MM-dd"))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns the UPDATED count after EXEC=OK, or 0 otherwise. In this request EXEC_FROM is placed
    ''' before EXEC_IDDEV.
    ''' </summary>
    Public Function EXEC_EstablecerPeriodosEnQH(IDTarifa As Integer, iIDDispositivo As Integer, dFechaDesde As Date) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_SETPERIODSINQH")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE", IDTarifa.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", dFechaDesde.ToString("yyyy-MM-dd"))
        Envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", iIDDispositivo.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("UPDATED") AndAlso IsNumeric(aPaquete.Item("UPDATED")) Then
                iReturn = aPaquete.Item("UPDATED")
            End If
        End If

        Return iReturn
    End Function

    ''' <summary>
    ''' ";" in the name is escaped as "$CHR(59)" so it does not split the field. Returns the new
    ''' IDRATE, or 0 when the reply has no "EXEC=OK" or no numeric IDRATE.
    ''' </summary>
    Public Function EXEC_Tarifas_Crear(IDTarifaPlantilla As Integer, IDCliente As Integer, iIDDispositivo As Integer, sNombre As String, dFechaDesde As Date) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        ' Example: "Plan A;B" goes out as "Plan A$CHR(59)B", which the readers turn back into ";".
        sNombre = sNombre.Replace(";", "$CHR(59)")
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATEFROMTEMPLATE_NEW")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE_TEMPLATE", IDTarifaPlantilla.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDCUSTOMER", IDCliente)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", iIDDispositivo)
        Envio = AnexaAComunicacion(Envio, "EXEC_NAME", sNombre)
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", dFechaDesde.ToString("yyyy-MM-dd"))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        ' IndexOf >= 0 works like Contains here. Without EXEC=OK the reply is not parsed and 0 is
        ' returned.
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDRATE") AndAlso IsNumeric(aPaquete.Item("IDRATE")) Then
                iReturn = aPaquete.Item("IDRATE")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Returns the new IDRATESGROUP, or 0 when it is not confirmed.
    ''' </summary>
    Public Function EXEC_GrupoTarificacion_Crear(IDCliente As Integer, sNombre As String, sObservaciones As String) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        ' Only the name is escaped, and the observations go out as given.
        sNombre = sNombre.Replace(";", "$CHR(59)")
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATESGROUP_NEW")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDCUSTOMER", IDCliente)
        Envio = AnexaAComunicacion(Envio, "EXEC_NAME", sNombre)
        Envio = AnexaAComunicacion(Envio, "EXEC_TXT", sObservaciones)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDRATESGROUP") AndAlso IsNumeric(aPaquete.Item("IDRATESGROUP")) Then
                iReturn = aPaquete.Item("IDRATESGROUP")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Returns the new IDGROUP, or 0 when it is not confirmed.
    ''' </summary>
    Public Function EXEC_Agrupacion_Crear(IDCliente As Integer, sNombre As String) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        ' The group name is escaped in the same way as the rate name.
        sNombre = sNombre.Replace(";", "$CHR(59)")
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_GROUP_NEW")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDCUSTOMER", IDCliente)
        Envio = AnexaAComunicacion(Envio, "EXEC_GROUPNAME", sNombre)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDGROUP") AndAlso IsNumeric(aPaquete.Item("IDGROUP")) Then
                iReturn = aPaquete.Item("IDGROUP")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' Removes one group by id. True on EXEC=OK.
    ''' </summary>
    Public Function EXEC_Agrupacion_Eliminar(IDAgrupacion As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_GROUP_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGROUP", IDAgrupacion.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function


    ''' <summary>
    ''' Unlinks one rate from a rating group by the link's own id. True on EXEC=OK.
    ''' </summary>
    Public Function EXEC_GT_Tarifa_Eliminar(IDGT_Tarifa As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATE_IN_GT_UNLINK")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGT_RATE", IDGT_Tarifa.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Removes one model by id. True on EXEC=OK.
    ''' </summary>
    Public Function EXEC_Modelo_Eliminar(IDModelo As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_MODEL_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDMODEL", IDModelo.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Removes one level by id. True on EXEC=OK.
    ''' </summary>
    Public Function EXEC_Agrupacion_Nivel_Eliminar(IDNivel As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RANGE_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRANGE", IDNivel.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Removes one PUE by id. True on EXEC=OK.
    ''' </summary>
    Public Function ADMIN_EXEC_EliminarPUE(ByVal IDPUE As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_PUE_REMOVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDPUE", IDPUE.ToString)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function


    ''' <summary>
    ''' Returns the new IDGROUPDEV, or 0 when it is not confirmed. EXEC_SUM is 1 when bSuma is True
    ''' and 0 otherwise.
    ''' </summary>
    Function EXEC_VincularDispositivoAAgrupacion(IDAgrupacion As Integer, IDDispositivo As Integer, bSuma As Boolean) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEV_IN_GROUP_NEW")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGROUP", IDAgrupacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", IDDispositivo.ToString)
        ' IIf gives 0 for False and 1 for True.
        Envio = AnexaAComunicacion(Envio, "EXEC_SUM", IIf(bSuma = False, 0, 1))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDGROUPDEV") AndAlso IsNumeric(aPaquete.Item("IDGROUPDEV")) Then
                iReturn = aPaquete.Item("IDGROUPDEV")
            End If
        End If
        Return iReturn
    End Function


    ''' <summary>
    ''' Returns the new IDGT_RATE, or 0 when it is not confirmed.
    ''' </summary>
    Function EXEC_GT_Tarifa_Añadir(IDGT As Integer, IDTarifa As Integer, Desde As Date) As Integer
        Dim iReturn As Integer = 0
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RATE_IN_GT_NEW")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGT", IDGT.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRATE", IDTarifa.ToString)
        ' Only the date part goes out.
        Envio = AnexaAComunicacion(Envio, "EXEC_FROM", Desde.ToString("yyyy-MM-dd"))
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDGT_RATE") AndAlso IsNumeric(aPaquete.Item("IDGT_RATE")) Then
                iReturn = aPaquete.Item("IDGT_RATE")
            End If
        End If
        Return iReturn
    End Function

    Function EXEC_DesvincularDispositivoDeAgrupacion(IDAgrupacion As Integer, IDDispositivo As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim Envio As String = ""
        Dim Resultado As String = ""
        ' VB names ignore case, so envio and resultado are the same variables as Envio and
        ' Resultado.
        envio = AnexaAComunicacion("ACTION", "AD_EXEC_DEV_IN_GROUP_REMOVE")
        envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        envio = AnexaAComunicacion(Envio, "EXEC_IDGROUP", IDAgrupacion.ToString)
        envio = AnexaAComunicacion(Envio, "EXEC_IDDEV", IDDispositivo.ToString)
        resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.Contains("EXEC=OK")) Then bReturn = True
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns the IDRANGE from the reply, or 0 when it is not confirmed. dHasta goes out with a
    ''' point decimal.
    ''' </summary>
    Function EXEC_NivelPorAgrupacion(IDAgrupacion As Integer, IDNivel As Integer, dHasta As Double, sDescripcion As String, cColor As Color) As Integer
        Dim iReturn As Integer = 0
        Dim sHasta As String = dHasta.ToString
        Dim sColor As String
        Dim sAuxiliar As String
        If CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator <> "." Then sHasta = N2USA(sHasta)
        ' Trimmed before sending. No "$CHR(59)" escaping is applied to the description.
        sDescripcion = sDescripcion.Trim
        ' Hex of ToArgb has eight digits whenever alpha is 0x10 or more, and the first two are
        ' then dropped so only RRGGBB is sent. Example: opaque red 0xFFFF0000 gives "FFFF0000",
        ' which is sent as "FF0000". With alpha 0 the hex text is shorter and is sent whole, e.g.
        ' Color.Transparent (0x00FFFFFF) gives "FFFFFF". Read back at 1934, either form yields
        ' alpha 0.
        sColor = Hex(cColor.ToArgb)
        If sColor.Length = 8 Then sColor = sColor.Substring(2, 6)
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Dim aPaquete As Hashtable
        Envio = ""
        Resultado = ""
        Envio = AnexaAComunicacion("ACTION", "AD_EXEC_RANGE_SAVE")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDGROUP", IDAgrupacion.ToString)
        Envio = AnexaAComunicacion(Envio, "EXEC_IDRANGE", IDNivel.ToString)
        ' EXEC_TO is built from dHasta through N2USA, the same way SET_PRICE is built in the price
        ' requests.
        Envio = AnexaAComunicacion(Envio, "EXEC_TO", N2USA(dHasta.ToString))
        Envio = AnexaAComunicacion(Envio, "EXEC_DESC", sDescripcion)
        Envio = AnexaAComunicacion(Envio, "EXEC_COLOR", sColor)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        If (Resultado.IndexOf("EXEC=OK") >= 0) Then
            aPaquete = DividePaquete(Resultado)
            If aPaquete.ContainsKey("IDRANGE") AndAlso IsNumeric(aPaquete.Item("IDRANGE")) Then
                iReturn = aPaquete.Item("IDRANGE")
            End If
        End If
        Return iReturn
    End Function

    ''' <summary>
    ''' The value is cut from position 17, the length of "ESCONTADORFISCAL=", as if the reply begins
    ''' with that marker. The "0" prefix makes an empty value read as False, and "01" reads as True.
    ''' </summary>
    Public Function COMM_CFISC_EsContadorFiscal(iIDDispositivo As Integer) As Boolean
        Dim bReturn As Boolean = False
        Dim iPosResultado As Integer
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "GET_CFISC_ESCONTADORFISCAL")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "ID", iIDDispositivo)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        Dim sCadenaBusca As String = "ESCONTADORFISCAL="
        Resultado = Resultado.Trim
        iPosResultado = Resultado.IndexOf(sCadenaBusca)
        If iPosResultado >= 0 Then
            ' Example: "ESCONTADORFISCAL=1" leaves "1", which the prefix turns into "01" and which
            ' reads as True. "=0" gives "00", which reads as False.
            Dim sTemporal = "0" & Resultado.Substring(sCadenaBusca.Length).Trim
            If IsNumeric(sTemporal) Then bReturn = sTemporal
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Same parsing as above: the text after "IDDEV=" at the start of the reply, with "0" prefixed,
    ''' so an empty value gives 0.
    ''' </summary>
    Public Function COMM_DameIDDispositivoDeAgrupacion(iIDAgrupacion As Integer) As Integer
        Dim iReturn As Integer = 0
        Dim iPosResultado As Integer
        Dim Envio As String = ""
        Dim Resultado As String = ""
        Envio = AnexaAComunicacion("ACTION", "GET_DEVICEBYGROUP")
        Envio = AnexaAComunicacion(Envio, "COMMID", PROP_IDComunicacion.ToString)
        Envio = AnexaAComunicacion(Envio, "ID", iIDAgrupacion)
        Resultado = COMM_GET_Envio_SINCRONO(Envio, OPC_EsperaComunicacion)
        Dim sCadenaBusca As String = "IDDEV="
        Resultado = Resultado.Trim
        iPosResultado = Resultado.IndexOf(sCadenaBusca)
        If iPosResultado >= 0 Then
            ' Example: "IDDEV=42" leaves "42", which the prefix turns into "042", and the result
            ' is stored as 42.
            Dim sTemporal = "0" & Resultado.Substring(sCadenaBusca.Length).Trim
            ' The numeric text is assigned to the Integer result, so a decimal such as "042.7"
            ' would be rounded.
            If IsNumeric(sTemporal) Then iReturn = sTemporal
        End If
        Return iReturn
    End Function

End Module
