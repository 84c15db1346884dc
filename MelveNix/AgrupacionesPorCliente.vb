''' <summary>
''' Typed list of clsAgrupacionesPorCliente; GetAgrupaciones fills it from the shared
''' cllAgrupacionesPorCliente.
''' </summary>
Public Class AgrupacionesPorCliente
    Inherits CollectionBase
    ''' <summary>
    ''' Returns a new list of the shared items whose IDCliente matches, in source order, and an
    ''' empty list when none do. Items are references, not copies.
    ''' </summary>
    Shared Function GetAgrupaciones(ByVal IDCliente As Integer) As AgrupacionesPorCliente
        ' A fresh list is built on each call, so adding to or removing from the result leaves the
        ' shared source unchanged, though both hold the same item objects.
        Dim cllRet As New AgrupacionesPorCliente
        Dim clsAgC As clsAgrupacionesPorCliente
        ' Every element must be a clsAgrupacionesPorCliente, or the loop throws
        ' InvalidCastException.
        For Each clsAgC In cllAgrupacionesPorCliente
            ' Plain Integer equality keeps every match, duplicates included: for customer 7 and
            ' source items for customers 7, 3 and 7, the result holds the first and third items in
            ' that order.
            If clsAgC.IDCliente = IDCliente Then
                cllRet.Add(clsAgC)
            End If
        Next
        ' When nothing matches, callers get a list with Count 0, never Nothing.
        Return cllRet
    End Function
    '
    Default Public Property Item(ByVal index As Integer) As clsAgrupacionesPorCliente
        Get
            ' CollectionBase.List checks the index first, so a value below 0, or at or past Count,
            ' throws ArgumentOutOfRangeException before the cast runs.
            Return CType(List(index), clsAgrupacionesPorCliente)
        End Get
        Set(ByVal value As clsAgrupacionesPorCliente)
            ' The write goes through the OnValidate and OnSet hooks of CollectionBase; none is
            ' overridden here, so no extra check runs.
            List.Item(index) = value
        End Set
    End Property
    '
    Public Function Add(ByVal value As clsAgrupacionesPorCliente) As Integer
        ' Returns the position of the new item, which equals the Count before the call: adding to
        ' a list of 3 items returns 3.
        Return List.Add(CType(value, Object))
    End Function
    '
    Public Sub Insert(ByVal index As Integer, ByVal value As clsAgrupacionesPorCliente)
        ' An index equal to Count appends, and items at and after index shift up by one; an index
        ' above Count or below 0 throws ArgumentOutOfRangeException.
        List.Insert(index, CType(value, Object))
    End Sub
    '
    Public Function IndexOf(ByVal value As clsAgrupacionesPorCliente) As Integer
        ' Returns -1 when absent; the item class has no Equals override, so only the same object
        ' counts as a match.
        Return List.IndexOf(CType(value, Object))
    End Function
    '
    Public Function Contains(ByVal value As clsAgrupacionesPorCliente) As Boolean
        Return List.Contains(CType(value, Object))
    End Function
    '
    Public Sub Remove(ByVal value As clsAgrupacionesPorCliente)
        ' Removes only the first occurrence, and CollectionBase throws ArgumentException when the
        ' item is not in the list.
        List.Remove(CType(value, Object))
    End Sub
    '
    Public Sub CopyTo(ByVal array() As clsAgrupacionesPorCliente, ByVal index As Integer)
        ' Copying starts at index in the target array, which must have room for every item from
        ' there on.
        List.CopyTo(array, index)
    End Sub
End Class

''' <summary>
''' The constructor is Friend, so only code in this assembly creates instances. Fields start at
''' zero, empty strings and "ELEC".
''' </summary>
Public Class clsAgrupacionesPorCliente
    Private _IDCliente As Integer = 0
    Private _Cliente As String = ""
    Private _IDAgrupacion As Integer = 0
    Private _TXT_ID_Agrupacion As String = ""
    Private _NombreAgrupacion As String = ""
    Private _IDDispositivo As Integer = 0
    Private _NombreDispositivo As String = ""
    Private _NumeroDispositivos As Integer = 0
    Private _SegundosLectura As Double = 0
    Private _Tipo As String = ""
    ''' <summary>
    ''' The initializer bypasses the TipoLectura setter; the default is already trimmed and upper
    ''' case, so it matches what the setter would store.
    ''' </summary>
    Private _TipoLectura As String = "ELEC"
    '
    Friend Sub New()

    End Sub
    ''' <summary>
    ''' GetAgrupaciones filters on this value; changing it later does not move the item between
    ''' lists already built.
    ''' </summary>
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
    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            _IDAgrupacion = value
        End Set
    End Property
    '
    Public Property TXT_ID_Agrupacion() As String
        Get
            Return _TXT_ID_Agrupacion
        End Get
        Set(ByVal value As String)
            _TXT_ID_Agrupacion = value
        End Set
    End Property
    '
    Public Property NombreAgrupacion() As String
        Get
            Return _NombreAgrupacion
        End Get
        Set(ByVal value As String)
            _NombreAgrupacion = value
        End Set
    End Property
    '
    Public Property IDDispositivo() As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(ByVal value As Integer)
            _IDDispositivo = value
        End Set
    End Property
    '
    Public Property NombreDispositivo() As String
        Get
            Return _NombreDispositivo
        End Get
        Set(ByVal value As String)
            _NombreDispositivo = value
        End Set
    End Property
    '
    Public Property NumeroDispositivos() As Integer
        Get
            Return _NumeroDispositivos
        End Get
        Set(ByVal value As Integer)
            _NumeroDispositivos = value
        End Set
    End Property
    '
    Public Property SegundosLectura() As Double
        Get
            Return _SegundosLectura
        End Get
        Set(ByVal value As Double)
            _SegundosLectura = value
        End Set
    End Property
    '
    Public Property Tipo() As String
        Get
            Return _Tipo
        End Get
        Set(ByVal value As String)
            _Tipo = value
        End Set
    End Property
    ''' <summary>
    ''' An input of " elec " is stored and returned as "ELEC"; ToUpper follows the current culture,
    ''' so for some letters the stored form can vary between cultures.
    ''' </summary>
    Public Property TipoLectura() As String
        Get
            Return _TipoLectura
        End Get
        Set(ByVal Value As String)
            ' Trimmed and upper-cased to keep the same form as the "ELEC" default. Nothing throws
            ' NullReferenceException.
            _TipoLectura = Value.Trim.ToUpper
        End Set
    End Property
End Class
