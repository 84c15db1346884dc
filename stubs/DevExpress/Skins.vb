' Stand-in for DevExpress.LookAndFeel, DevExpress.Skins, DevExpress.UserSkins and DevExpress.XtraSplashScreen:
' a skin name is only recorded (nothing is painted); the splash manager shows and closes the given form.
Namespace DevExpress.LookAndFeel

    Public Class UserLookAndFeel
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel()
        Public Property SkinName As String = "iMaginary"
        Public Property UseDefaultLookAndFeel As Boolean = True

        ''' <summary>
        ''' Only records the name; unlike DevExpress, no form is repainted in the new skin.
        ''' </summary>
        Public Sub SetSkinStyle(skinName As String)
            Me.SkinName = skinName
        End Sub
    End Class

    Public Class LookAndFeelHelper
        Public Shared Sub ForceDefaultLookAndFeelChanged()
        End Sub
    End Class

End Namespace

Namespace DevExpress.Skins

    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager()
        ' The skin names a gallery offers; only the name is kept when one is chosen.
        Public ReadOnly Property SkinNames As New List(Of String) From {
            "DevExpress Style", "The Asphalt World", "iMaginary", "Black", "Seven", "Money Twins",
            "Office 2010 Black", "Sharp Plus", "Pumpkin"}

        Public Sub RegisterAssembly(assembly As System.Reflection.Assembly)
        End Sub

        Public Shared Sub EnableFormSkins()
        End Sub

        Public Shared Sub EnableMdiFormSkins()
        End Sub
    End Class

End Namespace

Namespace DevExpress.UserSkins

    Public Class BonusSkins
    End Class

    Public Class OfficeSkins
    End Class

End Namespace

Namespace DevExpress.XtraSplashScreen

    Public Class SplashScreen
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
        End Sub
    End Class

    Public Class SplashScreenManager
        Private Shared _form As Form

        ''' <summary>
        ''' parentForm and both fade flags are ignored, so the splash form appears at once without
        ''' fading.
        ''' </summary>
        Public Shared Sub ShowForm(parentForm As Form, splashFormType As Type, useFadeIn As Boolean, useFadeOut As Boolean, throwExceptionIfAlreadyOpened As Boolean)
            If _form IsNot Nothing AndAlso Not _form.IsDisposed Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("Splash form already shown")
                Return
            End If
            _form = CType(Activator.CreateInstance(splashFormType), Form)
            _form.Show()
            _form.Refresh()
        End Sub

        Public Shared Sub CloseForm(throwExceptionIfAlreadyClosed As Boolean)
            If _form Is Nothing OrElse _form.IsDisposed Then
                If throwExceptionIfAlreadyClosed Then Throw New InvalidOperationException("No splash form shown")
                Return
            End If
            _form.Close()
            _form = Nothing
        End Sub
    End Class

End Namespace
