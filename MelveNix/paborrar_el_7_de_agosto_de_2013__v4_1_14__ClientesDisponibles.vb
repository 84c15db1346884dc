''' <summary>
''' A typed list of clsClientesDisponibles built on CollectionBase. Each member forwards to the
''' inner List and casts between Object and the client type. It follows the same pattern as
''' DispositivosPorCliente but has no lookup by client.
''' </summary>
Public Class paborrar_el_7_de_agosto_de_2013__v4_1_14__ClientesDisponibles
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As clsClientesDisponibles
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(List(index), clsClientesDisponibles)
        End Get
        Set(ByVal value As clsClientesDisponibles)
            List.Item(index) = value
        End Set
    End Property
    '
    Public Function Add(ByVal value As clsClientesDisponibles) As Integer
        Return List.Add(CType(value, Object))
    End Function
    '
    Public Sub Insert(ByVal index As Integer, ByVal value As clsClientesDisponibles)
        List.Insert(index, CType(value, Object))
    End Sub
    '
    Public Function IndexOf(ByVal value As clsClientesDisponibles) As Integer
        Return List.IndexOf(CType(value, Object))
    End Function
    '
    Public Function Contains(ByVal value As clsClientesDisponibles) As Boolean
        Return List.Contains(CType(value, Object))
    End Function
    '
    Public Sub Remove(ByVal value As clsClientesDisponibles)
        ' Removes the first occurrence, matched by reference because clsClientesDisponibles does
        ' not override Equals. An item not in the list raises ArgumentException.
        List.Remove(CType(value, Object))
    End Sub
    '
    Public Sub CopyTo(ByVal array() As clsClientesDisponibles, ByVal index As Integer)
        List.CopyTo(array, index)
    End Sub
End Class
