' Stand-in for DevExpress.XtraCharts (ChartControl, series, points, diagrams, axes, titles, hit testing):
' a plain control that draws each visible series over its axes. Called members only, written from the callers.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Data

Namespace DevExpress.XtraCharts

    ''' <summary>Base of the chart elements the designers cast to ISupportInitialize.</summary>
    Public Class ChartElement
        Implements ISupportInitialize
        ' The chart that shows the element, redrawn when a shown property changes.
        Friend Chart As ChartControl
        Friend Sub Redraw()
            If Chart IsNot Nothing Then Chart.Changed()
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _series As SeriesCollection
        Private _diagram As Diagram
        Private _initCount As Integer
        Private _lastHit As ChartHitInfo
        Friend LastLayout As ChartLayout

        Public Sub New()
            _series = New SeriesCollection(Me)
            Legend.Chart = Me
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property Series As SeriesCollection
            Get
                Return _series
            End Get
        End Property
        Public Property SeriesSerializable As Series()
            Get
                Return _series.ToArray()
            End Get
            Set(value As Series())
                _series.Clear()
                If value IsNot Nothing Then _series.AddRange(value)
            End Set
        End Property
        Public Property SeriesTemplate As New Series()
        Public ReadOnly Property Titles As New ChartTitleCollection(Me)
        Public ReadOnly Property Legend As New Legend()
        Public ReadOnly Property Annotations As New AnnotationCollection()
        ''' <summary>
        ''' In this stub the repository is the very same list as Annotations, unlike DevExpress,
        ''' where AnnotationRepository is a separate collection that also holds annotations anchored
        ''' to panes and series points.
        ''' </summary>
        Public ReadOnly Property AnnotationRepository As AnnotationCollection
            Get
                Return Annotations
            End Get
        End Property
        ''' <summary>
        ''' This repository starts empty in this stub, unlike DevExpress, where it already holds the
        ''' built-in palettes.
        ''' </summary>
        Public ReadOnly Property PaletteRepository As New PaletteRepository()
        Public ReadOnly Property IndicatorsPaletteRepository As New PaletteRepository()
        Public Property PaletteName As String = "Default"
        Public Property AppearanceNameSerializable As String
        Public ReadOnly Property BorderOptions As New RectangularBorder()
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
        Public ReadOnly Property EmptyChartText As New EmptyChartText()
        Public ReadOnly Property CrosshairOptions As New CrosshairOptions()
        Public Property CrosshairEnabled As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property ToolTipEnabled As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property RuntimeSeriesSelectionMode As SeriesSelectionMode
        Public Property RuntimeHitTesting As Boolean
        Public Property SideBySideBarDistanceFixed As Integer
        Public ReadOnly Property OptionsPrint As New ChartOptionsPrint()

        Private _dataSource As Object
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                RefreshData()
            End Set
        End Property

        ''' <summary>The diagram follows the first series' view when the designer set none.</summary>
        Public Property Diagram As Diagram
            Get
                If _diagram Is Nothing AndAlso _series.Count > 0 AndAlso _series(0).View IsNot Nothing Then _diagram = _series(0).View.CreateDiagram()
                Return _diagram
            End Get
            Set(value As Diagram)
                _diagram = value
                Invalidate()
            End Set
        End Property

        Public Event CustomDrawSeriesPoint As CustomDrawSeriesPointEventHandler
        Public Event ObjectHotTracked As HotTrackEventHandler
        Public Event BoundDataChanged As BoundDataChangedEventHandler

        Friend Sub OnCustomDrawSeriesPoint(e As CustomDrawSeriesPointEventArgs)
            RaiseEvent CustomDrawSeriesPoint(Me, e)
        End Sub

        Public Overloads Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub
        Public Overloads Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then Invalidate()
        End Sub

        Public Sub RefreshData()
            RaiseEvent BoundDataChanged(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Friend Sub Changed()
            If _initCount = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If _initCount = 0 Then ChartPainter.Draw(Me, e.Graphics, ClientRectangle)
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>Empty unless RuntimeHitTesting is on, as the callers switch it on around each call.</summary>
        Public Function CalcHitInfo(pt As Point) As ChartHitInfo
            Return New ChartHitInfo(If(RuntimeHitTesting, LastLayout, Nothing), pt)
        End Function
        Public Function CalcHitInfo(x As Integer, y As Integer) As ChartHitInfo
            Return CalcHitInfo(New Point(x, y))
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hi As New ChartHitInfo(LastLayout, e.Location)
            If _lastHit Is Nothing OrElse hi.Series IsNot _lastHit.Series OrElse hi.SeriesPoint IsNot _lastHit.SeriesPoint OrElse hi.InDiagram <> _lastHit.InDiagram OrElse hi.InSeries <> _lastHit.InSeries Then
                _lastHit = hi
                RaiseEvent ObjectHotTracked(Me, New HotTrackEventArgs(hi))
            End If
        End Sub

        ''' <summary>Draws the chart into a bitmap of the control's size.</summary>
        Friend Function ToBitmap(size As Size) As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, size.Width), Math.Max(1, size.Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                ChartPainter.Draw(Me, g, New Rectangle(Point.Empty, bmp.Size))
            End Using
            Return bmp
        End Function

        Public Sub ExportToImage(stream As System.IO.Stream, format As System.Drawing.Imaging.ImageFormat)
            Using bmp As Bitmap = ToBitmap(Size)
                ' In this stub Wmf and Emf requests are saved as PNG bitmaps, unlike DevExpress,
                ' which writes those formats as metafiles.
                If format.Guid = System.Drawing.Imaging.ImageFormat.Wmf.Guid OrElse format.Guid = System.Drawing.Imaging.ImageFormat.Emf.Guid Then format = System.Drawing.Imaging.ImageFormat.Png
                bmp.Save(stream, format)
            End Using
        End Sub
        Public Sub ExportToImage(fileName As String, format As System.Drawing.Imaging.ImageFormat)
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
                ExportToImage(fs, format)
            End Using
        End Sub
    End Class

    Public Class ChartOptionsPrint
        Public Property SizeMode As Printing.PrintSizeMode
    End Class

#Region "Series and points"

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly _owner As ChartControl
        Friend Sub New(owner As ChartControl)
            _owner = owner
        End Sub
        ''' <summary>The series of that name, or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If String.Equals(s.Name, name, StringComparison.Ordinal) Then Return s
                Next
                Return Nothing
            End Get
        End Property
        Public Sub AddRange(items As Series())
            For Each s As Series In items
                Add(s)
            Next
        End Sub
        Public Function ToArray() As Series()
            Return Items.ToArray()
        End Function
        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            If _owner IsNot Nothing Then _owner.Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            If _owner IsNot Nothing Then _owner.Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If _owner IsNot Nothing Then _owner.Changed()
        End Sub
    End Class

    Public Enum ViewType
        Bar
        StackedBar
        Point
        Line
        StepLine
        Area
        Pie
        SwiftPlot
        Pie3D
        SideBySideRangeBar
        OverlappedRangeBar
    End Enum

    Public Class Series
        Inherits ChartElement
        Friend Owner As ChartControl

        Public Sub New()
            View = New SideBySideBarSeriesView()
        End Sub

        Public Property Name As String
        Public Property View As SeriesViewBase
        Public ReadOnly Property Points As New SeriesPointCollection(Me)
        Public Property ArgumentScaleType As ScaleType = ScaleType.Auto
        Public Property ArgumentDataMember As String
        Public ReadOnly Property ValueDataMembers As New ValueDataMemberCollection()
        Public Property ValueDataMembersSerializable As String
            Get
                Return String.Join(";", ValueDataMembers.Where(Function(v) v IsNot Nothing))
            End Get
            Set(value As String)
                ValueDataMembers.Clear()
                If value IsNot Nothing Then ValueDataMembers.AddRange(value.Split(";"c))
            End Set
        End Property
        Public Property DataSource As Object
        Private _visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Owner IsNot Nothing Then Owner.Changed()
            End Set
        End Property
        Public Property ShowInLegend As Boolean = True
        Public Property LegendText As String
        Public Property Label As SeriesLabelBase = New PointSeriesLabel()
        Public Property LabelsVisibility As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property LegendPointOptions As New PointOptions()
        Public Property PointOptions As New PointOptions()
        Public Property SynchronizePointOptions As Boolean = True
        Public Property Tag As Object
        Public Property CrosshairEnabled As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default

        ''' <summary>A copy with its own view and points, not yet in a chart.</summary>
        Public Function Clone() As Object
            Dim c As Series = DirectCast(MemberwiseClone(), Series)
            c.Owner = Nothing
            If View IsNot Nothing Then c.View = View.Copy()
            c._Points = New SeriesPointCollection(c)
            For Each p As SeriesPoint In Points
                c._Points.Add(If(p.IsEmpty, New SeriesPoint(p.ArgumentValue), New SeriesPoint(p.ArgumentValue, p.Values.ToArray())))
            Next
            c._ValueDataMembers = New ValueDataMemberCollection()
            c._ValueDataMembers.AddRange(ValueDataMembers)
            Return c
        End Function

        Friend ReadOnly Property LegendCaption As String
            Get
                If Not String.IsNullOrEmpty(LegendText) Then Return LegendText
                Return Name
            End Get
        End Property

        ''' <summary>The points to draw: built from the bound rows when a data source and data members are set,
        ''' otherwise the points the code added.</summary>
        Friend Function DrawPoints() As IList(Of SeriesPoint)
            Dim src As Object = DataSource
            If src Is Nothing AndAlso Owner IsNot Nothing Then src = Owner.DataSource
            Dim valueMember As String = If(ValueDataMembers.Count > 0, ValueDataMembers(0), Nothing)
            If src Is Nothing OrElse String.IsNullOrEmpty(ArgumentDataMember) OrElse String.IsNullOrEmpty(valueMember) Then Return Points
            Dim res As New List(Of SeriesPoint)
            For Each row As Object In ListRows.Rows(src, Nothing)
                Dim arg As Object = ListRows.Value(row, ArgumentDataMember)
                Dim vals As New List(Of Object)
                For Each m As String In ValueDataMembers
                    If Not String.IsNullOrEmpty(m) Then vals.Add(ListRows.Value(row, m))
                Next
                res.Add(New SeriesPoint(arg, vals.ToArray()))
            Next
            Return res
        End Function
    End Class

    Public Class ValueDataMemberCollection
        Inherits List(Of String)
        ''' <summary>Index 0 exists (Nothing) before any member is set, as the callers read it.</summary>
        Default Public Shadows Property Item(index As Integer) As String
            Get
                If index >= Count Then Return Nothing
                Return MyBase.Item(index)
            End Get
            Set(value As String)
                While Count <= index
                    Add(Nothing)
                End While
                MyBase.Item(index) = value
            End Set
        End Property
    End Class

    Public Class SeriesPointCollection
        Inherits Collection(Of SeriesPoint)
        Private ReadOnly _series As Series
        Private _updating As Integer
        Friend Sub New(series As Series)
            _series = series
        End Sub
        Public Sub AddRange(points As SeriesPoint())
            _updating += 1
            For Each p As SeriesPoint In points
                Add(p)
            Next
            EndUpdate()
        End Sub
        Public Sub RemoveRange(index As Integer, count As Integer)
            _updating += 1
            For i As Integer = 1 To count
                RemoveAt(index)
            Next
            EndUpdate()
        End Sub
        Public Sub BeginUpdate()
            _updating += 1
        End Sub
        Public Sub EndUpdate()
            If _updating > 0 Then _updating -= 1
            Changed()
        End Sub
        Private Sub Changed()
            If _updating = 0 AndAlso _series.Owner IsNot Nothing Then _series.Owner.Changed()
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As SeriesPoint)
            item.Series = _series
            MyBase.InsertItem(index, item)
            Changed()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Changed()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed()
        End Sub
    End Class

    ''' <summary>The values of a point, read as Values(i) or Values.Item(i).</summary>
    Public Class SeriesPointValues
        Inherits List(Of Double)
    End Class

    Public Class SeriesPoint
        Inherits ChartElement
        Friend Series As Series
        Private _argument As Object
        Private ReadOnly _values As New SeriesPointValues()
        Private _empty As Boolean

        Public Sub New()
            _empty = True
        End Sub
        Public Sub New(argument As Object, ParamArray values As Double())
            _argument = argument
            If values IsNot Nothing Then _values.AddRange(values)
            ' With no value the point is empty and reads as 0 (callers read Values(0) of every point).
            If _values.Count = 0 Then _empty = True : _values.Add(0)
        End Sub
        Public Sub New(argument As Object, values As Object())
            _argument = argument
            If values Is Nothing Then Return
            For Each v As Object In values
                Dim ok As Boolean
                _values.Add(ListRows.ToNumber(v, ok))
                If Not ok Then _empty = True
            Next
        End Sub
        Public Sub New(argument As Object, values As Object(), id As Integer)
            Me.New(argument, values)
        End Sub

        Public Property Tag As Object
        Public Property Color As Color = Color.Empty
        Public ReadOnly Property IsEmpty As Boolean
            Get
                Return _empty OrElse _values.Count = 0
            End Get
        End Property
        Friend ReadOnly Property ArgumentValue As Object
            Get
                Return _argument
            End Get
        End Property
        Public Property Argument As String
            Get
                If _argument Is Nothing OrElse IsDBNull(_argument) Then Return ""
                Return Convert.ToString(_argument)
            End Get
            Set(value As String)
                _argument = value
            End Set
        End Property
        Public Property NumericalArgument As Double
            Get
                Dim ok As Boolean
                Return ListRows.ToNumber(_argument, ok)
            End Get
            Set(value As Double)
                _argument = value
            End Set
        End Property
        Public Property DateTimeArgument As DateTime
            Get
                If TypeOf _argument Is DateTime Then Return CDate(_argument)
                Dim d As DateTime
                If _argument IsNot Nothing AndAlso DateTime.TryParse(Convert.ToString(_argument), d) Then Return d
                Return DateTime.MinValue
            End Get
            Set(value As DateTime)
                _argument = value
            End Set
        End Property
        Public ReadOnly Property Values As SeriesPointValues
            Get
                Return _values
            End Get
        End Property
    End Class

#End Region

#Region "Diagrams, panes, axes"

    Public MustInherit Class Diagram
        Inherits ChartElement
        Public Property LabelsResolveOverlappingMinIndent As Integer
    End Class

    Public Class RectangleIndents
        Public Property Left As Integer
        Public Property Top As Integer
    End Class

    Public Class XYDiagramPaneBase
        Inherits ChartElement
        ''' <summary>The plot area of the last drawing (read by reflection by the callers).</summary>
        Private lastMappingBounds As Rectangle
        Friend WriteOnly Property MappingBounds As Rectangle
            Set(value As Rectangle)
                lastMappingBounds = value
            End Set
        End Property
        Public Property BackColor As Color = Color.Empty
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
        Public Property EnableAxisXScrolling As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property EnableAxisYScrolling As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property EnableAxisXZooming As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property EnableAxisYZooming As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
    End Class

    Public Class XYDiagramDefaultPane
        Inherits XYDiagramPaneBase
    End Class

    Public MustInherit Class XYDiagram2D
        Inherits Diagram
        Public ReadOnly Property DefaultPane As New XYDiagramDefaultPane()
        Public ReadOnly Property Margins As New RectangleIndents()
        Public Property Rotated As Boolean
        Friend MustOverride ReadOnly Property AxisX2D As Axis2D
        Friend MustOverride ReadOnly Property AxisY2D As Axis2D
        Friend Overridable ReadOnly Property SecondaryY As IList(Of SecondaryAxisY)
            Get
                Return New SecondaryAxisY() {}
            End Get
        End Property

        ''' <summary>Diagram coordinates (argument and value) of a point in the last drawing.</summary>
        Public Function PointToDiagram(p As Point) As DiagramCoordinates
            Return New DiagramCoordinates(Me, p)
        End Function
        Friend LastLayout As ChartLayout
    End Class

    Public Class XYDiagram
        Inherits XYDiagram2D
        Public ReadOnly Property AxisX As New AxisX()
        Public ReadOnly Property AxisY As New AxisY()
        Public ReadOnly Property SecondaryAxesY As New SecondaryAxisYCollection()
        Friend Overrides ReadOnly Property AxisX2D As Axis2D
            Get
                Return AxisX
            End Get
        End Property
        Friend Overrides ReadOnly Property AxisY2D As Axis2D
            Get
                Return AxisY
            End Get
        End Property
        Friend Overrides ReadOnly Property SecondaryY As IList(Of SecondaryAxisY)
            Get
                Return SecondaryAxesY
            End Get
        End Property
    End Class

    Public Class SwiftPlotDiagram
        Inherits XYDiagram2D
        Public ReadOnly Property AxisX As New SwiftPlotDiagramAxisX()
        Public ReadOnly Property AxisY As New SwiftPlotDiagramAxisY()
        Friend Overrides ReadOnly Property AxisX2D As Axis2D
            Get
                Return AxisX
            End Get
        End Property
        Friend Overrides ReadOnly Property AxisY2D As Axis2D
            Get
                Return AxisY
            End Get
        End Property
    End Class

    Public Class SimpleDiagram
        Inherits Diagram
    End Class

    Public Class SimpleDiagram3D
        Inherits Diagram
        Public Property RotationAngleX As Integer
        Public Property RotationAngleY As Integer
        Public Property RotationOrder As RotationOrder
        Public Property RotationType As RotationType
        Public Property VerticalScrollPercent As Double
        Public Property ZoomPercent As Integer = 100
    End Class

    Public Class DiagramCoordinates
        Private ReadOnly _arg As Double
        Private ReadOnly _val As Double
        Private ReadOnly _layout As ChartLayout
        Friend Sub New(d As XYDiagram2D, p As Point)
            _layout = d.LastLayout
            If _layout IsNot Nothing Then _layout.Unmap(p, _arg, _val)
        End Sub
        Public ReadOnly Property DateTimeArgument As DateTime
            Get
                Return ListRows.ToDate(_arg)
            End Get
        End Property
    End Class

    Public Class AxisBase
        Inherits ChartElement
        Public ReadOnly Property Range As New AxisRange()
        Public ReadOnly Property Label As New AxisLabel()
        Public ReadOnly Property Title As New AxisTitle()
        Public ReadOnly Property GridLines As New GridLines()
        Public ReadOnly Property NumericOptions As New NumericOptions()
        Public ReadOnly Property DateTimeOptions As New DateTimeOptions()
        Public ReadOnly Property Tickmarks As New Tickmarks()
        Public Property DateTimeGridAlignment As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day
        Public Property DateTimeMeasureUnit As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day
        Public Property GridSpacing As Double = 1
        Public Property GridSpacingAuto As Boolean = True
        Public Property MinorCount As Integer = 2
        Public Property Interlaced As Boolean
        Public Property InterlacedColor As Color
        Public ReadOnly Property InterlacedFillStyle As New RectangleFillStyle()
        Public Property Visible As Boolean = True
        Public Property Color As Color = Color.Empty
        Public Property VisibleInPanesSerializable As String
    End Class

    Public Class Axis2D
        Inherits AxisBase
        Public ReadOnly Property ConstantLines As New ConstantLineCollection()
        Public ReadOnly Property Strips As New StripCollection()
        Public Property Alignment As AxisAlignment = AxisAlignment.Near
        Public ReadOnly Property AutoScaleBreaks As New AutoScaleBreaks()
    End Class

    Public Class Axis
        Inherits Axis2D
    End Class

    Public Class AxisX
        Inherits Axis
    End Class

    Public Class AxisY
        Inherits Axis
    End Class

    Public Class SecondaryAxisY
        Inherits AxisY
        Public Property Name As String
        Public Property AxisID As Integer
    End Class

    Public Class SecondaryAxisYCollection
        Inherits List(Of SecondaryAxisY)
    End Class

    Public Class SwiftPlotDiagramAxis
        Inherits Axis2D
    End Class

    Public Class SwiftPlotDiagramAxisX
        Inherits SwiftPlotDiagramAxis
    End Class

    Public Class SwiftPlotDiagramAxisY
        Inherits SwiftPlotDiagramAxis
    End Class

    Public Class AutoScaleBreaks
        Public Property Enabled As Boolean
    End Class

    ''' <summary>A limit left as Nothing is taken from the data.</summary>
    Public Class AxisRange
        Inherits ChartElement
        Private _min, _max As Object
        Private _minI, _maxI As Double?
        Public Property SideMarginsEnabled As Boolean = True
        Public Property AlwaysShowZeroLevel As Boolean = True
        Public ReadOnly Property ScrollingRange As New ScrollingRange()

        Public Property Auto As Boolean
            Get
                Return _min Is Nothing AndAlso _max Is Nothing AndAlso Not _minI.HasValue AndAlso Not _maxI.HasValue
            End Get
            Set(value As Boolean)
                If value Then _min = Nothing : _max = Nothing : _minI = Nothing : _maxI = Nothing
            End Set
        End Property
        Public Property MinValue As Object
            Get
                Return _min
            End Get
            Set(value As Object)
                _min = value : _minI = Nothing
            End Set
        End Property
        Public Property MaxValue As Object
            Get
                Return _max
            End Get
            Set(value As Object)
                _max = value : _maxI = Nothing
            End Set
        End Property
        Public Property MinValueSerializable As String
            Get
                Return Convert.ToString(_min)
            End Get
            Set(value As String)
                MinValue = value
            End Set
        End Property
        Public Property MaxValueSerializable As String
            Get
                Return Convert.ToString(_max)
            End Get
            Set(value As String)
                MaxValue = value
            End Set
        End Property
        ''' <summary>Internal limits: the value on a numerical axis, the index on a qualitative one.</summary>
        Public Property MinValueInternal As Double
            Get
                If _minI.HasValue Then Return _minI.Value
                Dim ok As Boolean
                Return ListRows.ToNumber(_min, ok)
            End Get
            Set(value As Double)
                _minI = value : _min = Nothing
            End Set
        End Property
        Public Property MaxValueInternal As Double
            Get
                If _maxI.HasValue Then Return _maxI.Value
                Dim ok As Boolean
                Return ListRows.ToNumber(_max, ok)
            End Get
            Set(value As Double)
                _maxI = value : _max = Nothing
            End Set
        End Property
        Public Sub SetMinMaxValues(minValue As Object, maxValue As Object)
            Me.MinValue = minValue
            Me.MaxValue = maxValue
        End Sub

        ''' <summary>The limit as a coordinate; False when it comes from the data.</summary>
        Friend Function Limit(isMax As Boolean, mode As ScaleType, axisArgs As ChartLayout.ArgumentIndex, ByRef v As Double) As Boolean
            Dim o As Object = If(isMax, _max, _min)
            Dim i As Double? = If(isMax, _maxI, _minI)
            If o Is Nothing Then
                If Not i.HasValue OrElse mode = ScaleType.DateTime Then Return False
                v = i.Value
                Return True
            End If
            If mode = ScaleType.Qualitative AndAlso axisArgs IsNot Nothing Then
                Dim idx As Integer = axisArgs.IndexOf(Convert.ToString(o))
                If idx < 0 Then Return False
                v = idx
                Return True
            End If
            Dim ok As Boolean
            If mode = ScaleType.DateTime AndAlso TypeOf o Is String Then
                Dim d As DateTime
                If Not DateTime.TryParse(CStr(o), d) Then Return False
                v = d.Ticks / TimeSpan.TicksPerDay
                Return True
            End If
            v = ListRows.ToNumber(o, ok)
            Return ok
        End Function
    End Class

    Public Class ScrollingRange
        Public Property Auto As Boolean = True
        Public Property SideMarginsEnabled As Boolean = True
        Public Property MinValueInternal As Double
        Public Property MaxValueInternal As Double
    End Class

    Public Class ConstantLine
        Inherits ChartElement
        Private _value As Object
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Sub New(name As String, axisValue As Object)
            Me.Name = name
            _value = axisValue
        End Sub
        Public Property Name As String
        Public Property AxisValue As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = value
            End Set
        End Property
        Public Property AxisValueSerializable As String
            Get
                Return Convert.ToString(_value)
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property
        Public Property Color As Color = Color.Empty
        Private _visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Redraw()
            End Set
        End Property
        Public Property ShowInLegend As Boolean = True
        Public Property LegendText As String
        Public ReadOnly Property Title As New ConstantLineTitle()
        Public ReadOnly Property LineStyle As New LineStyle()
    End Class

    Public Class ConstantLineCollection
        Inherits List(Of ConstantLine)
    End Class

    Public Class AxisValueContainer
        Public Property AxisValue As Object
        Public Property AxisValueSerializable As String
            Get
                Return Convert.ToString(AxisValue)
            End Get
            Set(value As String)
                AxisValue = value
            End Set
        End Property
    End Class

    Public Class MinStripLimit
        Inherits AxisValueContainer
        Public Property Enabled As Boolean = True
    End Class

    Public Class MaxStripLimit
        Inherits AxisValueContainer
        Public Property Enabled As Boolean = True
    End Class

    Public Class Strip
        Inherits ChartElement
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property Name As String
        Public ReadOnly Property MinLimit As New MinStripLimit()
        Public ReadOnly Property MaxLimit As New MaxStripLimit()
        Public Property Color As Color = Color.Empty
        Public Property Visible As Boolean = True
        Public Property ShowInLegend As Boolean
        Public Property LegendText As String
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
    End Class

    Public Class StripCollection
        Inherits List(Of Strip)
    End Class

#End Region

#Region "Titles and legend"

    Public Class TitleBase
        Inherits ChartElement
        Private _text As String
        ' A chart's title redraws the chart when its text changes.
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                Redraw()
            End Set
        End Property
        Public Property TextColor As Color = Color.Empty
        Public Property Font As Font
        Public Property Visible As Boolean = True
        Public Property Antialiasing As Boolean
    End Class

    Public Class Title
        Inherits TitleBase
        Public Property Alignment As StringAlignment = StringAlignment.Center
    End Class

    Public Class ChartTitle
        Inherits Title
        Public Property Dock As ChartTitleDockStyle = ChartTitleDockStyle.Top
        Public Property Indent As Integer = 5
    End Class

    Public Class AxisTitle
        Inherits Title
        Public Sub New()
            Visible = False
        End Sub
    End Class

    Public Class ConstantLineTitle
        Inherits Title
    End Class

    Public Class ChartTitleCollection
        Inherits Collection(Of ChartTitle)
        Private ReadOnly _owner As ChartControl
        Friend Sub New(owner As ChartControl)
            _owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As ChartTitle)
            item.Chart = _owner
            MyBase.InsertItem(index, item)
        End Sub
        Public Sub AddRange(items As ChartTitle())
            For Each t As ChartTitle In items
                Add(t)
            Next
        End Sub
    End Class

    Public Class Legend
        Inherits ChartElement
        Private _visible As Boolean = True
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Redraw()
            End Set
        End Property
        Public Property AlignmentHorizontal As LegendAlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
        Public Property AlignmentVertical As LegendAlignmentVertical = LegendAlignmentVertical.Top
        Public Property Direction As LegendDirection = LegendDirection.TopToBottom
        Public Property Antialiasing As Boolean
        Public Property BackColor As Color = Color.Empty
        Public Property TextColor As Color = Color.Empty
        Public Property Font As Font
        Public Property EquallySpacedItems As Boolean
        Public Property HorizontalIndent As Integer
        Public Property VerticalIndent As Integer
        Public Property TextOffset As Integer
        Public Property MaxHorizontalPercentage As Double = 100
        Public Property MaxVerticalPercentage As Double = 100
        Public Property MarkerVisible As Boolean = True
        Public Property MarkerSize As Size = New Size(20, 16)
        Public ReadOnly Property Margins As New RectangleIndents()
        Public ReadOnly Property Border As New RectangularBorder()
        Public ReadOnly Property FillStyle As New RectangleFillStyle()
        Public ReadOnly Property Shadow As New Shadow()
    End Class

    Public Class EmptyChartText
        Inherits TitleBase
    End Class

#End Region

#Region "Hit testing and events"

    Public Class ChartHitInfo
        Private ReadOnly _hitPoint As Point
        Friend Sub New(layout As ChartLayout, p As Point)
            _hitPoint = p
            If layout Is Nothing Then Return
            InDiagram = layout.Plot.Contains(p)
            Dim found As ChartLayout.PointMark = layout.Find(p)
            If found IsNot Nothing Then
                Series = found.Series
                SeriesPoint = found.Point
                InSeries = True
            End If
        End Sub
        Public ReadOnly Property HitPoint As Point
            Get
                Return _hitPoint
            End Get
        End Property
        Public ReadOnly Property InDiagram As Boolean
        Public ReadOnly Property InSeries As Boolean
        ''' <summary>
        ''' Nothing in this stub ever sets InSeriesLabel, so it stays False, unlike DevExpress,
        ''' where it is True when the point is over a series label.
        ''' </summary>
        Public ReadOnly Property InSeriesLabel As Boolean
        Public ReadOnly Property Series As Series
        Public ReadOnly Property SeriesPoint As SeriesPoint
    End Class

    Public Class HotTrackEventArgs
        Inherits EventArgs
        Friend Sub New(hi As ChartHitInfo)
            HitInfo = hi
        End Sub
        Public ReadOnly Property HitInfo As ChartHitInfo
    End Class
    Public Delegate Sub HotTrackEventHandler(sender As Object, e As HotTrackEventArgs)
    Public Delegate Sub BoundDataChangedEventHandler(sender As Object, e As EventArgs)

    Public Class CustomDrawSeriesEventArgs
        Inherits EventArgs
        Friend Sub New(series As Series, drawOptions As DrawOptions, legendOptions As DrawOptions)
            Me.Series = series
            SeriesDrawOptions = drawOptions
            LegendDrawOptions = legendOptions
        End Sub
        Public ReadOnly Property Series As Series
        Public ReadOnly Property SeriesDrawOptions As DrawOptions
        Public ReadOnly Property LegendDrawOptions As DrawOptions
        Public Property LegendText As String
    End Class

    Public Class CustomDrawSeriesPointEventArgs
        Inherits CustomDrawSeriesEventArgs
        Friend Sub New(series As Series, point As SeriesPoint, drawOptions As DrawOptions, legendOptions As DrawOptions, labelText As String)
            MyBase.New(series, drawOptions, legendOptions)
            SeriesPoint = point
            Me.LabelText = labelText
        End Sub
        Public ReadOnly Property SeriesPoint As SeriesPoint
        Public Property LabelText As String
    End Class
    Public Delegate Sub CustomDrawSeriesPointEventHandler(sender As Object, e As CustomDrawSeriesPointEventArgs)

#End Region

    ''' <summary>Reads rows and field values from the bound data sources (DataTable, DataView, DataSet, lists).</summary>
    Friend Module ListRows
        Public Function Rows(source As Object, dataMember As String) As IEnumerable
            If TypeOf source Is DataSet Then
                Dim ds As DataSet = DirectCast(source, DataSet)
                If Not String.IsNullOrEmpty(dataMember) AndAlso ds.Tables.Contains(dataMember) Then Return ds.Tables(dataMember).DefaultView
                If ds.Tables.Count > 0 Then Return ds.Tables(0).DefaultView
                Return New Object() {}
            End If
            If TypeOf source Is DataTable Then Return DirectCast(source, DataTable).DefaultView
            If TypeOf source Is IListSource Then Return DirectCast(source, IListSource).GetList()
            If TypeOf source Is IEnumerable AndAlso Not TypeOf source Is String Then Return DirectCast(source, IEnumerable)
            If source Is Nothing Then Return New Object() {}
            Return New Object() {source}
        End Function

        Public Function Value(row As Object, member As String) As Object
            If row Is Nothing OrElse String.IsNullOrEmpty(member) Then Return Nothing
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(row).Find(member, True)
            If p Is Nothing AndAlso member.Contains(".") Then p = TypeDescriptor.GetProperties(row).Find(member.Substring(member.LastIndexOf("."c) + 1), True)
            If p Is Nothing Then Return Nothing
            Return p.GetValue(row)
        End Function

        Public Function ToNumber(v As Object, ByRef ok As Boolean) As Double
            ok = True
            If v Is Nothing OrElse IsDBNull(v) Then ok = False : Return 0
            If TypeOf v Is DateTime Then Return CDate(v).Ticks / TimeSpan.TicksPerDay
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(CStr(v), d) Then Return d
                Dim dt As DateTime
                If DateTime.TryParse(CStr(v), dt) Then Return dt.Ticks / TimeSpan.TicksPerDay
                ok = False
                Return 0
            End If
            Try
                Return Convert.ToDouble(v)
            Catch ex As Exception
                ok = False
                Return 0
            End Try
        End Function

        Public Function ToDate(v As Double) As DateTime
            If v < -657434 OrElse v > 2958465 Then Return DateTime.MinValue
            Return New DateTime(CLng(v * TimeSpan.TicksPerDay))
        End Function
    End Module

End Namespace

Namespace DevExpress.XtraCharts.Printing
    Public Enum PrintSizeMode
        None
        Stretch
        Zoom
    End Enum
End Namespace
