''' <summary>
''' Describes one available client with its id, name, type and currency id. It also keeps a set of
''' contracted module names, stored as keys in a Collection, that AñadirModuloContratable fills and
''' ContieneModulo queries.
''' </summary>
Public Class clsClientesDisponibles
    Private _IDCliente As Integer = 0
    Private _Cliente As String = ""
    Private _TipoDeCliente As mdlGeneral.enTipoDeCliente = mdlGeneral.enTipoDeCliente.INI
    Private _Modulos As New Collection
    Private _Divisa_ID As Integer
    Friend Sub New()

    End Sub
    Public Property IDCliente() As Integer
        Get
            Return _IDCliente
        End Get
        Set(ByVal value As Integer)
            _IDCliente = value
        End Set
    End Property
    '
    Public Property Cliente() As String
        Get
            Return _Cliente
        End Get
        Set(ByVal value As String)
            _Cliente = value
        End Set
    End Property
    '
    Public Property TipoDeCliente() As Integer
        Get
            Return _TipoDeCliente
        End Get
        Set(ByVal Value As Integer)
            _TipoDeCliente = Value
        End Set
    End Property
    '
    Public Sub AñadirModuloContratable(ByVal sModulo As String)
        ' The name is trimmed and upper-cased and then used as both item and key, so adding the
        ' same module again is ignored.
        sModulo = sModulo.Trim.ToUpper
        If Not _Modulos.Contains(sModulo) Then
            _Modulos.Add(sModulo, sModulo)
        End If
    End Sub
    '
    Public Function ContieneModulo(sModulo As String) As Boolean
        ContieneModulo = False
        If Not IsNothing(_Modulos) Then
            ' The argument is looked up as given, without trimming, so a padded name misses a
            ' module stored trimmed.
            If _Modulos.Contains(sModulo) Then
                ContieneModulo = True
            End If
        End If
    End Function
    '
    Public Property Divisa_ID As Integer
        Get
            Return _Divisa_ID
        End Get
        Set(value As Integer)
            _Divisa_ID = value
        End Set
    End Property
End Class
