' Stand-in for DevExpress.XtraWizard: a control showing one page at a time with Back, Next, Finish and Cancel
' buttons; moving raises SelectedPageChanging (which may cancel) then SelectedPageChanged. Called members only.
Imports System.ComponentModel

Namespace DevExpress.XtraWizard

    Public Enum WizardStyle
        Wizard97 = 0
        WizardAero = 1
    End Enum

    Public Enum Direction
        Forward = 0
        Backward = 1
    End Enum

    Public Class WizardPageChangedEventArgs
        Inherits EventArgs
        Public Sub New(page As BaseWizardPage, direction As Direction)
            Me.Page = page : Me.Direction = direction
        End Sub
        Public ReadOnly Property Page As BaseWizardPage
        Public ReadOnly Property Direction As Direction
    End Class

    Public Class WizardPageChangingEventArgs
        Inherits WizardPageChangedEventArgs
        Public Sub New(page As BaseWizardPage, direction As Direction)
            MyBase.New(page, direction)
        End Sub
        Public Property Cancel As Boolean
    End Class

    Public Delegate Sub WizardPageChangedEventHandler(sender As Object, e As WizardPageChangedEventArgs)
    Public Delegate Sub WizardPageChangingEventHandler(sender As Object, e As WizardPageChangingEventArgs)

    <ToolboxItem(False)>
    Public Class BaseWizardPage
        Inherits Panel
    End Class

    Public Class WizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WelcomeWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class CompletionWizardPage
        Inherits BaseWizardPage
    End Class

    Public Class WizardAppearanceCollection
        ''' <summary>
        ''' The stub's title label never reads this appearance, whereas DevExpress paints the Aero
        ''' title with it.
        ''' </summary>
        Public ReadOnly Property AeroWizardTitle As New DevExpress.Utils.AppearanceObject
    End Class

    Public Class WizardPageCollection
        Inherits List(Of BaseWizardPage)
    End Class

    Public Class WizardControl
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _title As New Label With {.Dock = DockStyle.Top, .Height = 40, .Font = New Font(Control.DefaultFont.FontFamily, 11, FontStyle.Bold), .Padding = New Padding(8, 0, 0, 0), .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
        Private ReadOnly _cancel As New Button With {.Text = "Cancel"}
        Private ReadOnly _finish As New Button With {.Text = "Finish"}
        Private ReadOnly _next As New Button With {.Text = "Next >"}
        Private ReadOnly _back As New Button With {.Text = "< Back"}
        Private _selected As BaseWizardPage

        Public Event SelectedPageChanging As WizardPageChangingEventHandler
        Public Event SelectedPageChanged As WizardPageChangedEventHandler

        Public Sub New()
            _buttons.Controls.AddRange(New Control() {_cancel, _finish, _next, _back})
            Controls.Add(_title)
            Controls.Add(_buttons)
            AddHandler _next.Click, Sub() MoveTo(1)
            AddHandler _back.Click, Sub() MoveTo(-1)
            AddHandler _finish.Click, Sub() Finish(True)
            AddHandler _cancel.Click, Sub() Finish(False)
        End Sub

        Public ReadOnly Property Pages As New WizardPageCollection
        Public ReadOnly Property Appearance As New WizardAppearanceCollection
        ''' <summary>
        ''' Only stored: the layout is the same for either style here, whereas DevExpress draws
        ''' Wizard97 and Aero pages differently.
        ''' </summary>
        Public Property WizardStyle As WizardStyle

        Public Property SelectedPage As BaseWizardPage
            Get
                If _selected Is Nothing AndAlso Pages.Count > 0 Then ShowPage(Pages(0))
                Return _selected
            End Get
            Set(value As BaseWizardPage)
                ShowPage(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _selected Is Nothing AndAlso Pages.Count > 0 Then ShowPage(Pages(0))
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If _selected Is Nothing AndAlso Pages.Count > 0 Then ShowPage(Pages(0))
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is BaseWizardPage Then
                e.Control.Dock = DockStyle.Fill
                e.Control.Visible = e.Control Is _selected
                e.Control.BringToFront()
            End If
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            UpdateChrome()
        End Sub

        Private Sub MoveTo(stepBy As Integer)
            Dim idx As Integer = Pages.IndexOf(SelectedPage) + stepBy
            If idx < 0 OrElse idx >= Pages.Count Then Return
            Dim target As BaseWizardPage = Pages(idx)
            Dim dir As Direction = If(stepBy > 0, Direction.Forward, Direction.Backward)
            Dim ea As New WizardPageChangingEventArgs(target, dir)
            RaiseEvent SelectedPageChanging(Me, ea)
            If ea.Cancel Then Return
            ShowPage(target)
            RaiseEvent SelectedPageChanged(Me, New WizardPageChangedEventArgs(target, dir))
        End Sub

        Private Sub ShowPage(page As BaseWizardPage)
            _selected = page
            For Each p In Pages
                If p IsNot Nothing Then p.Visible = p Is page
            Next
            UpdateChrome()
        End Sub

        Private Sub UpdateChrome()
            If _selected Is Nothing Then Return
            Dim idx As Integer = Pages.IndexOf(_selected)
            Dim last As Boolean = idx = Pages.Count - 1
            _title.Text = If(Text <> "", Text & " - ", "") & _selected.Text
            _back.Enabled = idx > 0
            _next.Visible = Not last
            _finish.Visible = last
        End Sub

        ' Finish closes the owning dialog with OK, Cancel with Cancel.
        Private Sub Finish(ok As Boolean)
            Dim f As Form = FindForm()
            If f Is Nothing Then Return
            If f.Modal Then f.DialogResult = If(ok, DialogResult.OK, DialogResult.Cancel) Else f.Close()
        End Sub
    End Class

End Namespace
