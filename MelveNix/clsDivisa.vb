''' <summary>
''' Holds one currency's id, name, symbol, display format and a combined format-and-symbol string.
''' The Friend constructor limits creation to this assembly, and every string starts empty rather
''' than Nothing.
''' </summary>
Public Class clsDivisa
    Private _IDDivisa As Integer = 0
    Private _Nombre As String = ""
    Private _Simbolo As String = ""
    Private _Formato As String = ""
    Private _FormatoYSimbolo As String = ""
    Friend Sub New()

    End Sub
    Public Property IDDivisa() As Integer
        Get
            Return _IDDivisa
        End Get
        Set(ByVal value As Integer)
            _IDDivisa = value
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

    Public Property Simbolo() As String
        Get
            Return _Simbolo
        End Get
        Set(ByVal value As String)
            _Simbolo = value
        End Set
    End Property

    Public Property Formato() As String
        Get
            Return _Formato
        End Get
        Set(ByVal value As String)
            _Formato = value
        End Set
    End Property

    ''' <summary>
    ''' Stored on its own, so it is not rebuilt when Formato or Simbolo change.
    ''' </summary>
    Public Property FormatoYSimbolo() As String
        Get
            Return _FormatoYSimbolo
        End Get
        Set(ByVal value As String)
            _FormatoYSimbolo = value
        End Set
    End Property

End Class
