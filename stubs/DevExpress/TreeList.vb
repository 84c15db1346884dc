' Stand-in for DevExpress.XtraTreeList (no registry serves DevExpress): TreeList on a TreeView, its nodes built from
' a data source through KeyFieldName/ParentFieldName, check boxes with recursive checking and the check events.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace DevExpress.XtraTreeList

    Public Class TreeListOptionsBehavior
        Public Property AllowCopyToClipboard As Boolean = True
        Public Property AllowRecursiveNodeChecking As Boolean
        Public Property AutoChangeParent As Boolean = True
        Public Property AutoNodeHeight As Boolean = True
        Public Property AutoPopulateColumns As Boolean = True
        Public Property AutoSelectAllInEditor As Boolean = True
        Public Property CloseEditorOnLostFocus As Boolean = True
        Public Property CopyToClipboardWithColumnHeaders As Boolean = True
        Public Property CopyToClipboardWithNodeHierarchy As Boolean = True
        Public Property Editable As Boolean = True
        Public Property ExpandNodeOnDrag As Boolean = True
        Public Property ImmediateEditor As Boolean = True
        Public Property KeepSelectedOnClick As Boolean = True
        Public Property MoveOnEdit As Boolean = True
        Public Property ResizeNodes As Boolean = True
        Public Property ShowToolTips As Boolean = True
        Public Property SmartMouseHover As Boolean = True
    End Class

    Public Class TreeListOptionsView
        Public Property ExpandButtonCentered As Boolean = True
        Public Property ShowCheckBoxes As Boolean
        Public Property ShowFocusedFrame As Boolean = True
        Public Property ShowIndentAsRowStyle As Boolean
        Public Property ShowIndicator As Boolean = True
        Public Property ShowRoot As Boolean = True
        Public Property ShowVertLines As Boolean = True
    End Class

    ''' <summary>
    ''' Unlike DevExpress, whose NodeEventArgs and CheckNodeEventArgs carry the Node (and
    ''' CheckNodeEventArgs also the old and new check states), these carry none, so a
    ''' BeforeCheckNode or AfterCheckNode handler cannot tell which node changed.
    ''' </summary>
    Public Class NodeEventArgs
        Inherits EventArgs
    End Class

    Public Class CheckNodeEventArgs
        Inherits NodeEventArgs
        Public Property CanCheck As Boolean = True
    End Class

    ''' <summary>A tree of the data source rows: a row whose parent field matches another row's key is its child.</summary>
    Public Class TreeList
        Inherits TreeView
        Implements ISupportInitialize

        Private _dataSource As Object
        Private ReadOnly _byKey As New Dictionary(Of String, TreeListNode)

        Public Sub New()
            Columns = New TreeListColumnCollection(Me)
            Nodes = New TreeListNodes(MyBase.Nodes)
            HideSelection = False
        End Sub

        Public ReadOnly Property Columns As TreeListColumnCollection
        Public Shadows ReadOnly Property Nodes As TreeListNodes
        Public ReadOnly Property OptionsBehavior As New TreeListOptionsBehavior
        Public ReadOnly Property OptionsView As New TreeListOptionsView
        Public Property KeyFieldName As String = "ID"
        Public Property ParentFieldName As String = "ParentID"

        Public Event BeforeCheckNode(sender As Object, e As CheckNodeEventArgs)
        Public Event AfterCheckNode(sender As Object, e As NodeEventArgs)

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                BuildNodes()
            End Set
        End Property

        ''' <summary>
        ''' No columns are made here, even with AutoPopulateColumns set, unlike DevExpress, which
        ''' adds a column per data field when the tree has none; node text comes only from columns
        ''' added in code.
        ''' </summary>
        Private Sub BuildNodes()
            BeginUpdate()
            MyBase.Nodes.Clear()
            _byKey.Clear()
            Dim list = If(_dataSource Is Nothing, Nothing, ListBindingHelper.GetList(_dataSource))
            If TypeOf list Is IList Then
                Dim props = ListBindingHelper.GetListItemProperties(list)
                Dim keyProp = props.Find(KeyFieldName, True), parentProp = props.Find(ParentFieldName, True)
                Dim made As New List(Of TreeListNode)
                Dim id = 0
                For Each item In CType(list, IList)
                    Dim node As New TreeListNode(Me, item, id)
                    id += 1
                    made.Add(node)
                    Dim key = If(keyProp Is Nothing, Nothing, Convert.ToString(keyProp.GetValue(item)))
                    If key IsNot Nothing AndAlso Not _byKey.ContainsKey(key) Then _byKey(key) = node
                Next
                For Each node In made
                    Dim parentKey = If(parentProp Is Nothing, Nothing, Convert.ToString(parentProp.GetValue(node.Row)))
                    Dim parent As TreeListNode = Nothing
                    If parentKey IsNot Nothing AndAlso _byKey.TryGetValue(parentKey, parent) AndAlso parent IsNot node Then
                        parent.TreeNodes.Add(node)
                    Else
                        MyBase.Nodes.Add(node)
                    End If
                Next
            End If
            EndUpdate()
        End Sub

        Public Function FindNodeByKeyID(keyID As Object) As TreeListNode
            Dim node As TreeListNode = Nothing
            If keyID IsNot Nothing AndAlso _byKey.TryGetValue(Convert.ToString(keyID), node) AndAlso node.TreeView Is Me Then Return node
            Return Nothing
        End Function

        ''' <summary>Takes the node (and its children) out of the tree, wherever it stands.</summary>
        Public Sub DeleteNode(node As TreeListNode)
            If node IsNot Nothing Then node.Remove()
        End Sub

        ''' <summary>The text of a node: its values in the visible columns.</summary>
        Friend Function NodeText(node As TreeListNode) As String
            Dim cols = Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex).ToList()
            Return String.Join("  ", cols.Select(Function(c) c.DisplayFormat.GetDisplayText(node.GetValue(c))))
        End Function

        Friend Sub RefreshTexts()
            For Each n In Nodes.AllNodes()
                n.Text = NodeText(n)
            Next
        End Sub

        Protected Overrides Sub OnBeforeCheck(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeCheck(e)
            Dim node = TryCast(e.Node, TreeListNode)
            If node Is Nothing Then Return
            Dim args As New CheckNodeEventArgs()
            RaiseEvent BeforeCheckNode(Me, args)
            If Not args.CanCheck Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            Dim node = TryCast(e.Node, TreeListNode)
            If node Is Nothing Then Return
            ' Only the children follow the node here; DevExpress also updates the parent, checking
            ' it or leaving it indeterminate when its children differ, which this stub never does.
            If OptionsBehavior.AllowRecursiveNodeChecking Then
                For Each child In node.Nodes
                    If child.Checked <> node.Checked Then child.Checked = node.Checked
                Next
            End If
            RaiseEvent AfterCheckNode(Me, New NodeEventArgs())
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ' The view options reach the TreeView only at EndInit, so setting ShowCheckBoxes or
            ' ShowRoot later has no effect here, unlike DevExpress, where they apply at once.
            CheckBoxes = OptionsView.ShowCheckBoxes
            ShowRootLines = OptionsView.ShowRoot
            RefreshTexts()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Columns

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class TreeListColumn
        Inherits Component
        Public Property Name As String = ""
        Public Property Caption As String = ""
        Public Property FieldName As String = ""
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public ReadOnly Property DisplayFormat As New FormatInfo
    End Class

    Public Class TreeListColumnCollection
        Inherits Collection(Of TreeListColumn)

        Private ReadOnly _tree As TreeList

        Friend Sub New(tree As TreeList)
            _tree = tree
        End Sub

        Public Overloads Function Add() As TreeListColumn
            Dim c As New TreeListColumn
            Add(c)
            Return c
        End Function

        Public Sub AddRange(columns As TreeListColumn())
            For Each x In columns : Add(x) : Next
        End Sub

        ''' <summary>The column bound to the field.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As TreeListColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraTreeList.Nodes

    ''' <summary>A tree node holding one data source row.</summary>
    Public Class TreeListNode
        Inherits TreeNode

        Private ReadOnly _tree As TreeList

        Friend Sub New(tree As TreeList, row As Object, id As Integer)
            _tree = tree
            Me.Row = row
            Me.Id = id
            Nodes = New TreeListNodes(MyBase.Nodes)
            Text = tree.NodeText(Me)
        End Sub

        Friend ReadOnly Row As Object
        Public ReadOnly Property Id As Integer
        Public Shadows ReadOnly Property Nodes As TreeListNodes

        Friend ReadOnly Property TreeNodes As TreeNodeCollection
            Get
                Return MyBase.Nodes
            End Get
        End Property

        Public ReadOnly Property HasChildren As Boolean
            Get
                Return MyBase.Nodes.Count > 0
            End Get
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        Public Function GetValue(column As Object) As Object
            ' A number is not taken as a column index here but looked up as a field name, so it
            ' gives Nothing, unlike DevExpress, where GetValue also accepts the column's index.
            Dim field = If(TypeOf column Is TreeListColumn, CType(column, TreeListColumn).FieldName, Convert.ToString(column))
            Dim pd = TypeDescriptor.GetProperties(Row).Find(field, True)
            Return If(pd Is Nothing, Nothing, pd.GetValue(Row))
        End Function

        Default Public ReadOnly Property Item(column As Object) As Object
            Get
                Return GetValue(column)
            End Get
        End Property

        ''' <summary>Checks the node and every node under it.</summary>
        Public Sub CheckAll()
            Checked = True
            For Each child In Nodes : child.CheckAll() : Next
        End Sub
    End Class

    Public Class TreeListNodes
        Implements IEnumerable(Of TreeListNode)

        Private ReadOnly _nodes As TreeNodeCollection

        Friend Sub New(nodes As TreeNodeCollection)
            _nodes = nodes
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _nodes.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As TreeListNode
            Get
                Return CType(_nodes(index), TreeListNode)
            End Get
        End Property

        Friend Iterator Function AllNodes() As IEnumerable(Of TreeListNode)
            For Each n In Me
                Yield n
                For Each c In n.Nodes.AllNodes() : Yield c : Next
            Next
        End Function

        Public Function GetEnumerator() As IEnumerator(Of TreeListNode) Implements IEnumerable(Of TreeListNode).GetEnumerator
            Return _nodes.Cast(Of TreeListNode)().ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

End Namespace
