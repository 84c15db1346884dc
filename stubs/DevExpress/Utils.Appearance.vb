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
        Public Property BackColor As Color = Color.Empty
        Public Property BackColor2 As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Font As Font = Control.DefaultFont
        Public Property Image As Image
        Public Property GradientMode As Drawing2D.LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
        ''' <summary>Raised when a value is changed through Assign.</summary>
        Public Event Changed As EventHandler

        Public Sub Assign(source As AppearanceObject)
            BackColor = source.BackColor : BackColor2 = source.BackColor2 : ForeColor = source.ForeColor
            BorderColor = source.BorderColor : Font = source.Font : Image = source.Image
            RaiseEvent Changed(Me, EventArgs.Empty)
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
