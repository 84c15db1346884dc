' Stand-in for DevExpress.XtraGrid (no registry serves DevExpress): GridControl on a DataGridView, with a footer
' panel for the column summaries; the summary items, style format conditions and level nodes the code sets.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Public Enum FormatConditionEnum
        None = 0
        Equal = 1
        NotEqual = 2
        Between = 3
        NotBetween = 4
        Less = 5
        Greater = 6
        GreaterOrEqual = 7
        LessOrEqual = 8
        Expression = 9
    End Enum

    Public Enum ColumnFilterMode
        Value = 0
        DisplayText = 1
    End Enum

    Public Enum ColumnGroupInterval
        [Default] = 0
        Value = 1
        [Date] = 2
        DateMonth = 3
        DateYear = 4
        DateRange = 5
        Alphabetical = 6
        DisplayText = 7
    End Enum

    ''' <summary>The grid: a DataGridView showing its MainView, a caption label and a footer for summaries.</summary>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Friend ReadOnly Grid As New GridDataGridView
        Friend ReadOnly Footer As New GridFooterPanel
        Friend ReadOnly Caption As New Label
        Private _mainView As BaseView
        Private _dataSource As Object

        Public Sub New()
            Grid.Dock = DockStyle.Fill
            Footer.Dock = DockStyle.Bottom
            Footer.Visible = False
            Caption.Dock = DockStyle.Top
            Caption.Visible = False
            Caption.TextAlign = ContentAlignment.MiddleCenter
            Caption.BackColor = SystemColors.ControlLight
            Controls.Add(Grid)
            Controls.Add(Footer)
            Controls.Add(Caption)
            Size = New Size(400, 200)
            AddHandler Grid.Click, Sub(s, e) OnClick(e)
            AddHandler Grid.DoubleClick, Sub(s, e) OnDoubleClick(e)
        End Sub

        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property RepositoryItems As New List(Of DevExpress.XtraEditors.Repository.RepositoryItem)
        Public ReadOnly Property LevelTree As New GridLevelNode
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        Public Property MenuManager As Object

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                If value Is _mainView Then Return
                If _mainView IsNot Nothing Then _mainView.Detach()
                _mainView = value
                If value IsNot Nothing Then value.Attach(Me)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                If _mainView IsNot Nothing Then _mainView.SetDataSource(value)
            End Set
        End Property

        Friend ReadOnly Property Initializing As Boolean

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _Initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _Initializing = False
            If _mainView IsNot Nothing Then _mainView.Refresh()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Grid.Focus()
        End Sub
    End Class

    ''' <summary>The DataGridView inside a GridControl; it applies the view's options before it paints.</summary>
    Friend Class GridDataGridView
        Inherits DataGridView

        Friend View As BaseView
        Friend Rebinding As Boolean

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToOrderColumns = False
            AllowUserToResizeRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            RowHeadersWidth = 24
            BackgroundColor = SystemColors.Window
            DoubleBuffered = True
            AddHandler HorizontalScrollBar.Scroll, AddressOf HorizontalScrollBar_Scroll
        End Sub

        ' Creating the handle or a new binding context moves the current cell to the first row; the view's focus stays.
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            Rebinding = True
            MyBase.OnHandleCreated(e)
            Rebinding = False
            If View IsNot Nothing Then View.RestoreFocus()
        End Sub

        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            Rebinding = True
            MyBase.OnBindingContextChanged(e)
            Rebinding = False
            If View IsNot Nothing Then View.RestoreFocus()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If View IsNot Nothing Then View.ApplyOptions()
            MyBase.OnPaint(e)
        End Sub

        ' Mono scrolls by whole columns, and the end of its bar stops short of the columns that fill the last screen (the
        ' last one stays cut): from the end, the columns scroll on to the first of them.
        Private Sub HorizontalScrollBar_Scroll(sender As Object, e As ScrollEventArgs)
            If e.NewValue < HorizontalScrollBar.Maximum - HorizontalScrollBar.LargeChange + 1 Then Return
            Dim start = Columns.Cast(Of DataGridViewColumn).Sum(Function(c) c.Width), room = HorizontalScrollBar.Width - If(RowHeadersVisible, RowHeadersWidth, 0)
            For i = ColumnCount - 1 To 0 Step -1
                If Columns(i).Width > room Then Exit For
                room -= Columns(i).Width : start -= Columns(i).Width
            Next
            If start > e.NewValue Then ScrollColumns(start)
        End Sub

        ' Mono's resize handler scrolls the columns to the horizontal bar's value. Mono keeps its first shown column when
        ' the columns are rebuilt, and its paint then reads past them, so the view scrolls back to the start first.
        Friend Sub ScrollColumns(value As Integer)
            HorizontalScrollBar.Value = value
            OnResize(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            CType(Parent, GridControl).Footer.Invalidate()
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            If Parent IsNot Nothing Then CType(Parent, GridControl).Footer.Invalidate()
        End Sub
    End Class

    ''' <summary>The footer row under the grid; the view paints the summaries under their columns.</summary>
    Friend Class GridFooterPanel
        Inherits Panel

        Public Sub New()
            DoubleBuffered = True
            Height = 22
            BackColor = SystemColors.Control
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
            Dim grid = TryCast(Parent, GridControl)
            If grid IsNot Nothing AndAlso grid.MainView IsNot Nothing Then grid.MainView.PaintFooter(e.Graphics)
        End Sub
    End Class

    Public Class GridLevelNode
        Public Property RelationName As String
        Public ReadOnly Property Nodes As New List(Of GridLevelNode)
    End Class

    ''' <summary>A summary: its type, the field it reads and the format of its text.</summary>
    Public Class GridSummaryItem
        Public Sub New()
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            Me.SummaryType = summaryType
            Me.FieldName = fieldName
            Me.DisplayFormat = displayFormat
        End Sub

        Public Property SummaryType As SummaryItemType = SummaryItemType.None
        Public Property FieldName As String = ""
        Public Property DisplayFormat As String = ""
        Public Property Tag As Object

        Public Function GetDisplayText(value As Object, encodeHtml As Boolean) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If String.IsNullOrEmpty(DisplayFormat) Then Return Convert.ToString(value)
            Try
                Return String.Format(If(DisplayFormat.Contains("{"), DisplayFormat, "{0:" & DisplayFormat & "}"), value)
            Catch ex As FormatException
                Return Convert.ToString(value)
            End Try
        End Function
    End Class

    Public Class GridColumnSummaryItem
        Inherits GridSummaryItem
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, displayFormat As String, tag As Object)
            MyBase.New(summaryType, fieldName, displayFormat)
            Me.Tag = tag
        End Sub
    End Class

    Public Class GridGroupSummaryItem
        Inherits GridSummaryItem
        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As GridColumn, displayFormat As String)
            MyBase.New(summaryType, fieldName, displayFormat)
        End Sub
        Public Sub New(summaryType As SummaryItemType, fieldName As String, showInGroupColumnFooter As GridColumn, displayFormat As String, tag As Object)
            Me.New(summaryType, fieldName, showInGroupColumnFooter, displayFormat)
            Me.Tag = tag
        End Sub
    End Class

    Public Class GridSummaryItemCollection
        Inherits Collection(Of GridSummaryItem)

        Public Sub AddRange(items As GridSummaryItem())
            For Each x In items : Add(x) : Next
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridSummaryItem
            Get
                Return Me.FirstOrDefault(Function(s) String.Equals(s.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    ''' <summary>Paints the cells of Column (or the whole row) with Appearance when the cell value meets the condition.</summary>
    Public Class StyleFormatCondition
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        Public Property Column As GridColumn
        Public Property Condition As FormatConditionEnum
        Public Property Value1 As Object
        Public Property ApplyToRow As Boolean

        Friend Function Matches(value As Object) As Boolean
            If value Is Nothing OrElse IsDBNull(value) Then Return False
            Dim c1 = Compare(value, Value1)
            Select Case Condition
                Case FormatConditionEnum.Equal : Return c1 = 0
                Case FormatConditionEnum.NotEqual : Return c1 <> 0
                Case FormatConditionEnum.Less : Return c1 < 0
                Case FormatConditionEnum.Greater : Return c1 > 0
                Case FormatConditionEnum.GreaterOrEqual : Return c1 >= 0
                Case FormatConditionEnum.LessOrEqual : Return c1 <= 0
            End Select
            Return False
        End Function

        Private Shared Function Compare(value As Object, other As Object) As Integer
            Try
                Return Comparer.Default.Compare(value, Convert.ChangeType(other, value.GetType()))
            Catch ex As Exception
                Return String.Compare(Convert.ToString(value), Convert.ToString(other), StringComparison.Ordinal)
            End Try
        End Function
    End Class

    Public Class StyleFormatConditionCollection
        Inherits Collection(Of StyleFormatCondition)

        Public Sub AddRange(items As StyleFormatCondition())
            For Each x In items : Add(x) : Next
        End Sub
    End Class

End Namespace
