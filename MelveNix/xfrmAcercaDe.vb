' Shows a version label and closes itself on a click of the form, the version label or the close
' picture, or on Escape, while the close picture swaps between two branding images as the pointer
' enters and leaves it.
Imports DevExpress.XtraEditors

Public Class xfrmAcercaDe

#Region " PROPIEDADES "

    Private _version As String = String.Empty
    ''' <summary>
    ''' Setting this refreshes the label at once, so a value of "2.1" shows "Versión 2.1"; the label
    ''' must already exist.
    ''' </summary>
    Public Property Version() As String
        Get
            Return _version
        End Get
        Set(ByVal value As String)
            _version = value
            lblVersion.Text = "Versión " & _version
        End Set
    End Property

#End Region

#Region " EVENTOS "

    Private Sub Form_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        Cerrar()
    End Sub

    ''' <summary>
    ''' Only Escape closes the form; other keys are ignored.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Cerrar()
        End If
    End Sub

    ''' <summary>
    ''' Every close path goes through here.
    ''' </summary>
    Private Sub Cerrar()
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Draws the background image unscaled from the top-left corner rather than tiled or
        ' stretched.
        Me.BackgroundImageLayout = Windows.Forms.ImageLayout.None
    End Sub

    Private Sub lblVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        Cerrar()
    End Sub

    Private Sub pctCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctCerrar.Click
        Cerrar()
    End Sub

    Private Sub pctCerrar_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctCerrar.MouseEnter
        pctCerrar.Image = My.Resources.Branding.stop_on
    End Sub

    Private Sub pctCerrar_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctCerrar.MouseLeave
        ' Restores the image set on MouseEnter, so the hover look never sticks.
        pctCerrar.Image = My.Resources.Branding.stop_off
    End Sub

#End Region

End Class
