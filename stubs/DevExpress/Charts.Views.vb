' Stand-in for DevExpress.XtraCharts series views, labels, point options, draw options, fill styles,
' annotations, palettes and enums. Mostly plain values the designers set; the painter reads colours and kinds.

Namespace DevExpress.XtraCharts

#Region "Enums"
    Public Enum ScaleType
        Qualitative
        Numerical
        DateTime
        Auto
    End Enum
    Public Enum DateTimeMeasurementUnit
        Millisecond
        Second
        Minute
        Hour
        Day
        Week
        Month
        Quarter
        Year
    End Enum
    Public Enum DateTimeFormat
        ShortDate
        LongDate
        ShortTime
        LongTime
        General
        MonthAndDay
        MonthAndYear
        QuarterAndYear
        Custom
    End Enum
    Public Enum NumericFormat
        General
        Scientific
        Fixed
        FixedPoint
        Currency
        Percent
        Number
    End Enum
    Public Enum FillMode
        Empty
        Solid
        Gradient
        Hatch
    End Enum
    Public Enum RectangleGradientMode
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
        TopLeftToBottomRight
        BottomRightToTopLeft
        TopRightToBottomLeft
        BottomLeftToTopRight
        FromCenterHorizontal
        ToCenterHorizontal
        FromCenterVertical
        ToCenterVertical
    End Enum
    Public Enum DashStyle
        Empty
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum
    Public Enum LegendDirection
        TopToBottom
        BottomToTop
        LeftToRight
        RightToLeft
    End Enum
    Public Enum LegendAlignmentHorizontal
        LeftOutside
        Left
        Center
        Right
        RightOutside
    End Enum
    Public Enum LegendAlignmentVertical
        TopOutside
        Top
        Center
        Bottom
        BottomOutside
    End Enum
    Public Enum MarkerKind
        Square
        Diamond
        Triangle
        InvertedTriangle
        Circle
        Plus
        Cross
        Star
        Pentagon
        Hexagon
    End Enum
    Public Enum ResolveOverlappingMode
        None
        [Default]
        HideOverlapped
        JustifyAroundPoint
        JustifyAllAroundPoint
    End Enum
    Public Enum SeriesSelectionMode
        Series
        [Single]
        Point
        Argument
    End Enum
    Public Enum RangeBarLabelKind
        OneLabel
        TwoLabels
        MinValueLabel
        MaxValueLabel
    End Enum
    Public Enum RangeBarLabelPosition
        Outside
        Inside
        Center
    End Enum
    Public Enum RotationOrder
        XYZ
        XZY
        YXZ
        YZX
        ZXY
        ZYX
    End Enum
    Public Enum RotationType
        UseMouseStandard
        UseMouseAdvanced
        UseAngles
    End Enum
    Public Enum PointView
        Values
        Argument
        ArgumentAndValues
        SeriesName
        Undefined
    End Enum
    Public Enum AxisAlignment
        Near
        Far
        Zero
    End Enum
    Public Enum DockCorner
        LeftTop
        RightTop
        LeftBottom
        RightBottom
    End Enum
    Public Enum AnnotationConnectorStyle
        None
        Line
        Arrow
        NotchedArrow
        Tail
    End Enum
    Public Enum CrosshairLabelMode
        ShowForEachSeries
        ShowCommonForAllSeries
        ShowForNearestSeries
    End Enum
    Public Enum PaletteScaleMode
        Repetitive
        Extrapolate
    End Enum
    Public Enum ChartTitleDockStyle
        Top
        Bottom
        Left
        Right
    End Enum
#End Region

#Region "Styles"
    Public Class RectangularBorder
        Public Property Color As Color = Color.Empty
        Public Property Visible As Boolean = True
        Public Property Thickness As Integer = 1
    End Class

    Public Class LineStyle
        Public Property DashStyle As DashStyle = DashStyle.Solid
        Public Property Thickness As Integer = 1
    End Class

    Public Class Shadow
        Public Property Visible As Boolean
        Public Property Color As Color
        Public Property Size As Integer
    End Class

    Public Class FillOptionsBase
    End Class
    Public Class SolidFillOptions
        Inherits FillOptionsBase
    End Class
    Public Class RectangleGradientFillOptions
        Inherits FillOptionsBase
        Public Property Color2 As Color = Color.Empty
        Public Property GradientMode As RectangleGradientMode
    End Class
    Public Class HatchFillOptions
        Inherits FillOptionsBase
    End Class

    ''' <summary>Setting a fill mode gives Options of the matching kind.</summary>
    Public Class FillStyle2D
        Private _mode As FillMode
        Private _options As FillOptionsBase
        Public Property FillMode As FillMode
            Get
                Return _mode
            End Get
            Set(value As FillMode)
                _mode = value
                If value = FillMode.Gradient AndAlso Not TypeOf _options Is RectangleGradientFillOptions Then _options = New RectangleGradientFillOptions()
                If value = FillMode.Hatch AndAlso Not TypeOf _options Is HatchFillOptions Then _options = New HatchFillOptions()
                If value = FillMode.Solid Then _options = New SolidFillOptions()
                If value = FillMode.Empty Then _options = Nothing
            End Set
        End Property
        Public Property Options As FillOptionsBase
            Get
                Return _options
            End Get
            Set(value As FillOptionsBase)
                _options = value
            End Set
        End Property
    End Class
    Public Class RectangleFillStyle
        Inherits FillStyle2D
    End Class

    Public Class GridLines
        Public Property Visible As Boolean = True
        Public Property MinorVisible As Boolean
        Public Property Color As Color = Color.Empty
        Public Property MinorColor As Color = Color.Empty
        Public ReadOnly Property MinorLineStyle As New LineStyle()
    End Class

    Public Class ResolveOverlappingOptions
        Public Property AllowRotate As Boolean = True
    End Class

    Public Class AxisLabel
        Public Property Visible As Boolean = True
        Public Property Angle As Integer
        Public Property EnableAntialiasing As DevExpress.Utils.DefaultBoolean
        Public Property Font As Font
        Public Property TextColor As Color = Color.Empty
        Public Property BeginText As String
        Public Property EndText As String
        Public ReadOnly Property ResolveOverlappingOptions As New ResolveOverlappingOptions()
    End Class

    Public Class Tickmarks
        Public Property Visible As Boolean = True
        Public Property MinorVisible As Boolean = True
    End Class

    Public Class CrosshairOptions
        Public Property ShowArgumentLine As Boolean
        Public Property ShowValueLine As Boolean
        Public Property ShowCrosshairLabels As Boolean = True
        Public Property CrosshairLabelMode As CrosshairLabelMode
    End Class

    Public Class NumericOptions
        Public Property Format As NumericFormat = NumericFormat.General
        Public Property Precision As Integer = 2
        Friend Function Text(v As Double) As String
            Select Case Format
                Case NumericFormat.Fixed, NumericFormat.FixedPoint : Return v.ToString("F" & Precision)
                Case NumericFormat.Number : Return v.ToString("N" & Precision)
                Case NumericFormat.Percent : Return v.ToString("P" & Precision)
                Case NumericFormat.Currency : Return v.ToString("C" & Precision)
                Case NumericFormat.Scientific : Return v.ToString("E" & Precision)
                Case Else : Return v.ToString("G")
            End Select
        End Function
    End Class

    Public Class DateTimeOptions
        Public Property Format As DateTimeFormat = DateTimeFormat.ShortDate
        Public Property FormatString As String
        Friend Function Text(d As DateTime) As String
            Select Case Format
                Case DateTimeFormat.LongDate : Return d.ToString("D")
                Case DateTimeFormat.ShortTime : Return d.ToString("t")
                Case DateTimeFormat.LongTime : Return d.ToString("T")
                Case DateTimeFormat.General : Return d.ToString("g")
                Case DateTimeFormat.MonthAndDay : Return d.ToString("M")
                Case DateTimeFormat.MonthAndYear : Return d.ToString("Y")
                Case DateTimeFormat.QuarterAndYear : Return "Q" & ((d.Month - 1) \ 3 + 1) & " " & d.Year
                Case DateTimeFormat.Custom : Return d.ToString(If(String.IsNullOrEmpty(FormatString), "g", FormatString))
                Case Else : Return d.ToString("d")
            End Select
        End Function
    End Class
#End Region

#Region "Point options and labels"
    Public Class PointOptions
        Inherits ChartElement
        Public Property Pattern As String
        Public Property PointView As PointView = PointView.Values
        Public ReadOnly Property ArgumentDateTimeOptions As New DateTimeOptions()
        Public ReadOnly Property ValueDateTimeOptions As New DateTimeOptions()
        Public ReadOnly Property ValueNumericOptions As New NumericOptions()

        ''' <summary>The label text of a point: the pattern's {A}, {V}, {S} replaced, else its value.</summary>
        Friend Function Text(series As Series, p As SeriesPoint, value As Double) As String
            Dim a As String = p.Argument
            If TypeOf p.ArgumentValue Is DateTime Then a = ArgumentDateTimeOptions.Text(CDate(p.ArgumentValue))
            Dim v As String = ValueNumericOptions.Text(value)
            If Not String.IsNullOrEmpty(Pattern) Then
                Return Pattern.Replace("{A}", a).Replace("{V}", v).Replace("{S}", If(series.Name, ""))
            End If
            Select Case PointView
                Case PointView.Argument : Return a
                Case PointView.ArgumentAndValues : Return a & ": " & v
                Case PointView.SeriesName : Return If(series.Name, "")
                Case Else : Return v
            End Select
        End Function
    End Class
    Public Class RangeBarPointOptions
        Inherits PointOptions
    End Class
    Public Class PiePointOptions
        Inherits PointOptions
    End Class

    Public Class SeriesLabelBase
        Inherits ChartElement
        Public Property PointOptions As PointOptions = New PointOptions()
        Public Property Visible As Boolean = True
        Public Property Antialiasing As Boolean
        Public Property BackColor As Color = Color.Empty
        Public Property TextColor As Color = Color.Empty
        Public Property Font As Font
        Public Property LineVisible As Boolean
        Public Property ResolveOverlappingMode As ResolveOverlappingMode
        Public ReadOnly Property Border As New RectangularBorder()
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
    End Class
    Public Class PointSeriesLabel
        Inherits SeriesLabelBase
    End Class
    Public Class BarSeriesLabel
        Inherits SeriesLabelBase
    End Class
    Public Class SideBySideBarSeriesLabel
        Inherits BarSeriesLabel
    End Class
    Public Enum BarSeriesLabelPosition
        Auto
        Center
        Top
        TopInside
        BottomInside
    End Enum
    Public Class StackedBarSeriesLabel
        Inherits SideBySideBarSeriesLabel
    End Class
    Public Class RangeBarSeriesLabel
        Inherits SeriesLabelBase
        Public Property Kind As RangeBarLabelKind = RangeBarLabelKind.TwoLabels
        Public Property Position As RangeBarLabelPosition
        Public Property Indent As Integer
    End Class
    Public Class PieSeriesLabel
        Inherits SeriesLabelBase
    End Class
    Public Class Pie3DSeriesLabel
        Inherits PieSeriesLabel
    End Class
#End Region

#Region "Views"
    Public MustInherit Class SeriesViewBase
        Inherits ChartElement
        Public Property Color As Color = Color.Empty
        Friend Function Copy() As SeriesViewBase
            Return DirectCast(MemberwiseClone(), SeriesViewBase)
        End Function
        Friend Overridable Function CreateDiagram() As Diagram
            Return New XYDiagram()
        End Function
    End Class

    Public Class XYDiagramSeriesViewBase
        Inherits SeriesViewBase
        Public Property AxisYName As String
    End Class

    Public Class MarkerOptions
        Public Property Visible As Boolean = True
        Public Property Kind As MarkerKind = MarkerKind.Circle
        Public Property Size As Integer = 8
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderVisible As Boolean = True
    End Class

    Public Class PointSeriesView
        Inherits XYDiagramSeriesViewBase
        Public ReadOnly Property PointMarkerOptions As New MarkerOptions()
    End Class

    Public Class LineSeriesView
        Inherits PointSeriesView
        Public ReadOnly Property LineMarkerOptions As MarkerOptions
            Get
                Return PointMarkerOptions
            End Get
        End Property
        Public ReadOnly Property LineStyle As New LineStyle() With {.Thickness = 2}
        Public Property MarkerVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
    End Class

    Public Class StepLineSeriesView
        Inherits LineSeriesView
        Public Property InvertedStep As Boolean
    End Class

    Public Class AreaSeriesView
        Inherits XYDiagramSeriesViewBase
        Public ReadOnly Property MarkerOptions As New MarkerOptions() With {.Visible = False}
        Public Property Transparency As Byte = 135
        Public ReadOnly Property Border As New RectangularBorder()
    End Class

    Public Class SwiftPlotSeriesView
        Inherits XYDiagramSeriesViewBase
        Public Property Antialiasing As Boolean
        Public ReadOnly Property LineStyle As New LineStyle()
        Friend Overrides Function CreateDiagram() As Diagram
            Return New SwiftPlotDiagram()
        End Function
    End Class

    Public Class BarSeriesView
        Inherits XYDiagramSeriesViewBase
        Public Property BarWidth As Double = 0.6
        Public Property Transparency As Byte
        Public ReadOnly Property Border As New RectangularBorder()
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
    End Class
    Public Class SideBySideBarSeriesView
        Inherits BarSeriesView
    End Class
    Public Class StackedBarSeriesView
        Inherits BarSeriesView
    End Class
    Public Class RangeBarSeriesView
        Inherits BarSeriesView
    End Class
    Public Class OverlappedRangeBarSeriesView
        Inherits RangeBarSeriesView
    End Class

    Public Class PieSeriesView
        Inherits SeriesViewBase
        Public Property SizeAsPercentage As Double = 100
        Friend Overrides Function CreateDiagram() As Diagram
            Return New SimpleDiagram()
        End Function
    End Class
    Public Class Pie3DSeriesView
        Inherits PieSeriesView
        Friend Overrides Function CreateDiagram() As Diagram
            Return New SimpleDiagram3D()
        End Function
    End Class
#End Region

#Region "Draw options for the custom-draw events"
    Public Class DrawOptions
        Public Property Color As Color
    End Class
    Public Class BarDrawOptions
        Inherits DrawOptions
        Public ReadOnly Property Border As New RectangularBorder()
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
    End Class
    Public Class PointDrawOptions
        Inherits DrawOptions
    End Class
    Public Class LineDrawOptions
        Inherits PointDrawOptions
    End Class
    Public Class AreaDrawOptions
        Inherits DrawOptions
    End Class
    Public Class PieDrawOptions
        Inherits DrawOptions
    End Class
#End Region

#Region "Annotations and palettes"
    Public Class AnnotationAnchorPoint
    End Class
    Public Class ChartAnchorPoint
        Inherits AnnotationAnchorPoint
        Public Property X As Integer
        Public Property Y As Integer
    End Class
    Public Class AnnotationShapePosition
    End Class
    Public Class FreePosition
        Inherits AnnotationShapePosition
        Public Property DockCorner As DockCorner
        Public Property DockTargetName As String
        Public ReadOnly Property InnerIndents As New RectangleIndents()
    End Class

    Public Class Annotation
        Inherits ChartElement
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property AnchorPoint As AnnotationAnchorPoint
        Public Property ShapePosition As AnnotationShapePosition
        Public Property ConnectorStyle As AnnotationConnectorStyle
        Public Property TextColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property Font As Font
        Public Property EnableAntialiasing As DevExpress.Utils.DefaultBoolean
        Public ReadOnly Property Border As New RectangularBorder()
        Public ReadOnly Property Shadow As New Shadow()
    End Class
    Public Class TextAnnotation
        Inherits Annotation
        Public Property Text As String
    End Class
    Public Class AnnotationCollection
        Inherits List(Of Annotation)
    End Class

    Public Class PaletteEntry
        ''' <summary>
        ''' The second colour is ignored in this stub and nothing keeps it, unlike DevExpress, where
        ''' a palette entry stores it as Color2 for gradient fills.
        ''' </summary>
        Public Sub New(color As Color, color2 As Color)
            Me.Color = color
        End Sub
        Public Property Color As Color
    End Class
    Public Class Palette
        Inherits List(Of PaletteEntry)
        ''' <summary>
        ''' The scale mode is ignored in this stub and no ScaleMode property exists, unlike
        ''' DevExpress, where a palette keeps it to decide how colours repeat or extrapolate past
        ''' the last entry.
        ''' </summary>
        Public Sub New(name As String, scaleMode As PaletteScaleMode, entries As PaletteEntry())
            Me.Name = name
            AddRange(entries)
        End Sub
        Public Property Name As String
    End Class
    Public Class PaletteRepository
        Inherits Dictionary(Of String, Palette)
    End Class
#End Region

End Namespace
