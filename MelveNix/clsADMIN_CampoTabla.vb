''' <summary>
''' Holds a field name and a flag for whether it is a double-precision number, and lists the field
''' kinds from text to date-time.
''' </summary>
Public Class clsADMIN_CampoTabla
    Public Nombre As String = ""
    Public NumeroDoble As Boolean = False

    ''' <summary>
    ''' Leaves Nombre as "" and NumeroDoble as False.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Stores both values as given, without checking for an empty or Nothing name.
    ''' </summary>
    Public Sub New(ByVal sNombre As String, ByVal bNumeroDoble As Boolean)
        Nombre = sNombre
        NumeroDoble = bNumeroDoble
    End Sub

    Public Enum TipoCampo
        Texto = 0
        NumDoble = 1
        NumEntero = 2
        Fecha = 3
        FechaHora = 4
    End Enum
End Class
