' Loads one day of quarter-hour data into the form's chart and keeps it in step with the date
' editor. A date change (editor buttons, a one-shot timer, or typing) runs CargarDia, which resets
' the chart, builds the day's model table, draws the level bands on the Y axis and scales that
' axis. It then queries the day's readings, refreshes the measurement series and restores series
' visibility from the checkboxes. The helpers share class-level state: dtModeloDia, dtQH, dKW,
' cColores and the chart series "Real", "Exceso", "Modelo" and "BordeModelo". They must run in the
' order CargarDia uses, because each one reads what the one before it filled.
Imports System.Runtime.InteropServices
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.Utils.Drawing

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList

Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Empties the titles and axis strips and removes the Y-axis constant lines. It also clears the
    ''' points of all four named series.
    ''' </summary>
    Private Sub VaciarDatos()
        VaciarTitulos()

        Dim dg As DevExpress.XtraCharts.XYDiagram
        dg = CType(ChartControl.Diagram, XYDiagram)
        dg.AxisY.Strips.Clear()
        dg.AxisX.Strips.Clear()
        dg.AxisY.ConstantLines.Clear()

        ChartControl.Series("Real").Points.Clear()
        ChartControl.Series("Exceso").Points.Clear()

        ChartControl.Series("Modelo").Points.Clear()
        ChartControl.Series("BordeModelo").Points.Clear()
    End Sub
    Private Sub VaciarTitulos()
        ' Title 0 keeps its format text from TXT_QH_Linea1, filled with two empty strings. Titles
        ' 1 and 2 are blanked.
        ChartControl.Titles(0).Text = String.Format(TXT_QH_Linea1, Space(0), Space(0))
        ChartControl.Titles(1).Text = ""
        ChartControl.Titles(2).Text = ""
    End Sub

    Private Sub dteFecha_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dteFecha.ButtonClick
        ' Up/Plus moves one day back and Down/Minus one day forward. Each change raises
        ' EditValueChanged, which reloads the chart.
        Select Case e.Button.Kind
            Case ButtonPredefines.Up, ButtonPredefines.Plus
                dteFecha.DateTime = dteFecha.DateTime.AddDays(-1)

            Case ButtonPredefines.Down, ButtonPredefines.Minus
                dteFecha.DateTime = dteFecha.DateTime.AddDays(1)
        End Select
    End Sub
    Private Sub tmr1Segundo_Tick(sender As Object, e As System.EventArgs) Handles tmr1Segundo.Tick
        ' Runs once: it disables itself and then sets today's date, which triggers a load through
        ' EditValueChanged.
        tmr1Segundo.Enabled = False
        dteFecha.DateTime = Date.Today
    End Sub
    Private Sub dteFecha_EditValueChanged(sender As Object, e As EventArgs) Handles dteFecha.EditValueChanged
        Dim dFecha As DateTime

        dFecha = dteFecha.DateTime
        ' When bPRIMER_CAMBIO_DIA is True, this change is skipped. The flag is then cleared, so
        ' only the first change after it is set is ignored.
        If bPRIMER_CAMBIO_DIA = False Then
            CargarDia(dFecha)
        End If
        bPRIMER_CAMBIO_DIA = False
    End Sub

    ''' <summary>
    ''' Reloads the whole chart for one day. It is split into separate Try blocks so that a failure
    ''' in one stage is logged and the later stages still run. The cursor and the date editor are
    ''' always restored at the end.
    ''' </summary>
    Private Sub CargarDia(ByVal dDia As DateTime)
        Dim bMaximoCambiado As Boolean
        Dim dPotenciaContratada_EnFranjas As Double
        bMaximoCambiado = False

        dPotenciaContratada_EnFranjas = 0

        ' Without a connection it returns before any UI state changes, so the cursor and the
        ' editor stay untouched.
        If fMainForm.EXISTE_CONEXION = False Then
            Return
        End If

        Try
            bActualizandoGraficoQH = True
            ' When the timer is already running, Stop then Start restarts its interval from now.
            If tmrRepedirQH.Enabled = False Then
                tmrRepedirQH.Enabled = True
            Else
                tmrRepedirQH.Stop()
                tmrRepedirQH.Start()
            End If


            Me.Cursor = Cursors.WaitCursor
            dteFecha.Enabled = False
            ' Drops the time part, so every later step starts the day at midnight.
            dDia = New Date(dDia.Year, dDia.Month, dDia.Day)

            VaciarTitulos()

            ChartControl.Series("Modelo").Visible = False
            ChartControl.Series("Real").Visible = False
            ChartControl.Series("Exceso").Visible = False

            ' Paired with EndInit in the Finally of the second block, so the chart leaves init
            ' mode even if loading fails.
            ChartControl.BeginInit()
            ChartControl.Series("Real").Points.Clear()
            ChartControl.Series("Exceso").Points.Clear()

            SERIES_DT_SeriesA0()
        Catch ex As Exception
            Dim sError = "ERROR 1:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace

            LOG_DEBUG_ERROR(sError)
        End Try

        Try

            ' A fresh, empty table is needed here: CargarDia_EstableceModelo adds 96 rows and
            ' relies on row index equalling the quarter-hour index.
            dtModeloDia = CargarDia_CreaModeloDia()

            ' Fills dtModeloDia, dKW and cColores and may raise dPotenciaContratada_EnFranjas
            ' (ByRef). CargarDia_EstableceMaximo later reads the KWNivel values written here.
            CargarDia_EstableceModelo(dDia, dPotenciaContratada_EnFranjas)
            CargarDia_EstableceModeloYFranjas(dDia, dPotenciaContratada_EnFranjas)

            Dim dFechaHasta As DateTime
            dTotEnergy = 0
            dTotCost = 0

            ' The same start and end date, so the query covers just this day.
            dFechaHasta = dDia

            dtQH = GET_RES_QH_BYIDGROUP(IDAgrupacion, dDia, dFechaHasta)


            If IsNothing(dtQH) = False Then
                If dtQH.Rows.Count > 0 Then
                    Try
                        ' If Compute throws (for example when no value can be summed), the total
                        ' stays at 0.
                        dTotEnergy = dtQH.Compute("SUM(ENERGIA)", "")
                    Catch ex As Exception

                    End Try
                    Try
                        dTotCost = dtQH.Compute("SUM(COSTE)", "")
                    Catch ex As Exception

                    End Try

                End If


                ' The power value is passed ByVal, so any change made inside does not come back.
                ' Only bMaximoCambiado is returned and then forwarded to CargarDia_ObtenerQH.
                CargarDia_EstableceMaximo(dPotenciaContratada_EnFranjas, bMaximoCambiado)

                ' bCargarQH is False only while CargarDia_ObtenerQH runs.
                bCargarQH = False
                CargarDia_ObtenerQH(IDAgrupacion, dDia, bMaximoCambiado)
                bCargarQH = True
            End If

            RecolocaSelectorHoras()

            Dim IDMedidor As Integer
            IDMedidor = 0

            ' IDMedidor stays 0 unless the lookup holds a numeric value.
            If IsNothing(lueRelacionarCon.EditValue) = False Then
                If IsNumeric(lueRelacionarCon.EditValue) Then
                    IDMedidor = lueRelacionarCon.EditValue
                End If
            End If

            SERIES_DR_ObtenerMedidas(IDMedidor)
            SERIES_DR_RellenaSeries(dtDR_Medidas, IDMedidor)

            ' Cleared before CargaGastosModelo. It is cleared again below, so the flag also ends
            ' False when this block throws.
            bActualizandoGraficoQH = False

            CargaGastosModelo()


        Catch ex As Exception
            Dim sError = "ERROR 2:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace

            LOG_DEBUG_ERROR(sError)
        Finally
            ChartControl.EndInit()
        End Try
        bActualizandoGraficoQH = False

        Application.DoEvents()

        Try
            Application.DoEvents()

            ' The three series were hidden during the load; their visibility now follows the
            ' checkboxes again.
            ChartControl.Series("Modelo").Visible = chkModelo.Checked
            ChartControl.Series("Real").Visible = chkConsumo.Checked
            ChartControl.Series("Exceso").Visible = chkConsumo.Checked

            Application.DoEvents()

        Catch ex As Exception
            Dim sError = "ERROR 3:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace

            LOG_DEBUG_ERROR(sError)
        End Try

        Try
            ' A day has 96 quarter-hours, numbered 0 to 95. A narrower range on the selector
            ' redraws the selection strip; the full range leads to FormRedimensionado instead.
            If rtcHoras.Value.Minimum > 0 Or rtcHoras.Value.Maximum < 95 Then
                PintaStripSeleccion()
            Else
                FormRedimensionado()
            End If
        Catch ex As Exception
            Dim sError = "ERROR 4:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace

            LOG_DEBUG_ERROR(sError)
        End Try

        dteFecha.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the empty schema for the day model: one row per quarter-hour with time, level id,
    ''' name, kW and a six-digit hex color. It reuses the class-level dc field for each column.
    ''' </summary>
    Private Function CargarDia_CreaModeloDia() As DataTable
        Dim dt As DataTable

        dt = New DataTable

        dc = New DataColumn
        dc.ColumnName = "NumeroQH"
        dc.DataType = GetType(Integer)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)


        dc = New DataColumn
        dc.ColumnName = "FechaHora"
        dc.DataType = GetType(DateTime)
        dc.DefaultValue = New Date(2000, 1, 1)
        dt.Columns.Add(dc)


        dc = New DataColumn
        dc.ColumnName = "IDNivel"
        dc.DataType = GetType(Integer)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.ColumnName = "NombreNivel"
        dc.DataType = GetType(String)
        dc.DefaultValue = ""
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.ColumnName = "KWNivel"
        dc.DataType = GetType(Double)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)


        dc = New DataColumn
        dc.ColumnName = "Color"
        dc.DataType = GetType(String)
        dc.DefaultValue = "000000"
        dt.Columns.Add(dc)

        Return dt
    End Function
    ''' <summary>
    ''' Builds an empty table with a text type, a kWh consumption, a euro consumption and a GND
    ''' value, all defaulting to "" or 0.
    ''' </summary>
    Private Function CargarDia_CreaGND() As DataTable
        Dim dt As DataTable

        dt = New DataTable

        dc = New DataColumn
        dc.ColumnName = "dcTipo"
        dc.DataType = GetType(String)
        dc.DefaultValue = ""
        dt.Columns.Add(dc)


        dc = New DataColumn
        dc.ColumnName = "dcConsumoKWH"
        dc.DataType = GetType(Double)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.ColumnName = "dcConsumoEuros"
        dc.DataType = GetType(Double)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)

        dc = New DataColumn
        dc.ColumnName = "dcGND"
        dc.DataType = GetType(Double)
        dc.DefaultValue = 0
        dt.Columns.Add(dc)

        Return dt
    End Function
    ''' <summary>
    ''' Sets the Y-axis maximum to 110% of the larger of two values: the day's highest Energia
    ''' reading and the highest model KWNivel. Both the axis and dMaximo_Grafico are changed only
    ''' when a group is selected and that value is above 0. bMaximoCambiado becomes True only in
    ''' that case.
    ''' </summary>
    Private Sub CargarDia_EstableceMaximo(ByVal dPotenciaContratada_EnFranjas As Double, ByRef bMaximoCambiado As Boolean)
        Dim dMaximoQH As Double
        Dim drQH As DataRow
        Dim drX As DataRow
        Dim dMaximoModelo As Double
        Dim dX As Double
        Dim dg As XYDiagram

        If IsNothing(dtQH) = False Then
            If _IDAgrupacion > 0 Then
                dMaximoQH = 0
                For Each drQH In dtQH.Rows
                    dX = drQH("Energia")
                    If dX > dMaximoQH Then
                        dMaximoQH = dX
                    End If
                Next

                ' The incoming value is replaced here, so only the readings and the model decide
                ' the maximum.
                dPotenciaContratada_EnFranjas = dMaximoQH

                dMaximoModelo = 0
                For Each drX In dtModeloDia.Rows
                    dX = drX("KWNivel")
                    If dX > dMaximoModelo Then
                        dMaximoModelo = dX
                    End If
                Next
                If dMaximoModelo > dPotenciaContratada_EnFranjas Then
                    dPotenciaContratada_EnFranjas = dMaximoModelo
                End If

                ' Example: a highest reading of 80 and a model peak of 100 set the axis maximum to
                ' 110. If both are 0, the axis is left as it was.
                If dPotenciaContratada_EnFranjas > 0 Then
                    dg = CType(ChartControl.Diagram, XYDiagram)
                    If IsNothing(dg) = False Then
                        dMaximo_Grafico = dPotenciaContratada_EnFranjas * 1.1
                        dg.AxisY.Range.MaxValue = dMaximo_Grafico
                        bMaximoCambiado = True

                    End If

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the Y-axis strips from _Franjas, one colored band per level. dDia and
    ''' dPotenciaContratada_EnFranjas are not read.
    ''' </summary>
    Private Sub CargarDia_EstableceModeloYFranjas(ByVal dDia As DateTime, ByVal dPotenciaContratada_EnFranjas As Double)
        Dim dHastaAnterior As Double
        Dim dg As XYDiagram
        Dim dtFranjas As DataTable
        Dim drsFranjas() As DataRow

        Dim dDesde As Double, dHasta As Double
        Dim drFranja As DataRow
        Dim sColor As String, sDescripcion As String
        Dim sHasta, sDesde As String
        Dim cColor1 As Color, cColor2 As Color, cColor3 As Color
        Dim stpStrip As Strip
        Dim rfogOptions As RectangleGradientFillOptions
        Dim rfsStyle As RectangleFillStyle
        Dim ii As Integer
        If _IDAgrupacion > 0 Then
            dg = CType(ChartControl.Diagram, XYDiagram)
            dtFranjas = _Franjas

            dg.AxisY.Strips.Clear()
            dg.AxisY.ConstantLines.Clear()

            dHastaAnterior = 0
            If IsNothing(dtFranjas) = False Then
                ' Starts as an empty array, so a table with no rows adds no strips.
                ReDim drsFranjas(-1)
                If dtFranjas.Rows.Count > 0 Then
                    ' Sorting by Nivel_Hasta makes the bands touch without gaps: each band runs
                    ' from the previous level's Nivel_Hasta (0 for the first) to its own. Example:
                    ' levels 50 and 100 give bands 0–50 and 50–100.
                    drsFranjas = dtFranjas.Select("", "Nivel_Hasta")
                End If

                ii = 0
                For Each drFranja In drsFranjas
                    dHasta = 0
                    dDesde = 0

                    ' These defaults are kept whenever a column is missing or cannot be converted.
                    sColor = "E0E0E0"
                    sDescripcion = "..."

                    Try
                        dDesde = dHastaAnterior
                    Catch ex As Exception

                    End Try

                    Try
                        dHasta = drFranja.Item("Nivel_Hasta")
                    Catch ex As Exception

                    End Try

                    Try
                        sColor = drFranja.Item("Color")
                    Catch ex As Exception

                    End Try

                    Try
                        sDescripcion = drFranja.Item("Descripcion")
                    Catch ex As Exception

                    End Try
                    ' Limits are formatted with three decimals and passed through N2USA before
                    ' being set as serialized axis values.
                    sDesde = N2USA(dDesde.ToString("0.000"))
                    sHasta = N2USA(dHasta.ToString("0.000"))

                    cColor1 = HexStrToColor(sColor)
                    cColor2 = AclaraColor(cColor1, 40)
                    cColor3 = AclaraColor(cColor1, 70)

                    ' The pane background becomes Silver on each pass, so it changes only when at
                    ' least one band exists.
                    cColor1 = Color.Silver

                    dg.DefaultPane.BackColor = cColor1

                    rfogOptions = New RectangleGradientFillOptions()

                    stpStrip = New Strip()
                    stpStrip.BeginInit()
                    stpStrip.MinLimit.AxisValueSerializable = sDesde
                    stpStrip.MaxLimit.AxisValueSerializable = sHasta
                    stpStrip.ShowInLegend = False
                    stpStrip.Name = ii.ToString

                    stpStrip.Color = cColor2
                    rfogOptions.GradientMode = RectangleGradientMode.BottomToTop
                    rfogOptions.Color2 = cColor3


                    rfsStyle = stpStrip.FillStyle
                    rfsStyle.FillMode = FillMode.Solid
                    rfsStyle.Options = rfogOptions

                    ' Bands follow the chkNiveles checkbox from the moment they are created.
                    stpStrip.Visible = chkNiveles.Checked

                    dg.AxisY.Strips.Add(stpStrip)

                    ii = ii + 1
                    dHastaAnterior = dHasta
                Next

            End If
        End If

    End Sub
    ''' <summary>
    ''' Gets the day's levels from COMM_GET_ObtenerFranjas. The first row sets a default level for
    ''' all 96 quarter-hours; every row then overwrites its own time span in dtModeloDia, dKW and
    ''' cColores. The result is plotted in the "Modelo" series. If no rows come back, the series
    ''' stays empty and nothing is written to the table or the arrays.
    ''' </summary>
    Private Sub CargarDia_EstableceModelo(ByVal dDia As DateTime, ByRef dPotenciaContratada_EnFranjas As Double)
        Dim dg As XYDiagram
        Dim ii As Integer
        Dim sCOLOR As String
        Dim iID_NIVEL As Integer, dKW_NIVEL As Double
        Dim sDESCRIPCION As String
        Dim cMaximoColor As System.Drawing.Color
        Dim dKW_MAXIMO As Double
        Dim bModeloBien As Boolean
        If _IDAgrupacion > 0 Then
            dg = CType(ChartControl.Diagram, XYDiagram)

            dKW_NIVEL = 0
            bModeloBien = False
            ' Runs one pass only; Exit For ends it early once rows are found.
            For ii = 1 To 1
                dtModelo = COMM_GET_ObtenerFranjas(_IDAgrupacion, _
                                               PROP_IDComunicacion, _
                                               _Franjas, dDia, _
                                               dKW_NIVEL)

                If IsNothing(dtModelo) = False Then
                    If dtModelo.Rows.Count > 0 Then
                        Exit For
                    End If
                End If

            Next
            If IsNothing(dtModelo) = False Then
                If dtModelo.Rows.Count > 0 Then
                    bModeloBien = True
                End If
            End If

            ' Raises the caller's value through ByRef when the level returned by the call is
            ' higher.
            If dKW_NIVEL > dPotenciaContratada_EnFranjas Then
                dPotenciaContratada_EnFranjas = dKW_NIVEL
            End If
            ChartControl.Series("Modelo").Points.Clear()
            ChartControl.Series("BordeModelo").Points.Clear()

            If IsNothing(dtModelo) = False Then
                If dtModelo.Rows.Count > 0 Then
                    Dim drModelo As DataRow

                    drModelo = dtModelo.Rows(0)
                    Try
                        dKW_NIVEL = drModelo("Nivel_Hasta")
                    Catch ex As Exception
                        dKW_NIVEL = 0
                        DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "1", ex.Message)
                    End Try

                    Try
                        sCOLOR = drModelo("Color")
                        ' Pads with zeros and keeps the last six characters. Example: "FF00"
                        ' becomes "00FF00" and "AABBCCDD" becomes "BBCCDD". Any text that is not
                        ' hex falls back to "000000".
                        sCOLOR = "000000" & sCOLOR
                        sCOLOR = sCOLOR.Substring(sCOLOR.Length - 6)
                        If IsNumeric("&h" & sCOLOR) = False Then
                            sCOLOR = "000000"
                        End If
                    Catch ex As Exception
                        sCOLOR = "000000"
                        DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "2", ex.Message)
                    End Try

                    Try
                        iID_NIVEL = drModelo("IDNivel")
                    Catch ex As Exception
                        iID_NIVEL = 0
                        DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "3", ex.Message)
                    End Try

                    Try
                        sDESCRIPCION = drModelo("Descripcion")
                    Catch ex As Exception
                        sDESCRIPCION = ""
                        DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "4", ex.Message)
                    End Try

                    drModelo = Nothing

                    dKW_MAXIMO = 0
                    Dim cBACK As Color
                    Dim dr As DataRow
                    Dim iAux As Integer
                    Dim dHORA_DESDE As DateTime, dHORA_HASTA As DateTime
                    Dim iHORA_DESDE As Integer, iHORA_HASTA As Integer
                    Dim y As Integer
                    Dim dKW_QH As Double

                    cBACK = dg.DefaultPane.BackColor

                    ' The first row's level and color are the baseline for every quarter-hour that
                    ' no row covers.
                    dKW_MAXIMO = dKW_NIVEL
                    cMaximoColor = System.Drawing.ColorTranslator.FromHtml("#" & sCOLOR)
                    ' Adds row y at midnight plus y×15 minutes, so row index and quarter-hour
                    ' index match for the overrides below. dKW and cColores must hold at least 96
                    ' entries.
                    For y = 0 To 95
                        dr = dtModeloDia.NewRow
                        dr("FechaHora") = dDia.AddMinutes(y * 15)
                        dr("IDNivel") = iID_NIVEL
                        dr("NombreNivel") = sDESCRIPCION
                        dr("KWNivel") = dKW_NIVEL
                        dr("Color") = sCOLOR
                        dtModeloDia.Rows.Add(dr)

                        dKW(y) = dKW_MAXIMO
                        cColores(y) = cMaximoColor
                    Next

                    ' In these rows the color is not checked for hex. If it cannot be read, the
                    ' quarter-hours use the pane background color, and a Nivel_Hasta that cannot
                    ' be read gives 0 kW.
                    For Each dr In dtModelo.Rows
                        dKW_QH = 0
                        cBACK = dg.DefaultPane.BackColor
                        Try
                            dKW_QH = dr.Item("Nivel_Hasta")
                        Catch ex As Exception
                            DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "3", ex.Message)
                        End Try

                        Try
                            sCOLOR = dr.Item("Color")
                            sCOLOR = "000000" & sCOLOR
                            sCOLOR = sCOLOR.Substring(sCOLOR.Length - 6)
                            cBACK = System.Drawing.ColorTranslator.FromHtml("#" & sCOLOR)
                        Catch ex As Exception
                            DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "4", ex.Message)
                        End Try

                        ' QH_Desde_Hora results are used directly as row and array indices, so
                        ' they must fall within 0 to 95.
                        dHORA_DESDE = dr.Item("Hora_Desde")
                        dHORA_HASTA = dr.Item("Hora_Hasta")

                        iHORA_DESDE = QH_Desde_Hora(dHORA_DESDE)
                        iHORA_HASTA = QH_Desde_Hora(dHORA_HASTA)

                        ' An upper end of 0 (midnight) means the end of the day, so a row with
                        ' both ends at 0 covers the whole day. Both ends are inclusive, and on
                        ' overlap a later row overwrites an earlier one.
                        If iHORA_HASTA = 0 Then
                            iHORA_HASTA = 95
                        End If

                        ' Swaps reversed ends, so a span given end-first still covers the same
                        ' quarter-hours.
                        If iHORA_DESDE > iHORA_HASTA Then
                            iAux = iHORA_DESDE
                            iHORA_DESDE = iHORA_HASTA
                            iHORA_HASTA = iAux
                        End If

                        Dim iQH As Integer

                        For iQH = iHORA_DESDE To iHORA_HASTA
                            With dtModeloDia.Rows(iQH)
                                .Item("IDNivel") = dr.Item("IDNivel")
                                .Item("NombreNivel") = dr.Item("Descripcion")
                                .Item("KWNivel") = dKW_QH
                                ' Stores the color without its alpha byte. Example: an ARGB text
                                ' of "FF00FF00" is stored as "00FF00".
                                .Item("Color") = cBACK.ToArgb().ToString("X8").Substring(2)
                            End With
                            dKW(iQH) = dKW_QH
                            cColores(iQH) = cBACK
                        Next
                    Next

                    Dim dTIEMPO As DateTime, dInicio As DateTime
                    Dim sr As SeriesPoint

                    dInicio = dDia.Date
                    Dim dVALOR As Double

                    ' Plots 96 points at 15-minute steps from midnight, one per quarter-hour level
                    ' in dKW.
                    For ii = 0 To 95
                        dVALOR = dKW(ii)
                        dTIEMPO = dInicio.AddMinutes(ii * 15)
                        ' Each point carries two values: 0 and the level in kW.
                        sr = New SeriesPoint(dTIEMPO, New Object() {0, dVALOR})

                        Try
                            ChartControl.Series("Modelo").Points.AddRange(New SeriesPoint() {sr})
                        Catch ex As Exception
                            DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", "MODELO", "5", ex.Message)
                        End Try

                    Next
                End If
            End If

        End If



    End Sub
End Class
