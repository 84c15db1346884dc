''' <summary>
''' Fetches basic fiscal data for a group's device through WebAPI_GetJSON and deserializes it into
''' modFISCAL_BasicDataOfDevice.
''' </summary>
Module WebAPI_FISCAL
    Public Function WebAPI_FISCAL_BasicDataOfDevice(ByVal IDAgrupacion As Integer) As modFISCAL_BasicDataOfDevice
        ''FISCAL_BasicDataOfDevice?GroupID=243
        Dim oRespuesta As modFISCAL_BasicDataOfDevice

        Dim sURL As String = "FISCAL_BasicDataOfDevice?GroupID={0}"
        sURL = String.Format(sURL, IDAgrupacion)
        Dim sURI As String = WebAPI.URI & sURL

        ' The object is created before the request, so the caller never gets Nothing: with no data
        ' or unreadable JSON, this freshly constructed object is returned as is.
        oRespuesta = New modFISCAL_BasicDataOfDevice

        Try
            '----- Pedimos A WEBAPI
            Dim strLine As String = WebAPI.WebAPI_GetJSON(sURI)

            If strLine = "" Then
                'no obtiene nada
            Else
                'Obtiene datos
                'https://es.wikipedia.org/wiki/JavaScript_Object_Notation
                'From json to .NET classes

                Try
                    oRespuesta = CType(Newtonsoft.Json.JsonConvert.DeserializeObject(strLine, GetType(modFISCAL_BasicDataOfDevice)), modFISCAL_BasicDataOfDevice)

                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception

        End Try

        Return oRespuesta
    End Function
End Module
