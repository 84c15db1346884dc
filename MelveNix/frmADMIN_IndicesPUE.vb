' Manages one client's list of PUE records. Setting IDCliente loads the authorised groupings into
' lookup sources, binds the client's records to the grid and shows the client's day count. Nuevo,
' Editar and Eliminar act on the grid, and ActivaEditores switches between a browse mode and an
' edit mode in which Guardar and Cancelar take the place of Nuevo and Eliminar. Guardar sends the
' record through ADMIN_SET_PUE and then copies the result into the bound table rather than
' reloading it. A separate button changes the day count stored for the client, and Key ties the
' form to the open-forms collection until it closes.
Imports System.Windows.Forms
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Math
Imports System.Data.SqlClient
Imports System.Drawing

Public Class frmADMIN_IndicesPUE
    ''' <summary>
    ''' Stays 0 until IDCliente is assigned, so the load and the save calls both rely on that
    ''' assignment happening first.
    ''' </summary>
    Private _IDCliente As Integer = 0
    Private _cliente As String = ""
    Private dtIndices As New DataTable
    ''' <summary>
    ''' Shared by the grid's repository lookup and both lookup editors, so the grid and the editors
    ''' show the same grouping list.
    ''' </summary>
    Private dtAgrupaciones As New DataTable
    Private bHayCambios As Boolean = False
    Public Property IDCliente() As Integer
        Get
            Return _IDCliente
        End Get
        Set(ByVal Value As Integer)
            _IDCliente = Value
            ' Assigning the ID triggers the whole load, including the groupings, the grid and the
            ' day count, and then returns the form to browse mode.
            ClienteCargado()
        End Set
    End Property

    Public Property Cliente() As String
        Get
            Return _cliente
        End Get
        Set(ByVal Value As String)
            ' Appends to the current label and window text instead of replacing them. For example,
            ' a title "Índices" becomes "Índices: X".
            _cliente = Value
            lblTitulo.Text += ": " & _cliente
            Me.Text += " (" & _cliente & ")"
        End Set
    End Property

#Region "Inicialización de la ventana"
    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mdlADMIN_GUI.PonSkinAdmin(Me, Me.LookAndFeel)

        ' At startup Save is hidden and Cancel is placed over Edit. ActivaEditores later moves
        ' Cancel onto Eliminar's position.
        sbtPUE_Guardar.Visible = False
        sbtPUE_Cancelar.Location = sbtPUE_Editar.Location

    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.CerrarVentana()
    End Sub

    Public Sub CerrarVentana()

        ' Removes the entry only when a key was assigned and is present in the collection. Both
        ' conditions are evaluated because And does not short-circuit.
        If (m_key <> "") And (cllFormsAbiertos_OtrosNoVinculados.Contains((m_key))) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_key)
        End If

    End Sub
#End Region


    Private Sub ClienteCargado()

        lblFLD_IDCliente.Text = _IDCliente.ToString
        ' Groupings are loaded before the grid is bound, so the repository lookup already has its
        ' source when the rows arrive.
        CargaAgrupaciones()
        CargaIndicesDeEficiencia()
        lueFLD_IDAgrupacion_General.EditValue = Nothing
        lueFLD_IDAgrupacion_Subconsumo.EditValue = Nothing
        chkFLD_PorDefecto.Checked = False
        Dim iDias As Integer = mdlComunicacion.GET_DiasParaPUE(_IDCliente)
        txtDiasParaPUE.Text = iDias.ToString

        ActivaEditores(False)

    End Sub


    Private Sub Salir()
        Me.Close()
    End Sub

#Region "Carga parámetros preferentes"

    Private Sub CargaIndicesDeEficiencia()
        ' The grid is bound directly to the returned table. Guardar later casts
        ' grdIndices.DataSource back to a DataTable to clear the default flags.
        grdIndices.DataSource = ADMIN_COMM_GET_PUE(_IDCliente)
    End Sub


    Private Sub CargaAgrupaciones()
        Dim column As DataColumn

        column = New DataColumn("IDAgrupacion", GetType(Integer))
        dtAgrupaciones.Columns.Add(column)

        column = New DataColumn("NombreAgrupacion", GetType(String))
        dtAgrupaciones.Columns.Add(column)

        Dim row As DataRow
        Dim tableAux As DataTable = fMainForm.DameTabla_AgrupacionesAutorizadas()

        ' Copies each authorised grouping, renaming the source column Agrupacion to
        ' NombreAgrupacion. An empty source leaves all three lookups without choices.
        For Each someRow As DataRow In tableAux.Rows
            row = dtAgrupaciones.NewRow
            row("IDAgrupacion") = someRow("IDAgrupacion")
            row("NombreAgrupacion") = someRow("Agrupacion")
            dtAgrupaciones.Rows.Add(row)

        Next

        riAgrupaciones.DataSource = dtAgrupaciones

        'Puede haber más de una Agrupación para un PUE (la gen. y la subconsumo)
        lueFLD_IDAgrupacion_General.Properties.DataSource = dtAgrupaciones

        lueFLD_IDAgrupacion_Subconsumo.Properties.DataSource = dtAgrupaciones

    End Sub
#End Region

#Region "Navegación"
    Private Sub grvIndices_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvIndices.FocusedRowChanged

        ' Shows the IDPUE of the first selected row. With no selection the label keeps its
        ' previous value. Cancel also calls this handler with Nothing arguments, which it ignores.
        If (grvIndices.SelectedRowsCount > 0) Then

            Dim nFila As Integer = grvIndices.GetSelectedRows()(0)
            lblFLD_IDPUE.Text = (grvIndices.GetRowCellValue(nFila, "IDPUE"))


        End If


    End Sub
#End Region

    Private Sub ActivaEditores(ByVal bEnabled As Boolean)

        lblFLD_NombrePUE.Enabled = bEnabled
        txtFLD_NombrePUE.Enabled = bEnabled
        lblFLD_IDAgrupacion_General.Enabled = bEnabled
        lueFLD_IDAgrupacion_General.Enabled = bEnabled
        lblFLD_IDAgrupacion_Subconsumo.Enabled = bEnabled
        lueFLD_IDAgrupacion_Subconsumo.Enabled = bEnabled
        chkFLD_PorDefecto.Enabled = bEnabled

        ' The grid is disabled while editing, so the focused row cannot change before the UPDATE
        ' path writes to FocusedRowHandle.
        grdIndices.Enabled = Not bEnabled

        sbtPUE_Guardar.Visible = bEnabled
        sbtPUE_Cancelar.Visible = bEnabled
        sbtPUE_Cancelar.Enabled = bEnabled

        sbtPUE_Editar.Visible = Not bEnabled

        sbtPUE_Nuevo.Enabled = Not bEnabled
        sbtPUE_Eliminar.Enabled = Not bEnabled

        'Para que siempre aparezcan en el mismo sitio.
        If (sbtPUE_Cancelar.Location <> sbtPUE_Eliminar.Location) Then
            sbtPUE_Cancelar.Location = sbtPUE_Eliminar.Location
        End If

        If (sbtPUE_Guardar.Location <> sbtPUE_Nuevo.Location) Then
            sbtPUE_Guardar.Location = sbtPUE_Nuevo.Location
        End If

        ' Nuevo and Eliminar take their visibility from Guardar's, so only one button of each pair
        ' shows at the shared position.
        sbtPUE_Nuevo.Visible = Not sbtPUE_Guardar.Visible
        sbtPUE_Eliminar.Visible = Not sbtPUE_Guardar.Visible

        If ((bEnabled = True)) Then

            txtFLD_NombrePUE.Focus()

        Else

            grdIndices.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Copies the selected row into the editors. PorDefecto is converted implicitly to a Boolean,
    ''' so 1 gives a checked box. Nothing happens when no row is selected.
    ''' </summary>
    Private Sub sbtPRE_Editar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtPUE_Editar.Click

        If (grvIndices.SelectedRowsCount > 0) Then
            Dim nFila As Integer = grvIndices.GetSelectedRows()(0)
            lblFLD_IDPUE.Text = (grvIndices.GetRowCellValue(nFila, "IDPUE"))
            txtFLD_NombrePUE.Text = (grvIndices.GetRowCellValue(nFila, "NombrePUE"))

            lueFLD_IDAgrupacion_General.EditValue = grvIndices.GetRowCellValue(nFila, "IDAgrupacion_General")
            lueFLD_IDAgrupacion_Subconsumo.EditValue = grvIndices.GetRowCellValue(nFila, "IDAgrupacion_Subconsumo")
            chkFLD_PorDefecto.Checked = grvIndices.GetRowCellValue(nFila, "PorDefecto")
            ActivaEditores(True)
        End If


    End Sub

    Private Sub sbtPRE_Nuevo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtPUE_Nuevo.Click

        ' An IDPUE of "0" marks an insert, and Guardar uses nIDPUE = 0 to choose the INSERT
        ' branch.
        lblFLD_IDPUE.Text = "0"
        txtFLD_NombrePUE.Text = ""
        lueFLD_IDAgrupacion_General.EditValue = Nothing
        lueFLD_IDAgrupacion_Subconsumo.EditValue = Nothing
        chkFLD_PorDefecto.Checked = False

        ActivaEditores(True)

    End Sub

    Private Sub sbtPRE_Eliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtPUE_Eliminar.Click
        If (grvIndices.SelectedRowsCount > 0) Then
            Dim nFila As Integer = grvIndices.GetSelectedRows()(0)


            If nFila >= 0 Then

                Dim nIDPUE As Integer = 0
                ' The ID comes from the focused row. A missing, non-numeric or zero ID only beeps.
                If IsNumeric(grvIndices.GetFocusedRowCellValue("IDPUE")) Then
                    nIDPUE = (grvIndices.GetFocusedRowCellValue("IDPUE"))
                End If


                If (nIDPUE > 0) Then
                    Beep()
                    If (System.Windows.Forms.DialogResult.Yes = XtraMessageBox.Show("¿Desea eliminar el registro seleccionado?", "Atención", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)) Then

                        ' The grid row is removed only when the delete reports success. Otherwise
                        ' the grid is left as it was and no message is shown.
                        Dim bRet As Boolean = ADMIN_EXEC_EliminarPUE(nIDPUE)

                        If (bRet) Then
                            grvIndices.DeleteRow(nFila)
                        End If


                    End If
                Else
                    Beep()
                End If


            End If

        End If

    End Sub

    Private Sub sbtPUE_Cancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtPUE_Cancelar.Click
        txtFLD_NombrePUE.Text = ""
        lueFLD_IDAgrupacion_General.EditValue = Nothing
        lueFLD_IDAgrupacion_Subconsumo.EditValue = Nothing
        chkFLD_PorDefecto.Checked = False
        ActivaEditores(False)
        ' Refreshes the IDPUE label from the current selection, replacing the "0" that Nuevo may
        ' have left.
        grvIndices_FocusedRowChanged(Nothing, Nothing)
    End Sub

    Private Sub sbtPUE_Guardar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtPUE_Guardar.Click
        ' The ID and both groupings must be numeric, so an empty lookup makes the save just beep.
        If IsNumeric(lblFLD_IDPUE.Text) And _
            IsNumeric(lueFLD_IDAgrupacion_General.EditValue) And _
            IsNumeric(lueFLD_IDAgrupacion_Subconsumo.EditValue) Then

            Dim nIDPUE As Integer = lblFLD_IDPUE.Text

            Dim nNewIDPUE As Integer = 0

            Try
                ' A null check value is treated as unchecked, so the flag is always sent as 0 or
                ' 1.
                If (chkFLD_PorDefecto.EditValue Is Nothing) Then
                    chkFLD_PorDefecto.Checked = False
                End If
                ' An exception shows its message and leaves nNewIDPUE at 0, so execution also
                ' reaches the Beep below.
                nNewIDPUE = ADMIN_SET_PUE(_IDCliente, nIDPUE, txtFLD_NombrePUE.Text, _
                                          lueFLD_IDAgrupacion_General.EditValue, _
                                          lueFLD_IDAgrupacion_Subconsumo.EditValue, _
                                          IIf((chkFLD_PorDefecto.Checked = True), 1, 0))
            Catch ex As Exception
                XtraMessageBox.Show(ex.Message, "Atención", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try

            If (nNewIDPUE > 0) Then

                If (nIDPUE = 0) Then
                    'INSERT.

                    With (grvIndices)
                        .AddNewRow()
                        ' Targets the position after the last data row, where the new row is
                        ' expected; IsNewItemRow checks that before any cell is filled. For
                        ' example, with 5 data rows the handle is looked up for index 5.
                        Dim nRowAdded As Integer = .GetRowHandle(.DataRowCount)
                        If .IsNewItemRow(nRowAdded) Then
                            .SetRowCellValue(nRowAdded, "IDPUE", nNewIDPUE)
                            .SetRowCellValue(nRowAdded, "IDCliente", _IDCliente)
                            .SetRowCellValue(nRowAdded, "NombrePUE", txtFLD_NombrePUE.Text)
                            .SetRowCellValue(nRowAdded, "IDAgrupacion_General", lueFLD_IDAgrupacion_General.EditValue)
                            .SetRowCellValue(nRowAdded, "IDAgrupacion_Subconsumo", lueFLD_IDAgrupacion_Subconsumo.EditValue)
                            .SetRowCellValue(nRowAdded, "PorDefecto", (IIf((chkFLD_PorDefecto.Checked = True), 1, 0)))
                        End If


                    End With


                Else

                    'UPDATE
                    With grvIndices
                        ' The UPDATE writes to the focused row, which is still the row Editar
                        ' loaded because the grid stayed disabled.
                        .SetRowCellValue(.FocusedRowHandle, "NombrePUE", txtFLD_NombrePUE.Text)
                        .SetRowCellValue(.FocusedRowHandle, "IDAgrupacion_General", lueFLD_IDAgrupacion_General.EditValue)
                        .SetRowCellValue(.FocusedRowHandle, "IDAgrupacion_Subconsumo", lueFLD_IDAgrupacion_Subconsumo.EditValue)
                        .SetRowCellValue(.FocusedRowHandle, "PorDefecto", (IIf((chkFLD_PorDefecto.Checked = True), 1, 0)))
                    End With

                End If

                ' Keeps a single default in the local table. For example, if rows 3, 7 and 9 exist
                ' and 9 was saved as default, rows 3 and 7 get PorDefecto = 0.
                If (chkFLD_PorDefecto.Checked = True) Then
                    'Al actualizar, previamente hay que desmarcar el resto.
                    Dim dtUpdate As DataTable = grdIndices.DataSource
                    For Each rwUpdate As DataRow In dtUpdate.Rows
                        If (rwUpdate("IDPUE") <> nNewIDPUE) Then
                            rwUpdate("PorDefecto") = 0
                        End If
                    Next
                End If

                txtFLD_NombrePUE.Text = ""
                lueFLD_IDAgrupacion_General.EditValue = Nothing
                lueFLD_IDAgrupacion_Subconsumo.EditValue = Nothing
                chkFLD_PorDefecto.Checked = False

                ' The main form's PUE list is reloaded only when its client combo shows this same
                ' client.
                Dim nIDCliente As Integer = mdlGeneral.fMainForm.ObtenerDelComboClientes_ID

                If nIDCliente = _IDCliente Then
                    mdlGeneral.fMainForm.CargaPUE(_IDCliente)
                End If

                ActivaEditores(False)


            Else

                Beep()

            End If

        Else

            Beep()

        End If
    End Sub

#Region "Gestión del horizonte de cálculo del PUEr medio"
    Private Sub sbtEditarDiasParaPUE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles sbtEditarDiasParaPUE.Click

        ' Cancelling the prompt or typing text that is not a number falls through to the Beep.
        Dim strDias As String = InputBox("Inserte el nº de días para el cáculo medio del índice P.U.E.:", "Índice P.U.E.", txtDiasParaPUE.Text)

        If (IsNumeric(strDias)) Then

            ' Also beeps when the current text is not numeric or the value is unchanged. For
            ' example, entering 30 when 30 is already shown makes no server call.
            If ( _
                    (IsNumeric(txtDiasParaPUE.Text)) AndAlso _
                    (CInt(txtDiasParaPUE.Text) <> CInt(strDias)) _
                ) Then
                'Validación Ok.

                Dim iDias As Integer = COMM_GET_EstableceDiasParaPUEMedio(_IDCliente, CInt(strDias))


                ' The returned value is shown only when it is positive. Otherwise the previous
                ' text stays and the form beeps.
                If (iDias > 0) Then
                    txtDiasParaPUE.Text = iDias.ToString
                Else
                    Beep()
                End If
            Else
                Beep()
            End If

        Else
            Beep()

        End If
    End Sub
#End Region

#Region "Gestión del horizonte de cálculo del PUEr medio"

    ''' <summary>
    ''' Key under which the form is listed in cllFormsAbiertos_OtrosNoVinculados; CerrarVentana
    ''' removes it when the form closes.
    ''' </summary>
    Private m_key As String
    Public Property Key() As String
        Get
            Return m_key
        End Get
        Set(ByVal value As String)
            m_key = value
        End Set
    End Property

#End Region

    Private Sub lblDiasParaPUE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblDiasParaPUE.Click

    End Sub
End Class
