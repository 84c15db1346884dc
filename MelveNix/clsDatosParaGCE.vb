''' <summary>
''' Carries one set of readings and settings in public fields, with FechaHora stamped at
''' construction; three properties clamp their input before storing it. CosteKWH turns negatives
''' into 0 and CosenoPHI limits values to the range -1 to 1. MedidasCadaXSegundos clamps to 0 to 900
''' and, in the same step, picks the band that TiempoDeRecepcion returns as an Integer: 0 gives
''' SIN_RECEPCION, 1 to 5 Instantaneo, 6 to 60 Minuto, 61 to 300 CincoMinutos and the rest
''' QuinceMinutos, so 45 gives Minuto and 1200 is stored as 900 and gives QuinceMinutos. The band
''' changes only through that setter.
''' </summary>
Public Class clsDatosParaGCE

    Private _MedidasCadaXSegundos As Integer = 0
    Private _TiempoDeRecepcion As enTiempoDeRecepcionDeMedidas = enTiempoDeRecepcionDeMedidas.SIN_RECEPCION

    Public PotenciaActiva As Double
    Public PotenciaAparente As Double
    Public PotenciaReactiva As Double
    Private _CosenoPHI As Double
    Public CorrienteFaseA As Double
    Public CorrienteFaseB As Double
    Public CorrienteFaseC As Double
    Public TensionFaseA As Integer
    Public TensionFaseB As Integer
    Public TensionFaseC As Integer
    Public Coste As Double
    Public PotenciaFaseA As Double
    Public PotenciaFaseB As Double
    Public PotenciaFaseC As Double
    Public PotenciaMediaFases As Double
    Public FechaHora As DateTime = Now

    Public PotenciaContratada As Double

    Public Moneda As Integer
    Public UnidadEnPantalla As Integer
    Private _CosteKWH As Double

    Public Property CosteKWH() As Double
        Get
            Return _CosteKWH
        End Get
        Set(ByVal value As Double)
            If value < 0 Then value = 0

            _CosteKWH = value
        End Set
    End Property

    Public LimiteReactiva As Integer
    Public MargenSeguridad As Integer
    Public AvisoMensual As Integer
    Public ModoLineaCarga As Integer
    Public Carga1ON As DateTime
    Public Carga1OFF As DateTime
    Public RelacionAmperios As Integer
    Public RangoNivelesLEDS As String
    Public RelacionVoltaje As String
    Public Estado3Leds As String
    Public RangoNivelesKW As String


    Public Property CosenoPHI() As Double
        Get
            Return _CosenoPHI
        End Get
        Set(ByVal value As Double)
            If value < -1 Then
                value = -1
            ElseIf value > 1 Then
                value = 1
            End If

            _CosenoPHI = value
        End Set
    End Property

    Public Property MedidasCadaXSegundos() As Integer
        Get
            Return _MedidasCadaXSegundos
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then
                value = 0
            ElseIf value > 900 Then
                value = 900
            End If

            _MedidasCadaXSegundos = value

            Select Case value
                Case 0
                    _TiempoDeRecepcion = enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                Case 1 To 5
                    _TiempoDeRecepcion = enTiempoDeRecepcionDeMedidas.Instantaneo
                Case 6 To 60
                    _TiempoDeRecepcion = enTiempoDeRecepcionDeMedidas.Minuto
                Case 61 To 300
                    _TiempoDeRecepcion = enTiempoDeRecepcionDeMedidas.CincoMinutos
                Case Else
                    _TiempoDeRecepcion = enTiempoDeRecepcionDeMedidas.QuinceMinutos
            End Select

        End Set
    End Property

    Public ReadOnly Property TiempoDeRecepcion() As Integer
        Get
            Return CInt(_TiempoDeRecepcion)
        End Get
    End Property

End Class
