''' <summary>
''' Tracks a device's request interval and next request time, both starting at 300 seconds from
''' creation. Setting the interval does not move ProximaPeticion.
''' </summary>
Public Class clsPidiendoMedidas_Vinculaciones
    Public IDDispositivo As Integer = 0
    Public _ProximaPeticion As DateTime = Now.AddSeconds(300)
    Public VinculadoOK = False
    Private _IntervaloSegundos As Integer = 300
    Public Property IntervaloSegundos As Double
        Get
            Return _IntervaloSegundos
        End Get
        Set(ByVal value As Double)
            ' Rounds up to whole seconds. 12.3 rounds to 12, which is below 12.3, so 13 is stored.
            ' 12.5 rounds to the even 12 and also becomes 13, while 14.0 stays 14.
            Dim iSec As Integer
            iSec = Math.Round(value)
            If iSec < value Then
                iSec = iSec + 1
            End If

            _IntervaloSegundos = iSec
        End Set
    End Property
    Public Property ProximaPeticion As DateTime
        Get
            Return _ProximaPeticion
        End Get
        Set(ByVal value As DateTime)
            _ProximaPeticion = value
        End Set
    End Property
End Class
