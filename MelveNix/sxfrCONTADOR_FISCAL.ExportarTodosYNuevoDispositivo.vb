' Event handlers of the meter form cover four jobs: exporting the readings of every device chosen
' in a selector into one new time-stamped folder, keeping the hourly/period choice equal on the
' fiscal and temporal tabs, saving the export format options, and merging further devices'
' temporal data into the temporal grids. The visibility of lblVariosDispositivos_Temporal marks
' single or multi-device mode; DispositivoUnico sets it, and the tab handler and the add-device
' handler read it. Adding a device switches to multi mode and disables export-all, while
' export-all ends by returning to single mode. Export also works through the shared flags
' bExportandoTodos and ACTUALIZAR_COMBO_DISPOSITIVO, and the periodicity handlers work through
' PERIODICIDAD_ShowMsg.
Imports System.IO
Imports System.Xml
Imports MelveNix.mdlGeneral
Imports DevExpress.XtraEditors
Imports MelveNix.sxfrCONTADOR_FISCAL

Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

#Region " BOTONES - EXPORTAR "

    ''' <summary>
    ''' Validates the closing date, lets the user pick devices, then for each device loads and
    ''' exports its data into one shared folder. At the end it clears the grids and offers to open
    ''' the folder holding the first file written.
    ''' </summary>
    Private Sub BTN_ExportarTodos(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtExportarTodos.Click

        Dim sFORMATO As String = "XML"
        Dim dtFechaCierre As DateTime
        Dim bValidar As Boolean
        Dim bEsFiscal As Boolean

        ' CierreSeleccionado yielding the default DateTime (what Nothing becomes for a DateTime)
        ' counts as "no closing date" in the check below.
        dtFechaCierre = CierreSeleccionado()
        bValidar = True
        ' The mode is chosen by tab name: only the page named xtpContadorFiscal is fiscal, and
        ' every other page takes the temporal branch.
        bEsFiscal = (xtcTabs.SelectedTabPage.Name = "xtpContadorFiscal")
        If rgpFormatoFichero.EditValue = "P1" Then
            sFORMATO = "P1"

        End If
        ' The closing date is required only in fiscal mode; temporal exports go ahead without one.
        If (bEsFiscal AndAlso dtFechaCierre = Nothing) Then
            'VALIDACION ¿Hay algun CIERRE seleccionado?
            bValidar = False
            Beep()
            XtraMessageBox.Show("No ha seleccionado ninguna fecha de cierre", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        If bValidar = True Then
            Dim iID_Cliente, iID_Dispositivo As Integer
            Dim dtb As DataTable
            Dim frmX As sxfrSelectorDeClientes
            ' The selector opens on the client currently selected in the main form.
            iID_Cliente = fMainForm.IDCLIENTE_SELECCIONADO

            frmX = New sxfrSelectorDeClientes(iID_Cliente)
            frmX.StartPosition = FormStartPosition.CenterParent
            If frmX.ShowDialog() = MsgBoxResult.Ok Then     'Hay algo seleccionado
                ' The tab control stays disabled for the whole export so the user cannot switch
                ' mode mid-loop; it is re-enabled after the outer If, also when validation fails
                ' or the dialog is cancelled.
                Me.xtcTabs.Enabled = False

                dtb = Nothing
                dtb = frmX.DameDispositivosSeleccionados()

                Dim sRutaCompleta As String
                Dim sRutaCompleta_oldValue As String, sRuta_base As String
                Dim sRuta_Dispostivos As String, sMsg As String
                Dim sMSG_Base As String


                ' Holds the first non-empty path returned by an export call; an empty return is
                ' treated as "no file created" for that device.
                sRutaCompleta_oldValue = ""
                If dtb.Rows.Count > 0 Then
                    ' In temporal mode the add-device button is turned off during the export; the
                    ' save/restore at the end keeps this value.
                    If Not bEsFiscal Then sbtAñadirDispositivo_Temporal.Enabled = False


                    Application.DoEvents()
                    sMSG_Base = "Exportanto datos de: "
                    sMsg = ""
                    ' The configured base folder for closings is created on first use.
                    sRuta_base = cAppConfig.RutaCierres
                    If Not My.Computer.FileSystem.DirectoryExists(sRuta_base) Then
                        My.Computer.FileSystem.CreateDirectory(sRuta_base)
                    End If
                    ' Each run writes into a subfolder named after the current time to the second
                    ' (pattern dd-MM-yyyy HHmm_ss), so separate runs do not mix files.
                    sRuta_base = sRuta_base & "\" & Now.ToString("dd-MM-yyyy HHmm_ss")
                    ' The first two characters are kept untouched so a leading "\\" network prefix
                    ' survives, and any other doubled backslash is collapsed, e.g. when
                    ' RutaCierres already ends in "\".
                    sRuta_base = sRuta_base.Substring(0, 2) & sRuta_base.Substring(2).Replace("\\", "\")
                    ' A folder with the same name can only come from a run within the same second;
                    ' it is sent to the recycle bin so the run starts from an empty folder.
                    If My.Computer.FileSystem.DirectoryExists(sRuta_base) Then
                        My.Computer.FileSystem.DeleteDirectory(sRuta_base, FileIO.DeleteDirectoryOption.DeleteAllContents, FileIO.RecycleOption.SendToRecycleBin)

                    End If
                    My.Computer.FileSystem.CreateDirectory(sRuta_base)
                    sRuta_Dispostivos = sRuta_base

                    Dim row As DataRow
                    ' bExportandoTodos is True only while the device loop runs and is set back
                    ' right after it.
                    bExportandoTodos = True
                    For Each row In dtb.Rows
                        iID_Dispositivo = CInt(row("IDDispositivo"))
                        Dim sDescrDispositivo As String
                        sDescrDispositivo = CStr(row("Descripcion"))

                        ' The device combo is moved to the current device only when it differs.
                        ' ACTUALIZAR_COMBO_DISPOSITIVO is held False while the text is set and the
                        ' popup closed, and is True again before the data query.
                        If cmbDispositivo_Temporal.EditValue <> iID_Dispositivo Then
                            cmbDispositivo_Temporal.EditValue = iID_Dispositivo
                            ACTUALIZAR_COMBO_DISPOSITIVO = False
                            cmbDispositivo_Temporal.Text = sDescrDispositivo
                            cmbDispositivo_Temporal.ClosePopup()
                            ACTUALIZAR_COMBO_DISPOSITIVO = True

                        End If

                        sMsg = sMSG_Base & sDescrDispositivo
                        ' The wait window text names the device being exported; DoEvents lets it
                        ' repaint before the long query.
                        WAIT_Show()
                        WAIT_Mensaje = sMsg
                        Application.DoEvents()
                        If bEsFiscal Then
                            ' Data is queried first so the export call that follows works on this
                            ' device's freshly loaded grid content.
                            Consultar_Fiscales(iID_Dispositivo)
                            Application.DoEvents()
                            sRutaCompleta = ExportarDatosFiscales_España(iID_Dispositivo, sRuta_Dispostivos)
                            ' Only the first successful path is kept; all devices share
                            ' sRuta_Dispostivos, so that path points into the common run folder.
                            If (sRutaCompleta <> "") AndAlso (sRutaCompleta_oldValue = "") Then sRutaCompleta_oldValue = sRutaCompleta

                        Else    'Si es Temporal - Tanto si se añade el dispositivo existente como si no
                            Consultar_Temporal(iID_Dispositivo)
                            Application.DoEvents()
                            ' Temporal export goes through the same steps as the fiscal branch,
                            ' with the temporal query and exporter.
                            sRutaCompleta = ExportarTemporales_España(iID_Dispositivo, sRuta_Dispostivos)
                            If (sRutaCompleta <> "") AndAlso (sRutaCompleta_oldValue = "") Then sRutaCompleta_oldValue = sRutaCompleta
                        End If
                    Next
                    bExportandoTodos = False
                Else
                    ' With no selected rows nothing was exported; the wait window is closed and
                    ' the cursor reset before warning the user.
                    WAIT_Close()
                    Me.Cursor = Cursors.Default
                    Beep()
                    XtraMessageBox.Show("No existen datos para exportar", MSG_Caption, MessageBoxButtons.OK)
                End If
                WAIT_Close()

                If bEsFiscal Then
                    ' After an export the grids of the active mode are emptied, so they no longer
                    ' show only the last device processed.
                    grdCFISC_Cierre.DataSource = Nothing
                    grdCFISC_Curvas.DataSource = Nothing

                Else
                    grdTEMPORAL_Cierre.DataSource = Nothing
                    grdTEMPORAL_Curvas.DataSource = Nothing

                End If

                ' Export always ends with the temporal panel back in single-device layout.
                DispositivoUnico(True)

                Application.DoEvents()
                Me.Cursor = Cursors.Default
                ' The offer to open Explorer depends only on whether any device returned a path,
                ' not on how many did.
                If sRutaCompleta_oldValue <> "" Then
                    Beep()
                    If XtraMessageBox.Show("Se han creado ficheros de exportación ¿Desea abrir la carpeta que los contiene?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        System.Diagnostics.Process.Start("Explorer.exe", sRutaCompleta_oldValue)
                    End If
                Else
                    Beep()
                    XtraMessageBox.Show("No se ha creado ningún fichero de exportación", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Question)

                End If
            End If      'Selector de dispositivos
            ' The selector is disposed whether or not the user confirmed it.
            frmX.Dispose()
        End If  'Alguna fecha seleccionada
        Dim bEstado_AnyadirDispositivo As Boolean
        ' The add-device button's Enabled value is read before xtcTabs is re-enabled and written
        ' back after, so re-enabling the tabs leaves that button as it was.
        bEstado_AnyadirDispositivo = sbtAñadirDispositivo_Temporal.Enabled
        xtcTabs.Enabled = True
        sbtAñadirDispositivo_Temporal.Enabled = bEstado_AnyadirDispositivo

    End Sub

#End Region

#Region " OPCIONES - CONTADOR FISCAL"

    ''' <summary>
    ''' Copies the fiscal hourly/period choice to the temporal radio group, then refreshes the
    ''' fiscal data.
    ''' </summary>
    Private Sub rgpPeriodoHorario_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgpPeriodoHorario.SelectedIndexChanged
        Dim bEsHorario As Boolean = (rgpPeriodoHorario.EditValue = "H")

        ' Setting EditValue on the other group can raise that group's SelectedIndexChanged
        ' handler; the inequality test here and in the twin handler stops the two from calling
        ' each other back in a loop.
        If rgpTEMPORAL_PeriodoHorario.EditValue <> rgpPeriodoHorario.EditValue Then
            ' PERIODICIDAD_ShowMsg is lowered only for the copy and the refresh, and set True
            ' again at the end of the handler.
            PERIODICIDAD_ShowMsg = False
            rgpTEMPORAL_PeriodoHorario.EditValue = rgpPeriodoHorario.EditValue
        End If

        ComboModificado_Fiscales()
        PERIODICIDAD_ShowMsg = True
    End Sub

    Private Sub CambiaPeriodicidadRegistros(ByVal bEsHorario As Boolean)
    End Sub

#End Region

#Region " OPCIONES - CONTADOR TEMPORAL      "

    ''' <summary>
    ''' Temporal counterpart of the fiscal handler: it copies the choice to the fiscal group,
    ''' refreshes the temporal data and then empties the temporal data through VaciaDatos_TEMPORAL.
    ''' </summary>
    Private Sub rgpTEMPORAL_PeriodoHorario_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgpTEMPORAL_PeriodoHorario.SelectedIndexChanged
        Dim bEsHorario As Boolean = (rgpTEMPORAL_PeriodoHorario.EditValue = "H")

        CambiaPeriodicidadRegistros(bEsHorario)
        If rgpPeriodoHorario.EditValue <> rgpTEMPORAL_PeriodoHorario.EditValue Then
            PERIODICIDAD_ShowMsg = False
            rgpPeriodoHorario.EditValue = rgpTEMPORAL_PeriodoHorario.EditValue
        End If
        ComboModificado_Temporales()
        PERIODICIDAD_ShowMsg = True
        ' The temporal data is emptied after every periodicity change, including one that arrives
        ' from the fiscal handler's copy.
        VaciaDatos_TEMPORAL()
    End Sub

    ''' <summary>
    ''' The chosen file format is written to the configuration and saved at once, so it holds for
    ''' later sessions.
    ''' </summary>
    Private Sub rgpFormatoFichero_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgpFormatoFichero.SelectedIndexChanged
        cAppConfig.EXPORT_P1 = (rgpFormatoFichero.EditValue = "P1")
        cAppConfig.SaveMe()
        ' Curve export applies only to XML, so its checkbox is disabled while P1 is chosen; its
        ' checked value is kept in the configuration.
        If cAppConfig.EXPORT_P1 Then
            chkXML_ExportarCurvas.Enabled = False
        Else
            chkXML_ExportarCurvas.Enabled = True
        End If
    End Sub

    Private Sub chkXML_ExportarCurvas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkXML_ExportarCurvas.CheckedChanged
        ' The curve option is saved immediately on each toggle.
        cAppConfig.EXPORT_XMLExportarCurvas = chkXML_ExportarCurvas.Checked
        cAppConfig.SaveMe()

    End Sub

#End Region

#Region " CONSULTA 'TEMPORAL' - EXCEL - AñadirComoDispositivo "

    ''' <summary>
    ''' Adds the temporal data of further devices to what the temporal grids already show. Cierre
    ''' rows are summed per PERIODO and curve rows per FECHAHORA, and each added device ID goes into
    ''' cllDispositivos_CONTADOROFICIAL_TEMPORAL.
    ''' </summary>
    Private Sub sbtAñadirDispositivo_Temporal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtAñadirDispositivo_Temporal.Click
        'Mostramos la pantalla de selección de dispostivos a añadir
        'Para cada uno que elija, consultamos y añadimos los datos a la zona de Cierre y Curvas
        'Eliminamos el enable del boton
        Dim dtb As DataTable
        Dim iID_Cliente, iID_Dispositivo As Integer
        Dim frmX As sxfrSelectorDeClientes


        ' Read before DispositivoUnico(False), because that call makes the label visible and would
        ' hide whether the form was already in multi-device mode.
        Dim bYaEraMultiple As Boolean = lblVariosDispositivos_Temporal.Visible
        DispositivoUnico(False) 'Mostramos datos multiples
        ' Export-all is disabled once devices are combined; the tab handler keeps it off on the
        ' temporal tab while multi mode lasts.
        Me.sbtExportarTodos.Enabled = False
        lblCUPS_Temporal.Text = "---"
        ' The device counter starts at "1" (the device already shown) only on the first switch to
        ' multi mode; later additions keep counting from its current value.
        If Not bYaEraMultiple Then lblCuenta_Temporal.Text = "1"

        'Recuperar DISPOSITIVO
        If grdTEMPORAL_Cierre.DataSource Is Nothing = False Then
            Try
                dtb = CType(grdTEMPORAL_Cierre.DataSource, DataTable)
                If Not dtb Is Nothing Then
                    If dtb.Rows.Count > 0 Then
                        ' The CUPS label comes from the first row of the current cierre table; a
                        ' blank CUPS is replaced by the resource message.
                        Dim sTempCUPS As String = dtb.Rows(0)("CUPS").ToString
                        If sTempCUPS.Trim = "" Then sTempCUPS = My.Resources.UserMessages.MSG_ERROR_CUPSSinEspecificar
                        lblCUPS_Temporal.Text = sTempCUPS

                        iID_Cliente = fMainForm.IDCLIENTE_SELECCIONADO
                        frmX = New sxfrSelectorDeClientes(iID_Cliente)
                        ' The selector receives the collection of device IDs already merged.
                        frmX.DispositivosAEliminar = Me.cllDispositivos_CONTADOROFICIAL_TEMPORAL
                        frmX.StartPosition = FormStartPosition.CenterParent
                        If frmX.ShowDialog() = MsgBoxResult.Ok Then     'Hay algo seleccionado

                            dtb = Nothing
                            dtb = frmX.DameDispositivosSeleccionados()


                            Dim cerTemp_X As DataTable
                            Dim curTemp_X As DataTable

                            For Each row As DataRow In dtb.Rows
                                iID_Dispositivo = CInt(row("IDDispositivo"))

                                ' Both tables are reset before each query and tested for Nothing
                                ' afterwards, so a device lacking cierre or curve data leaves that
                                ' grid unchanged.
                                cerTemp_X = Nothing
                                curTemp_X = Nothing

                                If Consultar_Temporal_ObtenerDatos(iID_Dispositivo, cerTemp_X, curTemp_X) Then

                                    ' The grid's own table is copied and the new device's rows are
                                    ' merged into the copy, so the bound table is not touched
                                    ' until the result is assigned to the grid.
                                    Me.Cursor = Cursors.WaitCursor
                                    Dim dtb_Ct_Fiscal As DataTable, dtb_Ct_Temporal As DataTable
                                    dtb_Ct_Fiscal = CType(grdTEMPORAL_Cierre.DataSource, DataTable)
                                    If Not dtb_Ct_Fiscal Is Nothing Then
                                        If Not cerTemp_X Is Nothing Then
                                            If cerTemp_X.Rows.Count > 0 Then
                                                Dim dtb_Ct_Total As DataTable
                                                Dim dtb_Ct_Total_Aux As DataTable
                                                Dim dtb_Ct_Total_Merge As DataTable
                                                dtb_Ct_Total = dtb_Ct_Fiscal.Copy
                                                dtb_Ct_Total.Merge(cerTemp_X)
                                                Dim view As New DataView(dtb_Ct_Total)
                                                ' Sorting by PERIODO puts rows of the same period
                                                ' next to each other, which the single-pass grouping
                                                ' below relies on.
                                                view.Sort = "PERIODO"
                                                dtb_Ct_Total_Aux = view.ToTable

                                                ' Clone gives the same columns with no rows; it
                                                ' collects one row per PERIODO.
                                                dtb_Ct_Total_Merge = dtb_Ct_Total.Clone

                                                ' Starting at -1 makes the first row, and each later
                                                ' row with a higher PERIODO, start a new merged row.
                                                Dim iPeriodo_Anterior As Integer = -1
                                                For Each rowDatos As DataRow In dtb_Ct_Total_Aux.Rows
                                                    If rowDatos("PERIODO") > iPeriodo_Anterior Then
                                                        iPeriodo_Anterior = CInt(rowDatos("PERIODO"))

                                                        Dim RowActual As DataRow
                                                        RowActual = rowDatos
                                                        ' Values in a new row are passed through N2USA and
                                                        ' CDbl before import, and its quality flags are set
                                                        ' to 0, so every merged row carries quality 0.
                                                        RowActual("ACTIVA_INC") = CDbl(N2USA(RowActual("ACTIVA_INC")))
                                                        RowActual("ACTIVA_ABS") = CDbl(N2USA(RowActual("ACTIVA_ABS")))
                                                        RowActual("REACTIVAIND_INC") = CDbl(N2USA(RowActual("REACTIVAIND_INC")))
                                                        RowActual("REACTIVAIND_ABS") = CDbl(N2USA(RowActual("REACTIVAIND_ABS")))
                                                        RowActual("REACTIVACAP_INC") = CDbl(N2USA(RowActual("REACTIVACAP_INC")))
                                                        RowActual("REACTIVACAP_ABS") = CDbl(N2USA(RowActual("REACTIVACAP_ABS")))
                                                        RowActual("POTMAX") = CDbl(N2USA(RowActual("POTMAX")))
                                                        RowActual("POTEXC") = CDbl(N2USA(RowActual("POTEXC")))

                                                        RowActual("QUALITY_ACTIVA") = 0
                                                        RowActual("QUALITY_RIND") = 0
                                                        RowActual("QUALITY_RCAP") = 0
                                                        RowActual("QUALITY_POTMAX") = 0
                                                        RowActual("QUALITY_POTEXC") = 0
                                                        RowActual = Nothing
                                                        dtb_Ct_Total_Merge.ImportRow(rowDatos)


                                                    Else
                                                        ' A row with the same PERIODO is folded into the
                                                        ' last merged row. Energy columns are summed and
                                                        ' POTMAX/POTEXC keep the larger value. Example:
                                                        ' PERIODO 1 rows with ACTIVA_INC 10 and 5 and POTMAX
                                                        ' 3 and 4 become one row with 15 and 4.
                                                        Dim RowAnterior As DataRow, RowActual As DataRow
                                                        RowAnterior = dtb_Ct_Total_Merge.Rows(dtb_Ct_Total_Merge.Rows.Count - 1)
                                                        RowActual = RowAnterior
                                                        RowActual("ACTIVA_INC") += CDbl(N2USA(rowDatos("ACTIVA_INC")))
                                                        RowActual("ACTIVA_ABS") += CDbl(N2USA(rowDatos("ACTIVA_ABS")))
                                                        RowActual("REACTIVAIND_INC") += CDbl(N2USA(rowDatos("REACTIVAIND_INC")))
                                                        RowActual("REACTIVAIND_ABS") += CDbl(N2USA(rowDatos("REACTIVAIND_ABS")))
                                                        RowActual("REACTIVACAP_INC") += CDbl(N2USA(rowDatos("REACTIVACAP_INC")))
                                                        RowActual("REACTIVACAP_ABS") += CDbl(N2USA(rowDatos("REACTIVACAP_ABS")))

                                                        If CDbl(N2USA(rowDatos("POTMAX"))) > RowAnterior("POTMAX") Then RowAnterior("POTMAX") = CDbl(N2USA(rowDatos("POTMAX")))
                                                        If CDbl(N2USA(rowDatos("POTEXC"))) > RowAnterior("POTEXC") Then RowAnterior("POTEXC") = CDbl(N2USA(rowDatos("POTEXC")))

                                                        RowAnterior = Nothing

                                                    End If
                                                Next

                                                ' The grid is rebound to the merged table, replacing
                                                ' its previous source.
                                                grdTEMPORAL_Cierre.DataSource = dtb_Ct_Total_Merge
                                            End If
                                        End If
                                    End If
                                    Application.DoEvents()
                                    Me.Cursor = Cursors.WaitCursor

                                    dtb_Ct_Temporal = CType(grdTEMPORAL_Curvas.DataSource, DataTable)
                                    If Not dtb_Ct_Temporal Is Nothing Then
                                        If Not curTemp_X Is Nothing Then
                                            If curTemp_X.Rows.Count > 0 Then
                                                Dim dtb_Ct_Total As DataTable
                                                Dim dtb_Ct_Total_Aux As DataTable
                                                Dim dtb_Ct_Total_Merge As DataTable
                                                dtb_Ct_Total = dtb_Ct_Temporal.Copy
                                                dtb_Ct_Total.Merge(curTemp_X)
                                                Dim view As New DataView(dtb_Ct_Total)
                                                ' Curves are grouped in the same way, keyed on
                                                ' FECHAHORA instead of PERIODO.
                                                view.Sort = "FECHAHORA"
                                                dtb_Ct_Total_Aux = view.ToTable

                                                dtb_Ct_Total_Merge = dtb_Ct_Total.Clone

                                                ' Any FECHAHORA later than this start value begins a
                                                ' new merged row.
                                                Dim dtPeriodo_Anterior As New Date(1900, 1, 1)
                                                For Each rowDatos As DataRow In dtb_Ct_Total_Aux.Rows
                                                    If rowDatos("FECHAHORA") > dtPeriodo_Anterior Then
                                                        dtPeriodo_Anterior = CDate(rowDatos("FECHAHORA"))

                                                        Dim RowActual As DataRow
                                                        RowActual = rowDatos
                                                        RowActual("ACTIVA_IMP") = CDbl(N2USA(RowActual("ACTIVA_IMP")))
                                                        RowActual("ACTIVA_EXP") = CDbl(N2USA(RowActual("ACTIVA_EXP")))
                                                        RowActual("REACTIVA_INDIMP_C1") = CDbl(N2USA(RowActual("REACTIVA_INDIMP_C1")))
                                                        RowActual("REACTIVA_INDEXP_C2") = CDbl(N2USA(RowActual("REACTIVA_INDEXP_C2")))
                                                        RowActual("REACTIVA_CAPIMP_C3") = CDbl(N2USA(RowActual("REACTIVA_CAPIMP_C3")))
                                                        RowActual("REACTIVA_CAPEXP_C4") = CDbl(N2USA(RowActual("REACTIVA_CAPEXP_C4")))
                                                        RowActual = Nothing

                                                        dtb_Ct_Total_Merge.ImportRow(rowDatos)


                                                    Else
                                                        ' Rows with the same FECHAHORA have their six energy
                                                        ' columns summed into the last merged row; curves
                                                        ' have no maximum columns and no quality reset.
                                                        Dim RowAnterior As DataRow, RowActual As DataRow
                                                        RowAnterior = dtb_Ct_Total_Merge.Rows(dtb_Ct_Total_Merge.Rows.Count - 1)
                                                        RowActual = RowAnterior
                                                        RowActual("ACTIVA_IMP") += CDbl(N2USA(rowDatos("ACTIVA_IMP")))
                                                        RowActual("ACTIVA_EXP") += CDbl(N2USA(rowDatos("ACTIVA_EXP")))
                                                        RowActual("REACTIVA_INDIMP_C1") += CDbl(N2USA(rowDatos("REACTIVA_INDIMP_C1")))
                                                        RowActual("REACTIVA_INDEXP_C2") += CDbl(N2USA(rowDatos("REACTIVA_INDEXP_C2")))
                                                        RowActual("REACTIVA_CAPIMP_C3") += CDbl(N2USA(rowDatos("REACTIVA_CAPIMP_C3")))
                                                        RowActual("REACTIVA_CAPEXP_C4") += CDbl(N2USA(rowDatos("REACTIVA_CAPEXP_C4")))
                                                        RowAnterior = Nothing
                                                    End If
                                                Next
                                                grdTEMPORAL_Curvas.DataSource = dtb_Ct_Total_Merge

                                            End If
                                        End If
                                    End If
                                    ' The ID is used as the collection key; adding a key that is
                                    ' already present raises an exception, which the Catch below
                                    ' shows as an error message.
                                    cllDispositivos_CONTADOROFICIAL_TEMPORAL.Add(iID_Dispositivo, iID_Dispositivo.ToString)
                                    ' A non-numeric counter text is reset to "1" before
                                    ' incrementing, so it then reads "2".
                                    If Not IsNumeric(lblCuenta_Temporal.Text) Then lblCuenta_Temporal.Text = "1"
                                    lblCuenta_Temporal.Text = (CInt(lblCuenta_Temporal.Text) + 1).ToString
                                    Application.DoEvents()
                                End If
                            Next
                        End If      'Selector de dispositivos
                    End If
                End If
            Catch ex As Exception
                XtraMessageBox.Show(ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' The cursor is reset on every path, including after an error or a cancelled selector.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Switches the temporal panel between the single-device controls and the multi-device summary;
    ''' the two sets are always shown opposite to each other.
    ''' </summary>
    Private Sub DispositivoUnico(ByVal bEsUnico As Boolean)
        lblDispositivo_Temporal.Visible = bEsUnico
        cmbDispositivo_Temporal.Visible = bEsUnico
        lblID_Caption_TEMPORAL.Visible = bEsUnico
        lblID_TEMPORAL.Visible = bEsUnico

        lblVariosDispositivos_Temporal.Visible = Not (bEsUnico)
        lblCUPS_Caption_Temporal.Visible = Not (bEsUnico)
        lblCUPS_Temporal.Visible = Not (bEsUnico)
        lblCuenta_Caption_Temporal.Visible = Not (bEsUnico)
        lblCuenta_Temporal.Visible = Not (bEsUnico)

    End Sub

#End Region

#Region " TabControl        "
    Private Sub xtcTabs_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles xtcTabs.SelectedPageChanged
        ' On the fiscal tab export-all is always enabled, while on the other tab it is only
        ' disabled in multi-device mode and otherwise left as it was.
        If xtcTabs.SelectedTabPage Is xtpContadorFiscal Then
            sbtExportarTodos.Enabled = True

        Else
            If Me.lblVariosDispositivos_Temporal.Visible = True Then
                sbtExportarTodos.Enabled = False

            End If
        End If
    End Sub

#End Region


End Class
