''' <summary>
''' Fields have no initializers, so strings start as Nothing and numbers and flags start at zero or
''' False until assigned. Callers should expect Nothing from the text properties.
''' </summary>
Public Class modENERGYALERTS_AlertDefinition
    ''' <summary>
    ''' No constructor is declared, so Visual Basic supplies a public parameterless one, and code in
    ''' any assembly can create instances, unlike the list item classes with Friend constructors.
    ''' </summary>
    Private _AlertID As Integer
    Private _CustomerID As Integer
    ''' <summary>
    ''' CustomerName is not looked up from CustomerID; the two agree only if the caller keeps them
    ''' in step.
    ''' </summary>
    Private _CustomerName As String
    Private _AlertType As Integer
    Private _GroupID As Integer
    ''' <summary>
    ''' GroupName and GroupID are likewise two independent fields.
    ''' </summary>
    Private _GroupName As String
    Private _AlertName As String
    ''' <summary>
    ''' The SMS variants are stored apart from AlertName and AlertDescription, and this class
    ''' applies no length limit or truncation.
    ''' </summary>
    Private _AlertName_SMS As String
    Private _AlertDescription As String
    Private _AlertDescription_SMS As String
    ''' <summary>
    ''' Any text is stored, with no check against a list of known names.
    ''' </summary>
    Private _Variable As String
    Private _AlertTypeName As String
    ''' <summary>
    ''' ComparativeAlert and Upper both start False and are not linked to AlertValue, AlertType or
    ''' each other in this class.
    ''' </summary>
    Private _ComparativeAlert As Boolean
    Private _Upper As Boolean
    ''' <summary>
    ''' Starts at 0.0 and accepts any Double, including negative values, NaN and infinity.
    ''' </summary>
    Private _AlertValue As Double
    Private _MinimumContinuousQH As Integer
    Private _MinimumContinuousMinutes As Integer
    Private _MonthStartDay As Integer
    Private _LastCheck As String
    '
    Public Property AlertID() As Integer
        Get
            ' Each getter here returns the field as stored, with no defaulting, so an unset
            ' AlertID reads as 0.
            Return _AlertID
        End Get
        Set(ByVal value As Integer)
            ' Setters overwrite without checks: a second assignment replaces the first value, and
            ' nothing prevents two instances from sharing one AlertID.
            _AlertID = value
        End Set
    End Property

    Public Property CustomerID() As Integer
        Get
            Return _CustomerID
        End Get
        Set(ByVal value As Integer)
            ' Zero is both the unset value and a possible assigned one, so reading 0 cannot tell
            ' the two cases apart.
            _CustomerID = value
        End Set
    End Property

    Public Property CustomerName() As String
        Get
            Return _CustomerName
        End Get
        Set(ByVal value As String)
            ' Nothing is accepted here, and later reads return Nothing.
            _CustomerName = value
        End Set
    End Property

    ''' <summary>
    ''' AlertTypeName is stored separately and is not derived from AlertType; keep both in step when
    ''' changing one.
    ''' </summary>
    Public Property AlertType() As Integer
        Get
            Return _AlertType
        End Get
        Set(ByVal value As Integer)
            _AlertType = value
        End Set
    End Property

    Public Property GroupID() As Integer
        Get
            Return _GroupID
        End Get
        Set(ByVal value As Integer)
            _GroupID = value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return _GroupName
        End Get
        Set(ByVal value As String)
            _GroupName = value
        End Set
    End Property

    Public Property AlertName() As String
        Get
            Return _AlertName
        End Get
        Set(ByVal value As String)
            _AlertName = value
        End Set
    End Property

    Public Property AlertName_SMS() As String
        Get
            Return _AlertName_SMS
        End Get
        Set(ByVal value As String)
            _AlertName_SMS = value
        End Set
    End Property

    Public Property AlertDescription() As String
        Get
            Return _AlertDescription
        End Get
        Set(ByVal value As String)
            _AlertDescription = value
        End Set
    End Property

    Public Property AlertDescription_SMS() As String
        Get
            Return _AlertDescription_SMS
        End Get
        Set(ByVal value As String)
            _AlertDescription_SMS = value
        End Set
    End Property

    Public Property Variable() As String
        Get
            Return _Variable
        End Get
        Set(ByVal value As String)
            _Variable = value
        End Set
    End Property

    Public Property AlertTypeName() As String
        Get
            Return _AlertTypeName
        End Get
        Set(ByVal value As String)
            _AlertTypeName = value
        End Set
    End Property

    Public Property ComparativeAlert() As Boolean
        Get
            Return _ComparativeAlert
        End Get
        Set(ByVal value As Boolean)
            _ComparativeAlert = value
        End Set
    End Property

    Public Property Upper() As Boolean
        Get
            Return _Upper
        End Get
        Set(ByVal value As Boolean)
            _Upper = value
        End Set
    End Property

    Public Property AlertValue() As Double
        Get
            Return _AlertValue
        End Get
        Set(ByVal value As Double)
            _AlertValue = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from MinimumContinuousMinutes; neither property converts to or updates the other.
    ''' </summary>
    Public Property MinimumContinuousQH() As Integer
        Get
            Return _MinimumContinuousQH
        End Get
        Set(ByVal value As Integer)
            _MinimumContinuousQH = value
        End Set
    End Property

    Public Property MinimumContinuousMinutes() As Integer
        Get
            Return _MinimumContinuousMinutes
        End Get
        Set(ByVal value As Integer)
            ' Any Integer, negative or zero included, is stored unchanged.
            _MinimumContinuousMinutes = value
        End Set
    End Property

    ''' <summary>
    ''' No range check: any Integer is stored, including zero or values above 31.
    ''' </summary>
    Public Property MonthStartDay() As Integer
        Get
            Return _MonthStartDay
        End Get
        Set(ByVal value As Integer)
            _MonthStartDay = value
        End Set
    End Property

    ''' <summary>
    ''' Held as text rather than DateTime, so any parsing is left to the caller.
    ''' </summary>
    Public Property LastCheck() As String
        Get
            Return _LastCheck
        End Get
        Set(ByVal value As String)
            _LastCheck = value
        End Set
    End Property

End Class
