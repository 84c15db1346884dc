' Splits a block of text into packets, one per line, and applies each packet to the module's
' shared state. Packets that start with a TABLE= prefix carry a header and a run of records
' bounded by the MYSQL_InicioRegistro and MYSQL_FinRegistro markers. DEVGRP rebuilds
' dtAgrupacionesAutorizadas, MEASURES merges history into the per-device tables held in
' cllPidiendo_Medidas, and DAYQH and SECTIONS are read into locals. Other packets are key/value
' lists read through DividePaquete. LOG sets PROP_IDComunicacion, while LINK and ID create or
' update clsDatosParaGCE entries in cllDispositivos, and live readings are also appended to that
' device's measures table. Every collection is keyed by the device ID as text, and arriving data
' clears or flags the matching entries in cllPidiendo_Medidas_Ahora and
' cllPidiendo_Medidas_Vinculaciones.
Imports System.Math

Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraCharts
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports Newtonsoft

Partial Module mdlComunicacion


    ''' <summary>
    ''' Each packet is handled on its own, but no Try wraps the packet loop as a whole. An exception
    ''' raised outside the inner Try blocks, such as a bad conversion in the PARAMETERS branch,
    ''' leaves the remaining packets unprocessed.
    ''' </summary>
    Sub ProcesaPaquete(ByVal sPaquetes As String, ByRef oPadre As Form)
        'Procesando paquetes
        Dim sPackages() As String = sPaquetes.Split(Environment.NewLine)
        Dim bHayTablaDATA_QH As Boolean = False
        For Each sPack As String In sPackages
            ' The packet is trimmed, then any leading LF (10) or CR (13) characters are dropped
            ' one at a time. This way the prefix tests below see the packet's first real
            ' character.
            sPack = sPack.Trim

            If sPack.Length > 0 Then
                While sPack.Length > 0
                    Dim codigoAsciiInicio As Integer = Asc(sPack.Substring(0, 1))
                    If (codigoAsciiInicio = 10 Or codigoAsciiInicio = 13) Then
                        sPack = sPack.Substring(1)
                    Else : Exit While
                    End If
                End While

                ' Any packet that contains INDICADOR_ADMIN anywhere is skipped entirely, before
                ' any prefix test.
                If sPack.Contains(INDICADOR_ADMIN) Then
                    Continue For
                End If

                ' The prefixes are tested in order and must match exactly. The length check keeps
                ' Substring from throwing on packets shorter than the prefix, and such packets
                ' fall through to the key/value branch.
                If sPack.Length >= 12 AndAlso sPack.Substring(0, 12) = "TABLE=DAYQH;" Then
                    '###
                    '### Aquí haremos lo que sea necesario con el QH
                    '###
                    bHayTablaDATA_QH = True
                    '### 1º Obteniendo el codigo del clientePoder
                    Dim iPosInicio, iPosFin As Int32
                    ' The header end is the first "~", or "ENDTABLE" when there is no "~". If both
                    ' searches return -1, there is no usable header and the packet is ignored.
                    iPosInicio = 9
                    iPosFin = sPack.IndexOf("~"c)
                    If iPosFin < 0 Then
                        iPosFin = sPack.IndexOf("ENDTABLE")
                    End If
                    If iPosFin < 0 Then
                        'No llega al menos la información de la cabecera.
                    Else
                        'Ahora obtenemos la cabecera
                        Dim strCabecera As String = sPack.Substring(iPosInicio, iPosFin - (iPosInicio + 1))

                        'Obtenemos los datos
                        iPosInicio = iPosFin
                        ' The data spans from the marker found above up to "ENDTABLE". When the
                        ' header already ended at "ENDTABLE", both positions are equal and there
                        ' are no records.
                        iPosFin = sPack.IndexOf("ENDTABLE")
                        If iPosInicio <> iPosFin Then
                            'HAY DATOS
                            Dim strDatos As String = sPack.Substring(iPosInicio, iPosFin - iPosInicio)

                            Dim aDatos() As String = {}


                            ' Records are joined by ";" + MYSQL_FinRegistro + ";" +
                            ' MYSQL_InicioRegistro + ";". Replacing that whole sequence with the
                            ' single character Chr(129) lets Split cut at record boundaries
                            ' without touching the ";" between fields.
                            Dim fin As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                            Dim media As String = Chr(129)
                            Dim resultado = strDatos.Replace(fin, media)

                            ' Two leading and three trailing characters around the record list are
                            ' dropped before splitting. Both Substring calls need at least five
                            ' characters, and they run outside the Try, so shorter data throws out
                            ' of ProcesaPaquete.
                            resultado = resultado.Substring(2)
                            resultado = resultado.Substring(0, resultado.Length - 3)

                            aDatos = resultado.Split(media)
                            If aDatos.Length > 0 Then
                                Dim dtQH As New DataTable
                                ' Each record is date;energy;cost. A conversion error in any
                                ' record jumps to the Catch, which keeps the rows already added
                                ' and drops the rest.
                                Try
                                    dtQH.Columns.Add("FechaHora", Type.GetType("System.DateTime"))
                                    dtQH.Columns.Add("Energia", Type.GetType("System.Double"))
                                    dtQH.Columns.Add("Coste", Type.GetType("System.Double"))

                                    For Each strLine In aDatos
                                        Dim aCampos() As String = strLine.Split(";"c)
                                        Dim drQH As DataRow = dtQH.NewRow

                                        drQH("FechaHora") = CDate(aCampos(0))
                                        drQH("Energia") = DameValorNumericoDobleDeCampo(aCampos(1))
                                        drQH("Coste") = DameValorNumericoDobleDeCampo(aCampos(2))
                                        dtQH.Rows.Add(drQH)
                                    Next

                                Catch ex As Exception
                                    DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "5", "Insertando QH", ex.Message & Environment.NewLine & ex.StackTrace)
                                End Try

                                If dtQH.Rows.Count > 0 Then

                                End If

                            End If

                        End If

                    End If
                    '###
                    '### Aquí haremos lo que sea necesario con el QH
                    '###

                ElseIf sPack.Length >= 15 AndAlso sPack.Substring(0, 15) = "TABLE=MEASURES;" Then
                    bHayTablaDATA_QH = True
                    ' This is the position of the first record-start sequence. It is -1 when the
                    ' packet carries no record list, and that case later clears the pending
                    ' immediate request.
                    Dim posicionInicioLista As Int32 = sPack.IndexOf(";" & MYSQL_InicioRegistro & ";")
                    Dim cadenaFinCabeceras As String = ";ENDTABLE=MEASURES;"
                    Dim posicionInicioCabeceras As Int32 = sPack.IndexOf(cadenaFinCabeceras)
                    ' The MEASURES header key/values follow the ";ENDTABLE=MEASURES;" marker and
                    ' run to the end of the packet. If the marker is missing or IDDEV is not
                    ' numeric, idDevice stays empty and the whole packet is ignored.
                    Dim lonCabeceras As Int32 = sPack.Length

                    Dim idDevice As String = ""
                    If posicionInicioCabeceras >= 0 Then
                        posicionInicioCabeceras = posicionInicioCabeceras + cadenaFinCabeceras.Length
                        If lonCabeceras > posicionInicioCabeceras Then
                            Dim strCab As String = sPack.Substring(posicionInicioCabeceras, lonCabeceras - posicionInicioCabeceras)
                            Dim ht As Hashtable = DividePaquete(strCab)
                            If ht.Contains("IDDEV") AndAlso IsNumeric(ht("IDDEV")) Then
                                idDevice = CStr(ht("IDDEV"))
                            End If

                        End If
                    End If
                    If IsNumeric(idDevice) Then
                        Dim iDevice As Int32 = CInt(idDevice)
                        Dim dtMedidas As DataTable
                        ' Receiving history means the measures view is wanted, so a table is
                        ' created when none exists. The very next step reads the table back from
                        ' cllPidiendo_Medidas by the same key, so CrearTablaMedidas_ParaColeccion
                        ' has to register it there.
                        If Not cllPidiendo_Medidas.Contains(iDevice.ToString) Then
                            'SI NO ESTÁ LA TABLA, LA CREAMOS, PORQUE Y COMO VAMOS A RECIBIR DATOS, ES SEGURO QUE DESEA VER LAS MEDIDAS.
                            dtMedidas = CrearTablaMedidas_ParaColeccion(iDevice.ToString)
                        End If
                        dtMedidas = cllPidiendo_Medidas(iDevice.ToString)

                        Dim posicionInicioFin As Int32 = sPack.IndexOf(";ENDTABLE")

                        ' Records are processed only when the start sequence lies after index 0
                        ' and ";ENDTABLE" exists. Equal positions mean the list is empty.
                        If posicionInicioLista > 0 AndAlso posicionInicioFin >= 0 Then
                            If posicionInicioLista = posicionInicioFin Then
                                'No hay datos
                            Else
                                '1ª Obtener la lista de elementos.
                                posicionInicioLista = posicionInicioLista + 3

                                Dim sDatos As String = sPack.Substring(posicionInicioLista, posicionInicioFin - posicionInicioLista)
                                Dim aRegistros As String() = {}

                                ' Here records are split on MYSQL_FinRegistro alone, unlike DAYQH
                                ' and DEVGRP, which first replace the full separator sequence.
                                aRegistros = sDatos.Split(MYSQL_FinRegistro)
                                If aRegistros.Length > 0 Then
                                    Try
                                        For Each registro In aRegistros
                                            ' Field 0 is the timestamp, and fields 1 to 11 fill
                                            ' PActiva through Coste in the order below. A record
                                            ' with fewer fields throws, which ends the loop
                                            ' through the outer Catch.
                                            Dim aCampos As String() = registro.Split(";"c)
                                            Dim fechaHora As DateTime = CDate(aCampos(0))
                                            ' The lookup uses a #...# date literal on
                                            ' FechaHoraReal. Only timestamps not yet in the table
                                            ' are added, so history that is sent again does not
                                            ' create duplicate rows.
                                            Dim aDr() As DataRow = dtMedidas.Select("FechaHoraReal=#" & fechaHora.ToString("yyyy/MM/dd HH:mm:ss") & "#")


                                            If aDr.Length <= 0 Then
                                                'NO EXISTE LA FILA EN LA TABLA
                                                'AÑADIMOS EL REGISTRO
                                                Dim drNuevo As DataRow = dtMedidas.NewRow()

                                                drNuevo("FechaHoraReal") = fechaHora
                                                drNuevo("PActiva") = DameValorNumericoDobleDeCampo(aCampos(1))
                                                drNuevo("PAparente") = DameValorNumericoDobleDeCampo(aCampos(2))
                                                drNuevo("PReactiva") = DameValorNumericoDobleDeCampo(aCampos(3))
                                                drNuevo("PHI") = DameValorNumericoDobleDeCampo(aCampos(4))
                                                drNuevo("CFA") = DameValorNumericoDobleDeCampo(aCampos(5))
                                                drNuevo("CFB") = DameValorNumericoDobleDeCampo(aCampos(6))
                                                drNuevo("CFC") = DameValorNumericoDobleDeCampo(aCampos(7))
                                                drNuevo("TFA") = DameValorNumericoDobleDeCampo(aCampos(8))
                                                drNuevo("TFB") = DameValorNumericoDobleDeCampo(aCampos(9))
                                                drNuevo("TFC") = DameValorNumericoDobleDeCampo(aCampos(10))
                                                drNuevo("Coste") = DameValorNumericoDobleDeCampo(aCampos(11))

                                                ' Phase power is current times voltage divided by
                                                ' 1000, times |cos phi| as for the live readings
                                                ' further down. For example, 10 × 230 / 1000 × 0.9 = 2.07.
                                                Dim potA As Double = (drNuevo("CFA") * drNuevo("TFA")) / 1000 * Abs(drNuevo("PHI"))
                                                Dim potB As Double = (drNuevo("CFB") * drNuevo("TFB")) / 1000 * Abs(drNuevo("PHI"))
                                                Dim potC As Double = (drNuevo("CFC") * drNuevo("TFC")) / 1000 * Abs(drNuevo("PHI"))
                                                ' PF is the plain mean of the three phase values.
                                                ' For example, 2.07, 1.8 and 2.4 give 6.27 / 3 =
                                                ' 2.09.
                                                Dim potMedia As Double = (potA + potB + potC) / 3
                                                drNuevo("PFA") = potA
                                                drNuevo("PFB") = potB
                                                drNuevo("PFC") = potC
                                                drNuevo("PF") = potMedia
                                                ' A failed Add is only logged, so the remaining
                                                ' records still load.
                                                Try
                                                    dtMedidas.Rows.Add(drNuevo)
                                                Catch ex As Exception
                                                    DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "TABLE=MEASURES", "dtMedidas.Rows.Add(dr)", "¿Fecha duplicada en TALBA DE MEDIDAS?")
                                                End Try
                                            Else
                                                'YA EXISTE LA FILA
                                            End If
                                        Next

                                        If dtMedidas IsNot Nothing AndAlso dtMedidas.Rows.Count > 0 Then

                                            ' Sorting the DefaultView and taking ToTable.Copy
                                            ' yields a new table in timestamp order. dtMedidas now
                                            ' points at that new table, not at the one held in
                                            ' cllPidiendo_Medidas, which is why it is stored back
                                            ' into the collection further down.
                                            dtMedidas.DefaultView.Sort = "FechaHoraReal ASC"
                                            dtMedidas = dtMedidas.DefaultView.ToTable.Copy

                                            ' Only the newest 300 rows are kept. With 320 rows,
                                            ' iCuentaBorrar starts at 20, and rows 19 down to 0,
                                            ' the oldest after sorting, are deleted, working from
                                            ' the highest index down.
                                            If dtMedidas.Rows.Count > 300 Then
                                                Dim iCuentaBorrar As Int32 = dtMedidas.Rows.Count - 300
                                                While iCuentaBorrar >= 1
                                                    dtMedidas.Rows(iCuentaBorrar - 1).Delete()
                                                    iCuentaBorrar = iCuentaBorrar - 1
                                                End While
                                            End If

                                        End If
                                        Try


                                        Catch ex As Exception

                                        End Try

                                    Catch ex As Exception
                                        ' Any error in the record loop skips the sort and trim
                                        ' above, but the table is still stored back below.
                                        DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "2", "Añadiendo registro", ex.Message)
                                    End Try
                                    If dtMedidas.Rows.Count > 0 Then

                                    End If


                                    ' Collection items cannot be replaced in place, so the old
                                    ' entry is removed and the table is added again under the same
                                    ' device key.
                                    cllPidiendo_Medidas.Remove(iDevice.ToString)
                                    cllPidiendo_Medidas.Add(dtMedidas, iDevice.ToString)
                                End If

                                ' Arriving data answers any pending immediate request for this
                                ' device and marks its link request as confirmed.
                                If cllPidiendo_Medidas_Ahora.Contains(iDevice.ToString) Then
                                    cllPidiendo_Medidas_Ahora.Remove(iDevice.ToString)
                                End If
                                If cllPidiendo_Medidas_Vinculaciones.Contains(iDevice.ToString) Then
                                    Dim clsPM_V As clsPidiendoMedidas_Vinculaciones = cllPidiendo_Medidas_Vinculaciones(iDevice.ToString)
                                    clsPM_V.VinculadoOK = True
                                End If

                                'END DE LOS DATOS
                            End If
                        Else
                            ' With no record-start sequence, the reply still counts as an answer
                            ' and the pending immediate request is cleared. A start at index 0, or
                            ' a missing ";ENDTABLE", leaves the request pending.
                            If posicionInicioLista < 0 Then
                                If cllPidiendo_Medidas_Ahora.Contains(iDevice.ToString) Then
                                    cllPidiendo_Medidas_Ahora.Remove(iDevice.ToString)
                                End If
                            End If
                            'No llega al menos la información de la cabecera.
                        End If

                    End If
                ElseIf sPack.Length >= 15 AndAlso sPack.Substring(0, 15) = "TABLE=SECTIONS;" Then
                    '### Aquí gestionamos el paquete de secciones.
                    bHayTablaDATA_QH = True
                    Dim posicionInicioLista As Integer = sPack.IndexOf(";" & MYSQL_InicioRegistro & ";")
                    Dim cadenaFinCabeceras As String = ";ENDTABLE=SECTIONS;"
                    Dim posicionInicioCabeceras As Integer = sPack.IndexOf(cadenaFinCabeceras)
                    Dim lonCabeceras As Integer = sPack.Length

                    ' The SECTIONS header uses the same layout as MEASURES. IDAGRUPACION and
                    ' IDMODELO become 0 when they are missing or not numeric.
                    Dim idAgrupacion As String = ""
                    Dim idModelo As String = "0"
                    Dim iAgrupacion As Integer = 0
                    Dim iModelo As Integer = 0
                    If posicionInicioCabeceras >= 0 Then
                        posicionInicioCabeceras = posicionInicioCabeceras + cadenaFinCabeceras.Length
                        If lonCabeceras > posicionInicioCabeceras Then
                            Dim strCab As String = sPack.Substring(posicionInicioCabeceras, lonCabeceras - posicionInicioCabeceras)
                            Dim ht As Hashtable = DividePaquete(strCab)
                            If ht.Contains("IDAGRUPACION") AndAlso IsNumeric(ht("IDAGRUPACION")) Then
                                idAgrupacion = CStr(ht("IDAGRUPACION"))
                            End If
                            If ht.Contains("IDMODELO") AndAlso IsNumeric(ht("IDMODELO")) Then
                                idModelo = CStr(ht("IDMODELO"))
                            End If
                        End If
                    End If
                    If IsNumeric(idAgrupacion) Then
                        iAgrupacion = CInt(idAgrupacion)
                    End If
                    If IsNumeric(idModelo) Then
                        iModelo = CInt(idModelo)
                    End If

                ElseIf sPack.Length >= 13 AndAlso sPack.Substring(0, 13) = "TABLE=DEVGRP;" Then
                    bHayTablaDATA_QH = True
                    '### DISPOSITIVOS Y CÓDIGOS de CLIENTES.
                    '###  Indica que esta TABLA es la de MEdiciones Medias.
                    Dim iPosInicio As Int32 = 13

                    ' The header ends at the first "~". If there is none, it ends at "ENDTABLE",
                    ' and in that case iPosInicio equals iPosFin below, which means the packet has no records.
                    Dim iPosFin As Int32 = sPack.IndexOf("~"c)
                    If iPosFin < 0 Then
                        iPosFin = sPack.IndexOf("ENDTABLE")
                        '0.- Cabeceras.
                    End If
                    If iPosFin >= 0 Then
                        ' The header length is iPosFin - 14. This leaves out the character just before
                        ' the "~" or "ENDTABLE".
                        Dim headerLine As String = sPack.Substring(iPosInicio, iPosFin - (iPosInicio + 1))

                        iPosInicio = iPosFin
                        iPosFin = sPack.IndexOf("ENDTABLE")

                        ' The table has fourteen typed columns, one per key in keys below. IDDEV,
                        ' DEV, READSECONDS, ZONE and SRC map to IDDispositivo, Dispositivo,
                        ' SegundosLectura, Zona and Origen.
                        Dim dtDISPOSITIVOS_CLIENTES As New DataTable
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("IDCliente", GetType(Int32))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Cliente", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("IDAgrupacion", GetType(Int32))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Agrupacion", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("IDDispositivo", GetType(Int32))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Dispositivo", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Fiscal", GetType(Boolean))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("SegundosLectura", GetType(Double))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("TipoCliente", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("IDDivisa", GetType(Int32))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Zona", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("TipoLectura", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("Origen", GetType(String))
                        dtDISPOSITIVOS_CLIENTES.Columns.Add("VerGeneracion", GetType(Boolean))


                        If iPosInicio <> iPosFin Then
                            '1.- Datos.
                            Dim strDatos As String = sPack.Substring(iPosInicio, iPosFin - iPosInicio)

                            Dim aRegistros() As String = {}

                            ' The separator replacement and the trimming of two leading and three
                            ' trailing characters work as in the DAYQH branch, with the same
                            ' five-character minimum.
                            Dim fin As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                            Dim media As String = Chr(129)
                            Dim resultado = strDatos.Replace(fin, media)

                            resultado = resultado.Substring(2)
                            resultado = resultado.Substring(0, resultado.Length - 3)

                            ' The Visual Basic Split function splits on the whole media string.
                            aRegistros = Split(resultado, media)
                            If aRegistros.Length > 0 Then

                                Try
                                    Dim idCliente As Integer = 0
                                    Dim Cliente As String = ""
                                    Dim idAgrupacion As Integer = 0
                                    Dim Agrupacion As String = ""
                                    Dim idDispositivo As Integer = 0
                                    Dim Dispositivo As String = ""
                                    Dim Fiscal As Boolean = False
                                    Dim Segundos As Double = 300
                                    Dim TipoC As String = "INI"
                                    Dim IdDivisa As Integer = 1
                                    Dim Zona As String = "NACIONAL"
                                    Dim TipoL As String = "ELEC"
                                    Dim Src As String = "MED"
                                    Dim VerGeneracion As Boolean = False

                                    'Orden de claves, aqui solo por si acaso.
                                    Dim keys As String = "IDCLIENTE;CLIENTE;IDAGRUPACION;AGRUPACION;IDDEV;DEV;FISCAL;READSECONDS;TIPOCLIENTE;IDDIVISA;TIPOLECTURA;ZONE;SRC;VERGENERACION"

                                    Dim q As Int32 = 0

                                    Dim Ultima As String = ""
                                    For Each s As String In aRegistros
                                        q = q + 1

                                        ' Empty records are skipped, for example an empty piece
                                        ' left over by the split.
                                        If s = "" Then
                                            Continue For
                                        End If
                                        ' Each record is itself a key/value list. It is parsed
                                        ' with keys supplied so that DividePaquete knows the
                                        ' expected key names.
                                        Dim ht As Hashtable = DividePaquete(s, keys)

                                        Dim drNF As DataRow = dtDISPOSITIVOS_CLIENTES.NewRow

                                        ' ht_ObtenerValor is given the target type for each key.
                                        ' Every record assigns all fourteen locals, so no value
                                        ' carries over from the previous record.
                                        idCliente = CInt(ht_ObtenerValor(ht, "IDCLIENTE", GetType(Integer)))
                                        Cliente = CStr(ht_ObtenerValor(ht, "CLIENTE", GetType(String)))
                                        idAgrupacion = CInt(ht_ObtenerValor(ht, "IDAGRUPACION", GetType(Integer)))
                                        Agrupacion = CStr(ht_ObtenerValor(ht, "AGRUPACION", GetType(String)))
                                        idDispositivo = CInt(ht_ObtenerValor(ht, "IDDEV", GetType(Integer)))
                                        Dispositivo = CStr(ht_ObtenerValor(ht, "DEV", GetType(String)))
                                        Fiscal = CBool(ht_ObtenerValor(ht, "FISCAL", GetType(Boolean)))
                                        Segundos = CDbl(ht_ObtenerValor(ht, "READSECONDS", GetType(Double)))
                                        TipoC = CStr(ht_ObtenerValor(ht, "TIPOCLIENTE", GetType(String)))
                                        IdDivisa = CInt(ht_ObtenerValor(ht, "IDDIVISA", GetType(Integer)))
                                        TipoL = CStr(ht_ObtenerValor(ht, "TIPOLECTURA", GetType(String)))
                                        Zona = CStr(ht_ObtenerValor(ht, "ZONE", GetType(String)))
                                        Src = CStr(ht_ObtenerValor(ht, "SRC", GetType(String)))
                                        VerGeneracion = CBool(ht_ObtenerValor(ht, "VERGENERACION", GetType(Boolean)))

                                        If idCliente = 0 Then
                                        End If
                                        drNF.Item("IDCliente") = idCliente
                                        drNF.Item("Cliente") = Cliente
                                        drNF.Item("IDAgrupacion") = idAgrupacion
                                        drNF.Item("Agrupacion") = Agrupacion
                                        drNF.Item("IDDispositivo") = idDispositivo
                                        drNF.Item("Dispositivo") = Dispositivo
                                        drNF.Item("Fiscal") = Fiscal
                                        drNF.Item("SegundosLectura") = Segundos
                                        drNF.Item("TipoCliente") = TipoC
                                        drNF.Item("IDDivisa") = IdDivisa
                                        drNF.Item("TipoLectura") = TipoL
                                        drNF.Item("Zona") = Zona
                                        drNF.Item("Origen") = Src
                                        drNF.Item("VerGeneracion") = VerGeneracion

                                        dtDISPOSITIVOS_CLIENTES.Rows.Add(drNF)
                                        Ultima = s
                                    Next

                                Catch ex As Exception
                                    ' A failure in any record stops the loop. Rows added before it
                                    ' stay and still replace the authorised list below.
                                    DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "Obteniendo Agrupación", "", ex.Message)
                                End Try
                            End If
                        End If
                        ' The new table replaces dtAgrupacionesAutorizadas whenever a header end
                        ' was found, even when it has no rows. An empty DEVGRP reply therefore
                        ' empties that list.
                        If dtDISPOSITIVOS_CLIENTES.Rows.Count >= 0 Then
                            dtAgrupacionesAutorizadas = dtDISPOSITIVOS_CLIENTES
                        End If
                    End If
                    '### FIN PARSEO DE DISPOSITIVOS y CÓDIGOs de CLIENTE
                ElseIf sPack.Trim.Length > 0 Then

                    '*****
                    Dim ht As Hashtable = DividePaquete(sPack)
                    ' The packet is treated as a key/value list. The first key found among LOG,
                    ' LINK and ID, checked in that order, decides how it is handled.
                    Dim IDDispositivo As Int32 = 0

                    If ht.ContainsKey("LOG") Then
                        ' Only LOG=OK with a numeric COMMID updates PROP_IDComunicacion.
                        If ht("LOG") = "OK" Then
                            bHayTablaDATA_QH = True
                            '### COMMUNICATION LOG ID=3;LOG=OK;COMMID=1

                            If ht.ContainsKey("COMMID") AndAlso IsNumeric(ht("COMMID")) Then
                                PROP_IDComunicacion = CInt(ht("COMMID"))
                            End If

                        Else
                            bHayTablaDATA_QH = False
                        End If
                    ElseIf ht.ContainsKey("LINK") AndAlso IsNumeric(ht("LINK")) Then
                        '### DEVICE ID=1;LINK=78
                        IDDispositivo = CInt(ht("LINK"))

                        ' LINK gives the device ID, and 0 or negative values are ignored. A known
                        ' device has its pending link confirmed, while an unknown one gets a new
                        ' clsDatosParaGCE keyed by the ID text.
                        If IDDispositivo > 0 Then
                            '## Comprobando si es necesario añadir el dispositivo.
                            Dim cl As clsDatosParaGCE
                            If cllDispositivos.Contains(IDDispositivo.ToString) Then
                                '## Actualmente lo tenemos en la lista
                                cl = cllDispositivos(IDDispositivo.ToString)

                                'Debemos comprobar que está vinculado.
                                If cllPidiendo_Medidas_Vinculaciones.Contains(IDDispositivo.ToString) Then
                                    Dim clsPM_V As clsPidiendoMedidas_Vinculaciones = cllPidiendo_Medidas_Vinculaciones(IDDispositivo.ToString)
                                    clsPM_V.VinculadoOK = True
                                End If
                            Else
                                '## No está, entonces lo creamos.
                                cl = New clsDatosParaGCE
                                cllDispositivos.Add(cl, IDDispositivo.ToString)
                            End If

                            ' The reading interval is updated only when MEASURESEVERYSECONDS is
                            ' present and numeric. Otherwise a new entry keeps whatever
                            ' clsDatosParaGCE sets by default.
                            If ht.ContainsKey("MEASURESEVERYSECONDS") AndAlso IsNumeric(ht("MEASURESEVERYSECONDS")) Then
                                cl.MedidasCadaXSegundos = CInt(ht("MEASURESEVERYSECONDS"))
                            End If
                        End If
                    ElseIf ht.ContainsKey("ID") Then
                        bHayTablaDATA_QH = True
                        '### Recibiendo información INSTANTA+NEA o PARAMETERS desde un dispositivo.
                        If IsNumeric(ht("ID")) Then
                            ' A non-numeric ID means the packet is ignored. Otherwise the device
                            ' entry is found or created as for LINK, but no link is confirmed.
                            IDDispositivo = CInt(ht("ID"))

                            Dim cl As clsDatosParaGCE
                            If cllDispositivos.Contains(IDDispositivo.ToString) Then
                                '## Actualmente lo tenemos en la lista
                                cl = cllDispositivos(IDDispositivo.ToString)
                            Else
                                '## No está, entonces lo creamos.
                                cl = New clsDatosParaGCE
                                cllDispositivos.Add(cl, IDDispositivo.ToString)
                            End If

                            If ht.ContainsKey("VALUE") Then
                                If ht("VALUE") = "MEASURES" Then
                                    '### Tratando valores INSTANTÁNEOS
                                    cl.FechaHora = CDate(ht("FECHAHORA"))
                                    ' Negative readings are clamped to 0, while cos phi is left as
                                    ' received. Voltages go through the integer helper; currents,
                                    ' powers and cost go through the double one.
                                    cl.PotenciaActiva = DameValorNumericoDobleDeCampo(CStr(ht("PACTIVA")))
                                    If cl.PotenciaActiva < 0 Then cl.PotenciaActiva = 0
                                    cl.PotenciaAparente = DameValorNumericoDobleDeCampo(CStr(ht("PAPARENTE")))
                                    If cl.PotenciaAparente < 0 Then cl.PotenciaAparente = 0
                                    cl.PotenciaReactiva = DameValorNumericoDobleDeCampo(CStr(ht("PREACTIVA")))
                                    If cl.PotenciaReactiva < 0 Then cl.PotenciaReactiva = 0
                                    ' When PHI is absent, CosenoPHI is set to -1, which Abs turns
                                    ' into 1. Phase power is then current times voltage / 1000, so
                                    ' CFA 10 and TFA 230 give PotenciaFaseA 2.3.
                                    If ht.ContainsKey("PHI") Then
                                        cl.CosenoPHI = DameValorNumericoDobleDeCampo(CStr(ht("PHI")))
                                    Else
                                        cl.CosenoPHI = -1
                                    End If
                                    cl.CorrienteFaseA = DameValorNumericoDobleDeCampo(CStr(ht("CFA")))
                                    If cl.CorrienteFaseA < 0 Then cl.CorrienteFaseA = 0
                                    cl.CorrienteFaseB = DameValorNumericoDobleDeCampo(CStr(ht("CFB")))
                                    If cl.CorrienteFaseB < 0 Then cl.CorrienteFaseB = 0
                                    cl.CorrienteFaseC = DameValorNumericoDobleDeCampo(CStr(ht("CFC")))
                                    If cl.CorrienteFaseC < 0 Then cl.CorrienteFaseC = 0
                                    cl.TensionFaseA = DameValorNumericoEnteroDeCampo(CStr(ht("TFA")))
                                    If cl.TensionFaseA < 0 Then cl.TensionFaseA = 0
                                    cl.TensionFaseB = DameValorNumericoEnteroDeCampo(CStr(ht("TFB")))
                                    If cl.TensionFaseB < 0 Then cl.TensionFaseB = 0
                                    cl.TensionFaseC = DameValorNumericoEnteroDeCampo(CStr(ht("TFC")))
                                    If cl.TensionFaseC < 0 Then cl.TensionFaseC = 0
                                    cl.Coste = DameValorNumericoDobleDeCampo(CStr(ht("COSTE")))
                                    If cl.Coste < 0 Then cl.Coste = 0

                                    'Calculamos la potencia por fase 
                                    cl.PotenciaFaseA = ((cl.CorrienteFaseA * cl.TensionFaseA) / 1000) * Abs(cl.CosenoPHI)
                                    cl.PotenciaFaseB = ((cl.CorrienteFaseB * cl.TensionFaseB) / 1000) * Abs(cl.CosenoPHI)
                                    cl.PotenciaFaseC = ((cl.CorrienteFaseC * cl.TensionFaseC) / 1000) * Abs(cl.CosenoPHI)
                                    cl.PotenciaMediaFases = (cl.PotenciaFaseA + cl.PotenciaFaseB + cl.PotenciaFaseC) / 3

                                    ' A table exists in cllPidiendo_Medidas only for devices whose
                                    ' measures are being collected. The live reading is copied
                                    ' there as a new row with the same derived phase powers.
                                    If cllPidiendo_Medidas.Contains(IDDispositivo.ToString) Then

                                        Dim dtMedidas As DataTable = cllPidiendo_Medidas(IDDispositivo.ToString)
                                        Dim dr As DataRow = dtMedidas.NewRow

                                        dr("FechaHoraReal") = cl.FechaHora
                                        dr("PActiva") = cl.PotenciaActiva
                                        dr("PAparente") = cl.PotenciaAparente
                                        dr("PReactiva") = cl.PotenciaReactiva
                                        If ht.Contains("PHI") AndAlso IsNumeric(ht.Contains("PHI")) Then dr("PHI") = DameValorNumericoDobleDeCampo(CStr(ht("PHI")))
                                        dr("CFA") = cl.CorrienteFaseA
                                        dr("CFB") = cl.CorrienteFaseB
                                        dr("CFC") = cl.CorrienteFaseC
                                        dr("TFA") = cl.TensionFaseA
                                        dr("TFB") = cl.TensionFaseB
                                        dr("TFC") = cl.TensionFaseC
                                        dr("Coste") = cl.Coste
                                        dr("PFA") = cl.PotenciaFaseA
                                        dr("PFB") = cl.PotenciaFaseB
                                        dr("PFC") = cl.PotenciaFaseC
                                        dr("PF") = cl.PotenciaMediaFases
                                        Try
                                            ' The row is added only when no row already has this
                                            ' FechaHora, so repeated readings with the same
                                            ' timestamp are kept once.
                                            Dim sFecha As String = cl.FechaHora.ToString("yyyy-MM-dd HH:mm:ss")
                                            Dim aFilas() As DataRow = dtMedidas.Select("FechaHoraReal = '" & sFecha & "'")
                                            If aFilas.Length > 0 Then
                                                'Ya hay una fila. No la añadimos.
                                            Else
                                                dtMedidas.Rows.Add(dr)
                                            End If

                                        Catch ex As ArgumentException
                                            ' An ArgumentException from Rows.Add is logged as a
                                            ' probable duplicate date, and other errors are logged
                                            ' with their message. In both cases processing
                                            ' continues.
                                            DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "UBICACION 1", "dtMedidas.Rows.Add(dr)", "¿Fecha duplicada en MEDIDA INSTANTÁNEA?")
                                        Catch ex As Exception
                                            DBG_Excepcion(True, "mdlComunicacion", "ProcesaPaquete", "UBICACION 1", "dtMedidas.Rows.Add(dr)", ex.Message)
                                        End Try


                                        ' The code keeps a rolling window: rows older than the
                                        ' last row's time minus the device's read interval are
                                        ' removed. With a last row at 12:00:00 and an interval of
                                        ' 300, rows before 11:55:00 go. The reference is the last
                                        ' row in table order.
                                        Dim dFechaUlt As DateTime = CDate(dtMedidas.Rows(dtMedidas.Rows.Count - 1).Item("FechaHoraReal"))
                                        Dim secsLectura As Integer = 300
                                        secsLectura = DEV_SegundosParaDispositivo(IDDispositivo)

                                        Dim sF As String = dFechaUlt.AddSeconds(-1 * secsLectura).ToString("yyyy/MM/dd HH:mm:ss")
                                        sF = "FechaHoraReal<'" & sF & "'"

                                        Dim aDRs() As DataRow = dtMedidas.Select(sF)
                                        ' Rows are removed from the array returned by Select, not
                                        ' while iterating Rows, so the removals do not disturb the
                                        ' loop.
                                        For Each ddr As DataRow In aDRs
                                            dtMedidas.Rows.Remove(ddr)
                                        Next

                                    End If

                                ElseIf ht("VALUE") = "PARAMETERS" Then
                                    '### Tratando valores GENERALES.
                                    cl.FechaHora = CDate(ht("FECHAHORA"))
                                    ' PARAMETERS values are converted directly with CDate, CDbl
                                    ' and CInt. Only COSTE, C1ON and C1OFF are checked for
                                    ' presence, and a non-numeric value throws with no local Try.
                                    cl.PotenciaContratada = CDbl(ht("PCONTRATADA"))
                                    cl.Moneda = CInt(ht("MONEDA"))
                                    cl.UnidadEnPantalla = CInt(ht("UDPANT"))
                                    If ht.ContainsKey("COSTE") Then
                                        cl.CosteKWH = DameValorNumericoDobleDeCampo(CStr(ht("COSTE")))
                                    End If
                                    cl.LimiteReactiva = CInt(ht("LREACTIVA"))
                                    cl.MargenSeguridad = CInt(ht("MARGENSEG"))
                                    cl.AvisoMensual = CInt(ht("AVMENSUAL"))
                                    cl.ModoLineaCarga = CInt(ht("MLCARGA"))
                                    ' C1ON and C1OFF take the hours from characters 0-1 and the
                                    ' minutes from 3-4, skipping the separator, so "07:30" becomes
                                    ' 07:30:00. Values shorter than five characters throw.
                                    If ht.ContainsKey("C1ON") Then cl.Carga1ON = TimeSerial(CInt(ht("C1ON").ToString.Substring(0, 2)), CInt(ht("C1ON").ToString.Substring(3, 2)), 0)
                                    If ht.ContainsKey("C1OFF") Then cl.Carga1OFF = TimeSerial(CInt(ht("C1OFF").ToString.Substring(0, 2)), CInt(ht("C1OFF").ToString.Substring(3, 2)), 0)
                                    cl.RelacionAmperios = CInt(ht("RELAMP"))
                                    cl.RangoNivelesLEDS = CStr(ht("RANGOLEDS"))
                                    cl.Estado3Leds = CStr(ht("3LEDS"))
                                    cl.RangoNivelesKW = CStr(ht("RANGOKW"))

                                End If
                            ElseIf ht.ContainsKey("MEASURES") AndAlso ht("MEASURES") = MYSQL_Nulo Then
                                '### Recibido NULO, quiere decir que hay que enviarle las medidas PARAMETERS y MEASURES.


                            End If

                        End If

                    End If
                    '*****
                End If
            End If
        Next
    End Sub


End Module
