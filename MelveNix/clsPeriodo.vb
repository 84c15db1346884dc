''' <summary>
''' Pairs a period name with a color string. Both start empty, and the Friend constructor allows
''' creation only within this assembly.
''' </summary>
Public Class clsPeriodo
    Private _NombrePeriodo As String = ""
    Private _Color As String = ""
    '
    Friend Sub New()

    End Sub
    Property NombrePeriodo() As String
        Get
            Return _NombrePeriodo
        End Get
        Set(ByVal value As String)
            _NombrePeriodo = value
        End Set
    End Property
    Property Color() As String
        Get
            Return _Color
        End Get
        Set(ByVal value As String)
            _Color = value
        End Set
    End Property
End Class
