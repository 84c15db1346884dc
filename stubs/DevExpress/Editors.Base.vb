' Stand-in for DevExpress.XtraEditors base classes (no registry serves DevExpress): XtraForm, XtraUserControl,
' BaseEdit, StyleController and the RepositoryItem base. Called members only, on Windows Forms controls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        Public ReadOnly Property Appearance As New AppearanceObject
        Public Property AllowMdiBar As Boolean
        Public Property BackgroundImageLayoutStore As ImageLayout
        Public Property BackgroundImageStore As Image

        ''' <summary>
        ''' Appearance colors are copied to the form only once, at load, and BackColor only when it
        ''' is opaque. Later Appearance changes are not applied in this stub, while the DevExpress
        ''' form follows them.
        ''' </summary>
        Protected Overrides Sub OnLoad(e As EventArgs)
            If Appearance.BackColor.A = 255 Then BackColor = Appearance.BackColor
            If Appearance.ForeColor <> Color.Empty Then ForeColor = Appearance.ForeColor
            MyBase.OnLoad(e)
        End Sub

        ' Mono scales a user control's contents (font mode) when it is made, then the form's designer sets its unscaled
        ' size and the form's scaling moves it without resizing it: its size follows the form's factor here, as in .NET.
        Protected Overrides Sub ScaleControl(factor As SizeF, specified As BoundsSpecified)
            MyBase.ScaleControl(factor, specified)
            If Type.GetType("Mono.Runtime") IsNot Nothing Then ScaleUserControls(Me, factor)
        End Sub

        Private Shared Sub ScaleUserControls(c As Control, factor As SizeF)
            For Each h As Control In c.Controls
                If TypeOf h Is UserControl AndAlso DirectCast(h, UserControl).AutoScaleMode = AutoScaleMode.Font Then
                    h.Size = New Size(CInt(h.Width * factor.Width), CInt(h.Height * factor.Height))
                Else
                    ScaleUserControls(h, factor)
                End If
            Next
        End Sub
    End Class

    Public Class StyleController
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        ''' <summary>
        ''' BorderStyle and LookAndFeel are only stored here. This stub never passes them to editors
        ''' whose StyleController is set, unlike DevExpress, where linked editors take the
        ''' controller's settings.
        ''' </summary>
        Public Property BorderStyle As Controls.BorderStyles

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ' The one ToolTip that shows the ToolTip text of the stand-in controls.
    Friend Module EditorTips
        Friend ReadOnly Tip As New ToolTip
    End Module

    ''' <summary>
    ''' An editor: a Control holding one Windows Forms control (Inner) that shows EditValue. Properties is the
    ''' editor's RepositoryItem; EditValueChanged fires whenever EditValue changes, by code or by the user.
    ''' </summary>
    <DefaultEvent("EditValueChanged")>
    Public Class BaseEdit
        Inherits Control
        Implements ISupportInitialize

        Private _props As RepositoryItem
        Private _editValue As Object
        Private _inner As Control
        Private _initializing As Boolean
        Protected Updating As Boolean

        Public Event EditValueChanged As EventHandler

        Public Sub New()
            _props = CreateRepositoryItem()
            _props.OwnerEdit = Me
            SetStyle(ControlStyles.Selectable, False)
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
            _inner = CreateInnerControl()
            If _inner IsNot Nothing Then
                _inner.Dock = DockStyle.Fill
                AddHandler _inner.KeyDown, Sub(s, e) OnKeyDown(e)
                AddHandler _inner.KeyUp, Sub(s, e) OnKeyUp(e)
                AddHandler _inner.KeyPress, Sub(s, e) OnKeyPress(e)
                AddHandler _inner.Click, Sub(s, e) OnClick(e)
                AddHandler _inner.DoubleClick, Sub(s, e) OnDoubleClick(e)
                AddHandler _inner.MouseDown, Sub(s, e) OnMouseDown(Relay(e))
                AddHandler _inner.MouseUp, Sub(s, e) OnMouseUp(Relay(e))
                AddHandler _inner.MouseMove, Sub(s, e) OnMouseMove(Relay(e))
                AddHandler _inner.MouseEnter, Sub(s, e) OnMouseEnter(e)
                AddHandler _inner.MouseLeave, Sub(s, e) OnMouseLeave(e)
                AddHandler _inner.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(Relay(e))
                AddHandler _inner.GotFocus, Sub(s, e) OnGotFocus(e)
                AddHandler _inner.LostFocus, Sub(s, e) OnLostFocus(e)
                Controls.Add(_inner)
            End If
            Size = New Size(100, 20)
        End Sub

        Private Function Relay(e As MouseEventArgs) As MouseEventArgs
            Dim p = PointToClient(_inner.PointToScreen(e.Location))
            Return New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        End Function

        ''' <summary>The Windows Forms control the editor shows; Nothing for editors that draw nothing.</summary>
        Protected Overridable Function CreateInnerControl() As Control
            Return Nothing
        End Function

        Protected ReadOnly Property Inner As Control
            Get
                Return _inner
            End Get
        End Property

        Protected Overridable Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItem
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItem
            Get
                Return _props
            End Get
        End Property

        ' Used by RepositoryItem.CreateEditor: the editor shows the given item's settings.
        Friend Sub SetProperties(item As RepositoryItem)
            _props = item
            item.OwnerEdit = Me
            OnPropertiesChanged()
        End Sub

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If ValuesEqual(_editValue, value) Then Return
                OldEditValue = _editValue
                _editValue = value
                Updating = True
                Try
                    ShowEditValue()
                Finally
                    Updating = False
                End Try
                OnEditValueChanged()
            End Set
        End Property

        ''' <summary>Sets EditValue from the user's edit in the inner control, without writing it back.</summary>
        Protected Sub SetValueFromUser(value As Object)
            If Updating OrElse ValuesEqual(_editValue, value) Then Return
            OldEditValue = _editValue
            _editValue = value
            OnEditValueChanged()
        End Sub

        ''' <summary>The EditValue before its last change.</summary>
        Public Property OldEditValue As Object

        Private Shared Function ValuesEqual(a As Object, b As Object) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            Return a.GetType() Is b.GetType() AndAlso a.Equals(b)
        End Function

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Writes EditValue into the inner control.</summary>
        Protected Overridable Sub ShowEditValue()
        End Sub

        ''' <summary>Called when a value of Properties changes: the inner control takes the settings.</summary>
        Protected Friend Overridable Sub OnPropertiesChanged()
            If _initializing Then Return
            If _inner IsNot Nothing Then
                _inner.ResetBackColor() : _inner.ResetForeColor()
                Dim ap = Properties.Appearance
                If ap.BackColor.A = 255 Then _inner.BackColor = ap.BackColor
                If ap.ForeColor <> Color.Empty Then _inner.ForeColor = ap.ForeColor
                If ap.Options.UseFont OrElse ap.Font IsNot Control.DefaultFont Then _inner.Font = ap.Font
                If Properties.ReadOnly Then
                    ap = Properties.AppearanceReadOnly
                    If ap.BackColor.A = 255 Then _inner.BackColor = ap.BackColor
                    If ap.ForeColor <> Color.Empty Then _inner.ForeColor = ap.ForeColor
                End If
            End If
        End Sub

        ''' <summary>Called when the rows of a data source change; editors showing them refresh.</summary>
        Protected Friend Overridable Sub OnDataChanged()
            OnPropertiesChanged()
        End Sub

        Public Overridable Property StyleController As StyleController
        ''' <summary>
        ''' ToolTipController, SuperTip, ToolTipTitle, ToolTipIconType and MenuManager are only
        ''' stored in this stub. Only the plain ToolTip text is shown, through the one shared
        ''' Windows Forms ToolTip, whereas DevExpress shows super tips and titled tips through the
        ''' controller.
        ''' </summary>
        Public Property ToolTipController As ToolTipController
        Public Property SuperTip As SuperToolTip
        Public Property ToolTip As String
            Get
                Return EditorTips.Tip.GetToolTip(Me)
            End Get
            Set(value As String)
                EditorTips.Tip.SetToolTip(Me, value)
                If _inner IsNot Nothing Then EditorTips.Tip.SetToolTip(_inner, value)
            End Set
        End Property
        Public Property EnterMoveNextControl As Boolean

        Public Overrides ReadOnly Property Focused As Boolean
            Get
                Return ContainsFocus
            End Get
        End Property

        ''' <summary>Focuses the inner control, which takes the keyboard (the editor itself is not selectable).</summary>
        Public Shadows Function Focus() As Boolean
            If _inner Is Nothing Then Return MyBase.Focus()
            Return _inner.Focus()
        End Function

        Protected Overrides Sub [Select](directed As Boolean, forward As Boolean)
            If _inner Is Nothing Then MyBase.Select(directed, forward) Else _inner.Select()
        End Sub

        Public Property ToolTipTitle As String
        Public Property ToolTipIconType As ToolTipIconType
        Public Property MenuManager As Object

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            OnPropertiesChanged()
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            OnPropertiesChanged()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>The settings of an editor (its Properties), also used alone as a column or bar editor.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Private _readOnly As Boolean
        Private _initCount As Integer

        Public Sub New()
            AddHandler Appearance.Changed, Sub() OnChanged()
            AddHandler AppearanceReadOnly.Changed, Sub() OnChanged()
        End Sub

        Friend Property OwnerEdit As BaseEdit

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property AllowFocused As Boolean = True
        Public Property AllowMouseWheel As Boolean = True
        Public Property AllowHtmlDraw As DefaultBoolean
        Public Property BorderStyle As Controls.BorderStyles
        ''' <summary>
        ''' EditValueChangedFiringMode and EditValueChangedDelay are ignored here: BaseEdit raises
        ''' EditValueChanged at once on every change, whereas DevExpress in Buffered mode waits for
        ''' the delay first.
        ''' </summary>
        Public Property EditValueChangedFiringMode As Controls.EditValueChangedFiringMode
        Public Property EditValueChangedDelay As Integer
        Public Property Tag As Object
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property AppearanceReadOnly As New AppearanceObject
        ''' <summary>
        ''' Nothing watches or applies AppearanceFocused: it is not hooked to OnChanged and
        ''' OnPropertiesChanged never reads it. A focused editor therefore looks the same as an
        ''' unfocused one in this stub, unlike DevExpress.
        ''' </summary>
        Public ReadOnly Property AppearanceFocused As New AppearanceObject

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value : OnChanged()
            End Set
        End Property

        ''' <summary>Lets the owning editor take a changed setting.</summary>
        Protected Sub OnChanged()
            If _initCount = 0 AndAlso OwnerEdit IsNot Nothing Then OwnerEdit.OnPropertiesChanged()
        End Sub

        ''' <summary>A new editor that shows this item's settings.</summary>
        Public Function CreateEditor() As BaseEdit
            Dim ed = CreateEditorCore()
            ed.SetProperties(Me)
            Return ed
        End Function

        Protected Overridable Function CreateEditorCore() As BaseEdit
            Return New TextEdit
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            OnChanged()
        End Sub

        Public Sub ForceInitialize()
        End Sub
    End Class

End Namespace
