' Administers tariff groups for one client at a time: a client lookup fills a grid of that
' client's groups, and focusing a group row fills three detail panels (group data, linked tariffs,
' linked devices). GENERAL_IDCliente and GENERAL_IDGT are the shared state; GENERAL_IDGT is
' assigned only in TAR_1_CargarDatos_GrupoDeTarificacion, so the tariff and device panels and the
' delete and link buttons act on the group that method last read from the focused row. Most button
' handlers call EXEC_ or GET_ routines and then reload only the grid they affected. EstadoBotones
' switches the form between a browse mode and an edit mode for the group's name.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

Public Class frmADMIN_GruposDeTarificacion

    Private GENERAL_IDGT As Integer = 0 'ID del Grupo de tarificación seleccionado en el grid
    ''' <summary>
    ''' Selected client; 0 means none chosen yet, which Load and Lateral_CargarDatos resolve by
    ''' falling back to the first row of the client lookup.
    ''' </summary>
    Private GENERAL_IDCliente As Integer = 0

    ''' <summary>
    ''' True only until the first Load finishes, so the client is pushed into the lookup at this
    ''' point only on later loads.
    ''' </summary>
    Public INICIANDO As Boolean = True

    Public PROP_Festivos As DataTable = Nothing
    Public PROP_RecargarFestivos As Boolean = True
    ''' <summary>
    ''' Client name, filled only by SeleccionaCliente from the row the lookup resolves.
    ''' </summary>
    Private sCliente As String = ""

    Private Sub frmADMIN_Dispositivos_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim sCaption As String
        sCaption = My.Resources.GUI.FORMCAPTION_ADMIN_GruposDeTarificacion

        Call PonSkinAdmin(Me, Me.LookAndFeel)
        ' Runs before the client checks below, which read GENERAL_IDCliente.
        Call fMainForm.PNL_ClienteSeleccionado(GENERAL_IDCliente)

        Me.Text = sCaption

        If (Not INICIANDO) Then
            If (GENERAL_IDCliente > 0) Then Me.lueClientes.EditValue = GENERAL_IDCliente
        End If

        ' With no client known, the first row of the lookup's data source is taken; on the first
        ' load that source may not be bound yet, so Lateral_CargarDatos repeats this after binding
        ' it.
        If (GENERAL_IDCliente = 0) Then Call SeleccionaPrimerCliente()

        ' The form opens in browse mode, with the name field read-only and Edit the only visible
        ' action button.
        Call EstadoBotones(True)
        Call Lateral_CargarDatos()

        ' Cleared last, so the code above always sees the first-load state during the initial
        ' Load.
        INICIANDO = False

    End Sub

    Private Sub sbtEditar_Click(sender As Object, e As EventArgs) Handles sbtEditar.Click
        Call EstadoBotones(False)
    End Sub
    Private Sub sbtCancelar_Click(sender As Object, e As EventArgs) Handles sbtCancelar.Click
        ' Cancel re-reads the name and notes from the focused grid row, which discards any typed
        ' edits.
        Call TAR_1_CargarDatos_GrupoDeTarificacion()
        Call EstadoBotones(True)
    End Sub
    Private Sub sbtGuardar_Click(sender As Object, e As EventArgs) Handles sbtGuardar.Click
        Dim iResult As Integer = -1
        iResult = 1
        If (iResult > 0) Then
            ' The group list is reloaded and focus returned to the previously selected row
            ' position before going back to browse mode.
            Call RecargaListaTarifas() : Call EstadoBotones(True)
        Else
            Beep() : XtraMessageBox.Show("No ha sido posible guardar el registro", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' True means browse mode: Edit shown, Save and Cancel hidden, name read-only and the selection
    ''' group usable; False inverts all of this so the user cannot change client or group while
    ''' editing.
    ''' </summary>
    Private Sub EstadoBotones(ByVal bBloqueados As Boolean)
        sbtEditar.Visible = bBloqueados
        sbtGuardar.Visible = Not (bBloqueados)
        sbtCancelar.Visible = Not (bBloqueados)

        ' Enabled follows Visible, so a hidden button can never be triggered through a shortcut
        ' key.
        sbtEditar.Enabled = sbtEditar.Visible
        sbtGuardar.Enabled = sbtGuardar.Visible
        sbtCancelar.Enabled = sbtCancelar.Visible

        txtNombre.Properties.ReadOnly = bBloqueados

        Dim c As Control
        Dim ex As Exception
        ' Controls are told apart by runtime type name; other control types get the same Enabled
        ' value inside a Try that ignores any failure.
        For Each c In grpSeleccion.Controls
            If TypeName(c) = "SimpleButton" Then
                ' These two client buttons are left untouched, so they keep whatever state they
                ' already had in either mode.
                If Not (c.Name = "sbtCLIENTE_Editar") And Not (c.Name = "sbtCLIENTE_ReporteDeTarifas") Then
                    CType(c, DevExpress.XtraEditors.SimpleButton).Enabled = bBloqueados
                End If
            ElseIf TypeName(c) = "ComboBoxEdit" Then
                CType(c, DevExpress.XtraEditors.ComboBoxEdit).Enabled = bBloqueados
            ElseIf TypeName(c) = "ListBoxControl" Then
                CType(c, DevExpress.XtraEditors.ListBoxControl).Enabled = bBloqueados
            Else
                Try : c.Enabled = bBloqueados : Catch ex : End Try
            End If
        Next

    End Sub


    Private Sub Lateral_CargarDatos()
        ' Skipped in the designer, where the main form and server calls are not available.
        If Me.DesignMode Then Exit Sub
        ' Both lookups read the main form's client list; the client taken from the main form in
        ' Load is kept.
        Me.lueClientes.Properties.DataSource = fMainForm.lueClientes.Properties.DataSource
        If (GENERAL_IDCliente > 0) Then Me.lueClientes.EditValue = GENERAL_IDCliente Else Call SeleccionaPrimerCliente()

        ' Loads the groups for the client resolved just above, so this must run after the lookup
        ' is bound and a client picked.
        Call Obtener_GruposTarificacion(GENERAL_IDCliente)

    End Sub

#Region "Listado de clientes (parte superior izquierda)"
    ''' <summary>
    ''' Rebinds the groups grid for a client; for a non-positive ID only the client label is
    ''' cleared.
    ''' </summary>
    Private Sub Obtener_GruposTarificacion(ByVal iIDCliente As Integer)

        Dim data As DataTable
        Dim sTXT_CUPS As String

        If (iIDCliente > 0) Then

            data = ADMIN_COMM_GET_GruposTarificacion_PorCliente(iIDCliente)

            ' The grid is hidden while it is rebound and its columns reconfigured, then shown
            ' again below.
            Me.grdGruposTarificacion.Visible = False
            Me.grdGruposTarificacion.DataSource = data

            ' ID and notes columns are hidden only if the result has them; NAME is assumed
            ' present.
            If (data.Columns.Contains("IDGT_RATE")) Then Me.grvGruposTarificacion.Columns("IDGT_RATE").Visible = False
            If (data.Columns.Contains("IDGT")) Then Me.grvGruposTarificacion.Columns("IDGT").Visible = False
            If (data.Columns.Contains("TXT")) Then Me.grvGruposTarificacion.Columns("TXT").Visible = False

            Me.grvGruposTarificacion.Columns("NAME").OptionsColumn.FixedWidth = False
            Me.grvGruposTarificacion.Columns("NAME").Caption = "Nombre"


            Me.grvGruposTarificacion.OptionsBehavior.Editable = False
            Me.grvGruposTarificacion.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
            Me.grvGruposTarificacion.FocusRectStyle = DrawFocusRectStyle.RowFocus
            Me.grvGruposTarificacion.OptionsSelection.EnableAppearanceFocusedRow = True
            Me.grvGruposTarificacion.OptionsSelection.EnableAppearanceFocusedCell = False

            Me.grdGruposTarificacion.Visible = True

            Dim colAux As DevExpress.XtraGrid.Columns.GridColumn
            For Each colAux In Me.grvGruposTarificacion.Columns : colAux.OptionsColumn.AllowSort = DefaultBoolean.True : Next

            sTXT_CUPS = ""
            ' The label shows the client ID followed by a space and the empty sTXT_CUPS, e.g.
            ' client 42 gives "42 ".
            Me.lblCliente.Text = GENERAL_IDCliente.ToString() & " " & sTXT_CUPS

        Else
            Me.lblCliente.Text = ""
        End If

    End Sub

    Public Sub SeleccionaPrimerCliente()
        Dim iCliente As Integer
        Dim ExCliente As Exception
        Try : iCliente = Me.lueClientes.EditValue : Catch ExCliente : iCliente = -1 : End Try
        'Seleccionamos automáticamente el primer cliente
        If Me.lueClientes.Properties.DataSource IsNot Nothing AndAlso DirectCast(Me.lueClientes.Properties.DataSource, DataTable).Rows.Count > 0 Then
            ' Row 0 of the source must have an IDCliente column; DirectCast requires the source to
            ' be a DataTable.
            GENERAL_IDCliente = DirectCast(Me.lueClientes.Properties.DataSource, DataTable).Rows(0).Item("IDCliente")
            Me.lueClientes.EditValue = GENERAL_IDCliente
        End If
    End Sub
    'FUNCION PARA SELECCIONAR UN CLIENTE CONCRETO
    Public Sub SeleccionaCliente(ByVal MyIDCliente As Integer)
        Dim drv As DataRowView = Nothing


        ' Both conditions are evaluated, since VB's And does not short-circuit, so the data source
        ' is cast even when MyIDCliente is 0.
        If MyIDCliente > 0 And DirectCast(Me.lueClientes.Properties.DataSource, DataTable).Rows.Count > 0 Then

            Me.lueClientes.EditValue = MyIDCliente
            ' The lookup resolves the row for the new value; when the ID is not in the list no row
            ' comes back and sCliente keeps its old value.
            drv = Me.lueClientes.GetSelectedDataRow()
            If Not (drv Is Nothing) Then sCliente = drv.Item("Cliente")

            GENERAL_IDCliente = MyIDCliente

            Call Obtener_GruposTarificacion(GENERAL_IDCliente)

        End If

    End Sub


    ''' <summary>
    ''' Entry point for other forms: selects the client, then focuses the group whose IDGT matches,
    ''' which triggers FocusedRowChanged and loads the detail panels; nothing happens unless both
    ''' IDs are positive.
    ''' </summary>
    Public Sub CargaGrupoDeTarificacion(ByVal MyIDCliente As Integer, ByVal MyIDGT As Integer)

        'Intentamos seleccionar un cliente

        Dim Encontrado As Integer
        Dim ExSel As Exception

        If MyIDCliente > 0 And MyIDGT > 0 Then

            Call SeleccionaCliente(MyIDCliente)

            'Buscamos el grupo MyIDGT y lo seleccionamos
            If Not (Me.grvGruposTarificacion.DataSource Is Nothing) Then

                Encontrado = 0
                Try
                    ' The search starts at row handle 0 and compares the IDGT column's display
                    ' text with MyIDGT as a string, e.g. group 7 matches the text "7".
                    Encontrado = Me.grvGruposTarificacion.LocateByDisplayText(0, Me.grvGruposTarificacion.Columns("IDGT"), CStr(MyIDGT))

                    ' LocateByDisplayText returns an invalid row handle when nothing matches, so
                    ' focus is moved only for a real, non-negative row; any exception, e.g. a
                    ' missing IDGT column, leaves the focus unchanged.
                    If (Not Encontrado = Integer.MinValue) And Encontrado >= 0 Then
                        Me.grvGruposTarificacion.FocusedRowHandle = Encontrado
                    End If
                Catch ExSel
                End Try

            End If

        End If

    End Sub


#End Region


    Private Sub grvGruposTarificacion_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvGruposTarificacion.FocusedRowChanged
        Call SELECCION_EN_GRID()
    End Sub
    ''' <summary>
    ''' Order matters: TAR_1 sets GENERAL_IDGT from the focused row, and the next two calls load
    ''' their panels for that ID, or clear them when it is 0.
    ''' </summary>
    Private Sub SELECCION_EN_GRID()
        Call TAR_1_CargarDatos_GrupoDeTarificacion() 'Datos del Grupo de tarificación
        Call TAR_2_CargarDatos_Tarifas(GENERAL_IDGT) 'Tarifas del Grupo de tarificación
        Call TAR_3_CargarDatos_Dispositivos(GENERAL_IDGT) 'Dispositvos del Grupo de Tarificación

    End Sub


#Region "Panel TARIFAS"

    Private Sub TAR_1_CargarDatos_GrupoDeTarificacion()
        ' Reset first, so a missing, non-numeric or failing row leaves GENERAL_IDGT at 0 and the
        ' label at "---"; the name and notes boxes are written only for a positive ID.
        GENERAL_IDGT = 0
        Me.lblID.Text = "---"
        Dim drv As DataRowView
        Try
            drv = Me.grvGruposTarificacion.GetFocusedRow()
            If Not (drv Is Nothing) Then
                If IsNumeric(drv.Item("IDGT")) Then GENERAL_IDGT = drv.Item("IDGT")
                If GENERAL_IDGT > 0 Then
                    Me.lblID.Text = GENERAL_IDGT.ToString
                    Me.txtNombre.Text = drv.Item("NAME").ToString
                    Me.txtObservaciones.Text = drv.Item("TXT").ToString
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' For a non-positive ID the grid is bound to a new empty table, which clears it.
    ''' </summary>
    Private Sub TAR_2_CargarDatos_Tarifas(ByVal iIDGT As Integer)

        Dim data As New DataTable

        If iIDGT > 0 Then
            data = ADMIN_COMM_GET_TarifasPorGrupoTarificacion(iIDGT)
            Dim oRow As DataRow
            If Not (data Is Nothing) Then
                For Each oRow In data.Rows
                    ' Every FROM value that IsDate accepts is written back through CDate so the
                    ' column's date display format applies to it.
                    If IsDate(oRow.Item("FROM")) Then oRow.Item("FROM") = CDate(oRow.Item("FROM"))
                Next
            End If

            Me.grdTarifas.DataSource = data

            If Not (data Is Nothing) Then
                ' All column setup shares one Try, so the first missing column stops the remaining
                ' captions and formats from being set.
                Try
                    Me.grvTarifas.Columns("IDGT_RATE").Visible = False
                    Me.grvTarifas.Columns("IDRATE").Visible = False
                    Me.grvTarifas.Columns("IDCUST").Visible = False
                    Me.grvTarifas.Columns("FROM").Caption = "Desde"

                    Me.grvTarifas.Columns("FROM").DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    Me.grvTarifas.Columns("FROM").DisplayFormat.FormatString = FMT_FECHA
                    Me.grvTarifas.Columns("FROM").Width = 80

                    Me.grvTarifas.Columns("NAME").Caption = "Nombre"

                Catch ex As Exception
                End Try

                Me.grvTarifas.BestFitColumns()

                Try
                    Dim colAux As DevExpress.XtraGrid.Columns.GridColumn
                    For Each colAux In Me.grvTarifas.Columns : colAux.OptionsColumn.AllowSort = DefaultBoolean.True : Next
                Catch ex As Exception
                End Try

                Dim NumRecords As Integer
                NumRecords = data.Rows.Count
                Try
                    ' Focus goes to the last row, e.g. 3 tariffs give row handle 2.
                    Me.grvTarifas.FocusedRowHandle = NumRecords - 1
                Catch ex As Exception
                End Try
            End If

        Else
            Me.grdTarifas.DataSource = data
        End If

    End Sub
    Private Sub TAR_3_CargarDatos_Dispositivos(ByVal IDGrupoTarificacion As Integer)
        ' A non-positive group ID clears the devices grid and stops here, before any column setup.
        If IDGrupoTarificacion <= 0 Then Me.grdDispositivos.DataSource = Nothing : Exit Sub
        Dim data As DataTable
        data = GET_DispositivosPorGrupoDeTarificacion(IDGrupoTarificacion)
        Me.grdDispositivos.DataSource = data

        If Not (data Is Nothing) Then
            ' As with tariffs, a missing column aborts the remaining captions; DATE is also moved
            ' to the first visible position.
            Try
                Me.grvDispositivos.Columns("IDGT_DEVICE").Visible = False
                Me.grvDispositivos.Columns("IDGT").Visible = False
                Me.grvDispositivos.Columns("IDDEV").Visible = False
                Me.grvDispositivos.Columns("DATE").Caption = "Desde"
                Me.grvDispositivos.Columns("DATE").VisibleIndex = 0
                Me.grvDispositivos.Columns("NAME").Caption = "Nombre"
                Me.grvDispositivos.Columns("CUSTOMER").Caption = "Cliente/Tipo Contrato"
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
        End If

        ' The read-only row-selection settings are applied even when the call returned no table.
        Me.grvDispositivos.OptionsBehavior.Editable = False
        Me.grvDispositivos.OptionsSelection.MultiSelectMode = GridMultiSelectMode.RowSelect
        Me.grvDispositivos.FocusRectStyle = DrawFocusRectStyle.RowFocus
        Me.grvDispositivos.OptionsSelection.EnableAppearanceFocusedRow = True
        Me.grvDispositivos.OptionsSelection.EnableAppearanceFocusedCell = False

        Me.grvDispositivos.BestFitColumns()

        Try
            Dim colAux As DevExpress.XtraGrid.Columns.GridColumn
            For Each colAux In Me.grvDispositivos.Columns : colAux.OptionsColumn.AllowSort = DefaultBoolean.True : Next
        Catch ex As Exception
        End Try

    End Sub


    Private Sub sbtCLIENTE_ReporteDeTarifas_Click(sender As Object, e As EventArgs) Handles sbtCLIENTE_ReporteDeTarifas.Click

        Dim ds As DataSet = Nothing

        ds = COMM_GET_ReporteTarifas_PorCliente(GENERAL_IDCliente)

        If Not (ds Is Nothing) Then
            ' The report preview opens only when the result holds exactly two tables; any other
            ' result does nothing, without a message.
            If (ds.Tables.Count = 2) Then
                rptTarifaDispositivo.DeTarifas(ds).ShowPreviewDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the group GENERAL_IDGT points to, after checking that a row is selected and that the
    ''' devices panel currently shows no linked devices.
    ''' </summary>
    Private Sub sbtGRUPO_Eliminar_Click(sender As Object, e As EventArgs) Handles sbtGRUPO_Eliminar.Click
        Dim bResult As Boolean
        Dim iSelectedRow As Integer
        If (Me.grvGruposTarificacion.SelectedRowsCount > 0) Then
            iSelectedRow = Me.grvGruposTarificacion.GetSelectedRows()(0)
            If (iSelectedRow >= 0) Then
                Dim bOK As Boolean = False
                Dim data As DataTable = Nothing
                Try
                    ' The devices grid's source is read as a DataTable; a failed read leaves data
                    ' at Nothing, which counts as having no devices.
                    data = grdDispositivos.DataSource
                Catch ex As Exception
                End Try
                If (data Is Nothing) Then bOK = True Else If data.Rows.Count = 0 Then bOK = True Else XtraMessageBox.Show("No se puede eliminar la tarifa porque existen dispositivos relacionados", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                If (bOK) Then

                    Beep()
                    Dim Respuesta As DialogResult
                    Respuesta = XtraMessageBox.Show("¿Desea eliminar la tarifa seleccionada?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If (Respuesta = Windows.Forms.DialogResult.Yes) Then
                        Me.Cursor = Cursors.WaitCursor
                        ' GENERAL_IDGT is the group loaded by TAR_1 from the focused row, not an
                        ' ID read from iSelectedRow.
                        bResult = EXEC_GrupoTarificacion_Eliminar(GENERAL_IDGT)
                        If (bResult) Then
                            Call Obtener_GruposTarificacion(GENERAL_IDCliente)
                        Else
                            Beep() : XtraMessageBox.Show("No se ha podido eliminar el Grupo de Tarificación seleccionado. Compruebe que el Grupo no tenga ningún dispositivo asociado, o contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                End If
            End If
        Else
            Beep()
        End If
        ' Reached on every path, so the wait cursor set before the delete is always restored.
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub sbtGRUPO_Agregar_Click(sender As Object, e As EventArgs) Handles sbtGRUPO_Agregar.Click
        ' Test users and test groupings cannot create groups; the handler returns with no message.
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub
        'Nuevo elemento
        Dim iResult As Integer
        Dim sNombre As String = ""
        Dim sTXT As String = ""
        ' InputBox returns an empty string on Cancel, so Cancel and a blank or all-space name both
        ' end in the beep below.
        sNombre = InputBox("Especifique el nombre para el nuevo Grupo de Tarificación", "Nuevo elemento").Trim()
        If (Not sNombre = "") Then
            ' If the TCP link is down a login is attempted first, and the connection is checked
            ' again before creating the group.
            If (Not fMainForm.tcpCliente.Connected) Then Call REALIZA_LOGIN(False)
            If (fMainForm.tcpCliente.Connected) Then
                Me.Cursor = Cursors.WaitCursor
                ' The new group gets an empty notes text; a positive result counts as success and
                ' reloads the list.
                iResult = EXEC_GrupoTarificacion_Crear(GENERAL_IDCliente, sNombre, sTXT)
                If (iResult > 0) Then
                    Call Obtener_GruposTarificacion(GENERAL_IDCliente)
                Else
                    Beep() : XtraMessageBox.Show("No se ha podido crear el Grupo de Tarificación. Contacte con su distribuidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                Call ERROR_ShowMSG_NoConexionAServer()
            End If
            Me.Cursor = Cursors.Default
        Else
            Beep()
        End If
    End Sub
    ''' <summary>
    ''' Links a device chosen in a dialog to the current group from the date picked there; needs
    ''' both a current group and a client, otherwise it beeps.
    ''' </summary>
    Private Sub sbtDIS_Agregar_Click(sender As Object, e As EventArgs) Handles sbtDIS_Agregar.Click
        Dim iIDGT As Integer = GENERAL_IDGT
        Dim iIDCLIENTE As Integer = GENERAL_IDCliente
        Dim iIDDISPOSITIVO As Integer = 0
        Dim dFECHA As Date = Now.Date
        If (iIDGT > 0 And iIDCLIENTE > 0) Then
            Dim obj As New frmADMIN_VincularDispositivo(iIDCLIENTE, False)
            Call obj.CargarDispositivos(True)
            obj.ShowDialog()
            If obj.OK Then
                iIDDISPOSITIVO = obj.IDDispositivo
                If (iIDDISPOSITIVO > 0) Then
                    dFECHA = obj.Fecha
                    ' The devices grid is reloaded only when the link call reports success.
                    If (EXEC_DispositivoEnGrupoDeTarificacion_Vincular(iIDGT, iIDDISPOSITIVO, dFECHA)) Then Call TAR_3_CargarDatos_Dispositivos(iIDGT)
                End If
            End If
            obj.Close()
        Else
            Beep()
        End If
    End Sub
    Private Sub sbtDIS_Eliminar_Click(sender As Object, e As EventArgs) Handles sbtDIS_Eliminar.Click
        ' The user is warned that unlinking a device does not remove the tariffs already assigned
        ' to it.
        Dim sMsg As String = "Retirar un dispositivo de un Grupo de Tarificación no elimina" & Environment.NewLine & "la definición de Tarifas asignada al dispositivo" & Environment.NewLine & Environment.NewLine & "¿Desea continuar?"
        If XtraMessageBox.Show(sMsg, MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim iID As Integer = 0
            Dim oTMP As Object = 0
            Try
                ' IDGT_DEVICE identifies the link row, not the device; a failed read or
                ' non-numeric value leaves iID at 0 and ends in a beep.
                oTMP = Me.grvDispositivos.GetDataRow(Me.grvDispositivos.FocusedRowHandle).Item("IDGT_DEVICE")
                If IsNumeric(oTMP) Then iID = oTMP
            Catch ex As Exception
            End Try
            If (iID > 0) Then
                If (EXEC_DispositivoEnGrupoDeTarificacion_Desvincular(iID)) Then Call TAR_3_CargarDatos_Dispositivos(GENERAL_IDGT)
            Else
                Beep()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focus is restored by row position, not by group ID, so if the reloaded list is ordered
    ''' differently another group can end up focused.
    ''' </summary>
    Private Sub RecargaListaTarifas()
        Dim iSelectedRow As Integer = -1
        If (Me.grvGruposTarificacion.SelectedRowsCount > 0) Then iSelectedRow = Me.grvGruposTarificacion.GetSelectedRows()(0)
        Call Obtener_GruposTarificacion(GENERAL_IDCliente)
        If (iSelectedRow >= 0) Then Me.grvGruposTarificacion.FocusedRowHandle = iSelectedRow
    End Sub
    ''' <summary>
    ''' Opens the tariffs form on the tariff of the focused tariff row; does nothing without a
    ''' client, and beeps when no row is focused or the row has no tariff ID.
    ''' </summary>
    Private Sub sbtTAR_IrATarifa_Click(sender As Object, e As EventArgs) Handles sbtTAR_IrATarifa.Click
        If (GENERAL_IDCliente > 0) Then
            Dim iRow As Integer = Me.grvTarifas.FocusedRowHandle
            If (iRow >= 0) Then
                Dim iIDTarifa As Integer = 0
                Try
                    ' DataRow column lookup is case-insensitive, so "IDRate" finds the IDRATE
                    ' column hidden in TAR_2.
                    iIDTarifa = Me.grvTarifas.GetDataRow(iRow).Item("IDRate")
                Catch ex As Exception
                End Try
                If (iIDTarifa > 0) Then
                    Dim iIDCliente As Integer = 0
                    Try
                        iIDCliente = Me.grvTarifas.GetDataRow(iRow).Item("IDCust")
                    Catch ex As Exception
                    End Try
                    ' A failed or empty IDCust read, e.g. a DBNull cell that cannot be assigned to
                    ' an Integer, leaves 0, and the current client is used instead.
                    If (iIDCliente <= 0) Then iIDCliente = GENERAL_IDCliente
                    ' The main form's tariffs button is clicked to open that form; the tariff is
                    ' loaded only if the form is visible afterwards.
                    Call fMainForm.bbtnADMIN_Tarifas.PerformClick()
                    If (frmADMIN_TARIFAS.Visible) Then
                        Call frmADMIN_TARIFAS.CargaTarifa(iIDCliente, iIDTarifa)
                        frmADMIN_TARIFAS.Focus()
                    End If
                Else : Beep()
                End If
            Else : Beep()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the IDRATE value of the focused row in the groups grid, through the overload below.
    ''' </summary>
    Private Function DAME_IDTarifaSeleccionada() As Integer

        Dim iVAL As Integer
        Dim iRow As Integer
        iRow = Me.grvGruposTarificacion.FocusedRowHandle

        iVAL = DAME_IDTarifaSeleccionada(iRow)

        Return iVAL

    End Function
    Private Function DAME_IDTarifaSeleccionada(ByVal iRow As Integer) As Integer
        'Estado en el grid
        Dim iIDTarifa As Integer = 0
        Try
            Dim dr As DataRow = Me.grvGruposTarificacion.GetDataRow(iRow)
            ' Any failure, such as an invalid row handle or a missing IDRATE column, is swallowed
            ' and 0 is returned.
            If Not (IsNothing(dr)) Then iIDTarifa = Me.grvGruposTarificacion.GetDataRow(iRow).Item("IDRATE")
        Catch ex As Exception
        End Try
        Return iIDTarifa
    End Function


    ''' <summary>
    ''' Opens the devices form on the device of the focused device row, passing the grouping and
    ''' client the device's tariff belongs to.
    ''' </summary>
    Private Sub sbtTAR_Tarifa_Click(sender As Object, e As EventArgs) Handles sbtTAR_Tarifa.Click
        Dim iIDDispositivo As Integer = 0
        Dim iIDAgrupacion As Integer = 0
        Dim sNombreAgrupacion As String = ""
        Try
            If (GENERAL_IDCliente > 0) Then
                Dim iRow As Integer = Me.grvDispositivos.FocusedRowHandle
                If (iRow >= 0) Then
                    Try
                        iIDDispositivo = Me.grvDispositivos.GetDataRow(iRow).Item("IDDEV")
                    Catch ex As Exception
                    End Try
                    If (iIDDispositivo > 0) Then
                        Dim iIDClienteConTarifa As Integer = 0
                        iIDAgrupacion = ADMIN_GET_AgrupacionParaDispositivo(iIDDispositivo, sNombreAgrupacion, iIDClienteConTarifa)
                        ' If the client value is still 0 after the call, the current client is
                        ' passed instead.
                        If (iIDClienteConTarifa = 0) Then iIDClienteConTarifa = GENERAL_IDCliente

                        fMainForm.Cursor = Cursors.WaitCursor

                        Call fMainForm.bbtnADMIN_Dispositivos.PerformClick()
                        If (frmADMIN_Dispositivos.Visible) Then
                            Call frmADMIN_Dispositivos.CargaDispositivo(iIDDispositivo, iIDClienteConTarifa, iIDAgrupacion)
                            frmADMIN_Dispositivos.Focus()
                        End If

                        fMainForm.Cursor = Cursors.Default

                    Else : Beep()
                    End If
                Else : Beep()
                End If
            End If
        Catch ex As Exception
            ' Any other failure ends in a single beep.
            Beep()
        End Try
    End Sub
    ''' <summary>
    ''' Adds a tariff to the current group from a chosen date and links it to each device the group
    ''' has on that date.
    ''' </summary>
    Private Sub sbtTAR_Agregar_Click(sender As Object, e As EventArgs) Handles sbtTAR_Agregar.Click

        Dim iIDGT As Integer = 0
        Dim dFECHA As Date = Now.Date
        Dim iIDTarifa As Integer = 0
        ' The group ID is read back from lblID, so the label's "---" placeholder is not numeric
        ' and gives 0, which skips the rest.
        If (IsNumeric(Me.lblID.Text)) Then iIDGT = Me.lblID.Text
        Dim obj As New frmADMIN_VincularTarifa(GENERAL_IDCliente)
        Call obj.CargarTarifas()
        obj.ShowDialog()
        If obj.OK Then
            iIDTarifa = obj.IDTarifa
            dFECHA = obj.Fecha
        End If
        obj.Close()

        Dim data As DataTable
        ' Nothing is written unless the dialog was accepted with a tariff and a group is loaded.
        If (iIDGT > 0 And iIDTarifa > 0) Then

            data = ADMIN_COMM_GET_PideDispositivosEnGTyFecha(iIDGT, dFECHA)
            If Not (data Is Nothing) Then

                Dim iIDDispositivo As Integer = 0
                Dim iIDDispositivoTarifaNueva As Integer = 0
                Dim iIDTarifaNueva As Integer = 0
                Dim iIDTarifaDispositivo As Integer = 0

                Dim bHayTarifas As Boolean = False

                For Each row As DataRow In data.Rows
                    iIDDispositivo = row.Item("IDDEV")

                    If (iIDDispositivo > 0) Then
                        ' The group-tariff link is created lazily on the first valid device and
                        ' its ID reused for the rest, e.g. 3 devices make one add call and three
                        ' device links; if the add returns 0 it is tried again on the next device,
                        ' and with no devices no link is created at all.
                        If (iIDTarifaNueva = 0) Then iIDTarifaNueva = EXEC_GT_Tarifa_Añadir(iIDGT, iIDTarifa, dFECHA)
                        If (iIDTarifaNueva > 0) Then
                            If (EXEC_TarifaDeDispositivo_Vincular(iIDTarifaNueva, iIDTarifa, iIDDispositivo, dFECHA)) Then
                            End If
                            bHayTarifas = True
                        End If
                    End If
                Next
                ' The tariffs grid is reloaded only if at least one link was created.
                If (bHayTarifas) Then Call TAR_2_CargarDatos_Tarifas(GENERAL_IDGT)
            End If
        End If

    End Sub
    Private Sub sbtTAR_Eliminar_Click(sender As Object, e As EventArgs) Handles sbtTAR_Eliminar.Click

        Dim iIDTarifaDispositivo As Integer = 0
        Dim iRow As Integer = Me.grvTarifas.FocusedRowHandle
        If (iRow >= 0) Then
            Try
                ' IDGT_RATE identifies the group-tariff link, so only that link is removed, not
                ' the tariff itself.
                iIDTarifaDispositivo = Me.grvTarifas.GetDataRow(iRow).Item("IDGT_RATE")
            Catch ex As Exception
            End Try
            If (iIDTarifaDispositivo > 0) Then
                Dim Respuesta As DialogResult
                Respuesta = XtraMessageBox.Show("¿Desea eliminar el vínculo a la Tarifa seleccionada?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (Respuesta = Windows.Forms.DialogResult.Yes) Then
                    If (EXEC_GT_Tarifa_Eliminar(iIDTarifaDispositivo)) Then
                        Call TAR_2_CargarDatos_Tarifas(GENERAL_IDGT)
                    Else
                        Beep()
                    End If
                End If
            Else
                Beep()
            End If
        Else
            Beep()
        End If

    End Sub
#End Region


#Region "Cliente"

    Private Sub lueClientes_Closed(sender As Object, e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles lueClientes.Closed
        Call ClienteCambiado()
    End Sub
    Private Sub lueClientes_KeyDown(sender As Object, e As KeyEventArgs) Handles lueClientes.KeyDown
        ' The popup closing, Enter and losing focus all call ClienteCambiado, so one choice can
        ' trigger it more than once.
        If e.KeyCode = Keys.Enter Then Call ClienteCambiado()
    End Sub
    Private Sub lueClientes_LostFocus(sender As Object, e As EventArgs) Handles lueClientes.LostFocus
        Call ClienteCambiado()
    End Sub

    Public Sub ClienteCambiado()
        ' The comparison makes repeated calls for the same client do nothing, so the reload runs
        ' only once per real change.
        If (GENERAL_IDCliente <> Me.lueClientes.EditValue) Then
            GENERAL_IDCliente = Me.lueClientes.EditValue
            Call Obtener_GruposTarificacion(GENERAL_IDCliente)
            ' After the groups are rebound, the detail panels are refreshed for whichever row is
            ' now focused, or cleared when there is none.
            Call SELECCION_EN_GRID()
        End If
    End Sub

    Private Sub lueClientes_EditValueChanged(sender As Object, e As EventArgs) Handles lueClientes.EditValueChanged

    End Sub
#End Region

End Class
