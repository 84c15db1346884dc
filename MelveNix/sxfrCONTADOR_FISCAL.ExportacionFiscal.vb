' Exports the fiscal meter closings and load-curve readings shown in the form's two grids to files
' in an export folder. ExportarDatosFiscales_España first settles on the folder. That is the
' configured closings path when none is passed, or an EXPORT folder under the startup path if the
' requested one cannot be created. Depending on the chosen format, it then either writes one
' semicolon-separated P1/P2 file per calendar date of curve readings, or writes a closings XML
' file and, optionally, a curves XML file. The P1/P2 rows are built in tables made by Crear_DT_P1,
' and the form field bExportandoTodos decides whether existing files are deleted first.
Imports System
Imports System.IO

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls


Imports System.Windows.Forms

Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid


Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

#Region "EXPORTACION DE DATOS"


    Private Function ExportarDatosFiscales_España(ByVal iIDDispositivo As Integer, ByVal sCarpeta As String) As String
        Dim bCabeceras As Boolean
        Dim bFormatoP1 As Boolean
        Dim sDispositivoNOM As String

        Dim bCarpetaActual As Boolean
        Dim bCarpeta_Modificada As Boolean

        Dim dtDatos1 As DataTable
        Dim dtDatos2 As DataTable

        Dim sFicheroSalida As String
        Dim sRutaSalida As String

        Dim dFechaInicio As Date
        Dim dFechaFin As Date
        Dim sCodParticipante As String
        Dim sCUPS As String

        Dim sw As StreamWriter

        Dim bNoExportar As Boolean

        ' The function name serves as the return variable. It stays empty unless bCabeceras is set
        ' by a completed write, so an empty closings grid also gives an empty result, not only a
        ' folder failure.
        ExportarDatosFiscales_España = ""        '-> Devuelve vacío si ha habido algún problema crítico debido al cual hay que abortar
        bNoExportar = False
        System.Windows.Forms.Application.DoEvents()                 '-> Dar la oportunidad de repintar

        dtDatos1 = Nothing
        dtDatos2 = Nothing

        ' Any format value other than P1 sends the export down the XML branch further below.
        bFormatoP1 = (rgpFormatoFichero.EditValue = "P1")
        sDispositivoNOM = cmbDispositivo_Temporal.Text            '-> Nombre del contador al que corresponden los datos 
        sDispositivoNOM = PonNombreDeFicheroCorrecto(sDispositivoNOM)

        '-> Carpeta de exportación
        bCarpetaActual = False
        bCarpeta_Modificada = False
        ' bCarpetaActual records that the configured folder is being used and is passed on to
        ' every DataTable2CSV call.
        If sCarpeta = "" Then
            sCarpeta = cAppConfig.RutaCierres
            bCarpetaActual = True        '-> Es la que se ha establecido en la configuración del softare
        End If
        '-> Intentar crear la carpeta indicada. Si no se ha podido crear, crear la estándar, que se entiende que existe siempre, y avisarlo. Si esto también falla, decirlo
        If Not My.Computer.FileSystem.DirectoryExists(sCarpeta) Then
            ' Only a missing folder is created. An existing folder is used as is, and creation
            ' failure falls through to the EXPORT fallback.
            Try
                My.Computer.FileSystem.CreateDirectory(sCarpeta)
            Catch ex As Exception
                Dim sRutaDefecto As String, sMensaje1 As String
                ' The fallback folder sits under the application's startup path, and a warning
                ' naming both paths is shown once one of them is settled.
                sRutaDefecto = Application.StartupPath & "\EXPORT"
                sMensaje1 = String.Format("No se ha podido crear usar la carpeta '{0}' como ruta de exportación. Se utilizará la ruta por defecto '{1}'", sCarpeta, sRutaDefecto)
                '-> Intentar crear la carpeta por defecto
                If Not My.Computer.FileSystem.DirectoryExists(sRutaDefecto) Then
                    Try
                        My.Computer.FileSystem.CreateDirectory(sRutaDefecto)
                        ' sCarpeta is switched only after the fallback folder is created, so the
                        ' path box and the saved configuration never point at a folder that
                        ' failed.
                        sCarpeta = sRutaDefecto
                        '
                        txtGuardarRutaExportacion.Text = sCarpeta
                        cAppConfig.SaveMe()
                        '
                        Beep()
                        XtraMessageBox.Show(sMensaje1, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Catch ex1 As Exception
                        '-> No se ha podido crear la carpeta en la ruta de exportación indicada ni en la carpeta por defecto. Retornar con fallo
                        Beep()
                        XtraMessageBox.Show("No se ha podido crear la carpeta en la ruta de exportación ni en la ruta por defecto. Debe seleccionar otra carpeta para la exportación de ficheros", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Neither folder could be created, so the check below returns empty
                        ' before anything is written.
                        bNoExportar = True
                    End Try
                Else
                    '-> La carpeta de exportación indicada en AppConfig no existe y no se ha podido crear. Como la carpeta EXPORT ya existe, usar la carpeta por defecto
                    sCarpeta = sRutaDefecto
                    '
                    txtGuardarRutaExportacion.Text = sCarpeta
                    cAppConfig.SaveMe()
                    '
                    Beep()
                    XtraMessageBox.Show(sMensaje1, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End Try
        End If
        ' Leaves before any grid data is read, returning empty so the caller can abort.
        If bNoExportar Then Return ""

        bCabeceras = False
        sFicheroSalida = ""
        sCodParticipante = ""

        sRutaSalida = ""
        '
        dtDatos1 = grdCFISC_Cierre.DataSource
        If dtDatos1 IsNot Nothing Then
            If dtDatos1.Rows.Count > 0 Then
                dtDatos2 = grdCFISC_Curvas.DataSource

                '-> Rango de fechas con que se ha cargado los datos
                dFechaInicio = Nothing
                ' The date range spans from the first row's FECHAINICIO to the last row's
                ' FECHAFIN. If either read fails, the date stays Nothing (Date.MinValue), which
                ' would appear as 0001-01-01 in the XML file name.
                Try : dFechaInicio = dtDatos1.Rows(0)("FECHAINICIO") : Catch ex As Exception : End Try
                dFechaFin = Nothing
                Try : dFechaFin = dtDatos1.Rows(dtDatos1.Rows.Count - 1)("FECHAFIN") : Catch ex As Exception : End Try

                '-> Código de participante
                sCodParticipante = "0000"       '-> No hay participante
                ' Short codes are left-padded to four digits: "7" becomes "00007", whose last four
                ' characters give "0007". A code longer than four characters is kept whole. A
                ' failed read keeps "0000".
                Try
                    sCodParticipante = (dtDatos1.Rows(0)("CODPARTICIPANTE")).ToString.Trim
                    If sCodParticipante.Length < 4 Then
                        sCodParticipante = "0000" & sCodParticipante
                        sCodParticipante = sCodParticipante.Substring(sCodParticipante.Length - 4, 4)
                    End If
                Catch ex As Exception
                End Try

                '-> Código CUPS para el nombre del fichero
                sCUPS = dtDatos1.Rows(0)("CUPS").ToString.Trim
                ' A missing CUPS is replaced by "_ID_" plus the device ID, padded with underscores
                ' and cut to exactly 20 characters. For example, ID 42 gives
                ' "_ID_42______________". The name is only used in the XML file names.
                If sCUPS = "" Then
                    sCUPS = "_ID_" & DameIDDispositivo_Y_Conexion().ToString
                    sCUPS = sCUPS & "____________________"
                    sCUPS = sCUPS.Substring(0, 20)
                End If

                '-> Grabar los datos en un fichero suponiendo subtotales por periodo horario
                If bFormatoP1 Then

                    Dim bInviernoVerano_Horario As Boolean

                    Dim sCod_P As String
                    Dim sCod_F As String
                    Dim sCod_U As String
                    Dim sEXT As String

                    ' "H" selects the P1 file prefix and timestamps shifted forward one hour. Any
                    ' other value gives P2 and timestamps shifted back fifteen minutes.
                    bInviernoVerano_Horario = (rgpPeriodoHorario.EditValue = "H")

                    sCod_P = sCodParticipante
                    sCod_F = ""
                    ' Each CSV is named prefix_participant_readingdate_exportdate.1, with both
                    ' dates as yyyyMMdd and the export date taken from the current day.
                    sCod_U = Now.Date.ToString("yyyyMMdd")
                    sEXT = "1"
                    If bInviernoVerano_Horario Then
                        sRutaSalida = sCarpeta & "\P1_{0}_{1}_{2}.{3}"
                    Else
                        sRutaSalida = sCarpeta & "\P2_{0}_{1}_{2}.{3}"
                    End If

                    '-> Datos
                    Dim dtDatos As DataTable

                    Dim dFechaHora_DIURNO As Date
                    Dim dFechaHora As Date

                    dtDatos = Crear_DT_P1()

                    dFechaHora_DIURNO = Nothing
                    dFechaHora = Nothing

                    If dtDatos2 IsNot Nothing Then
                    With dtDatos2.DefaultView
                        ' Sorting newest first makes item 0 the latest reading overall. It also
                        ' makes the loop meet each date's latest reading before that date's
                        ' earlier ones, so dates are processed in descending order.
                        .Sort = "FECHAHORA DESC"
                        If .Count > 0 Then
                            dFechaHora_DIURNO = .Item(0)("FECHAHORA")
                            ' A default (MinValue) latest reading skips the CSV export entirely,
                            ' leaving nothing written.
                            If dFechaHora_DIURNO <> Nothing Then
                                ' Each day's file is dated one hour after that day's latest
                                ' reading, so a last reading stamped 23:00 names the file after
                                ' the following day.
                                sCod_F = dFechaHora_DIURNO.AddHours(1).ToString("yyyyMMdd")
                                sFicheroSalida = String.Format(sRutaSalida, sCod_P, sCod_F, sCod_U, sEXT)
                                ' With bExportandoTodos set, an existing file of the same name is
                                ' left in place for DataTable2CSV to deal with. Otherwise it is
                                ' removed first.
                                If Not bExportandoTodos AndAlso My.Computer.FileSystem.FileExists(sFicheroSalida) Then My.Computer.FileSystem.DeleteFile(sFicheroSalida)
                                For Each rwDV As DataRowView In dtDatos2.DefaultView
                                    dFechaHora = rwDV("FECHAHORA")
                                    ' A change of calendar date ends the current group. Its rows
                                    ' are written and a fresh table and file name are started for
                                    ' the new date, and the current row goes into that new table.
                                    If dFechaHora.Date <> dFechaHora_DIURNO.Date Then
                                        '-> Grabar el fichero del día DIURNO
                                        If dtDatos.Rows.Count > 0 Then
                                            ' Only groups that gathered rows are written. Setting
                                            ' bCabeceras is what later makes the function return
                                            ' the folder.
                                            DataTable2CSV(dtDatos, sFicheroSalida, False, ";", bCarpetaActual)
                                            bCabeceras = True
                                        End If
                                        '-> Limpiar el DataTable de datos
                                        dFechaHora_DIURNO = dFechaHora
                                        dtDatos = Crear_DT_P1()
                                        ' The row that opens a new date group is that date's
                                        ' latest reading in the descending view, so the new file
                                        ' name follows the same one-hour rule as the first file.
                                        sFicheroSalida = String.Format(sRutaSalida, sCod_P, dFechaHora.AddHours(1).ToString("yyyyMMdd"), sCod_U, sEXT)
                                        If Not bExportandoTodos AndAlso My.Computer.FileSystem.FileExists(sFicheroSalida) Then My.Computer.FileSystem.DeleteFile(sFicheroSalida)
                                    End If

                                    '-> Añadir al DataTable un row con los datos
                                    Dim drNew As DataRow
                                    drNew = dtDatos.NewRow

                                    If bInviernoVerano_Horario Then
                                        ' Seconds are forced to 00 in the timestamp. A reading at
                                        ' 13:00 is written as 14:00:00 under "H" and as 12:45:00
                                        ' otherwise. The slashes in the format are the current
                                        ' culture's date separator.
                                        drNew("Fecha_Hora") = CDate(rwDV("FECHAHORA")).AddHours(1).ToString("yyyy/MM/dd HH:mm:00")
                                    Else
                                        drNew("Fecha_Hora") = CDate(rwDV("FECHAHORA")).AddMinutes(-15).ToString("yyyy/MM/dd HH:mm:00")
                                    End If

                                    ' iCod_H is 1 for summer and 0 for winter. However, readings
                                    ' up to hour 2 on the summer-end day are still coded 1, and
                                    ' readings up to hour 2 on the summer-start day are still
                                    ' coded 0.
                                    Dim sPeriodo As String, dFechaHoraActual As Date, dVerano_INICIO As Date, dVerano_FIN As Date
                                    Dim iCod_H As Integer
                                    sPeriodo = "NACIONAL"
                                    dFechaHoraActual = rwDV("FECHAHORA")
                                    dVerano_INICIO = DiaVerano_INICIO(sPeriodo, dFechaHoraActual)
                                    dVerano_FIN = DiaVerano_FIN(sPeriodo, dFechaHoraActual)
                                    iCod_H = 0
                                    If TipoDia_InviernoVerano(sPeriodo, dFechaHoraActual) = "INVIERNO" Then
                                        If dFechaHoraActual.Date = dVerano_FIN And dFechaHoraActual.Hour <= 2 Then
                                            iCod_H = 1
                                        Else
                                            iCod_H = 0
                                        End If
                                    Else
                                        If dFechaHoraActual.Date = dVerano_INICIO And dFechaHoraActual.Hour <= 2 Then
                                            iCod_H = 0
                                        Else
                                            iCod_H = 1
                                        End If
                                    End If

                                    drNew("CUPS") = rwDV("CUPS")

                                    '-> CUPS PARTICULAR TIPO 11
                                    Dim iTM As Integer
                                    iTM = 11
                                    If iCod_H = 0 Then      '-> Si es DIURNO -> TM =10
                                        iTM = 10
                                    End If
                                    drNew("Tipo_Medida") = iTM

                                    ' Invierno_Verano comes from its own lookup, so the
                                    ' changeover-hour adjustment above affects only Tipo_Medida
                                    ' and not this column.
                                    drNew("Invierno_Verano") = TipoDia_InviernoVerano_Integer("NACIONAL", CDate(rwDV("FECHAHORA")))

                                    drNew("Activa_Entrante") = rwDV("ACTIVA_IMP")
                                    ' Each energy value is capped at 9999999999, the largest
                                    ' ten-digit number. A reading of 12345678901 is written as
                                    ' 9999999999.
                                    If drNew("Activa_Entrante") > 9999999999 Then
                                        drNew("Activa_Entrante") = 9999999999
                                    End If
                                    ' Every quality flag is written as 0, and reserves,
                                    ' Metodo_Obtencion and Firmeza are fixed constants rather than
                                    ' values from the readings.
                                    drNew("Activa_Entrante_Calidad") = 0
                                    drNew("Activa_Saliente") = rwDV("ACTIVA_EXP")
                                    If drNew("Activa_Saliente") > 9999999999 Then
                                        drNew("Activa_Saliente") = 9999999999
                                    End If
                                    drNew("Activa_Saliente_Calidad") = 0

                                    drNew("Reactiva_Cuadrante_1") = rwDV("REACTIVA_INDIMP_C1")
                                    If drNew("Reactiva_Cuadrante_1") > 9999999999 Then
                                        drNew("Reactiva_Cuadrante_1") = 9999999999
                                    End If
                                    drNew("Reactiva_Cuadrante_1_Calidad") = 0
                                    drNew("Reactiva_Cuadrante_2") = rwDV("REACTIVA_INDEXP_C2")
                                    If drNew("Reactiva_Cuadrante_2") > 9999999999 Then
                                        drNew("Reactiva_Cuadrante_2") = 9999999999
                                    End If
                                    drNew("Reactiva_Cuadrante_2_Calidad") = 0
                                    drNew("Reactiva_Cuadrante_3") = rwDV("REACTIVA_CAPIMP_C3")
                                    If drNew("Reactiva_Cuadrante_3") > 9999999999 Then
                                        drNew("Reactiva_Cuadrante_3") = 9999999999
                                    End If
                                    drNew("Reactiva_Cuadrante_3_Calidad") = 0
                                    drNew("Reactiva_Cuadrante_4") = rwDV("REACTIVA_CAPEXP_C4")
                                    If drNew("Reactiva_Cuadrante_4") > 9999999999 Then
                                        drNew("Reactiva_Cuadrante_4") = 9999999999
                                    End If
                                    drNew("Reactiva_Cuadrante_4_Calidad") = 0

                                    drNew("Reserva_1") = 0
                                    drNew("Reserva_1_Calidad") = 0
                                    drNew("Reserva_2") = 0
                                    drNew("Reserva_2_Calidad") = 0

                                    drNew("Metodo_Obtencion") = 1
                                    drNew("Firmeza") = 1

                                    ' Rows are added in the descending order of the view, so each
                                    ' CSV lists a day's readings latest first.
                                    dtDatos.Rows.Add(drNew)
                                Next

                                ' Groups are only written when the date changes, so this final
                                ' write is needed for the last (oldest) date. Without it, that
                                ' day's readings would be lost.
                                If dtDatos.Rows.Count > 0 Then
                                    DataTable2CSV(dtDatos, sFicheroSalida, False, ";", bCarpetaActual)
                                    bCabeceras = True
                                End If
                            End If
                        End If
                    End With
                    End If
                Else
                    '-> Grabar los datos en formato XML
                    sRutaSalida = sCarpeta & "\{0}_" & sCUPS & "_" & dFechaInicio.ToString("yyyy-MM-dd") & "_" & dFechaFin.ToString("yyyy-MM-dd") & ".xml"

                    '-> Preparar los ficheros de salida
                    sFicheroSalida = String.Format(sRutaSalida, "Cierres")
                    ' Deleting and recreating the file as empty means the appending StreamWriter
                    ' below starts from a fresh file. UTF8Encoding(False) writes no byte order
                    ' mark.
                    If My.Computer.FileSystem.FileExists(sFicheroSalida) Then My.Computer.FileSystem.DeleteFile(sFicheroSalida)
                    My.Computer.FileSystem.WriteAllText(sFicheroSalida, "", False)

                    '-> Crear el fichero XML de salida
                    sw = New StreamWriter(sFicheroSalida, True, New System.Text.UTF8Encoding(False))
                    sw.WriteLine("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
                    sw.WriteLine(vbTab & "<CIERRES>")
                    ' Each closings row becomes one CIERRE element with one child element per
                    ' column, named after the column. Values are taken with ToString, so dates and
                    ' decimals follow the current culture.
                    For Each rw As DataRow In dtDatos1.Rows
                        sw.WriteLine(vbTab & vbTab & "<CIERRE>")
                        For Each dc As DataColumn In dtDatos1.Columns
                            Dim bGrabarEste As Boolean
                            bGrabarEste = True
                            ' These two columns are left out of the closings XML. Every other
                            ' column of the closings table is written.
                            If dc.ColumnName = "INICIOFACTURACION" Or dc.ColumnName = "CODPARTICIPANTE" Then bGrabarEste = False
                            If bGrabarEste Then
                                sw.Write(vbTab & vbTab & vbTab & "<" & dc.ColumnName & ">")
                                ' SecurityElement.Escape replaces <, >, &, quotes and apostrophes
                                ' with XML entities, so values cannot break the element structure.
                                sw.Write(System.Security.SecurityElement.Escape(rw(dc.ColumnName).ToString()))
                                sw.WriteLine("</" & dc.ColumnName & ">")
                            End If
                        Next
                        sw.WriteLine(vbTab & vbTab & "</CIERRE>")
                    Next
                    sw.WriteLine(vbTab & "</CIERRES>")
                    sw.Flush()
                    sw.Close()

                    bCabeceras = True
                    ' The curves file is written only when its check box is ticked and the curves
                    ' grid has rows. Unlike the closings file, every column is written.
                    If chkXML_ExportarCurvas.Checked Then
                        If dtDatos2 IsNot Nothing Then
                            If dtDatos2.Rows.Count > 0 Then
                                sFicheroSalida = String.Format(sRutaSalida, "Curvas")
                                If My.Computer.FileSystem.FileExists(sFicheroSalida) Then My.Computer.FileSystem.DeleteFile(sFicheroSalida)
                                My.Computer.FileSystem.WriteAllText(sFicheroSalida, "", False)

                                '-> Crear el fichero XML de salida
                                sw = New StreamWriter(sFicheroSalida, True, New System.Text.UTF8Encoding(False))
                                sw.WriteLine("<?xml version=""1.0"" encoding=""UTF-8"" ?>")
                                sw.WriteLine(vbTab & "<CURVAS>")
                                For Each rw As DataRow In dtDatos2.Rows
                                    sw.WriteLine(vbTab & vbTab & "<CURVA>")
                                    For Each dc As DataColumn In dtDatos2.Columns
                                        sw.Write(vbTab & vbTab & vbTab & "<" & dc.ColumnName & ">")
                                        sw.Write(System.Security.SecurityElement.Escape(rw(dc.ColumnName).ToString()))
                                        sw.WriteLine("</" & dc.ColumnName & ">")
                                    Next
                                    sw.WriteLine(vbTab & vbTab & "</CURVA>")
                                Next
                                sw.WriteLine(vbTab & "</CURVAS>")
                                sw.Flush()
                                sw.Close()

                                bCabeceras = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Any exception from Dispose is swallowed, including the case where dtDatos1 is Nothing.
        Try
            dtDatos1.Dispose()
        Catch ex As Exception

        End Try
        If bCabeceras Then
            ' The returned folder may be the fallback EXPORT folder rather than the one requested,
            ' so callers learn where the files actually went.
            ExportarDatosFiscales_España = sCarpeta.ToString.Trim
        Else
            '-> No se ha exportado ningún dato: no devolver nada
        End If
    End Function

    ''' <summary>
    ''' The P1/P2 table is created anew for each date group. Column order here sets the CSV column
    ''' order. CUPS, Tipo_Medida and Fecha_Hora are strings, the energy columns are Int64, and all
    ''' the other columns are Int32.
    ''' </summary>
    Private Function Crear_DT_P1() As DataTable
        ' The same table name "P1" is used whether the rows are written in P1 or P2 format.
        Dim dt As New DataTable("P1")
        Dim dc As DataColumn
        '
        dc = New DataColumn("CUPS", GetType(System.String))
        dt.Columns.Add(dc)
        ' Tipo_Medida holds a string even though the export assigns it the integers 10 or 11,
        ' which are converted on assignment.
        dc = New DataColumn("Tipo_Medida", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("Fecha_Hora", GetType(System.String))
        dt.Columns.Add(dc)
        dc = New DataColumn("Invierno_Verano", GetType(System.Int32))
        dt.Columns.Add(dc)
        '
        dc = New DataColumn("Activa_Entrante", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Activa_Entrante_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Activa_Saliente", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Activa_Saliente_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        '
        dc = New DataColumn("Reactiva_Cuadrante_1", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_1_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_2", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_2_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_3", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_3_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_4", GetType(System.Int64))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reactiva_Cuadrante_4_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        '
        dc = New DataColumn("Reserva_1", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reserva_1_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reserva_2", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Reserva_2_Calidad", GetType(System.Int32))
        dt.Columns.Add(dc)
        '
        dc = New DataColumn("Metodo_Obtencion", GetType(System.Int32))
        dt.Columns.Add(dc)
        dc = New DataColumn("Firmeza", GetType(System.Int32))
        dt.Columns.Add(dc)
        '
        Return dt
    End Function

#End Region

End Class
