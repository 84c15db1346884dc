''' <summary>
''' Shows the variables of one tariff zone in a grid. The constructor stores the zone code trimmed
''' and upper-cased. On load, the form looks up that code's display name in dtZonas, puts the name
''' in the group caption, and binds the grid to ADMIN_COMM_GET_Zonas_Variables for the code.
''' </summary>
Public Class frmADMIN_ZonasTarifarias_Variables

    Private _Zona As String = "NACIONAL"
    Private sZona_Desc As String = ""
    Dim dtVariables As New DataTable
    Dim bHayCambios As Boolean = False


    ''' <summary>
    ''' sZona must not be Nothing, because Trim is called on it directly.
    ''' </summary>
    Public Sub New(ByVal sZona As String)

        '  InitializeComponent() llamada al Diseñador de Windows Forms .
        InitializeComponent()


        '  Agregar cualquier inicialización después de la llamada a InitializeComponent().
        _Zona = sZona.Trim.ToUpper

    End Sub

    Private Sub frmADMIN_ZonasTarifarias_Variables_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Escape closes the form; the handler is wired to the form's own KeyUp.
        If e.KeyCode = Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PonSkinAdmin(Me, Me.LookAndFeel)
        Dim Resultado() As DataRow

        ' And does not short-circuit, so dtZonas.Rows is read even when the zone code is empty.
        If Not _Zona = String.Empty And dtZonas.Rows.Count > 0 Then
            Resultado = dtZonas.Select(String.Format("ID='{0}'", _Zona), "ID")
            If Resultado.Length > 0 Then
                ' Only the first matching row is used; with no match, sZona_Desc stays empty.
                sZona_Desc = Resultado(0)("Name")
            End If
        End If
        ' Loading runs even when the lookup found nothing, so the caption can show an empty
        ' description.
        Call CargarZonaTarifaria()
    End Sub

    Private Sub sbtPRE_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPRE_Editar.Click

    End Sub

    Private Sub sbtPRE_Nuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPRE_Nuevo.Click

    End Sub

    Private Sub sbtPRE_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPRE_Eliminar.Click

    End Sub

    Private Sub CargarZonaTarifaria()

        grpDatos.Text = String.Format(My.Resources.GUI.ITEMCAPTION_ZonaTarifaria, sZona_Desc)

        grdVariables.DataSource = ADMIN_COMM_GET_Zonas_Variables(_Zona)

    End Sub
End Class
