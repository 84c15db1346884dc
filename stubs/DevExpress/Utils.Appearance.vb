' Stand-in for DevExpress.Utils (no registry serves DevExpress): the appearance objects and enums the
' other stand-in controls share. Called members only; nothing is painted.
Imports System.ComponentModel

Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
        Wrap = 1
        NoWrap = 2
    End Enum

    Public Enum Trimming
        [Default] = 0
        None = 1
        Character = 2
        Word = 3
        EllipsisCharacter = 4
        EllipsisWord = 5
        EllipsisPath = 6
    End Enum

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
        Public Property UseBorderColor As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
        Public Property Trimming As Trimming
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class AppearanceObject
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _font As Font = Control.DefaultFont
        Private _image As Image
        Public Property BackColor2 As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty

        ''' <summary>
        ''' Setting a colour, the font or the image leaves Options untouched here, whereas
        ''' DevExpress turns on the matching option, such as UseBackColor or UseFont.
        ''' </summary>
        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value : OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value : OnChanged()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value : OnChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value : OnChanged()
            End Set
        End Property
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
        ''' <summary>Raised when a colour, the font or the image is set, or through Assign.</summary>
        Public Event Changed As EventHandler

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Assign copies only the colours, font and image here; DevExpress also copies Options,
        ''' TextOptions and GradientMode.
        ''' </summary>
        Public Sub Assign(source As AppearanceObject)
            _backColor = source.BackColor : BackColor2 = source.BackColor2 : _foreColor = source.ForeColor
            BorderColor = source.BorderColor : _font = source.Font : _image = source.Image
            OnChanged()
        End Sub

        Public Function GetStringFormat() As StringFormat
            Dim sf As New StringFormat
            sf.Alignment = If(TextOptions.HAlignment = HorzAlignment.Far, StringAlignment.Far, If(TextOptions.HAlignment = HorzAlignment.Center, StringAlignment.Center, StringAlignment.Near))
            sf.LineAlignment = If(TextOptions.VAlignment = VertAlignment.Bottom, StringAlignment.Far, If(TextOptions.VAlignment = VertAlignment.Center, StringAlignment.Center, StringAlignment.Near))
            Return sf
        End Function
    End Class

    Public Class AppearanceObjectEx
        Inherits AppearanceObject
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

End Namespace
