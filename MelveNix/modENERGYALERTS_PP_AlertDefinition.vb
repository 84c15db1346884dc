''' <summary>
''' Holds one alert definition as public fields with defaults. Ids and the value start at zero and
''' the strings start empty. Upper starts True, MinimumContinuousQH and MonthStartDay start at 1,
''' and each instance gets its own empty Groups DataTable.
''' </summary>
Public Class modENERGYALERTS_PP_AlertDefinition
    Public AlertID As Integer = 0
    Public CustomerID As Integer = 0
    Public AlertType As Integer = 0
    Public GroupID As Integer = 0
    Public Groups As New DataTable
    Public AlertName As String = ""
    Public AlertName_SMS As String = ""
    Public AlertDescription As String = ""
    Public AlertDescription_SMS As String = ""
    Public Variable As String = ""
    Public Upper As Boolean = True
    Public AlertValue As Double = 0
    Public MinimumContinuousQH As Integer = 1
    Public MonthStartDay As Integer = 1
End Class
