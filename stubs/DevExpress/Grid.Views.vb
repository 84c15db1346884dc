' Stand-in for DevExpress.XtraGrid.Views.Base (no registry serves DevExpress): the view bases, their event
' arguments and enums. BaseView holds the export calls; GridView (Grid.GridView.vb) does the work.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Export
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowFilterPanelMode
        [Default] = 0
        ShowAlways = 1
        Never = 2
    End Enum

    Public Enum ScrollVisibility
        Never = 0
        Always = 1
        Auto = 2
    End Enum

    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowAlways = 1
        ShowForFocusedCell = 2
        ShowForFocusedRow = 3
        ShowOnlyInEditor = 4
    End Enum

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' DevExpress also passes PrevFocusedRowHandle; here only the newly focused handle is
        ''' carried.
        ''' </summary>
        Public Sub New(focusedRowHandle As Integer)
            Me.FocusedRowHandle = focusedRowHandle
        End Sub
        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    ''' <summary>Asks for (IsGetData) the value of an unbound column in a row of the data source.</summary>
    Public Class CustomColumnDataEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Unlike DevExpress, there is no Row or IsSetData here, so a handler sees only the column,
        ''' the source row index, the value and IsGetData.
        ''' </summary>
        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, value As Object, isGetData As Boolean)
            Me.Column = column
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.Value = value
            Me.IsGetData = isGetData
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property IsGetData As Boolean
        Public Property Value As Object
    End Class

    Public Class RowObjectCustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(cache As DevExpress.Utils.GraphicsCache, appearance As DevExpress.XtraGrid.Drawing.GridPaintAppearance, bounds As Rectangle, rowHandle As Integer, info As GridRowInfo, painter As Object)
            Me.Cache = cache
            Me.Appearance = appearance
            Me.Bounds = bounds
            Me.RowHandle = rowHandle
            Me.Info = info
            Me.Painter = painter
        End Sub
        Public ReadOnly Property Cache As DevExpress.Utils.GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Appearance.Graphics
            End Get
        End Property
        Public ReadOnly Property Appearance As DevExpress.XtraGrid.Drawing.GridPaintAppearance
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Info As GridRowInfo
        Public ReadOnly Property Painter As Object
        Public Property Handled As Boolean
    End Class

    Public Class RowCellCustomDrawEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Only the cell is carried here, whereas the DevExpress arguments also give the row
        ''' handle, column, cell value, display text, bounds, appearance and Handled.
        ''' </summary>
        Public Sub New(cell As GridCellInfo)
            Me.Cell = cell
        End Sub
        Public ReadOnly Property Cell As Object
    End Class

    ''' <summary>A view of a GridControl. The export calls write its visible rows and columns to a file.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _lockCount As Integer
        Private _gridControl As GridControl

        Public Property Name As String = ""

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                If value IsNot Nothing AndAlso value.MainView Is Nothing Then
                    value.MainView = Me
                Else
                    _gridControl = value
                End If
            End Set
        End Property

        Friend ReadOnly Property Initializing As Boolean
            Get
                Return _lockCount > 0 OrElse (_gridControl IsNot Nothing AndAlso _gridControl.Initializing)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _lockCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _lockCount -= 1
            If Not Initializing Then Refresh()
        End Sub

        Friend Overridable Sub Attach(control As GridControl)
            _gridControl = control
        End Sub

        Friend Overridable Sub Detach()
            _gridControl = Nothing
        End Sub

        Friend MustOverride Sub SetDataSource(value As Object)
        Friend MustOverride Sub ApplyOptions()
        Friend MustOverride Sub RestoreFocus()
        Friend MustOverride Sub PaintFooter(g As Graphics)
        Friend MustOverride Function GetExportTable() As GridExportTable

        ''' <summary>Lays the grid out again and re-reads the rows.</summary>
        Public MustOverride Sub Refresh()

        Public Sub ExportToXls(filePath As String)
            GridExportWriter.WriteXls(filePath, GetExportTable())
        End Sub

        ''' <summary>The program writes no .xlsx (ExportarGrid offers xls, pdf, doc, html and txt); this says so.</summary>
        Public Sub ExportToXlsx(filePath As String)
            ' DevExpress writes an .xlsx workbook here, while this stub always throws.
            Throw New NotSupportedException("Export to .xlsx is not available; use ExportToXls.")
        End Sub

        Public Sub ExportToPdf(filePath As String)
            GridExportWriter.WritePdf(filePath, GetExportTable())
        End Sub

        Public Sub ExportToRtf(filePath As String)
            GridExportWriter.WriteRtf(filePath, GetExportTable())
        End Sub

        Public Sub ExportToHtml(filePath As String)
            GridExportWriter.WriteHtml(filePath, GetExportTable(), False)
        End Sub

        Public Sub ExportToMht(filePath As String)
            GridExportWriter.WriteHtml(filePath, GetExportTable(), True)
        End Sub

        Public Sub ExportToText(filePath As String)
            GridExportWriter.WriteText(filePath, GetExportTable())
        End Sub
    End Class

    ''' <summary>A view made of columns; the column and sort collections report their changes here.</summary>
    Public MustInherit Class ColumnView
        Inherits BaseView

        Protected Sub New()
            Columns = New GridColumnCollection(Me)
            SortInfo = New GridColumnSortInfoCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property SortInfo As GridColumnSortInfoCollection
        Public ReadOnly Property FormatConditions As New StyleFormatConditionCollection

        ''' <summary>The visible columns in their VisibleIndex order.</summary>
        Friend Function VisibleColumns() As List(Of GridColumn)
            Return Columns.Where(Function(c) c.VisibleIndex >= 0).OrderBy(Function(c) c.VisibleIndex).ThenBy(Function(c) Columns.IndexOf(c)).ToList()
        End Function

        Friend MustOverride Sub OnColumnChanged(column As GridColumn, layout As Boolean)
        Friend MustOverride Sub OnSortChanged()
        Friend MustOverride Function BestWidth(column As GridColumn) As Integer
        Public MustOverride Function GetViewInfo() As GridViewInfo
    End Class

End Namespace
