' Parses semicolon-separated KEY=VALUE packets into Hashtables, rewrites the COMMID field of
' outgoing strings, and sends each request over its own short-lived TCP connection, reading one
' newline-terminated reply. Device lookups read cllDispositivos to map a device's reception
' interval to seconds and to get its contracted power. PETICION_DE_MEDIDAS ties these together:
' for each due device it builds a request from the last received timestamp, sends it through
' COMM_GET_Envio_SINCRONO and hands the reply to ProcesaPaquete. TCP_CONECTADO probes the main
' form's persistent client and logs in again when it has dropped.
Partial Module mdlComunicacion


    ''' <summary>
    ''' Splits on ';' and puts the text before the first '=' as a trimmed, upper-cased key, with the
    ''' untrimmed rest as its value. A field without '=' becomes a key with an empty value. For
    ''' example, "a=1; b =x=y" gives A-&gt;"1" and B-&gt;"x=y".
    ''' </summary>
    Public Function DividePaquete(ByVal sPaquetes As String) As Hashtable
        Dim hDevuelve As New Hashtable
        Dim sKey As String = ""
        Try
            Dim sCAMPOS() As String = Split(sPaquetes, ";")
            Dim sCampo As String = ""
            Dim sValor As String = ""
            Dim iPos As Integer
            For f As Integer = 0 To sCAMPOS.Length - 1
                sCampo = sCAMPOS(f)
                sValor = ""
                sKey = ""
                iPos = sCampo.IndexOf("=")
                If iPos >= 0 Then
                    sKey = sCampo.Substring(0, iPos)
                    sValor = sCampo.Substring(iPos + 1)
                Else
                    sKey = sCampo
                    sValor = ""
                End If
                sKey = sKey.Trim.ToUpper
                ' Hashtable.Add throws on a repeated key, including two empty fields. The Catch
                ' then discards every pair already read and returns an empty table.
                hDevuelve.Add(sKey, sValor)
            Next
        Catch ex As Exception
            hDevuelve = New Hashtable
            DBG_Excepcion(True, "mdlComunicacion", "DividePaquete", "1 - KEY='" & sKey & "'", , ex.Message & Environment.NewLine & ex.StackTrace)
        End Try
        Return hDevuelve
    End Function

    ''' <summary>
    ''' Works like the one-argument overload, but a field without '=' takes its key from the name at
    ''' the same position in sCampos. For example, "5;OK" with "ID;ESTADO" gives ID-&gt;"5" and
    ''' ESTADO-&gt;"OK". The index counts every field, so "5;X=9" gives ID-&gt;"5" and X-&gt;"9".
    ''' </summary>
    Public Function DividePaquete(ByVal sPaquetes As String, ByVal sCampos As String) As Hashtable
        ' The trimming here runs outside the Try, so both arguments must not be Nothing.
        sPaquetes = sPaquetes.Trim()
        'Se eliminan los últimos punto y coma
        Do While sPaquetes.Length > 0 AndAlso sPaquetes.Substring(sPaquetes.Length - 1, 1) = ";"
            sPaquetes = sPaquetes.Substring(0, sPaquetes.Length - 1)
            sPaquetes = sPaquetes.Trim()
        Loop
        'Se elimina el prefijo del server con el que contesta al cliente ;~; 
        Do While sPaquetes.Length >= 3 AndAlso sPaquetes.Substring(0, 3) = ";~;"
            sPaquetes = sPaquetes.Substring(3)
        Loop

        Dim hDevuelve As New Hashtable
        sCampos = sCampos.Trim()
        ' An empty field list returns an empty table without parsing the packet.
        If sCampos.Length > 0 Then
            Dim aCampos() As String = sCampos.Split(";")
            If aCampos.Length > 0 OrElse aCampos(0).Trim <> "" Then
                Dim sKey As String = ""
                Try
                    Dim sPAQ() As String = Split(sPaquetes, ";")
                    Dim sCampo As String = ""
                    Dim sValor As String = ""
                    Dim iPos As Integer
                    For f As Integer = 0 To sPAQ.Length - 1
                        sCampo = sPAQ(f)
                        sKey = ""
                        sValor = ""
                        iPos = sCampo.IndexOf("=")
                        If iPos >= 0 Then
                            sKey = sCampo.Substring(0, iPos)
                            sValor = sCampo.Substring(iPos + 1)
                        Else
                            ' If the packet has more unnamed fields than sCampos lists names, this
                            ' index is out of range. The Catch then returns an empty table.
                            sKey = aCampos(f)
                            sValor = sCampo
                        End If
                        hDevuelve.Add(sKey.Trim.ToUpper, sValor)
                    Next
                Catch ex As Exception
                    hDevuelve = New Hashtable
                    DBG_Excepcion(True, "mdlComunicacion", "DividePaquete", "2", , ex.Message & Environment.NewLine & ex.StackTrace)
                End Try
            End If
        End If
        Return hDevuelve
    End Function

    ''' <summary>
    ''' Crea una copia de la cadena de envio reemplazando el valor del parametro que contenga el COMMID por el nuevo COMMID
    ''' </summary>
    Public Function COMM_Envio_NuevoCOMMID(ByVal sAEnviar As String, ByVal iNuevoCOMMID As Integer) As String
        ' Replaces the whole COMMID=value field with COMMID=new. For example,
        ' "ACTION=X;COMMID=7;A=1" with 12 finds ";COMMID=" at 8, so iPos becomes 9. The next ';'
        ' is at 17, which gives "COMMID=7", and the result is "ACTION=X;COMMID=12;A=1".
        Dim iPos As Integer = -1
        Dim sParametroBuscando As String = "COMMID="
        'Buscamos el siguiente parámetro
        iPos = sAEnviar.IndexOf(sParametroBuscando)
        ' A match at index 0 is used as is. A later match only counts when a ';' comes right
        ' before it, so a longer name ending in COMMID= is not taken. If only such a match exists,
        ' iPos becomes -1 and the string comes back unchanged.
        If iPos > 0 Then
            iPos = sAEnviar.IndexOf(";" & sParametroBuscando)
            If iPos >= 0 Then iPos += 1
        End If
        Dim sSiguienteParametro As String = ""
        If iPos >= 0 Then
            Dim iPosRef As Integer = sAEnviar.IndexOf(";", iPos)
            If iPosRef < 0 Then
                sSiguienteParametro = sAEnviar.Substring(iPos)
            Else
                sSiguienteParametro = sAEnviar.Substring(iPos, (iPosRef - iPos))
            End If
        End If
        If sSiguienteParametro <> "" Then
            ' String.Replace changes every copy of that exact field text, not only the one that
            ' was found.
            sAEnviar = sAEnviar.Replace(sSiguienteParametro, sParametroBuscando & iNuevoCOMMID.ToString)
        End If
        Return sAEnviar
    End Function

    ''' <summary>
    ''' Envia un mensaje asignándole un nuevo COMMID
    ''' </summary>
    Public Function COMM_GET_Envio_SINCRONO(ByVal sAEnviar As String, ByVal iTIEMPO_ESPERA_COMUNICACIONES As Integer, ByVal iNuevoCOMMID As Integer) As String
        ' The COMMID is rewritten before the message is sent.
        Return COMM_GET_Envio_SINCRONO(COMM_Envio_NuevoCOMMID(sAEnviar, iNuevoCOMMID), iTIEMPO_ESPERA_COMUNICACIONES)
    End Function

    ''' <summary>
    ''' Envia secuencialmente un mensaje al y obtiene su respuesta del servidor
    ''' </summary>
    Public Function COMM_GET_Envio_SINCRONO(ByVal sAEnviar As String, ByVal iTIEMPO_ESPERA_COMUNICACIONES As Integer) As String

        ' Opens a new connection to CONEX_HOST/CONEX_PUERTO_CONEXION for each call, sends the
        ' message with COMM_Fin appended, and returns the text read up to the first newline. It
        ' returns "" when the connection fails, and "NO_CONNECTION" when a GET_HOST or LOGIN
        ' exchange fails.
        Dim sRespuesta As String = ""

        Dim bSeguirConsultando As Boolean = False
        Dim tcp As New Dart.PowerTCP.Sockets.Tcp

        tcp.ReceiveBufferSize = 65535
        tcp.SendBufferSize = 65535
        Try
            tcp.ConnectTimeout = 0
            Try
                tcp.Connect(CONEX_HOST, CONEX_PUERTO_CONEXION)
            Catch ex As Exception
                ' A failed connect is absorbed here. The Connected check below then skips sending,
                ' and the result stays "".
                tcp.Close()
            End Try
            Application.DoEvents()
            If tcp.Connected = True Then
                If COMM_GET_Buffer Is Nothing Then
                    ' The module-level buffer is allocated only once, by the first call that
                    ' connects, and is reused afterwards. ReDim takes an upper bound, so the
                    ' buffer holds ReceiveBufferSize+1 bytes.
                    ReDim COMM_GET_Buffer(tcp.ReceiveBufferSize)
                End If
                If tcp.Connected Then
                    sAEnviar = sAEnviar & COMM_Fin
                    COMM_GET_Recepcion = ""
                    Dim iTIME_Tiempo As Integer = 0
                    Dim bConf_enviada As Boolean = False
                    Dim sBUFF_Transf As String = ""
                    iTIME_Tiempo = 0
                    bConf_enviada = False
                    ' Only GET_HOST and LOGIN requests get a 5000 ms receive timeout and the
                    ' NO_CONNECTION marker. Every other request keeps a receive timeout of 0 and
                    ' returns "" on error.
                    If sAEnviar.Contains("ACTION=GET_HOST") Or sAEnviar.Contains("ACTION=LOGIN") Then
                        bConf_enviada = True
                        iTIME_Tiempo = 5000
                    End If
                    Try
                        tcp.SendTimeout = 0
                        tcp.ReceiveTimeout = iTIME_Tiempo
                        tcp.Send(sAEnviar)
                        sRespuesta = tcp.Stream.Read(Environment.NewLine)
                    Catch ex As Exception
                        DBG_Excepcion(True, "mdlComunicacion", "COMM_GET_Envio_SINCRONO", "1", , ex.Message)
                        If bConf_enviada Then
                            sRespuesta = "NO_CONNECTION"
                        End If
                    End Try
                    ' The connection is closed on both the success and the error path of the
                    ' exchange.
                    tcp.Close()
                    tcp.Dispose()
                Else
                    Dim sErrorMSG As String = "COMM_GET_Envio_SINCRONO: " & My.Resources.UserMessages.MSG_ERROR_NoSePuedeConectarConServer
                End If
            End If
        Catch ex As Exception
        End Try
        Return sRespuesta

    End Function

    ''' <summary>
    ''' Returns True only when IPAddress.TryParse accepts the text as an IPv4 or IPv6 address. A
    ''' Nothing or malformed value gives False.
    ''' </summary>
    Public Function EsIPValida(ByVal sIP As String) As Boolean
        Dim bDevuelve As Boolean = False
        Dim ip_addy As System.Net.IPAddress = Nothing
        Try
            If System.Net.IPAddress.TryParse(sIP, ip_addy) Then
                bDevuelve = True
            End If
        Catch ex As Exception

        End Try
        Return bDevuelve
    End Function

    ''' <summary>
    ''' Looks the device up in cllDispositivos by its ID as a string. An ID of zero or less, or an
    ''' unknown ID, gives SIN_RECEPCION.
    ''' </summary>
    Public Function DEV_TiempoDeRecepcionDeMedidas(ByVal iIDDispositivo As Integer) As mdlGeneral.enTiempoDeRecepcionDeMedidas
        Dim oTiempoDeRecepcionDeMedidas As mdlGeneral.enTiempoDeRecepcionDeMedidas = mdlGeneral.enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
        Dim oDispositivo As clsDatosParaGCE = Nothing
        If iIDDispositivo > 0 AndAlso cllDispositivos.Contains(iIDDispositivo.ToString) Then
            oDispositivo = cllDispositivos.Item(iIDDispositivo.ToString)
        End If
        If Not oDispositivo Is Nothing Then oTiempoDeRecepcionDeMedidas = oDispositivo.TiempoDeRecepcion
        Return oTiempoDeRecepcionDeMedidas
    End Function

    ''' <summary>
    ''' Instantaneo gives 300 seconds. Minuto, CincoMinutos and QuinceMinutos all give 18000 (5
    ''' hours). SIN_RECEPCION or any other value gives 0.
    ''' </summary>
    Public Function DEV_SegundosParaDispositivo(ByVal iIDDispositivo As Integer) As Integer
        Dim iDevuelve As Integer = 0
        Dim eTiempoDeRecepcionMedidas As mdlGeneral.enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(iIDDispositivo)
        Select Case eTiempoDeRecepcionMedidas
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo : iDevuelve = (60 * 5)
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto : iDevuelve = (60 * 60) * 5
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos : iDevuelve = (60 * 60) * 5
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos : iDevuelve = (60 * 60) * 5
        End Select
        Return iDevuelve
    End Function

    ''' <summary>
    ''' Converts the interval to seconds: 1, 60, 300 or 900. Devices that are unknown or have no
    ''' reception give 0.
    ''' </summary>
    Public Function DEV_MedidasCadaXSegundos(ByVal iIDDispositivo As Integer) As Integer
        Dim iDevuelve As Integer = 0
        Dim eTiempoDeRecepcionMedidas As mdlGeneral.enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(iIDDispositivo)
        Select Case eTiempoDeRecepcionMedidas
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo : iDevuelve = 1
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto : iDevuelve = 60
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos : iDevuelve = 60 * 5
            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos : iDevuelve = 60 * 15
        End Select
        Return iDevuelve
    End Function

    ''' <summary>
    ''' Returns 0 for an ID of zero or less, or for an ID not found in cllDispositivos.
    ''' </summary>
    Public Function DEV_PotenciaContratada(ByVal iIDDispositivo As Integer) As Double
        Dim dDevuelve As Double = 0
        Dim oDispositivo As clsDatosParaGCE = Nothing
        If iIDDispositivo > 0 AndAlso cllDispositivos.Contains(iIDDispositivo.ToString) Then
            oDispositivo = cllDispositivos.Item(iIDDispositivo.ToString)
        End If
        If Not oDispositivo Is Nothing Then dDevuelve = oDispositivo.PotenciaContratada
        Return dDevuelve
    End Function

    ''' <summary>
    ''' Returns False if any due device got an empty reply. It returns True when nothing was due or
    ''' when the main client is disconnected.
    ''' </summary>
    Public Function PETICION_DE_MEDIDAS() As Boolean
        Dim bDevuelve As Boolean = True
        If fMainForm.tcpCliente.Connected Then
            For Each oPedido As clsPidiendoMedidas_Vinculaciones In cllPidiendo_Medidas_Vinculaciones
                If oPedido.ProximaPeticion < Now Then
                    ' The next request is scheduled before sending, so a failed request waits a
                    ' full interval rather than retrying on the next pass.
                    oPedido.ProximaPeticion = Now.AddSeconds(oPedido.IntervaloSegundos)
                    Dim oTableFechas As DataTable = Nothing
                    ' Without a stored table or a valid FechaHoraReal, the request asks for
                    ' measures from 1 January 2000. Only the last row is read, so the table must
                    ' be kept in chronological order.
                    Dim dFECHA_HORA_DesdeLaUltima As New System.DateTime(2000, 1, 1)
                    If cllPidiendo_Medidas.Contains(oPedido.IDDispositivo.ToString) Then
                        'Obtenemos la última medida recibida
                        oTableFechas = cllPidiendo_Medidas.Item(oPedido.IDDispositivo.ToString)
                        If Not IsNothing(oTableFechas) AndAlso oTableFechas.Rows.Count > 0 Then
                            If IsDate(oTableFechas.Rows(oTableFechas.Rows.Count - 1).Item("FechaHoraReal")) Then
                                dFECHA_HORA_DesdeLaUltima = oTableFechas.Rows(oTableFechas.Rows.Count - 1).Item("FechaHoraReal")
                            End If
                        End If
                    End If
                    Dim sPedido As String = GET_MEASURES_BY_DEV(oPedido.IDDispositivo, 0, dFECHA_HORA_DesdeLaUltima)
                    Dim sDatosDevueltos As String = ""
                    Try
                        If fMainForm.tcpCliente.Connected Then
                            sDatosDevueltos = ""
                            ' The reply comes over a separate connection from
                            ' COMM_GET_Envio_SINCRONO. The main client is only checked for being
                            ' connected.
                            sDatosDevueltos = COMM_GET_Envio_SINCRONO(sPedido, OPC_EsperaComunicacion)
                            sDatosDevueltos = sDatosDevueltos.Trim
                            If sDatosDevueltos = "" Then
                                bDevuelve = False
                            Else
                                ' Aquí que son datos normales
                                ProcesaPaquete(sDatosDevueltos, fMainForm)
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If
        Return bDevuelve
    End Function

    Public Function TCP_CONECTADO() As Boolean
        Return TCP_CONECTADO(False)
    End Function

    ''' <summary>
    ''' When the main client is connected, an CL_IAM exchange is made first. If the client is not
    ''' connected afterwards, REALIZA_LOGIN(False) tries to reconnect. The result is the connection
    ''' state after those steps.
    ''' </summary>
    Public Function TCP_CONECTADO(ByVal bShowMSG As Boolean) As Boolean
        Dim bDevuelve As Boolean = False
        Dim sRespuesta As String = ""
        If fMainForm.tcpCliente.Connected = True Then sRespuesta = fMainForm.CL_IAM()
        If Not fMainForm.tcpCliente.Connected Then REALIZA_LOGIN(False)
        If fMainForm.tcpCliente.Connected = True Then bDevuelve = True
        If bShowMSG And bDevuelve = False Then ERROR_ShowMSG_NoConexionAServer()
        Return bDevuelve
    End Function

    Public Sub ERROR_ShowMSG_NoConexionAServer()
        ' Any wait indicator is closed before the modal message box is shown.
        WAIT_Close()
        Beep()
        DevExpress.XtraEditors.XtraMessageBox.Show(My.Resources.UserMessages.MSG_ERROR_NoConexionConServidor, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

End Module
