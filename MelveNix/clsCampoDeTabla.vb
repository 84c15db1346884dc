''' <summary>
''' Declares no members, so instances carry no data or behaviour of their own.
''' </summary>
Public Class clsCampoDeTabla

End Class
