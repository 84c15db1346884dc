''' <summary>
''' Holds the settings of one time slot: its time and slot number, a level ID and name, a kW limit,
''' a bar color and a productive flag. The constructor normalizes the time before storing it and
''' derives the slot number from that result. Time and slot number are read-only after construction,
''' while the other values can change. Background and border colors are not stored; they are
''' recalculated from the bar color on every read.
''' </summary>
Public Class clsADMIN_QH
    Private _NumeroQH As Integer = 0
    Private _HoraMinuto As DateTime = Nothing
    Private _IDNivel As Integer = 0
    Private _Nivel As String = ""
    Private _KWHasta As Double = 0
    Private _ColorDeBarra As Color = QH_ColorPorDefecto
    Private _Productivo As Boolean = False
    Public Sub New(ByVal dHoraMinuto As DateTime, ByVal iIDNivel As Integer, ByVal sNivel As String, ByVal dKWHasta As Double, ByVal cColorBarra As Color, ByVal bProductivo As Boolean)
        ' Normalizing first means the stored time and the slot number below come from the same
        ' value, so the two always agree.
        dHoraMinuto = QH_ObtenerQHDeHora(dHoraMinuto)
        _NumeroQH = QH_Desde_Hora(dHoraMinuto)
        _HoraMinuto = dHoraMinuto
        _IDNivel = iIDNivel
        _Nivel = sNivel
        _KWHasta = dKWHasta
        _ColorDeBarra = cColorBarra
        _Productivo = bProductivo
    End Sub

    Public ReadOnly Property NumeroQH() As Integer
        Get
            Return _NumeroQH
        End Get
    End Property
    Public ReadOnly Property HoraMinuto() As Date
        Get
            Return _HoraMinuto
        End Get
    End Property
    Public Property IDNivel() As Integer
        Get
            Return _IDNivel
        End Get
        Set(ByVal Value As Integer)
            _IDNivel = Value
        End Set
    End Property
    Public Property Nivel() As String
        Get
            Return _Nivel
        End Get
        Set(ByVal Value As String)
            _Nivel = Value
        End Set
    End Property
    Public Property KWHasta() As Double
        Get
            Return _KWHasta
        End Get
        Set(ByVal Value As Double)
            ' Negative values are stored as zero, so setting -5 gives 0.
            If Value < 0 Then Value = 0
            _KWHasta = Value
        End Set
    End Property
    Public Property ColorBarra() As Color
        Get
            Return _ColorDeBarra
        End Get
        Set(ByVal Value As Color)
            _ColorDeBarra = Value
        End Set
    End Property
    Public ReadOnly Property ColorFondo() As Color
        Get
            ' This is recalculated from the current bar color on each read, so changing ColorBarra
            ' also changes this value.
            Dim cColor As Color = AclaraColor(_ColorDeBarra, 85)
            Return cColor
        End Get
    End Property
    Public ReadOnly Property ColorBorde() As Color
        Get
            ' The border is also derived on each read, so it follows any later ColorBarra change.
            Dim cColor As Color = OscureceColor(_ColorDeBarra)
            Return cColor
        End Get
    End Property
    Public Property Productivo() As Boolean
        Get
            Return _Productivo
        End Get
        Set(ByVal Value As Boolean)
            _Productivo = Value
        End Set
    End Property

End Class
