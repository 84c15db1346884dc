' Edits the selected device on the administration form: it deletes tariffs and recalculates price
' periods, loads and saves the fiscal meter data, and switches the form between view mode and edit
' mode. sbtEditar_Click unlocks the form through EstadoBotones(False). sbtGuardar_Click saves the
' general data first, then the fiscal data. sbtCancelar_Click reloads the device through uAgrYDisp
' and locks the form again. Every operation keys on the form-level iIDDispositivo, iIDCliente and
' iIDAgrupacion values, so these must describe the device currently shown before any handler runs.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views
Imports System.Windows.Forms.CheckState
Imports MelveNix.mdlGeneral
Imports MelveNix.mdlComunicacion
Imports MelveNix.mdlGUI

Partial Public Class frmADMIN_Dispositivos
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Deletes the first selected tariff row, after the test-user and test-group guards. It then
    ''' recalculates the price periods from the tariff that precedes it, so the periods that the
    ''' deleted tariff covered are reassigned.
    ''' </summary>
    Private Sub sbtTAR_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtTAR_Eliminar.Click
        If ES_USUARIO_DE_PRUEBAS() Then
            Return
        End If

        If ES_AGRUPACION_DE_PRUEBAS() Then
            Return
        End If

        If grvTarifas.RowCount <= 0 Then
            Beep()
            XtraMessageBox.Show("No hay ningún registro para eliminar", MSG_Caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim iID As Integer = 0
        ' Placeholder date kept only until Fecha_Desde is read from the row; it is never used if
        ' the read fails, because iID is then reset to 0.
        Dim dFechaRegistroTarifa As Date = New Date(1900, 1, 1)
        Dim rFila As DataRow
        Dim eResp As System.Windows.Forms.DialogResult

        rFila = grvTarifas.GetDataRow(grvTarifas.GetSelectedRows(0))

        Try
            iID = rFila("IDTarifa")
            dFechaRegistroTarifa = rFila("Fecha_Desde")
        Catch ex As Exception
            ' A failure reading either column leaves iID at 0, which skips the whole deletion
            ' below without any message.
            iID = 0
        End Try

        If iID > 0 Then Beep()
        If iID > 0 Then
            eResp = XtraMessageBox.Show("¿Desea eliminar la tarifa seleccionada?", MSG_Caption, Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question)
            If eResp = Windows.Forms.DialogResult.Yes Then
                'Cambiar el cursor a  reloj de arena
                Me.Cursor = Cursors.WaitCursor

                ' Averiguar cual es la última tarifa ?
                ' OJO( antes de eliminar la tarifa actual )
                Dim dtTMP As DataTable
                ' Stays 0 when no tariff starts before the selected one; that 0 is still passed to
                ' the recalculation.
                Dim iIDRegTarifaFecha As Integer = 0
                ' The lookup reads the grid's own DataTable, which still holds the selected row;
                ' Dispositivo_CargarTarifas replaces that data only after the delete.
                dtTMP = grdTarifas.DataSource
                If dtTMP IsNot Nothing Then
                    If dtTMP.Rows.Count > 0 Then
                        Dim sSQL As String
                        ' Builds a DataTable filter for tariffs starting strictly before the
                        ' selected one. With tariffs A, B and C in ascending start order, deleting
                        ' C matches A and B, and the descending sort puts B first, so B's IDTarifa
                        ' becomes the tariff to extend.
                        sSQL = String.Format("Fecha_Desde<'{0}'", CDate(rFila("Fecha_Desde")).ToString("yyyy/MM/dd"))
                        Dim rowsTMP() As DataRow = Nothing
                        Try
                            ' A filter error is swallowed, leaving rowsTMP as Nothing and the
                            ' preceding-tariff ID at 0.
                            rowsTMP = dtTMP.Select(sSQL, "Fecha_Desde DESC")
                        Catch ex As Exception
                        End Try
                        If rowsTMP IsNot Nothing Then
                            If rowsTMP.Length > 0 Then
                                If IsNumeric(rowsTMP(0)("IDTarifa")) Then
                                    iIDRegTarifaFecha = rowsTMP(0)("IDTarifa")
                                End If
                            End If
                        End If

                    End If
                End If


                ' Only a successful delete triggers the recalculation and the grid reload; a
                ' failure only shows the warning below.
                If EXEC_Tarifa_Eliminar(iID) Then
                    ' Se ha eliminado la tarifa
                    Dim iIDTarifaAPartirDeLaSiguiente As Integer
                    Dim iResp As Integer

                    ' Inserción de la TarifaCalculada sólo si hay una fecha a partir de la cual se podrte establecer la nueva tarifa válida
                    If iIDRegTarifaFecha >= 0 Then
                        ' The ID is 0 by default and is only replaced by a numeric IDTarifa, so
                        ' this branch also runs when no earlier tariff exists.
                        iIDTarifaAPartirDeLaSiguiente = iIDRegTarifaFecha

                        ' Lanzar objeto para recalcular las tarifas desde la actual hasta el fin OJO usando la FECHA de la siguiente tarifa
                        WAIT_Show(My.Resources.UserMessages.TARIF_RecalculandoPrecios)
                        ' Receives the preceding tariff, the device and the deleted tariff's start
                        ' date, and returns how many records it changed; zero or less is treated
                        ' as nothing to report.
                        iResp = mdlADMIN_Comunicaciones.EXEC_EstablecerPeriodosEnQH(iIDTarifaAPartirDeLaSiguiente, iIDDispositivo, dFechaRegistroTarifa)
                        WAIT_Close()
                        If iResp <= 0 Then
                            ' No se ha actualizado ningún registro
                        Else
                            ' Informar de cuantos registros se han actualizado
                            Beep()
                            XtraMessageBox.Show(String.Format("Se han actualizado {0} registros", iResp.ToString), MSG_Caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                        End If

                    End If

                    ' Reloads the tariff grid after a successful delete, whether or not the
                    ' recalculation changed anything.
                    Call Dispositivo_CargarTarifas()

                Else
                    Beep()
                    XtraMessageBox.Show("No se ha podido eliminar la tarifa seleccionada. Contacte con su distribuidor", MSG_Caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                End If
            End If
        End If

        'Volver dejar el  cursor como estaba
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the zone-variables window modally for the current sZona and disposes it once it is
    ''' closed.
    ''' </summary>
    Private Sub sbtZONE_Ver_Click(sender As Object, e As EventArgs) Handles sbtZONE_Ver.Click
        Dim fVer As New frmADMIN_ZonasTarifarias_Variables(sZona)
        fVer.ShowDialog()
        fVer.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the fiscal meter tab for the current device. Every field is cleared first, so values
    ''' from a previously shown device do not remain when the checkbox is off or no row comes back.
    ''' </summary>
    Private Sub Cargar_REE_ContadorFiscal()
        Dim dtDatos As DataTable
        Dim htbDatos As Hashtable

        txtCFISC_LicenciaHasta.Text = ""
        txtCFISC_CUPS.Text = ""
        txtCFISC_Telefono.Text = ""
        txtCFISC_DireccionEnlace.Text = ""
        txtCFISC_PuntoMedida.Text = ""
        txtCFISC_Password.Text = ""
        txtCFISC_CodParticipante.Text = ""
        ' Uses the same 1900 placeholder date as the tariff code to stand for an empty billing
        ' start.
        dteCFISC_InicioDeFacturacion.EditValue = New Date(1900, 1, 1)
        txtCFISC_P1.Text = ""
        txtCFISC_P2.Text = ""
        txtCFISC_P3.Text = ""
        txtCFISC_P4.Text = ""
        txtCFISC_P5.Text = ""
        txtCFISC_P6.Text = ""

        If chkEditContradorFiscal.Checked Then
            htbDatos = New Hashtable
            htbDatos.Add("ID", iIDDispositivo.ToString)
            ' Requests the fiscal data row for this device by ID; only the first returned row is
            ' used.
            dtDatos = COMM_GET_PideTABLA("CFISC_DATOSFISCALES", htbDatos)
            If dtDatos IsNot Nothing AndAlso dtDatos.Rows.Count > 0 Then
                With dtDatos.Rows(0)
                    If IsDate(.Item("LICENSEDTO")) Then
                        txtCFISC_LicenciaHasta.Text = CDate(.Item("LICENSEDTO")).ToString(FMT_FECHA)
                    End If
                    txtCFISC_CUPS.Text = CStr(.Item("CUPS"))
                    txtCFISC_Telefono.Text = CStr(.Item("PHONE"))
                    txtCFISC_DireccionEnlace.Text = CStr(.Item("LINK"))
                    txtCFISC_PuntoMedida.Text = CStr(.Item("POINT"))
                    txtCFISC_Password.Text = CStr(.Item("PASS"))
                    txtCFISC_CodParticipante.Text = CStr(.Item("REE_CODPARTICIPANTE"))
                    ' START_BILLING is guarded with Columns.Contains, while the other columns are
                    ' read directly and must be present in the returned table.
                    If dtDatos.Columns.Contains("START_BILLING") AndAlso IsDate(.Item("START_BILLING")) Then
                        dteCFISC_InicioDeFacturacion.EditValue = CDate(.Item("START_BILLING"))
                    End If
                    ' The six P values go through N2Local before display; Guardar_DatosFiscales
                    ' parses them back with CDbl.
                    txtCFISC_P1.Text = N2Local(CStr(.Item("P1")))
                    txtCFISC_P2.Text = N2Local(CStr(.Item("P2")))
                    txtCFISC_P3.Text = N2Local(CStr(.Item("P3")))
                    txtCFISC_P4.Text = N2Local(CStr(.Item("P4")))
                    txtCFISC_P5.Text = N2Local(CStr(.Item("P5")))
                    txtCFISC_P6.Text = N2Local(CStr(.Item("P6")))
                End With
            End If
        End If

    End Sub

    Private Sub sbtEditar_Click(sender As Object, e As EventArgs) Handles sbtEditar.Click
        ' Unlocks the general and fiscal fields and hides the Edit button.
        EstadoBotones(False)
    End Sub

    Private Sub sbtCancelar_Click(sender As Object, e As EventArgs) Handles sbtCancelar.Click
        ' Discards the edits by reloading the device from the selector control, then returns the
        ' form to view mode.
        Call uAgrYDisp.RecargarDatos_Dispositivos(iIDDispositivo)
        EstadoBotones(True)
    End Sub

    Private Sub sbtGuardar_Click(sender As Object, e As EventArgs) Handles sbtGuardar.Click
        Dim iResp As Integer = -1

        ' A result greater than 0 means the device row was updated; anything else stops the save
        ' before the fiscal data is touched.
        iResp = Guardar_DatosGenerales()

        If iResp > 0 Then
            ' The reload runs before the fiscal save, so the general data is refreshed even if the
            ' fiscal save then fails and the form stays in edit mode.
            Call uAgrYDisp.RecargarDatos_Dispositivos(iIDDispositivo)
            ' When the checkbox is off, iResp keeps the general result, so the form is locked
            ' without saving fiscal data.
            If chkEditContradorFiscal.Checked Then
                iResp = Guardar_DatosFiscales()
            End If
            If iResp > 0 Then
                EstadoBotones(True)
            Else
                ' No se han guardado los datos del Contador fiscal
                Beep()
                XtraMessageBox.Show("No ha sido posible guardar los datos referentes al Contador fiscal", MSG_Caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            End If
        Else
            Beep()
            XtraMessageBox.Show("No ha sido posible guardar el registro", MSG_Caption, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Normalizes the port text before the update. Non-numeric text becomes "0" and numeric text is
    ''' rounded by CInt; for example "80.6" is written back as "81" and sent as 81.
    ''' </summary>
    Private Function Guardar_DatosGenerales() As Integer
        Dim iResp As Integer = -1
        Dim htbDatos As Hashtable

        If Not IsNumeric(txtDispositivo_Puerto.Text) Then txtDispositivo_Puerto.Text = "0"
        txtDispositivo_Puerto.Text = CInt(txtDispositivo_Puerto.Text)

        htbDatos = New Hashtable
        htbDatos.Add("ID", iIDDispositivo.ToString)
        htbDatos.Add("DESCRIPTION", txtDispositivo_Descripcion.Text.ToString)
        htbDatos.Add("HOSTNAME", txtDispositivo_HostName.Text.ToString)
        htbDatos.Add("PORT", CInt(txtDispositivo_Puerto.Text))

        ' The hashtable keys are column names and "ID" identifies the row; the returned count is
        ' passed on to sbtGuardar_Click.
        iResp = EXEC_ActualizarTABLA("DEVICE_DETAILS", htbDatos)

        Return iResp
    End Function

    ''' <summary>
    ''' Makes every numeric fiscal field parseable before the update. Non-numeric text becomes "0",
    ''' the participant code is rounded to an Integer and P1 to P6 are parsed as Double. Each
    ''' control is rewritten with the normalized value, so the user sees what was sent.
    ''' </summary>
    Private Function Guardar_DatosFiscales() As Integer
        Dim iResp As Integer = -1
        Dim htbDatos As Hashtable

        If Not IsNumeric(txtCFISC_CodParticipante.Text) Then txtCFISC_CodParticipante.Text = "0"
        If Not IsNumeric(txtCFISC_P1.Text) Then txtCFISC_P1.Text = "0"
        If Not IsNumeric(txtCFISC_P2.Text) Then txtCFISC_P2.Text = "0"
        If Not IsNumeric(txtCFISC_P3.Text) Then txtCFISC_P3.Text = "0"
        If Not IsNumeric(txtCFISC_P4.Text) Then txtCFISC_P4.Text = "0"
        If Not IsNumeric(txtCFISC_P5.Text) Then txtCFISC_P5.Text = "0"
        If Not IsNumeric(txtCFISC_P6.Text) Then txtCFISC_P6.Text = "0"

        txtCFISC_CodParticipante.Text = CInt(txtCFISC_CodParticipante.Text)
        txtCFISC_P1.Text = CDbl(txtCFISC_P1.Text)
        txtCFISC_P2.Text = CDbl(txtCFISC_P2.Text)
        txtCFISC_P3.Text = CDbl(txtCFISC_P3.Text)
        txtCFISC_P4.Text = CDbl(txtCFISC_P4.Text)
        txtCFISC_P5.Text = CDbl(txtCFISC_P5.Text)
        txtCFISC_P6.Text = CDbl(txtCFISC_P6.Text)

        htbDatos = New Hashtable
        htbDatos.Add("ID", iIDDispositivo.ToString)
        htbDatos.Add("CUPS", txtCFISC_CUPS.Text)
        htbDatos.Add("PHONE", txtCFISC_Telefono.Text)
        htbDatos.Add("LINK", txtCFISC_DireccionEnlace.Text)
        htbDatos.Add("POINT", txtCFISC_PuntoMedida.Text)
        htbDatos.Add("PASS", txtCFISC_Password.Text)

        ' The participant code is sent as its normalized text, while P1 to P6 are sent as Double
        ' values.
        htbDatos.Add("REE_CODPARTICIPANTE", txtCFISC_CodParticipante.Text)
        htbDatos.Add("P1", CDbl(txtCFISC_P1.Text))
        htbDatos.Add("P2", CDbl(txtCFISC_P2.Text))
        htbDatos.Add("P3", CDbl(txtCFISC_P3.Text))
        htbDatos.Add("P4", CDbl(txtCFISC_P4.Text))
        htbDatos.Add("P5", CDbl(txtCFISC_P5.Text))
        htbDatos.Add("P6", CDbl(txtCFISC_P6.Text))

        iResp = EXEC_ActualizarTABLA("CFISC_DATOSFISCALES", htbDatos)

        Return iResp
    End Function

    ''' <summary>
    ''' True is view mode: only Edit is shown and the fields are read-only. False is edit mode: Save
    ''' and Cancel are shown and the fields are writable. Each button's Enabled state follows its
    ''' Visible state.
    ''' </summary>
    Private Sub EstadoBotones(bBloqueados As Boolean)
        sbtEditar.Visible = bBloqueados
        sbtGuardar.Visible = Not bBloqueados
        sbtCancelar.Visible = Not bBloqueados

        sbtEditar.Enabled = sbtEditar.Visible
        sbtGuardar.Enabled = sbtGuardar.Visible
        sbtCancelar.Enabled = sbtCancelar.Visible

        txtDispositivo_Descripcion.Properties.ReadOnly = bBloqueados
        txtDispositivo_HostName.Properties.ReadOnly = bBloqueados
        txtDispositivo_Puerto.Properties.ReadOnly = bBloqueados

        Dim iIDAgr As Integer = 0
        Dim iIDDisp As Integer = 0
        If Not bBloqueados Then
            iIDAgr = iIDAgrupacion
            iIDDisp = iIDDispositivo
        End If

        ' The device selector is usable only in view mode, so the current device cannot be changed
        ' during an edit.
        uAgrYDisp.MyEnabled = bBloqueados
        If iIDDisp > 0 And Not iIDDisp = iIDDispositivo Then
            Call uAgrYDisp.SeleccionaAgrupacion(iIDAgr)
            Call uAgrYDisp.RecargarDatos_Dispositivos(iIDDisp)
        End If

        Dim ctl As Control
        ' Every SimpleButton on the tariffs tab, including delete and the navigation buttons,
        ' works only in view mode. This keeps tariff actions from running while the device data is
        ' unsaved.
        For Each ctl In xtpDatos_Tarifas.Controls
            If TypeName(ctl) = "SimpleButton" Then
                CType(ctl, SimpleButton).Enabled = bBloqueados
            End If
        Next

        ' The fiscal fields are toggled only when their tab is shown. DateEdit derives from
        ' TextEdit, so the cast is valid for both types, and the license-expiry field keeps its
        ' current ReadOnly state.
        If xtpDatos_ESP_REE_Fiscal.PageVisible Then
            Dim oCtl As Object
            Dim sTN As String

            For Each oCtl In xtpDatos_ESP_REE_Fiscal.Controls
                sTN = TypeName(oCtl)
                If sTN = "TextEdit" Or sTN = "DateEdit" Then
                    If Not CType(oCtl, TextEdit).Name = "txtCFISC_LicenciaHasta" Then
                        CType(oCtl, TextEdit).Properties.ReadOnly = bBloqueados
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens the tariffs form on the focused tariff; it does nothing unless a client is loaded.
    ''' </summary>
    Private Sub sbtTAR_Tarifa_Click(sender As Object, e As EventArgs) Handles sbtTAR_Tarifa.Click
        If iIDCliente > 0 Then
            Dim RHTarifa As Integer

            'Buscar la tarifa seleccionada
            RHTarifa = grvTarifas.FocusedRowHandle
            ' Negative row handles, such as no focused row, only beep.
            If Not RHTarifa < 0 Then
                Dim iIDTarifa As Integer = 0

                Try
                    ' A missing or non-numeric IDTarifa is swallowed, leaving 0, which leads to
                    ' the beep below.
                    iIDTarifa = CInt(grvTarifas.GetDataRow(RHTarifa)("IDTarifa"))
                Catch ex As Exception
                End Try

                If iIDTarifa > 0 Then
                    ' Opens the tariffs form through the main form's button, then loads the tariff
                    ' only if that form actually became visible.
                    Call fMainForm.bbtnADMIN_Tarifas.PerformClick()
                    If frmADMIN_TARIFAS.Visible Then
                        Call frmADMIN_TARIFAS.CargaTarifa(iIDCliente, iIDTarifa)
                        'poner el foco en esta ventana
                        frmADMIN_TARIFAS.Focus()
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
    ''' Passes the IDs to the selector control only when both the client and the group are positive;
    ''' the device ID is passed on as received.
    ''' </summary>
    Public Sub CargaDispositivo(NuevoIDDispositivo As Integer, ByVal NuevoIDCliente As Integer, ByVal NuevaIDAgrupacion As Integer)
        If NuevoIDCliente > 0 And NuevaIDAgrupacion > 0 Then
            uAgrYDisp.Column_IDCliente = NuevoIDCliente
            uAgrYDisp.Column_IDAgrupacion = NuevaIDAgrupacion
            uAgrYDisp.Column_IDDispositivo = NuevoIDDispositivo
        End If
    End Sub

    ''' <summary>
    ''' Colors the default billing group's row with the template gradient. Negative row handles are
    ''' skipped, and rows whose IDGT is not numeric keep the normal look.
    ''' </summary>
    Private Sub grvGruposTarificacion_RowStyle(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowStyleEventArgs) Handles grvGruposTarificacion.RowStyle
        Dim grd As DevExpress.XtraGrid.Views.Grid.GridView = sender

        If e.RowHandle >= 0 Then
            Dim iIDGrupoTarif As Integer = 0

            If IsNumeric(grd.GetRowCellValue(e.RowHandle, grd.Columns("IDGT"))) Then
                If CInt(grd.GetRowCellValue(e.RowHandle, grd.Columns("IDGT"))) = GRUPO_TARIFICACION_POR_DEFECTO Then
                    '1ª El Grupo de tarificación por DEFECTO
                    e.Appearance.BackColor = DEGRADADO_ELEMENTOS_PLANTILLA_1
                    e.Appearance.BackColor2 = DEGRADADO_ELEMENTOS_PLANTILLA_2
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the billing-groups form on the focused group, with the same checks and silent fallback
    ''' to a beep as the tariff navigation above.
    ''' </summary>
    Private Sub sbtTAR_IrAGrupo_Click(sender As Object, e As EventArgs) Handles sbtTAR_IrAGrupo.Click
        If iIDCliente > 0 Then
            Dim RHGrupo As Integer

            'Buscar el Grupo de Tarificacion seleccionado
            RHGrupo = grvGruposTarificacion.FocusedRowHandle
            If Not RHGrupo < 0 Then
                Dim iIDGrupoTarificacion As Integer = 0

                Try
                    iIDGrupoTarificacion = CInt(grvGruposTarificacion.GetDataRow(RHGrupo)("IDGT"))
                Catch ex As Exception
                End Try

                If iIDGrupoTarificacion > 0 Then
                    ' Opens the billing-groups form through the main form's button; the group is
                    ' loaded only if that form is then visible.
                    Call fMainForm.bbtnADMIN_GrupoTarificacion.PerformClick()
                    If frmADMIN_GruposDeTarificacion.Visible Then
                        Call frmADMIN_GruposDeTarificacion.CargaGrupoDeTarificacion(iIDCliente, iIDGrupoTarificacion)
                        'poner el foco en esta ventana
                        frmADMIN_GruposDeTarificacion.Focus()
                    End If
                Else
                    Beep()
                End If
            Else
                Beep()
            End If
        End If
    End Sub

    Private Sub uAgrYDisp_Load(sender As Object, e As EventArgs) Handles uAgrYDisp.Load

    End Sub
End Class
