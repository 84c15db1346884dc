' Stand-in for DevExpress.XtraEditors.Repository (no registry serves DevExpress): the settings (Properties) of each
' editor, also used alone by grid columns and bar items. Called members only.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Mask

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _maxLength As Integer
        Private _passwordChar As Char = ChrW(0)

        Public ReadOnly Property Mask As New MaskProperties
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public Property NullText As String = ""
        Public Property NullValuePrompt As String = ""
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property ValidateOnEnterKey As Boolean
        Public Property UseSystemPasswordChar As Boolean
        Public Property CharacterCasing As CharacterCasing

        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value : OnChanged()
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return _passwordChar
            End Get
            Set(value As Char)
                _passwordChar = value : OnChanged()
            End Set
        End Property

        ''' <summary>The text shown for a value: DisplayFormat, or the mask when it is used as display format.</summary>
        Public Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If DisplayFormat.FormatType <> FormatType.None AndAlso DisplayFormat.FormatString <> "" Then Return DisplayFormat.GetDisplayText(value)
            ' In this stub a numeric mask formats the display text whether or not
            ' Mask.UseMaskAsDisplayFormat is set. DevExpress applies the mask to display text only
            ' when that flag is true.
            If Mask.MaskType = MaskType.Numeric AndAlso Mask.EditMask <> "" AndAlso IsNumeric(value) AndAlso Not TypeOf value Is String Then
                Try
                    Return CDec(value).ToString(Mask.EditMask)
                Catch ex As FormatException
                End Try
            End If
            Return Convert.ToString(value)
        End Function

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New TextEdit
        End Function
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical
        Public Property WordWrap As Boolean = True

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New MemoEdit
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private _textEditStyle As TextEditStyles

        Public Event ButtonClick As ButtonPressedEventHandler
        Public Event ButtonPressed As ButtonPressedEventHandler

        Public Sub New()
            AddHandler Buttons.Changed, Sub() OnChanged()
        End Sub

        Public ReadOnly Property Buttons As New EditorButtonCollection

        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value : OnChanged()
            End Set
        End Property

        Friend Sub RaiseButtonClick(sender As Object, e As ButtonPressedEventArgs)
            ' This stub raises both events at once, ButtonPressed first. DevExpress raises
            ' ButtonPressed when the mouse button goes down on the editor button and ButtonClick
            ' only when it is released over it.
            RaiseEvent ButtonPressed(sender, e)
            RaiseEvent ButtonClick(sender, e)
        End Sub

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New ButtonEdit
        End Function
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit
        Public Property PopupSizeable As Boolean = True
        Public Property ShowPopupShadow As Boolean = True
        Public Property ShowPopupCloseButton As Boolean = True
        Public Property PopupResizeMode As ResizeMode
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Public Sub New()
            AddHandler Items.Changed, Sub() OnChanged()
        End Sub

        Public ReadOnly Property Items As New ComboBoxItemCollection
        Public Property CaseSensitiveSearch As Boolean
        Public Property DropDownRows As Integer = 7

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New ComboBoxEdit
        End Function
    End Class

    Public Class RepositoryItemLookUpEditBase
        Inherits RepositoryItemPopupBase

        Private _dataSource As Object
        Private _displayMember As String = ""
        Private _valueMember As String = ""
        Private _list As IList
        Private _props As PropertyDescriptorCollection

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                Dim old = TryCast(_list, IBindingList)
                If old IsNot Nothing Then RemoveHandler old.ListChanged, AddressOf OnListChanged
                _dataSource = value
                _list = If(value Is Nothing, Nothing, ListBindingHelper.GetList(value, Nothing))
                _props = If(_list Is Nothing, Nothing, ListBindingHelper.GetListItemProperties(_list))
                Dim bl = TryCast(_list, IBindingList)
                If bl IsNot Nothing Then AddHandler bl.ListChanged, AddressOf OnListChanged
                OnChanged()
            End Set
        End Property

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If OwnerEdit IsNot Nothing Then OwnerEdit.OnDataChanged()
        End Sub

        Public Property DisplayMember As String
            Get
                Return _displayMember
            End Get
            Set(value As String)
                _displayMember = If(value, "") : OnChanged()
            End Set
        End Property

        Public Property ValueMember As String
            Get
                Return _valueMember
            End Get
            Set(value As String)
                _valueMember = If(value, "") : OnChanged()
            End Set
        End Property

        ''' <summary>The rows of DataSource (DataRowView for a table).</summary>
        Friend ReadOnly Property Rows As IList
            Get
                Return If(_list, New Object() {})
            End Get
        End Property

        ''' <summary>The value of the named field in the row; the row itself for an empty name.</summary>
        Friend Function GetFieldValue(row As Object, fieldName As String) As Object
            If row Is Nothing Then Return Nothing
            If String.IsNullOrEmpty(fieldName) OrElse _props Is Nothing Then Return row
            Dim pd = _props.Find(fieldName, True)
            Return If(pd Is Nothing, Nothing, pd.GetValue(row))
        End Function

        ''' <summary>The index of the row whose field holds the value, or -1.</summary>
        Friend Function FindRow(fieldName As String, value As Object) As Integer
            If value Is Nothing OrElse IsDBNull(value) Then Return -1
            For i = 0 To Rows.Count - 1
                If Object.Equals(GetFieldValue(Rows(i), fieldName), value) Then Return i
            Next
            Dim s = Convert.ToString(value)
            For i = 0 To Rows.Count - 1
                If Convert.ToString(GetFieldValue(Rows(i), fieldName)) = s Then Return i
            Next
            Return -1
        End Function

        Public Function GetDataSourceRowByKeyValue(keyValue As Object) As Object
            Dim i = FindRow(ValueMember, keyValue)
            Return If(i < 0, Nothing, Rows(i))
        End Function

        Public Function GetDisplayValueByKeyValue(keyValue As Object) As Object
            Dim i = FindRow(ValueMember, keyValue)
            Return If(i < 0, Nothing, GetFieldValue(Rows(i), DisplayMember))
        End Function

        Public Overrides Function GetDisplayText(value As Object) As String
            If _list Is Nothing Then Return MyBase.GetDisplayText(value)
            Dim i = FindRow(ValueMember, value)
            Return If(i < 0, NullText, Convert.ToString(GetFieldValue(Rows(i), DisplayMember)))
        End Function
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemLookUpEditBase

        Public ReadOnly Property Columns As New LookUpColumnInfoCollection
        Public Property ShowHeader As Boolean = True
        Public Property ShowFooter As Boolean = True
        Public Property HotTrackItems As Boolean = True
        Public Property BestFitMode As BestFitMode

        Public Function GetDataSourceRowIndex(column As LookUpColumnInfo, value As Object) As Integer
            Return FindRow(If(column Is Nothing, ValueMember, column.FieldName), value)
        End Function

        Public Function GetDataSourceRowIndex(fieldName As String, value As Object) As Integer
            Return FindRow(fieldName, value)
        End Function

        Public Function GetDataSourceValue(fieldName As String, rowIndex As Integer) As Object
            If rowIndex < 0 OrElse rowIndex >= Rows.Count Then Return Nothing
            Return GetFieldValue(Rows(rowIndex), fieldName)
        End Function

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New LookUpEdit
        End Function
    End Class

    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New TimeEdit
        End Function
    End Class

    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase
        Public ReadOnly Property VistaTimeProperties As New RepositoryItemTimeEdit
        Public Property VistaEditTime As DefaultBoolean = DefaultBoolean.Default
        Public Property VistaDisplayMode As DefaultBoolean = DefaultBoolean.Default

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New DateEdit
        End Function
    End Class

    Public Class RepositoryItemSpinEdit
        Inherits RepositoryItemButtonEdit

        Private _min, _max As Decimal

        Public Property Increment As Decimal = 1
        Public Property IsFloatValue As Boolean = True

        Public Property MinValue As Decimal
            Get
                Return _min
            End Get
            Set(value As Decimal)
                _min = value : OnChanged()
            End Set
        End Property

        Public Property MaxValue As Decimal
            Get
                Return _max
            End Get
            Set(value As Decimal)
                _max = value : OnChanged()
            End Set
        End Property

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New SpinEdit
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private _caption As String = ""

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : OnChanged()
            End Set
        End Property

        Public Property GlyphAlignment As HorzAlignment
        Public Property CheckStyle As CheckStyles
        Public Property PictureChecked As Image
        Public Property PictureUnchecked As Image
        Public Property PictureGrayed As Image
        Public Property AllowGrayed As Boolean
        Public Property AutoWidth As Boolean
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
        Public Property ValueGrayed As Object

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New CheckEdit
        End Function
    End Class

    Public Class RepositoryItemRadioGroup
        Inherits RepositoryItem

        Public Sub New()
            AddHandler Items.Changed, Sub() OnChanged()
        End Sub

        Public ReadOnly Property Items As New RadioGroupItemCollection
        Public Property Columns As Integer
        Public Property GlyphAlignment As HorzAlignment

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New RadioGroup
        End Function
    End Class

    Public Class RepositoryItemColorEdit
        Inherits RepositoryItemPopupBase
        Public Property ShowWebColors As Boolean = True
        Public Property ShowSystemColors As Boolean = True
        Public Property CustomColors As Color()

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New ColorEdit
        End Function
    End Class

    Public Class RepositoryItemHyperLinkEdit
        Inherits RepositoryItemButtonEdit
        Public Property LinkColor As Color = Color.Blue
        Public Property Image As Image
        Public Property Caption As String = ""

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New HyperLinkEdit
        End Function
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem

        Private _sizeMode As PictureSizeMode

        Public Property SizeMode As PictureSizeMode
            Get
                Return _sizeMode
            End Get
            Set(value As PictureSizeMode)
                _sizeMode = value : OnChanged()
            End Set
        End Property

        Public Property PictureAlignment As ContentAlignment = ContentAlignment.MiddleCenter

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New PictureEdit
        End Function
    End Class

    Public Class RepositoryItemImageEdit
        Inherits RepositoryItemPopupBase

        ''' <summary>
        ''' This stub creates a PictureEdit, a plain picture box, whereas DevExpress creates an
        ''' ImageEdit, a popup editor that shows the picture in a drop-down.
        ''' </summary>
        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New PictureEdit
        End Function
    End Class

    Public Class RepositoryItemProgressBar
        Inherits RepositoryItem
        Private _min As Integer, _max As Integer = 100

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value : OnChanged()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value : OnChanged()
            End Set
        End Property

        Public Property [Step] As Integer = 10
        ''' <summary>
        ''' In this stub the value is only stored, and ProgressBarControl never draws a title. In
        ''' DevExpress, setting it shows the position as text on the bar.
        ''' </summary>
        Public Property ShowTitle As Boolean

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New ProgressBarControl
        End Function
    End Class

    Public Class RepositoryItemTrackBar
        Inherits RepositoryItem
        Private _min As Integer, _max As Integer = 10

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value : OnChanged()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value : OnChanged()
            End Set
        End Property

        Public Property TickStyle As TickStyle = TickStyle.BottomRight
        Public Property TickFrequency As Integer = 1
    End Class

    Public Class RepositoryItemRangeTrackBar
        Inherits RepositoryItemTrackBar

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New RangeTrackBarControl
        End Function
    End Class

    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItemPopupBase
        Public Property PopupControl As PopupContainerControl
        Public Property CloseOnOuterMouseClick As Boolean = True

        Protected Overrides Function CreateEditorCore() As BaseEdit
            Return New PopupContainerEdit
        End Function
    End Class

    Public Structure TrackBarRange
        Public Sub New(minimum As Integer, maximum As Integer)
            Me.Minimum = minimum : Me.Maximum = maximum
        End Sub
        Public Property Minimum As Integer
        Public Property Maximum As Integer
    End Structure

End Namespace
