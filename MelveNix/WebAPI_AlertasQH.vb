''' <summary>
''' Builds the alert endpoint URLs on top of URI() and passes them to WebAPI. Reads go through
''' WebAPI_GetDatatable and give Nothing when there are no rows. Saves send an alert definition as
''' JSON with PUT or POST and return the reply text. Deletes return WebAPI_DELETE's code of 200, 404
''' or 0. Reads request a token when none is held, while saves and deletes rely on one already being
''' present.
''' </summary>
Module WebAPI_AlertasQH

#Region "Alertas QH"
    Public Function WebAPI_ENERGYALERTS_QHAlerts(ByVal IDCliente As Integer, ByVal Desde As Date, ByVal Hasta As Date) As DataTable
        Dim sURL As String = "ENERGYALERTS_QHAlerts?customerID={0}&dateFrom={1}&dateTo={2}"
        ' Only the calendar day is sent, in yyyy-MM-dd form, so any time of day in Desde or Hasta
        ' is dropped.
        sURL = String.Format(sURL, IDCliente, Desde.ToString("yyyy-MM-dd"), Hasta.ToString("yyyy-MM-dd"))

        Dim sURI As String = WebAPI.URI & sURL
        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function

    Public Function WebAPI_ENERGYALERTS_Variables() As DataTable
        Dim sURL As String = "ENERGYALERTS_Variables"
        Dim sURI As String = WebAPI.URI & sURL
        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function
    Public Function WebAPI_ENERGYALERTS_AlertTypes() As DataTable
        Dim dtR As DataTable
        ' Alert types are requested in the language chosen at login.
        Dim sLang As String = IDIOMA_EN_LOGIN

        Dim sURL As String = "ENERGYALERTS_AlertTypes?Lang={0}"
        sURL = String.Format(sURL, sLang)

        Dim sURI As String = WebAPI.URI & sURL
        dtR = WebAPI.WebAPI_GetDatatable(sURI)

        Return dtR
    End Function
    Public Function WebAPI_ENERGYALERTS_AlertDefinitions(ByVal IDCliente As Integer) As DataTable
        Dim dtR As DataTable

        Dim sURL As String = "ENERGYALERTS_AlertDefinitions?CustomerID={0}"
        sURL = String.Format(sURL, IDCliente)

        Dim sURI As String = WebAPI.URI & sURL
        dtR = WebAPI.WebAPI_GetDatatable(sURI)

        Return dtR
    End Function
    ''' <summary>
    ''' After trimming and upper-casing, anything other than "PUT" becomes POST: " put " gives PUT,
    ''' "patch" gives POST. Returns Nothing on failure.
    ''' </summary>
    Public Function WebAPI_PP_ENERGYALERTS_AlertDefinitions(ByVal cAlerta As modENERGYALERTS_PP_AlertDefinition, ByVal method As String) As String
        Dim sRespuesta As String

        'PUT (actualizar) / POST
        method = method.Trim.ToUpper

        If method = "PUT" Then
            'OK
        Else
            method = "POST"
        End If

        Dim sURL As String = "ENERGYALERTS_AlertDefinitions"
        sURL = String.Format(sURL, cAlerta.AlertID)

        Dim sURI As String = WebAPI.URI & sURL
        ' PUT and POST use the same path, and the alert travels only in the body, serialized by
        ' Newtonsoft from cAlerta.
        Dim uri As New Uri(sURI)

        'Petición
        sRespuesta = WebAPI.WebAPI_SendRequest(uri, Newtonsoft.Json.JsonConvert.SerializeObject(cAlerta), method)

        Return sRespuesta
    End Function
    Public Function WebAPI_D_ENERGYALERTS_AlertDefinitions(ByVal iCustomerID As Integer, ByVal iAlertID As Integer) As Integer
        Dim iR As Integer
        Dim method As String = "DELETE"

        'ENERGYALERTS_AlertDefinitions?CustomerID=4&AlertID=2
        Dim sURL As String = "?CustomerID={0}&AlertID={1}"
        sURL = "ENERGYALERTS_AlertDefinitions" & sURL
        ' The template is prefixed before formatting, so both placeholders are filled in one call.
        sURL = String.Format(sURL, iCustomerID, iAlertID)

        Dim sURI As String = WebAPI.URI & sURL
        Dim uri As New Uri(sURI)

        'Petición
        iR = WebAPI.WebAPI_DELETE(uri)

        ' 200 means success, 404 is passed on from the server, and 0 covers any other outcome.
        Return iR
    End Function
    Public Function WebAPI_ENERGYALERTS_GroupsByComparativeAlert(ByVal IDComparativa As Integer) As DataTable
        Dim sURI As String = WebAPI.URI
        Dim sURL As String = "ENERGYALERTS_GroupsByComparativeAlert?ComparativeID={0}"
        sURL = String.Format(sURL, IDComparativa)

        sURI += sURL
        ' IDComparativa fills ComparativeID, and the result is Nothing when no groups come back.
        Return WebAPI.WebAPI_GetDatatable(sURI)
    End Function
#End Region

End Module
