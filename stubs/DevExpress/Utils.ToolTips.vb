' Stand-in for DevExpress.Utils tool tips (no registry serves DevExpress): SuperToolTip items and a ToolTipController
' on a Windows Forms ToolTip. Called members only.
Imports System.ComponentModel

Namespace DevExpress.Utils

    Public MustInherit Class BaseToolTipItem
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property LeftIndent As Integer
        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class ToolTipItemCollection
        Inherits Collections.ObjectModel.Collection(Of BaseToolTipItem)
    End Class

    <Serializable>
    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection

        ''' <summary>The title items' text, then the other items' text, one per line.</summary>
        Public Overrides Function ToString() As String
            Return String.Join(vbCrLf, Items.OfType(Of ToolTipItem).Select(Function(i) i.Text))
        End Function
    End Class

    Public Class ToolTipController
        Inherits Component

        Private ReadOnly _tip As New ToolTip
        Private ReadOnly _tips As New Dictionary(Of Control, SuperToolTip)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' These four are only stored, since the Windows Forms tip ignores them, whereas DevExpress
        ''' uses them to pick the tip kind, round its corners and close it on click.
        ''' </summary>
        Public Property ToolTipType As ToolTipType
        Public Property Rounded As Boolean
        Public Property RoundRadius As Integer
        Public Property CloseOnClick As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoPopDelay As Integer
            Get
                Return _tip.AutoPopDelay
            End Get
            Set(value As Integer)
                _tip.AutoPopDelay = value
            End Set
        End Property

        Public Function GetSuperTip(ctl As Control) As SuperToolTip
            Dim st As SuperToolTip = Nothing
            If ctl IsNot Nothing Then _tips.TryGetValue(ctl, st)
            Return st
        End Function

        Public Sub SetSuperTip(ctl As Control, tip As SuperToolTip)
            If ctl Is Nothing Then Return
            If Not _tips.ContainsKey(ctl) Then AddHandler ctl.MouseEnter, AddressOf OnControlEnter
            _tips(ctl) = tip
            _tip.SetToolTip(ctl, If(tip Is Nothing, Nothing, tip.ToString()))
        End Sub

        ' The items' text may change after SetSuperTip: refresh it each time the pointer comes in.
        Private Sub OnControlEnter(sender As Object, e As EventArgs)
            Dim ctl = DirectCast(sender, Control)
            Dim st = GetSuperTip(ctl)
            _tip.SetToolTip(ctl, If(st Is Nothing, Nothing, st.ToString()))
        End Sub

        Public Sub ShowHint(text As String, title As String)
            Dim f = Form.ActiveForm
            If f Is Nothing Then Return
            _tip.ToolTipTitle = title
            _tip.Show(text, f, f.PointToClient(Cursor.Position + New Size(12, 12)), If(_tip.AutoPopDelay > 0, _tip.AutoPopDelay, 5000))
        End Sub

        Public Sub ShowHint(text As String, screenLocation As Point)
            Dim f = Form.ActiveForm
            If f Is Nothing Then Return
            _tip.ToolTipTitle = ""
            _tip.Show(text, f, f.PointToClient(screenLocation + New Size(12, 12)), If(_tip.AutoPopDelay > 0, _tip.AutoPopDelay, 5000))
        End Sub

        Public Sub HideHint()
            Dim f = Form.ActiveForm
            If f IsNot Nothing Then _tip.Hide(f)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
