''' <summary>
''' Typed list of clsDispositivoRelacionado. Unlike the device and group lists it has no customer
''' filter, so callers fill it. CollectionBase rejects Nothing.
''' </summary>
Public Class DispositivosRelacionadosPorCliente
    Inherits CollectionBase
    '
    Default Public Property Item(ByVal index As Integer) As clsDispositivoRelacionado
        Get
            ' An index below 0, or at or past Count, throws ArgumentOutOfRangeException; otherwise
            ' the cast returns the stored object as its item type.
            Return CType(List(index), clsDispositivoRelacionado)
        End Get
        Set(ByVal value As clsDispositivoRelacionado)
            List.Item(index) = value
        End Set
    End Property
    '
    Public Function Add(ByVal value As clsDispositivoRelacionado) As Integer
        ' Returns the index the item landed at, which is the Count before the call.
        Return List.Add(CType(value, Object))
    End Function
    '
    Public Sub Insert(ByVal index As Integer, ByVal value As clsDispositivoRelacionado)
        ' Items at and after index shift up by one, and an index equal to Count appends.
        List.Insert(index, CType(value, Object))
    End Sub
    '
    Public Function IndexOf(ByVal value As clsDispositivoRelacionado) As Integer
        ' Gives -1 when that exact object is not present, since the item class defines no Equals
        ' override.
        Return List.IndexOf(CType(value, Object))
    End Function
    '
    Public Function Contains(ByVal value As clsDispositivoRelacionado) As Boolean
        Return List.Contains(CType(value, Object))
    End Function
    '
    Public Sub Remove(ByVal value As clsDispositivoRelacionado)
        ' CollectionBase throws ArgumentException when the object is not in the list; otherwise
        ' only its first occurrence is removed.
        List.Remove(CType(value, Object))
    End Sub
    '
    Public Sub CopyTo(ByVal array() As clsDispositivoRelacionado, ByVal index As Integer)
        ' Throws when the target array lacks room for all items starting at index.
        List.CopyTo(array, index)
    End Sub
End Class

''' <summary>
''' Activo starts True and NumeroDecimales starts at zero; no value is range-checked.
''' </summary>
Public Class clsDispositivoRelacionado
    Private _IDDispRelacionado As Integer = 0
    Private _Nombre As String = ""
    ''' <summary>
    ''' IDTipoUnidad and TipoUnidad are separate fields, and setting one leaves the other unchanged.
    ''' </summary>
    Private _IDTipoUnidad As String = ""
    Private _TipoUnidad As String = ""
    Private _NumeroDecimales As Integer = 0
    ''' <summary>
    ''' New instances count as active until a caller sets this to False.
    ''' </summary>
    Private _Activo As Boolean = True
    '
    Friend Sub New()

    End Sub
    '
    Public Property IDDispRelacionado() As Integer
        Get
            Return _IDDispRelacionado
        End Get
        Set(ByVal value As Integer)
            _IDDispRelacionado = value
        End Set
    End Property

    Public Property Nombre() As String
        Get
            Return _Nombre
        End Get
        Set(ByVal value As String)
            _Nombre = value
        End Set
    End Property

    ''' <summary>
    ''' Named as an identifier but typed as String, so compare it as text.
    ''' </summary>
    Public Property IDTipoUnidad() As String
        Get
            Return _IDTipoUnidad
        End Get
        Set(ByVal value As String)
            _IDTipoUnidad = value
        End Set
    End Property


    Public Property TipoUnidad() As String
        Get
            Return _TipoUnidad
        End Get
        Set(ByVal value As String)
            _TipoUnidad = value
        End Set
    End Property

    Public Property NumeroDecimales() As Integer
        Get
            Return _NumeroDecimales
        End Get
        Set(ByVal value As Integer)
            _NumeroDecimales = value
        End Set
    End Property

    Public Property Activo() As Boolean
        Get
            Return _Activo
        End Get
        Set(ByVal value As Boolean)
            _Activo = value
        End Set
    End Property
End Class
