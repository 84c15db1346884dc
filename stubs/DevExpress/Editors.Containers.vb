' Stand-in for the DevExpress.XtraEditors containers, labels, buttons, list box and message box (no registry serves
' DevExpress), on Label, Button, GroupBox, Panel, Splitter and ListBox. Called members only.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' Standard Windows Forms controls stand in for the DevExpress editors used by the program, and
    ''' most classes inherit the nearest standard control and map DevExpress-style properties onto
    ''' it. Controls with an Appearance copy its colours and font onto themselves each time it
    ''' raises Changed. The tooltip text of the label and buttons is read from and written to
    ''' EditorTips.Tip. SplitContainerControl docks two SplitGroupPanel children and a Splitter and
    ''' lays them out again on each property change, and a SplitGroupPanel's MinSize setter calls
    ''' back into that layout. XtraMessageBox forwards every overload to the standard MessageBox,
    ''' not to a skinned DevExpress dialog.
    ''' </summary>
    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(text, caption, buttons, icon)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String) As DialogResult
            Return MessageBox.Show(owner, text)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon)
        End Function
        Public Shared Function Show(owner As IWin32Window, text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, defaultButton As MessageBoxDefaultButton) As DialogResult
            Return MessageBox.Show(owner, text, caption, buttons, icon, defaultButton)
        End Function
    End Class

    ''' <summary>A label whose Appearance sets its colours, font and alignment.</summary>
    Public Class LabelControl
        Inherits Label

        Private _autoSizeMode As LabelAutoSizeMode

        Public Sub New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub() ApplyAppearance()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' AllowHtmlString, ToolTipTitle, ToolTipIconType and ToolTipController are only stored
        ''' here and change nothing on screen, while the DevExpress LabelControl uses them to format
        ''' HTML tags in the text and to style its tooltip.
        ''' </summary>
        Public Property AllowHtmlString As Boolean
        Public Property ToolTipTitle As String
        Public Property ToolTipIconType As ToolTipIconType
        Public Property ToolTipController As ToolTipController

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return If(MyBase.BorderStyle = Windows.Forms.BorderStyle.None, BorderStyles.NoBorder, BorderStyles.Simple)
            End Get
            Set(value As BorderStyles)
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder OrElse value = BorderStyles.Default, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
                ' Mono draws no text in a bordered auto-size Label through TextRenderer; GDI+ text shows.
                UseCompatibleTextRendering = (MyBase.BorderStyle <> Windows.Forms.BorderStyle.None)
            End Set
        End Property

        Public Property ToolTip As String
            Get
                Return EditorTips.Tip.GetToolTip(Me)
            End Get
            Set(value As String)
                EditorTips.Tip.SetToolTip(Me, value)
            End Set
        End Property

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                AutoSize = (value = LabelAutoSizeMode.Default OrElse value = LabelAutoSizeMode.Horizontal)
                FitHeight()
            End Set
        End Property

        ' Vertical: the width stays, the height follows the wrapped text.
        Private Sub FitHeight()
            If _autoSizeMode <> LabelAutoSizeMode.Vertical OrElse Width <= 0 Then Return
            Dim sz = TextRenderer.MeasureText(Text, Font, New Size(Width - Padding.Horizontal, Integer.MaxValue), TextFormatFlags.WordBreak)
            Height = sz.Height + Padding.Vertical
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            FitHeight()
        End Sub

        Private Sub ApplyAppearance()
            If Appearance.ForeColor <> Color.Empty Then ForeColor = Appearance.ForeColor
            If Appearance.BackColor <> Color.Empty Then BackColor = Appearance.BackColor
            If Appearance.Font IsNot Nothing AndAlso Appearance.Font IsNot Control.DefaultFont Then Font = Appearance.Font
            If Appearance.Image IsNot Nothing Then Image = Appearance.Image
            FitHeight()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim h = Appearance.TextOptions.HAlignment, v = Appearance.TextOptions.VAlignment
            Dim row = If(v = VertAlignment.Center, 1, If(v = VertAlignment.Bottom, 2, 0))
            Dim col = If(h = HorzAlignment.Center, 1, If(h = HorzAlignment.Far, 2, 0))
            Dim align = CType(1 << (row * 4 + col), ContentAlignment)
            If TextAlign <> align Then TextAlign = align
            MyBase.OnPaint(e)
        End Sub
    End Class

    ''' <summary>A push button; the image comes from Image, or ImageList at ImageIndex.</summary>
    Public Class SimpleButton
        Inherits Button

        Private _imageList As Object
        Private _imageIndex As Integer = -1
        Private _imageLocation As ImageLocation

        Public Sub New()
            AddHandler Appearance.Changed, Sub() ApplyAppearance()
        End Sub

        Public Shadows ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' ButtonStyle, ToolTipController, SuperTip and AllowHtmlDraw are only stored here and
        ''' change nothing on screen, while the DevExpress SimpleButton uses them to draw its border
        ''' style, show a SuperToolTip and render HTML text.
        ''' </summary>
        Public Property ButtonStyle As BorderStyles
        Public Property ToolTipController As ToolTipController
        Public Property SuperTip As SuperToolTip
        Public Property AllowHtmlDraw As DefaultBoolean

        Public Property ToolTip As String
            Get
                Return EditorTips.Tip.GetToolTip(Me)
            End Get
            Set(value As String)
                EditorTips.Tip.SetToolTip(Me, value)
            End Set
        End Property

        Public Shadows Property ImageList As Object
            Get
                Return _imageList
            End Get
            Set(value As Object)
                _imageList = value : ApplyImage()
            End Set
        End Property

        Public Shadows Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(value As Integer)
                _imageIndex = value : ApplyImage()
            End Set
        End Property

        Public Property ImageLocation As ImageLocation
            Get
                Return _imageLocation
            End Get
            Set(value As ImageLocation)
                _imageLocation = value
                Select Case value
                    Case ImageLocation.MiddleCenter : ImageAlign = ContentAlignment.MiddleCenter : TextImageRelation = TextImageRelation.Overlay
                    Case ImageLocation.TopCenter : ImageAlign = ContentAlignment.TopCenter : TextImageRelation = TextImageRelation.ImageAboveText
                    Case ImageLocation.BottomCenter : ImageAlign = ContentAlignment.BottomCenter : TextImageRelation = TextImageRelation.TextAboveImage
                    Case ImageLocation.MiddleRight : ImageAlign = ContentAlignment.MiddleRight : TextImageRelation = TextImageRelation.TextBeforeImage
                    Case Else : ImageAlign = ContentAlignment.MiddleLeft : TextImageRelation = TextImageRelation.ImageBeforeText
                End Select
            End Set
        End Property

        Private Sub ApplyImage()
            Dim imgs As IList = Nothing
            If TypeOf _imageList Is ImageCollection Then imgs = DirectCast(_imageList, ImageCollection).Images
            If TypeOf _imageList Is ImageList Then imgs = DirectCast(_imageList, ImageList).Images
            If imgs IsNot Nothing AndAlso _imageIndex >= 0 AndAlso _imageIndex < imgs.Count Then Image = DirectCast(imgs(_imageIndex), Image)
        End Sub

        ' An image-only button whose image the resources lack shows its tooltip instead.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Image Is Nothing AndAlso Text = "" AndAlso Not String.IsNullOrEmpty(ToolTip) Then
                Dim size As Single = 7
                Do While size > 5 AndAlso TextRenderer.MeasureText(ToolTip, New Font(Font.FontFamily, size)).Width > Width - 2
                    size -= 0.5F
                Loop
                Using f As New Font(Font.FontFamily, size)
                    TextRenderer.DrawText(e.Graphics, ToolTip, f, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText),
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
                End Using
            End If
        End Sub

        Private Sub ApplyAppearance()
            If Appearance.BackColor <> Color.Empty Then BackColor = Appearance.BackColor
            If Appearance.ForeColor <> Color.Empty Then ForeColor = Appearance.ForeColor
            If Appearance.Font IsNot Nothing AndAlso Appearance.Font IsNot Control.DefaultFont Then Font = Appearance.Font
        End Sub
    End Class

    ''' <summary>A button that stays pressed: a click toggles Checked and raises CheckedChanged.</summary>
    Public Class CheckButton
        Inherits SimpleButton

        Private _checked As Boolean

        Public Event CheckedChanged As EventHandler

        Public Property GroupIndex As Integer = -1

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                If value AndAlso GroupIndex >= 0 AndAlso Parent IsNot Nothing Then
                    For Each other In Parent.Controls.OfType(Of CheckButton)()
                        If other IsNot Me AndAlso other.GroupIndex = GroupIndex Then other.Checked = False
                    Next
                End If
                Invalidate()
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If Not (_checked AndAlso GroupIndex >= 0) Then Checked = Not _checked
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            If _checked Then
                Using p As New Pen(SystemColors.Highlight, 3)
                    pe.Graphics.DrawRectangle(p, 1, 1, Width - 3, Height - 3)
                End Using
            End If
        End Sub
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Private _caption As String = ""
        Private _showCaption As Boolean = True

        ''' <summary>
        ''' CaptionLocation and UseDisabledStatePainter are only stored, so the GroupBox always
        ''' draws its caption at the top left, while the DevExpress GroupControl moves the caption
        ''' to the chosen side.
        ''' </summary>
        Public Property CaptionLocation As Locations
        Public Property UseDisabledStatePainter As Boolean = True

        Public Overrides Property Text As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                MyBase.Text = If(_showCaption, value, "")
            End Set
        End Property

        Public Property ShowCaption As Boolean
            Get
                Return _showCaption
            End Get
            Set(value As Boolean)
                _showCaption = value
                MyBase.Text = If(value, _caption, "")
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub New()
            MyBase.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
            AddHandler Appearance.Changed, Sub() If Appearance.BackColor <> Color.Empty Then BackColor = Appearance.BackColor
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' ContentImage and ContentImageAlignment are only stored, so no image is drawn, while the
        ''' DevExpress PanelControl paints that image in the panel at the given alignment.
        ''' </summary>
        Public Property ContentImage As Image
        Public Property ContentImageAlignment As ContentAlignment

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return If(MyBase.BorderStyle = Windows.Forms.BorderStyle.None, BorderStyles.NoBorder, BorderStyles.Default)
            End Get
            Set(value As BorderStyles)
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class XtraScrollableControl
        Inherits Panel

        Public Sub New()
            AutoScroll = True
            AddHandler Appearance.Changed, Sub() If Appearance.BackColor <> Color.Empty Then BackColor = Appearance.BackColor
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
    End Class

    Public Class SplitterControl
        Inherits Splitter
    End Class

    Public Class SplitGroupPanel
        Inherits Panel

        Public Property MinSize As Integer
            Get
                Return _minSize
            End Get
            Set(value As Integer)
                _minSize = value
                Dim owner = TryCast(Parent, SplitContainerControl)
                If owner IsNot Nothing Then owner.LayoutPanels()
            End Set
        End Property
        Private _minSize As Integer
    End Class

    Public Class SplitGroupPanelCollapsedEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub SplitGroupPanelCollapsedEventHandler(sender As Object, e As SplitGroupPanelCollapsedEventArgs)

    ''' <summary>
    ''' Two panels with a Splitter between them: side by side when Horizontal, else one above the other.
    ''' SplitterPosition is the size of the fixed panel (Panel1 unless FixedPanel is Panel2).
    ''' </summary>
    Public Class SplitContainerControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _splitter As New Splitter With {.Width = 5, .Height = 5}
        Private _horizontal As Boolean = True
        Private _position As Integer = 100
        Private _fixedPanel As SplitFixedPanel = SplitFixedPanel.Panel1
        Private _collapsePanel As SplitCollapsePanel
        Private _collapsed As Boolean
        Private _visibility As SplitPanelVisibility
        Private _layingOut As Boolean

        Public Event SplitGroupPanelCollapsed As SplitGroupPanelCollapsedEventHandler

        Public Sub New()
            Controls.Add(Panel2)
            Controls.Add(_splitter)
            Controls.Add(Panel1)
            AddHandler _splitter.SplitterMoved, AddressOf OnSplitterMoved
            LayoutPanels()
        End Sub

        Public ReadOnly Property Panel1 As New SplitGroupPanel
        Public ReadOnly Property Panel2 As New SplitGroupPanel

        Public Property Horizontal As Boolean
            Get
                Return _horizontal
            End Get
            Set(value As Boolean)
                _horizontal = value : LayoutPanels()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return _position
            End Get
            Set(value As Integer)
                If _position = value Then Return
                _position = value : LayoutPanels()
            End Set
        End Property

        Public Property FixedPanel As SplitFixedPanel
            Get
                Return _fixedPanel
            End Get
            Set(value As SplitFixedPanel)
                _fixedPanel = value : LayoutPanels()
            End Set
        End Property

        Public Property CollapsePanel As SplitCollapsePanel
            Get
                Return _collapsePanel
            End Get
            Set(value As SplitCollapsePanel)
                _collapsePanel = value : LayoutPanels()
            End Set
        End Property

        ''' <summary>Hides the CollapsePanel; raises SplitGroupPanelCollapsed.</summary>
        Public Property Collapsed As Boolean
            Get
                Return _collapsed
            End Get
            Set(value As Boolean)
                If _collapsed = value Then Return
                _collapsed = value
                LayoutPanels()
                If _collapsePanel <> SplitCollapsePanel.None Then
                    RaiseEvent SplitGroupPanelCollapsed(Me, New SplitGroupPanelCollapsedEventArgs())
                End If
            End Set
        End Property

        Friend Sub LayoutPanels()
            If _layingOut OrElse Panel1 Is Nothing OrElse Panel2 Is Nothing Then Return
            _layingOut = True
            Try
                Dim fixed2 = (_fixedPanel = SplitFixedPanel.Panel2)
                Dim fixedP = If(fixed2, Panel2, Panel1), otherP = If(fixed2, Panel1, Panel2)
                Dim side = If(_horizontal, If(fixed2, DockStyle.Right, DockStyle.Left), If(fixed2, DockStyle.Bottom, DockStyle.Top))
                _splitter.Dock = side
                fixedP.Dock = side
                otherP.Dock = DockStyle.Fill
                If _horizontal Then fixedP.Width = _position Else fixedP.Height = _position
                _splitter.MinSize = Math.Max(1, fixedP.MinSize)
                _splitter.MinExtra = Math.Max(1, otherP.MinSize)
                Controls.SetChildIndex(otherP, 0)
                Controls.SetChildIndex(_splitter, 1)
                Controls.SetChildIndex(fixedP, 2)
                Dim hide1 = _visibility = SplitPanelVisibility.Panel2 OrElse (_collapsed AndAlso _collapsePanel = SplitCollapsePanel.Panel1)
                Dim hide2 = _visibility = SplitPanelVisibility.Panel1 OrElse (_collapsed AndAlso _collapsePanel = SplitCollapsePanel.Panel2)
                Panel1.Visible = Not hide1
                Panel2.Visible = Not hide2
                If hide1 OrElse hide2 Then
                    Dim shown = If(hide1, Panel2, Panel1)
                    shown.Dock = DockStyle.Fill
                    Controls.SetChildIndex(shown, 0)
                End If
                _splitter.Visible = Not (hide1 OrElse hide2)
                ' The docked sizes at once: designer code anchors the panels' children while layout is suspended.
                Dim cs = ClientSize, used = If(hide1 OrElse hide2, 0, _position + If(_horizontal, _splitter.Width, _splitter.Height))
                For Each p As SplitGroupPanel In {Panel1, Panel2}
                    If p.Dock = DockStyle.Fill Then
                        p.Size = If(_horizontal, New Size(Math.Max(0, cs.Width - used), cs.Height), New Size(cs.Width, Math.Max(0, cs.Height - used)))
                    ElseIf p Is fixedP Then
                        p.Size = If(_horizontal, New Size(_position, cs.Height), New Size(cs.Width, _position))
                    End If
                Next
            Finally
                _layingOut = False
            End Try
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            LayoutPanels()
        End Sub

        Private Sub OnSplitterMoved(sender As Object, e As SplitterEventArgs)
            Dim fixedP = If(_fixedPanel = SplitFixedPanel.Panel2, Panel2, Panel1)
            SplitterPosition = If(_horizontal, fixedP.Width, fixedP.Height)
        End Sub

        ' The panels' children keep the designer's distances to the edges of the panels' final sizes.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Panel1.SuspendLayout() : Panel2.SuspendLayout()
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            LayoutPanels()
            Panel1.ResumeLayout(False) : Panel2.ResumeLayout(False)
        End Sub
    End Class

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs
        Public Sub New(cache As DevExpress.Utils.GraphicsCache, appearance As AppearanceObject, bounds As Rectangle, index As Integer, state As DrawItemState)
            Me.Cache = cache : Me.Appearance = appearance : Me.Bounds = bounds : Me.Index = index : Me.State = state
        End Sub
        Public ReadOnly Property Cache As DevExpress.Utils.GraphicsCache
        Public ReadOnly Property Graphics As Graphics
            Get
                Return Cache.Graphics
            End Get
        End Property
        Public ReadOnly Property Appearance As AppearanceObject
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub ListBoxDrawItemEventHandler(sender As Object, e As ListBoxDrawItemEventArgs)

    ''' <summary>A list box; a DrawItem handler makes it owner-drawn, and draws each item unless it leaves Handled False.</summary>
    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize

        Private _drawItem As ListBoxDrawItemEventHandler

        ' Mono raises Click before it selects the clicked item; here, as in .NET, Click comes after the selection.
        Protected Overrides Sub OnClick(e As EventArgs)
            If IsHandleCreated Then BeginInvoke(New Action(Of EventArgs)(AddressOf ClickAfterSelection), e) Else MyBase.OnClick(e)
        End Sub
        Private Sub ClickAfterSelection(e As EventArgs)
            MyBase.OnClick(e)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' HotTrackItems and IncrementalSearch are only stored and change no behaviour, while the
        ''' DevExpress ListBoxControl uses them to highlight the item under the mouse and to jump to
        ''' items as the user types.
        ''' </summary>
        Public Property HotTrackItems As Boolean
        Public Property IncrementalSearch As Boolean
        Public Property UseDisabledStatePainter As Boolean = True

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return If(MyBase.BorderStyle = Windows.Forms.BorderStyle.None, BorderStyles.NoBorder, BorderStyles.Default)
            End Get
            Set(value As BorderStyles)
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, Windows.Forms.BorderStyle.None, Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Shadows Custom Event DrawItem As ListBoxDrawItemEventHandler
            AddHandler(value As ListBoxDrawItemEventHandler)
                _drawItem = DirectCast([Delegate].Combine(_drawItem, value), ListBoxDrawItemEventHandler)
                If DrawMode = DrawMode.Normal Then DrawMode = DrawMode.OwnerDrawFixed
            End AddHandler
            RemoveHandler(value As ListBoxDrawItemEventHandler)
                _drawItem = DirectCast([Delegate].Remove(_drawItem, value), ListBoxDrawItemEventHandler)
            End RemoveHandler
            RaiseEvent(sender As Object, e As ListBoxDrawItemEventArgs)
                If _drawItem IsNot Nothing Then _drawItem(sender, e)
            End RaiseEvent
        End Event

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            If e.Index < 0 OrElse e.Index >= Items.Count Then Return
            Dim ap As New AppearanceObject
            ap.Assign(Appearance)
            ap.Font = Font
            Dim a As New ListBoxDrawItemEventArgs(New DevExpress.Utils.GraphicsCache(e.Graphics), ap, e.Bounds, e.Index, e.State)
            RaiseEvent DrawItem(Me, a)
            If Not a.Handled Then
                e.DrawBackground()
                TextRenderer.DrawText(e.Graphics, GetItemText(Items(e.Index)), Font, e.Bounds, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
                e.DrawFocusRectangle()
            End If
        End Sub

        ' Mono selects the first item of a bound source, which a list without selection refuses; and it drops
        ' DisplayMember and ValueMember when the source is Nothing, where they stay for the next source.
        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(value As Object)
                Dim m As SelectionMode = SelectionMode, sDisplay = DisplayMember, sValue = ValueMember
                If m = SelectionMode.None Then SelectionMode = SelectionMode.One
                MyBase.DataSource = value
                DisplayMember = sDisplay : ValueMember = sValue
                SelectionMode = m
            End Set
        End Property

        Public Function GetItem(index As Integer) As Object
            Return If(index >= 0 AndAlso index < Items.Count, Items(index), Nothing)
        End Function

        Public Overloads Function GetItemText(index As Integer) As String
            Return GetItemText(GetItem(index))
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
