' Stand-in for DevExpress.XtraReports.UI: XtraReport, bands and report controls (labels, tables, pictures, lines,
' panels, page info, charts), bindings, summaries and formatting rules. Called members only; the rendering is in
' Reports.Render.vb.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports.UI

    Public Enum SummaryFunc
        Avg
        Count
        Sum
        RecordNumber
        Percentage
        Max
        Min
        Median
        DCount
        DSum
        DAvg
    End Enum

    Public Enum SummaryRunning
        None
        Group
        Page
        Report
    End Enum

    Public Enum ReportUnit
        HundredthsOfAnInch
        TenthsOfAMillimeter
        Pixels
    End Enum

    Public Enum LineDirection
        Horizontal
        Vertical
        Slant
        BackSlant
    End Enum

    ''' <summary>
    ''' These flags are only stored; the renderer of these stubs never reads them, whereas in
    ''' DevExpress they decide whether a control's own style values or those of its style are used.
    ''' </summary>
    Public Class StylePriority
        Public Property UseFont As Boolean = True
        Public Property UseForeColor As Boolean = True
        Public Property UseBackColor As Boolean = True
        Public Property UseBorders As Boolean = True
        Public Property UseBorderColor As Boolean = True
        Public Property UseBorderDashStyle As Boolean = True
        Public Property UsePadding As Boolean = True
        Public Property UseTextAlignment As Boolean = True
    End Class

    Public Class XRSummary
        Public Sub New()
        End Sub
        Public Sub New(running As SummaryRunning, func As SummaryFunc, formatString As String)
            Me.Running = running : Me.Func = func : Me.FormatString = formatString
        End Sub
        Public Property Func As SummaryFunc = SummaryFunc.Sum
        Public Property Running As SummaryRunning = SummaryRunning.None
        Public Property FormatString As String
    End Class

    ''' <summary>Binds a control property (Text) to a field of a data source, with an optional format string.</summary>
    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.New(propertyName, dataSource, dataMember, Nothing)
        End Sub
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
            Me.FormatString = formatString
        End Sub
        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property DataSource As Object
        Public ReadOnly Property DataMember As String
        Public Property FormatString As String

        Friend ReadOnly Property Field As String
            Get
                If DataMember Is Nothing Then Return Nothing
                Return DataMember.Substring(DataMember.LastIndexOf("."c) + 1)
            End Get
        End Property

        Friend Function Format(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(value)
            Return String.Format(FormatString, value)
        End Function
    End Class

    Public Class XRBindingCollection
        Inherits List(Of XRBinding)
        Default Public Overloads ReadOnly Property Item(propertyName As String) As XRBinding
            Get
                Return Me.LastOrDefault(Function(b) String.Equals(b.PropertyName, propertyName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class Formatting
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Empty
        Public Property BackColor As Color = Color.Empty
        Public Property Visible As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
    End Class

    ''' <summary>Applies its Formatting to a control while the current row meets its Condition.</summary>
    Public Class FormattingRule
        Inherits Component
        Public Property Name As String
        Public Property Condition As String
        Public ReadOnly Property Formatting As New Formatting()
    End Class

    Public Class FormattingRuleCollection
        Inherits List(Of FormattingRule)
    End Class

    ''' <summary>Controls of a report control: each one added gets it as its parent.</summary>
    Public Class XRControlCollection(Of T As XRControl)
        Inherits System.Collections.ObjectModel.Collection(Of T)
        Private ReadOnly _owner As XRControl
        Friend Sub New(owner As XRControl)
            _owner = owner
        End Sub
        Public Sub AddRange(items As T())
            For Each c As T In items
                Add(c)
            Next
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.ParentControl = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class XRControlCollection
        Inherits XRControlCollection(Of XRControl)
        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub
    End Class

    ''' <summary>Base of report controls: position and size in report units, style (inherited from the parent
    ''' when not set), bindings, formatting rules and the BeforePrint event.</summary>
    Public Class XRControl
        Inherits Component
        Friend ParentControl As XRControl
        Private _font As Font
        Private _fore As Color = Color.Empty
        Private _back As Color = Color.Empty
        Private _borderColor As Color = Color.Empty
        Private _borders As BorderSide?
        Private _borderWidth As Single?
        Private _padding As PaddingInfo?
        Private _align As TextAlignment?

        Public Sub New()
            _Controls = New XRControlCollection(Me)
        End Sub

        Public Property Name As String
        Public Overridable Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Tag As Object
        Public Property WordWrap As Boolean = True
        Public Property BorderDashStyle As BorderDashStyle
        Public ReadOnly Property Controls As XRControlCollection
        Public ReadOnly Property DataBindings As New XRBindingCollection()
        Public ReadOnly Property FormattingRules As New FormattingRuleCollection()
        Public ReadOnly Property StylePriority As New StylePriority()

        Public Property LocationF As PointF
        Public Property SizeF As SizeF
        Public Property LeftF As Single
            Get
                Return LocationF.X
            End Get
            Set(value As Single)
                LocationF = New PointF(value, LocationF.Y)
            End Set
        End Property
        Public Property TopF As Single
            Get
                Return LocationF.Y
            End Get
            Set(value As Single)
                LocationF = New PointF(LocationF.X, value)
            End Set
        End Property
        Public Overridable Property WidthF As Single
            Get
                Return SizeF.Width
            End Get
            Set(value As Single)
                SizeF = New SizeF(value, SizeF.Height)
            End Set
        End Property
        Public Overridable Property HeightF As Single
            Get
                Return SizeF.Height
            End Get
            Set(value As Single)
                SizeF = New SizeF(SizeF.Width, value)
            End Set
        End Property

        Public Property Font As Font
            Get
                If _font IsNot Nothing Then Return _font
                If ParentControl IsNot Nothing Then Return ParentControl.Font
                Return New Font("Times New Roman", 9.75!)
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                If Not _fore.IsEmpty Then Return _fore
                If ParentControl IsNot Nothing Then Return ParentControl.ForeColor
                Return Color.Black
            End Get
            Set(value As Color)
                _fore = value
            End Set
        End Property
        Public Property BackColor As Color
            Get
                If Not _back.IsEmpty Then Return _back
                If ParentControl IsNot Nothing AndAlso Not TypeOf ParentControl Is Band Then Return ParentControl.BackColor
                Return Color.Transparent
            End Get
            Set(value As Color)
                _back = value
            End Set
        End Property
        Public Property BorderColor As Color
            Get
                If Not _borderColor.IsEmpty Then Return _borderColor
                If ParentControl IsNot Nothing Then Return ParentControl.BorderColor
                Return Color.Black
            End Get
            Set(value As Color)
                _borderColor = value
            End Set
        End Property
        Public Property Borders As BorderSide
            Get
                If _borders.HasValue Then Return _borders.Value
                If ParentControl IsNot Nothing AndAlso Not TypeOf ParentControl Is Band Then Return ParentControl.Borders
                Return BorderSide.None
            End Get
            Set(value As BorderSide)
                _borders = value
            End Set
        End Property
        Public Property BorderWidth As Single
            Get
                If _borderWidth.HasValue Then Return _borderWidth.Value
                If ParentControl IsNot Nothing Then Return ParentControl.BorderWidth
                Return 1
            End Get
            Set(value As Single)
                _borderWidth = value
            End Set
        End Property
        Public Property Padding As PaddingInfo
            Get
                If _padding.HasValue Then Return _padding.Value
                If ParentControl IsNot Nothing AndAlso Not TypeOf ParentControl Is Band Then Return ParentControl.Padding
                Return New PaddingInfo(0, 0, 0, 0, 100)
            End Get
            Set(value As PaddingInfo)
                _padding = value
            End Set
        End Property
        Public Property TextAlignment As TextAlignment
            Get
                If _align.HasValue Then Return _align.Value
                If ParentControl IsNot Nothing Then Return ParentControl.TextAlignment
                Return TextAlignment.TopLeft
            End Get
            Set(value As TextAlignment)
                _align = value
            End Set
        End Property

        Public Event BeforePrint As PrintEventHandler

        ''' <summary>Raises BeforePrint; False when a handler cancels the printing of this control.</summary>
        Friend Function OnBeforePrint() As Boolean
            Dim e As New PrintEventArgs()
            RaiseEvent BeforePrint(Me, e)
            Return Not e.Cancel
        End Function
    End Class

    Public Class XRLabel
        Inherits XRControl
        Public Property Multiline As Boolean
        ''' <summary>
        ''' Angle is kept but never used in drawing here, so text is not rotated as it would be in
        ''' DevExpress.
        ''' </summary>
        Public Property Angle As Single
        Public Property Summary As New XRSummary()
    End Class

    Public Class XRPageInfo
        Inherits XRLabel
        Public Property PageInfo As PageInfo = PageInfo.NumberOfTotal
        Public Property Format As String
        Public Property StartPageNumber As Integer = 1
    End Class

    Public Class XRTableCell
        Inherits XRLabel
        Public Property Weight As Double = 1
    End Class

    Public Class XRTableCellCollection
        Inherits XRControlCollection(Of XRTableCell)
        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class XRTableRow
        Inherits XRControl
        Public Sub New()
            Cells = New XRTableCellCollection(Me)
        End Sub
        Public ReadOnly Property Cells As XRTableCellCollection
        Public Property Weight As Double = 1
    End Class

    Public Class XRTableRowCollection
        Inherits XRControlCollection(Of XRTableRow)
        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class XRTable
        Inherits XRControl
        Implements ISupportInitialize
        Public Sub New()
            Rows = New XRTableRowCollection(Me)
        End Sub
        Public ReadOnly Property Rows As XRTableRowCollection
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XRPictureBox
        Inherits XRControl
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Property Image As Image
        Public Property Sizing As ImageSizeMode = ImageSizeMode.Normal
    End Class

    Public Class XRLine
        Inherits XRControl
        Public Property LineWidth As Integer = 1
        Public Property LineDirection As LineDirection = LineDirection.Horizontal
    End Class

    Public Class XRPanel
        Inherits XRControl
    End Class

    ''' <summary>A chart inside a report: the same chart model as ChartControl, drawn on the page.</summary>
    Public Class XRChart
        Inherits XRControl
        Implements ISupportInitialize
        Friend ReadOnly Chart As New DevExpress.XtraCharts.ChartControl()

        Public Sub New()
            AddHandler Chart.CustomDrawSeriesPoint, Sub(s, e) RaiseEvent CustomDrawSeriesPoint(Me, e)
        End Sub

        Public Event CustomDrawSeriesPoint As DevExpress.XtraCharts.CustomDrawSeriesPointEventHandler

        Public ReadOnly Property Series As DevExpress.XtraCharts.SeriesCollection
            Get
                Return Chart.Series
            End Get
        End Property
        Public Property SeriesSerializable As DevExpress.XtraCharts.Series()
            Get
                Return Chart.SeriesSerializable
            End Get
            Set(value As DevExpress.XtraCharts.Series())
                Chart.SeriesSerializable = value
            End Set
        End Property
        Public ReadOnly Property SeriesTemplate As DevExpress.XtraCharts.Series
            Get
                Return Chart.SeriesTemplate
            End Get
        End Property
        Public Property Diagram As DevExpress.XtraCharts.Diagram
            Get
                Return Chart.Diagram
            End Get
            Set(value As DevExpress.XtraCharts.Diagram)
                Chart.Diagram = value
            End Set
        End Property
        Public ReadOnly Property Legend As DevExpress.XtraCharts.Legend
            Get
                Return Chart.Legend
            End Get
        End Property
        Public ReadOnly Property EmptyChartText As DevExpress.XtraCharts.EmptyChartText
            Get
                Return Chart.EmptyChartText
            End Get
        End Property
        Public ReadOnly Property PaletteRepository As DevExpress.XtraCharts.PaletteRepository
            Get
                Return Chart.PaletteRepository
            End Get
        End Property
        Public ReadOnly Property IndicatorsPaletteRepository As DevExpress.XtraCharts.PaletteRepository
            Get
                Return Chart.IndicatorsPaletteRepository
            End Get
        End Property
        Public Property PaletteName As String
            Get
                Return Chart.PaletteName
            End Get
            Set(value As String)
                Chart.PaletteName = value
            End Set
        End Property
        ''' <summary>
        ''' These two values are only stored on the report control and are not handed to the inner
        ''' chart, so in this stub they change nothing that is drawn.
        ''' </summary>
        Public Property IndicatorsPaletteName As String
        Public Property SideBySideEqualBarWidth As Boolean
        Public Property DataSource As Object
            Get
                Return Chart.DataSource
            End Get
            Set(value As Object)
                Chart.DataSource = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

#Region "Bands and the report"

    Public MustInherit Class Band
        Inherits XRControl
        ''' <summary>Height in report units; a band left at 0 takes the extent of its controls.</summary>
        Public Overrides Property HeightF As Single
            Get
                If MyBase.HeightF > 0 Then Return MyBase.HeightF
                Return If(Controls.Count = 0, 0, Controls.Max(Function(c) c.TopF + c.HeightF))
            End Get
            Set(value As Single)
                MyBase.HeightF = value
            End Set
        End Property
    End Class

    Public Class DetailBand
        Inherits Band
    End Class
    Public Class PageHeaderBand
        Inherits Band
    End Class
    Public Class PageFooterBand
        Inherits Band
    End Class
    Public Class ReportHeaderBand
        Inherits Band
    End Class
    Public Class ReportFooterBand
        Inherits Band
    End Class
    Public Class GroupHeaderBand
        Inherits Band
    End Class
    Public Class GroupFooterBand
        Inherits Band
    End Class
    Public Class TopMarginBand
        Inherits Band
    End Class
    Public Class BottomMarginBand
        Inherits Band
    End Class

    Public Class BandCollection
        Inherits XRControlCollection(Of Band)
        Friend Sub New(owner As XRControl)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class DataSourceRowEventArgs
        Inherits EventArgs
        Public Sub New(currentRow As Integer)
            Me.CurrentRow = currentRow
        End Sub
        Public ReadOnly Property CurrentRow As Integer
    End Class
    Public Delegate Sub DataSourceRowEventHandler(sender As Object, e As DataSourceRowEventArgs)

    Public Class XRDesignerOptions
        Public Property ShowDesignerHints As Boolean = True
    End Class

    Public Class XtraReport
        Inherits Band
        Implements ISupportInitialize
        Private _dpi As Single

        Public Sub New()
            Bands = New BandCollection(Me)
        End Sub

        Public ReadOnly Property Bands As BandCollection
        Public ReadOnly Property FormattingRuleSheet As New FormattingRuleCollection()
        Public ReadOnly Property DesignerOptions As New XRDesignerOptions()
        Public Property DataSource As Object
        Public Property DataMember As String
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageWidth As Integer = 850
        Public Property PageHeight As Integer = 1100
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public Property Landscape As Boolean
        Public Property Version As String
        Public Property DisplayName As String
        ''' <summary>Report units per inch. When not set, taken from the page width against the paper's width.</summary>
        Public Property Dpi As Single
            Get
                ' Unlike DevExpress, where Dpi follows the report's unit of measure, this stub
                ' works it out from the page width against the paper's width in inches. The
                ' default Letter width of 850 over 8.5 inches is 100 per inch, not above 180, so
                ' it gives 100; an A4 width of 2100 over 8.27 inches is about 254, so it gives
                ' 254.
                If _dpi > 0 Then Return _dpi
                Dim inches As Double = If(PaperKind = PaperKind.A4, 8.27, 8.5)
                Return If(PageWidth / inches > 180, 254, 100)
            End Get
            Set(value As Single)
                _dpi = value
            End Set
        End Property

        Public Event DataSourceRowChanged As DataSourceRowEventHandler
        ''' <summary>
        ''' The row count is dropped. The event args of this stub carry only CurrentRow, whereas
        ''' DevExpress's DataSourceRowEventArgs also exposes RowCount.
        ''' </summary>
        Friend Sub OnDataSourceRowChanged(row As Integer, count As Integer)
            RaiseEvent DataSourceRowChanged(Me, New DataSourceRowEventArgs(row))
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private _pages As List(Of Bitmap)
        Public Sub CreateDocument()
            _pages = New ReportRenderer(Me).Render()
        End Sub
        Private Function Pages() As List(Of Bitmap)
            If _pages Is Nothing Then CreateDocument()
            Return _pages
        End Function

        Public Sub ShowPreviewDialog()
            Using w As New PreviewWindow(If(DisplayName, If(Name, Me.GetType().Name)), Pages())
                w.Tag = Me
                w.ShowDialog()
            End Using
        End Sub
        ''' <summary>
        ''' This opens the same plain preview window as ShowPreviewDialog, not a ribbon preview as
        ''' in DevExpress.
        ''' </summary>
        Public Sub ShowRibbonPreviewDialog()
            ShowPreviewDialog()
        End Sub
    End Class

#End Region

End Namespace
