Module mdlComunicacion_ConsultasEspeciales

#Region "COMM_GET_ESP_PideDispositivosPorCliente"

    ''' <summary>
    ''' Obtener dispositivos de un cliente; FUNCION ESPECIAL Y SINCRONIZADA
    ''' </summary>
    ''' <remarks>Esta función recupera desde el Servidor la información de los dispositivos del cliente seleccionado.
    ''' Realiza la comunicación y recepción de datos de forma síncrona, esperando y analizando la información recibida.
    ''' Dado que de momento sólo se usa para Servicio Técnico y debe ser ágil, no utiliza tabla temporal en DiskDB, sino que la información recibida se convierte directamente a tabla dt.
    ''' </remarks>
    Public Function COMM_GET_ESP_PideDispositivosPorCliente(ByVal IDCliente As Integer, ByVal IncluirConGrupoTarificacion As Boolean) As DataTable

        ' Stays Nothing when the customer id is not positive or the socket is not connected.
        ' Otherwise a table with its columns is returned, with no rows when the reply does not
        ' match the expected table, so callers must handle both results.
        Dim dt As DataTable = Nothing

        ' And does not short-circuit, so Connected is read even when the id is zero or negative.
        If IDCliente > 0 And fMainForm.tcpCliente.Connected = True Then

            '# Declaración de variables -----------------------------------------------------------------------------------------------------
            Dim sTablaControl As String

            Dim sComm As String = ""
            Dim sRespuesta As String = ""
            Dim sUltimoCaracter As String

            Dim EsperaSegundos As Integer

            Dim bTodoOK As Boolean = True
            Dim htLinea As Hashtable

            Dim sCapCuerpoTabla As String

            Dim iSubCadenaCabecera As Integer
            Dim sSubCadenaIniTabla As String
            Dim sSubCadenaFinTabla As String

            Dim sSubCadenaTabla As String

            Dim iPosCapFinRCV As Integer

            Dim tPos As Integer

            '# Inicialización de variables --------------------------------------------------------------------------------------------------
            ' La función en cliente, recibe el mensaje, lo decodifica, envía una respuesta de Comando Verificado y lo retorna en cadena de texto. bTodoOK no es necearia, salvo que se haga algún proceso de verificación, de momento siempre es TRUE.
            Dim sCapLinea As String

            '# Envío comunicación al Servidor -----------------------------------------------------------------------------------------------
            'Tener en cuenta que todas las variables se han de "limpiar" antes de asignarles datos.
            sComm = AnexaAComunicacion("ACTION", "GETDEVICESBYCUSTOMER")
            sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString())
            sComm = AnexaAComunicacion(sComm, "ID", IDCliente.ToString())
            ' When True, no parameter is sent at all; only the False case appears in the request.
            If Not IncluirConGrupoTarificacion Then
                sComm = AnexaAComunicacion(sComm, "INCLUDEWITHRATESGROUP", "FALSE")
            End If

            EsperaSegundos = OPC_EsperaComunicacion * 2  'Multiplico por 2 ya que la transferencia Cliente-Server está comprimida y añade tiempo de proceso.
            sRespuesta = COMM_GET_Envio_SINCRONO(sComm, EsperaSegundos)

            'En la recepción de la comunicación se elimina el último Carácter de Retorno de Carro o de Línea, en caso de que lo hubiera
            '(Lo añade el Servidor, y en este punto, tenemos la comunicación cargada aún; ya no es así en el procesado de cada mensaje dentro de la cadena global de mensajes).
            Do While sRespuesta.Length > 0
                ' Verifico el carácter Ascii del último carácter:
                sUltimoCaracter = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                ' 10 is LF and 13 is CR. Any run of them at the end is removed, one character per
                ' pass.
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    'Elimino el último carácter:
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    'En caso de no encontrar más, salgo del bucle.
                    Exit Do
                End If
            Loop

            '# Verificación previa y búsqueda del identificador de la tabla
            'Ya se ha decodificado el mensaje y se ha mandado el COMM_CV, se sabe que hay datos en la tabla. El Servidor, una vez que recpcione el COMM_CV elimina en nombre de la tabla de la caché, no se puede buscar el marcador de inicio de fila antes.
            sCapLinea = "IDDEV;NAME;ZONE" 'Formado por Cod. Integer de la tabla y lista de ColReq.
            ' The table name builds both the start and end markers, so it must match the name in
            ' the reply, as in "TABLE=DEVICESBYCUSTOMER;" at its start.
            sTablaControl = "DEVICESBYCUSTOMER"

            'Longitud de la cadena de Cabecera que lleva el Nombre de la tabla (Ej.: TABLE=NPCONSUMPTIONS_BYDAYANDPERIOD;) + Longitud del marcador de final de tabla (Ej.: ;ENDTABLE=NPCONSUMPTIONS_BYDAYANDPERIOD)
            iSubCadenaCabecera = CStr("TABLE=" & sTablaControl & ";" & sCapLinea & ";ENDTABLE=" & sTablaControl).Length
            'Cadena de Cabecera que lleva el Nombre de la tabla y las Columnas requeridas
            sCapCuerpoTabla = sCapLinea

            'Se crea la tabla y sus Columnas 
            dt = New DataTable
            '_____________________________________________________________
            dt.Columns.Add("IDDispositivo", GetType(Double))
            dt.Columns.Add("Descripcion", GetType(String))
            dt.Columns.Add("Zona", GetType(String))
            '_____________________________________________________________

            'Si se superan estas verificaciones, es que el mensaje ha sido bien transmitido y que contiene información de la tabla solicitada y que, al menos, corresponde a la tabla esperadas 
            sSubCadenaIniTabla = "TABLE=" & sTablaControl & ";"
            sSubCadenaFinTabla = ";ENDTABLE=" & sTablaControl

            ' AndAlso matters here: the length test guarantees that taking the start-marker
            ' Substring is in range. For DEVICESBYCUSTOMER the header counts 24 characters of
            ' start marker, 15 of column list and 27 of end marker, 66 in all, so the reply needs
            ' at least 67 characters. A shorter or mismatching reply leaves the table without
            ' rows.
            If sRespuesta.Length > iSubCadenaCabecera AndAlso
                (sRespuesta.Substring(0, sSubCadenaIniTabla.Length) = sSubCadenaIniTabla And
                sRespuesta.IndexOf(sSubCadenaFinTabla) > 0) Then

                '# Búsqueda de sub-mensaje de tabla ---------------------------------------------------------------------------------------

                '_____________________________________________________________
                Dim sTablaAOrdenar_AHT As String = ""
                sTablaAOrdenar_AHT = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                'Determinación de Orden o Aleatoriedad de columnas
                iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(";~;")
                If iPosCapFinRCV = 0 Then
                    iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(sSubCadenaFinTabla)
                End If
                If iPosCapFinRCV > 0 Then
                    sTablaAOrdenar_AHT = sTablaAOrdenar_AHT.Substring(0, iPosCapFinRCV).ToUpper
                End If
                '_____________________________________________________________

                'El mensaje contiene la tabla. Se extrae el sub-mensaje TABLE con sus datos.
                'En sSubCadenaTabla tendremos desde el final del nombre de la tabla hasta el marcador de final de tabla, se elimina toda la cola del mensaje.
                sSubCadenaTabla = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                ' Removes a fixed count from the end, 27 characters for this table, assuming the
                ' reply ends exactly with the end marker; that is why trailing CR and LF are
                ' stripped first. If other text follows the marker, the marker can remain whole or
                ' in part, and a full ";ENDTABLE" is then removed by the cut below.
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - sSubCadenaFinTabla.Length)

                'Se busca la cadena que marca el inicio de los registros
                tPos = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)

                ' When the record-start marker is missing or sits at position 0, the text is kept
                ' as it is and goes on to row splitting.
                If tPos > 0 Then
                    Try
                        'Se elimina todo lo que haya antes del carácter de inicio de Registros y se deja sólo los registros.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(tPos + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ESP_PideDispositivosPorCliente", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If

                'Por si acaso aún queda algún carácter de cierre de registros de Fila encontrado.
                tPos = sSubCadenaTabla.IndexOf(";ENDTABLE")
                If tPos > 0 Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, tPos)
                End If

                ' After trimming, a body of only spaces counts as empty, so the table comes back
                ' with its columns and no rows.
                sSubCadenaTabla = sSubCadenaTabla.Trim

                Dim Filas() As String
                Dim Fila As String
                Dim IDDev As Integer
                Dim Disp As String
                Dim Zona As String

                If sSubCadenaTabla.Length > 0 Then

                    'Si se ha encontrado la cadena de inicio de registros, se procesan los datos:
                    Filas = Split(sSubCadenaTabla, MYSQL_FinRegistro)

                    'Se cargan los datos en la tabla ya creada.
                    If Filas.Length > 0 Then
                        IDDev = 0
                        Disp = ""
                        Zona = "NACIONAL"
                        ' Rows keep the order in which they arrive in the reply.
                        For i As Integer = 0 To Filas.Length - 1
                            Fila = Filas(i)

                            ' Empty pieces, such as the one after a trailing record separator, add
                            ' no row.
                            If Not Fila = "" Then
                                htLinea = DividePaquete(Fila, sCapLinea)

                                ' Each non-empty piece becomes exactly one row. If none of its
                                ' fields are found, the row holds 0 and empty text.
                                Dim Reg As DataRow = dt.NewRow()

                                ' A missing IDDEV yields Nothing, which the Integer variable takes
                                ' as 0. The Integer is converted when stored in the Double column.
                                IDDev = HT_ObtenerValor(htLinea, "IDDEV", GetType(Integer))
                                Disp = HT_ObtenerValor(htLinea, "NAME", GetType(String))
                                Zona = HT_ObtenerValor(htLinea, "ZONE", GetType(String))
                                '_____________________________________________________________
                                Reg("IDDispositivo") = IDDev
                                Reg("Descripcion") = Disp
                                Reg("Zona") = Zona
                                '_____________________________________________________________
                                dt.Rows.Add(Reg)

                            End If
                        Next
                    End If

                End If
            End If

        End If

        Return dt

    End Function

    ''' <summary>
    ''' Same exchange as COMM_GET_ESP_PideDispositivosPorCliente, but with the
    ''' GETDEVICESBYCUSTOMER_FISCALES action and table name and no rates-group option. Returns
    ''' Nothing when the id is not positive or the socket is disconnected.
    ''' </summary>
    Public Function COMM_GET_ESP_PideDispositivosPorCliente_FISCALES(ByVal IDCliente As Integer) As DataTable

        Dim dt As DataTable = Nothing

        If IDCliente > 0 And fMainForm.tcpCliente.Connected = True Then

            '# Declaración de variables -----------------------------------------------------------------------------------------------------
            Dim sTablaControl As String

            Dim sComm As String = ""
            Dim sRespuesta As String = ""
            Dim sUltimoCaracter As String

            Dim EsperaSegundos As Integer

            Dim bTodoOK As Boolean = True
            Dim htLinea As Hashtable

            Dim sCapCuerpoTabla As String

            Dim iSubCadenaCabecera As Integer
            Dim sSubCadenaIniTabla As String
            Dim sSubCadenaFinTabla As String

            Dim sSubCadenaTabla As String

            Dim iPosCapFinRCV As Integer

            Dim tPos As Integer

            '# Inicialización de variables --------------------------------------------------------------------------------------------------
            ' La función en cliente, recibe el mensaje, lo decodifica, envía una respuesta de Comando Verificado y lo retorna en cadena de texto. bTodoOK no es necearia, salvo que se haga algún proceso de verificación, de momento siempre es TRUE.
            Dim sCapLinea As String

            '# Envío comunicación al Servidor -----------------------------------------------------------------------------------------------
            'Tener en cuenta que todas las variables se han de "limpiar" antes de asignarles datos.
            sComm = AnexaAComunicacion("ACTION", "GETDEVICESBYCUSTOMER_FISCALES")
            sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString())
            sComm = AnexaAComunicacion(sComm, "ID", IDCliente.ToString())

            EsperaSegundos = OPC_EsperaComunicacion * 2  'Multiplico por 2 ya que la transferencia Cliente-Server está comprimida y añade tiempo de proceso.
            sRespuesta = COMM_GET_Envio_SINCRONO(sComm, EsperaSegundos)

            'En la recepción de la comunicación se elimina el último Carácter de Retorno de Carro o de Línea, en caso de que lo hubiera
            '(Lo añade el Servidor, y en este punto, tenemos la comunicación cargada aún; ya no es así en el procesado de cada mensaje dentro de la cadena global de mensajes).
            Do While sRespuesta.Length > 0
                ' Verifico el carácter Ascii del último carácter:
                sUltimoCaracter = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    'Elimino el último carácter:
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    'En caso de no encontrar más, salgo del bucle.
                    Exit Do
                End If
            Loop

            '# Verificación previa y búsqueda del identificador de la tabla
            'Ya se ha decodificado el mensaje y se ha mandado el COMM_CV, se sabe que hay datos en la tabla. El Servidor, una vez que recpcione el COMM_CV elimina en nombre de la tabla de la caché, no se puede buscar el marcador de inicio de fila antes.

            sCapLinea = "IDDEV;NAME;ZONE" 'Formado por Cod. Integer de la tabla y lista de ColReq.
            sTablaControl = "DEVICESBYCUSTOMER_FISCALES"

            'Longitud de la cadena de Cabecera que lleva el Nombre de la tabla (Ej.: TABLE=NPCONSUMPTIONS_BYDAYANDPERIOD;) + Longitud del marcador de final de tabla (Ej.: ;ENDTABLE=NPCONSUMPTIONS_BYDAYANDPERIOD)
            iSubCadenaCabecera = CStr("TABLE=" & sTablaControl & ";" & sCapLinea & ";ENDTABLE=" & sTablaControl).Length
            'Cadena de Cabecera que lleva el Nombre de la tabla y las Columnas requeridas
            sCapCuerpoTabla = sCapLinea

            'Se crea la tabla y sus Columnas 
            dt = New DataTable
            '_____________________________________________________________
            dt.Columns.Add("IDDispositivo", GetType(Double))
            ' Only two columns are built. ZONE is still part of the column list and of the header
            ' length, but no row stores it.
            dt.Columns.Add("Descripcion", GetType(String))
            '_____________________________________________________________

            'Si se superan estas verificaciones, es que el mensaje ha sido bien transmitido y que contiene información de la tabla solicitada y que, al menos, corresponde a la tabla esperadas 
            sSubCadenaIniTabla = "TABLE=" & sTablaControl & ";"
            sSubCadenaFinTabla = ";ENDTABLE=" & sTablaControl

            ' Here the header is 33 + 15 + 36 = 84 characters, so the reply needs at least 85.
            If sRespuesta.Length > iSubCadenaCabecera AndAlso
                (sRespuesta.Substring(0, sSubCadenaIniTabla.Length) = sSubCadenaIniTabla And
                sRespuesta.IndexOf(sSubCadenaFinTabla) > 0) Then

                '# Búsqueda de sub-mensaje de tabla ---------------------------------------------------------------------------------------

                '_____________________________________________________________
                Dim sTablaAOrdenar_AHT As String = ""
                sTablaAOrdenar_AHT = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                'Determinación de Orden o Aleatoriedad de columnas
                iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(";~;")
                If iPosCapFinRCV = 0 Then
                    iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(sSubCadenaFinTabla)
                End If
                If iPosCapFinRCV > 0 Then
                    sTablaAOrdenar_AHT = sTablaAOrdenar_AHT.Substring(0, iPosCapFinRCV).ToUpper
                End If
                '_____________________________________________________________

                'El mensaje contiene la tabla. Se extrae el sub-mensaje TABLE con sus datos.
                'En sSubCadenaTabla tendremos desde el final del nombre de la tabla hasta el marcador de final de tabla, se elimina toda la cola del mensaje.
                sSubCadenaTabla = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                ' Drops 36 characters, the length of the end marker for this table; trailing CR
                ' and LF must already be gone for the cut to land on it.
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - sSubCadenaFinTabla.Length)

                'Se busca la cadena que marca el inicio de los registros
                tPos = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)

                If tPos > 0 Then
                    Try
                        'Se elimina todo lo que haya antes del carácter de inicio de Registros y se deja sólo los registros.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(tPos + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ESP_PideDispositivosPorCliente_FISCALES", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If

                'Por si acaso aún queda algún carácter de cierre de registros de Fila encontrado.
                tPos = sSubCadenaTabla.IndexOf(";ENDTABLE")
                If tPos > 0 Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, tPos)
                End If

                sSubCadenaTabla = sSubCadenaTabla.Trim

                Dim Filas() As String
                Dim Fila As String
                Dim IDDev As Integer
                Dim Disp As String

                If sSubCadenaTabla.Length > 0 Then

                    'Si se ha encontrado la cadena de inicio de registros, se procesan los datos:
                    Filas = Split(sSubCadenaTabla, MYSQL_FinRegistro)

                    'Se cargan los datos en la tabla ya creada.
                    If Filas.Length > 0 Then
                        IDDev = 0
                        Disp = ""
                        For i As Integer = 0 To Filas.Length - 1
                            Fila = Filas(i)

                            If Not Fila = "" Then
                                htLinea = DividePaquete(Fila, sCapLinea)

                                Dim Reg As DataRow = dt.NewRow()

                                IDDev = HT_ObtenerValor(htLinea, "IDDEV", GetType(Integer))
                                Disp = HT_ObtenerValor(htLinea, "NAME", GetType(String))
                                '_____________________________________________________________
                                Reg("IDDispositivo") = IDDev
                                Reg("Descripcion") = Disp
                                '_____________________________________________________________
                                dt.Rows.Add(Reg)

                            End If
                        Next
                    End If

                End If
            End If

        End If

        Return dt

    End Function

#End Region

#Region "Extraer Valor de Variable en Hashtable"

    ''' <summary>
    ''' Reads one field of a parsed row and converts it according to the type's Name. When the key
    ''' is missing, String gives "" and DateTime gives the current date and time. Numeric and
    ''' Boolean requests give Nothing, which a typed Integer or Double variable at the call site
    ''' receives as 0. Any type not listed also returns Nothing.
    ''' </summary>
    Public Function HT_ObtenerValor(ByRef htValores As Hashtable, ByVal sVariable As String, ByVal oTipo As Type) As Object

        ' GetType(Date).Name is "DateTime" and GetType(Integer).Name is "Int32", so callers
        ' passing GetType(Date) or GetType(Integer) land on those case labels.
        Dim oRetorno As Object = Nothing, sTipo As String = oTipo.Name

        Dim sDato As String
        Dim oDato As Object

        oDato = Nothing
        oDato = htValores(sVariable)

        Select Case sTipo
            Case "String"
                ' A key that is present returns its text exactly as stored, without trimming.
                If htValores.ContainsKey(sVariable) Then
                    oRetorno = htValores(sVariable).ToString
                Else
                    oRetorno = ""
                End If
            Case "DateTime"
                If htValores.ContainsKey(sVariable) AndAlso IsDate(htValores(sVariable)) Then
                    oRetorno = CDate(htValores(sVariable))
                Else
                    ' A missing or unparsable date becomes Now, including the time of day, so such
                    ' a row shows the moment of parsing rather than the start of a day.
                    oRetorno = Now
                End If
            Case "Int32", "Int64", "Integer", "Double", "Boolean"
                If htValores.ContainsKey(sVariable) Then
                    ' The leading "0" turns an empty or blank value into "0" and leaves digits
                    ' unchanged. For example, "" gives 0 and "12" gives "012", which is 12. A
                    ' value starting with a minus sign is kept without the prefix, so "-5" stays
                    ' negative.
                    sDato = htValores(sVariable).ToString.Trim
                    If Not sDato.StartsWith("-") Then sDato = "0" & sDato
                    Dim sValor As String
                    If IsNumeric(sDato) Then
                        sValor = sDato
                    Else
                        sValor = "0"
                    End If
                    Select Case sTipo
                        Case "Int32", "Int64", "Integer"
                            ' Int64 requests also go through CInt, so the text must fit in Int32
                            ' or the conversion throws.
                            oRetorno = CInt(sValor)
                        Case "Double"
                            oRetorno = CDbl(N2Local(sValor))
                        Case "Boolean"
                            ' Only 0 gives False; any other whole number, such as 2, gives True.
                            oRetorno = CBool(CInt(sValor))
                    End Select

                End If
        End Select

        Return oRetorno

    End Function

#End Region

#Region "COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodoYDia"

    ''' <summary>
    ''' Asks for one device's consumption grouped by day and tariff period, with both dates sent to
    ''' the server. Returns Nothing when the device id is not positive or the socket is
    ''' disconnected; otherwise it returns a ten-column table that may have no rows.
    ''' </summary>
    Function COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodoYDia(ByVal iIDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As DataTable

        Dim dt As DataTable = Nothing

        If iIDDispositivo > 0 And fMainForm.tcpCliente.Connected = True Then

            '# Declaración de variables -----------------------------------------------------------------------------------------------------
            Dim sTablaControl As String

            Dim sComm As String
            Dim sRespuesta As String
            Dim sUltimoCaracter As String

            Dim EsperaSegundos As Integer

            Dim bTodoOK As Boolean
            Dim htLinea As Hashtable

            Dim sCapCuerpoTabla As String

            Dim iSubCadenaCabecera As Integer
            Dim sSubCadenaFinTabla As String

            Dim sSubCadenaTabla As String

            Dim iPosCapFinRCV As Integer

            Dim tPos As Integer
            Dim sLinea As String

            '# Inicialización de variables --------------------------------------------------------------------------------------------------
            ' La función en cliente, recibe el mensaje, lo decodifica, envía una respuesta de Comando Verificado y lo retorna en cadena de texto. bTodoOK no es necearia, salvo que se haga algún proceso de verificación, de momento siempre es TRUE.

            If dDesde > dHasta Then
                ' Swapping keeps FROM no later than TO, so callers may pass the dates in either
                ' order.
                Dim d As Date = dDesde
                dDesde = dHasta
                dHasta = d
            End If

            Dim sCapLinea As String

            sComm = ""
            sRespuesta = ""

            bTodoOK = True

            '# Envío comunicación al Servidor -----------------------------------------------------------------------------------------------
            'Tener en cuenta que todas las variables se han de "limpiar" antes de asignarles datos.
            sComm = AnexaAComunicacion("ACTION", "GETCONSUMPTIONS_BYDAYANDPERIOD")
            sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString())
            ' The custom format writes "-" literally and has no time part, so the date text is
            ' four-digit year, two-digit month and two-digit day under any regional setting.
            sComm = AnexaAComunicacion(sComm, "FROM", dDesde.ToString("yyyy-MM-dd"))
            sComm = AnexaAComunicacion(sComm, "TO", dHasta.ToString("yyyy-MM-dd"))
            sComm = AnexaAComunicacion(sComm, "ID", iIDDispositivo.ToString())

            EsperaSegundos = OPC_EsperaComunicacion * 2  'Multiplico por 2 ya que la transferencia Cliente-Server está comprimida y añade tiempo de proceso.

            'Comunicarse con el Servidor y solicitar los datos de Consumos agrupados por Día y Periodo
            sRespuesta = COMM_GET_Envio_SINCRONO(sComm, EsperaSegundos)

            'En la recepción de la comunicación se elimina el último Carácter de Retorno de Carro o de Línea, en caso de que lo hubiera
            '(Lo añade el Servidor, y en este punto, tenemos la comunicación cargada aún; ya no es así en el procesado de cada mensaje dentro de la cadena global de mensajes).
            Do While sRespuesta.Length > 0
                ' Verifico el carácter Ascii del último carácter:
                sUltimoCaracter = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    'Elimino el último carácter:
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    'En caso de no encontrar más, salgo del bucle.
                    Exit Do
                End If
            Loop

            '# Creación de la tabla y sus columnas: -----------------------------------------------------------------------------------------
            dt = New DataTable
            '_____________________________________________________________
            dt.Columns.Add("IDPeriodo", GetType(Integer))
            dt.Columns.Add("NombrePeriodo", GetType(String))
            dt.Columns.Add("Fecha", GetType(DateTime))
            dt.Columns.Add("SUM_EnergiaQH", GetType(Double))
            dt.Columns.Add("Coste", GetType(Double))
            dt.Columns.Add("CO2", GetType(Double))
            dt.Columns.Add("MAX_EnergiaQH", GetType(Double))
            dt.Columns.Add("MIN_EnergiaQH", GetType(Double))
            dt.Columns.Add("AVG_EnergiaQH", GetType(Double))
            dt.Columns.Add("AVG_CosPHI", GetType(Double))
            '_____________________________________________________________

            '# Verificación previa y búsqueda del identificador de la tabla
            'Ya se ha decodificado el mensaje y se ha mandado el DP_bTabOk, se sabe que hay datos en la tabla. DiskDB, una vez que recpcione el DP_bTabOk elimina en nombre de la tabla de la caché, no se puede buscar el marcador de inicio de fila antes.

            sCapLinea = "IDPERIOD;NAME;DATE;SUM;COST;CO2;MAX;MIN;AVG;PHI" 'Formado por Cod. Integer de la tabla y lista de ColReq.
            sTablaControl = "CONSUMPTIONS_BYDAYANDPERIOD"

            'Longitud de la cadena de Cabecera que lleva el Nombre de la tabla (Ej.: TABLE=NPCONSUMPTIONS_BYDAYANDPERIOD;) + Longitud del marcador de final de tabla (Ej.: ;ENDTABLE=NPCONSUMPTIONS_BYDAYANDPERIOD)
            iSubCadenaCabecera = CStr("TABLE=" & sTablaControl & ";" & sCapLinea & ";ENDTABLE=" & sTablaControl).Length
            'Cadena de Cabecera que lleva el Nombre de la tabla y las Columnas requeridas
            sCapCuerpoTabla = sCapLinea

            Dim sSubCadenaInicioTabla As String = "TABLE=" & sTablaControl & ";"
            sSubCadenaFinTabla = ";ENDTABLE=" & sTablaControl

            Dim iIndexFinTabla As Integer = 0

            'Se obtiene los datos necesarios para crear las columnas y sus valores por defecto.
            'Si se superan estas verificaciones, es que el mensaje ha sido bien transmitido y que contiene información de la tabla solicitada y que, al menos, corresponde a la tabla esperadas 

            If sRespuesta.Length > iSubCadenaCabecera And
               sRespuesta.Contains(COMM_InicioRegistros_Marcador) Then

                'Me ubico el final de tabla.
                iIndexFinTabla = sRespuesta.IndexOf(sSubCadenaFinTabla)

                ' The Substring is in range because the reply is already known to be longer than
                ' the whole header, which includes the start marker.
                If sRespuesta.Substring(0, sSubCadenaInicioTabla.Length) = sSubCadenaInicioTabla And
                iIndexFinTabla > 0 Then

                    '# Búsqueda de sub-mensaje de tabla ---------------------------------------------------------------------------------------

                    '_____________________________________________________________
                    Dim sTablaAOrdenar_AHT As String = ""
                    sTablaAOrdenar_AHT = sRespuesta.Substring(sSubCadenaInicioTabla.Length)
                    'Determinación de Orden o Aleatoriedad de columnas
                    iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(";~;")
                    ' The end marker is used as the limit only when ";~;" opens the tail. When
                    ' ";~;" is absent, the search gives -1 and the whole tail is kept.
                    If iPosCapFinRCV = 0 Then
                        iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(sSubCadenaFinTabla)
                    End If
                    If iPosCapFinRCV > 0 Then
                        sTablaAOrdenar_AHT = sTablaAOrdenar_AHT.Substring(0, iPosCapFinRCV).ToUpper
                    End If
                    '_____________________________________________________________

                    'El mensaje contiene la tabla. Se extrae el sub-mensaje TABLE con sus datos.
                    sSubCadenaTabla = ""

                    Dim iIniRegs As Integer

                    'Se extrae el sub-texto referente a la tabla, desde el final de la cabecera hasta el marcador de final de tabla.
                    If iPosCapFinRCV < 0 Then
                        iIniRegs = sSubCadenaInicioTabla.Length
                    Else
                        iIniRegs = sSubCadenaInicioTabla.Length + sTablaAOrdenar_AHT.Length + 1
                    End If
                    sSubCadenaTabla = sRespuesta.Substring(iIniRegs)
                    ' Searched again because the cut changed the offsets; the outer check only
                    ' proved that the end marker exists somewhere in the full reply.
                    iIndexFinTabla = sSubCadenaTabla.IndexOf(sSubCadenaFinTabla)
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, iIndexFinTabla)

                    'Se busca la cadena que marca el inicio de los registros
                    tPos = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)

                    ' ">= 0" accepts the record-start marker at the very start of the cut text.
                    ' The other routines test "> 0" and leave the text untouched in that case.
                    If tPos >= 0 Then
                        Try
                            'Se elimina todo lo que haya antes del carácter de inicio de Registros y se deja sólo los registros.
                            sSubCadenaTabla = sSubCadenaTabla.Substring(tPos + COMM_InicioRegistros_Marcador.Length)
                        Catch ex As Exception
                            DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ESP_PideDispositivosPorCliente", "1", "", "")
                            sSubCadenaTabla = ""
                        End Try
                    End If

                    'Por si acaso aún queda algún carácter de cierre de registros de Fila encontrado.
                    tPos = sSubCadenaTabla.IndexOf(";ENDTABLE")
                    If tPos > 0 Then
                        sSubCadenaTabla = sSubCadenaTabla.Substring(0, tPos)
                    End If

                    sSubCadenaTabla = sSubCadenaTabla.Trim

                    Dim Filas() As String
                    Dim Fila As String
                    Dim iIDPeriodo As Integer
                    Dim sNombrePeriodo As String
                    Dim dtFecha As DateTime
                    Dim dEnergiaHoraria As Double
                    Dim dCoste As Double
                    Dim dCO2 As Double
                    Dim dMAX As Double
                    Dim dMIN As Double
                    Dim dAVG As Double
                    Dim dCosPHI As Double

                    If sSubCadenaTabla.Length > 0 Then

                        'Si se ha encontrado la cadena de inicio de registros, se procesan los datos:
                        Filas = Split(sSubCadenaTabla, MYSQL_FinRegistro)

                        'Se cargan los datos en la tabla ya creada.
                        If Filas.Length > 0 Then
                            iIDPeriodo = 0
                            sNombrePeriodo = ""
                            dtFecha = Now.Date
                            dEnergiaHoraria = 0
                            dCoste = 0
                            dCO2 = 0
                            dMAX = 0
                            dMIN = 0
                            dAVG = 0
                            dCosPHI = 0
                            sLinea = ""
                            For i As Integer = 0 To Filas.Length - 1
                                Fila = Filas(i)

                                If Not Fila = "" Then

                                    htLinea = DividePaquete(Fila, sCapLinea)

                                    Dim Reg As DataRow = dt.NewRow()

                                    iIDPeriodo = HT_ObtenerValor(htLinea, "IDPERIOD", GetType(Integer))
                                    sNombrePeriodo = HT_ObtenerValor(htLinea, "NAME", GetType(String))
                                    ' A missing or invalid DATE gives the current date and time,
                                    ' not the midnight value of Now.Date used as the starting
                                    ' value.
                                    dtFecha = HT_ObtenerValor(htLinea, "DATE", GetType(Date))
                                    dEnergiaHoraria = HT_ObtenerValor(htLinea, "SUM", GetType(Double))
                                    dCoste = HT_ObtenerValor(htLinea, "COST", GetType(Double))
                                    dCO2 = HT_ObtenerValor(htLinea, "CO2", GetType(Double))
                                    dMAX = HT_ObtenerValor(htLinea, "MAX", GetType(Double))
                                    dMIN = HT_ObtenerValor(htLinea, "MIN", GetType(Double))
                                    dAVG = HT_ObtenerValor(htLinea, "AVG", GetType(Double))
                                    dCosPHI = HT_ObtenerValor(htLinea, "PHI", GetType(Double))

                                    Reg("IDPeriodo") = iIDPeriodo
                                    Reg("NombrePeriodo") = sNombrePeriodo
                                    Reg("Fecha") = dtFecha
                                    Reg("SUM_EnergiaQH") = dEnergiaHoraria
                                    Reg("Coste") = dCoste
                                    Reg("CO2") = dCO2
                                    Reg("MAX_EnergiaQH") = dMAX
                                    Reg("MIN_EnergiaQH") = dMIN
                                    Reg("AVG_EnergiaQH") = dAVG
                                    Reg("AVG_CosPHI") = dCosPHI

                                    dt.Rows.Add(Reg)

                                End If
                            Next
                        End If

                    End If
                End If
            End If

        End If

        Return dt

    End Function

#End Region

#Region "COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodo"

    ''' <summary>
    ''' Asks for one device's consumption grouped by tariff period, with a color and a price per
    ''' period and no date column. Returns Nothing when the device id is not positive or the socket
    ''' is disconnected.
    ''' </summary>
    Function COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodo(ByVal iIDDispositivo As Integer, ByVal dDesde As Date, ByVal dHasta As Date) As DataTable

        Dim dt As DataTable = Nothing

        If iIDDispositivo > 0 And fMainForm.tcpCliente.Connected = True Then

            '# Declaración de variables -----------------------------------------------------------------------------------------------------
            Dim sTablaControl As String

            Dim sComm As String
            Dim sRespuesta As String
            Dim sUltimoCaracter As String

            Dim EsperaSegundos As Integer

            Dim bTodoOK As Boolean
            Dim htLinea As Hashtable

            Dim sCapCuerpoTabla As String

            Dim iSubCadenaCabecera As Integer
            Dim sSubCadenaIniTabla As String
            Dim sSubCadenaFinTabla As String

            Dim sSubCadenaTabla As String

            Dim iPosCapFinRCV As Integer

            Dim tPos As Integer
            Dim sLinea As String

            '# Inicialización de variables --------------------------------------------------------------------------------------------------
            ' La función en cliente, recibe el mensaje, lo decodifica, envía una respuesta de Comando Verificado y lo retorna en cadena de texto. bTodoOK no es necearia, salvo que se haga algún proceso de verificación, de momento siempre es TRUE.

            If dDesde > dHasta Then
                Dim d As Date = dDesde
                dDesde = dHasta
                dHasta = d
            End If

            Dim sCapLinea As String

            sComm = ""
            sRespuesta = ""

            bTodoOK = True

            '# Envío comunicación al Servidor -----------------------------------------------------------------------------------------------
            'Tener en cuenta que todas las variables se han de "limpiar" antes de asignarles datos.
            sComm = AnexaAComunicacion("ACTION", "GETCONSUMPTIONS_BYPERIOD")
            sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString())
            sComm = AnexaAComunicacion(sComm, "FROM", dDesde.ToString("yyyy-MM-dd"))
            sComm = AnexaAComunicacion(sComm, "TO", dHasta.ToString("yyyy-MM-dd"))
            sComm = AnexaAComunicacion(sComm, "ID", iIDDispositivo.ToString())

            EsperaSegundos = OPC_EsperaComunicacion * 2  'Multiplico por 2 ya que la transferencia Cliente-Server está comprimida y añade tiempo de proceso.

            'Comunicarse con el Servidor y solicitar los datos de Consumos agrupados por Periodo
            sRespuesta = COMM_GET_Envio_SINCRONO(sComm, EsperaSegundos)

            'En la recepción de la comunicación se elimina el último Carácter de Retorno de Carro o de Línea, en caso de que lo hubiera
            '(Lo añade el Servidor, y en este punto, tenemos la comunicación cargada aún; ya no es así en el procesado de cada mensaje dentro de la cadena global de mensajes).
            Do While sRespuesta.Length > 0
                ' Verifico el carácter Ascii del último carácter:
                sUltimoCaracter = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    'Elimino el último carácter:
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    'En caso de no encontrar más, salgo del bucle.
                    Exit Do
                End If
            Loop

            '# Verificación previa y búsqueda del identificador de la tabla
            'Ya se ha decodificado el mensaje y se ha mandado el DP_bTabOk, se sabe que hay datos en la tabla. DiskDB, una vez que recpcione el DP_bTabOk elimina en nombre de la tabla de la caché, no se puede buscar el marcador de inicio de fila antes.

            sCapLinea = "IDPERIOD;NAME;COLOR;SUM;COST;PRICE;CO2;MAX;MIN;AVG;PHI" 'Formado por Cod. Integer de la tabla y lista de ColReq.
            sTablaControl = "CONSUMPTIONS_BYPERIOD"

            'Longitud de la cadena de Cabecera que lleva el Nombre de la tabla (Ej.: TABLE=NPCONSUMPTIONS_BYDAYANDPERIOD;) + Longitud del marcador de final de tabla (Ej.: ;ENDTABLE=NPCONSUMPTIONS_BYDAYANDPERIOD)
            iSubCadenaCabecera = CStr("TABLE=" & sTablaControl & ";" & sCapLinea & ";ENDTABLE=" & sTablaControl).Length
            'Cadena de Cabecera que lleva el Nombre de la tabla y las Columnas requeridas
            sCapCuerpoTabla = sCapLinea

            'Se crea la tabla y sus Columnas 
            dt = New DataTable
            '_____________________________________________________________
            dt.Columns.Add("IDPeriodo", GetType(Integer))
            dt.Columns.Add("NombrePeriodo", GetType(String))
            dt.Columns.Add("Color", GetType(String))
            dt.Columns.Add("SUM_EnergiaQH", GetType(Double))
            dt.Columns.Add("Coste", GetType(Double))
            dt.Columns.Add("Precio", GetType(Double))
            dt.Columns.Add("CO2", GetType(Double))
            dt.Columns.Add("MAX_EnergiaQH", GetType(Double))
            dt.Columns.Add("MIN_EnergiaQH", GetType(Double))
            dt.Columns.Add("AVG_EnergiaQH", GetType(Double))
            dt.Columns.Add("AVG_CosPHI", GetType(Double))
            '_____________________________________________________________

            'Si se superan estas verificaciones, es que el mensaje ha sido bien transmitido y que contiene información de la tabla solicitada y que, al menos, corresponde a la tabla esperadas 
            sSubCadenaIniTabla = "TABLE=" & sTablaControl & ";"
            sSubCadenaFinTabla = ";ENDTABLE=" & sTablaControl

            ' Header here: 28 + 54 + 31 = 113 characters, so the reply needs at least 114.
            If sRespuesta.Length > iSubCadenaCabecera AndAlso
                (sRespuesta.Substring(0, sSubCadenaIniTabla.Length) = sSubCadenaIniTabla And
                sRespuesta.IndexOf(sSubCadenaFinTabla) > 0) Then

                '# Búsqueda de sub-mensaje de tabla ---------------------------------------------------------------------------------------

                '_____________________________________________________________
                Dim sTablaAOrdenar_AHT As String = ""
                sTablaAOrdenar_AHT = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                'Determinación de Orden o Aleatoriedad de columnas
                iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(";~;")
                If iPosCapFinRCV = 0 Then
                    iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(sSubCadenaFinTabla)
                End If
                If iPosCapFinRCV > 0 Then
                    sTablaAOrdenar_AHT = sTablaAOrdenar_AHT.Substring(0, iPosCapFinRCV).ToUpper
                End If
                '_____________________________________________________________

                'El mensaje contiene la tabla. Se extrae el sub-mensaje TABLE con sus datos.
                'En sSubCadenaTabla tendremos desde el final del nombre de la tabla hasta el marcador de final de tabla, se elimina toda la cola del mensaje.
                sSubCadenaTabla = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                ' Drops the 31 characters of ";ENDTABLE=CONSUMPTIONS_BYPERIOD".
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - sSubCadenaFinTabla.Length)

                'Se busca la cadena que marca el inicio de los registros
                tPos = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)

                If tPos > 0 Then
                    Try
                        'Se elimina todo lo que haya antes del carácter de inicio de Registros y se deja sólo los registros.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(tPos + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodo", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If

                'Por si acaso aún queda algún carácter de cierre de registros de Fila encontrado.
                tPos = sSubCadenaTabla.IndexOf(";ENDTABLE")
                If tPos > 0 Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, tPos)
                End If

                sSubCadenaTabla = sSubCadenaTabla.Trim

                Dim Filas() As String
                Dim Fila As String
                Dim iIDPeriodo As Integer
                Dim sNombrePeriodo As String
                Dim sColor As String
                Dim dConsumo As Double
                Dim dCoste As Double
                Dim dPrecio As Double
                Dim dCO2 As Double
                Dim dMAX As Double
                Dim dMIN As Double
                Dim dAVG As Double
                Dim dCOS_PHI As Double

                If sSubCadenaTabla.Length > 0 Then

                    'Si se ha encontrado la cadena de inicio de registros, se procesan los datos:
                    Filas = Split(sSubCadenaTabla, MYSQL_FinRegistro)

                    'Se cargan los datos en la tabla ya creada.
                    If Filas.Length > 0 Then
                        iIDPeriodo = 0
                        sNombrePeriodo = ""
                        sColor = "FF8000"
                        dConsumo = 0
                        dCoste = 0
                        dPrecio = 0
                        dCO2 = 0
                        dMAX = 0
                        dMIN = 0
                        dAVG = 0
                        dCOS_PHI = 1
                        sLinea = ""
                        For i As Integer = 0 To Filas.Length - 1
                            Fila = Filas(i)

                            If Not Fila = "" Then
                                htLinea = DividePaquete(Fila, sCapLinea)

                                Dim Reg As DataRow = dt.NewRow()

                                iIDPeriodo = HT_ObtenerValor(htLinea, "IDPERIOD", GetType(Integer))
                                sNombrePeriodo = HT_ObtenerValor(htLinea, "NAME", GetType(String))
                                ' COLOR is stored as the received text; a missing key gives "".
                                sColor = HT_ObtenerValor(htLinea, "COLOR", GetType(String))
                                dConsumo = HT_ObtenerValor(htLinea, "SUM", GetType(Double))
                                dCoste = HT_ObtenerValor(htLinea, "COST", GetType(Double))
                                dPrecio = HT_ObtenerValor(htLinea, "PRICE", GetType(Double))
                                dCO2 = HT_ObtenerValor(htLinea, "CO2", GetType(Double))
                                dMAX = HT_ObtenerValor(htLinea, "MAX", GetType(Double))
                                dMIN = HT_ObtenerValor(htLinea, "MIN", GetType(Double))
                                dAVG = HT_ObtenerValor(htLinea, "AVG", GetType(Double))
                                dCOS_PHI = HT_ObtenerValor(htLinea, "PHI", GetType(Double))

                                Reg("IDPeriodo") = iIDPeriodo
                                Reg("NombrePeriodo") = sNombrePeriodo
                                Reg("Color") = sColor
                                Reg("SUM_EnergiaQH") = dConsumo
                                Reg("Coste") = dCoste
                                Reg("Precio") = dPrecio
                                Reg("CO2") = dCO2
                                Reg("MAX_EnergiaQH") = dMAX
                                Reg("MIN_EnergiaQH") = dMIN
                                Reg("AVG_EnergiaQH") = dAVG
                                Reg("AVG_CosPHI") = dCOS_PHI
                                dt.Rows.Add(Reg)
                            End If
                        Next
                    End If

                End If
            End If
        End If

        Return dt

    End Function

#End Region

#Region "COMM_GET_ESP_ConsumoPorDispositivo_PorMeses"

    ''' <summary>
    ''' Asks for one device's cost per month. Only the end date is sent; this request carries no
    ''' start date. Returns Nothing when the device id is not positive or the socket is
    ''' disconnected.
    ''' </summary>
    Function COMM_GET_ESP_ConsumoPorDispositivo_PorMeses(ByVal iIDDispositivo As Integer, ByVal dHasta As Date) As DataTable

        Dim dt As DataTable = Nothing

        If iIDDispositivo > 0 And fMainForm.tcpCliente.Connected = True Then

            '# Declaración de variables -----------------------------------------------------------------------------------------------------
            Dim sTablaControl As String

            Dim sComm As String = ""
            Dim sRespuesta As String = ""
            Dim sUltimoCaracter As String

            Dim EsperaSegundos As Integer

            Dim bTodoOK As Boolean = True
            Dim htLinea As Hashtable

            Dim sCapCuerpoTabla As String

            Dim iSubCadenaCabecera As Integer
            Dim sSubCadenaIniTabla As String
            Dim sSubCadenaFinTabla As String

            Dim sSubCadenaTabla As String

            Dim iPosCapFinRCV As Integer

            Dim tPos As Integer
            Dim sLinea As String

            '# Inicialización de variables --------------------------------------------------------------------------------------------------
            ' La función en cliente, recibe el mensaje, lo decodifica, envía una respuesta de Comando Verificado y lo retorna en cadena de texto. bTodoOK no es necearia, salvo que se haga algún proceso de verificación, de momento siempre es TRUE.
            Dim sCapLinea As String

            '# Envío comunicación al Servidor -----------------------------------------------------------------------------------------------
            'Tener en cuenta que todas las variables se han de "limpiar" antes de asignarles datos.
            sComm = AnexaAComunicacion("ACTION", "GETCONSUMPTIONS_PERMONTH")
            sComm = AnexaAComunicacion(sComm, "COMMID", PROP_IDComunicacion.ToString())
            sComm = AnexaAComunicacion(sComm, "TO", dHasta.ToString("yyyy-MM-dd"))
            sComm = AnexaAComunicacion(sComm, "ID", iIDDispositivo.ToString())

            EsperaSegundos = OPC_EsperaComunicacion * 2  'Multiplico por 2 ya que la transferencia Cliente-Server está comprimida y añade tiempo de proceso.

            'Comunicarse con el Servidor y solicitar los datos de Consumos agrupados por Mes
            sRespuesta = COMM_GET_Envio_SINCRONO(sComm, EsperaSegundos)

            'En la recepción de la comunicación se elimina el último Carácter de Retorno de Carro o de Línea, en caso de que lo hubiera
            '(Lo añade el Servidor, y en este punto, tenemos la comunicación cargada aún; ya no es así en el procesado de cada mensaje dentro de la cadena global de mensajes).
            Do While sRespuesta.Length > 0
                ' Verifico el carácter Ascii del último carácter:
                sUltimoCaracter = sRespuesta.Substring(sRespuesta.Length - 1, 1)
                If Asc(sUltimoCaracter) = 10 Or Asc(sUltimoCaracter) = 13 Then
                    'Elimino el último carácter:
                    sRespuesta = sRespuesta.Substring(0, sRespuesta.Length - 1)
                Else
                    'En caso de no encontrar más, salgo del bucle.
                    Exit Do
                End If
            Loop

            '# Verificación previa y búsqueda del identificador de la tabla
            'Ya se ha decodificado el mensaje y se ha mandado el DP_bTabOk, se sabe que hay datos en la tabla. DiskDB, una vez que recpcione el DP_bTabOk elimina en nombre de la tabla de la caché, no se puede buscar el marcador de inicio de fila antes.

            sCapLinea = "MONTH;COST" 'Formado por Cod. Integer de la tabla y lista de ColReq.
            sTablaControl = "CONSUMPTIONS_PERMONTH"

            'Longitud de la cadena de Cabecera que lleva el Nombre de la tabla (Ej.: TABLE=NPCONSUMPTIONS_BYDAYANDPERIOD;) + Longitud del marcador de final de tabla (Ej.: ;ENDTABLE=NPCONSUMPTIONS_BYDAYANDPERIOD)
            iSubCadenaCabecera = CStr("TABLE=" & sTablaControl & ";" & sCapLinea & ";ENDTABLE=" & sTablaControl).Length
            'Cadena de Cabecera que lleva el Nombre de la tabla y las Columnas requeridas
            sCapCuerpoTabla = sCapLinea

            'Se crea la tabla y sus Columnas 
            dt = New DataTable
            '_____________________________________________________________
            dt.Columns.Add("Mes", GetType(DateTime))
            dt.Columns.Add("Coste", GetType(Double))
            '_____________________________________________________________

            'Si se superan estas verificaciones, es que el mensaje ha sido bien transmitido y que contiene información de la tabla solicitada y que, al menos, corresponde a la tabla esperadas 
            sSubCadenaIniTabla = "TABLE=" & sTablaControl & ";"
            sSubCadenaFinTabla = ";ENDTABLE=" & sTablaControl

            ' Header here: 28 + 10 + 31 = 69 characters, so the reply needs at least 70.
            If sRespuesta.Length > iSubCadenaCabecera AndAlso
                (sRespuesta.Substring(0, sSubCadenaIniTabla.Length) = sSubCadenaIniTabla And
                sRespuesta.IndexOf(sSubCadenaFinTabla) > 0) Then

                '# Búsqueda de sub-mensaje de tabla ---------------------------------------------------------------------------------------

                '_____________________________________________________________
                Dim sTablaAOrdenar_AHT As String = ""
                sTablaAOrdenar_AHT = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                'Determinación de Orden o Aleatoriedad de columnas
                iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(";~;")
                If iPosCapFinRCV = 0 Then
                    iPosCapFinRCV = sTablaAOrdenar_AHT.IndexOf(sSubCadenaFinTabla)
                End If
                If iPosCapFinRCV > 0 Then
                    sTablaAOrdenar_AHT = sTablaAOrdenar_AHT.Substring(0, iPosCapFinRCV).ToUpper
                End If
                '_____________________________________________________________

                'El mensaje contiene la tabla. Se extrae el sub-mensaje TABLE con sus datos.
                'En sSubCadenaTabla tendremos desde el final del nombre de la tabla hasta el marcador de final de tabla, se elimina toda la cola del mensaje.
                sSubCadenaTabla = sRespuesta.Substring(sSubCadenaIniTabla.Length)
                sSubCadenaTabla = sSubCadenaTabla.Substring(0, sSubCadenaTabla.Length - sSubCadenaFinTabla.Length)

                'Se busca la cadena que marca el inicio de los registros
                tPos = sSubCadenaTabla.IndexOf(COMM_InicioRegistros_Marcador)

                If tPos > 0 Then
                    Try
                        'Se elimina todo lo que haya antes del carácter de inicio de Registros y se deja sólo los registros.
                        sSubCadenaTabla = sSubCadenaTabla.Substring(tPos + COMM_InicioRegistros_Marcador.Length)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_ESP_ConsumoPorDispositivo_PorMeses", "1", "", "")
                        sSubCadenaTabla = ""
                    End Try
                End If

                'Por si acaso aún queda algún carácter de cierre de registros de Fila encontrado.
                tPos = sSubCadenaTabla.IndexOf(";ENDTABLE")
                If tPos > 0 Then
                    sSubCadenaTabla = sSubCadenaTabla.Substring(0, tPos)
                End If

                sSubCadenaTabla = sSubCadenaTabla.Trim

                Dim Filas() As String
                Dim Fila As String
                Dim dMes As DateTime
                Dim dConsumoHorario As Double

                If sSubCadenaTabla.Length > 0 Then

                    'Si se ha encontrado la cadena de inicio de registros, se procesan los datos:
                    Filas = Split(sSubCadenaTabla, MYSQL_FinRegistro)

                    'Se cargan los datos en la tabla ya creada.
                    If Filas.Length > 0 Then
                        dMes = New DateTime(2000, 1, 1)
                        dConsumoHorario = 0.0
                        sLinea = ""
                        For i As Integer = 0 To Filas.Length - 1
                            Fila = Filas(i)

                            If Not Fila = "" Then
                                htLinea = DividePaquete(Fila, sCapLinea)

                                Dim Reg As DataRow = dt.NewRow()

                                ' A missing or invalid MONTH gives the current date and time.
                                dMes = HT_ObtenerValor(htLinea, "MONTH", GetType(Date))
                                dConsumoHorario = HT_ObtenerValor(htLinea, "COST", GetType(Double))

                                Reg("Mes") = dMes
                                Reg("Coste") = dConsumoHorario

                                dt.Rows.Add(Reg)

                            End If
                        Next
                    End If

                End If
            End If

        End If

        Return dt

    End Function

#End Region

End Module
