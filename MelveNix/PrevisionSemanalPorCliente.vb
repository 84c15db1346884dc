''' <summary>
''' Typed list of clsPrevisionSemanal, filled by callers. IndexOf, Contains and Remove match by
''' reference.
''' </summary>
Public Class PrevisionSemanalPorCliente
    Inherits CollectionBase
    '
    Default Public Property Item(ByVal index As Integer) As clsPrevisionSemanal
        Get
            ' Out-of-range indexes throw ArgumentOutOfRangeException from CollectionBase before
            ' the cast runs.
            Return CType(List(index), clsPrevisionSemanal)
        End Get
        Set(ByVal value As clsPrevisionSemanal)
            List.Item(index) = value
        End Set
    End Property
    '
    Public Function Add(ByVal value As clsPrevisionSemanal) As Integer
        ' Returns the position of the new item, equal to the Count before the call.
        Return List.Add(CType(value, Object))
    End Function
    '
    Public Sub Insert(ByVal index As Integer, ByVal value As clsPrevisionSemanal)
        List.Insert(index, CType(value, Object))
    End Sub
    '
    Public Function IndexOf(ByVal value As clsPrevisionSemanal) As Integer
        Return List.IndexOf(CType(value, Object))
    End Function
    '
    Public Function Contains(ByVal value As clsPrevisionSemanal) As Boolean
        Return List.Contains(CType(value, Object))
    End Function
    '
    Public Sub Remove(ByVal value As clsPrevisionSemanal)
        ' CollectionBase throws ArgumentException when the object is absent.
        List.Remove(CType(value, Object))
    End Sub
    '
    Public Sub CopyTo(ByVal array() As clsPrevisionSemanal, ByVal index As Integer)
        List.CopyTo(array, index)
    End Sub
End Class

''' <summary>
''' The constructor is Friend, so only code in this assembly creates instances; fields start at zero
''' and empty strings.
''' </summary>
Public Class clsPrevisionSemanal
    Private _IDPrevision As Integer = 0
    Private _Nombre As String = ""
    ''' <summary>
    ''' Kept as plain text; nothing in this class parses or evaluates it.
    ''' </summary>
    Private _Expresion As String = ""
    Private _PorcentajeDiferencial As Double = 0
    '
    Friend Sub New()

    End Sub
    '
    Public Property IDPrevision() As Integer
        Get
            Return _IDPrevision
        End Get
        Set(ByVal value As Integer)
            _IDPrevision = value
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

    Public Property Expresion() As String
        Get
            Return _Expresion
        End Get
        Set(ByVal value As String)
            _Expresion = value
        End Set
    End Property

    ''' <summary>
    ''' The field is Double but the property is Integer, so values round to the nearest whole number
    ''' with ties to even: 2.5 stores 2 and 3.5 stores 4.
    ''' </summary>
    Public Property PorcentajeDiferencial() As Integer
        Get
            ' The Double field is narrowed to Integer on return, a conversion Visual Basic allows
            ' only with Option Strict Off.
            Return _PorcentajeDiferencial
        End Get
        Set(ByVal value As Integer)
            ' Any Integer widens to Double exactly, so after each set the field holds a whole
            ' number: 15 stores 15.0.
            _PorcentajeDiferencial = value
        End Set
    End Property
End Class
