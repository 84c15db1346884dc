' Stand-in for DevExpress.XtraGrid.Views.Grid (no registry serves DevExpress): GridView shows its data source in
' the GridControl's DataGridView (virtual mode): sorted and grouped rows, display formats, unbound columns, format
' conditions, row styles, focused row, footer and group summaries, and the events the code handles.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Drawing
Imports DevExpress.XtraGrid.Export
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
        RowFocus = 2
        RowFullFocus = 3
    End Enum

    Public Enum GroupFooterShowMode
        Hidden = 0
        VisibleIfExpanded = 1
        VisibleAlways = 2
    End Enum

    ''' <summary>
    ''' DevExpress also has a CheckBoxRowSelect mode, which this stub does not define.
    ''' </summary>
    Public Enum GridMultiSelectMode
        RowSelect = 0
        CellSelect = 1
    End Enum

    <Flags>
    Public Enum ScrollStyleFlags
        None = 0
        LiveVertScroll = 1
        LiveHorzScroll = 2
    End Enum

    Public Class GridOptionsBehavior
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AutoSelectAllInEditor As Boolean = True
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
        Public Property AllowRowSizing As Boolean
        Public Property AllowSort As Boolean = True
    End Class

    Public Class GridOptionsDetail
        Public Property AllowZoomDetail As Boolean = True
        Public Property ShowDetailTabs As Boolean = True
        Public Property SmartDetailExpand As Boolean = True
    End Class

    Public Class ColumnViewOptionsFilter
        Public Property AllowColumnMRUFilterList As Boolean = True
        Public Property AllowFilterEditor As Boolean = True
        Public Property AllowMRUFilterList As Boolean = True
    End Class

    Public Class GridOptionsHint
        Public Property ShowColumnHeaderHints As Boolean = True
    End Class

    Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
    End Class

    Public Class GridOptionsLayout
        Public ReadOnly Property Columns As New OptionsColumnLayout
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True
        Public Property EnableGroupPanelMenu As Boolean = True
        Public Property ShowDateTimeGroupIntervalItems As Boolean = True
    End Class

    Public Class GridOptionsPrint
        Public Property AutoWidth As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property EnableAppearanceHideSelection As Boolean = True
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode
        Public Property UseIndicatorForSelection As Boolean = True
    End Class

    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        ''' <summary>
        ''' Stored but never read here, so no auto filter row is shown and RebuildRows keeps every
        ''' list item apart from the new item. In DevExpress, a true value shows an editable filter
        ''' row under the column headers.
        ''' </summary>
        Public Property ShowAutoFilterRow As Boolean
        Public Property ShowColumnHeaders As Boolean = True
        Public Property ShowDetailButtons As Boolean = True
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowFooter As Boolean
        Public Property ShowGroupExpandCollapseButtons As Boolean = True
        ''' <summary>
        ''' Stored but never read in this stub, so no group panel appears above the headers. In
        ''' DevExpress, a true value shows that panel, and columns dragged onto it become grouped.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowHorizontalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowIndicator As Boolean = True
        Public Property ShowVerticalLines As DefaultBoolean = DefaultBoolean.Default
        Public Property ShowViewCaption As Boolean
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property Empty As New AppearanceObject
        Public ReadOnly Property FocusedRow As New AppearanceObject
        Public ReadOnly Property FooterPanel As New AppearanceObject
        Public ReadOnly Property GroupRow As New AppearanceObject
        Public ReadOnly Property HorzLine As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
        Public ReadOnly Property TopNewRow As New AppearanceObject
        Public ReadOnly Property VertLine As New AppearanceObject
    End Class

    Public Class RowStyleEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, appearance As AppearanceObject)
            Me.RowHandle = rowHandle
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    Public Class FooterCellCustomDrawEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, info As FooterCellInfoArgs, appearance As AppearanceObject)
            Me.Column = column
            Me.Info = info
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Info As FooterCellInfoArgs
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property Handled As Boolean
    End Class

    Public Class GridView
        Inherits ColumnView

        Private Const Invalid As Integer = Integer.MinValue
        Private Const NewItem As Integer = Integer.MinValue + 1
        Private _newItem As Object
        Private _addingNew As Boolean
        Private _list As IList
        Private _props As PropertyDescriptorCollection
        Private ReadOnly _rows As New List(Of Integer)
        Private ReadOnly _groups As New List(Of GroupInfo)
        Private ReadOnly _display As New List(Of Integer)
        Private ReadOnly _totals As New Dictionary(Of GridSummaryItem, Object)
        Private _focused As Integer = Invalid
        Private _syncing As Boolean
        Private _groupCount As Integer
        Private _editCell As Point = New Point(-1, -1)
        Private WithEvents _grid As GridDataGridView

        Private Class GroupInfo
            Public Level As Integer
            Public Column As GridColumn
            Public Value As Object
            Public FirstRow As Integer
            Public LastRow As Integer
        End Class

        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail
        Public ReadOnly Property OptionsFilter As New ColumnViewOptionsFilter
        Public ReadOnly Property OptionsHint As New GridOptionsHint
        Public ReadOnly Property OptionsLayout As New GridOptionsLayout
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu
        Public ReadOnly Property OptionsPrint As New GridOptionsPrint
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property GroupSummary As New GridSummaryItemCollection
        Public Property FocusRectStyle As DrawFocusRectStyle
        ''' <summary>
        ''' Stored but never read: this stub draws no group footers, and group summaries only go
        ''' into the group row text. DevExpress can draw a footer under each group according to this
        ''' mode.
        ''' </summary>
        Public Property GroupFooterShowMode As GroupFooterShowMode
        Public Property ScrollStyle As ScrollStyleFlags
        Public Property VertScrollVisibility As ScrollVisibility = ScrollVisibility.Auto
        Public Property ShowButtonMode As ShowButtonModeEnum
        Public Property BorderStyle As BorderStyles
        Public Property PaintStyleName As String = ""
        Public Property RowHeight As Integer = -1
        Public Property ViewCaption As String = ""

        Public Event FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs)
        Public Event RowStyle(sender As Object, e As RowStyleEventArgs)
        Public Event CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs)
        Public Event CustomDrawFooterCell(sender As Object, e As FooterCellCustomDrawEventArgs)
        Public Event CustomDrawGroupRow(sender As Object, e As RowObjectCustomDrawEventArgs)
        Public Event CustomSummaryCalculate(sender As Object, e As CustomSummaryEventArgs)
        Public Event CustomUnboundColumnData(sender As Object, e As CustomColumnDataEventArgs)
        Public Event DoubleClick(sender As Object, e As EventArgs)

#Region "Binding to the GridControl and its data source"

        Friend Overrides Sub Attach(control As GridControl)
            MyBase.Attach(control)
            _grid = control.Grid
            _grid.View = Me
            SetDataSource(control.DataSource)
        End Sub

        Friend Overrides Sub Detach()
            If _grid IsNot Nothing Then
                _grid.View = Nothing
                _grid.RowCount = 0
                _grid.Columns.Clear()
                _grid = Nothing
            End If
            MyBase.Detach()
        End Sub

        ''' <summary>The data source given to the GridControl.</summary>
        Public ReadOnly Property DataSource As Object
            Get
                Return If(GridControl Is Nothing, Nothing, GridControl.DataSource)
            End Get
        End Property

        Friend Overrides Sub SetDataSource(value As Object)
            _newItem = Nothing
            Dim bl = TryCast(_list, IBindingList)
            If bl IsNot Nothing Then RemoveHandler bl.ListChanged, AddressOf List_Changed
            _list = Nothing
            If TypeOf value Is IListSource Then
                _list = CType(value, IListSource).GetList()
            ElseIf TypeOf value Is IList Then
                _list = CType(value, IList)
            End If
            _props = If(_list Is Nothing, Nothing, ListBindingHelper.GetListItemProperties(_list))
            bl = TryCast(_list, IBindingList)
            If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf List_Changed
            If _list IsNot Nothing AndAlso Columns.Count = 0 AndAlso OptionsBehavior.AutoPopulateColumns Then PopulateColumns()
            RebuildRows(True)
            SyncColumns()
        End Sub

        Private Sub PopulateColumns()
            BeginInit()
            Dim i = 0
            For Each pd As PropertyDescriptor In _props
                If GetType(IList).IsAssignableFrom(pd.PropertyType) Then Continue For
                Columns.Add(New GridColumn With {.FieldName = pd.Name, .Caption = pd.DisplayName, .Name = "col" & pd.Name, .VisibleIndex = i})
                i += 1
            Next
            EndInit()
        End Sub

        Private Sub List_Changed(sender As Object, e As ListChangedEventArgs)
            If _addingNew Then Return
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    _totals.Clear()
                    If _grid IsNot Nothing Then _grid.Invalidate() : GridControl.Footer.Invalidate()
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorChanged, ListChangedType.PropertyDescriptorDeleted
                    _props = ListBindingHelper.GetListItemProperties(_list)
                    SyncColumns()
                Case ListChangedType.ItemAdded
                    If SortKeys().Count = 0 AndAlso _newItem Is Nothing AndAlso e.NewIndex = _list.Count - 1 AndAlso _rows.Count = e.NewIndex Then
                        _rows.Add(e.NewIndex)
                        _display.Add(e.NewIndex)
                        _totals.Clear()
                        If _grid IsNot Nothing AndAlso _grid.Columns.Count > 0 Then _grid.RowCount = _display.Count
                        If _focused = Invalid Then SetFocused(0, True, True)
                        If _grid IsNot Nothing Then GridControl.Footer.Invalidate()
                    Else
                        RebuildRows(False)
                    End If
                Case Else
                    RebuildRows(False)
            End Select
        End Sub

        Public Overrides Sub Refresh()
            SyncColumns()
            RebuildRows(False)
        End Sub

#End Region

#Region "Rows: sorting, grouping and the focused row"

        Private Function SortKeys() As List(Of GridColumnSortInfo)
            Dim keys As New List(Of GridColumnSortInfo)
            For i = 0 To SortInfo.Count - 1
                If SortInfo(i).Column IsNot Nothing AndAlso (i < _groupCount OrElse SortInfo(i).SortOrder <> ColumnSortOrder.None) Then keys.Add(SortInfo(i))
            Next
            Return keys
        End Function

        Public Property GroupCount As Integer
            Get
                Return _groupCount
            End Get
            Set(value As Integer)
                _groupCount = value
                OnSortChanged()
            End Set
        End Property

        Public ReadOnly Property GroupedColumns As List(Of GridColumn)
            Get
                Return SortInfo.Take(_groupCount).Select(Function(s) s.Column).ToList()
            End Get
        End Property

        Friend Overrides Sub OnSortChanged()
            If Not Initializing Then RebuildRows(False) : SortGlyphs()
        End Sub

        Private Function SortValue(listIndex As Integer, column As GridColumn) As Object
            Dim v = GetListValue(listIndex, column)
            ' Only an explicit Date interval groups by the date part here. In DevExpress, a
            ' DateTime column left at the default interval also groups by date, so in this stub
            ' such a column groups by the full date and time instead.
            If column.GroupInterval = ColumnGroupInterval.Date AndAlso TypeOf v Is Date Then Return CDate(v).Date
            Return v
        End Function

        Private Shared Function CompareValues(a As Object, b As Object) As Integer
            Dim na = a Is Nothing OrElse IsDBNull(a), nb = b Is Nothing OrElse IsDBNull(b)
            If na OrElse nb Then Return If(na AndAlso nb, 0, If(na, -1, 1))
            Try
                Return Collections.Comparer.Default.Compare(a, b)
            Catch ex As ArgumentException
                Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
            End Try
        End Function

        ''' <summary>Orders the rows by the group and sort columns and builds the group rows, keeping the focused row.</summary>
        Private Sub RebuildRows(resetFocus As Boolean, Optional focusItem As Object = Nothing, Optional refocus As Boolean = True)
            If Initializing Then Return
            Dim prevItem = If(resetFocus, Nothing, If(focusItem, GetRow(_focused)))
            Dim prevHandle = _focused
            _rows.Clear() : _groups.Clear() : _display.Clear() : _totals.Clear()
            If _list IsNot Nothing Then
                For i = 0 To _list.Count - 1
                    If _newItem Is Nothing OrElse _list(i) IsNot _newItem Then _rows.Add(i)
                Next
                Dim keys = SortKeys()
                If keys.Count > 0 Then
                    Dim vals = keys.Select(Function(k) _rows.Select(Function(r) SortValue(r, k.Column)).ToArray()).ToArray()
                    _rows.Sort(Function(a, b)
                                   For k = 0 To keys.Count - 1
                                       Dim c = CompareValues(vals(k)(a), vals(k)(b))
                                       If c <> 0 Then Return If(keys(k).SortOrder = ColumnSortOrder.Descending, -c, c)
                                   Next
                                   Return a.CompareTo(b)
                               End Function)
                End If
                BuildDisplay(keys)
                If _newItem IsNot Nothing Then _display.Add(NewItem)
            End If
            If _grid IsNot Nothing Then
                _syncing = True
                _grid.RowCount = If(_grid.Columns.Count > 0, _display.Count, 0)
                _syncing = False
                _grid.Invalidate()
                GridControl.Footer.Invalidate()
            End If
            If Not refocus Then Return
            Dim h = Invalid
            If _rows.Count > 0 Then
                h = 0
                If prevItem IsNot Nothing Then
                    h = Math.Min(Math.Max(prevHandle, 0), _rows.Count - 1)
                    For i = 0 To _rows.Count - 1
                        If _list(_rows(i)) Is prevItem Then h = i : Exit For
                    Next
                End If
            End If
            SetFocused(h, True, True, (resetFocus AndAlso (h <> Invalid OrElse prevHandle <> Invalid)) OrElse (prevItem IsNot Nothing AndAlso GetRow(h) IsNot prevItem))
        End Sub

        ''' <summary>
        ''' Every group stays expanded: each data row is listed after its group rows, and there is
        ''' no collapse state. DevExpress starts group rows collapsed unless AutoExpandAllGroups is
        ''' set, and can expand or collapse them one by one.
        ''' </summary>
        Private Sub BuildDisplay(keys As List(Of GridColumnSortInfo))
            Dim levels = Math.Min(_groupCount, keys.Count)
            Dim open(levels - 1) As GroupInfo
            For h = 0 To _rows.Count - 1
                For lv = 0 To levels - 1
                    Dim v = SortValue(_rows(h), keys(lv).Column)
                    If open(lv) Is Nothing OrElse CompareValues(open(lv).Value, v) <> 0 Then
                        open(lv) = New GroupInfo With {.Level = lv, .Column = keys(lv).Column, .Value = v, .FirstRow = h}
                        _groups.Add(open(lv))
                        _display.Add(-_groups.Count)
                        For l2 = lv + 1 To levels - 1 : open(l2) = Nothing : Next
                    End If
                    open(lv).LastRow = h
                Next
                _display.Add(h)
            Next
        End Sub

        Private Function IsDataRow(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < _rows.Count
        End Function

        Private Function GroupAt(rowHandle As Integer) As GroupInfo
            Return If(rowHandle < 0 AndAlso rowHandle >= -_groups.Count, _groups(-rowHandle - 1), Nothing)
        End Function

        ''' <summary>Focuses a row (clamped to the rows); FocusedRowChanged is raised when it changes, or always when forced.</summary>
        Private Sub SetFocused(rowHandle As Integer, raise As Boolean, moveGrid As Boolean, Optional force As Boolean = False)
            If _focused = NewItem AndAlso rowHandle <> NewItem AndAlso _newItem IsNot Nothing Then CommitNewItem(False)
            If rowHandle <> Invalid AndAlso Not IsDataRow(rowHandle) AndAlso GroupAt(rowHandle) Is Nothing AndAlso Not (rowHandle = NewItem AndAlso _newItem IsNot Nothing) Then
                rowHandle = If(_rows.Count = 0, Invalid, Math.Min(Math.Max(rowHandle, 0), _rows.Count - 1))
            End If
            Dim prev = _focused
            _focused = rowHandle
            If moveGrid AndAlso _grid IsNot Nothing Then
                _syncing = True
                Try
                    Dim i = _display.IndexOf(rowHandle)
                    If i < 0 OrElse _grid.Columns.Count = 0 Then
                        _grid.CurrentCell = Nothing
                    ElseIf _grid.CurrentCell Is Nothing OrElse _grid.CurrentCell.RowIndex <> i Then
                        _grid.CurrentCell = _grid(Math.Max(If(_grid.CurrentCell Is Nothing, 0, _grid.CurrentCell.ColumnIndex), 0), i)
                    End If
                Catch ex As InvalidOperationException
                End Try
                _syncing = False
            End If
            If raise AndAlso (prev <> rowHandle OrElse force) Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(rowHandle))
        End Sub

        Friend Overrides Sub RestoreFocus()
            SetFocused(_focused, False, True)
        End Sub

        Public Property FocusedRowHandle As Integer
            Get
                Return _focused
            End Get
            Set(value As Integer)
                SetFocused(value, True, True)
            End Set
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return _display.Count
            End Get
        End Property

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return _rows.Count
            End Get
        End Property

        Public Function GetRowLevel(rowHandle As Integer) As Integer
            Dim g = GroupAt(rowHandle)
            Return If(g Is Nothing, _groupCount, g.Level)
        End Function

        Public Function GetDataRowHandleByGroupRowHandle(groupRowHandle As Integer) As Integer
            Dim g = GroupAt(groupRowHandle)
            Return If(g Is Nothing, groupRowHandle, g.FirstRow)
        End Function

        Public Function GetSelectedRows() As Integer()
            If OptionsSelection.MultiSelect AndAlso _grid IsNot Nothing Then
                ' Group rows are dropped, and the handles are sorted here. DevExpress can include
                ' the negative handles of selected group rows, which is why callers there test for
                ' handles below zero.
                Return _grid.SelectedRows.Cast(Of DataGridViewRow)().Select(Function(r) _display(r.Index)).Where(AddressOf IsDataRow).OrderBy(Function(h) h).ToArray()
            End If
            ' The new-item row, not yet a data row, is not among the selected rows.
            Return If(IsDataRow(_focused), {_focused}, New Integer() {})
        End Function

        Public ReadOnly Property SelectedRowsCount As Integer
            Get
                Return GetSelectedRows().Length
            End Get
        End Property

        ''' <summary>Starts a new row of the data source in the new-item row and focuses it; it joins the rows when focus leaves it.</summary>
        Public Sub AddNewRow()
            UpdateCurrentRow()
            Dim bl = TryCast(_list, IBindingList)
            If bl Is Nothing OrElse Not bl.AllowNew Then Return
            _addingNew = True
            Try
                _newItem = bl.AddNew()
            Finally
                _addingNew = False
            End Try
            _display.Add(NewItem)
            If _grid IsNot Nothing AndAlso _grid.Columns.Count > 0 Then _grid.RowCount = _display.Count
            SetFocused(NewItem, True, True)
        End Sub

        ''' <summary>Ends the edit of the new-item row, which then takes its place among the rows.</summary>
        Public Sub UpdateCurrentRow()
            CommitNewItem(True)
        End Sub

        Private Sub CommitNewItem(refocus As Boolean)
            If _newItem Is Nothing Then Return
            Dim item = _newItem
            _newItem = Nothing
            If TypeOf item Is IEditableObject Then CType(item, IEditableObject).EndEdit()
            RebuildRows(False, item, refocus)
        End Sub

        Public Function GetRowHandle(dataSourceIndex As Integer) As Integer
            If _newItem IsNot Nothing AndAlso dataSourceIndex >= 0 AndAlso dataSourceIndex < _list.Count AndAlso _list(dataSourceIndex) Is _newItem Then Return NewItem
            Dim h = _rows.IndexOf(dataSourceIndex)
            Return If(h >= 0, h, Invalid)
        End Function

        Public Function IsNewItemRow(rowHandle As Integer) As Boolean
            Return rowHandle = NewItem
        End Function

        Public Sub DeleteRow(rowHandle As Integer)
            DeleteItem(GetRow(rowHandle))
        End Sub

        Public Sub DeleteSelectedRows()
            For Each item In GetSelectedRows().Select(AddressOf GetRow).ToList()
                DeleteItem(item)
            Next
        End Sub

        Private Sub DeleteItem(item As Object)
            If item Is Nothing Then Return
            If item Is _newItem Then
                _newItem = Nothing
                CType(item, IEditableObject).CancelEdit()
                RebuildRows(False)
            ElseIf TypeOf item Is DataRowView Then
                CType(item, DataRowView).Delete()
            ElseIf Not _list.IsFixedSize AndAlso Not _list.IsReadOnly Then
                _list.Remove(item)
                If Not TypeOf _list Is IBindingList Then RebuildRows(False)
            End If
        End Sub

        ''' <summary>The first data row at or after startRowHandle whose text in column is text.</summary>
        Public Function LocateByDisplayText(startRowHandle As Integer, column As GridColumn, text As String) As Integer
            For h = Math.Max(startRowHandle, 0) To _rows.Count - 1
                If GetRowCellDisplayText(h, column) = text Then Return h
            Next
            Return Invalid
        End Function

#End Region

#Region "Values"

        Private Function Prop(fieldName As String) As PropertyDescriptor
            Return If(_props Is Nothing OrElse String.IsNullOrEmpty(fieldName), Nothing, _props.Find(fieldName, True))
        End Function

        Private Function GetListValue(listIndex As Integer, column As GridColumn) As Object
            Return ItemValue(_list(listIndex), listIndex, column)
        End Function

        Private Function ItemValue(item As Object, listIndex As Integer, column As GridColumn) As Object
            If column.UnboundType <> UnboundColumnType.Bound Then
                Dim e As New CustomColumnDataEventArgs(column, listIndex, Nothing, True)
                RaiseEvent CustomUnboundColumnData(Me, e)
                Return e.Value
            End If
            Dim pd = Prop(column.FieldName)
            Return If(pd Is Nothing, Nothing, pd.GetValue(item))
        End Function

        Public Function GetRow(rowHandle As Integer) As Object
            If rowHandle = NewItem Then Return _newItem
            Return If(IsDataRow(rowHandle) AndAlso _rows(rowHandle) < _list.Count, _list(_rows(rowHandle)), Nothing)
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim drv = TryCast(GetRow(rowHandle), DataRowView)
            Return If(drv Is Nothing, Nothing, drv.Row)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(_focused)
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(_focused)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            If rowHandle = NewItem AndAlso _newItem IsNot Nothing Then Return ItemValue(_newItem, _list.IndexOf(_newItem), column)
            Return If(IsDataRow(rowHandle), GetListValue(_rows(rowHandle), column), Nothing)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim column = Columns.ColumnByFieldName(fieldName)
            If column IsNot Nothing Then Return GetRowCellValue(rowHandle, column)
            Dim pd = Prop(fieldName)
            Dim item = GetRow(rowHandle)
            Return If(pd Is Nothing OrElse item Is Nothing, Nothing, pd.GetValue(item))
        End Function

        Public Function GetFocusedRowCellValue(fieldName As String) As Object
            Return GetRowCellValue(_focused, fieldName)
        End Function

        Public Function GetFocusedRowCellValue(column As GridColumn) As Object
            Return GetRowCellValue(_focused, column)
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            If column Is Nothing Then Return ""
            Return FormatValue(column, GetRowCellValue(rowHandle, column))
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Return GetRowCellDisplayText(rowHandle, Columns.ColumnByFieldName(fieldName))
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            ' A value for an unbound column is dropped here. DevExpress passes it to
            ' CustomUnboundColumnData with IsSetData set, so that a handler can store it.
            If column.UnboundType = UnboundColumnType.Bound Then SetRowCellValue(rowHandle, column.FieldName, value)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim item = GetRow(rowHandle)
            Dim pd = Prop(fieldName)
            If item Is Nothing OrElse pd Is Nothing Then Return
            Dim t = If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType)
            If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso t IsNot GetType(String)) Then
                value = DBNull.Value
            ElseIf Not t.IsInstanceOfType(value) AndAlso t IsNot GetType(Object) Then
                value = Convert.ChangeType(value, t, Globalization.CultureInfo.CurrentCulture)
            End If
            If TypeOf item Is DataRowView Then
                CType(item, DataRowView).Row(pd.Name) = value
            Else
                pd.SetValue(item, If(IsDBNull(value), Nothing, value))
            End If
            ' No CellValueChanged event is raised here, unlike DevExpress, where SetRowCellValue
            ' raises CellValueChanged for the cell.
            If _grid IsNot Nothing Then _grid.Invalidate()
        End Sub

        ''' <summary>The text a cell shows: a lookup editor's display member, else the column's display format.</summary>
        Private Function FormatValue(column As GridColumn, value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) OrElse TypeOf value Is Image Then Return ""
            Dim lookup = TryCast(column.ColumnEdit, RepositoryItemLookUpEditBase)
            If lookup IsNot Nothing AndAlso lookup.DataSource IsNot Nothing Then Return Convert.ToString(If(lookup.GetDisplayValueByKeyValue(value), value))
            If column.DisplayFormat.FormatType <> FormatType.None AndAlso Not String.IsNullOrEmpty(column.DisplayFormat.FormatString) Then
                Return column.DisplayFormat.GetDisplayText(value)
            End If
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString("g"))
            End If
            Return Convert.ToString(value)
        End Function

        ''' <summary>The kind of cell the column's editor shows: check box, picture, button or text.</summary>
        Private Shared Function CellKind(column As GridColumn, pd As PropertyDescriptor) As Type
            Dim ce = column.ColumnEdit
            If TypeOf ce Is RepositoryItemCheckEdit OrElse (ce Is Nothing AndAlso pd IsNot Nothing AndAlso pd.PropertyType Is GetType(Boolean)) Then Return GetType(DataGridViewCheckBoxColumn)
            If TypeOf ce Is RepositoryItemPictureEdit OrElse TypeOf ce Is RepositoryItemImageEdit Then Return GetType(DataGridViewImageColumn)
            If ce IsNot Nothing AndAlso ce.GetType() Is GetType(RepositoryItemButtonEdit) Then Return GetType(DataGridViewButtonColumn)
            Return GetType(DataGridViewTextBoxColumn)
        End Function

        Private Function IsNumericColumn(column As GridColumn) As Boolean
            Dim pd = Prop(column.FieldName)
            If pd Is Nothing Then Return False
            Select Case Type.GetTypeCode(If(Nullable.GetUnderlyingType(pd.PropertyType), pd.PropertyType))
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.SByte
                    Return True
            End Select
            Return False
        End Function

#End Region

#Region "Summaries"

        ''' <summary>The value of a summary over the data rows from first to last.</summary>
        Private Function Summarize(item As GridSummaryItem, column As GridColumn, first As Integer, last As Integer) As Object
            Dim field = If(String.IsNullOrEmpty(item.FieldName) AndAlso column IsNot Nothing, column.FieldName, item.FieldName)
            Select Case item.SummaryType
                Case SummaryItemType.None
                    Return Nothing
                Case SummaryItemType.Count
                    Return last - first + 1
                Case SummaryItemType.Custom
                    Dim e As New CustomSummaryEventArgs With {.Item = item, .SummaryProcess = CustomSummaryProcess.Start}
                    RaiseEvent CustomSummaryCalculate(Me, e)
                    e.SummaryProcess = CustomSummaryProcess.Calculate
                    For h = first To last
                        e.RowHandle = h
                        e.FieldValue = GetRowCellValue(h, field)
                        RaiseEvent CustomSummaryCalculate(Me, e)
                    Next
                    e.SummaryProcess = CustomSummaryProcess.Finalize
                    RaiseEvent CustomSummaryCalculate(Me, e)
                    Return e.TotalValue
            End Select
            Dim values = Enumerable.Range(first, Math.Max(last - first + 1, 0)).Select(Function(h) GetRowCellValue(h, field)).Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).ToList()
            Select Case item.SummaryType
                Case SummaryItemType.Min
                    Return values.OrderBy(Function(v) v, Comparer(Of Object).Create(AddressOf CompareValues)).FirstOrDefault()
                Case SummaryItemType.Max
                    Return values.OrderBy(Function(v) v, Comparer(Of Object).Create(AddressOf CompareValues)).LastOrDefault()
            End Select
            Dim sum As Double = 0, n = 0
            For Each v In values
                If IsNumeric(v) Then sum += CDbl(v) : n += 1
            Next
            If item.SummaryType = SummaryItemType.Average Then Return If(n = 0, Nothing, CObj(sum / n))
            Return sum
        End Function

        Private Function TotalValue(item As GridSummaryItem, column As GridColumn) As Object
            If Not _totals.ContainsKey(item) Then _totals(item) = Summarize(item, column, 0, _rows.Count - 1)
            Return _totals(item)
        End Function

        ''' <summary>The group summaries of a group row, keyed by their items.</summary>
        Public Function GetGroupSummaryValues(rowHandle As Integer) As Hashtable
            Dim result As New Hashtable
            Dim g = GroupAt(rowHandle)
            If g Is Nothing Then Return result
            For Each item In GroupSummary
                result(item) = Summarize(item, Columns.ColumnByFieldName(item.FieldName), g.FirstRow, g.LastRow)
            Next
            Return result
        End Function

        Private Function FooterText(column As GridColumn) As String
            Return String.Join("  ", column.Summary.Where(Function(s) s.SummaryType <> SummaryItemType.None).Select(Function(s) s.GetDisplayText(TotalValue(s, column), False)))
        End Function

#End Region

#Region "Layout of the DataGridView"

        Friend Overrides Sub OnColumnChanged(column As GridColumn, layout As Boolean)
            _totals.Clear()
            If Initializing OrElse _grid Is Nothing Then Return
            If layout OrElse column Is Nothing Then
                SyncColumns()
            Else
                For Each dc As DataGridViewColumn In _grid.Columns
                    If dc.Tag Is column Then
                        dc.HeaderText = If(column.OptionsColumn.ShowCaption, column.ToString(), "")
                        If dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Then dc.FillWeight = column.Width Else dc.Width = column.Width
                    End If
                Next
            End If
        End Sub

        ''' <summary>Rebuilds the DataGridView's columns from the visible columns, keeping the rows and focused row.</summary>
        Private Sub SyncColumns()
            If Initializing OrElse _grid Is Nothing Then Return
            _syncing = True
            Try
                _grid.RowCount = 0
                _grid.ScrollColumns(0)
                _grid.Columns.Clear()
                If RowHeight > 0 Then _grid.RowTemplate.Height = RowHeight
                For Each c In VisibleColumns()
                    _grid.Columns.Add(CreateGridColumn(c))
                Next
                _grid.RowCount = If(_grid.Columns.Count > 0, _display.Count, 0)
            Finally
                _syncing = False
            End Try
            SortGlyphs()
            SetFocused(_focused, False, True)
            GridControl.Footer.Invalidate()
        End Sub

        Private Function CreateGridColumn(c As GridColumn) As DataGridViewColumn
            Dim dc As DataGridViewColumn
            dc = CType(Activator.CreateInstance(CellKind(c, Prop(c.FieldName))), DataGridViewColumn)
            If TypeOf dc Is DataGridViewImageColumn Then
                CType(dc, DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Zoom
                dc.DefaultCellStyle.NullValue = Nothing
            End If
            dc.Tag = c
            dc.Name = c.Name
            dc.HeaderText = If(c.OptionsColumn.ShowCaption, c.ToString(), "")
            dc.SortMode = DataGridViewColumnSortMode.Programmatic
            dc.ReadOnly = c.OptionsColumn.ReadOnly OrElse Not c.OptionsColumn.AllowEdit OrElse c.UnboundType <> UnboundColumnType.Bound
            dc.MinimumWidth = Math.Max(2, Math.Min(c.MinWidth, c.Width))
            dc.Resizable = If(c.OptionsColumn.AllowSize, DataGridViewTriState.True, DataGridViewTriState.False)
            If OptionsView.ColumnAutoWidth AndAlso Not c.OptionsColumn.FixedWidth Then
                dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                dc.FillWeight = c.Width
            Else
                dc.Width = c.Width
            End If
            Dim cell = c.AppearanceCell
            If cell.Options.UseTextOptions AndAlso cell.TextOptions.HAlignment <> HorzAlignment.Default Then
                dc.DefaultCellStyle.Alignment = Align(cell.TextOptions.HAlignment)
            ElseIf IsNumericColumn(c) Then
                dc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
            If c.AppearanceHeader.Options.UseTextOptions AndAlso c.AppearanceHeader.TextOptions.HAlignment <> HorzAlignment.Default Then
                dc.HeaderCell.Style.Alignment = Align(c.AppearanceHeader.TextOptions.HAlignment)
            End If
            If cell.BackColor <> Color.Empty Then dc.DefaultCellStyle.BackColor = cell.BackColor
            If cell.ForeColor <> Color.Empty Then dc.DefaultCellStyle.ForeColor = cell.ForeColor
            Return dc
        End Function

        Private Shared Function Align(h As HorzAlignment) As DataGridViewContentAlignment
            Select Case h
                Case HorzAlignment.Center : Return DataGridViewContentAlignment.MiddleCenter
                Case HorzAlignment.Far : Return DataGridViewContentAlignment.MiddleRight
            End Select
            Return DataGridViewContentAlignment.MiddleLeft
        End Function

        Private Sub SortGlyphs()
            If _grid Is Nothing Then Return
            For Each dc As DataGridViewColumn In _grid.Columns
                Dim s = SortInfo.FirstOrDefault(Function(x) x.Column Is dc.Tag)
                dc.HeaderCell.SortGlyphDirection = If(s Is Nothing OrElse s.SortOrder = ColumnSortOrder.None, SortOrder.None, If(s.SortOrder = ColumnSortOrder.Descending, SortOrder.Descending, SortOrder.Ascending))
            Next
        End Sub

        ''' <summary>Applies the view's options to the DataGridView (called before it paints, so later changes show).</summary>
        Friend Overrides Sub ApplyOptions()
            If _grid Is Nothing Then Return
            Dim g = _grid
            Dim ro = Not OptionsBehavior.Editable OrElse OptionsBehavior.ReadOnly
            If g.ReadOnly <> ro Then g.ReadOnly = ro
            If g.RowHeadersVisible <> OptionsView.ShowIndicator Then g.RowHeadersVisible = OptionsView.ShowIndicator
            If g.ColumnHeadersVisible <> OptionsView.ShowColumnHeaders Then g.ColumnHeadersVisible = OptionsView.ShowColumnHeaders
            If g.MultiSelect <> OptionsSelection.MultiSelect Then g.MultiSelect = OptionsSelection.MultiSelect
            If g.AllowUserToResizeColumns <> OptionsCustomization.AllowColumnResizing Then g.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing
            Dim vLines = OptionsView.ShowVerticalLines <> DefaultBoolean.False, hLines = OptionsView.ShowHorizontalLines <> DefaultBoolean.False
            Dim cbs = If(vLines AndAlso hLines, DataGridViewCellBorderStyle.Single, If(vLines, DataGridViewCellBorderStyle.SingleVertical, If(hLines, DataGridViewCellBorderStyle.SingleHorizontal, DataGridViewCellBorderStyle.None)))
            If g.CellBorderStyle <> cbs Then g.CellBorderStyle = cbs
            Dim bs = If(BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            If g.BorderStyle <> bs Then g.BorderStyle = bs
            Dim back = If(Appearance.Empty.BackColor <> Color.Empty, Appearance.Empty.BackColor, SystemColors.Window)
            If g.BackgroundColor <> back Then g.BackgroundColor = back
            SetColor(g.DefaultCellStyle, Appearance.Row.BackColor, Appearance.Row.ForeColor, False)
            If OptionsSelection.EnableAppearanceFocusedRow Then SetColor(g.DefaultCellStyle, Appearance.FocusedRow.BackColor, Appearance.FocusedRow.ForeColor, True)
            Dim ctl = GridControl
            If ctl.Footer.Visible <> OptionsView.ShowFooter Then ctl.Footer.Visible = OptionsView.ShowFooter
            Dim fh = If(Appearance.FooterPanel.Options.UseFont, Appearance.FooterPanel.Font, g.Font).Height + 8
            If ctl.Footer.Height <> fh Then ctl.Footer.Height = fh
            If ctl.Caption.Visible <> OptionsView.ShowViewCaption Then ctl.Caption.Visible = OptionsView.ShowViewCaption
            If ctl.Caption.Text <> ViewCaption Then ctl.Caption.Text = ViewCaption
        End Sub

        Private Shared Sub SetColor(style As DataGridViewCellStyle, back As Color, fore As Color, selection As Boolean)
            If selection Then
                If back <> Color.Empty AndAlso style.SelectionBackColor <> back Then style.SelectionBackColor = back
                If fore <> Color.Empty AndAlso style.SelectionForeColor <> fore Then style.SelectionForeColor = fore
            Else
                If back <> Color.Empty AndAlso style.BackColor <> back Then style.BackColor = back
                If fore <> Color.Empty AndAlso style.ForeColor <> fore Then style.ForeColor = fore
            End If
        End Sub

        Friend Overrides Function BestWidth(column As GridColumn) As Integer
            Dim font = If(_grid Is Nothing, Control.DefaultFont, _grid.Font)
            Dim w = TextRenderer.MeasureText(column.ToString(), font).Width + 16
            For h = 0 To Math.Min(_rows.Count, 1000) - 1
                w = Math.Max(w, TextRenderer.MeasureText(GetRowCellDisplayText(h, column), font).Width + 8)
            Next
            Return w
        End Function

        Public Sub BestFitColumns()
            For Each c In VisibleColumns() : c.BestFit() : Next
        End Sub

        Public Overrides Function GetViewInfo() As GridViewInfo
            Return New GridViewInfo(Me)
        End Function

        Friend Function ColumnBounds(column As GridColumn) As Rectangle
            If _grid Is Nothing Then Return Rectangle.Empty
            For Each dc As DataGridViewColumn In _grid.Columns
                If dc.Tag Is column Then Return _grid.GetColumnDisplayRectangle(dc.Index, False)
            Next
            Return Rectangle.Empty
        End Function

#End Region

#Region "DataGridView events"

        Private Function ColumnAt(index As Integer) As GridColumn
            Return CType(_grid.Columns(index).Tag, GridColumn)
        End Function

        Private Sub Grid_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs) Handles _grid.CellValueNeeded
            If e.RowIndex >= _display.Count OrElse GroupAt(_display(e.RowIndex)) IsNot Nothing Then Return
            Dim h = _display(e.RowIndex), c = ColumnAt(e.ColumnIndex), dc = _grid.Columns(e.ColumnIndex)
            If TypeOf dc Is DataGridViewCheckBoxColumn Then
                Dim v = GetRowCellValue(h, c)
                e.Value = v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v)
            ElseIf TypeOf dc Is DataGridViewImageColumn Then
                e.Value = TryCast(GetRowCellValue(h, c), Image)
            ElseIf _editCell = New Point(e.ColumnIndex, e.RowIndex) Then
                e.Value = Convert.ToString(GetRowCellValue(h, c))
            Else
                e.Value = GetRowCellDisplayText(h, c)
                If TypeOf dc Is DataGridViewButtonColumn AndAlso CStr(e.Value) = "" Then e.Value = "..."
            End If
        End Sub

        Private Sub Grid_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs) Handles _grid.CellValuePushed
            If e.RowIndex >= _display.Count OrElse GroupAt(_display(e.RowIndex)) IsNot Nothing Then Return
            Try
                SetRowCellValue(_display(e.RowIndex), ColumnAt(e.ColumnIndex), e.Value)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is ArgumentException
            End Try
        End Sub

        Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles _grid.CellBeginEdit
            _editCell = New Point(e.ColumnIndex, e.RowIndex)
        End Sub

        Private Sub Grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellEndEdit
            _editCell = New Point(-1, -1)
        End Sub

        Private Sub Grid_DirtyStateChanged(sender As Object, e As EventArgs) Handles _grid.CurrentCellDirtyStateChanged
            If TypeOf _grid.CurrentCell Is DataGridViewCheckBoxCell Then _grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub Grid_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles _grid.DataError
            e.ThrowException = False
        End Sub

        Private Sub Grid_DoubleClick(sender As Object, e As EventArgs) Handles _grid.DoubleClick
            RaiseEvent DoubleClick(Me, e)
        End Sub

        ''' <summary>A click on a button cell presses the first button of the column's ButtonEdit.</summary>
        Private Sub Grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles _grid.CellContentClick
            If e.RowIndex < 0 OrElse Not TypeOf _grid.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then Return
            Dim editor = CType(ColumnAt(e.ColumnIndex).ColumnEdit, RepositoryItemButtonEdit)
            Dim button = editor.Buttons.FirstOrDefault(Function(b) b.Visible)
            If button IsNot Nothing Then editor.RaiseButtonClick(Me, New ButtonPressedEventArgs(button))
        End Sub

        Private Sub Grid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles _grid.ColumnHeaderMouseClick
            Dim c = ColumnAt(e.ColumnIndex)
            If e.Button <> MouseButtons.Left OrElse Not OptionsCustomization.AllowSort OrElse c.OptionsColumn.AllowSort = DefaultBoolean.False Then Return
            Dim old = SortInfo.Skip(_groupCount).FirstOrDefault(Function(s) s.Column Is c)
            Dim order = If(old IsNot Nothing AndAlso old.SortOrder = ColumnSortOrder.Ascending, ColumnSortOrder.Descending, ColumnSortOrder.Ascending)
            Dim keep = SortInfo.Take(_groupCount).ToArray()
            If keep.Any(Function(s) s.Column Is c) Then Return
            ' A click always replaces the non-group sort with this one column, toggling between
            ' ascending and descending, and a click on a grouped column does nothing. DevExpress
            ' adds a column to the existing sort on Shift+click and clears a column's sort on
            ' Ctrl+click.
            SortInfo.Clear()
            SortInfo.AddRange(keep.Concat({New GridColumnSortInfo(c, order)}).ToArray())
        End Sub

        Private Sub Grid_CurrentCellChanged(sender As Object, e As EventArgs) Handles _grid.CurrentCellChanged
            If _syncing OrElse _grid.Rebinding OrElse _grid.CurrentCell Is Nothing Then Return
            Dim r = _grid.CurrentCell.RowIndex
            If r >= 0 AndAlso r < _display.Count Then SetFocused(_display(r), True, False)
        End Sub

        ''' <summary>Colours a data cell from the format conditions, RowStyle and CustomDrawCell.</summary>
        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles _grid.CellFormatting
            If e.RowIndex < 0 OrElse e.RowIndex >= _display.Count OrElse GroupAt(_display(e.RowIndex)) IsNot Nothing Then Return
            Dim h = _display(e.RowIndex), c = ColumnAt(e.ColumnIndex)
            For Each fc In FormatConditions
                If fc.Column IsNot Nothing AndAlso (fc.ApplyToRow OrElse fc.Column Is c) AndAlso fc.Matches(GetRowCellValue(h, fc.Column)) Then ApplyAppearance(fc.Appearance, e.CellStyle)
            Next
            If RowStyleEvent IsNot Nothing Then
                Dim a As New AppearanceObject
                ' RowStyle is raised for every cell that is formatted, each time with a new empty
                ' appearance, and its args carry only RowHandle and Appearance. DevExpress raises
                ' it once per row while painting and also reports the row's State.
                RaiseEvent RowStyle(Me, New RowStyleEventArgs(h, a))
                ApplyAppearance(a, e.CellStyle)
            End If
            If CustomDrawCellEvent IsNot Nothing Then
                Dim info As New GridCellInfo(c, GetRowCellValue(h, c), New AppearanceObject With {.Font = e.CellStyle.Font})
                ' Raised from CellFormatting with only the cell info, so the handler can change
                ' nothing but the colours and font, which are copied into the cell style; it
                ' cannot paint the cell itself. DevExpress raises CustomDrawCell while painting
                ' each cell.
                RaiseEvent CustomDrawCell(Me, New RowCellCustomDrawEventArgs(info))
                ApplyAppearance(info.Appearance, e.CellStyle)
            End If
        End Sub

        Private Shared Sub ApplyAppearance(a As AppearanceObject, style As DataGridViewCellStyle)
            If a.BackColor <> Color.Empty Then style.BackColor = a.BackColor
            If a.ForeColor <> Color.Empty Then style.ForeColor = a.ForeColor
            If a.Font IsNot Nothing AndAlso a.Font IsNot Control.DefaultFont AndAlso a.Font IsNot style.Font Then style.Font = a.Font
        End Sub

        ''' <summary>Paints a group row: CustomDrawGroupRow first, else its caption, value and group summaries.</summary>
        Private Sub Grid_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles _grid.RowPrePaint
            If e.RowIndex >= _display.Count OrElse GroupAt(_display(e.RowIndex)) Is Nothing Then Return
            Dim h = _display(e.RowIndex), grp = GroupAt(h)
            e.Handled = True
            Dim bounds = e.RowBounds
            Dim app As New GridPaintAppearance(e.Graphics) With {.Font = _grid.Font, .ForeColor = SystemColors.ControlText,
                .BackColor = If(Appearance.GroupRow.BackColor <> Color.Empty, Appearance.GroupRow.BackColor, SystemColors.ControlLight)}
            Dim info As New GridGroupRowInfo(app) With {.Bounds = bounds, .RowHandle = h, .Level = grp.Level, .Column = grp.Column, .EditValue = grp.Value,
                .ButtonBounds = New Rectangle(bounds.X + If(_grid.RowHeadersVisible, _grid.RowHeadersWidth, 0) + grp.Level * 16, bounds.Y, 12, bounds.Height),
                .GroupText = grp.Column.ToString() & ": " & If(grp.Column.GroupFormat.FormatType <> FormatType.None, grp.Column.GroupFormat.GetDisplayText(grp.Value), FormatValue(grp.Column, grp.Value))}
            Dim args As New RowObjectCustomDrawEventArgs(New DevExpress.Utils.GraphicsCache(e.Graphics), app, bounds, h, info, New GridGroupRowPainter)
            RaiseEvent CustomDrawGroupRow(Me, args)
            If args.Handled Then Return
            app.DrawBackground(args.Cache, bounds)
            Dim values = GetGroupSummaryValues(h)
            Dim sums = String.Join(", ", GroupSummary.Where(Function(s) s.SummaryType <> SummaryItemType.None).Select(Function(s) s.GetDisplayText(values(s), False)))
            If sums <> "" Then info.GroupText &= " (" & sums & ")"
            CType(args.Painter, GridGroupRowPainter).ElementsPainter.GroupRow.DrawObject(info)
        End Sub

        ''' <summary>Paints the footer: each column's summaries under it, through CustomDrawFooterCell.</summary>
        Friend Overrides Sub PaintFooter(g As Graphics)
            Dim footer = GridControl.Footer
            Dim font = If(Appearance.FooterPanel.Options.UseFont, Appearance.FooterPanel.Font, _grid.Font)
            For Each dc As DataGridViewColumn In _grid.Columns
                Dim c = CType(dc.Tag, GridColumn)
                If Not c.Summary.Any(Function(s) s.SummaryType <> SummaryItemType.None) Then Continue For
                Dim r = _grid.GetColumnDisplayRectangle(dc.Index, False)
                If r.Width <= 0 Then Continue For
                Dim first = c.Summary.First(Function(s) s.SummaryType <> SummaryItemType.None)
                Dim info As New FooterCellInfoArgs With {.Column = c, .Value = TotalValue(first, c), .DisplayText = FooterText(c), .Bounds = New Rectangle(r.X, 2, r.Width, footer.Height - 4)}
                Dim a As New AppearanceObject With {.Font = font, .ForeColor = SystemColors.ControlText}
                Dim args As New FooterCellCustomDrawEventArgs(c, info, a)
                RaiseEvent CustomDrawFooterCell(Me, args)
                If args.Handled Then Continue For
                g.DrawRectangle(SystemPens.ControlDark, info.Bounds.X, info.Bounds.Y, info.Bounds.Width - 2, info.Bounds.Height - 1)
                Using b As New SolidBrush(a.ForeColor), sf As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
                    g.DrawString(info.DisplayText, a.Font, b, New RectangleF(info.Bounds.X, info.Bounds.Y, info.Bounds.Width - 4, info.Bounds.Height), sf)
                End Using
            Next
        End Sub

#End Region

        ''' <summary>The visible columns' captions and the rows' texts (group rows as one text), with the footer.</summary>
        Friend Overrides Function GetExportTable() As GridExportTable
            Dim cols = VisibleColumns().Where(Function(c) CellKind(c, Nothing) IsNot GetType(DataGridViewImageColumn)).ToList()
            Dim t As New GridExportTable With {.Headers = cols.Select(Function(c) c.ToString()).ToArray(), .Numeric = cols.Select(AddressOf IsNumericColumn).ToArray()}
            For Each h In _display
                Dim g = GroupAt(h)
                If h = NewItem Then Continue For
                If g IsNot Nothing Then
                    Dim cells(cols.Count - 1) As GridExportCell
                    cells(0) = New GridExportCell(g.Column.ToString() & ": " & FormatValue(g.Column, g.Value), Nothing)
                    For i = 1 To cells.Length - 1 : cells(i) = New GridExportCell("", Nothing) : Next
                    t.Rows.Add(cells)
                Else
                    t.Rows.Add(cols.Select(Function(c) New GridExportCell(GetRowCellDisplayText(h, c), GetRowCellValue(h, c))).ToArray())
                End If
            Next
            If OptionsView.ShowFooter AndAlso cols.Any(Function(c) FooterText(c) <> "") Then t.Footer = cols.Select(AddressOf FooterText).ToArray()
            Return t
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridRowInfo
        Public Property Bounds As Rectangle
        Public Property RowHandle As Integer
        Public Property Level As Integer
    End Class

    Public Class GridGroupRowInfo
        Inherits GridRowInfo
        Friend ReadOnly Appearance As GridPaintAppearance
        Friend Sub New(appearance As GridPaintAppearance)
            Me.Appearance = appearance
        End Sub
        Public Property GroupText As String = ""
        Public Property ButtonBounds As Rectangle
        Public Property Column As GridColumn
        Public Property EditValue As Object
    End Class

    Public Class GridCellInfo
        Public Sub New(column As GridColumn, cellValue As Object, appearance As AppearanceObject)
            Me.Column = column
            Me.CellValue = cellValue
            Me.Appearance = appearance
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    Public Class GridColumnsInfo
        Private ReadOnly _view As GridView
        Friend Sub New(view As GridView)
            _view = view
        End Sub
        ''' <summary>The header of a shown column, or Nothing when it is not on screen.</summary>
        Default Public ReadOnly Property Item(column As GridColumn) As GridColumnInfoArgs
            Get
                Dim r = _view.ColumnBounds(column)
                Return If(r.Width <= 0, Nothing, New GridColumnInfoArgs With {.Column = column, .Bounds = r})
            End Get
        End Property
    End Class

    Public Class GridViewInfo
        Friend Sub New(view As GridView)
            ColumnsInfo = New GridColumnsInfo(view)
        End Sub
        Public ReadOnly Property ColumnsInfo As GridColumnsInfo
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Drawing

    Public Class GridColumnInfoArgs
        Public Property Column As GridColumn
        Public Property Bounds As Rectangle
    End Class

    Public Class FooterCellInfoArgs
        Public Property Column As GridColumn
        Public Property Value As Object
        Public Property DisplayText As String = ""
        Public Property Bounds As Rectangle
    End Class

    ''' <summary>The appearance handed to custom-draw handlers; it draws on the row being painted.</summary>
    Public Class GridPaintAppearance
        Inherits AppearanceObject
        Friend ReadOnly Graphics As Graphics
        Friend Sub New(graphics As Graphics)
            Me.Graphics = graphics
        End Sub

        ''' <summary>
        ''' The cache argument is ignored: the fill goes onto the Graphics of the row being painted,
        ''' and a dark line is added along the bottom edge. DevExpress's
        ''' AppearanceObject.DrawBackground paints through the given cache and draws no such line.
        ''' </summary>
        Public Sub DrawBackground(cache As DevExpress.Utils.GraphicsCache, bounds As Rectangle)
            Using b As New SolidBrush(BackColor)
                Graphics.FillRectangle(b, bounds)
            End Using
            Graphics.DrawLine(SystemPens.ControlDark, bounds.Left, bounds.Bottom - 1, bounds.Right, bounds.Bottom - 1)
        End Sub

        ''' <summary>
        ''' The cache argument is ignored here too, and the text is left-aligned and vertically
        ''' centred whatever the TextOptions say. DevExpress's DrawString follows the appearance's
        ''' TextOptions.
        ''' </summary>
        Public Sub DrawString(cache As DevExpress.Utils.GraphicsCache, text As String, bounds As Rectangle)
            Using b As New SolidBrush(ForeColor), sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}
                Graphics.DrawString(text, Font, b, bounds, sf)
            End Using
        End Sub
    End Class

    Public Class GridGroupRowObjectPainter
        ''' <summary>Draws the group text after the expand button of the row.</summary>
        Public Sub DrawObject(info As Object)
            Dim g = CType(info, GridGroupRowInfo)
            ' Only the bold group text is drawn, after the space reserved for the button, and the
            ' button itself is left blank. DevExpress's group row painter also draws the expand
            ' button.
            Dim r = New Rectangle(g.ButtonBounds.Right + 4, g.Bounds.Y, Math.Max(g.Bounds.Right - g.ButtonBounds.Right - 4, 0), g.Bounds.Height)
            Dim f As New Font(g.Appearance.Font, FontStyle.Bold)
            Using b As New SolidBrush(g.Appearance.ForeColor), sf As New StringFormat With {.LineAlignment = StringAlignment.Center, .FormatFlags = StringFormatFlags.NoWrap}
                g.Appearance.Graphics.DrawString(g.GroupText, f, b, r, sf)
            End Using
        End Sub
    End Class

    Public Class GridElementsPainter
        Public ReadOnly Property GroupRow As New GridGroupRowObjectPainter
    End Class

    Public Class GridGroupRowPainter
        Public ReadOnly Property ElementsPainter As New GridElementsPainter
    End Class

End Namespace
