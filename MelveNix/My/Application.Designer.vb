Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        ' Configuración, rutas y login antes de la ventana principal; sin login no hay ventana.
        Protected Overrides Sub OnCreateMainForm()
            If Not Global.MelveNix.mdlGeneral.INICIO_Aplicacion() Then End
            Me.MainForm = Global.MelveNix.mdlGeneral.fMainForm
        End Sub
    End Class
End Namespace
