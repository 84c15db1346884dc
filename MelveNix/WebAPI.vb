' Wraps the application's web API: it builds the base address, obtains a bearer token through a
' form-encoded password grant, and sends GET, POST/PUT and DELETE requests that carry that token.
' TOKEN and certificadoSSL are shared module state. The token request fills both, and every later
' request reads TOKEN for its Authorization header. WebAPI_GetJSON, WebAPI_SendRequest and
' WebAPI_DELETE also attach the certificate when one is loaded. The GET helpers and WebAPI_Alive
' ask for a token when none is held, while WebAPI_SendRequest and WebAPI_DELETE need one already
' present; failed requests come back as "", Nothing, 0 or False.
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen


Module WebAPI

    ''' <summary>
    ''' Loaded only by the token request for HTTPS addresses; while it is Nothing, requests go out
    ''' without a client certificate.
    ''' </summary>
    Public certificadoSSL As System.Security.Cryptography.X509Certificates.X509Certificate = Nothing
    Public TOKEN As modTOKEN = Nothing

    'Obtener % HTTP o HTTPs según proceda
    Public Function URI() As String
        Dim sWebAPI As String = cAppConfig.WebAPI

        'Parcheo momentáneo hasta cambio del WebAPI predeterminado
        If sWebAPI.Contains("//api.meterhub.example") Then sWebAPI = "http://backend.meterhub.example"

        sWebAPI += "/api/"
        sWebAPI = sWebAPI.Replace("://", ":\\")
        sWebAPI = sWebAPI.Replace("//", "/")
        sWebAPI = sWebAPI.Replace(":\\", "://")

        ' The result ends in "/api/", so callers append a resource name directly.
        Return sWebAPI
    End Function

    'Pedir TOKEN
    Public Sub WebAPI_PedirTOKEN()
        Dim iID As Integer = cAppConfig.ID
        Dim sUsuario As String = cAppConfig.Usuario
        Dim sClave As String = cAppConfig.Clave_Descifrada

        'Intentamos pedir el TOKEN (4 reintentos)
        TOKEN = Nothing
        ' TOKEN was cleared just above, so a stale token cannot pass the checks below; each
        ' attempt sets it only on a readable reply.
        WebAPI_PedirTOKEN(iID, sUsuario, sClave)

        ' Each retry runs only while TOKEN is still Nothing, after a 300 ms pause and a DoEvents
        ' call that processes pending UI messages.
        If IsNothing(TOKEN) Then
            System.Threading.Thread.Sleep(300) : Application.DoEvents()
            WebAPI_PedirTOKEN(iID, sUsuario, sClave)
            If IsNothing(TOKEN) Then
                System.Threading.Thread.Sleep(300) : Application.DoEvents()
                WebAPI_PedirTOKEN(iID, sUsuario, sClave)
                If IsNothing(TOKEN) Then
                    System.Threading.Thread.Sleep(300) : Application.DoEvents()
                    WebAPI_PedirTOKEN(iID, sUsuario, sClave)
                End If
            End If
        End If

        If Not IsNothing(TOKEN) Then
            ERROR_CONEXION_APP_SoloPrimeraVez = True
        End If
    End Sub
    ''' <summary>
    ''' Posts the grant to URI() &amp; "Token" and deserializes the reply into TOKEN. On a
    ''' WebException TOKEN keeps its earlier value, so callers that need a clean result clear it
    ''' first, as the parameterless overload does.
    ''' </summary>
    Public Sub WebAPI_PedirTOKEN(ByVal ID As Integer, Usuario As String, Clave As String)
        Dim sURL As String = WebAPI.URI & "Token"

        ' Note: esta llamada no debería llevar Bearer Token

        '----- Pedimos el TOKEN
        Dim sPostData = "grant_type=password&username={0}.meterhub&password={1}"
        ' Both values are percent-encoded so that '@', '&' or '=' cannot break the form body: ID 7
        ' and user "u1" give username "7%40u1.meterhub". A Nothing password is sent as an empty
        ' string.
        sPostData = String.Format(sPostData, System.Uri.EscapeDataString(ID.ToString & "@" & Usuario), System.Uri.EscapeDataString(If(Clave, "")))

        'Creamos la peticion
        Dim oWebRequest As HttpWebRequest
        Dim oWebResponse As HttpWebResponse = Nothing
        Dim bPOSTDataBytes As Byte()

        Try
            oWebRequest = WebRequest.Create(sURL)
            oWebRequest.Method = "POST"
            oWebRequest.ContentType = "application/x-www-form-urlencoded"
            oWebRequest.Timeout = 2300
            If sURL.Length > 6 Then
                ' For HTTPS the certificate file is read from the application folder on each token
                ' request and kept for later calls; if it cannot be read, the outer Catch runs and
                ' TOKEN stays unset.
                If sURL.Substring(0, 8) = "https://" Then
                    Dim sRutaCertificado As String = Application.StartupPath & "\api.meterhub.example.cer"
                    certificadoSSL = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromCertFile(sRutaCertificado)
                    oWebRequest.ClientCertificates.Add(certificadoSSL)
                End If
            End If

            ' Create ASCII encoded data to be posted
            Dim stEncoding As ASCIIEncoding = New ASCIIEncoding()
            ' ASCII is enough because the escaping above has already turned any non-ASCII
            ' character into %XX sequences.
            bPOSTDataBytes = stEncoding.GetBytes(sPostData)

            ' Set other required values of the WebRequest
            oWebRequest.ContentLength = bPOSTDataBytes.Length

            ' Get Request and write data to it
            Dim stPOSTDataStream As Stream
            stPOSTDataStream = oWebRequest.GetRequestStream()
            stPOSTDataStream.Write(bPOSTDataBytes, 0, bPOSTDataBytes.Length)
            stPOSTDataStream.Close()

            Application.DoEvents()

            Dim bOK As Boolean = True
            Try
                ' HTTP error statuses raise WebException and only clear bOK, so they end the
                ' attempt silently; other failures reach the outer Catch.
                oWebResponse = CType(oWebRequest.GetResponse(), HttpWebResponse)
            Catch exWeb As WebException
                bOK = False
                If exWeb.Status = WebExceptionStatus.Timeout Then
                End If
            End Try

            If bOK Then
                Dim oReader As New StreamReader(oWebResponse.GetResponseStream())
                Dim sRespuesta As String = oReader.ReadToEnd()

                TOKEN = JsonConvert.DeserializeObject(Of modTOKEN)(sRespuesta)
            End If

        Catch ex As Exception
            ' With PROCESO_MAIN set, the splash is closed before logging and shown again over
            ' fLogin afterwards; the cursor is reset in either case.
            If PROCESO_MAIN Then
                SplashScreenManager.CloseForm(False)
            End If
            fMainForm.Cursor = Cursors.Default
            Application.DoEvents()

            DBG_Excepcion(True, "WebAPI.vb", "WebAPI_PedirTOKEN(Int, Str, Str)", "TRY al pedir TOKEN", "", ex.Message)

            If PROCESO_MAIN Then
                SplashScreenManager.ShowForm(fLogin, GetType(INICIO_Splash), True, True, False)
                Application.DoEvents()
            End If
        Finally
            If oWebResponse IsNot Nothing Then oWebResponse.Close()
        End Try
    End Sub

    'Retorna el JSON de la URL especificada. En caso de error retorna "" (cadena vacía)
    Public Function WebAPI_GetJSON(ByVal URL As String) As String
        ' Stays "" unless a body other than "[]" is read, so callers get "" for no token, no rows
        ' and errors alike.
        Dim sJson As String = ""                'Retorno sin JSON
        Dim oWebRequest As HttpWebRequest
        Dim oWebResponse As HttpWebResponse = Nothing

        'Petición a la URL
        'Si el TOKEN es nothing se vuelve a pedir
        If TOKEN Is Nothing Then WebAPI_PedirTOKEN()

        'Esperamos un TOKEN válido
        If TOKEN IsNot Nothing Then
            ' Reached only with a token; if none could be obtained, "" is returned without any
            ' message.
            Application.DoEvents()

            Dim oStreamReader As StreamReader
            Dim sResp As String

            Try
                oWebRequest = DirectCast(WebRequest.Create(URL), HttpWebRequest)
                oWebRequest.Method = "GET"
                oWebRequest.ContentType = "application/json"
                If Not IsNothing(certificadoSSL) Then
                    oWebRequest.ClientCertificates.Add(certificadoSSL)
                End If

                oWebRequest.Headers.Add("Authorization", "Bearer " & TOKEN.Access_token)

                oWebResponse = DirectCast(oWebRequest.GetResponse(), HttpWebResponse)

                oStreamReader = New StreamReader(oWebResponse.GetResponseStream())
                sResp = oStreamReader.ReadToEnd()

                ' An empty JSON array is folded into "", so callers check a single no-data value.
                If sResp = "[]" Then
                    'No hay datos
                Else
                    'OK
                    sJson = sResp        'con JSON
                End If


            Catch ex As Exception
                sJson = ""                 'Retorno sin JSON

                WAIT_Close()

                Dim sTExt As String = ex.Message

                ' WebException messages carry the HTTP status in brackets, so a 404 is shown as a
                ' message naming the URL; any other error shows its own text.
                If sTExt.Contains("(404)") Then
                    XtraMessageBox.Show(String.Format("Recurso '{0}' no encontrado", URL), MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    XtraMessageBox.Show(sTExt, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Finally
                If oWebResponse IsNot Nothing Then oWebResponse.Close()
            End Try
        End If

        Return sJson
    End Function

    'Retorna un DataTable con el JSON de la URL
    Public Function WebAPI_GetDatatable(ByVal URL As String) As DataTable
        Dim dtR As DataTable = Nothing

        Dim sJson As String = WebAPI_GetJSON(URL)
        Try
            ' Both tests mean no rows, and the result is then Nothing rather than an empty table,
            ' so callers must check for Nothing.
            If sJson = "[]" Or sJson.Trim = "" Then
                'Sin JSON
                dtR = Nothing
            Else
                'CON JSON
                dtR = JsonConvert.DeserializeObject(sJson, GetType(DataTable))
            End If

        Catch ex As Exception
            ' A JSON body that is not an array of row objects fails to deserialize into a
            ' DataTable; the message is shown and Nothing is returned.
            dtR = Nothing

            WAIT_Close()

            XtraMessageBox.Show(ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dtR
    End Function

    Public Function WebAPI_SendRequest(ByVal uri As Uri, data As String, ByVal method As String) As String
        Return WebAPI_SendRequest(uri, data, "application/json", method)
    End Function
    ''' <summary>
    ''' Sends data as a UTF-8 body with the given method and returns the reply text. TOKEN must
    ''' already be set, because the Authorization header is built outside the Try.
    ''' </summary>
    Public Function WebAPI_SendRequest(ByVal uri As Uri, data As String, contentType As String, ByVal method As String) As String
        Dim dataBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(data)

        Dim request As HttpWebRequest = WebRequest.Create(uri)
        request.ContentType = contentType
        request.Method = method
        ' This is a byte count, not a character count: "ñ" is one character but two UTF-8 bytes.
        request.ContentLength = dataBytes.Length
        If Not IsNothing(certificadoSSL) Then
            request.ClientCertificates.Add(certificadoSSL)
        End If

        request.Headers.Add("Authorization", "Bearer " & TOKEN.Access_token)

        'Petición
        Dim sRespuesta As String = ""
        ' Any failure returns Nothing, so it can be told apart from an empty reply.
        Try

            Using requestStream = request.GetRequestStream()
                requestStream.Write(dataBytes, 0, dataBytes.Length)
                requestStream.Close()

                ' An HTTP error status throws from GetResponse into the Catch, so the body of an
                ' error reply is never returned.
                Using response = request.GetResponse()
                    Using responseStream = response.GetResponseStream()
                        Using responseReader = New StreamReader(responseStream)
                            sRespuesta = responseReader.ReadToEnd()
                            responseReader.Close()
                        End Using
                    End Using
                    response.Close()
                End Using
            End Using


        Catch ex As Exception
            sRespuesta = Nothing
        End Try

        'Retomamos
        Return sRespuesta
    End Function

    'Borrar datos de una URI
    Public Function WebAPI_DELETE(ByVal uri As Uri) As Integer
        Dim request As HttpWebRequest = WebRequest.Create(uri)
        request.Method = "DELETE"
        If Not IsNothing(certificadoSSL) Then
            request.ClientCertificates.Add(certificadoSSL)
        End If

        ' No token is requested here, so TOKEN must already be set.
        request.Headers.Add("Authorization", "Bearer " & TOKEN.Access_token)

        'Petición
        Dim iRetorno As Integer = 0
        Try
            Dim objResponse As WebResponse = request.GetResponse
            objResponse.Close()

            iRetorno = 200      'OK
        Catch ex As System.Net.WebException
            Dim res As HttpWebResponse = ex.Response
            ' Only a WebException that carries a response supplies a status; timeouts and
            ' connection failures leave 0.
            If res IsNot Nothing Then iRetorno = res.StatusCode
        Catch ex As Exception

        End Try

        'Retomamos
        Select Case iRetorno
            ' 200 and 404 pass through and every other code becomes 0, so a 403 reply and a
            ' dropped connection both give 0.
            Case 200, 404

            Case Else
                iRetorno = 0
        End Select

        Return iRetorno
    End Function

    'Comprueba si el WebAPI está activo
    Public Function WebAPI_Alive() As Boolean
        If TOKEN Is Nothing Then
            WebAPI_PedirTOKEN()

            ' Return Nothing in a Boolean function yields False, so a failed token request reads
            ' as not alive.
            If TOKEN Is Nothing Then Return Nothing
        End If

        Dim bRetorno As Boolean = False
        Dim sURL As String = WebAPI.URI & "Alive"

        Dim oStreamReader As StreamReader
        Dim sResp As String
        Dim oWebRequest As HttpWebRequest
        Dim oWebResponse As HttpWebResponse = Nothing

        Try
            oWebRequest = WebRequest.Create(sURL)
            oWebRequest.Method = "GET"
            oWebRequest.Headers.Add("Authorization", "Bearer " & TOKEN.Access_token)

            oWebResponse = oWebRequest.GetResponse()

            oStreamReader = New StreamReader(oWebResponse.GetResponseStream())
            sResp = oStreamReader.ReadToEnd()

            ' The body must deserialize to modAlive; a non-JSON body, an HTTP error or any other
            ' exception leaves bRetorno False.
            Dim cAlive As modAlive = JsonConvert.DeserializeObject(Of modAlive)(sResp)
            bRetorno = cAlive.Alive

            If Not bRetorno Then

            End If

        Catch ex As Exception
        Finally
            If Not oWebResponse Is Nothing Then oWebResponse.Close()
        End Try

        Return bRetorno
    End Function

#Region "Clientes"
    ''' <summary>
    ''' Each endpoint name is appended to URI(), and WebAPI_GetDatatable returns Nothing when there
    ''' are no rows.
    ''' </summary>
    Public Function WebAPI_CustomersAllowed() As DataTable
        Dim sURL As String = "CustomersAllowed"

        Dim sURI As String = WebAPI.URI & sURL

        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function

    Public Function WebAPI_AllGroupsOfMetersAllowed() As DataTable
        Dim sURL As String = "AllGroupsOfMetersAllowed"

        Dim sURI As String = WebAPI.URI & sURL

        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function
    Public Function WebAPI_GroupsOfMeters(ByVal IDCliente As Integer) As DataTable
        Dim sURL As String = "GroupsOfMeters?customerID={0}"
        sURL = String.Format(sURL, IDCliente)

        Dim sURI As String = WebAPI.URI & sURL
        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function

#End Region

End Module
