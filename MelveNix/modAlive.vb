''' <summary>
''' Carries a single alive flag, which starts as False.
''' </summary>
Public Class modAlive
    Public Alive As Boolean
End Class
