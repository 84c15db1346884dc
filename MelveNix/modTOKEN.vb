''' <summary>
''' Holds a token's access string, its type and an integer expiry, all set by callers.
''' </summary>
Public Class modTOKEN
    Public Access_token As String
    Public Token_type As String
    Public Expires_in As Integer
End Class
