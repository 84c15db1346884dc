''' <summary>
''' Filters devices by client and keeps them in a typed list. GetDispositivos scans the shared
''' cllDispositivosPorCliente collection and puts each clsDispositivosPorCliente whose IDCliente
''' matches into a new DispositivosPorCliente. The class wraps CollectionBase, so every member
''' forwards to its inner List and casts between Object and clsDispositivosPorCliente.
''' clsDispositivosPorCliente holds one device's connection, reading and client settings, and only
''' its TipoLectura setter changes the value it is given.
''' </summary>
Public Class DispositivosPorCliente
    Inherits CollectionBase
    ''' <summary>
    ''' Builds a new collection on each call, so adding to or removing from the result leaves the
    ''' shared collection untouched. Its items are the same objects, though, so edits to them show
    ''' in both. A client with no devices gets an empty collection, never Nothing.
    ''' </summary>
    Shared Function GetDispositivos(ByVal IDCliente As Integer) As DispositivosPorCliente
        Dim cllRet As New DispositivosPorCliente
        Dim clsDC As clsDispositivosPorCliente
        ' The typed loop variable casts each element of the untyped shared Collection, so any
        ' entry that is not a clsDispositivosPorCliente raises InvalidCastException here.
        For Each clsDC In cllDispositivosPorCliente
            If clsDC.IDCliente = IDCliente Then
                ' Duplicates in the shared collection are kept, because nothing is checked before
                ' adding.
                cllRet.Add(clsDC)
            End If
        Next
        Return cllRet
    End Function
    '
    Default Public Property Item(ByVal index As Integer) As clsDispositivosPorCliente
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from
            ' CollectionBase's list.
            Return CType(List(index), clsDispositivosPorCliente)
        End Get
        Set(ByVal value As clsDispositivosPorCliente)
            List.Item(index) = value
        End Set
    End Property
    '
    Public Function Add(ByVal value As clsDispositivosPorCliente) As Integer
        ' Returns the zero-based position at which the item was appended.
        Return List.Add(CType(value, Object))
    End Function
    '
    Public Sub Insert(ByVal index As Integer, ByVal value As clsDispositivosPorCliente)
        List.Insert(index, CType(value, Object))
    End Sub
    '
    Public Function IndexOf(ByVal value As clsDispositivosPorCliente) As Integer
        Return List.IndexOf(CType(value, Object))
    End Function
    '
    Public Function Contains(ByVal value As clsDispositivosPorCliente) As Boolean
        Return List.Contains(CType(value, Object))
    End Function
    '
    Public Sub Remove(ByVal value As clsDispositivosPorCliente)
        List.Remove(CType(value, Object))
    End Sub
    '
    Public Sub CopyTo(ByVal array() As clsDispositivosPorCliente, ByVal index As Integer)
        ' The target array must have room for Count items, starting at index.
        List.CopyTo(array, index)
    End Sub
End Class

''' <summary>
''' Each setter stores its value unchanged except TipoLectura's, and no property checks ranges or
''' nulls.
''' </summary>
Public Class clsDispositivosPorCliente
    Private _Fiscal As Boolean
    Public Property Fiscal() As Boolean
        Get
            Return _Fiscal
        End Get
        Set(ByVal value As Boolean)
            _Fiscal = value
        End Set
    End Property
    '
    Private _IDDispositivo As Integer
    Public Property IDDispositivo() As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(ByVal Value As Integer)
            _IDDispositivo = Value
        End Set
    End Property
    '
    Private _NombreDispositivo As String
    Public Property NombreDispositivo() As String
        Get
            Return _NombreDispositivo
        End Get
        Set(ByVal value As String)
            _NombreDispositivo = value
        End Set
    End Property
    '
    Private _Zona As String
    Public Property Zona() As String
        Get
            Return _Zona
        End Get
        Set(ByVal value As String)
            _Zona = value
        End Set
    End Property
    '
    Private _Tipo As String
    Public Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal value As String)
            _Tipo = value
        End Set
    End Property
    '
    Private _TipoLectura As String
    Public Property TipoLectura() As String
        Get
            Return _TipoLectura
        End Get
        Set(ByVal Value As String)
            ' Stores the value trimmed and upper-cased, so " abc " is read back as "ABC". A
            ' Nothing value raises NullReferenceException because Trim is called on it.
            _TipoLectura = Value.Trim.ToUpper
        End Set
    End Property
    '
    Private _Host As String
    Public Property Host() As String
        Get
            Return _Host
        End Get
        Set(ByVal value As String)
            _Host = value
        End Set
    End Property
    '
    Private _Puerto As Integer
    Public Property Puerto() As Integer
        Get
            Return _Puerto
        End Get
        Set(ByVal value As Integer)
            _Puerto = value
        End Set
    End Property

    '
    Private _Version As Double
    Public Property Version() As Double
        Get
            Return _Version
        End Get
        Set(ByVal Value As Double)
            _Version = Value
        End Set
    End Property
    '
    Private _Activado As Boolean
    Public Property Activado() As Boolean
        Get
            Return _Activado
        End Get
        Set(ByVal Value As Boolean)
            _Activado = Value
        End Set
    End Property
    '
    Private _SegundosLectura As Double
    Public Property SegundosLectura() As Double
        Get
            Return _SegundosLectura
        End Get
        Set(ByVal value As Double)
            _SegundosLectura = value
        End Set
    End Property
    '
    Private _CO2 As Double
    Public Property CO2() As Double
        Get
            Return _CO2
        End Get
        Set(ByVal value As Double)
            _CO2 = value
        End Set
    End Property
#Region "PARA GESTION DE USUARIOS"
    Private _FechaAlta As DateTime
    Public Property FechaAlta() As DateTime
        Get
            Return _FechaAlta
        End Get
        Set(ByVal Value As DateTime)
            _FechaAlta = Value
        End Set
    End Property
    '
    Private _FechaExpiacion As DateTime
    Public Property FechaExpiacion() As DateTime
        Get
            Return _FechaExpiacion
        End Get
        Set(ByVal Value As DateTime)
            _FechaExpiacion = Value
        End Set
    End Property
    '
    Private _IDCliente As Integer
    ''' <summary>
    ''' GetDispositivos compares this value against its argument when filtering by client.
    ''' </summary>
    Property IDCliente() As Integer
        Get
            Return _IDCliente
        End Get
        Set(ByVal value As Integer)
            _IDCliente = value
        End Set
    End Property
    '
    Private _Cliente As String
    Property Cliente() As String
        Get
            Return _Cliente
        End Get
        Set(ByVal value As String)
            _Cliente = value
        End Set
    End Property
    '
    Private _IDDivisa As Integer
    Public Property IDDivisa() As Integer
        Get
            Return _IDDivisa
        End Get
        Set(ByVal value As Integer)
            _IDDivisa = value
        End Set
    End Property
#End Region
End Class
