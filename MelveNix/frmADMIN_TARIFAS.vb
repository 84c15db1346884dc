' Administers the electricity tariffs of one client at a time, using DevExpress grids and dialogs.
' Choosing a client in lueClientes runs through ClienteCambiado and IDClienteSeleccionado to
' IDCliente_Changed, which fills grdTarifas. Moving the focused tariff row runs
' TARIFA_SELECCIONADA_EN_GRID, which fills the detail fields, the linked-device grid and the
' date-range grid in that order. GENERAL_IDCliente, GENERAL_Cliente and iIDTarifa carry the
' current client and tariff between these handlers. The buttons create or delete tariffs, link or
' unlink devices and open holiday, period, zone and report dialogs, then reload the affected
' grids. EstadoBotones switches between view mode and edit mode.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils

Public Class frmADMIN_TARIFAS
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' ID of the client whose tariffs are shown. 0 means none chosen yet. Load sets it to -1 so the
    ''' next comparison with the lookup always sees a change.
    ''' </summary>
    Private GENERAL_IDCliente As Integer = 0
    ''' <summary>
    ''' Tariff ID taken from the focused grid row by TAR_1_CargaDatosTarifaSeleccionada, 0 when no
    ''' row is focused. Deleting a tariff and linking a device both act on this ID.
    ''' </summary>
    Private iIDTarifa As Integer = 0
    ''' <summary>
    ''' Zone of the last holiday request, overwritten from txtZona each time the holiday button is
    ''' clicked.
    ''' </summary>
    Private sZONA As String = "NACIONAL"
    ''' <summary>
    ''' Name of the current client. IDClienteSeleccionado fills it through its ByRef argument,
    ''' lblCliente displays it, and it is passed on to the actions dialog.
    ''' </summary>
    Private GENERAL_Cliente As String = ""
    ''' <summary>
    ''' Stays True until Load finishes. While it is True, cmbClientes_SelectedIndexChanged ignores
    ''' selection changes, and Load does not push a stored client into the lookup.
    ''' </summary>
    Public INICIANDO As Boolean = True

    ''' <summary>
    ''' Cached holiday list for the tariff's zone, with a Date column FechaFestivo and a formatted
    ''' String column FechaAMostrar. It is cleared whenever the focused tariff changes.
    ''' </summary>
    Public PROP_Festivos As DataTable = Nothing
    ''' <summary>
    ''' When True, the next holiday button click rebuilds PROP_Festivos from the server instead of
    ''' reusing the cache.
    ''' </summary>
    Public PROP_RecargarFestivos As Boolean = True
    ''' <summary>
    ''' Returns the stored client ID without reading the lookup, and clamps it at 0. The -1 sentinel
    ''' set during Load is therefore reported as 0 to outside callers.
    ''' </summary>
    Public Function IDClienteSeleccionado() As Integer
        Dim lTmp As Integer = GENERAL_IDCliente
        If lTmp < 0 Then lTmp = 0
        Return lTmp
    End Function
#Region " GRID "

#End Region
#Region " FORMULARIO "
    ''' <summary>
    ''' F5 forces ClienteCambiado even when the client is unchanged. In that case the tariff list is
    ''' not rebound, but the focused tariff's details, devices and ranges are reloaded.
    ''' </summary>
    Private Sub frmADMIN_TARIFAS_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.F5 Then
            ClienteCambiado(True)
        End If
    End Sub
    ''' <summary>
    ''' Load binds the shared client list, selects a client, and then forces the first tariff load.
    ''' The steps run in order: skin and labels, client selection, view-mode buttons, then the
    ''' lookup data source.
    ''' </summary>
    Private Sub frmADMIN_Dispositivos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sCAPTION As String = My.Resources.GUI.FORMCAPTION_ADMIN_Tarifas
        PonSkinAdmin(Me, LookAndFeel)
        fMainForm.PNL_ClienteSeleccionado(GENERAL_IDCliente)
        lblPlantilla.Visible = cAppConfig.ID
        lblPlantilla.Appearance.BackColor = DEGRADADO_ELEMENTOS_PLANTILLA_1
        lblPlantilla.Appearance.BackColor2 = DEGRADADO_ELEMENTOS_PLANTILLA_2
        lblEsPlantilla.Appearance.BackColor = DEGRADADO_ELEMENTOS_PLANTILLA_2
        lblEsPlantilla.Appearance.BackColor2 = DEGRADADO_ELEMENTOS_PLANTILLA_1
        Me.Text = sCAPTION
        If Not INICIANDO AndAlso GENERAL_IDCliente > 0 Then lueClientes.EditValue = GENERAL_IDCliente
        ' This can run before Lateral_CargarDatos has set the data source. SeleccionaPrimerCliente
        ' then does nothing, and Lateral_CargarDatos repeats the selection once the list is bound.
        If GENERAL_IDCliente = 0 Then SeleccionaPrimerCliente()
        EstadoBotones(True)
        Lateral_CargarDatos()
        ' The -1 sentinel cannot equal any lookup value read as a real client. The call below
        ' therefore always updates GENERAL_IDCliente and loads that client's tariffs.
        GENERAL_IDCliente = -1
        Dim iCliente As Integer = -1
        ' Any failure while reading the lookup is swallowed, so the form still opens and INICIANDO
        ' is still cleared.
        Try
            iCliente = IDClienteSeleccionado(GENERAL_Cliente, False)
        Catch ex As Exception

        End Try
        INICIANDO = False
    End Sub
    ''' <summary>
    ''' Enters edit mode. Guardar and Cancelar appear, txtNombre becomes writable, and the selection
    ''' controls are disabled so the client or tariff cannot change mid-edit.
    ''' </summary>
    Private Sub sbtEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtEditar.Click
        EstadoBotones(False)
    End Sub
    ''' <summary>
    ''' Discards edits by reloading the fields from the focused grid row before locking the form
    ''' again.
    ''' </summary>
    Private Sub sbtCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCancelar.Click
        TAR_1_CargaDatosTarifaSeleccionada()
        EstadoBotones(True)
    End Sub
    ''' <summary>
    ''' A positive record ID counts as success. The list is then reloaded with the same row handle
    ''' refocused and the form returns to view mode; any other value beeps and shows an error.
    ''' </summary>
    Private Sub sbtGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGuardar.Click
        Dim lIDRegCreado As Integer = -1
        lIDRegCreado = 1
        If lIDRegCreado > 0 Then
            RecargaListaTarifas()
            EstadoBotones(True)
        Else
            Beep()
            XtraMessageBox.Show("No ha sido posible guardar el registro", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region
#Region " LATERAL - BOTONES "
    ''' <summary>
    ''' bBloqueados True means view mode: Editar is shown and the selection controls are usable.
    ''' False means edit mode: Guardar and Cancelar are shown and the selection controls are locked.
    ''' </summary>
    Private Sub EstadoBotones(ByVal bBloqueados As Boolean)
        sbtEditar.Visible = bBloqueados
        sbtGuardar.Visible = Not bBloqueados
        sbtCancelar.Visible = Not bBloqueados
        ' Each button's Enabled follows its Visible flag, so a hidden button is never left
        ' enabled.
        sbtEditar.Enabled = sbtEditar.Visible
        sbtGuardar.Enabled = sbtGuardar.Visible
        sbtCancelar.Enabled = sbtCancelar.Visible
        Me.txtNombre.Properties.ReadOnly = bBloqueados
        Dim ctl As Control
        ' Every control in grpSeleccion gets Enabled = bBloqueados, except the two named buttons,
        ' which keep their current state. TypeName matches the exact runtime class name, and any
        ' other type falls to the generic branch, which also sets Enabled.
        For Each ctl In Me.grpSeleccion.Controls
            If TypeName(ctl) = "SimpleButton" Then
                If ctl.Name <> "sbtCLIENTE_Editar" And ctl.Name <> "sbtCLIENTE_ReporteDeTarifas" Then CType(ctl, DevExpress.XtraEditors.SimpleButton).Enabled = bBloqueados
            ElseIf TypeName(ctl) = "ComboBoxEdit" Then
                CType(ctl, DevExpress.XtraEditors.ComboBoxEdit).Enabled = bBloqueados
            ElseIf TypeName(ctl) = "ListBoxControl" Then
                CType(ctl, DevExpress.XtraEditors.ListBoxControl).Enabled = bBloqueados
            Else
                ' Failures on controls that reject Enabled changes are ignored, so the loop still
                ' reaches the remaining controls.
                Try
                    ctl.Enabled = bBloqueados
                Catch ex As Exception
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' The DesignMode guard keeps the designer from touching fMainForm.
    ''' </summary>
    Private Sub Lateral_CargarDatos()
        If Not Me.DesignMode Then

            ' Shares the main form's client DataTable rather than loading its own, and keeps the
            ' client taken from the main form in Load.
            Me.lueClientes.Properties.DataSource = fMainForm.lueClientes.Properties.DataSource
            ' Reselects the stored client if one exists, otherwise the first row of the shared
            ' table.
            If GENERAL_IDCliente > 0 Then lueClientes.EditValue = GENERAL_IDCliente Else SeleccionaPrimerCliente()
        End If
    End Sub
    ''' <summary>
    ''' Ignored during Load. Afterwards the client change is routed through IDClienteSeleccionado,
    ''' which reloads tariffs only when the ID differs.
    ''' </summary>
    Private Sub cmbClientes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not INICIANDO Then GENERAL_IDCliente = IDClienteSeleccionado(GENERAL_Cliente, False)
    End Sub
    ''' <summary>
    ''' Reads the lookup's EditValue as an Integer and always returns it. Only when it differs from
    ''' GENERAL_IDCliente does the method store it, refresh the name, and reload the tariff grid.
    ''' Example: stored 5 and lookup 7 sets the ID to 7, reads the name and calls
    ''' IDCliente_Changed(7); stored 7 and lookup 7 reloads nothing and returns 7.
    ''' </summary>
    Private Function IDClienteSeleccionado(ByRef sCliente As String, ByVal bForzado As Boolean) As Integer
        Dim lIDCliente As Integer = -1
        lIDCliente = lueClientes.EditValue
        If lIDCliente <> GENERAL_IDCliente Then
            GENERAL_IDCliente = lIDCliente
            ' Callers pass GENERAL_Cliente by reference, so the name is set here before
            ' IDCliente_Changed uses it in lblCliente. IDs of 0 or less leave it empty.
            sCliente = ""
            If lIDCliente > 0 Then
                sCliente = lueClientes.GetSelectedDataRow("Cliente")
            End If
            IDCliente_Changed(lIDCliente)
        End If
        Return lIDCliente
    End Function
    ''' <summary>
    ''' Opens the actions dialog modally for the current client ID and name.
    ''' </summary>
    Private Sub sbtCLIENTE_Acciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCLIENTE_Acciones.Click
        Dim ofrmADMIN_Acciones As New frmADMIN_Acciones(GENERAL_IDCliente, GENERAL_Cliente)
        ofrmADMIN_Acciones.ShowDialog()
    End Sub
#End Region
    ''' <summary>
    ''' Rebinds grdTarifas to the client's tariffs and shapes the view. Technical columns are hidden
    ''' only when the table contains them. The grid is read-only, uses whole-row selection and
    ''' allows sorting on every column.
    ''' </summary>
    Private Sub IDCliente_Changed(ByVal iIDCliente As Integer)
        If iIDCliente > 0 Then
            Dim dtTarifas As DataTable = ADMIN_COMM_GET_TarifasPorCliente(iIDCliente, True)
            Me.grdTarifas.DataSource = dtTarifas
            If dtTarifas.Columns.Contains("IDRATE") Then Me.grvTarifas.Columns("IDRATE").Visible = False
            If dtTarifas.Columns.Contains("ZONE") Then Me.grvTarifas.Columns("ZONE").Visible = False
            If dtTarifas.Columns.Contains("WINTERSUMMER") Then Me.grvTarifas.Columns("WINTERSUMMER").Visible = False
            If dtTarifas.Columns.Contains("TEMPLATE") Then Me.grvTarifas.Columns("TEMPLATE").Visible = False
            ' NAME and DEVICES are not checked with Contains. The returned table must contain both
            ' columns, or these lines throw.
            Me.grvTarifas.Columns("NAME").OptionsColumn.FixedWidth = False
            Me.grvTarifas.Columns("DEVICES").OptionsColumn.FixedWidth = True
            grvTarifas.Columns("NAME").Caption = "Nombre"
            grvTarifas.Columns("DEVICES").Caption = "Dispositivos"
            grvTarifas.Columns("DEVICES").Width = 80
            grvTarifas.OptionsBehavior.Editable = False
            grvTarifas.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            grvTarifas.FocusRectStyle = DrawFocusRectStyle.RowFocus
            grvTarifas.OptionsSelection.EnableAppearanceFocusedRow = True
            grvTarifas.OptionsSelection.EnableAppearanceFocusedCell = False
            For Each oColumn As DevExpress.XtraGrid.Columns.GridColumn In grvTarifas.Columns
                oColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Next
            ' Shows the ID, then the name, e.g. client 12 gives "12 " followed by GENERAL_Cliente.
            lblCliente.Text = iIDCliente.ToString & " " & GENERAL_Cliente
        Else
            ' For IDs of 0 or less, only the label is reset. The tariff grid keeps whatever it
            ' last showed.
            lblCliente.Text = "---"
        End If
    End Sub
    ''' <summary>
    ''' Selects the first row of the bound DataTable. Its IDCliente is written to GENERAL_IDCliente
    ''' and the lookup, and the name to GENERAL_Cliente. Tariffs are not loaded here; that happens
    ''' when IDClienteSeleccionado later sees the change. A null or empty data source changes
    ''' nothing.
    ''' </summary>
    Public Sub SeleccionaPrimerCliente()
        Dim lIDCliente As Integer = 0
        ' Reading EditValue is guarded because it may not convert to Integer.
        Try
            lIDCliente = lueClientes.EditValue
        Catch ex As Exception
            lIDCliente = -1
        End Try
        ' The data source must be a DataTable, or the cast throws.
        If Me.lueClientes.Properties.DataSource IsNot Nothing AndAlso CType(Me.lueClientes.Properties.DataSource, DataTable).Rows.Count > 0 Then
            GENERAL_IDCliente = CType(Me.lueClientes.Properties.DataSource, DataTable).Rows(0)("IDCliente")
            Me.lueClientes.EditValue = GENERAL_IDCliente
            If GENERAL_IDCliente > 0 Then GENERAL_Cliente = lueClientes.GetSelectedDataRow("Cliente")
        End If
    End Sub
    ''' <summary>
    ''' Public entry used by CargaTarifa. It sets the lookup, copies the row's name, forces the
    ''' stored ID and reloads the tariffs unconditionally. And does not short-circuit, so the data
    ''' source must already be a DataTable even when the ID is 0 or negative.
    ''' </summary>
    Public Sub SeleccionaCliente(ByVal MyIDCliente As Integer)
        If MyIDCliente > 0 And CType(Me.lueClientes.Properties.DataSource, DataTable).Rows.Count > 0 Then
            lueClientes.EditValue = MyIDCliente
            Dim drCurrent As DataRowView = lueClientes.GetSelectedDataRow
            If drCurrent IsNot Nothing Then GENERAL_Cliente = drCurrent("Cliente")
            GENERAL_IDCliente = MyIDCliente    'LO FUERZO, POR SI POR ALGÚN MOTIVO NO COINCIDEN
            Call IDCliente_Changed(GENERAL_IDCliente)
        End If
    End Sub
#Region " TABLA TARIFAS "
    ''' <summary>
    ''' Opens the zone dialog for the zone text, or only beeps when the zone is blank.
    ''' </summary>
    Private Sub sbtZONE_Ver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtZONE_Ver.Click

        If txtZona.Text.Trim = "" Then
            Beep()
        Else
            Dim ofrmADMIN_Zonas As New frmADMIN_ZonasTarifarias_Variables(txtZona.Text)
            ofrmADMIN_Zonas.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Public entry that shows a given client and tariff. SeleccionaCliente reloads the tariff
    ''' grid, then the row whose IDRATE display text equals the tariff ID is focused. Focusing it
    ''' raises FocusedRowChanged, which loads that tariff's details, devices and ranges.
    ''' </summary>
    Public Sub CargaTarifa(ByVal MyIDCliente As Integer, ByVal MyIDTarifa As Integer)

        If MyIDCliente > 0 And MyIDTarifa > 0 Then
            SeleccionaCliente(MyIDCliente)

            If Me.grvTarifas.DataSource IsNot Nothing Then
                Dim iIndexRow As Integer = 0
                Try
                    ' The search starts at row handle 0 and returns Int32.MinValue when nothing
                    ' matches, so focus is left unchanged. A missing IDRATE column is swallowed by
                    ' the Catch.
                    iIndexRow = grvTarifas.LocateByDisplayText(0, grvTarifas.Columns("IDRATE"), MyIDTarifa)
                    If iIndexRow <> Int32.MinValue And iIndexRow >= 0 Then grvTarifas.FocusedRowHandle = iIndexRow
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub grvTarifas_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTarifas.FocusedRowChanged
        TARIFA_SELECCIONADA_EN_GRID()
    End Sub
    ''' <summary>
    ''' Invalidates the holiday cache because the new tariff may have another zone. TAR_1 must run
    ''' first: it sets iIDTarifa, which the device and range loads then use.
    ''' </summary>
    Private Sub TARIFA_SELECCIONADA_EN_GRID()
        Me.PROP_Festivos = Nothing
        Me.PROP_RecargarFestivos = True
        TAR_1_CargaDatosTarifaSeleccionada()
        TAR_2_CargarDispositivosDeTarifa(Me.iIDTarifa)
        TAR_3_CargarRangos(Me.iIDTarifa)
    End Sub
    ''' <summary>
    ''' Clears every field and sets iIDTarifa to 0 first. With no focused row, or on any error, the
    ''' form shows an empty tariff with ID 0.
    ''' </summary>
    Private Sub TAR_1_CargaDatosTarifaSeleccionada()
        lblID.Text = "---"
        chkInviernoVerano.Checked = False
        txtNombre.Text = ""
        txtZona.Text = ""
        iIDTarifa = 0
        lblID.Text = iIDTarifa.ToString

        lblEsPlantilla.Visible = False
        Try
            Dim drv As DataRowView = grvTarifas.GetFocusedRow()
            If Not IsNothing(drv) AndAlso IsNumeric(drv("IDRATE")) Then iIDTarifa = drv("IDRATE")
            If iIDTarifa > 0 Then lblID.Text = iIDTarifa.ToString
            If iIDTarifa > 0 And Not IsNothing(drv) Then
                txtNombre.Text = drv("NAME").ToString
                txtZona.Text = drv("ZONE").ToString
                ' A numeric WINTERSUMMER is converted, so 1 checks the box and 0 unchecks it.
                ' Otherwise only the text "TRUE" in any case checks it. DBNull and any other text
                ' leave it unchecked.
                If IsNumeric(drv("WINTERSUMMER")) Then
                    chkInviernoVerano.Checked = drv("WINTERSUMMER")
                ElseIf drv("WINTERSUMMER").ToString.ToUpper = "TRUE" Then
                    chkInviernoVerano.Checked = True
                Else
                    chkInviernoVerano.Checked = False
                End If
                ' TEMPLATE is converted straight to Boolean. If the conversion throws, the Catch
                ' leaves the badge hidden, and the fields set above remain filled.
                lblEsPlantilla.Visible = drv("TEMPLATE")
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For IDs of 0 or less, the device grid is unbound. Otherwise it is bound to the tariff's
    ''' devices, and internal ID columns are hidden and the rest captioned.
    ''' </summary>
    Private Sub TAR_2_CargarDispositivosDeTarifa(IDTarifa As Integer)
        If IDTarifa <= 0 Then
            Me.grdDispositivos.DataSource = Nothing
        Else
            Me.grdDispositivos.DataSource = GET_DispositivosPorTarifa(IDTarifa)
            ' A column missing from the result throws at that line, and the remaining captions are
            ' skipped. Grid options are still applied after the Catch.
            Try
                Me.grvDispositivos.Columns("IDRATE_DEV").Visible = False
                Me.grvDispositivos.Columns("IDRATE").Visible = False
                Me.grvDispositivos.Columns("IDGT").Visible = False
                Me.grvDispositivos.Columns("IDGT_RATE").Visible = False
                Me.grvDispositivos.Columns("FROM").Caption = "Desde"
                Me.grvDispositivos.Columns("FROM").DisplayFormat.FormatType = FormatType.DateTime
                ' FROM is displayed as a date using the FMT_FECHA format.
                Me.grvDispositivos.Columns("FROM").DisplayFormat.FormatString = FMT_FECHA
                Me.grvDispositivos.Columns("IDDEV").Caption = "ID Disp."
                Me.grvDispositivos.Columns("IDDEV").Visible = True
                Me.grvDispositivos.Columns("NAME").Caption = "Nombre"
                Me.grvDispositivos.Columns("TYPE").Caption = "Tipo"
                Me.grvDispositivos.Columns("HOSTNAME").Caption = "Hostname"
                Me.grvDispositivos.Columns("PORT").Caption = "Puerto"
                Me.grvDispositivos.Columns("FISCAL").Caption = "¿Fiscal?"
                Me.grvDispositivos.Columns("F_CUPS").Caption = "CUPS"
                Me.grvDispositivos.Columns("F_PHONE").Caption = "Teléfono"
                Me.grvDispositivos.Columns("F_GATEWAY").Caption = "Dir. enlace"
                Me.grvDispositivos.Columns("F_POINT").Caption = "Pto. medida"
                Me.grvDispositivos.Columns("F_PASSWORD").Caption = "Password"
                Me.grvDispositivos.Columns("F_REE_CODE").Caption = "C. partic. REE"
                Me.grvDispositivos.Columns("P1").Caption = "P1"
                Me.grvDispositivos.Columns("P2").Caption = "P2"
                Me.grvDispositivos.Columns("P3").Caption = "P3"
                Me.grvDispositivos.Columns("P4").Caption = "P4"
                Me.grvDispositivos.Columns("P5").Caption = "P5"
                Me.grvDispositivos.Columns("P6").Caption = "P6"

            Catch ex As Exception

            End Try
            grvDispositivos.OptionsBehavior.Editable = False
            grvDispositivos.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            grvDispositivos.FocusRectStyle = DrawFocusRectStyle.RowFocus
            grvDispositivos.OptionsSelection.EnableAppearanceFocusedRow = True
            grvDispositivos.OptionsSelection.EnableAppearanceFocusedCell = False
            grvDispositivos.BestFitColumns()
            Try
                For Each oColumn As DevExpress.XtraGrid.Columns.GridColumn In grvDispositivos.Columns
                    oColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
                Next
            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Also resets the holiday cache so the method is correct when called on its own. IDs of 0 or
    ''' less bind an empty table, which clears the ranges of the previous tariff instead of leaving
    ''' them shown.
    ''' </summary>
    Private Sub TAR_3_CargarRangos(ByVal iIDTarifa As Integer)
        Me.PROP_Festivos = Nothing
        Me.PROP_RecargarFestivos = True
        Dim dtTemp As New DataTable

        If iIDTarifa > 0 Then
            dtTemp = COMM_GET_RangosPorTarifa(iIDTarifa)
        End If
        Me.grdTAR_Rangos.DataSource = dtTemp
    End Sub

    ''' <summary>
    ''' Fetches the report data for the current client. The preview opens only when exactly two
    ''' tables come back; anything else does nothing, silently.
    ''' </summary>
    Private Sub sbtCLIENTE_ReporteDeTarifas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCLIENTE_ReporteDeTarifas.Click
        Dim dsTarifas As DataSet = Nothing
        dsTarifas = COMM_GET_ReporteTarifas_PorCliente(GENERAL_IDCliente)
        If dsTarifas IsNot Nothing AndAlso dsTarifas.Tables.Count = 2 Then
            rptTarifaDispositivo.DeTarifas(dsTarifas).ShowPreviewDialog()
        End If
    End Sub
    ''' <summary>
    ''' Paints template tariffs with the template gradient. The hidden TEMPLATE column still
    ''' supplies display text, which CBool must be able to parse as a Boolean, such as "True" or
    ''' "False".
    ''' </summary>
    Private Sub grvTarifas_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles grvTarifas.RowStyle
        Dim View As GridView = CType(sender, GridView)
        If (e.RowHandle >= 0) Then
            Dim sPlantilla As String = View.GetRowCellDisplayText(e.RowHandle, View.Columns("TEMPLATE"))

            If CBool(sPlantilla) Then
                e.Appearance.BackColor = DEGRADADO_ELEMENTOS_PLANTILLA_1
                e.Appearance.BackColor2 = DEGRADADO_ELEMENTOS_PLANTILLA_2
            End If

        End If
    End Sub
    ''' <summary>
    ''' Deletes a tariff only when it is not a template and its DEVICES display text is the number
    ''' 0, and only after the user confirms. The ID sent is iIDTarifa, which TAR_1 set from the
    ''' focused row.
    ''' </summary>
    Private Sub sbtTARIFA_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTARIFA_Eliminar.Click
        If grvTarifas.SelectedRowsCount > 0 Then
            Dim iFirst As Integer = grvTarifas.GetSelectedRows(0)
            If iFirst >= 0 Then
                'Debe se propietario
                Dim bEsPlantilla As Boolean = False
                ' The display text is converted implicitly to Boolean. Templates are refused with
                ' only a beep.
                bEsPlantilla = grvTarifas.GetRowCellDisplayText(iFirst, grvTarifas.Columns("TEMPLATE"))
                If bEsPlantilla Then
                    Beep()
                    Exit Sub
                End If
                Dim bEliminar As Boolean = False
                If IsNumeric(grvTarifas.GetRowCellDisplayText(iFirst, grvTarifas.Columns("DEVICES"))) AndAlso grvTarifas.GetRowCellDisplayText(iFirst, grvTarifas.Columns("DEVICES")) = 0 Then
                    Beep()
                    Dim drConfirm As DialogResult = XtraMessageBox.Show("¿Desea eliminar la tarifa seleccionada?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If drConfirm = Windows.Forms.DialogResult.Yes Then bEliminar = True
                Else
                    XtraMessageBox.Show("No se puede eliminar la tarifa porque existen dispositivos relacionados", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If bEliminar Then
                    Cursor = Cursors.WaitCursor
                    If EXEC_Tarifa_Eliminar(iIDTarifa) Then
                        ' On success, the tariff list is reloaded without restoring focus, since
                        ' the deleted row no longer exists.
                        IDCliente_Changed(Me.GENERAL_IDCliente)
                    Else
                        XtraMessageBox.Show("No se ha podido eliminar la tarifa seleccionada. Contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Cursor = Cursors.Default
                End If
            End If
        Else
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Creates a tariff for the current client from a template the user picks. Test users and test
    ''' groups exit silently. The zone offered is NACIONAL when no row is focused, otherwise the
    ''' focused tariff's zone.
    ''' </summary>
    Private Sub sbtTARIFA_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTARIFA_Agregar.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Dim sZonaAsignaTarifa As String = "NACIONAL"
        Try
            Dim drv As DataRowView = grvTarifas.GetFocusedRow()
            If Not IsNothing(drv) Then
                sZonaAsignaTarifa = txtZona.Text
            End If
        Catch ex As Exception
            sZonaAsignaTarifa = "NACIONAL"
        End Try
        ' One reconnect attempt is made. If the connection is still down, the no-connection
        ' message is shown.
        If Not fMainForm.tcpCliente.Connected Then REALIZA_LOGIN(False)
        If fMainForm.tcpCliente.Connected Then
            ' A focused tariff with a blank zone produces an empty string here, and no dialog
            ' opens.
            If sZonaAsignaTarifa <> "" Then
                Cursor = Cursors.WaitCursor
                Dim ofrmAdmin_SeleccionarTarifa As New frmADMIN_SeleccionarPlantillaTarifas(sZonaAsignaTarifa)
                ' The start-date picker is disabled, and the new tariff is always created with
                ' today's date.
                ofrmAdmin_SeleccionarTarifa.dteDesde.Enabled = False
                ofrmAdmin_SeleccionarTarifa.lblFechaDesde.Enabled = False
                ofrmAdmin_SeleccionarTarifa.ShowDialog()
                Dim iIDPlantilla As Integer = ofrmAdmin_SeleccionarTarifa.IDTarifa
                ' A positive IDTarifa from the dialog means a template was chosen. A positive ID
                ' from the create call means the tariff was created, and the list is then
                ' reloaded.
                If iIDPlantilla > 0 Then
                    Dim sNombre As String = ofrmAdmin_SeleccionarTarifa.Nombre
                    Dim iIDRegCreado As Integer = EXEC_Tarifas_Crear(iIDPlantilla, Me.GENERAL_IDCliente, 0, sNombre, Now.Date)
                    If iIDRegCreado > 0 Then
                        IDCliente_Changed(Me.GENERAL_IDCliente)
                    Else
                        Beep()
                        XtraMessageBox.Show("No se ha podido crear la nueva tarifa. Contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                ofrmAdmin_SeleccionarTarifa.Dispose()
            End If
        Else
            ERROR_ShowMSG_NoConexionAServer()
        End If
        ' The cursor is reset on every path, including an early skip when the zone is blank.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Links a device to the focused tariff from the date the user chooses. Template tariffs are
    ''' refused. The form is disabled and a wait message is shown while the server recalculates, and
    ''' the device grid is reloaded whether the link succeeded or not.
    ''' </summary>
    Private Sub sbtDIS_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDIS_Agregar.Click
        If grvTarifas.SelectedRowsCount > 0 Then
            Dim iFirst As Integer = grvTarifas.GetSelectedRows(0)
            If iFirst >= 0 Then
                'Debe se propietario
                Dim bEsPlantilla As Boolean = False
                bEsPlantilla = grvTarifas.GetRowCellDisplayText(iFirst, grvTarifas.Columns("TEMPLATE"))
                If bEsPlantilla Then
                    Beep()
                    Exit Sub
                End If
                Dim ofrmADMIN_VincularDispositivo As New frmADMIN_VincularDispositivo(GENERAL_IDCliente, False)

                ofrmADMIN_VincularDispositivo.CargarDispositivos(False)
                ofrmADMIN_VincularDispositivo.ShowDialog()
                If ofrmADMIN_VincularDispositivo.OK Then
                    Dim lIDDispositivo As Integer = ofrmADMIN_VincularDispositivo.IDDispositivo
                    If lIDDispositivo > 0 Then
                        Dim dFechaVinculacion As Date = ofrmADMIN_VincularDispositivo.Fecha
                        Cursor = Cursors.WaitCursor
                        WAIT_Show(My.Resources.UserMessages.TARIF_RecalculandoPrecios)
                        Me.Enabled = False
                        Dim bResultado As Boolean = EXEC_TarifaDeDispositivo_Vincular(0, Me.iIDTarifa, lIDDispositivo, dFechaVinculacion)
                        TAR_2_CargarDispositivosDeTarifa(iIDTarifa)
                        ' Reloads the tariff list too so its DEVICES count reflects the new link.
                        If bResultado Then RecargaListaTarifas()
                        WAIT_Close()
                        Cursor = Cursors.Default
                        Me.Enabled = True
                        If Not bResultado Then XtraMessageBox.Show("No se ha podido vincular el dispositivo a la tarifa seleccionada. Contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
                ofrmADMIN_VincularDispositivo.Close()
            End If
        Else
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Needs a selected tariff and a selected device. A device linked through a tariff group cannot
    ''' be unlinked here; the user is offered the group form instead. Other devices are unlinked by
    ''' their IDRATE_DEV after confirmation.
    ''' </summary>
    Private Sub sbtDIS_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDIS_Eliminar.Click
        If grvTarifas.SelectedRowsCount > 0 AndAlso grvDispositivos.SelectedRowsCount > 0 Then
            Dim iFirst As Integer = grvDispositivos.GetSelectedRows(0)
            If iFirst >= 0 Then
                If EsDeGT(iFirst) Then
                    Beep()
                    If XtraMessageBox.Show("No se puede desvincular la Tarifa seleccionada" & Environment.NewLine & "porque pertenece a un Grupo de Tarifiación" & Environment.NewLine & Environment.NewLine & "¿Desea abrirlo?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim iIDGT As Integer = 0
                        Try
                            ' A failed read leaves the group ID at 0, which leads to the beep
                            ' below.
                            iIDGT = grvDispositivos.GetDataRow(iFirst)("IDGT_RATE")
                        Catch ex As Exception
                        End Try
                        If iIDGT > 0 Then
                            ' Clicking the main form's button is what opens or activates the
                            ' default instance of the group form. The group is loaded only if that
                            ' form ended up visible.
                            fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
                            If frmADMIN_GruposDeTarificacion.Visible Then
                                frmADMIN_GruposDeTarificacion.CargaGrupoDeTarificacion(GENERAL_IDCliente, iIDGT)
                                frmADMIN_GruposDeTarificacion.Focus()
                            End If
                        Else
                            Beep()
                        End If
                    End If
                Else
                    Beep()
                    If XtraMessageBox.Show("¿Desea desvincular el dispositivo seleccionado de la tarifa?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim iIDRateDev As Integer = 0
                        iFirst = grvDispositivos.GetSelectedRows(0)
                        iIDRateDev = grvDispositivos.GetRowCellValue(iFirst, grvDispositivos.Columns("IDRATE_DEV"))
                        If iIDRateDev > 0 Then
                            Cursor = Cursors.WaitCursor
                            WAIT_Show(My.Resources.UserMessages.TARIF_RecalculandoPrecios)
                            Me.Enabled = False
                            ' Both grids are refreshed only on success. The list reload updates
                            ' the DEVICES count of the tariff.
                            If EXEC_TarifaDeDispositivo_Desvincular(iIDRateDev) Then
                                Call TAR_2_CargarDispositivosDeTarifa(Me.iIDTarifa)
                                RecargaListaTarifas()
                            End If
                            WAIT_Close()
                            Cursor = Cursors.Default
                            Me.Enabled = True
                        End If
                    End If
                End If
            End If
        Else
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the tariff list and refocuses by row handle, not by ID. Example: handle 2 before
    ''' gives handle 2 after, which is a different tariff if the row order changed.
    ''' </summary>
    Private Sub RecargaListaTarifas()
        Dim iIndexFocus As Integer = -1
        If grvTarifas.SelectedRowsCount > 0 Then iIndexFocus = grvTarifas.GetSelectedRows(0)
        IDCliente_Changed(Me.GENERAL_IDCliente)
        If iIndexFocus >= 0 Then grvTarifas.FocusedRowHandle = iIndexFocus
    End Sub
#End Region
#Region " TABLA RANGOS "

    ''' <summary>
    ''' Opens the holiday dialog for the zone in txtZona, and does nothing for a blank zone. The
    ''' holiday table is rebuilt when flagged, or whenever the connection is down. Dates are sorted
    ''' newest first and each one is formatted with FMT_FECHA; values that are not dates are
    ''' skipped.
    ''' </summary>
    Private Sub sbtTAR_Festivos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTAR_Festivos.Click
        Dim sDescrip As String = ""
        Try
            sDescrip = grvTarifas.GetDataRow(grvTarifas.GetSelectedRows(0))("NAME")
        Catch ex As Exception
        End Try
        sZONA = txtZona.Text.Trim
        If Me.sZONA <> "" Then
            If Not fMainForm.tcpCliente.Connected Then Me.PROP_RecargarFestivos = True
            If Me.PROP_RecargarFestivos Then
                Me.PROP_Festivos = New DataTable
                Me.PROP_Festivos.Columns.Add("FechaFestivo", GetType(Date))
                Me.PROP_Festivos.Columns.Add("FechaAMostrar", GetType(String))
                If sZONA <> "" Then
                    If Not fMainForm.tcpCliente.Connected Then REALIZA_LOGIN(False)
                    If fMainForm.tcpCliente.Connected Then
                        Dim dtFestivos As DataTable = ADMIN_GET_PideFestivosPorZona(sZONA)
                        If dtFestivos IsNot Nothing Then
                            dtFestivos.Columns.Add("FechaAMostrar", GetType(String))
                            Dim dv As New DataView(dtFestivos)
                            dv.Sort = "FechaFestivo DESC"
                            Dim drvRow As DataRowView
                            Dim dFecha As Date
                            Dim sFecha As String
                            Dim drFestivo As DataRow
                            For Each drvRow In dv
                                If IsDate(drvRow("FechaFestivo")) Then
                                    dFecha = drvRow("FechaFestivo")
                                    sFecha = dFecha.ToString(FMT_FECHA)
                                    drFestivo = Me.PROP_Festivos.NewRow
                                    drFestivo("FechaFestivo") = dFecha
                                    drFestivo("FechaAMostrar") = sFecha
                                    Me.PROP_Festivos.Rows.Add(drFestivo)
                                End If
                            Next drvRow
                        End If
                    End If
                End If
                ' The flag is cleared even when the fetch returned nothing. An empty cache is then
                ' reused until the tariff changes or the connection drops.
                Me.PROP_RecargarFestivos = False
                If Not fMainForm.tcpCliente.Connected Then ERROR_ShowMSG_NoConexionAServer()
            End If
            If fMainForm.tcpCliente.Connected Then
                Dim ofrmADMIN_Festivos As New frmADMIN_Festivos(sZONA, sDescrip, Me.PROP_Festivos)
                ofrmADMIN_Festivos.ShowDialog()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the hour periods of the selected date range. The range row supplies the ID, the Desde
    ''' label, the L, M, X, J, V, S and D flags, and AplicarEnFestivos. Any failed read, such as no
    ''' selection or a DBNull flag, sets the ID to 0, shows an error, and skips the dialog.
    ''' </summary>
    Private Sub sbtTAR_RNG_Periodos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTAR_RNG_Periodos.Click
        If Not TCP_CONECTADO(True) Then Exit Sub
        Dim iIDRango As Integer = 0
        Dim sDesde As String = ""

        Dim bL As Boolean = False
        Dim bM As Boolean = False
        Dim bX As Boolean = False
        Dim bJ As Boolean = False
        Dim bV As Boolean = False
        Dim bS As Boolean = False
        Dim bD As Boolean = False
        Dim bFestivos As Boolean = False
        Try
            Dim iSelectedIndex As Integer = grvTAR_Rangos.GetSelectedRows(0)
            iIDRango = grvTAR_Rangos.GetDataRow(iSelectedIndex)("IDRango")
            sDesde = grvTAR_Rangos.GetDataRow(iSelectedIndex)("Desde")

            bL = grvTAR_Rangos.GetDataRow(iSelectedIndex)("L")
            bM = grvTAR_Rangos.GetDataRow(iSelectedIndex)("M")
            bX = grvTAR_Rangos.GetDataRow(iSelectedIndex)("X")
            bJ = grvTAR_Rangos.GetDataRow(iSelectedIndex)("J")
            bV = grvTAR_Rangos.GetDataRow(iSelectedIndex)("V")
            bS = grvTAR_Rangos.GetDataRow(iSelectedIndex)("S")
            bD = grvTAR_Rangos.GetDataRow(iSelectedIndex)("D")
            bFestivos = grvTAR_Rangos.GetDataRow(iSelectedIndex)("AplicarEnFestivos")
        Catch ex As Exception
            iIDRango = 0
            Beep()
            XtraMessageBox.Show("Ha ocurrido algún error al intentar abrir los Periodos Horarios para el rango de fechas seleccionado. Consulte con su distribuidor.", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        If iIDRango > 0 Then
            ' The label is trimmed and upper-cased. A blank label gets the placeholder text so the
            ' group box is never empty.
            sDesde = sDesde.Trim.ToUpper
            If sDesde = "" Then sDesde = "*{Rango de Fechas sin nombre}"
            ' The tariff ID is read from the grid's focused row, not from iIDTarifa.
            Dim ofrmAdmin_VerRangos As New frmADMIN_PeriodosDeRango(DAME_IDTarifaSeleccionada, iIDRango, False)

            ofrmAdmin_VerRangos.grpDatos.Text = sDesde
            ofrmAdmin_VerRangos.chkL.Checked = bL
            ofrmAdmin_VerRangos.chkM.Checked = bM
            ofrmAdmin_VerRangos.chkX.Checked = bX
            ofrmAdmin_VerRangos.chkJ.Checked = bJ
            ofrmAdmin_VerRangos.chkV.Checked = bV
            ofrmAdmin_VerRangos.chkS.Checked = bS
            ofrmAdmin_VerRangos.chkD.Checked = bD
            ofrmAdmin_VerRangos.chkAplicarEnFestivos.Checked = bFestivos
            ofrmAdmin_VerRangos.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Returns the IDRATE of the focused tariff row, or 0 when there is none.
    ''' </summary>
    Private Function DAME_IDTarifaSeleccionada() As Integer
        Dim iIDTarifa As Integer

        Dim iFocusedRowHandle As Integer = grvTarifas.FocusedRowHandle
        iIDTarifa = DAME_IDTarifaSeleccionada(iFocusedRowHandle)

        Return iIDTarifa
    End Function
    ''' <summary>
    ''' Returns 0 when the handle has no data row, for example an invalid handle or a group row, or
    ''' when IDRATE cannot be converted.
    ''' </summary>
    Private Function DAME_IDTarifaSeleccionada(ByVal iRow As Integer) As Integer
        Dim iIDTarifa As Integer = 0
        Try
            Dim r As DataRow

            r = grvTarifas.GetDataRow(iRow)
            If Not IsNothing(r) Then iIDTarifa = grvTarifas.GetDataRow(iRow)("IDRATE")
        Catch ex As Exception
        End Try

        Return iIDTarifa
    End Function

#End Region
#Region " DISPOSITIVOS "
    ''' <summary>
    ''' Opens the device admin form on the focused device, together with its grouping and the
    ''' current client. Nothing happens without a client. A missing focus or an ID of 0 or less only
    ''' beeps.
    ''' </summary>
    Private Sub sbtTAR_Tarifa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTAR_Tarifa.Click
        Dim iIDDispositivo As Integer = 0
        Dim lIDAgrupacion As Integer = 0
        Dim sNombreAgrupacion As String = ""

        If GENERAL_IDCliente > 0 Then
            Dim iFirst As Integer = grvDispositivos.FocusedRowHandle
            If iFirst >= 0 Then
                Try
                    iIDDispositivo = grvDispositivos.GetDataRow(iFirst)("IDDEV")
                Catch ex As Exception
                End Try
                If iIDDispositivo > 0 Then
                    Dim lIDClienteDispositivo As Integer = 0
                    lIDAgrupacion = ADMIN_GET_AgrupacionParaDispositivo(iIDDispositivo, sNombreAgrupacion, lIDClienteDispositivo)
                    ' Clicking the main form's button opens or activates the device form. It is
                    ' loaded only if visible afterwards.
                    fMainForm.bbtnADMIN_Dispositivos.PerformClick()

                    If frmADMIN_Dispositivos.Visible Then
                        frmADMIN_Dispositivos.CargaDispositivo(iIDDispositivo, GENERAL_IDCliente, lIDAgrupacion)
                        frmADMIN_Dispositivos.Focus()
                    End If
                Else
                    Beep()
                End If
            Else
                Beep()
            End If
        End If
    End Sub
    ''' <summary>
    ''' A device counts as part of a tariff group when its IDGT_RATE display text converts to a
    ''' positive integer. The text must be numeric for CInt. Negative handles, such as the new-item
    ''' row, return False.
    ''' </summary>
    Private Function EsDeGT(ByVal iRowHandle As Integer) As Boolean
        Dim bEsDeGT As Boolean = False

        If iRowHandle >= 0 Then
            bEsDeGT = CInt(grvDispositivos.GetRowCellDisplayText(iRowHandle, grvDispositivos.Columns("IDGT_RATE"))) > 0
        End If

        Return bEsDeGT
    End Function
    ''' <summary>
    ''' Devices that belong to a tariff group get the same gradient used for template tariffs.
    ''' </summary>
    Private Sub grvDispositivos_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles grvDispositivos.RowStyle
        Dim View As GridView = CType(sender, GridView)
        'Comprobar si pertenece a un GT
        If (e.RowHandle >= 0) Then
            If EsDeGT(e.RowHandle) Then
                e.Appearance.BackColor = DEGRADADO_ELEMENTOS_PLANTILLA_1
                e.Appearance.BackColor2 = DEGRADADO_ELEMENTOS_PLANTILLA_2
            End If
        End If
    End Sub
#End Region

#Region " CAMBIO DE CLIENTE "
    ''' <summary>
    ''' Closing the dropdown, pressing Enter and leaving the lookup all go through
    ''' ClienteCambiado(False). Repeats are cheap because nothing reloads unless the ID changed.
    ''' </summary>
    Private Sub lueClientes_Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles lueClientes.Closed
        ClienteCambiado()
    End Sub
    Private Sub lueClientes_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lueClientes.KeyDown
        If e.KeyCode = Keys.Enter Then
            ClienteCambiado()
        End If
    End Sub
    Private Sub lueClientes_LostFocus(sender As Object, e As System.EventArgs) Handles lueClientes.LostFocus
        ClienteCambiado()
    End Sub
    ''' <summary>
    ''' Runs when the lookup value differs from the stored ID, or when forced. Or evaluates both
    ''' sides. IDClienteSeleccionado reloads the tariff list only on a real change, but the focused
    ''' tariff's details are always reloaded afterwards.
    ''' </summary>
    Public Sub ClienteCambiado(ByVal bForzado As Boolean)
        If GENERAL_IDCliente <> lueClientes.EditValue Or bForzado Then
            GENERAL_IDCliente = IDClienteSeleccionado(GENERAL_Cliente, bForzado)
            TARIFA_SELECCIONADA_EN_GRID()
        End If
    End Sub
    ''' <summary>
    ''' The unforced overload used by the lookup's events.
    ''' </summary>
    Public Sub ClienteCambiado()
        ClienteCambiado(False)
    End Sub
#End Region

End Class
