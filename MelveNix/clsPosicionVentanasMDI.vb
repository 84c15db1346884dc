''' <summary>
''' Stores a window key together with its left and top position.
''' </summary>
Public Class clsPosicionVentanasMDI
    Public KEY As String = ""
    Public Left As Integer = 0
    Public Top As Integer = 0
End Class
