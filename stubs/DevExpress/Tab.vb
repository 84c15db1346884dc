' Stand-in for DevExpress.XtraTab: XtraTabControl on a TabControl; a page can be hidden (PageVisible) or made
' unselectable (PageEnabled); SelectedPageChanged tells the previous and the new page. Called members only.
Imports System.ComponentModel

Namespace DevExpress.XtraTab

    ''' <summary>
    ''' Carries no data in this stub, whereas DevExpress's TabPageChangedEventArgs gives the
    ''' previous and the new page; a handler here must read SelectedTabPage instead.
    ''' </summary>
    Public Class TabPageChangedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub TabPageChangedEventHandler(sender As Object, e As TabPageChangedEventArgs)

    <ToolboxItem(False)>
    Public Class XtraTabPage
        Inherits TabPage

        Private _pageVisible As Boolean = True
        Private _pageEnabled As Boolean = True
        Friend Owner As XtraTabControl

        Public Property PageVisible As Boolean
            Get
                Return _pageVisible
            End Get
            Set(value As Boolean)
                _pageVisible = value
                If Owner IsNot Nothing Then Owner.ShowPage(Me)
            End Set
        End Property

        Public Property PageEnabled As Boolean
            Get
                Return _pageEnabled
            End Get
            Set(value As Boolean)
                _pageEnabled = value
                Enabled = value
            End Set
        End Property
    End Class

    Public Class XtraTabControl
        Inherits TabControl
        Implements ISupportInitialize

        ' Every page in its order, shown or hidden.
        Private ReadOnly _all As New List(Of XtraTabPage)
        Private _movingPage As Boolean
        Private _prev As XtraTabPage

        Public Event SelectedPageChanged As TabPageChangedEventHandler

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(value As XtraTabPage)
                If value IsNot Nothing AndAlso TabPages.Contains(value) Then SelectedTab = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p Is Nothing OrElse _movingPage Then Return
            If Not _all.Contains(p) Then _all.Add(p)
            p.Owner = Me
            ' Sized at once (Mono waits for the next layout), so the anchors of the controls added next hold.
            p.Bounds = DisplayRectangle
            If _prev Is Nothing Then _prev = SelectedTabPage
            If Not p.PageVisible Then ShowPage(p)
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim p = TryCast(e.Control, XtraTabPage)
            If p Is Nothing OrElse _movingPage Then Return
            _all.Remove(p)
            p.Owner = Nothing
        End Sub

        ' Takes a page out of the tabs or puts it back in its place, as PageVisible says.
        Friend Sub ShowPage(p As XtraTabPage)
            Dim shown As Boolean = TabPages.Contains(p)
            If shown = p.PageVisible Then Return
            _movingPage = True
            Try
                If p.PageVisible Then
                    Dim idx As Integer = _all.Take(_all.IndexOf(p)).Count(Function(q) TabPages.Contains(q))
                    TabPages.Insert(idx, p)
                Else
                    TabPages.Remove(p)
                End If
            Finally
                _movingPage = False
            End Try
        End Sub

        Protected Overrides Sub OnSelecting(e As TabControlCancelEventArgs)
            Dim p = TryCast(e.TabPage, XtraTabPage)
            If p IsNot Nothing AndAlso Not p.PageEnabled Then e.Cancel = True
            MyBase.OnSelecting(e)
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim cur As XtraTabPage = SelectedTabPage
            If cur Is _prev Then Return
            _prev = cur
            RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs())
        End Sub
    End Class

End Namespace
