''' <summary>
''' Dialog that lists the tariff templates of the zone passed to the constructor, then lets the user
''' pick one, set a start date and edit a name. Closing fills the read-only properties, which the
''' caller reads afterwards. IDTarifa stays 0 when the user cancels or closes without accepting, so
''' a caller can treat 0 as no choice.
''' </summary>
Public Class frmADMIN_SeleccionarPlantillaTarifas
    Private _Zona As String = ""
    Private _IDTarifa As Integer = 0
    Private _Desde As DateTime = Now().Date
    Private _Nombre As String = ""

    Private Sub frmAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, LookAndFeel)
        dteDesde.DateTime = Now()
        Me.BringToFront()
    End Sub

    Public Sub New(ByVal sZona As String)

        ' Llamada necesaria para el diseñador.
        _Zona = sZona
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        CargarPlantillas()
        AddHandler btnCancelar.Click, AddressOf btnCancelar_Click
    End Sub

    Public ReadOnly Property IDTarifa() As Integer
        Get
            Return _IDTarifa
        End Get
    End Property

    Public ReadOnly Property FechaDesde() As Date
        Get
            Return _Desde
        End Get
    End Property

    Public ReadOnly Property Nombre() As String
        Get
            Return _Nombre
        End Get
    End Property

    Private Sub CargarPlantillas()
        Dim tblPlantillas As New DataTable
        ' With an empty zone the list is bound to an empty table, so accepting can only show the
        ' warning.
        If _Zona <> "" Then
            tblPlantillas = GET_PidePlantillasDeTarifa(_Zona)
        End If
        lbcTAR_Plantillas.DataSource = tblPlantillas
    End Sub

    Private Sub sbtAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtAceptar.Click
        ' When either check is true the click does nothing: the dialog stays open and no values
        ' change.
        If ES_USUARIO_DE_PRUEBAS() Then
            Exit Sub
        End If
        If ES_AGRUPACION_DE_PRUEBAS() Then
            Exit Sub
        End If
        Dim sID As String = ""
        ' If reading the selected value throws, sID stays empty, IsNumeric fails and the warning
        ' branch runs.
        Try
            sID = lbcTAR_Plantillas.SelectedValue
        Catch ex As Exception
        End Try
        If IsNumeric(sID) Then
            _IDTarifa = CInt(sID)
            ' An empty date editor leaves _Desde at today's date.
            If dteDesde.EditValue IsNot Nothing Then _Desde = dteDesde.DateTime.Date
            _Nombre = txtNombre.Text.Trim
            Me.Close()
        Else
            _IDTarifa = 0
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show("Seleccione un elemento de la lista...", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _IDTarifa = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picking a template copies its displayed text into the name box, which the user may still
    ''' edit before accepting.
    ''' </summary>
    Private Sub lbcTAR_Plantillas_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbcTAR_Plantillas.SelectedValueChanged
        Try
            txtNombre.Text = lbcTAR_Plantillas.Text
        Catch ex As Exception

        End Try
    End Sub
End Class
