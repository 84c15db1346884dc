' Stand-in for the DevExpress.XtraEditors text editors (no registry serves DevExpress): TextEdit, MemoEdit,
' ButtonEdit and the popup editors (ComboBoxEdit, LookUpEdit, DateEdit, SpinEdit, ColorEdit, HyperLinkEdit,
' PopupContainerEdit) on TextBox, ComboBox, DateTimePicker, NumericUpDown and LinkLabel. Called members only.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class TextEdit
        Inherits BaseEdit

        Public Sub New()
            AddHandler Inner.TextChanged, AddressOf OnInnerTextChanged
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New TextBox With {.BorderStyle = BorderStyle.FixedSingle}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemTextEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemTextEdit)
            End Get
        End Property

        Protected ReadOnly Property Box As TextBox
            Get
                Return TryCast(Inner, TextBox)
            End Get
        End Property

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return Inner.Text
            End Get
            Set(value As String)
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            Inner.Text = Properties.GetDisplayText(EditValue)
        End Sub

        Protected Overridable Sub OnInnerTextChanged(sender As Object, e As EventArgs)
            If Not Updating Then SetValueFromUser(ParseText(Inner.Text))
            OnTextChanged(e)
        End Sub

        ''' <summary>The value a typed text stands for: a number under a numeric mask, else the text.</summary>
        Protected Function ParseText(text As String) As Object
            ' Typing is never held to the mask here, unlike DevExpress, where the mask limits what
            ' can be entered. Only a numeric mask changes the value: the text becomes a Decimal,
            ' and an empty text becomes Nothing.
            If Properties.Mask.MaskType = MaskType.Numeric Then
                Dim d As Decimal
                If text = "" Then Return Nothing
                If Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
            End If
            Return text
        End Function

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim tb = Box
            If tb Is Nothing Then Return
            tb.ReadOnly = Properties.ReadOnly
            ' A MaxLength of 0 means no limit in DevExpress, but in this stub it becomes the
            ' TextBox default of 32767 characters.
            tb.MaxLength = If(Properties.MaxLength > 0, Properties.MaxLength, 32767)
            tb.PasswordChar = Properties.PasswordChar
            tb.UseSystemPasswordChar = Properties.UseSystemPasswordChar
            tb.CharacterCasing = Properties.CharacterCasing
        End Sub

        Public Sub SelectAll()
            If Box IsNot Nothing Then Box.SelectAll()
        End Sub

    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Protected Overrides Function CreateInnerControl() As Control
            Return New TextBox With {.BorderStyle = BorderStyle.FixedSingle, .Multiline = True, .AcceptsReturn = True, .ScrollBars = ScrollBars.Vertical}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemMemoEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Box.ScrollBars = Properties.ScrollBars
            Box.WordWrap = Properties.WordWrap
        End Sub
    End Class

    ''' <summary>A text editor with the buttons of Properties.Buttons beside it; a click raises ButtonClick.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly _buttonPanel As New FlowLayoutPanel With {.Dock = DockStyle.Right, .AutoSize = True, .WrapContents = False, .Margin = Padding.Empty, .Padding = Padding.Empty}

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            Controls.Add(_buttonPanel)
            _buttonPanel.SendToBack()
        End Sub

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemButtonEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemButtonEdit)
            End Get
        End Property

        ''' <summary>True where the inner control has its own drop-down or spin arrows, so Combo buttons are not drawn.</summary>
        Protected Overridable ReadOnly Property HasOwnDropDown As Boolean
            Get
                Return False
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            If _buttonPanel Is Nothing Then Return
            _buttonPanel.SuspendLayout()
            _buttonPanel.Controls.Clear()
            For Each eb In Properties.Buttons
                If Not eb.Visible OrElse (HasOwnDropDown AndAlso (eb.Kind = ButtonPredefines.Combo OrElse eb.Kind = ButtonPredefines.DropDown)) Then Continue For
                ' Mono draws no text on a button under 22 px high, so the caption (AccessibleName) is painted here.
                Dim b As New Button With {.AccessibleName = ButtonText(eb), .Image = If(eb.Kind = ButtonPredefines.Glyph, eb.Image, Nothing), .Enabled = eb.Enabled, .Tag = eb,
                    .Margin = Padding.Empty, .FlatStyle = FlatStyle.Flat, .TabStop = False,
                    .Width = If(eb.Width > 0, eb.Width, If(eb.Caption <> "" AndAlso eb.Kind = ButtonPredefines.Glyph AndAlso eb.Image Is Nothing, TextRenderer.MeasureText(eb.Caption, Font).Width + 10, 20)),
                    .Height = Math.Max(Height - 2, 16)}
                AddHandler b.Click, Sub(s, e) PerformClick(DirectCast(DirectCast(s, Button).Tag, EditorButton))
                AddHandler b.Paint, Sub(s, e) TextRenderer.DrawText(e.Graphics, b.AccessibleName, b.Font, b.ClientRectangle, If(b.Enabled, b.ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                _buttonPanel.Controls.Add(b)
            Next
            _buttonPanel.ResumeLayout()
            ' A combo or date picker stays shown: it is where the value is seen and chosen.
            Dim hide = Properties.TextEditStyle = TextEditStyles.HideTextEditor AndAlso Not HasOwnDropDown AndAlso _buttonPanel.Controls.Count > 0
            Inner.Visible = Not hide
            _buttonPanel.Dock = If(hide, DockStyle.Fill, DockStyle.Right)
            If Box IsNot Nothing AndAlso Properties.TextEditStyle = TextEditStyles.DisableTextEditor Then Box.ReadOnly = True
        End Sub

        Private Shared Function ButtonText(eb As EditorButton) As String
            Select Case eb.Kind
                Case ButtonPredefines.Glyph : Return If(eb.Image Is Nothing, eb.Caption, "")
                Case ButtonPredefines.Left : Return "<"
                Case ButtonPredefines.Right : Return ">"
                Case ButtonPredefines.Up : Return "^"
                Case ButtonPredefines.Down, ButtonPredefines.Combo, ButtonPredefines.DropDown : Return "v"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "-"
                Case ButtonPredefines.Close, ButtonPredefines.Delete : Return "x"
                Case ButtonPredefines.OK : Return "OK"
                Case Else : Return "..."
            End Select
        End Function

        ''' <summary>Raises ButtonClick here, and ButtonPressed and ButtonClick on Properties, as a click on the button does.</summary>
        Public Sub PerformClick(button As EditorButton)
            If Properties.ReadOnly Then Return
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonClick(Me, e)
            Properties.RaiseButtonClick(Me, e)
            If button IsNot Nothing AndAlso (button.Kind = ButtonPredefines.Combo OrElse button.Kind = ButtonPredefines.DropDown) Then OnDropDownButton()
        End Sub

        Protected Overridable Sub OnDropDownButton()
        End Sub
    End Class

    Public Class PopupBaseEdit
        Inherits ButtonEdit

        Public Event Closed As ClosedEventHandler
        Public Event QueryPopUp As CancelEventHandler

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupBase
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemPopupBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupBase)
            End Get
        End Property

        Protected Overrides ReadOnly Property HasOwnDropDown As Boolean
            Get
                Return TypeOf Inner Is ComboBox OrElse TypeOf Inner Is DateTimePicker
            End Get
        End Property

        Public Overridable ReadOnly Property IsPopupOpen As Boolean
            Get
                ' Only a combo box's drop-down is seen here, so a DateEdit reports False even
                ' while its calendar is open. In DevExpress, IsPopupOpen is true whenever the
                ' popup shows.
                Dim cb = TryCast(Inner, ComboBox)
                Return cb IsNot Nothing AndAlso cb.DroppedDown
            End Get
        End Property

        Public Sub ShowPopup()
            If IsPopupOpen Then Return
            Dim e As New CancelEventArgs
            RaiseEvent QueryPopUp(Me, e)
            If e.Cancel Then Return
            OpenPopup()
        End Sub

        ''' <summary>
        ''' For an editor on a DateTimePicker this opens nothing, so ShowPopup on a DateEdit only
        ''' raises QueryPopUp, while DevExpress opens the calendar.
        ''' </summary>
        Protected Overridable Sub OpenPopup()
            Dim cb = TryCast(Inner, ComboBox)
            If cb IsNot Nothing Then cb.DroppedDown = True
        End Sub

        Public Overridable Sub ClosePopup()
            Dim cb = TryCast(Inner, ComboBox)
            If cb IsNot Nothing Then cb.DroppedDown = False
        End Sub

        Protected Sub RaiseClosed(mode As PopupCloseMode)
            ' The mode argument is dropped and the event arguments carry none of it, unlike
            ' DevExpress, whose ClosedEventArgs reports it through CloseMode.
            RaiseEvent Closed(Me, New ClosedEventArgs())
        End Sub

        Protected Overrides Sub OnDropDownButton()
            ShowPopup()
        End Sub
    End Class

    ''' <summary>A combo box whose EditValue is the chosen item, or the typed text where typing is allowed.</summary>
    Public Class ComboBoxEdit
        Inherits PopupBaseEdit

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            Dim cb = Combo
            AddHandler cb.SelectedIndexChanged, AddressOf OnComboSelected
            AddHandler cb.DropDownClosed, Sub() RaiseClosed(PopupCloseMode.Normal)
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDown}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemComboBox
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemComboBox)
            End Get
        End Property

        Protected ReadOnly Property Combo As ComboBox
            Get
                Return DirectCast(Inner, ComboBox)
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim cb = Combo
            Dim style = If(Properties.TextEditStyle = TextEditStyles.Standard AndAlso Not Properties.ReadOnly, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
            Updating = True
            Try
                If cb.DropDownStyle <> style Then cb.DropDownStyle = style
                ' ReadOnly disables the combo box here, so it greys out and takes no focus. A
                ' read-only DevExpress editor stays enabled and only refuses edits.
                cb.Enabled = Not Properties.ReadOnly
                cb.MaxDropDownItems = Math.Max(1, Properties.DropDownRows)
                If Not cb.Items.Cast(Of Object).SequenceEqual(Properties.Items) Then
                    cb.BeginUpdate()
                    cb.Items.Clear()
                    For Each it In Properties.Items : cb.Items.Add(If(it, "")) : Next
                    cb.EndUpdate()
                End If
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim i = IndexOfValue(EditValue)
            If i >= 0 Then
                Combo.SelectedIndex = i
            Else
                Combo.SelectedIndex = -1
                If Combo.DropDownStyle = ComboBoxStyle.DropDown Then Combo.Text = Properties.GetDisplayText(EditValue)
            End If
        End Sub

        Private Function IndexOfValue(value As Object) As Integer
            If value Is Nothing Then Return -1
            For i = 0 To Properties.Items.Count - 1
                If Object.Equals(Properties.Items(i), value) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnInnerTextChanged(sender As Object, e As EventArgs)
            If Not Updating AndAlso Combo.DropDownStyle = ComboBoxStyle.DropDown AndAlso Combo.SelectedIndex < 0 Then SetValueFromUser(ParseText(Combo.Text))
            OnTextChanged(e)
        End Sub

        Private Sub OnComboSelected(sender As Object, e As EventArgs)
            If Updating Then Return
            Dim i = Combo.SelectedIndex
            SetValueFromUser(If(i >= 0 AndAlso i < Properties.Items.Count, Properties.Items(i), Nothing))
        End Sub

        Private _lastIndex As Integer = -1

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i = SelectedIndex
            If i = _lastIndex Then Return
            _lastIndex = i
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return IndexOfValue(EditValue)
            End Get
            Set(value As Integer)
                EditValue = If(value >= 0 AndAlso value < Properties.Items.Count, Properties.Items(value), Nothing)
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                Return If(i >= 0, Properties.Items(i), Nothing)
            End Get
            Set(value As Object)
                EditValue = value
            End Set
        End Property
    End Class

    Public Class LookUpEditBase
        Inherits PopupBaseEdit

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEditBase
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEditBase
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEditBase)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A drop-down list of the DataSource rows showing DisplayMember; EditValue is the chosen row's ValueMember.
    ''' </summary>
    Public Class LookUpEdit
        Inherits LookUpEditBase

        Public Sub New()
            AddHandler Combo.SelectedIndexChanged, AddressOf OnComboSelected
            AddHandler Combo.DropDownClosed, Sub() RaiseClosed(PopupCloseMode.Normal)
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemLookUpEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemLookUpEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemLookUpEdit)
            End Get
        End Property

        Private ReadOnly Property Combo As ComboBox
            Get
                Return DirectCast(Inner, ComboBox)
            End Get
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Combo.Enabled = Not Properties.ReadOnly
            FillList()
        End Sub

        ' Rows added one by one refill the list once, when the message loop next runs.
        Private _fillPending As Boolean

        Protected Friend Overrides Sub OnDataChanged()
            If Not IsHandleCreated Then FillList() : Return
            If _fillPending Then Return
            _fillPending = True
            BeginInvoke(New MethodInvoker(AddressOf FillList))
        End Sub

        Private Sub FillList()
            _fillPending = False
            Dim cb = Combo
            Updating = True
            Try
                cb.BeginUpdate()
                cb.Items.Clear()
                Dim p = Properties
                For Each row In p.Rows
                    cb.Items.Add(Convert.ToString(p.GetFieldValue(row, p.DisplayMember)))
                Next
                cb.EndUpdate()
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub ShowEditValue()
            Dim i = Properties.FindRow(Properties.ValueMember, EditValue)
            If i >= Combo.Items.Count Then i = -1
            Combo.SelectedIndex = i
        End Sub

        Protected Overrides Sub OnInnerTextChanged(sender As Object, e As EventArgs)
            OnTextChanged(e)
        End Sub

        Private Sub OnComboSelected(sender As Object, e As EventArgs)
            If Updating Then Return
            Dim i = Combo.SelectedIndex
            SetValueFromUser(If(i < 0 OrElse i >= Properties.Rows.Count, Nothing, Properties.GetFieldValue(Properties.Rows(i), Properties.ValueMember)))
        End Sub

        Public Overrides Property Text As String
            Get
                Dim i = ItemIndex
                Return If(i < 0, Properties.NullText, Convert.ToString(Properties.GetFieldValue(Properties.Rows(i), Properties.DisplayMember)))
            End Get
            Set(value As String)
                Dim i = Properties.FindRow(Properties.DisplayMember, value)
                If i >= 0 Then ItemIndex = i
            End Set
        End Property

        ''' <summary>The index in DataSource of the row EditValue stands for, or -1.</summary>
        Public Property ItemIndex As Integer
            Get
                Return Properties.FindRow(Properties.ValueMember, EditValue)
            End Get
            Set(value As Integer)
                EditValue = Properties.GetDataSourceValue(Properties.ValueMember, value)
            End Set
        End Property

        Public Function GetSelectedDataRow() As Object
            Dim i = ItemIndex
            Return If(i < 0, Nothing, Properties.Rows(i))
        End Function

        Public Function GetColumnValue(fieldName As String) As Object
            Dim i = ItemIndex
            Return If(i < 0, Nothing, Properties.GetFieldValue(Properties.Rows(i), fieldName))
        End Function
    End Class

    ''' <summary>A date editor on a DateTimePicker; EditValue is a Date, or Nothing shown blank.</summary>
    Public Class DateEdit
        Inherits PopupBaseEdit

        Public Event DateTimeChanged As EventHandler

        Public Sub New()
            AddHandler Picker.ValueChanged, AddressOf OnPickerChanged
            AddHandler Picker.CloseUp, Sub() RaiseClosed(PopupCloseMode.Normal)
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemDateEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemDateEdit)
            End Get
        End Property

        Private ReadOnly Property Picker As DateTimePicker
            Get
                Return DirectCast(Inner, DateTimePicker)
            End Get
        End Property

        Public Property DateTime As Date
            Get
                Return If(TypeOf EditValue Is Date, CDate(EditValue), Date.MinValue)
            End Get
            Set(value As Date)
                EditValue = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return If(TypeOf EditValue Is Date, CDate(EditValue).ToString(DateFormat()), "")
            End Get
            Set(value As String)
                Dim d As Date
                EditValue = If(Date.TryParse(value, d), CObj(d), Nothing)
            End Set
        End Property

        ' The picker shows the mask or display format given as a date pattern; "d" and the like stay standard.
        Private Function DateFormat() As String
            For Each f In {Properties.Mask.EditMask, Properties.DisplayFormat.FormatString, Properties.EditFormat.FormatString}
                If f IsNot Nothing AndAlso f.Length > 1 AndAlso Not f.Contains("{") Then Return f
                If f IsNot Nothing AndAlso f.Length = 1 Then
                    Try
                        Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.GetAllDateTimePatterns(f(0))(0)
                    Catch ex As FormatException
                    End Try
                End If
            Next
            Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
        End Function

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Picker.Enabled = Not Properties.ReadOnly
            Updating = True
            Try
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub ShowEditValue()
            Picker.Format = DateTimePickerFormat.Custom
            If TypeOf EditValue Is Date Then
                Dim d = CDate(EditValue)
                ' Dates outside the picker's range are shown clamped to it while EditValue keeps
                ' the date as given, whereas DevExpress shows such dates as they are.
                If d < Picker.MinDate Then d = Picker.MinDate
                If d > Picker.MaxDate Then d = Picker.MaxDate
                Picker.Value = d
                Picker.CustomFormat = DateFormat()
            Else
                Picker.Value = Date.Today
                Picker.CustomFormat = " "
            End If
        End Sub

        Private Sub OnPickerChanged(sender As Object, e As EventArgs)
            If Updating Then Return
            Picker.CustomFormat = DateFormat()
            SetValueFromUser(Picker.Value)
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            RaiseEvent DateTimeChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class TimeEdit
        Inherits DateEdit

        ''' <summary>
        ''' Here TimeEdit derives from DateEdit and keeps its RepositoryItemDateEdit properties,
        ''' while DevExpress derives it from BaseSpinEdit with RepositoryItemTimeEdit. With no mask
        ''' or format set, ShowEditValue applies the short date pattern, so the picker shows a date.
        ''' </summary>
        Protected Overrides Function CreateInnerControl() As Control
            Return New DateTimePicker With {.Format = DateTimePickerFormat.Time, .ShowUpDown = True}
        End Function
    End Class

    ''' <summary>A number editor on a NumericUpDown; MinValue = MaxValue = 0 means no limits.</summary>
    Public Class SpinEdit
        Inherits ButtonEdit

        Public Sub New()
            AddHandler Spin.ValueChanged, AddressOf OnSpinChanged
            EditValue = 0D
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New NumericUpDown With {.Minimum = Decimal.MinValue, .Maximum = Decimal.MaxValue}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemSpinEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemSpinEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemSpinEdit)
            End Get
        End Property

        Protected Overrides ReadOnly Property HasOwnDropDown As Boolean
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property Spin As NumericUpDown
            Get
                Return DirectCast(Inner, NumericUpDown)
            End Get
        End Property

        Public Property Value As Decimal
            Get
                Return If(EditValue Is Nothing OrElse IsDBNull(EditValue), 0D, CDec(EditValue))
            End Get
            Set(value As Decimal)
                EditValue = value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Spin.Text
            End Get
            Set(value As String)
                Dim d As Decimal
                If Decimal.TryParse(value, d) Then Me.Value = d
            End Set
        End Property

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Dim p = Properties
            Updating = True
            Try
                Spin.ReadOnly = p.ReadOnly
                Spin.Increment = p.Increment
                If p.MinValue = 0 AndAlso p.MaxValue = 0 Then
                    Spin.Minimum = Decimal.MinValue : Spin.Maximum = Decimal.MaxValue
                Else
                    Spin.Minimum = p.MinValue : Spin.Maximum = Math.Max(p.MinValue, p.MaxValue)
                End If
                Dim m = System.Text.RegularExpressions.Regex.Match(p.Mask.EditMask & p.DisplayFormat.FormatString, "^[nNfF](\d+)")
                Spin.DecimalPlaces = If(m.Success, CInt(m.Groups(1).Value), If(p.IsFloatValue AndAlso p.Increment <> Math.Floor(p.Increment), 2, 0))
                ShowEditValue()
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub ShowEditValue()
            Spin.Value = Math.Min(Spin.Maximum, Math.Max(Spin.Minimum, Value))
        End Sub

        Protected Overrides Sub OnInnerTextChanged(sender As Object, e As EventArgs)
            OnTextChanged(e)
        End Sub

        Private Sub OnSpinChanged(sender As Object, e As EventArgs)
            If Not Updating Then SetValueFromUser(Spin.Value)
        End Sub
    End Class

    ''' <summary>A colour editor: a button showing the colour that opens a ColorDialog.</summary>
    Public Class ColorEdit
        Inherits PopupBaseEdit

        Public Sub New()
            AddHandler Inner.Click, Sub() ShowPopup()
            EditValue = System.Drawing.Color.Empty
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New Button With {.FlatStyle = FlatStyle.Flat, .TextAlign = ContentAlignment.MiddleLeft}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemColorEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemColorEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemColorEdit)
            End Get
        End Property

        Public Property Color As Color
            Get
                If TypeOf EditValue Is Color Then Return CType(EditValue, Color)
                If TypeOf EditValue Is Integer Then Return System.Drawing.Color.FromArgb(CInt(EditValue))
                Return System.Drawing.Color.Empty
            End Get
            Set(value As Color)
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub ShowEditValue()
            Dim c = Color
            Inner.BackColor = If(c.IsEmpty, SystemColors.Window, c)
            Inner.ForeColor = If(c.GetBrightness() < 0.5 AndAlso Not c.IsEmpty, System.Drawing.Color.White, System.Drawing.Color.Black)
            Inner.Text = If(c.IsEmpty, "", If(c.IsNamedColor, c.Name, String.Format("{0}, {1}, {2}", c.R, c.G, c.B)))
        End Sub

        Protected Overrides Sub OnInnerTextChanged(sender As Object, e As EventArgs)
            OnTextChanged(e)
        End Sub

        Protected Overrides Sub OpenPopup()
            If Properties.ReadOnly Then Return
            ' A standard ColorDialog stands in for the colour palette popup that DevExpress shows
            ' below the editor.
            Using dlg As New ColorDialog With {.Color = Color, .FullOpen = True}
                If Properties.CustomColors IsNot Nothing Then dlg.CustomColors = Properties.CustomColors.Select(Function(c) c.R Or (CInt(c.G) << 8) Or (CInt(c.B) << 16)).ToArray()
                If dlg.ShowDialog(FindForm()) = DialogResult.OK Then
                    SetValueFromUser(dlg.Color)
                    ShowEditValue()
                End If
            End Using
            RaiseClosed(PopupCloseMode.Normal)
        End Sub
    End Class

    ''' <summary>A link on a LinkLabel; a click raises OpenLink and, unless handled, starts the link.</summary>
    Public Class HyperLinkEdit
        Inherits ButtonEdit

        Public Event OpenLink As OpenLinkEventHandler
        ''' <summary>
        ''' This value is stored only and nothing here reads it, so the border is not drawn as
        ''' DevExpress draws it.
        ''' </summary>
        Public Property BorderStyle As BorderStyles

        Public Sub New()
            AddHandler Link.LinkClicked, Sub() PerformOpenLink()
        End Sub

        Protected Overrides Function CreateInnerControl() As Control
            Return New LinkLabel With {.TextAlign = ContentAlignment.MiddleLeft}
        End Function

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemHyperLinkEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemHyperLinkEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemHyperLinkEdit)
            End Get
        End Property

        Private ReadOnly Property Link As LinkLabel
            Get
                Return DirectCast(Inner, LinkLabel)
            End Get
        End Property

        Protected Overrides Sub ShowEditValue()
            Link.Text = If(Properties.Caption <> "", Properties.Caption, Properties.GetDisplayText(EditValue))
        End Sub

        Protected Friend Overrides Sub OnPropertiesChanged()
            MyBase.OnPropertiesChanged()
            Link.LinkColor = Properties.LinkColor
            ShowEditValue()
        End Sub

        Public Sub PerformOpenLink()
            Dim e As New OpenLinkEventArgs(EditValue)
            RaiseEvent OpenLink(Me, e)
            If e.Handled OrElse e.EditValue Is Nothing Then Return
            Try
                Process.Start(Convert.ToString(e.EditValue))
            Catch ex As Exception
            End Try
        End Sub
    End Class

    ''' <summary>A text editor whose drop-down button shows Properties.PopupControl below it.</summary>
    Public Class PopupContainerEdit
        Inherits PopupBaseEdit

        Private _drop As ToolStripDropDown
        Private _host As ToolStripControlHost

        Protected Overrides Function CreateRepositoryItem() As RepositoryItem
            Return New RepositoryItemPopupContainerEdit
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemPopupContainerEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemPopupContainerEdit)
            End Get
        End Property

        Public Overrides ReadOnly Property IsPopupOpen As Boolean
            Get
                Return _drop IsNot Nothing AndAlso _drop.Visible
            End Get
        End Property

        Protected Overrides Sub OpenPopup()
            Dim pc = Properties.PopupControl
            If pc Is Nothing Then Return
            If _drop Is Nothing Then
                _drop = New ToolStripDropDown With {.AutoClose = Properties.CloseOnOuterMouseClick, .Padding = Padding.Empty}
                AddHandler _drop.Closed, Sub(s, a) OnDropClosed(a)
            End If
            If _host Is Nothing OrElse _host.Control IsNot pc Then
                _drop.Items.Clear()
                pc.Visible = True
                _host = New ToolStripControlHost(pc) With {.AutoSize = False, .Margin = Padding.Empty, .Padding = Padding.Empty, .Size = pc.Size}
                _drop.Items.Add(_host)
            End If
            pc.OwnerEdit = Me
            _drop.Show(Me, New Point(0, Height))
        End Sub

        Public Overrides Sub ClosePopup()
            If IsPopupOpen Then _drop.Close(ToolStripDropDownCloseReason.CloseCalled)
        End Sub

        Private Sub OnDropClosed(e As ToolStripDropDownClosedEventArgs)
            Updating = True
            Try
                Inner.Text = Properties.GetDisplayText(EditValue)
            Finally
                Updating = False
            End Try
            RaiseClosed(If(e.CloseReason = ToolStripDropDownCloseReason.CloseCalled, PopupCloseMode.Normal, PopupCloseMode.Cancel))
        End Sub
    End Class

    Public Class PopupContainerControl
        Inherits PanelControl

        Public Sub New()
            Visible = False
        End Sub

        Public Property OwnerEdit As PopupContainerEdit
    End Class

End Namespace
