' Dialog that collects a sample date range, a day-type option and a start date, then passes them
' with the grouping ID to EXEC_NuevoModeloDesdeAsistente to create an automatic model. On load it
' gets the client and grouping values from fMainForm and fills default dates. The earliest allowed
' start date is stored on load, and the start date editor is held to it on every change. On close,
' the form's Key is removed from the open-forms collection.
Imports DevExpress.XtraEditors
Public Class sxfrADMIN_AsistenteModelos

    ''' <summary>
    ''' Key under which this form is tracked in cllFormsAbiertos_OtrosNoVinculados; while it is
    ''' empty, CerrarVentana removes nothing.
    ''' </summary>
    Private m_Key As String = ""
    Dim iIDCliente As Int32 = 0
    Dim iIDAgrupacion As Int32 = 0
    Dim sAgrupacion As String = ""

    ''' <summary>
    ''' Lower bound for dteAplicarDesde, set once on load.
    ''' </summary>
    Dim dAplicarDesde As Date


    Public Property Key() As String
        Get
            Key = m_Key
        End Get

        Set(ByVal Value As String)
            m_Key = Value

        End Set
    End Property

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    Public Sub CerrarVentana()
        If (m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) = True) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

#Region "Carga del formulario"

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without a connection the form keeps its zero and empty defaults.
        If fMainForm.EXISTE_CONEXION = False Then
            Exit Sub
        End If
        fMainForm.PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        Me.Text = My.Resources.GUI.FORMCAPTION_ADMIN_AsistenteModelos

        Call PonSkinAdmin(Me, Me.LookAndFeel)

        lblMedicion.Text = sAgrupacion

        ' Example: loaded on 15 March, the range is 15 Feb to 14 March, and the start date is 15
        ' March for a fiscal counter, otherwise 16 March.
        Dim dHoy As Date = Now.Date
        dteDesde.DateTime = dHoy.AddMonths(-1)
        dteHasta.DateTime = dHoy.AddDays(-1)
        If fMainForm.ObtenerDelComboMedidores_EsContadorFiscal Then
            dAplicarDesde = dHoy
        Else
            dAplicarDesde = dHoy.AddDays(1)
        End If
        dteAplicarDesde.DateTime = dAplicarDesde

    End Sub

#End Region

    Private Sub sbtCrear_Click(sender As Object, e As Object) Handles sbtCrear.Click
        ' Only the date parts of the editors are sent.
        Dim bExito As Boolean = EXEC_NuevoModeloDesdeAsistente(iIDAgrupacion, dteDesde.DateTime.Date, dteHasta.DateTime.Date, rdgTiposDias.EditValue, dteAplicarDesde.DateTime.Date)
        Beep()
        If bExito Then
            XtraMessageBox.Show("El 'Modelo Automático' ha sido creado correctamente", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The form closes only on success, so after a failure the user can change values and
            ' retry.
            Me.Close()
        Else
            XtraMessageBox.Show("Ha ocurrido algún error al crear el 'Modelo Automático'", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub rdgTiposDias_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rdgTiposDias.SelectedIndexChanged
        Dim iOpcion = rdgTiposDias.EditValue
        ' Any value other than 2 or 3, including no selection, shows the first description.
        Select Case iOpcion
            Case 2
                lblInfo.Text = lblDescr_TipoSemana2.Text
            Case 3
                lblInfo.Text = lblDescr_TipoSemana3.Text
            Case Else
                lblInfo.Text = lblDescr_TipoSemana1.Text
        End Select
    End Sub

    Private Sub dteAplicarDesde_EditValueChanged(sender As Object, e As EventArgs) Handles dteAplicarDesde.EditValueChanged
        ' Resetting the editor raises this event again, but the value then equals the bound, so no
        ' second message appears.
        If dteAplicarDesde.EditValue < dAplicarDesde Then
            dteAplicarDesde.DateTime = dAplicarDesde
            Beep()
            XtraMessageBox.Show("El 'Modelo automático' no puede aplicarse antes de la fecha indicada", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub sbtIrADetalles_Click(sender As Object, e As EventArgs) Handles sbtIrADetalles.Click
        fMainForm.AbrirFormDesdeRibbon(iIDCliente, iIDAgrupacion, sAgrupacion, "DETALLESPORAGRUPACION", My.Resources.GUI.FORMCAPTION_DetallesPorAgrupacion)
    End Sub
End Class
