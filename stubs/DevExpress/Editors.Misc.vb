' Stand-in for the other DevExpress.XtraEditors controls (no registry serves DevExpress): CheckEdit, RadioGroup,
' PictureEdit, ProgressBarControl, RangeTrackBarControl on their Windows Forms counterparts. Called members only.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>A check box; EditValue is Properties.ValueChecked or ValueUnchecked.</summary>
    Public Class CheckEdit
        Inherits BaseEdit

        Public Event CheckedChanged As EventHandler

        Public Sub New()
            AddHandler Box.CheckStateChanged, AddressOf OnBoxChanged
            EditValue = False
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New CheckBox With {.AutoCheck = True}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemCheckEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemCheckEdit)
            End Get
        End Property

        Private ReadOnly Property Box As CheckBox
            Get
                Return DirectCast(Inner, CheckBox)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                EditValue = If(value, Properties.ValueChecked, Properties.ValueUnchecked)
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                If Object.Equals(EditValue, Properties.ValueChecked) Then Return CheckState.Checked
                If Object.Equals(EditValue, Properties.ValueUnchecked) Then Return CheckState.Unchecked
                If TypeOf EditValue Is Boolean Then Return If(CBool(EditValue), CheckState.Checked, CheckState.Unchecked)
                Return If(Properties.AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked)
            End Get
            Set(value As CheckState)
                EditValue = If(value = CheckState.Checked, Properties.ValueChecked, If(value = CheckState.Unchecked, Properties.ValueUnchecked, Properties.ValueGrayed))
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            Box.CheckState = CheckState
        End Sub

        Private Sub OnBoxChanged(sender As Object, e As EventArgs)
            If Updating Then Return
            Dim cs = Box.CheckState
            SetValueFromUser(If(cs = CheckState.Checked, Properties.ValueChecked, If(cs = CheckState.Unchecked, Properties.ValueUnchecked, Properties.ValueGrayed)))
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            Updating = True
            Try
                ShowEditValue()
            Finally
                Updating = False
            End Try
            MyBase.OnEditValueChanged()
            RaiseEvent CheckedChanged(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Box.Text = Properties.Caption
            Box.AutoCheck = Not Properties.ReadOnly
            Box.ThreeState = Properties.AllowGrayed
            Box.CheckAlign = If(Properties.GlyphAlignment = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
            Box.TextAlign = If(Properties.GlyphAlignment = HorzAlignment.Far, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft)
        End Sub
    End Class

    ''' <summary>Radio buttons for Properties.Items; EditValue is the chosen item's Value.</summary>
    Public Class RadioGroup
        Inherits BaseEdit

        Public Event SelectedIndexChanged As EventHandler

        Protected Overrides Function CreateInnerControl() As Control
            Return New Panel
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemRadioGroup
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemRadioGroup
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemRadioGroup)
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return Properties.Items.GetItemIndexByValue(EditValue)
            End Get
            Set(value As Integer)
                EditValue = If(value >= 0 AndAlso value < Properties.Items.Count, Properties.Items(value).Value, Nothing)
            End Set
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim n = Properties.Items.Count
            If Inner.Controls.Count <> n Then
                Inner.Controls.Clear()
                For i = 0 To n - 1
                    Dim rb As New RadioButton With {.Tag = i, .AutoCheck = True}
                    AddHandler rb.CheckedChanged, AddressOf OnRadioChanged
                    AddHandler rb.Click, Sub(s, e) OnClick(e)
                    Inner.Controls.Add(rb)
                Next
            End If
            For i = 0 To n - 1
                Dim rb = DirectCast(Inner.Controls(i), RadioButton)
                rb.Text = Properties.Items(i).Description
                rb.Enabled = Properties.Items(i).Enabled AndAlso Not Properties.ReadOnly
            Next
            LayoutItems()
            Updating = True
            Try
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub

        ' Columns = 0 puts every item in one row, as the editor does.
        Private Sub LayoutItems()
            Dim n = Inner.Controls.Count
            If n = 0 Then Return
            Dim cols = If(Properties.Columns > 0, Math.Min(Properties.Columns, n), n)
            Dim rows = CInt(Math.Ceiling(n / cols))
            Dim w = Math.Max(1, Inner.ClientSize.Width \ cols), h = Math.Max(1, Inner.ClientSize.Height \ rows)
            For i = 0 To n - 1
                Inner.Controls(i).SetBounds((i Mod cols) * w + 2, (i \ cols) * h, w - 2, h)
            Next
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            If Inner IsNot Nothing Then LayoutItems()
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim sel = SelectedIndex
            For i = 0 To Inner.Controls.Count - 1
                DirectCast(Inner.Controls(i), RadioButton).Checked = (i = sel)
            Next
        End Sub

        Private Sub OnRadioChanged(sender As Object, e As EventArgs)
            Dim rb = DirectCast(sender, RadioButton)
            If Updating OrElse Not rb.Checked Then Return
            Dim i = CInt(rb.Tag)
            If i < Properties.Items.Count Then SetValueFromUser(Properties.Items(i).Value)
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            Updating = True
            Try
                ShowEditValue()
            Finally
                Updating = False
            End Try
            MyBase.OnEditValueChanged()
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A picture on a PictureBox; EditValue is the Image (or its bytes).</summary>
    Public Class PictureEdit
        Inherits BaseEdit

        Protected Overrides Function CreateInnerControl() As Control
            Return New PictureBox With {.SizeMode = PictureBoxSizeMode.Normal}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPictureEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemPictureEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPictureEdit)
            End Get
        End Property

        Public Property Image As Image
            Get
                Dim b = TryCast(EditValue, Byte())
                If b IsNot Nothing Then
                    Try
                        Return Image.FromStream(New IO.MemoryStream(b))
                    Catch ex As ArgumentException
                        Return Nothing
                    End Try
                End If
                Return TryCast(EditValue, Image)
            End Get
            Set(value As Image)
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            DirectCast(Inner, PictureBox).Image = Image
        End Sub

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim pb = DirectCast(Inner, PictureBox)
            Select Case Properties.SizeMode
                ' Squeeze maps to Zoom here, so a small picture is enlarged to fill the box. In
                ' DevExpress, Squeeze shows a picture that fits at its own size and only shrinks
                ' one that is too large.
                Case PictureSizeMode.Zoom, PictureSizeMode.Squeeze : pb.SizeMode = PictureBoxSizeMode.Zoom
                ' StretchHorizontal and StretchVertical stretch the picture both ways in this
                ' stub, while DevExpress stretches only along the named axis.
                Case PictureSizeMode.Stretch, PictureSizeMode.StretchHorizontal, PictureSizeMode.StretchVertical : pb.SizeMode = PictureBoxSizeMode.StretchImage
                ' Only the MiddleCenter value of PictureAlignment is honoured here, and any other
                ' alignment draws the picture from the top left. DevExpress places a clipped
                ' picture at whichever alignment is chosen.
                Case Else : pb.SizeMode = If(Properties.PictureAlignment = ContentAlignment.MiddleCenter, PictureBoxSizeMode.CenterImage, PictureBoxSizeMode.Normal)
            End Select
            pb.BorderStyle = If(Properties.BorderStyle = BorderStyles.NoBorder, BorderStyle.None, BorderStyle.FixedSingle)
        End Sub
    End Class

    ''' <summary>A progress bar; Position is the EditValue.</summary>
    Public Class ProgressBarControl
        Inherits BaseEdit

        Public Sub New()
            EditValue = 0
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New ProgressBar
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemProgressBar
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemProgressBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemProgressBar)
            End Get
        End Property

        Public Property Position As Integer
            Get
                Return If(EditValue Is Nothing, 0, CInt(EditValue))
            End Get
            Set(value As Integer)
                EditValue = Math.Max(Properties.Minimum, Math.Min(Properties.Maximum, value))
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            Dim pb = DirectCast(Inner, ProgressBar)
            pb.Value = Math.Max(pb.Minimum, Math.Min(pb.Maximum, Position))
        End Sub

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim pb = DirectCast(Inner, ProgressBar)
            pb.Minimum = Properties.Minimum
            pb.Maximum = Math.Max(Properties.Minimum, Properties.Maximum)
            pb.Step = Properties.Step
            ShowEditValue()
        End Sub
    End Class

    ''' <summary>Two track bars choosing a range; Value (the EditValue) is a TrackBarRange.</summary>
    Public Class RangeTrackBarControl
        Inherits BaseEdit

        ''' <summary>
        ''' This stub shows the range on two separate TrackBar controls with one thumb each, whereas
        ''' the DevExpress RangeTrackBarControl draws a single track with two thumbs.
        ''' </summary>
        Private ReadOnly _lo As New TrackBar With {.AutoSize = False}
        Private ReadOnly _hi As New TrackBar With {.AutoSize = False}

        Public Event ValueChanged As EventHandler

        Public Sub New()
            Inner.Controls.Add(_hi)
            Inner.Controls.Add(_lo)
            AddHandler _lo.ValueChanged, AddressOf OnBarChanged
            AddHandler _hi.ValueChanged, AddressOf OnBarChanged
            EditValue = New TrackBarRange(0, 0)
            Size = New Size(200, 60)
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New Panel
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemRangeTrackBar
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemRangeTrackBar
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemRangeTrackBar)
            End Get
        End Property

        Public Property ShowToolTips As Boolean

        Public Property Value As TrackBarRange
            Get
                Return If(TypeOf EditValue Is TrackBarRange, CType(EditValue, TrackBarRange), New TrackBarRange)
            End Get
            Set(value As TrackBarRange)
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            If _lo Is Nothing Then Return
            Dim v = Value
            _lo.Value = Math.Max(_lo.Minimum, Math.Min(_lo.Maximum, v.Minimum))
            _hi.Value = Math.Max(_hi.Minimum, Math.Min(_hi.Maximum, v.Maximum))
        End Sub

        ' The bars share the part of the control below its parent's top edge, one above the other (the model editor
        ' sets the control at y = -22, where only its lower half shows).
        Private Sub LayoutBars()
            If _lo Is Nothing Then Return
            Dim y As Integer = Math.Min(Height, Math.Max(0, -Top)), h As Integer = (Height - y) \ 2
            _lo.SetBounds(0, y, Width, h)
            _hi.SetBounds(0, y + h, Width, Height - y - h)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            LayoutBars()
        End Sub

        Protected Overrides Sub OnLocationChanged(e As EventArgs)
            MyBase.OnLocationChanged(e)
            LayoutBars()
        End Sub

        Private Sub OnBarChanged(sender As Object, e As EventArgs)
            If Updating Then Return
            SetValueFromUser(New TrackBarRange(Math.Min(_lo.Value, _hi.Value), Math.Max(_lo.Value, _hi.Value)))
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent ValueChanged(Me, EventArgs.Empty)
        End Sub

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            If _lo Is Nothing Then Return
            Updating = True
            Try
                For Each tb In {_lo, _hi}
                    tb.Minimum = Properties.Minimum
                    tb.Maximum = Math.Max(Properties.Minimum, Properties.Maximum)
                    ' Ticks are always hidden in this stub, whatever Properties.TickStyle says,
                    ' whereas DevExpress draws them as TickStyle sets.
                    tb.TickStyle = TickStyle.None
                    tb.TickFrequency = Math.Max(1, Properties.TickFrequency)
                    tb.Enabled = Not Properties.ReadOnly
                Next
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub
    End Class

End Namespace
