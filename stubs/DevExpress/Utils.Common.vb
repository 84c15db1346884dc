' Stand-in for DevExpress.Utils (no registry serves DevExpress): format info, shortcuts, image collections and the
' shared enums. Called members only.
Imports System.ComponentModel

Namespace DevExpress.Utils

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    Public Enum Locations
        [Default] = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
    End Enum

    Public Enum ToolTipIconType
        None = 0
        Application = 1
        Asterisk = 2
        [Error] = 3
        Exclamation = 4
        Hand = 5
        Information = 6
        Question = 7
        Warning = 8
    End Enum

    Public Enum ToolTipType
        [Default] = 0
        Standard = 1
        SuperTip = 2
    End Enum

    ''' <summary>A display or edit format: FormatString applied to values by FormatType.</summary>
    <TypeConverter(GetType(ExpandableObjectConverter))>
    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""

        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(value)
            Dim fs As String = If(FormatString.Contains("{"), FormatString, "{0:" & FormatString & "}")
            Try
                Return String.Format(fs, value)
            Catch ex As FormatException
                Return Convert.ToString(value)
            End Try
        End Function
    End Class

    Public Class KeyShortcut
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public ReadOnly Property Key As Keys
    End Class

    ''' <summary>Serialized images of an ImageCollection; the resources here hold none.</summary>
    <Serializable>
    Public Class ImageCollectionStreamer
    End Class

    Public Class ImageCollectionImages
        Inherits Collections.ObjectModel.Collection(Of Image)
        Private ReadOnly _keys As New Dictionary(Of Integer, String)

        Public Sub SetKeyName(index As Integer, name As String)
            _keys(index) = name
        End Sub

        Public Overloads Function IndexOf(name As String) As Integer
            For Each kv In _keys
                If kv.Value = name Then Return kv.Key
            Next
            Return -1
        End Function

    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Images As New ImageCollectionImages
        ''' <summary>
        ''' Assigning a stream loads no images here, unlike DevExpress, where the stream fills
        ''' Images.
        ''' </summary>
        Public Property ImageStream As ImageCollectionStreamer

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Text
    Public Class TextUtils
        Public Shared Function GetStringSize(g As Graphics, text As String, font As Font) As Size
            Return Size.Ceiling(g.MeasureString(text, font))
        End Function
    End Class
End Namespace

' GraphicsCache stays out of a DevExpress.Utils.Drawing namespace: files importing DevExpress.Utils write Drawing.Color
' for System.Drawing, and such a namespace would hide it.
Namespace DevExpress.Utils
    ''' <summary>Drawing calls on a Graphics, as handed to custom-draw events.</summary>
    Public Class GraphicsCache
        Public Sub New(g As Graphics)
            Graphics = g
        End Sub
        Public ReadOnly Property Graphics As Graphics

        Public Sub FillRectangle(brush As Brush, r As Rectangle)
            Graphics.FillRectangle(brush, r)
        End Sub

        Public Sub DrawString(text As String, font As Font, brush As Brush, r As Rectangle, format As StringFormat)
            Graphics.DrawString(text, font, brush, r, format)
        End Sub
    End Class
End Namespace
