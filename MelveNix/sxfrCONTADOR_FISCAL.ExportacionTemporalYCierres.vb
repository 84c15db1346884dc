' Exports temporary closures and load curves to CSV or XML files, lets the user pick and persist
' the export folder, lists fiscal closures and keeps the date range and device selection in step
' with the grids. The Exportar button chooses the fiscal or the temporary handler by the selected
' tab. The temporary handler passes the folder textbox to ExportarTemporales_España. That method
' reads the DataTables bound to grdTEMPORAL_Cierre and grdTEMPORAL_Curvas and the dDESDE/dHASTA
' fields that PonHasta sets. Changing the start date or day count unbinds both grids, so the
' export handler then finds no rows. Each export returns the folder path when something was
' written, or an empty string, and the caller uses that to offer to open the folder in Explorer.
Imports DevExpress.XtraEditors

Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Exportar Temporales"
    ''' <summary>
    ''' Returns the trimmed folder path when at least one file was written and an empty string
    ''' otherwise. The format radio group chooses between one CSV per day of curve readings (P1) and
    ''' XML files of closures and optional curves. An empty sCarpeta falls back to the configured
    ''' closures path.
    ''' </summary>
    Private Function ExportarTemporales_España(ByVal iIDDispositivo As Integer, ByVal sCarpeta As String) As String


        Dim sRutaFicheroExportado As String = ""
        Dim bExportarAlDia As Boolean = False

        ' Handles pending window messages so that the form repaints, showing the tabs the caller
        ' has just disabled, before the blocking export starts.
        System.Windows.Forms.Application.DoEvents()

        ' Only the value "P1" selects the per-day CSV branch. Any other value of the radio group
        ' takes the XML branch.
        bExportarAlDia = rgpFormatoFichero.EditValue = "P1"
        Dim sNombreEquipo As String = cmbDispositivo_Temporal.Text
        sNombreEquipo = PonNombreDeFicheroCorrecto(sNombreEquipo)

        Dim bUsarRutaPorDefecto As Boolean = False
        ' The default-path flag is kept and later passed to DataTable2CSV as bPorDefecto, so the
        ' CSV writer knows the folder came from configuration and not from the textbox.
        If sCarpeta = "" Then
            sCarpeta = cAppConfig.RutaCierres
            bUsarRutaPorDefecto = True
        End If

        Dim bNoExportar As Boolean = False

        ' Folder fallback chain: first try to create the requested folder. If that fails, use
        ' StartupPath\EXPORT, creating it when missing. If that creation also fails, bNoExportar
        ' stops the whole export and the method returns an empty string.
        If Not My.Computer.FileSystem.DirectoryExists(sCarpeta) Then
            Try
                My.Computer.FileSystem.CreateDirectory(sCarpeta)
            Catch ex As Exception
                Dim sCarpetaPorDefecto As String = Application.StartupPath & "\EXPORT"
                ' The message is built before the fallback is tried, but it is shown only once the
                ' fallback folder is known to exist or to have been created.
                Dim sDetalle As String = String.Format("No se ha podido crear usar la carpeta '{0}' como ruta de exportación. Se utilizará la ruta por defecto '{1}'", sCarpeta, sCarpetaPorDefecto)
                If Not My.Computer.FileSystem.DirectoryExists(sCarpetaPorDefecto) Then
                    Try
                        My.Computer.FileSystem.CreateDirectory(sCarpetaPorDefecto)
                        sCarpeta = sCarpetaPorDefecto
                        ' The textbox shows the fallback folder so the user can see where the
                        ' files went. SaveMe is then called on the configuration object.
                        txtGuardarRutaExportacion.Text = sCarpeta
                        cAppConfig.SaveMe()
                        Beep()
                        XtraMessageBox.Show(sDetalle, MSG_Caption, MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation)
                    Catch ex1 As Exception
                        Beep()
                        XtraMessageBox.Show("No se ha podido crear la carpeta en la ruta de exportación ni en la ruta por defecto. Debe seleccionar otra carpeta para la exportación de ficheros", MSG_Caption, MessageBoxButtons.OK, _
                                            MessageBoxIcon.Exclamation)
                        bNoExportar = True
                    End Try
                Else
                    sCarpeta = sCarpetaPorDefecto
                    txtGuardarRutaExportacion.Text = sCarpeta
                    cAppConfig.SaveMe()
                    Beep()
                    XtraMessageBox.Show(sDetalle, MSG_Caption, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                End If
            End Try

        End If

        If Not bNoExportar Then

            Dim bPorDefecto As Boolean = bUsarRutaPorDefecto

            Dim bHayDatos As Boolean = False
            Dim sPatron As String = ""
            Dim sNombreFichero As String

            Dim dtCierresTemporal As DataTable
            ' The closure grid's data source must be a DataTable. An unbound grid gives Nothing
            ' here, and the export then writes nothing.
            dtCierresTemporal = DirectCast(grdTEMPORAL_Cierre.DataSource, DataTable)

            If dtCierresTemporal IsNot Nothing Then
                ' With no closure rows, nothing is written, not even curves, and the method
                ' returns an empty string.
                If dtCierresTemporal.Rows.Count > 0 Then
                    Dim dtCurvasTEMPORALES As DataTable
                    dtCurvasTEMPORALES = DirectCast(grdTEMPORAL_Curvas.DataSource, DataTable)


                    Dim dDESDE, dHASTA As DateTime
                    dDESDE = Me.dDESDE
                    dHASTA = Me.dHASTA

                    Dim sPARTICIPANTE As String = "0000"

                    Try
                        ' The participant code is left-padded to four characters. For example, "7"
                        ' becomes "00007", and its last four characters give "0007". Codes of four
                        ' or more characters are kept whole. If the column is missing, the
                        ' exception is swallowed and "0000" is kept.
                        sPARTICIPANTE = dtCierresTemporal.Rows(0).Item("CODPARTICIPANTE").ToString.Trim()

                        If sPARTICIPANTE.Length < 4 Then
                            sPARTICIPANTE = "0000" & sPARTICIPANTE
                            sPARTICIPANTE = sPARTICIPANTE.Substring(sPARTICIPANTE.Length - 4, 4)
                        End If
                    Catch ex As Exception
                    End Try
                    ' The CUPS is read only from the first closure row. When it is blank, a
                    ' 20-character substitute is built from the device id. For example, id 15
                    ' gives "_ID_15" followed by 14 underscores.
                    Dim sCUPS As String = dtCierresTemporal.Rows(0).Item("CUPS").ToString.Trim()
                    If sCUPS = "" Then
                        sCUPS = "_ID_" & DameIDDispositivo_Y_Conexion().ToString & "____________________"
                        sCUPS = sCUPS.Substring(0, 20)
                    End If

                    If bExportarAlDia Then 'P1
                        'VAMOS A CREAR UN fichero csv por CADA DIA...
                        'El nombre del fichero ES ÚNICO al día, por lo que podemos ir
                        'CREANDO los ficheros con lo que tengamos.
                        Dim bExportarHora As Boolean = (rgpPeriodoHorario.EditValue = "H")

                        Dim sPART As String = sPARTICIPANTE
                        Dim sDESDE As String = ""
                        ' The last date in each CSV name is the export day itself, not dHASTA, so
                        ' exports run on different days produce different names for the same data.
                        Dim sHASTA As String = Now.Date.ToString("yyyyMMdd")
                        Dim sCORRELATIVO As String = "1"

                        If bExportarHora Then
                            sPatron = sCarpeta & "\P1_{0}_{1}_{2}.{3}"
                        Else
                            sPatron = sCarpeta & "\P2_{0}_{1}_{2}.{3}"
                        End If

                        ' Crear_DT_P1 gives the empty table whose columns are filled below. A new
                        ' one is created for each day so that each day goes to its own file.
                        Dim dt As DataTable = Crear_DT_P1()

                        'Obtengo todos los datos de la tabla dtCurvasTEMPORALES agrupados y filtrados por
                        '*FECHA

                        Dim DIA_ACTUAL As Date = Nothing
                        Dim DIA_TEMPO As Date = Nothing
                        If dtCurvasTEMPORALES IsNot Nothing Then
                        Dim dvCurvas As DataView = dtCurvasTEMPORALES.DefaultView
                        ' Sorting the table's DefaultView newest first makes the readings of each
                        ' calendar day contiguous, which the day-change test in the loop relies
                        ' on. The sort stays set on the table after the export.
                        dvCurvas.Sort = "FECHAHORA DESC"

                        If dvCurvas.Count > 0 Then

                            ' After the descending sort, the first item is the newest reading, and
                            ' it starts the first day group.
                            DIA_ACTUAL = CDate(dvCurvas.Item(0).Item("FECHAHORA"))


                            ' A DateTime compared with Nothing is compared with DateTime.MinValue,
                            ' so this test only rejects a zero date.
                            If DIA_ACTUAL <> Nothing Then

                                ' Each day's newest reading plus one hour, so a newest reading at
                                ' 23:00 gives the following day.
                                sDESDE = DIA_ACTUAL.AddHours(1).ToString("yyyyMMdd")

                                ' The pattern's last slot takes the correlative, giving names like
                                ' "P1_0007_<desde>_<today>.1". The name is built again for each day,
                                ' and an earlier file of that name is deleted (not in Exportar todos).
                                sNombreFichero = String.Format(sPatron, sPART, sDESDE, sHASTA, sCORRELATIVO)
                                If Not bExportandoTodos AndAlso My.Computer.FileSystem.FileExists(sNombreFichero) Then My.Computer.FileSystem.DeleteFile(sNombreFichero)
                                Dim sZona As String = "NACIONAL" 'CambioHorario

                                ' Walks the readings newest to oldest. Whenever the calendar date
                                ' of the raw FECHAHORA changes, the rows gathered so far are
                                ' written to the current file, and a fresh table and file name are
                                ' prepared for the new day.
                                For Each drvCURVA As DataRowView In dvCurvas
                                    DIA_TEMPO = CDate(drvCURVA.Item("FECHAHORA"))
                                    If DIA_TEMPO.Date <> DIA_ACTUAL.Date Then
                                        If dt.Rows.Count > 0 Then
                                            'Grabar el datatable
                                            DataTable2CSV(dt, sNombreFichero, False, ";", bPorDefecto)
                                            bHayDatos = True
                                        End If
                                        'Cambio de dia...
                                        DIA_ACTUAL = DIA_TEMPO

                                        'Para cada día crearemos un dt y tabla nuevo
                                        dt = Crear_DT_P1()
                                        ' The new day's file name uses its newest reading plus one
                                        ' hour, the same rule that named the first file.
                                        sNombreFichero = String.Format(sPatron, sPART, DIA_ACTUAL.AddHours(1).ToString("yyyyMMdd"), sHASTA, sCORRELATIVO)
                                        If Not bExportandoTodos AndAlso My.Computer.FileSystem.FileExists(sNombreFichero) Then My.Computer.FileSystem.DeleteFile(sNombreFichero)

                                    End If

                                    Dim dFecha_Hora As DateTime
                                    If bExportarHora Then
                                        ' In hourly mode a reading stored at 01:00 is written as
                                        ' 02:00. The shifted time also drives the season test
                                        ' below, so the summer/winter flag follows the written
                                        ' hour.
                                        dFecha_Hora = CDate(drvCURVA.Item("FECHAHORA")).AddHours(1)
                                    Else
                                        dFecha_Hora = CDate(drvCURVA.Item("FECHAHORA"))
                                    End If

                                    ' The changeover days are computed for the shifted timestamp's
                                    ' year under the "NACIONAL" zone.
                                    Dim dInicioVerano As Date = DiaVerano_INICIO(sZona, dFecha_Hora)
                                    Dim dFinVerano As Date = DiaVerano_FIN(sZona, dFecha_Hora)
                                    Dim lInvierno_Verano As Integer = 0

                                    ' Season flag: in winter the flag is 0, except on the day
                                    ' summer ends at hours up to 2, where it is 1. In summer the
                                    ' flag is 1, except on the day summer starts at hours up to 2,
                                    ' where it is 0. So the early hours of a changeover day carry
                                    ' the other season's flag.
                                    If TipoDia_InviernoVerano(sZona, dFecha_Hora) = "INVIERNO" Then
                                        If dFecha_Hora.Date = dFinVerano And dFecha_Hora.Hour <= 2 Then
                                            lInvierno_Verano = 1
                                        Else
                                            lInvierno_Verano = 0
                                        End If
                                    Else
                                        If dFecha_Hora.Date = dInicioVerano And dFecha_Hora.Hour <= 2 Then
                                            lInvierno_Verano = 0
                                        Else
                                            lInvierno_Verano = 1
                                        End If
                                    End If

                                    'CREAMOS EL ROW PARA EL DT
                                    Dim ROW As DataRow = dt.NewRow
                                    ROW("CUPS") = drvCURVA.Item("CUPS")
                                    ' The measurement type follows the season flag alone: 11 when
                                    ' the flag is 1 and 10 when it is 0.
                                    Dim lTipoMedida As Integer = 11 'real
                                    If lInvierno_Verano = 0 Then lTipoMedida = 10 'previsto
                                    ROW("Tipo_Medida") = lTipoMedida
                                    ' Minutes are kept and seconds are forced to 00. In a .NET
                                    ' custom format, "/" is replaced by the current culture's date
                                    ' separator.
                                    ROW("Fecha_Hora") = dFecha_Hora.ToString("yyyy/MM/dd HH:mm:00") '2013/10/31 02:00:00
                                    ROW("Invierno_Verano") = lInvierno_Verano '1 el cambio, 0 hora primera (BH)
                                    Try
                                        ' Imported energy is converted with N2Local and floored
                                        ' with Int, then capped at ten digits, so 12345678901 is
                                        ' written as 9999999999. Any failure here is swallowed and
                                        ' leaves the column at its default value.
                                        ROW("Activa_Entrante") = Int(N2Local(CStr(drvCURVA.Item("ACTIVA_IMP")))) '2834
                                        If ROW("Activa_Entrante") > 9999999999 Then ROW("Activa_Entrante") = 9999999999
                                    Catch exIMP As Exception
                                    End Try
                                    ROW("Activa_Entrante_Calidad") = 0
                                    ' Exported energy is copied as stored, without the N2Local/Int
                                    ' conversion used for the other readings. It still gets the
                                    ' ten-digit cap.
                                    ROW("Activa_Saliente") = drvCURVA.Item("ACTIVA_EXP") '18
                                    If ROW("Activa_Saliente") > 9999999999 Then ROW("Activa_Saliente") = 9999999999
                                    ROW("Activa_Saliente_Calidad") = 0
                                    ' The four reactive quadrants use the same conversion and cap
                                    ' as imported energy, but they are not wrapped in a Try.
                                    ROW("Reactiva_Cuadrante_1") = Int(N2Local(CStr(drvCURVA.Item("REACTIVA_INDIMP_C1"))))
                                    If ROW("Reactiva_Cuadrante_1") > 9999999999 Then ROW("Reactiva_Cuadrante_1") = 9999999999
                                    ROW("Reactiva_Cuadrante_1_Calidad") = 0
                                    ROW("Reactiva_Cuadrante_2") = Int(N2Local(CStr(drvCURVA.Item("REACTIVA_INDEXP_C2"))))
                                    If ROW("Reactiva_Cuadrante_2") > 9999999999 Then ROW("Reactiva_Cuadrante_2") = 9999999999
                                    ROW("Reactiva_Cuadrante_2_Calidad") = 0
                                    ROW("Reactiva_Cuadrante_3") = Int(N2Local(CStr(drvCURVA.Item("REACTIVA_CAPIMP_C3"))))
                                    If ROW("Reactiva_Cuadrante_3") > 9999999999 Then ROW("Reactiva_Cuadrante_3") = 9999999999
                                    ROW("Reactiva_Cuadrante_3_Calidad") = 0
                                    ROW("Reactiva_Cuadrante_4") = Int(N2Local(CStr(drvCURVA.Item("REACTIVA_CAPEXP_C4"))))
                                    If ROW("Reactiva_Cuadrante_4") > 9999999999 Then ROW("Reactiva_Cuadrante_4") = 9999999999
                                    ROW("Reactiva_Cuadrante_4_Calidad") = 0
                                    ' The reserve values, every quality flag, the obtaining method
                                    ' and the firmness are constants here. Only the CUPS, the
                                    ' timestamp, the season flag, the type and the energies vary
                                    ' from row to row.
                                    ROW("Reserva_1") = 0
                                    ROW("Reserva_1_Calidad") = 0
                                    ROW("Reserva_2") = 0
                                    ROW("Reserva_2_Calidad") = 0
                                    ROW("Metodo_Obtencion") = 1
                                    ROW("Firmeza") = 1
                                    dt.Rows.Add(ROW)
                                Next

                                'ES NECESARIO GRABAR EL CONTENIDO DEL ÚLTIMO dt en el CSV
                                If dt.Rows.Count > 0 Then
                                    'Grabar el datatable
                                    DataTable2CSV(dt, sNombreFichero, False, ";", bPorDefecto)
                                    bHayDatos = True
                                End If

                            End If
                        End If
                        End If
                    Else

                        'P2
                        sPatron = sCarpeta & "\TEMP-{0}_" & sCUPS & "_" & dDESDE.ToString("yyyy-MM-dd") & "_" & dHASTA.ToString("yyyy-MM-dd") & ".xml"
                        ' The {0} slot is filled with "Cierres" here and with "Curvas" for the
                        ' curve file. This gives names like
                        ' TEMP-Cierres_<CUPS>_<desde>_<hasta>.xml, built from the form's date
                        ' range rather than the export day.
                        sNombreFichero = String.Format(sPatron, "Cierres")

                        ' Any old file is deleted and an empty one is created, so the append-mode
                        ' writer below starts from an empty file each time.
                        If My.Computer.FileSystem.FileExists(sNombreFichero) Then My.Computer.FileSystem.DeleteFile(sNombreFichero)
                        My.Computer.FileSystem.WriteAllText(sNombreFichero, String.Empty, False)

                        ' UTF8Encoding(False) writes no byte-order mark, so the XML declaration is
                        ' the first thing in the file.
                        Dim sw As New System.IO.StreamWriter(sNombreFichero, True, New System.Text.UTF8Encoding(False))

                        sw.WriteLine("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
                        sw.WriteLine(vbTab & "<CIERRES>")

                        For Each rCierre As DataRow In dtCierresTemporal.Rows
                            sw.WriteLine(vbTab & vbTab & "<CIERRE>")
                            For Each COLUMN As DataColumn In dtCierresTemporal.Columns
                                Dim bValido As Boolean = True
                                ' INICIOFACTURACION and CODPARTICIPANTE are left out of every
                                ' CIERRE element. Every other column becomes an element named
                                ' after the column.
                                If COLUMN.ColumnName = "INICIOFACTURACION" Or COLUMN.ColumnName = "CODPARTICIPANTE" Then bValido = False
                                If bValido Then
                                    sw.Write(vbTab & vbTab & vbTab & "<" & COLUMN.ColumnName & ">")
                                    ' Values are escaped for &, <, >, quotes and apostrophes.
                                    ' Column names are used as tag names exactly as they stand.
                                    sw.Write(System.Security.SecurityElement.Escape(rCierre.Item(COLUMN.ColumnName).ToString()))
                                    sw.WriteLine("</" & COLUMN.ColumnName & ">")
                                End If

                            Next
                            sw.WriteLine(vbTab & vbTab & "</CIERRE>")
                        Next

                        sw.WriteLine(vbTab & "</CIERRES>")

                        sw.Flush()
                        sw.Close()

                        ' The closures file alone counts as exported data, so the folder is
                        ' returned even when the curves file is skipped.
                        bHayDatos = True

                        ' The curves file is written only when the checkbox is ticked and the
                        ' curve table has rows. Unlike the closures file, it writes every column.
                        If chkXML_ExportarCurvas.Checked Then
                            If dtCurvasTEMPORALES IsNot Nothing Then

                                If dtCurvasTEMPORALES.Rows.Count > 0 Then
                                    'CurvasTempo

                                    sPatron = sCarpeta & "\TEMP-{0}_" & sCUPS & "_" & dDESDE.ToString("yyyy-MM-dd") & "_" & dHASTA.ToString("yyyy-MM-dd") & ".xml"
                                    sNombreFichero = String.Format(sPatron, "Curvas")

                                    If My.Computer.FileSystem.FileExists(sNombreFichero) Then My.Computer.FileSystem.DeleteFile(sNombreFichero)
                                    My.Computer.FileSystem.WriteAllText(sNombreFichero, String.Empty, False)

                                    Dim swCurvas As New System.IO.StreamWriter(sNombreFichero, True, New System.Text.UTF8Encoding(False))

                                    swCurvas.WriteLine("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
                                    swCurvas.WriteLine(vbTab & "<CURVAS>")

                                    For Each rCurva As DataRow In dtCurvasTEMPORALES.Rows
                                        swCurvas.WriteLine(vbTab & vbTab & "<CURVA>")
                                        For Each COLUMN As DataColumn In dtCurvasTEMPORALES.Columns
                                            swCurvas.Write(vbTab & vbTab & vbTab & "<" & COLUMN.ColumnName & ">")
                                            swCurvas.Write(System.Security.SecurityElement.Escape(rCurva.Item(COLUMN.ColumnName).ToString()))
                                            swCurvas.WriteLine("</" & COLUMN.ColumnName & ">")
                                        Next
                                        swCurvas.WriteLine(vbTab & vbTab & "</CURVA>")
                                    Next

                                    swCurvas.WriteLine(vbTab & "</CURVAS>")

                                    swCurvas.Flush()
                                    swCurvas.Close()

                                    bHayDatos = True


                                End If
                            End If

                        End If
                    End If


                End If
            End If

            Try
                ' If no closure table was bound, the resulting exception is swallowed here.
                dtCierresTemporal.Dispose()
            Catch ex As Exception
            End Try

            ' The folder is returned, not a file name, because the caller opens the folder in
            ' Explorer.
            If bHayDatos Then sRutaFicheroExportado = sCarpeta.ToString.Trim

        End If

        Return sRutaFicheroExportado

    End Function

#End Region

#Region "Cierres Fiscales"
    ''' <summary>
    ''' Rebinds the fiscal closure list for the current device. When the device id is not positive,
    ''' the list is left as it was.
    ''' </summary>
    Private Sub ObtenerCierresFiscales()

        If _IDDispositivo > 0 Then
            ' Consultar los CIERRES FISCALES REALIZADOS....
            Dim dtCierres As DataTable = GET_CFISC_ListaCierresFiscales_PorDispositivo(_IDDispositivo)
            lbcCierres.DataSource = dtCierres
        End If

    End Sub


    ''' <summary>
    ''' Shows a wait panel around Consultar_Fiscales. DoEvents lets the panel paint before the
    ''' blocking load starts.
    ''' </summary>
    Private Sub sbtConsultar_FISCAL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtConsultar_FISCAL.Click
        ' 1) Averiguamos cuál es el dispositivo que está seleccionado..
        Dim iIDDisp As Integer = DameIDDispositivo_Y_Conexion()

        ' 2) Activamos la espera
        WAIT_Show("Cargando CIERRES y CURVAS")
        System.Windows.Forms.Application.DoEvents()

        ' 3) Obtenemos TODO sobre esta carga. (Cierres y Curvas, tanto fiscales como temporales)
        Consultar_Fiscales(iIDDisp)

        ' 4) Desactivamos la espera
        WAIT_Close()

    End Sub

    ''' <summary>
    ''' Returns Nothing, which is DateTime.MinValue, when no item is selected or when the selected
    ''' value is not a date. Callers can test for that value to detect "no closure".
    ''' </summary>
    Private Function CierreSeleccionado() As DateTime
        'Devuelve el cierre seleccionado
        Dim FechaCierre As DateTime = Nothing
        If lbcCierres.SelectedIndex < 0 Then
        Else
            If IsDate(lbcCierres.SelectedValue) Then
                FechaCierre = CDate(lbcCierres.SelectedValue)
            End If
        End If
        CierreSeleccionado = FechaCierre
    End Function

#End Region

    ''' <summary>
    ''' Cancelling the dialog changes nothing. OK puts the chosen folder in the textbox and in the
    ''' configured closures path and saves the configuration. Any error is shown in a message box.
    ''' </summary>
    Private Sub sbtCFISC_GuardarRutaExportacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGuardarRutaExportacion.Click

        Dim FB As New FolderBrowserDialog
        Dim Result As Windows.Forms.DialogResult

        Try
            With FB
                .Reset()
                .Description = "Seleccione la carpeta dónde se crearán los ficheros de exportación"
                .SelectedPath = txtGuardarRutaExportacion.Text
                .ShowNewFolderButton = True
                Result = .ShowDialog()
                If Result = Windows.Forms.DialogResult.OK Then
                    'Guardar el resultado en la propiedad de - donde guardarlo..
                    txtGuardarRutaExportacion.Text = .SelectedPath
                    cAppConfig.RutaCierres = .SelectedPath
                    cAppConfig.SaveMe()
                End If
                .Dispose()
            End With
        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub


    ''' <summary>
    ''' The range includes both ends: dHASTA is dDESDE plus the day count minus one. A start date
    ''' with 7 days ends six days later, and a count of 0 or 1 gives a single day.
    ''' </summary>
    Private Sub PonHasta()
        dDESDE = dteDesde.DateTime.Date
        Dim iDias As Integer = CInt(speNumDias.Value - 1)
        If iDias < 0 Then iDias = 0
        dHASTA = dDESDE.AddDays(iDias)
        lblHasta.Text = CStr(dHASTA.Date)
    End Sub

    ''' <summary>
    ''' Unbinding both grids keeps an export from writing data loaded for a previous range. The
    ''' export handler then sees no rows and reports that there is nothing to export.
    ''' </summary>
    Private Sub VaciaDatos_TEMPORAL()
        grdTEMPORAL_Cierre.DataSource = Nothing
        grdTEMPORAL_Curvas.DataSource = Nothing
        sbtAñadirDispositivo_Temporal.Enabled = False
        System.Windows.Forms.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' The range is recomputed first, so the label shows the new end date before the grids are
    ''' cleared.
    ''' </summary>
    Private Sub dteDesde_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDesde.EditValueChanged
        PonHasta()
        VaciaDatos_TEMPORAL()
    End Sub

    Private Sub speNumDias_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNumDias.EditValueChanged
        PonHasta()
        VaciaDatos_TEMPORAL()
    End Sub


    Private Sub speNumDias_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNumDias.GotFocus
    End Sub

    Private Sub cmbDispositivo_Temporal_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDispositivo_Temporal.EditValueChanged
        ComboModificado_Temporales()
    End Sub
    ''' <summary>
    ''' Does work only while ACTUALIZAR_COMBO_DISPOSITIVO is True and ends by setting it back to
    ''' True. Code that sets the flag to False before changing the combo therefore suppresses only
    ''' the next change.
    ''' </summary>
    Private Sub ComboModificado_Temporales()

        If ACTUALIZAR_COMBO_DISPOSITIVO Then

            'ESTO SE EJECUTA EN CASO DE SER VÁLIDO EL ACTUALIZAR #COMBO_DISPOSITIVO

            Dim dt As DataTable = Nothing
            Try
                ' A data source that is not a DataTable makes the cast fail, and the empty table
                ' then leads to the "---" label.
                dt = DirectCast(cmbDispositivo_Temporal.Properties.DataSource, DataTable)
            Catch ex As Exception
                dt = New DataTable
            End Try

            If dt.Rows.Count > 0 Then

                If cmbDispositivo_Temporal.ItemIndex < 0 Then
                Else
                    'Modificamos las variables _IDDISPOSITIVO, para pasarlo a los formularios que llamemos..
                    Dim drv As DataRowView = cmbDispositivo_Temporal.GetSelectedDataRow()
                    Try
                        ' If the selected row has no usable IDDispositivo, the previous temporary
                        ' device id is kept and shown.
                        _IDDispositivo_Temporal = CInt(drv.Item("IDDispositivo"))
                    Catch ex As Exception
                    End Try
                    lblID_TEMPORAL.Text = _IDDispositivo_Temporal.ToString()
                    ' The grids are cleared so that data loaded for the previous device cannot be
                    ' exported under the new one.
                    grdTEMPORAL_Cierre.DataSource = Nothing
                    grdTEMPORAL_Curvas.DataSource = Nothing

                End If

            Else

                'Labels NO VISIBLES DE IDDISPO
                lblID_TEMPORAL.Text = "---"

            End If

        End If

        ACTUALIZAR_COMBO_DISPOSITIVO = True

    End Sub

    ''' <summary>
    ''' When the temporary tab's visibility changes and the device combo has rows but no selection,
    ''' the first device is selected. Errors, such as a missing data source, are ignored.
    ''' </summary>
    Private Sub xtpCierreTemporal_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles xtpCierreTemporal.VisibleChanged
        Try
            If cmbDispositivo_Temporal.Properties.DataSource.Rows.Count > 0 Then
                If cmbDispositivo_Temporal.ItemIndex < 0 Then
                    cmbDispositivo_Temporal.ItemIndex = 0
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Exportar Contador Fiscal"
    ''' <summary>
    ''' Checks the fiscal grid for rows, then runs ExportarDatosFiscales_España with the tabs
    ''' disabled. The returned folder decides whether to offer to open it in Explorer. A device id
    ''' that is not positive gives the same "no file" message as an empty result.
    ''' </summary>
    Private Sub BTN_ExportarCierre_CFISC()

        Dim bHayFilasVisibles As Boolean = False

        Try
            bHayFilasVisibles = (grvCFISC_Cierre.DataRowCount > 0)
        Catch ex As Exception
        End Try

        If bHayFilasVisibles = False Then
            Beep()
            XtraMessageBox.Show("No hay datos a exportar", MSG_Caption, MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
        Else
            ' This local variable hides the form's _IDDispositivo, so the id used here comes only
            ' from DameIDDispositivo_Y_Conexion.
            Dim _IDDispositivo As Integer = DameIDDispositivo_Y_Conexion()

            If _IDDispositivo > 0 Then

                'While esté exportando, que se desactive el xtcTabs
                Dim sCarpeta As String = txtGuardarRutaExportacion.Text
                xtcTabs.Enabled = False
                sCarpeta = ExportarDatosFiscales_España(_IDDispositivo, sCarpeta)
                xtcTabs.Enabled = True
                If sCarpeta <> "" Then
                    Beep()
                    'Habrá exportado datos.
                    If XtraMessageBox.Show("Se han creado ficheros de exportación ¿Desea abrir la carpeta que los contiene?", "Atención", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        Process.Start("Explorer.exe", sCarpeta)

                    End If
                Else
                    Beep()
                    XtraMessageBox.Show("No se ha creado ningún fichero de exportación", "Atención", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Question)
                End If
            Else
                Beep()
                XtraMessageBox.Show("No se ha creado ningún fichero de exportación", "Atención", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Question)
            End If
        End If
    End Sub

#End Region

#Region "Exportar Temporales"
    ''' <summary>
    ''' Follows the same steps as the fiscal export but calls ExportarTemporales_España and checks
    ''' the temporary closure grid for rows.
    ''' </summary>
    Private Sub BTN_ExportarCierre_TEMPORAL()

        Dim bHayRegistros As Boolean = False

        Try
            bHayRegistros = grvTEMPORAL_Cierre.DataRowCount > 0
        Catch ex As Exception
        End Try

        If Not bHayRegistros Then
            Beep()
            XtraMessageBox.Show("No hay datos para exportar", MSG_Caption, MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
        Else

            Dim _IDDispositivo As Integer = DameIDDispositivo_Y_Conexion()

            If _IDDispositivo > 0 Then

                'While esté exportando, que se desactive el xtcTabs
                Dim sCarpeta As String = txtGuardarRutaExportacion.Text
                xtcTabs.Enabled = False
                ' The textbox may be empty, in which case the export falls back to the configured
                ' closures path.
                sCarpeta = ExportarTemporales_España(_IDDispositivo, sCarpeta)
                xtcTabs.Enabled = True

                If sCarpeta <> "" Then
                    Beep()
                    'Habrá exportado datos.
                    If XtraMessageBox.Show("Se han creado ficheros de exportación ¿Desea abrir la carpeta que los contiene?", "Atención", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        Process.Start("Explorer.exe", sCarpeta)

                    End If
                Else
                    Beep()
                    XtraMessageBox.Show("No se ha creado ningún fichero de exportación", "Atención", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Question)
                End If
            Else
                Beep()
                XtraMessageBox.Show("No se ha creado ningún fichero de exportación", "Atención", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Question)
            End If
        End If
    End Sub
#End Region

    Private Sub sbtCFISCAL_Exportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtExportar.Click
        ' Only the tab named "xtpContadorFiscal" triggers the fiscal export. Every other selected
        ' tab triggers the temporary export.
        If xtcTabs.SelectedTabPage.Name = "xtpContadorFiscal" Then
            ' Verificar si solo es para CierresFiscales
            BTN_ExportarCierre_CFISC()
        Else
            'EXPORTAR_Temporal
            BTN_ExportarCierre_TEMPORAL()
        End If

    End Sub

End Class
