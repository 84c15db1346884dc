''' <summary>
''' Fields start filled in: strings empty, numbers zero, hourly reading on and quarter-hourly
''' reading off. No setter validates its input.
''' </summary>
Public Class modFISCAL_BasicDataOfDevice
    ''' <summary>
    ''' The properties below carry no access modifier, which in a Visual Basic class makes each of
    ''' them Public.
    ''' </summary>
    Private _CUPS As String = ""
    Private _LecturaHoraria As Boolean = True
    Private _LecturaCuartohoraria As Boolean = False
    ''' <summary>
    ''' Telefono and DireccionDeEnlace are strings, so characters such as leading zeros or a plus
    ''' sign are kept as given.
    ''' </summary>
    Private _Telefono As String = ""
    Private _DireccionDeEnlace As String = ""
    Private _PuntoDeMedida As String = ""
    ''' <summary>
    ''' Clave is held and returned as plain text in a String field, with no masking or
    ''' transformation in this class.
    ''' </summary>
    Private _Clave As String = ""
    ''' <summary>
    ''' As an Integer, CodigoDeParticipante drops any leading zeros a source value may have had and
    ''' cannot hold letters.
    ''' </summary>
    Private _CodigoDeParticipante As Integer = 0
    Private _PotenciaContratada_P1 As Double = 0
    Private _PotenciaContratada_P2 As Double = 0
    Private _PotenciaContratada_P3 As Double = 0
    Private _PotenciaContratada_P4 As Double = 0
    Private _PotenciaContratada_P5 As Double = 0
    Private _PotenciaContratada_P6 As Double = 0
    ''' <summary>
    ''' CUPS is stored as given, with no trimming or format check.
    ''' </summary>
    Property CUPS() As String
        Get
            Return _CUPS
        End Get
        Set(ByVal value As String)
            ' Nothing is accepted and replaces the empty-string default, so readers can get
            ' Nothing back.
            _CUPS = value
        End Set
    End Property

    ''' <summary>
    ''' LecturaHoraria and LecturaCuartohoraria are independent flags; nothing stops both being True
    ''' or both False.
    ''' </summary>
    Property LecturaHoraria() As Boolean
        Get
            Return _LecturaHoraria
        End Get
        Set(ByVal value As Boolean)
            ' To switch from hourly to quarter-hourly reading, callers must set this to False and
            ' the other flag to True themselves.
            _LecturaHoraria = value
        End Set
    End Property

    Property LecturaCuartohoraria() As Boolean
        Get
            Return _LecturaCuartohoraria
        End Get
        Set(ByVal value As Boolean)
            _LecturaCuartohoraria = value
        End Set
    End Property

    Property Telefono() As String
        Get
            Return _Telefono
        End Get
        Set(ByVal value As String)
            _Telefono = value
        End Set
    End Property

    Property DireccionDeEnlace() As String
        Get
            Return _DireccionDeEnlace
        End Get
        Set(ByVal value As String)
            _DireccionDeEnlace = value
        End Set
    End Property

    Property PuntoDeMedida() As String
        Get
            Return _PuntoDeMedida
        End Get
        Set(ByVal value As String)
            _PuntoDeMedida = value
        End Set
    End Property

    Property Clave() As String
        Get
            Return _Clave
        End Get
        Set(ByVal value As String)
            _Clave = value
        End Set
    End Property

    Property CodigoDeParticipante() As Integer
        Get
            Return _CodigoDeParticipante
        End Get
        Set(ByVal value As Integer)
            ' Zero is both the default and a storable value, so an unset code cannot be told apart
            ' from an assigned 0.
            _CodigoDeParticipante = value
        End Set
    End Property

    ''' <summary>
    ''' Six contracted power values, P1 to P6, one per property. Each starts at zero and accepts any
    ''' Double, negatives included.
    ''' </summary>
    Property PotenciaContratada_P1() As Double
        Get
            Return _PotenciaContratada_P1
        End Get
        Set(ByVal value As Double)
            ' No relation among P1 to P6 is enforced: P2 may be lower than P1, and NaN or infinity
            ' is stored as given.
            _PotenciaContratada_P1 = value
        End Set
    End Property

    Property PotenciaContratada_P2() As Double
        Get
            Return _PotenciaContratada_P2
        End Get
        Set(ByVal value As Double)
            _PotenciaContratada_P2 = value
        End Set
    End Property

    Property PotenciaContratada_P3() As Double
        Get
            Return _PotenciaContratada_P3
        End Get
        Set(ByVal value As Double)
            _PotenciaContratada_P3 = value
        End Set
    End Property

    Property PotenciaContratada_P4() As Double
        Get
            Return _PotenciaContratada_P4
        End Get
        Set(ByVal value As Double)
            _PotenciaContratada_P4 = value
        End Set
    End Property

    Property PotenciaContratada_P5() As Double
        Get
            Return _PotenciaContratada_P5
        End Get
        Set(ByVal value As Double)
            _PotenciaContratada_P5 = value
        End Set
    End Property

    Property PotenciaContratada_P6() As Double
        Get
            Return _PotenciaContratada_P6
        End Get
        Set(ByVal value As Double)
            ' Each of the six setters writes only its own field, so updating all contracted powers
            ' takes six separate assignments.
            _PotenciaContratada_P6 = value
        End Set
    End Property
End Class
