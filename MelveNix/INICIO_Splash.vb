Imports DevExpress.XtraEditors

''' <summary>
''' Pantalla de inicio que se muestra con SplashScreenManager mientras arranca la ventana principal
''' (frmMain_Load la cierra; WebAPI.vb la cierra y la vuelve a abrir alrededor de sus mensajes de error).
''' </summary>
Public Class INICIO_Splash
    Inherits DevExpress.XtraSplashScreen.SplashScreen

    Public Sub New()
        Dim pctLogo As New PictureBox With {.Image = imgBRANDING_Login_Logo, .SizeMode = PictureBoxSizeMode.Zoom,
                                            .Location = New Point(16, 16), .Size = New Size(96, 96)}
        Dim lblAplicacion As New LabelControl With {.Text = sBRANDING_AppName_Large, .Location = New Point(128, 24), .Size = New Size(300, 24)}
        lblAplicacion.Appearance.Font = New Font("Verdana", 12.0!, FontStyle.Bold)
        Dim lblVersion As New LabelControl With {.Text = "Versión " & clsFileVersion.GET_Info, .Location = New Point(128, 56), .Size = New Size(300, 18)}
        Dim lblEstado As New LabelControl With {.Text = "Iniciando...", .Location = New Point(128, 84), .Size = New Size(300, 18)}
        Dim pbEspera As New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Location = New Point(16, 126), .Size = New Size(412, 12)}

        Controls.AddRange(New Control() {pctLogo, lblAplicacion, lblVersion, lblEstado, pbEspera})
        ClientSize = New Size(444, 154)
        BackColor = Color.White
        Text = sBRANDING_AppName
    End Sub

End Class
