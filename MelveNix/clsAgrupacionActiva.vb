''' <summary>
''' Holds an IDAgrupacion and a TiempoInactiva counter, which the constructor always sets to zero.
''' </summary>
Public Class clsAgrupacionActiva

    Public IDAgrupacion As Integer = 0
    Public TiempoInactiva As Integer = 0

    Sub New(ByVal iIDAgrupacion As Integer)
        Me.IDAgrupacion = iIDAgrupacion

        Me.TiempoInactiva = 0
    End Sub

End Class
