' An about-box style form whose public properties write caller-supplied branding straight into its
' controls, so values appear as soon as they are set. Only Version keeps its own copy; the other
' properties read back from the control they fill. Clicking the form or most of its controls, or
' pressing Escape, goes through Cerrar to close it. The close picture swaps between two resource
' images as the pointer enters and leaves.
Imports DevExpress.XtraEditors.Controls

Public Class xfrmAcercaDe_Branding

    ''' <summary>
    ''' Holds the bare value, so the getter does not return the prefixed label text.
    ''' </summary>
    Dim _version As String = ""

    Public Property Version() As String
        Get
            Return _version
        End Get
        Set(ByVal value As String)
            _version = value
            ' For example, setting "2.1" displays "Versión 2.1", while Version still returns
            ' "2.1".
            lblVersion.Text = "Versión " & _version
        End Set
    End Property

    Public Property Partner() As String
        Get
            Return lblLinea1.Text
        End Get
        Set(ByVal value As String)
            lblLinea1.Text = value
        End Set
    End Property


    Public Property Hipervinculo() As String
        Get
            ' CStr turns a Nothing EditValue into an empty string instead of failing.
            Return CStr(hypLinea2.EditValue)
        End Get
        Set(ByVal value As String)
            hypLinea2.EditValue = value
        End Set
    End Property

    Public Property Telefono() As String
        Get
            Return lblLinea3.Text
        End Get
        Set(ByVal value As String)
            lblLinea3.Text = value
        End Set
    End Property


    Public Property LOGO() As Image
        Get
            Return pctLogo.Image
        End Get
        Set(ByVal value As Image)
            pctLogo.Image = value
        End Set
    End Property


    Private Sub Form_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        Cerrar()
    End Sub
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Any key other than Escape is ignored.
        If e.KeyCode = Keys.Escape Then
            Cerrar()
        End If
    End Sub

    ''' <summary>
    ''' The one close path shared by every click and key handler below.
    ''' </summary>
    Private Sub Cerrar()
        Me.Close()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' ImageLayout.None draws any background image at its natural size from the top-left,
        ' without tiling or stretching.
        BackgroundImageLayout = ImageLayout.None

    End Sub

    Private Sub lblVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblVersion.Click
        Cerrar()
    End Sub

    Private Sub pctCerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctCerrar.Click
        Cerrar()

    End Sub

    Private Sub pnlPie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPie.Click
        Cerrar()
    End Sub

    Private Sub lblCopyRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCopyRight.Click
        Cerrar()
    End Sub

    Private Sub pctCerrar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctCerrar.MouseEnter
        pctCerrar.Image = My.Resources.Branding.stop_on
    End Sub

    Private Sub pctCerrar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctCerrar.MouseLeave
        pctCerrar.Image = My.Resources.Branding.stop_off
    End Sub

    Private Sub pctLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctLogo.Click
        Cerrar()
    End Sub

    Private Sub lblLinea3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinea3.Click
        Cerrar()
    End Sub

    Private Sub lblLinea1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLinea1.Click
        Cerrar()

    End Sub

    ''' <summary>
    ''' Opening the link does not call Cerrar, unlike clicks on the other lines.
    ''' </summary>
    Private Sub hypLinea2_OpenLink(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.OpenLinkEventArgs) Handles hypLinea2.OpenLink
    End Sub


End Class
