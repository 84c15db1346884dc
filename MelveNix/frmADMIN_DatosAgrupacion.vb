' A dialog for editing a grouping's description and notes. The constructor stores the grouping ID.
' On load, when the ID is positive, the form fills both text boxes from the first row returned for
' that ID. On save, it sends a set command synchronously and turns the reply into DialogResult OK
' or Cancel, which the caller reads once the form has closed.
Option Explicit On
Option Strict On

Imports DevExpress.XtraEditors

<System.Runtime.InteropServices.Guid("5E1DB66E-634B-4CE1-B073-80B864632200")> _
Public Class frmADMIN_DatosAgrupacion
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim TB_DatosAgrupacion As DataTable

        Me.Icon = My.Resources.ADMIN
        mdlADMIN_GUI.PonSkinAdmin(Me, Me.LookAndFeel)

        ' A negative ID is treated as 0, and an ID of 0 skips loading, so the fields open empty.
        If (m_IDAgrupacion < 0) Then m_IDAgrupacion = 0

        If (m_IDAgrupacion > 0) Then
            TB_DatosAgrupacion = mdlADMIN_Comunicaciones.ADMIN_COMM_GET_DatosAgrupacion(m_IDAgrupacion)
            If (Not (TB_DatosAgrupacion Is Nothing)) Then
                If (TB_DatosAgrupacion.Rows.Count > 0) Then
                    ' Only the first returned row is used, and its columns are read by name.
                    Me.txtAgrupacion_Descripcion.Text = CStr(TB_DatosAgrupacion.Rows(0).Item("Agrupacion"))
                    Me.txtAgrupacion_Observaciones.Text = CStr(TB_DatosAgrupacion.Rows(0).Item("Observaciones"))
                End If
            End If
        End If

        Me.txtAgrupacion_Descripcion.Focus()
    End Sub

    Public Sub New(ByVal IDAgrupacion As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        m_IDAgrupacion = IDAgrupacion
    End Sub

    ''' <summary>
    ''' The constructor sets this before Load runs, and both Load and the save handler read it.
    ''' </summary>
    Private m_IDAgrupacion As Integer = 0

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub sbtGROUP_Guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGROUP_Guardar.Click
        Dim sComm As String, sRes As String

        ' Either guard stops the save before anything is sent. The form then stays open with no
        ' DialogResult set.
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        sComm = mdlADMIN_Comunicaciones.ADMIN_SET_GROUP(m_IDAgrupacion, Me.txtAgrupacion_Descripcion.Text, Me.txtAgrupacion_Observaciones.Text)
        sRes = mdlComunicacion.COMM_GET_Envio_SINCRONO(sComm, mdlComunicacion.OPC_EsperaComunicacion)
        sRes = sRes.Trim()
        ' After trimming, any reply that lacks "SET=OK" counts as a failure: the user sees a
        ' warning and the result is Cancel. The form closes in both cases.
        If (Not (sRes.Contains("SET=OK"))) Then
            Beep()
            XtraMessageBox.Show("La Agrupación no se ha podido establecer", "Atención", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If

        Me.Close()
    End Sub

End Class
