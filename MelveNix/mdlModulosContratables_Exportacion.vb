' Exports the data behind one of the application's report forms to a file chosen by the user, in a
' format the caller names by word. ExportarGrid picks a preparation routine by the form's
' upper-cased Name, and that routine reshapes the form's DataTable. The reshaping formats dates as
' text, keeps and orders only the wanted columns, and renames them to localized headers. The
' finished table is bound to a grid on fMainForm, and ExportToEx writes that grid's view to disk.
' OpenFile then offers to open the result. The preparation routines share two helpers,
' ConvierteFechas and ReordenarResultado, and always call them in that order.
Imports MelveNix.mdlGeneral
Imports MelveNix.mdlMultiidioma

Imports DevExpress.XtraGrid.Export
Imports DevExpress.Printing.Core.Export
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraGrid.Views.Base


Module mdlModulosContratables_Exportacion

    ''' <summary>
    ''' Holds the current thread culture as read when the module loads; ExportarGrid reads it again
    ''' on each export so it follows culture changes made later.
    ''' </summary>
    Dim vCultura As Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>
    ''' Runs the whole export for one form: choose the format, build the table, bind it, ask for a
    ''' file name, write the file, offer to open it, then unbind. Every path that shows the wait
    ''' indicator closes it again before any message box or the save dialog appears.
    ''' </summary>
    Public Sub ExportarGrid(ByRef fForm As Form, ByVal sFormato As String)
        Dim sExt As String = ""
        Dim sFiltro As String = ""
        ' Trimming and upper-casing lets callers pass " excel " or "Pdf" and still match a case
        ' below.
        sFormato = sFormato.Trim.ToUpper
        Select Case sFormato
            Case "EXCEL"
                sExt = "xls"
                sFiltro = My.Resources.GUI.FILETYPE_Excel & "|*." & sExt
            Case "PDF"
                sExt = "pdf"
                sFiltro = My.Resources.GUI.FILETYPE_PDF & "|*." & sExt
            Case "DOC"
                sExt = "doc"
                sFiltro = My.Resources.GUI.FILETYPE_Word & "|*." & sExt
            Case "HTML"
                sExt = "html"
                sFiltro = My.Resources.GUI.FILETYPE_HTM & "|*." & sExt
            Case "TXT"
                sExt = "txt"
                sFiltro = My.Resources.GUI.FILETYPE_TXT & "|*." & sExt
            ' Blanking the format makes the guard below skip everything, so an unknown format such
            ' as "CSV" exports nothing and shows no message.
            Case Else
                sFormato = ""
        End Select

        ' Both halves are simple tests, so the non-short-circuit And is harmless here; fForm is
        ' only dereferenced inside the block.
        If Not fForm Is Nothing And sFormato <> "" Then

            ' The routing below matches on Name rather than on type, so a renamed form silently
            ' falls through every case and ends up at the "cannot export" message.
            Dim sFormName As String = fForm.Name.ToUpper
            Dim dtDatos As DataTable = Nothing
            Dim sNombreFichero As String = ""
            Dim bError As Boolean = False

            ' The save dialog on fMainForm is shared; its extension and filter are reset on every
            ' call so a previous export's format never carries over.
            fMainForm.sfdGuardarComo.DefaultExt = sExt
            fMainForm.sfdGuardarComo.Filter = sFiltro

            ' The indicator stays up while the form's data is fetched and prepared; each branch
            ' below closes it before showing any UI.
            WAIT_Show()
            vCultura = System.Threading.Thread.CurrentThread.CurrentCulture

            Try
                ' A form name with no case leaves dtDatos as Nothing, which the check after the
                ' Try turns into the "cannot export" message.
                Select Case sFormName
                    Case "SXFRMEDIDAS", _
                        "SXFRGASTOINSTANTANEO", _
                        "SXFRPOTENCIAACTIVA_LINEA", _
                        "SXFRPOTENCIAAPARENTE_LINEA", _
                        "SXFRPOTENCIAREACTIVA_LINEA", _
                        "SXFRCOSENOPHI", _
                        "SXFRCORRIENTE3FASES", _
                        "SXFRTENSION3FASES", _
                        "SXFRPOTENCIAS3FASES", _
                        "SXFR2TR_TEMPERATURA", _
                        "SXFR2TR_RADIACION"
                        ' These forms are reached through late binding on Object, so each one only
                        ' has to expose ObtenerDatatableDeDatos at run time. A form that lacks it
                        ' raises a missing-member exception, which the Catch below shows as a
                        ' message.
                        dtDatos = CObj(fForm).ObtenerDatatableDeDatos
                        If sFormName = "SXFR2TR_TEMPERATURA" Then
                            PreparaExportacion_Temperaturas(dtDatos)
                        ElseIf sFormName = "SXFR2TR_RADIACION" Then
                            PreparaExportacion_Radiacion(dtDatos)
                        Else
                            PreparaExportacion_Instantaneos(dtDatos)
                        End If
                    ' Both quarter-hour form names share one preparer, which also shifts every
                    ' timestamp back 15 minutes.
                    Case "SXFRQH_RES", "SXFRQH"
                        dtDatos = CObj(fForm).ObtenerDatatableDeDatos
                        PreparaExportacion_QH(dtDatos)
                    Case "SXFRQH_PREDICCION"
                        ' From here on, each form is cast to its concrete type; a form whose Name
                        ' matches but whose type differs throws InvalidCastException into the
                        ' Catch.
                        dtDatos = CType(fForm, sxfrQH_Prediccion).ObtenerDatatableDeDatos
                        PreparaExportacion_QH_PrevisionSemanal(dtDatos)
                    Case "SXFRALERTAS"
                        dtDatos = CType(fForm, sxfrAlertas).ObtenerDatatableDeDatos
                        PreparaExportacion_Alertas(dtDatos)
                    Case "SXFRCONSUMOSMENSUALES"
                        dtDatos = CType(fForm, sxfrConsumosMensuales).ObtenerDatatableDeDatos
                        PreparaExportacion_ConsumoMensual(dtDatos)
                    Case "SXFRACUMULADO"
                        dtDatos = CType(fForm, sxfrAcumulado).ObtenerDatatableDeDatos
                        PreparaExportacion_AcumuladoMensual(dtDatos)
                    Case "SXFRMINIMOSYMAXIMOS"
                        Dim frmTemporal As sxfrMinimosYMaximos = CType(fForm, sxfrMinimosYMaximos)
                        dtDatos = frmTemporal.ObtenerDatatableDeDatos
                        ' The same form exports two layouts: while its month panel is visible,
                        ' rows carry dates only; otherwise rows carry times of day.
                        If frmTemporal.pnlMes.Visible = True Then
                            PreparaExportacion_MinimosYMaximos_Mes(dtDatos)
                        Else
                            PreparaExportacion_MinimosYMaximos_Dia(dtDatos)
                        End If
                    Case "SXFREVOLUCIONCONSUMO"
                        dtDatos = CType(fForm, sxfrEvolucionConsumo).ObtenerDatatableDeDatos
                        PreparaExportacion_EvolucionConsumo(dtDatos)
                    Case "SXFREVOLUCIONGND"
                        dtDatos = CType(fForm, sxfrEvolucionGND).ObtenerDatatableDeDatos
                        PreparaExportacion_EvolucionGND(dtDatos)
                    Case "SXFRTENDENCIACONSUMOS"
                        dtDatos = CType(fForm, sxfrTendenciaConsumos).ObtenerDatatableDeDatos
                        PreparaExportacion_TendenciaConsumos(dtDatos)
                    Case "SXFRPUE"
                        dtDatos = CType(fForm, sxfrPUE).ObtenerDatatableDeDatos
                        PreparaExportacion_PUE(dtDatos)
                    Case "SXFRQH_RAP_1D"
                        dtDatos = CType(fForm, sxfrQH_QH_RAP_Semanal).ObtenerDatatableDeDatos
                        PreparaExportacion_Semanal_RAP(dtDatos)
                    Case "SXFRQH_QH_SEMANAL"
                        dtDatos = CType(fForm, sxfrQH_QH_Semanal).ObtenerDatatableDeDatos
                        PreparaExportacion_QHSemanal(dtDatos)
                    ' Both spellings of the name route to the same data-extraction preparer.
                    Case "SXFREXTRACCIONDEDATOS", "SFRXEXTRACCIONDEDATOS"
                        dtDatos = CType(fForm, sxfrExtraccionDeDatos).ObtenerDatatableDeDatos
                        PreparaExportacion_ExtracionDeDatos(dtDatos)
                End Select
            Catch ex As Exception
                WAIT_Close()
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, ex.Message, MSG_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                dtDatos = Nothing
                bError = True
            End Try

            ' An early exit is safe at this point because nothing has been bound to the export
            ' grid yet and the wait indicator is already closed.
            If bError = True Then
                Exit Sub
            End If

            ' A table that is Nothing means the form name matched no case; a table with zero rows
            ' gets a different message. Only a non-empty table goes on to binding.
            If dtDatos Is Nothing Then
                WAIT_Close()
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoSePuedeExportarAExcell, MSG_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            ElseIf dtDatos.Rows.Count <= 0 Then
                WAIT_Close()
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoHayDatosParaExportar, MSG_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            ElseIf Not dtDatos Is Nothing Then
                ' The export goes through a hidden grid on fMainForm rather than the source form's
                ' own grid, so the file shows the prepared columns and headers and not the
                ' on-screen layout.
                With fMainForm
                    ' Clearing the columns before rebinding makes the view regenerate them from
                    ' the new table; otherwise columns from an earlier export could remain.
                    .grvExportar.Columns.Clear()
                    .grdExportar.DataSource = dtDatos
                    ' Column widths are applied after binding, because the columns only exist once
                    ' the data source is set.
                    .Exportar_AnchoColumnas()
                End With
                WAIT_Close()

                ' The suggested file name comes from the form caption; ":" becomes " -" and "/"
                ' becomes "'" because neither character is allowed in a Windows file name. For
                ' example, a caption of "QH: A/B" becomes "QH - A'B".
                fMainForm.sfdGuardarComo.FileName = fForm.Text.Replace(":", " -")
                fMainForm.sfdGuardarComo.FileName = fMainForm.sfdGuardarComo.FileName.Replace("/", "'")
                With fMainForm.sfdGuardarComo
                    ' Every export dialog opens in the user's Documents folder, whatever folder
                    ' was used last time.
                    .InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    If .ShowDialog = DialogResult.OK Then
                        sNombreFichero = .FileName
                    End If
                End With
                ' An empty name means the dialog was cancelled, so the file step is skipped; the
                ' grid is still unbound below.
                If sNombreFichero <> "" Then
                    Try
                        ' An existing file is sent to the Recycle Bin before the export so the
                        ' writer starts on a fresh path, and the old file can still be recovered.
                        If My.Computer.FileSystem.FileExists(sNombreFichero) = True Then
                            My.Computer.FileSystem.DeleteFile(sNombreFichero, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin)
                        End If
                    Catch ex As Exception
                        Beep()
                        DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, ex.Message, My.Resources.UserMessages.MSG_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                        ' If the delete fails, blanking the name makes the export attempt below
                        ' fail quietly: ExportToEx returns False, and the error message is
                        ' suppressed because the name is empty.
                        sNombreFichero = ""
                    End Try
                    ' Lets the form repaint after the delete and any message box, before the
                    ' blocking export begins.
                    Application.DoEvents()

                    Dim bRet As Boolean = False
                    Try
                        WAIT_Show(My.Resources.UserMessages.EXPORT_IN_PROCESS)
                        ' A return value of True means the export call finished without an
                        ' exception; only then is the user offered to open the file.
                        bRet = ExportToEx(sNombreFichero, sExt, fMainForm.grvExportar)
                        WAIT_Close()
                        If bRet = True Then
                            OpenFile(sNombreFichero)
                        ElseIf sNombreFichero <> "" Then
                            Beep()
                            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoSePuedeExportarAExcell, MSG_Caption, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                        End If
                    Catch ex As Exception
                    End Try

                End If
                ' Unbinding releases the prepared table and leaves the shared export grid empty
                ' for the next call, whether the user saved, cancelled or hit an error.
                With fMainForm
                    .grdExportar.DataSource = Nothing
                    .grvExportar.Columns.Clear()
                End With
            Else
                WAIT_Close()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes the view to filename using the exporter that matches ext, and shows the wait cursor
    ''' while it runs. The "doc" extension is written as RTF content. The result is True once the
    ''' export statement returns without throwing, and False if it throws.
    ''' </summary>
    Private Function ExportToEx(ByVal filename As String, ByVal ext As String, ByVal exportView As BaseView) As Boolean
        Dim errorOccured As Boolean = False
        ' The caller's cursor is saved so it can be restored after the export whether it succeeds
        ' or fails.
        Dim prevCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim printingSystem1 As New DevExpress.XtraPrinting.PrintingSystem()
        Try
            AddHandler (printingSystem1).AfterChange, AddressOf Export_ProgressEx
            ' The extension tests run in order and stop at the first match, so exactly one
            ' exporter runs for each value listed here.
            If ext = "rtf" Or ext = "doc" Then
                exportView.ExportToRtf(filename)
            ElseIf ext = "pdf" Then
                exportView.ExportToPdf(filename)
            ElseIf ext = "mht" Then
                exportView.ExportToMht(filename)
            ElseIf ext = "html" Then
                exportView.ExportToHtml(filename)
            ElseIf ext = "txt" Then
                exportView.ExportToText(filename)
            ElseIf ext = "xls" Then
                exportView.ExportToXls(filename)
            ElseIf ext = "xlsx" Then
                exportView.ExportToXlsx(filename)
            End If
            RemoveHandler (printingSystem1).AfterChange, AddressOf Export_ProgressEx
            ' Despite its name, this flag becomes True only on success, because this line runs
            ' only after the export call returned normally.
            errorOccured = True
        Catch ex As Exception
        End Try
        ' The cursor is restored outside the Try, so it comes back even when the export threw.
        System.Windows.Forms.Cursor.Current = prevCursor

        Return errorOccured
    End Function


    Private Sub Export_Progress(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Export.ProgressEventArgs)
        If e.Phase = 0 Then
            SetPosition(e.Position)
        End If
    End Sub
    ''' <summary>
    ''' Forwards printing-system progress to the main form's progress bar and ignores every other
    ''' change event.
    ''' </summary>
    Private Sub Export_ProgressEx(ByVal sender As Object, ByVal e As DevExpress.XtraPrinting.ChangeEventArgs)
        If e.EventName = "ProgressPositionChanged" Then
            ' The position arrives as an untyped value; Fix truncates it toward zero before CInt,
            ' so 42.7 becomes 42 rather than rounding up to 43.
            SetPosition(CInt(Fix(e.ValueOf("ProgressPosition"))))
        End If
    End Sub
    ''' <summary>
    ''' The single place where export progress reaches the UI; OpenFile resets the same bar to 0
    ''' when it finishes.
    ''' </summary>
    Private Sub SetPosition(ByVal pos As Integer)
        fMainForm.beiProgreso.EditValue = pos
    End Sub


    ''' <summary>
    ''' Asks the user whether to open the exported file, and if so hands the path to the shell's
    ''' "Open" verb, which launches whatever application is associated with the extension.
    ''' </summary>
    Private Sub OpenFile(ByVal fileName As String)
        Beep()
        If DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_QUESTION_AbrirFichero, MSG_Caption, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                Dim proc As New Process
                proc.StartInfo.FileName = fileName
                ' Opening by verb depends on a file association existing; when none does, Start
                ' throws and the Catch shows the "no associated application" message.
                proc.StartInfo.Verb = "Open"
                proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                proc.Start()
            Catch ex As Exception
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_ERROR_NoSeEncuentraAplicacionAsociada, Application.ProductName, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End Try
        End If
        ' The progress bar is reset whether or not the user opened the file.
        fMainForm.beiProgreso.EditValue = 0
    End Sub

    ''' <summary>
    ''' Prepares quarter-hour data: every timestamp is moved back 15 minutes and then formatted. The
    ''' table keeps the seven known columns in a fixed order, and each one that is present is
    ''' renamed to its localized header.
    ''' </summary>
    Public Sub PreparaExportacion_QH(ByRef dtDatos As DataTable)
        Dim sItemName As String

        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ' Each date in FechaHora is moved back one quarter-hour, so a value at 10:15 is
                ' exported as 10:00. Non-date cells are left untouched.
                For Each drFila As DataRow In dtDatos.Rows
                    If IsDate(drFila.Item("FechaHora")) = True Then
                        drFila.Item("FechaHora") = CDate(drFila.Item("FechaHora")).AddMinutes(-15)
                    End If
                Next
                ' Formatting runs after the shift, so the text written out already shows the
                ' earlier time. Formatting also moves FechaHora to the last column, which the
                ' reorder that follows undoes.
                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})

                ' Columns missing from the source are skipped by the reorder, and the Contains
                ' checks below let this layout tolerate them.
                ReordenarResultado(dtDatos, New String() {"FechaHora", "Modelo", "Energia", "Coste", "GND", "CosteKWH", "Max_PActiva"})

                'Headers
                sItemName = "FechaHora"
                ' Renames go to localized text, and DataTable column names must be unique, so two
                ' resources with identical text would make the second rename throw.
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                End If
                sItemName = "Energia"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PotenciaMediaEfectiva
                End If
                sItemName = "Coste"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Coste
                End If
                sItemName = "Max_PActiva"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Max_PActiva
                End If
                sItemName = "Modelo"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_QH_Modelo
                End If
                sItemName = "CosteKWH"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CosteKWH
                End If
                sItemName = "GND"
                If dtDatos.Columns.Contains(sItemName) Then
                    dtDatos.Columns(sItemName).ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_GND
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the weekly forecast: it formats FechaHora with time, keeps only FechaHora and
    ''' Energia, and renames both. Unlike the quarter-hour preparer, it assumes both columns exist;
    ''' a missing one makes Columns(...) return Nothing and the rename throw.
    ''' </summary>
    Public Sub PreparaExportacion_QH_PrevisionSemanal(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "Energia"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("Energia").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PotenciaMediaEfectiva
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the weekly RAP layout: FechaHora is formatted with time, then the table is cut down
    ''' to the date, apparent energy, reactive energy and PHI.
    ''' </summary>
    Public Sub PreparaExportacion_Semanal_RAP(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "EActiva", "EAparente", "EReactiva", "PHI"})
                ' The second reorder keeps only the listed columns, so EActiva, which the first
                ' call kept, is dropped here before the headers are renamed.
                ReordenarResultado(dtDatos, New String() {"FechaHora", "EAparente", "EReactiva", "PHI"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("EAparente").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_EAparente
                dtDatos.Columns("EReactiva").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_EReactiva
                dtDatos.Columns("PHI").ColumnName = My.Resources.UserMessages.EXPORT_SEMANAL_RAP_PHI
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the weekly quarter-hour layout with six fixed columns. Every rename indexes its
    ''' column directly, so each of those six must be present in the source table.
    ''' </summary>
    Public Sub PreparaExportacion_QHSemanal(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "EActiva", "Exceso", "PHI", "Coste", "CosteExceso"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("EActiva").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_EActiva
                dtDatos.Columns("Exceso").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Exceso
                dtDatos.Columns("PHI").ColumnName = My.Resources.UserMessages.EXPORT_SEMANAL_RAP_PHI
                dtDatos.Columns("Coste").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Coste
                dtDatos.Columns("CosteExceso").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CosteExceso
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares alert rows: it adds a text column that spells out the Exceso value in the user's
    ''' language, formats FechaHora, and keeps six columns. Exceso itself is not among them and is
    ''' dropped.
    ''' </summary>
    Public Sub PreparaExportacion_Alertas(ByRef dtDatos As DataTable)
        Dim drNew As DataColumn

        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                'New column to translate boolean
                drNew = New DataColumn("TipoExceso", GetType(System.String))
                dtDatos.Columns.Add(drNew)
                For Each drFila As DataRow In dtDatos.Rows
                    ' IsNumeric guards CBool, so only numeric values are translated; CBool maps 0
                    ' to No and any other number, such as 1 or -1, to Yes.
                    If IsNumeric(drFila.Item("Exceso")) = True Then
                        If CBool(drFila.Item("Exceso")) = True Then
                            drFila.Item("TipoExceso") = My.Resources.UserMessages.EXPORT_ALERTAS_Exceso_Si
                        Else
                            drFila.Item("TipoExceso") = My.Resources.UserMessages.EXPORT_ALERTAS_Exceso_No
                        End If
                    End If
                Next

                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})
                ' Formatting runs before the reorder because it moves FechaHora to the end; the
                ' reorder then puts it first again.
                ReordenarResultado(dtDatos, New String() {"FechaHora", "Alerta", "Variable", "TipoExceso", "Minutos", "ValorAlerta"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("Alerta").ColumnName = My.Resources.UserMessages.EXPORT_ALERTAS_Descripcion
                dtDatos.Columns("Variable").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Variable
                dtDatos.Columns("TipoExceso").ColumnName = My.Resources.UserMessages.EXPORT_ALERTAS_Exceso
                dtDatos.Columns("Minutos").ColumnName = My.Resources.UserMessages.EXPORT_ALERTAS_Minutos
                dtDatos.Columns("ValorAlerta").ColumnName = My.Resources.UserMessages.EXPORT_ALERTAS_ValorAlerta
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares a free-form extraction whose other columns are not known ahead of time. FechaYHora
    ''' is formatted down to the second and placed first, and every other column keeps its original
    ''' relative order and name.
    ''' </summary>
    Public Sub PreparaExportacion_ExtracionDeDatos(ByRef dtDatos As DataTable)
        Dim sCols As String = ""
        Dim sArray() As String
        Dim dcColumna As DataColumn

        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ' Formatting removes FechaYHora and appends its text copy at the end. The column
                ' list built below is what moves it back to the front.
                ConvierteFechas(dtDatos, True, True, New String() {"FechaYHora"})

                '-- Generate columns name VS header columns ...
                sCols = "FechaYHora"
                ' Walks the columns as they stand after formatting; for columns A, B, FechaYHora
                ' the list becomes "FechaYHora;A;B".
                For Each dcColumna In dtDatos.Columns
                    If dcColumna.ColumnName <> "FechaYHora" Then
                        sCols &= ";" & dcColumna.ColumnName
                    End If
                Next

                ' The names are joined with ";" and split again, so a column whose name contains a
                ' semicolon would split into names that match nothing, and that column would be
                ' dropped by the reorder.
                sArray = Split(sCols, ";")
                ReordenarResultado(dtDatos, sArray)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares monthly consumption with dates only. The cost columns are included only when the
    ''' euro option is on.
    ''' </summary>
    Public Sub PreparaExportacion_ConsumoMensual(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"FH"})

                ' When the euro option is off, Coste and Coste_Media are left out of the reorder.
                ' That is why their renames sit inside this branch: renaming them outside it would
                ' find no column.
                If OPC_INI_MostrarEuros = True Then
                    ReordenarResultado(dtDatos, New String() {"FH", "Energia", "Coste", "Energia_Media", "Coste_Media", "Max_PActiva"})

                    'Headers
                    dtDatos.Columns("Coste").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Coste
                    dtDatos.Columns("Coste_Media").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CosteMedio
                Else
                    ReordenarResultado(dtDatos, New String() {"FH", "Energia", "Energia_Media", "Max_PActiva"})
                End If
                'Headers
                dtDatos.Columns("Energia").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Energia
                dtDatos.Columns("Energia_Media").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_EnergiaMedia
                dtDatos.Columns("FH").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("Max_PActiva").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Max_PActiva
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the monthly running total: it keeps five columns, drops day-0 rows, and renames the
    ''' headers. No date formatting runs here because Dia is used as a plain day value.
    ''' </summary>
    Public Sub PreparaExportacion_AcumuladoMensual(ByRef dtDatos As DataTable)
        Dim drFila As DataRow
        Dim drFilas() As DataRow
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ' Reordering runs first, so the filter below works on the Dia column of the new
                ' table.
                ReordenarResultado(dtDatos, New String() {"Dia", "Energia", "EnergiaAnterior", "Coste", "CosteAnterior"})

                If dtDatos.Rows.Count > 0 Then
                    ' Select returns a separate array, so rows can be removed from the table while
                    ' looping over it without disturbing the loop.
                    drFilas = dtDatos.Select("Dia=0")
                    For Each drFila In drFilas
                        dtDatos.Rows.Remove(drFila)
                    Next
                End If

                '-- Cambiar Nombre columnas ...
                dtDatos.Columns("Dia").ColumnName = My.Resources.UserMessages.EXPORT_ACUMULADO_Dia
                dtDatos.Columns("Energia").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Energia
                dtDatos.Columns("Coste").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Coste
                dtDatos.Columns("EnergiaAnterior").ColumnName = My.Resources.UserMessages.EXPORT_ACUMULADO_EnergiaAnterior
                dtDatos.Columns("CosteAnterior").ColumnName = My.Resources.UserMessages.EXPORT_ACUMULADO_CosteAnterior
            End If
        End If
    End Sub
    ''' <summary>
    ''' Month view of minimums and maximums: the date is formatted without a time, giving a pattern
    ''' like yyyy/MM/dd.
    ''' </summary>
    Public Sub PreparaExportacion_MinimosYMaximos_Mes(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"Fecha"})

                ReordenarResultado(dtDatos, New String() {"Fecha", "Minimo", "Maximo"})

                'Headers
                dtDatos.Columns("Fecha").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("Minimo").ColumnName = My.Resources.UserMessages.EXPORT_MYM_Minimo
                dtDatos.Columns("Maximo").ColumnName = My.Resources.UserMessages.EXPORT_MYM_Maximo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Day view of minimums and maximums: Hora is formatted with hours and minutes, but its header
    ''' reuses the plain date caption.
    ''' </summary>
    Public Sub PreparaExportacion_MinimosYMaximos_Dia(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, New String() {"Hora"})

                ReordenarResultado(dtDatos, New String() {"Hora", "Minimo", "Maximo"})

                'Headers
                dtDatos.Columns("Hora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("Minimo").ColumnName = My.Resources.UserMessages.EXPORT_MYM_Minimo
                dtDatos.Columns("Maximo").ColumnName = My.Resources.UserMessages.EXPORT_MYM_Maximo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares unit consumption rows with the date and time and three value columns, each renamed
    ''' to its own localized header.
    ''' </summary>
    Public Sub PreparaExportacion_ConsumosUnitarios(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "Descripcion", "Consumo", "Importe"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("Descripcion").ColumnName = My.Resources.UserMessages.EXPORT_CONSUNIT_Descripcion
                dtDatos.Columns("Consumo").ColumnName = My.Resources.UserMessages.EXPORT_CONSUNIT_Consumo
                dtDatos.Columns("Importe").ColumnName = My.Resources.UserMessages.EXPORT_CONSUNIT_Importe
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares consumption evolution as two columns, a date-only Fecha and Consumo. It reuses the
    ''' unit-consumption header for Consumo.
    ''' </summary>
    Public Sub PreparaExportacion_EvolucionConsumo(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"Fecha"})

                ReordenarResultado(dtDatos, New String() {"Fecha", "Consumo"})

                'Headers
                dtDatos.Columns("Fecha").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("Consumo").ColumnName = My.Resources.UserMessages.EXPORT_CONSUNIT_Consumo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the PUE series: the DATE column is formatted without a time and shown under the
    ''' shared date header.
    ''' </summary>
    Public Sub PreparaExportacion_PUE(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"DATE"})

                ReordenarResultado(dtDatos, New String() {"DATE", "PUE"})

                'Headers
                dtDatos.Columns("DATE").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("PUE").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PUE
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the GND evolution series with a date-only Fecha followed by GND and Modelo in that
    ''' order.
    ''' </summary>
    Public Sub PreparaExportacion_EvolucionGND(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"Fecha"})

                ReordenarResultado(dtDatos, New String() {"Fecha", "GND", "Modelo"})

                'Headers
                dtDatos.Columns("Fecha").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("GND").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_GND
                dtDatos.Columns("Modelo").ColumnName = My.Resources.UserMessages.EXPORT_EVOLUCIONGND_Modelo
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares consumption trends with thirteen fixed columns, productive and non-productive, each
    ''' in kWh, GND, euros and trend variants. All thirteen must exist, because each rename indexes
    ''' its column directly.
    ''' </summary>
    Public Sub PreparaExportacion_TendenciaConsumos(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, False, New String() {"Fecha"})

                ReordenarResultado(dtDatos, New String() {"Fecha", "Productivo", "NoProductivo", "Productivo_GND", "NoProductivo_GND", _
                                                        "Productivo_Euros", "NoProductivo_Euros", "Productivo_GND_Euros", "NoProductivo_GND_Euros", _
                                                        "Productivo_Tendencia", "NoProductivo_Tendencia", "Productivo_GND_Tendencia", "NoProductivo_GND_Tendencia"})

                'Headers
                dtDatos.Columns("Fecha").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Fecha
                dtDatos.Columns("Productivo").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo
                dtDatos.Columns("NoProductivo").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo
                dtDatos.Columns("Productivo_GND").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo_GND
                dtDatos.Columns("NoProductivo_GND").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo_GND
                dtDatos.Columns("Productivo_Euros").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo_Euros
                dtDatos.Columns("NoProductivo_Euros").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo_Euros
                dtDatos.Columns("Productivo_GND_Euros").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo_GND_Euros
                dtDatos.Columns("NoProductivo_GND_Euros").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo_GND_Euros
                dtDatos.Columns("Productivo_Tendencia").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo_Tendencia
                dtDatos.Columns("NoProductivo_Tendencia").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo_Tendencia
                dtDatos.Columns("Productivo_GND_Tendencia").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_Productivo_GND_Tendencia
                dtDatos.Columns("NoProductivo_GND_Tendencia").ColumnName = My.Resources.UserMessages.EXPORT_TENDENCIACNS_NoProductivo_GND_Tendencia
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shared by every instantaneous-measurement form. The real timestamp is formatted down to the
    ''' second, then sixteen power, current and voltage columns are kept in a fixed order.
    ''' </summary>
    Public Sub PreparaExportacion_Instantaneos(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ' The four-argument overload is used so seconds are included, giving the pattern
                ' yyyy/MM/dd HH:mm:ss.
                ConvierteFechas(dtDatos, True, True, New String() {"FechaHoraReal"})

                ReordenarResultado(dtDatos, New String() {"FechaHoraReal", "Coste", "PActiva", "PAparente", "PReactiva", "PHI", _
                                                            "PFA", "PFB", "PFC", "PF", _
                                                            "CFA", "CFB", "CFC", _
                                                            "TFA", "TFB", "TFC"})

                'Headers
                dtDatos.Columns("FechaHoraReal").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("Coste").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_GastoInstantaneoPorHora
                dtDatos.Columns("PActiva").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PActiva
                dtDatos.Columns("PAparente").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PAparente
                dtDatos.Columns("PReactiva").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PReactiva
                dtDatos.Columns("PHI").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PHI
                dtDatos.Columns("PFA").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PFA
                dtDatos.Columns("PFB").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PFB
                dtDatos.Columns("PFC").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PFC
                dtDatos.Columns("PF").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_PF
                dtDatos.Columns("CFA").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CFA
                dtDatos.Columns("CFB").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CFB
                dtDatos.Columns("CFC").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_CFC
                dtDatos.Columns("TFA").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_TFA
                dtDatos.Columns("TFB").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_TFB
                dtDatos.Columns("TFC").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_TFC
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the two temperature series with timestamps formatted down to the second.
    ''' </summary>
    Public Sub PreparaExportacion_Temperaturas(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "Temperatura1", "Temperatura2"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                ' Both columns share one localized caption, so the "_1" and "_2" suffixes are what
                ' keep the two names distinct, as a DataTable requires.
                dtDatos.Columns("Temperatura1").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Temperatura & "_1"
                dtDatos.Columns("Temperatura2").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Temperatura & "_2"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Prepares the radiation series as a timestamp formatted down to the second plus a single
    ''' Radiacion value column.
    ''' </summary>
    Public Sub PreparaExportacion_Radiacion(ByRef dtDatos As DataTable)
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count > 0 Then
                ConvierteFechas(dtDatos, True, True, New String() {"FechaHora"})

                ReordenarResultado(dtDatos, New String() {"FechaHora", "Radiacion"})

                'Headers
                dtDatos.Columns("FechaHora").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_FechaHora
                dtDatos.Columns("Radiacion").ColumnName = My.Resources.UserMessages.EXPORT_COLUMN_Radiacion
            End If
        End If
    End Sub

    Private Sub DebugDeColumnas(ByVal sProcedimiento As String, ByRef dtDatos As DataTable)
        Dim dcColumna As DataColumn

        For Each dcColumna In dtDatos.Columns
        Next
    End Sub

    ''' <summary>
    ''' Shortcut that formats dates without seconds; when bMostarHora is True the pattern is
    ''' yyyy/MM/dd HH:mm.
    ''' </summary>
    Private Sub ConvierteFechas(ByRef dtDatos As DataTable, ByVal bMostarHora As Boolean, ByVal sCampos() As String)
        ConvierteFechas(dtDatos, bMostarHora, False, sCampos)
    End Sub
    ''' <summary>
    ''' Replaces each named column with a text column of the same name holding dates in a fixed
    ''' yyyy/MM/dd pattern. Because of this, every export shows the same date layout whatever the
    ''' culture. The replacement columns are appended, so the named columns end up last, and callers
    ''' follow with ReordenarResultado.
    ''' </summary>
    Private Sub ConvierteFechas(ByRef dtDatos As DataTable, ByVal bMostarHora As Boolean, ByVal bMostrarSegundos As Boolean, ByVal sCampos() As String)
        Dim dcNueva As DataColumn
        Dim bNew As Boolean = True
        Dim i As Integer = 0
        Dim sNameTMP As String
        Dim sCamposAux() As String
        Dim sNewName As String = ""
        Dim sValue As String
        Dim dtValue As DateTime
        Dim sFMT As String
        Dim drFila As DataRow
        Dim sCol As String
        Dim il As Integer
        If sCampos.Length > 0 Then
            '-- Saving original column names ...
            sCamposAux = CType(sCampos.Clone, String())
            For il = 0 To sCamposAux.Length - 1
                sCamposAux(il) = sCamposAux(il) & "_CONVERTED_TO_DATE"
            Next

            If sCampos.Length = sCamposAux.Length Then
                ' Either flag adds hours and minutes, and seconds need bMostrarSegundos. For
                ' example, (True, False) gives "yyyy/MM/dd HH:mm" and (False, True) gives
                ' "yyyy/MM/dd HH:mm:ss".
                sFMT = "yyyy/MM/dd"
                If bMostarHora = True Or bMostrarSegundos = True Then
                    sFMT = sFMT & " HH:mm"
                End If
                If bMostrarSegundos = True Then
                    sFMT = sFMT & ":ss"
                End If

                ' The temporary columns are created while handling the first row only. That is why
                ' callers check for at least one row before calling; with zero rows the columns
                ' would never be created.
                For Each drFila In dtDatos.Rows
                    i = 0
                    For Each sCol In sCampos
                        sNameTMP = sCamposAux(i)
                        ' bNew is True only on the first pass through the outer loop, which adds
                        ' each temporary column exactly once.
                        If bNew Then
                            dcNueva = New DataColumn(sNameTMP, GetType(String))
                            dtDatos.Columns.Add(dcNueva)
                        End If
                        ' A DBNull cell makes CStr throw, and the exception propagates to the
                        ' caller; in ExportarGrid it is shown as a message.
                        sValue = CStr(drFila.Item(sCol))

                        ' Values that are not dates leave the temporary cell null, so they export
                        ' blank rather than as their original text.
                        If IsDate(sValue) = True Then
                            dtValue = CDate(sValue)
                            sValue = dtValue.ToString(sFMT)
                            drFila.Item(sNameTMP) = sValue
                        End If

                        i += 1
                    Next
                    bNew = False
                Next

                '-- Removing original columns ... (_CONVERTED_TO_DATE)
                Try
                    ' Each original column is removed and its text copy renamed in turn; the copy
                    ' takes over the original name but stays at the end of the column list.
                    For il = 0 To sCampos.Length - 1
                        dtDatos.Columns.Remove(sCampos(il))
                        dtDatos.Columns(sCamposAux(il)).ColumnName = sCampos(il)
                    Next
                Catch ex As Exception
                End Try

            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the table so it holds only the listed columns, in list order, with their types and
    ''' captions. Names that do not exist are skipped, and columns left off the list are dropped.
    ''' The new table replaces the caller's reference through ByRef.
    ''' </summary>
    Private Sub ReordenarResultado(ByRef dtDatos As DataTable, ByVal sCampos() As String)
        Dim dcNueva As DataColumn
        Dim dt As DataTable
        Dim drFila As DataRow
        Dim sCol As String

        ' Keeping the table name preserves it through the rebuild, so anything that reads
        ' TableName still sees the same value.
        dt = New DataTable(dtDatos.TableName)

        Try
            For Each sCol In sCampos
                ' Contains makes the list forgiving, so callers can list columns that only some
                ' forms supply.
                If dtDatos.Columns.Contains(sCol) Then
                    dcNueva = New DataColumn(sCol, dtDatos.Columns(sCol).DataType)
                    dcNueva.Caption = dtDatos.Columns(sCol).Caption
                    dt.Columns.Add(dcNueva)
                End If
            Next
        Catch ex As Exception
        End Try
        Try

            For Each drFila In dtDatos.Rows
                ' ImportRow copies values by column name, so data in columns the new table lacks
                ' is simply not carried over.
                dt.ImportRow(drFila)
            Next

        Catch ex As Exception
        End Try
        ' Because every caller passes its table ByRef, this new table flows back through the
        ' preparer to ExportarGrid, which binds it instead of the original.
        dtDatos = dt
    End Sub

End Module
