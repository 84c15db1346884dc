' Stand-in for DevExpress.XtraGrid.Columns (no registry serves DevExpress): grid columns, their options, summaries
' and sort entries. A column tells its view when a change needs the grid laid out again.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns

    Public Enum FilterPopupMode
        [Default] = 0
        List = 1
        CheckedList = 2
        [Date] = 3
        DateSmart = 4
    End Enum

    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowGroup As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowIncrementalSearch As Boolean = True
        Public Property AllowMerge As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowMove As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property AllowSize As Boolean = True
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property FixedWidth As Boolean
        Public Property [ReadOnly] As Boolean
        Public Property ShowCaption As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property ShowInExpressionEditor As Boolean = True
        Public Property TabStop As Boolean = True
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowAutoFilter As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property FilterPopupMode As FilterPopupMode
    End Class

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class GridColumn
        Inherits Component

        Private _caption As String = ""
        Private _fieldName As String = ""
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75
        Private _columnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
        Friend OwnerView As ColumnView

        Public Property Name As String = ""
        Public Property UnboundType As UnboundColumnType = UnboundColumnType.Bound
        Public Property MinWidth As Integer = 20
        Public Property MaxWidth As Integer
        Public Property FilterMode As ColumnFilterMode
        Public Property GroupInterval As ColumnGroupInterval
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property GroupFormat As New FormatInfo
        Public ReadOnly Property AppearanceCell As New AppearanceObjectEx
        Public ReadOnly Property AppearanceHeader As New AppearanceObjectEx
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public ReadOnly Property Summary As New GridSummaryItemCollection

        <Browsable(False)>
        Public ReadOnly Property View As ColumnView
            Get
                Return OwnerView
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                Changed(False)
            End Set
        End Property

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed(True)
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                ' Only a floor of one pixel applies here, whereas DevExpress also keeps Width
                ' between MinWidth and a nonzero MaxWidth.
                _width = Math.Max(value, 1)
                Changed(False)
            End Set
        End Property

        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As DevExpress.XtraEditors.Repository.RepositoryItem)
                _columnEdit = value
                Changed(True)
            End Set
        End Property

        ''' <summary>A column shows when its VisibleIndex is 0 or more; setting it at run time moves the others along.</summary>
        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                If value < 0 Then value = -1
                If OwnerView IsNot Nothing AndAlso Not OwnerView.Initializing Then
                    Dim order = OwnerView.VisibleColumns()
                    order.Remove(Me)
                    If value >= 0 Then order.Insert(Math.Min(value, order.Count), Me)
                    _visibleIndex = -1
                    For i = 0 To order.Count - 1 : order(i)._visibleIndex = i : Next
                Else
                    _visibleIndex = value
                End If
                Changed(True)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visibleIndex >= 0
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                VisibleIndex = If(value, If(OwnerView Is Nothing, 0, OwnerView.VisibleColumns().Count), -1)
            End Set
        End Property

        ''' <summary>The first summary of the column, added on first use.</summary>
        Public ReadOnly Property SummaryItem As GridSummaryItem
            Get
                If Summary.Count = 0 Then Summary.Add(New GridColumnSummaryItem(SummaryItemType.None, FieldName, ""))
                Return Summary(0)
            End Get
        End Property

        ''' <summary>Sizes the column to its caption and the widest text it shows.</summary>
        Public Sub BestFit()
            If OwnerView IsNot Nothing Then Width = OwnerView.BestWidth(Me)
        End Sub

        Private Sub Changed(layout As Boolean)
            If OwnerView IsNot Nothing Then OwnerView.OnColumnChanged(Me, layout)
        End Sub

        Public Overrides Function ToString() As String
            Return If(_caption <> "", _caption, _fieldName)
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly _view As ColumnView

        Friend Sub New(view As ColumnView)
            _view = view
        End Sub

        Public Sub AddRange(columns As GridColumn())
            For Each c In columns : Add(c) : Next
        End Sub

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
        End Function

        Public Function ColumnByName(name As String) As GridColumn
            Return Me.FirstOrDefault(Function(c) c.Name = name)
        End Function

        ''' <summary>The column bound to the field (or, failing that, named so).</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return If(ColumnByFieldName(fieldName), ColumnByName(fieldName))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.OwnerView = _view
            _view.OnColumnChanged(item, True)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item.OwnerView = Nothing
            _view.OnColumnChanged(item, True)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me : c.OwnerView = Nothing : Next
            MyBase.ClearItems()
            _view.OnColumnChanged(Nothing, True)
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As ColumnSortOrder
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits Collection(Of GridColumnSortInfo)

        Private ReadOnly _view As ColumnView

        Friend Sub New(view As ColumnView)
            _view = view
        End Sub

        Public Sub AddRange(infos As GridColumnSortInfo())
            For Each x In infos : Items.Add(x) : Next
            _view.OnSortChanged()
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumnSortInfo)
            MyBase.InsertItem(index, item)
            _view.OnSortChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            _view.OnSortChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _view.OnSortChanged()
        End Sub
    End Class

End Namespace
