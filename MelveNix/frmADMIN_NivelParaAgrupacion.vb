' Shows a dialog that edits one level of a grouping: its upper threshold, description and color.
' The constructor fills the controls and the preview panel from the caller's values. Accepting
' parses the threshold, saves through EXEC_NivelPorAgrupacion and closes. The caller then reads
' OK, Hasta, Descripcion and Color.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraReports.UI

Public Class frmADMIN_NivelParaAgrupacion

    Private _IDAgrupacion As Integer = 0
    Private _IDNivel As Integer = 0
    ''' <summary>
    ''' Stays False until the accept path finishes, so cancelling or an early exit leaves OK False.
    ''' </summary>
    Private bOK As Boolean = False


    Private Sub frmAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, Me.LookAndFeel)
    End Sub


    ''' <summary>
    ''' The two ids are kept only to pass to EXEC_NivelPorAgrupacion when the user accepts.
    ''' </summary>
    Public Sub New(ByVal iIDAgrupacion As Integer, ByVal iIDNivel As Integer, ByVal dNivel As Double, ByVal sDescripcion As String, ByVal cColor As Color)
        MyBase.New()

        _IDAgrupacion = iIDAgrupacion
        _IDNivel = iIDNivel
        'Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Option Strict Off lets the Double be assigned to Text without an explicit conversion.
        txtNIV_NivelHasta.Text = dNivel
        ceNIV_Color.EditValue = cColor
        txtNIV_Descripcion.Text = sDescripcion


        ' The sample panel shows white as its first background color and the chosen color as its
        ' second.
        pnlNIV_Muestra.Appearance.BackColor = Color.White
        pnlNIV_Muestra.Appearance.BackColor2 = cColor

    End Sub

    Private Sub Salir()
        Me.Close()
    End Sub

    Private Sub sbtNIV_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtNIV_Cancelar.Click
        Salir()
    End Sub

    Private Sub sbtNIV_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtNIV_Aceptar.Click

        ' If either check returns True, the click ends without saving, and the form stays open
        ' with OK still False.
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub

        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Dim dNivelHasta As Double = 0.0
        ' Non-numeric text, such as "abc", saves a threshold of 0.0.
        If IsNumeric(txtNIV_NivelHasta.Text) Then
            dNivelHasta = CDbl(txtNIV_NivelHasta.Text)
        End If

        Dim iRes As Integer = EXEC_NivelPorAgrupacion(_IDAgrupacion,
                                                      _IDNivel,
                                                      dNivelHasta,
                                                      txtNIV_Descripcion.Text.Trim,
                                                      ceNIV_Color.EditValue)
        bOK = True

        Salir()

    End Sub

    Public ReadOnly Property OK() As Boolean
        Get
            Return bOK
        End Get
    End Property

    Public ReadOnly Property Hasta() As Double
        Get

            Dim dHasta As Double = 0.0
            ' Uses the same parsing as the accept handler, so Hasta matches the value that was
            ' saved.
            If IsNumeric(txtNIV_NivelHasta.Text) Then
                dHasta = CDbl(txtNIV_NivelHasta.Text)
            End If

            Return dHasta
        End Get
    End Property

    Public ReadOnly Property Descripcion() As String
        Get
            Return txtNIV_Descripcion.Text.ToString.Trim
        End Get
    End Property

    Public ReadOnly Property Color() As Color
        Get
            Return ceNIV_Color.EditValue
        End Get
    End Property

    Private Sub ceNIV_Color_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ceNIV_Color.EditValueChanged

        ' Reads EditValue by late binding on sender, which Option Strict Off allows.
        Dim cColor As Color = sender.editvalue

        pnlNIV_Muestra.Appearance.BackColor = Color.White
        pnlNIV_Muestra.Appearance.BackColor2 = cColor

    End Sub

End Class
