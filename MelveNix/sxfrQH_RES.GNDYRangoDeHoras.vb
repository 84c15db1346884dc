' Shows one day of quarter-hour energy readings on a chart and summarises whatever hour range the
' user picks on a range slider. A timer polls for quarter hours newer than the last plotted point,
' adds them to dtQH and reloads the chart. The check boxes, the slider and the two HH:mm text
' boxes all lead to SeriesVisibles or CargaGND, which filter dtQH to the chosen range and rewrite
' the chart titles and the GND grid. A one-shot resize timer keeps the slider lined up with the
' chart's plot area, whose bounds are read by reflection.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors

Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Comprobar QH pendientes"

    Private Sub tmrRepedirQH_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRepedirQH.Tick

        ' The timer is off while it works so a slow query cannot overlap the next tick; every
        ' exception is caught, so it is always switched back on at the end.
        tmrRepedirQH.Enabled = False
        Try
            ' Polls for today's day, and also for yesterday's during the first 15 minutes after
            ' midnight, so the quarter hour ending at midnight can still arrive.
            If (Me.dteFecha.DateTime.Date = Date.Today) Or _
                (Me.dteFecha.DateTime.Date = Date.Today.AddDays(-1) And Now.Hour = 0 And Now.Minute < 15) Then
                '--------------------------------------------------
                'Mirar ultimo QH cargado y pedir los QH a partir de el.
                '--------------------------------------------------
                Dim sReal As DevExpress.XtraCharts.Series = Nothing
                Try
                    ' A missing "Real" series is only logged; sReal stays Nothing and the tick
                    ' does nothing.
                    sReal = Me.ChartControl.Series("Real")
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_RES", "tmrRepedirQH_Tick", "sReal = ChartControl.Series...", , ex.Message)
                End Try

                If Not (sReal Is Nothing) Then
                    Dim dDesde As Date
                    ' With no points yet, the request starts at the picked date's DateTime;
                    ' otherwise it starts one quarter hour after the last point, e.g. a last point
                    ' at 10:30 asks from 10:45.
                    If sReal.Points.Count = 0 Then
                        dDesde = Me.dteFecha.DateTime
                    Else
                        Dim iUltimoPunto As Integer = sReal.Points.Count - 1
                        Dim pUltimoPunto As DevExpress.XtraCharts.SeriesPoint = sReal.Points.Item(iUltimoPunto)
                        dDesde = pUltimoPunto.DateTimeArgument.AddMinutes(15)
                    End If

                    ' After a 23:45 point dDesde moves to the next midnight, so its date differs
                    ' and a finished day is not requested again.
                    If dDesde.Date = Me.dteFecha.DateTime.Date Then
                        ' BeginInit/EndInit batch the chart changes, and the Finally makes sure
                        ' EndInit runs even when the request throws.
                        Me.ChartControl.BeginInit()
                        Try
                            PedirQHDesde(dDesde)
                        Finally
                            Me.ChartControl.EndInit()
                        End Try
                    End If
                End If
            End If

        Catch ex As Exception
            DBG_Excepcion(True, "sxfrQH_RES", "tmrRepedirQH_Tick", , , ex.Message)
        End Try
        tmrRepedirQH.Enabled = True

    End Sub

    ''' <summary>
    ''' Loads quarter hours from dDesde up to the next midnight, appends them to dtQH and, if any
    ''' were added, redraws the day from that table.
    ''' </summary>
    Private Sub PedirQHDesde(ByVal dDesde As Date)

        Dim d As Date
        Dim dHasta As Date

        ' dHasta is the midnight that ends dDesde's day, so the window never reaches into the
        ' following day.
        d = New Date(dDesde.Year, dDesde.Month, dDesde.Day)
        dHasta = d.AddDays(1) '1 día

        ' The running totals are cleared before the reload, which recomputes them.
        Me.dTotEnergy = 0
        Me.dTotCost = 0

        Dim dtQH_Nuevos As DataTable = GET_RES_QH_BYIDGROUP(Me.IDAgrupacion, dDesde, dHasta)

        If dtQH_Nuevos.Rows.Count > 0 Then
            Dim dRow As DataRow
            Dim dFechaHora As Date
            Dim bDatosAgregados As Boolean = False

            ' Rows are copied column by column by name, so dtQH must hold every column the query
            ' returns; rows outside [dDesde, dHasta) are skipped.
            For Each dRow In dtQH_Nuevos.Rows
                Try
                    ' If the cast fails, dFechaHora keeps the value from the previous row.
                    dFechaHora = CType(dRow.Item("FechaHora"), Date)
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_RES", "PedirQHDesde", , , ex.Message)
                End Try
                If (dFechaHora >= dDesde) And (dFechaHora < dHasta) Then

                    Dim drNew As DataRow
                    drNew = Me.dtQH.NewRow
                    Dim dc As DataColumn
                    For Each dc In dtQH_Nuevos.Columns
                        drNew.Item(dc.ColumnName) = dRow.Item(dc.ColumnName)
                    Next
                    dtQH.Rows.Add(drNew)
                    bDatosAgregados = True
                End If
            Next
            ' The chart is rebuilt only when at least one row was added; otherwise the existing
            ' points stay untouched.
            If bDatosAgregados Then
                Me.ChartControl.Series("Real").Points.Clear()
                Me.ChartControl.Series("Exceso").Points.Clear()
                ' The poll timer is held off during the reload and turned back on even if the
                ' reload fails.
                Me.tmrRepedirQH.Enabled = False
                Try
                    'Recargar grafico
                    CargarDia_ObtenerQH(Me.IDAgrupacion, dDesde.Date, False)

                    'para que no dispare el cambio de serie
                    Me.ChartControl.Series("Modelo").Visible = CBool(Me.chkModelo.EditValue)
                    Me.ChartControl.Series("Real").Visible = CBool(Me.chkConsumo.EditValue)
                    Me.ChartControl.Series("Exceso").Visible = Me.ChartControl.Series("Real").Visible

                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_RES", "PedirQHDesde", "Recargando", , ex.Message)
                End Try
                Me.tmrRepedirQH.Enabled = True
            End If

        End If


    End Sub

#End Region

#Region "Evento Activated del formulario"

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

#End Region

#Region "Cargar y mostrar chart/grid"

    ''' <summary>
    ''' Each check box handler calls SeriesVisibles(True), so series visibility, level strips and
    ''' titles are recomputed together.
    ''' </summary>
    Private Sub chkModelo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModelo.CheckedChanged

        SeriesVisibles(True)

    End Sub

    Private Sub chkMaximos_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        SeriesVisibles(True)
    End Sub

    Private Sub chkConsumo_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConsumo.CheckedChanged

        SeriesVisibles(True)

    End Sub

    ''' <summary>
    ''' Applies the check boxes to the series and strips when the flag is set, then either
    ''' recomputes the range summary or writes zero totals, and finally sets the fourth title.
    ''' </summary>
    Private Sub SeriesVisibles(ByVal bHacerSeriesVisibles As Boolean)

        '---------------------------------------------
        Dim n As Integer
        ' Exceso follows the consumption box here, but the next test also hides it whenever the
        ' model is off, so it shows only when both boxes are checked.
        If bHacerSeriesVisibles Then
            Me.ChartControl.Series("Modelo").Visible = Me.chkModelo.Checked
            Me.ChartControl.Series("Real").Visible = Me.chkConsumo.Checked
            Me.ChartControl.Series("Exceso").Visible = Me.chkConsumo.Checked

            If Me.chkModelo.Checked = False Then
                'en caso de DESACTIVAR modelo... nos cargamos también el exceso
                Me.ChartControl.Series("Exceso").Visible = False
            End If
            '---------------------------------------------
            'Bandas con distintos niveles ...
            '---------------------------------------------
            Dim diagram As DevExpress.XtraCharts.XYDiagram
            diagram = Me.ChartControl.Diagram
            ' Strips are indexed from 0, hence n - 1; with no strips the loop does not run.
            For n = 1 To diagram.AxisY.Strips.Count
                diagram.AxisY.Strips(n - 1).Visible = Me.chkNiveles.Checked
            Next
        End If

        '-------------------------------------------------------------------------
        If Me.chkConsumo.Checked Then
            ' With consumption shown, the real totals come from CargaGND.
            CargaGND()
        Else
            ' Consumption hidden: the title lines keep their layout but show zero energy and cost.
            Dim sDecimalesKWH As String
            Dim sDecimalesE, sDecimalesE_Dummy As String

            sDecimalesKWH = DecimalesSegunValor(0)
            sDecimalesE = DecimalesEuros(0)
            sDecimalesE_Dummy = DecimalesEuros(0)

            Dim dCurrent As DateTime = Me.dteFecha.DateTime
            Dim dDay As Date = dCurrent.Date
            ' Both bounds are placed on the picked day, using the hour and minute parsed from the
            ' HH:mm text boxes; CDate throws if the text is not a time.
            Dim dtDesde As Date = New Date(dDay.Year, dDay.Month, dDay.Day _
                                  , CDate(Me.txtGND_Desde.Text).Hour, CDate(Me.txtGND_Desde.Text).Minute, 0)
            Dim dtHasta As Date = New Date(dDay.Year, dDay.Month, dDay.Day _
                                  , CDate(Me.txtGND_Hasta.Text).Hour, CDate(Me.txtGND_Hasta.Text).Minute, 0)


            '-----------------------------------------------------------------
            'Si FechaHasta = FechaDesde, es que es TODO el día
            '-----------------------------------------------------------------
            If dtHasta = dDay Then dtHasta = dtHasta.AddDays(1)
            ' Swapping the bounds makes a reversed range work, e.g. 18:00 to 06:00 becomes 06:00
            ' to 18:00.
            If dtHasta < dtDesde Then
                Dim dAux As DateTime = dtDesde
                dtDesde = dtHasta
                dtHasta = dAux
            End If
            Dim sHora As String
            ' An end that rolled over to the next midnight selects the total label; any other end
            ' selects the selection label.
            If dtHasta.Day > dtDesde.Day Then
                sHora = TXT_GastoTOTAL
            Else
                sHora = TXT_GastoSELECCION
            End If

            Dim sGND As String
            Dim sGNDHasta As String

            sGND = String.Format(FMT_FormatString_Moneda, 0)
            sGNDHasta = String.Format(FMT_FormatString_Moneda, 0)

            Dim sLin1 As String
            ' The euro layout takes six format arguments and the one without euros takes four, so
            ' the two argument lists must match their format strings.
            If OPC_INI_MostrarEuros Then
                sLin1 = TXT_QH_Linea2
                sLin1 = String.Format(sLin1, sHora, 0.ToString(sDecimalesKWH), sGND _
                                      , TXT_GastoExtraordinario, 0.ToString(sDecimalesKWH), sGNDHasta)
            Else
                sLin1 = TXT_QH_Linea2_SinEuros
                sLin1 = String.Format(sLin1, sHora, 0.ToString(sDecimalesKWH) _
                                      , TXT_GastoExtraordinario, 0.ToString(sDecimalesKWH))
            End If

            ' Titles(1) and Titles(2) are the second and third title lines; CargaGND writes the
            ' same two.
            ChartControl.Titles(1).Text = sLin1

            sLin1 = TXT_QH_Linea3_A0
            ChartControl.Titles(2).Text = sLin1
        End If
        '-------------------------------------------------------------------------

        Dim bAlgunaSerieVisible As Boolean = False

        ' Titles(3) carries sConsumoXModelo only when the model is shown without consumption, and
        ' is blank in every other case.
        If (Me.chkModelo.Checked And Me.chkConsumo.Checked = False) Then
            Me.ChartControl.Titles(3).Alignment = StringAlignment.Center
            ChartControl.Titles(3).Text = sConsumoXModelo
            Me.ChartControl.Titles(3).Antialiasing = True
        Else
            ChartControl.Titles(3).Text = ""
        End If

        ' The resize timer is armed so its tick realigns the slider after the titles may have
        ' changed the plot area.
        Me.tmrRedimensionado.Enabled = True

    End Sub

    ''' <summary>
    ''' Sums the dtQH rows inside the HH:mm range on the picked day, fills the GND grid from
    ''' CargarDia_ObtenerQH_CalculoGND's output and writes the three title lines.
    ''' </summary>
    Private Sub CargaGND()

        If bCargarQH Then
            Try

                ' Adds a GND column defaulting to 0 when dtQH lacks it, so the per-row GND read
                ' and SUM(GND) below have a column to use.
                If Me.dtQH.Columns.Contains("GND") = False Then
                    dc = New DataColumn
                    dc.ColumnName = "GND"
                    dc.DataType = GetType(Double)
                    dc.DefaultValue = 0
                    Me.dtQH.Columns.Add(dc)
                End If

                If Me.dtQH.Rows.Count > 0 Then

                    Me.dTotCO2 = 0

                    ' Both text boxes must hold exactly five characters (HH:mm); otherwise a
                    ' warning is shown, the box gets focus and nothing is recalculated.
                    If Me.txtGND_Desde.Text.Length <> 5 Then
                        Beep()
                        XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_ERROR_QH_HoraInicioIncorrecta, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.txtGND_Desde.Focus()
                        Exit Sub
                    End If

                    If Me.txtGND_Hasta.Text.Length <> 5 Then
                        Beep()
                        XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_ERROR_QH_HoraFinalizacionIncorrecta, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.txtGND_Hasta.Focus()
                        Exit Sub
                    End If


                    ' Clone copies only the schema of dtGND, so each call starts from an empty
                    ' result table.
                    Dim dtGND_Calculado As DataTable = Me.dtGND.Clone

                    Dim dHoraHasta As Date
                    Dim dAux As Date
                    Dim dHoraDesde As Date

                    Dim dCurrent As DateTime = Me.dteFecha.DateTime
                    Dim dDay As Date = dCurrent.Date
                    dHoraDesde = New Date(dDay.Year, dDay.Month, dDay.Day _
                                            , CDate(Me.txtGND_Desde.Text).Hour, CDate(Me.txtGND_Desde.Text).Minute, 0)
                    dHoraHasta = New Date(dDay.Year, dDay.Month, dDay.Day _
                                            , CDate(Me.txtGND_Hasta.Text).Hour, CDate(Me.txtGND_Hasta.Text).Minute, 0)


                    '-----------------------------------------------------------------
                    'Si FechaHasta = FechaDesde, es que es TODO el día
                    '-----------------------------------------------------------------
                    If dHoraHasta = dDay Then dHoraHasta = dHoraHasta.AddDays(1)
                    If dHoraHasta < dHoraDesde Then
                        dAux = dHoraDesde
                        dHoraDesde = dHoraHasta
                        dHoraHasta = dAux
                    End If

                    Dim sDia2 As String
                    Dim sD1 As String = dHoraDesde.ToString(FMT_HORA)
                    Dim sD2 As String
                    Dim sHora As String

                    ' Only a 00:00–00:00 range, whose end has already been moved to the next
                    ' midnight, is a whole day; its end is shown with the date, e.g. the next
                    ' day's date at 00:00.
                    If dHoraDesde.ToString("HH:mm") = "00:00" And _
                       dHoraHasta.ToString("HH:mm") = "00:00" Then
                        sD2 = dHoraHasta.ToString(FMT_FECHA_Y_HORA)
                        sHora = TXT_GastoTOTAL
                    Else
                        sD2 = dHoraHasta.ToString(FMT_HORA)
                        sHora = TXT_GastoSELECCION
                    End If

                    Dim sTituloHoras As String = String.Format(sTituloHorasConsumo, sD1, sD2)

                    gvGND.ViewCaption = sTituloHoras

                    ' The filter is half-open: a row at the end time is excluded, so 08:00–09:00
                    ' takes the 08:00, 08:15, 08:30 and 08:45 quarter hours.
                    Dim sWhere As String = String.Format("FechaHora >= '{0}' AND FechaHora < '{1}'" _
                                                         , dHoraDesde.ToString("yyyy/MM/dd HH:mm") _
                                                         , dHoraHasta.ToString("yyyy/MM/dd HH:mm"))
                    Dim rowGNDSelect() As DataRow = dtQH.Select(sWhere)

                    If Not (rowGNDSelect Is Nothing) Then

                        Dim iQHs As Integer = 0
                        Dim dTotalExceso As Double = 0
                        Dim dTotalCosteExceso As Double = 0

                        Dim dEnergia As Double
                        Dim dModelo As Double

                        Dim dtTotalCalculo As DataTable = Me.dtQH.Clone

                        ' Each row adds to the quarter-hour count and, when Energia is below
                        ' Modelo, adds the gap to dTotalExceso; a non-numeric Energia or Modelo
                        ' counts as 0.
                        For Each dr_GND As DataRow In rowGNDSelect
                            iQHs = iQHs + 1

                            dEnergia = 0
                            If IsNumeric(dr_GND.Item("Energia")) Then dEnergia = dr_GND.Item("Energia")
                            dModelo = 0
                            If IsNumeric(dr_GND.Item("Modelo")) Then dModelo = dr_GND.Item("Modelo")
                            If dEnergia < dModelo Then
                                dTotalExceso = dTotalExceso + (dModelo - dEnergia)
                            End If

                            ' The selected rows are copied into dtTotalCalculo so SUM(GND) and
                            ' SUM(CO2) below cover only the chosen range.
                            dtTotalCalculo.ImportRow(dr_GND)

                            ' A FechaHora that is not a date is passed on as Nothing, i.e.
                            ' DateTime.MinValue.
                            Dim dInicioHora As DateTime = Nothing
                            If IsDate(dr_GND.Item("FechaHora")) Then
                                dInicioHora = dr_GND.Item("FechaHora")
                            End If
                            Dim dExtra As Double = dr_GND.Item("Extra")
                            ' Each quarter hour's values go to CargarDia_ObtenerQH_CalculoGND
                            ' together with dtGND_Calculado; the totals further down are read back
                            ' from that table's rows.
                            Me.CargarDia_ObtenerQH_CalculoGND(dtGND_Calculado, dInicioHora _
                                                         , dr_GND.Item("Energia") _
                                                         , dr_GND.Item("Coste") _
                                                         , dr_GND.Item("GND") _
                                                         , dExtra)

                        Next

                        ' An empty selection is treated as one quarter hour so the daily averages
                        ' below never divide by zero.
                        If iQHs = 0 Then iQHs = 1

                        ' Each quarter-hour gap is weighted by a quarter of an hour: gaps summing
                        ' to 40 give 10, and a cost of 10 * dCosteKWH.
                        If dTotalExceso <> 0 Then
                            dTotalExceso = dTotalExceso / 4 '1/4 de hora
                            dTotalCosteExceso = dTotalExceso * dCosteKWH
                        End If

                        Dim dGND As Double
                        Dim dConsumoKWH As Double
                        Dim dConsumoEuros As Double
                        Dim dExcesoGND As Double

                        dConsumoKWH = 0
                        dConsumoEuros = 0
                        dExcesoGND = 0
                        dGND = 0

                        If Not (dtGND_Calculado Is Nothing) Then

                            ' dcConsumoKWH and dcExceso are divided by 4 in place, so the grid
                            ' shows the divided values; this happens only once because
                            ' dtGND_Calculado is a fresh clone on every call.
                            For Each dr_GND As DataRow In dtGND_Calculado.Rows

                                If IsNumeric(dr_GND.Item("dcConsumoKWH")) Then
                                    dr_GND.Item("dcConsumoKWH") = dr_GND.Item("dcConsumoKWH") / 4
                                    dConsumoKWH = dConsumoKWH + dr_GND.Item("dcConsumoKWH")
                                End If
                                If IsNumeric(dr_GND.Item("dcConsumoEuros")) Then
                                    dConsumoEuros = dConsumoEuros + dr_GND.Item("dcConsumoEuros")
                                End If
                                If IsNumeric(dr_GND.Item("dcGND")) Then
                                    dGND = dGND + dr_GND.Item("dcGND")
                                End If
                                ' dcExceso is optional; when the column is missing, dExcesoGND
                                ' stays 0.
                                If dr_GND.Table.Columns.Contains("dcExceso") Then
                                    If IsNumeric(dr_GND.Item("dcExceso")) Then
                                        dr_GND.Item("dcExceso") = dr_GND.Item("dcExceso") / 4
                                        dExcesoGND = dExcesoGND + dr_GND.Item("dcExceso")
                                    End If
                                End If
                            Next

                        End If

                        ' The totals are kept on the form so other code can read them;
                        ' PedirQHDesde clears them before a reload.
                        Me.dTotEnergy = dConsumoKWH
                        Me.dTotCost = dConsumoEuros

                        Dim dPromedioConsumoKWH As Double = 0
                        Dim dPromedioConsumoEuros As Double = 0

                        '-------------------------------------------------
                        'Cargar valores GND ...
                        '-------------------------------------------------
                        Dim dObjeto As Object
                        Dim dTotalGND As Double = 0
                        Dim dTotalConsEuros As Double = 0
                        Dim dTotalConsKWH As Double = 0

                        ' The sums run only when the range selected rows; otherwise GND, cost and
                        ' energy totals stay 0 and the CO2 total stays at the 0 set above.
                        If dtTotalCalculo.Rows.Count > 0 Then

                            dTotalConsKWH = Me.dTotEnergy
                            dTotalConsEuros = Me.dTotCost

                            dObjeto = dtTotalCalculo.Compute("SUM(GND)", "")
                            If Not (dObjeto Is Nothing) Then
                                dTotalGND = dObjeto
                            End If

                            dObjeto = dtTotalCalculo.Compute("SUM(CO2)", "")
                            If Not (dObjeto Is Nothing) Then
                                dTotCO2 = dObjeto
                            End If

                        End If

                        ' This gives a daily average because iQHs / 96 is the number of days.
                        ' For example, 48 quarter hours totalling 30 kWh give 30 / 0.5 = 60 kWh per
                        ' day.
                        dPromedioConsumoKWH = dTotalConsKWH / (iQHs / 96)
                        dPromedioConsumoEuros = dTotalConsEuros / (iQHs / 96)

                        Dim sDecimalesKW As String = DecimalesKWH(dTotalConsKWH)
                        Dim sDecimalesE As String = DecimalesEuros(dTotalConsEuros)
                        ' This is a composite format "{0:…}" for String.Format, unlike the other
                        ' decimal strings, which go to ToString.
                        Dim sDecimalesE_Exceso As String = "{0:" & DecimalesKWH(dExcesoGND) & "}"
                        Dim sDecimalesG As String = DecimalesEuros(dTotalGND)

                        Dim sDecimalesKW_Promedio As String = DecimalesKWH(dPromedioConsumoKWH)
                        Dim sDecimalesE_Promedio As String = DecimalesEuros(dPromedioConsumoEuros)

                        Dim sDecimalesKWH As String = DecimalesKWH(dTotalExceso)
                        Dim sDecimalesEuros As String = DecimalesEuros(dTotalExceso)

                        Dim sDecimalesCO2 As String = DecimalesCO2(Me.dTotCO2)

                        sDia2 = dDay.ToString(FMT_DIA_Y_FECHA)
                        ' The formatted day is written with a capital first letter.
                        sDia2 = sDia2.Substring(0, 1).ToUpper & sDia2.Substring(1)
                        Dim sLin1 As String = String.Format(TXT_QH_Linea1, sDia2 _
                                                             , Me.dTotCO2.ToString(sDecimalesCO2))
                        ChartControl.Titles(0).Text = sLin1

                        Dim sGND As String
                        Dim sConsumo As String
                        Dim sGNDHasta As String

                        ' sGND receives the consumption cost and sGNDHasta the GND sum; sConsumo
                        ' holds the dcExceso total.
                        sGND = String.Format(FMT_FormatString_Moneda, dTotalConsEuros)
                        sConsumo = String.Format(sDecimalesE_Exceso, dExcesoGND)
                        sGNDHasta = String.Format(FMT_FormatString_Moneda, dTotalGND)

                        If OPC_INI_MostrarEuros Then
                            sLin1 = TXT_QH_Linea2
                            sLin1 = String.Format(sLin1, sHora, dTotalConsKWH.ToString(sDecimalesKW), sGND _
                                                  , TXT_GastoExtraordinario, sConsumo, sGNDHasta)
                        Else
                            sLin1 = TXT_QH_Linea2_SinEuros
                            sLin1 = String.Format(sLin1, sHora, dTotalConsKWH.ToString(sDecimalesKW) _
                                                  , TXT_GastoExtraordinario, sConsumo)
                        End If
                        ChartControl.Titles(1).Text = sLin1

                        Dim sLin3 As String
                        Dim sEurosPromedio As String
                        Dim sEurosTotales As String

                        ' The third line shows the daily averages and the below-model energy with
                        ' its cost.
                        sEurosPromedio = String.Format(FMT_FormatString_Moneda, dPromedioConsumoEuros)
                        sEurosTotales = String.Format(FMT_FormatString_Moneda, dTotalCosteExceso)

                        If OPC_INI_MostrarEuros Then
                            sLin3 = TXT_QH_Linea3
                            sLin3 = String.Format(sLin3, dPromedioConsumoKWH.ToString(sDecimalesKW_Promedio), sEurosPromedio, dTotalExceso.ToString(sDecimalesKWH), sEurosTotales)
                        Else
                            sLin3 = TXT_QH_Linea3_SinEuros
                            sLin3 = String.Format(sLin3, dPromedioConsumoKWH.ToString(sDecimalesKW_Promedio), dTotalExceso.ToString(sDecimalesKWH))
                        End If
                        ChartControl.Titles(2).Text = sLin3

                    End If
                    ' The grid is bound to the newly computed table, which replaces any earlier
                    ' result.
                    Me.grdGND.DataSource = dtGND_Calculado

                End If
            Catch ex As Exception

                ' Any failure is logged, announced with a beep and a message naming
                ' TXT_GastoExtraordinario, and the titles keep whatever they held before.
                DBG_Excepcion(False, "sxfrQH_RES", "CargaGND", , , ex.Message)
                Beep()
                XtraMessageBox.Show(fMainForm, String.Format(My.Resources.UserMessages.MSG_ERROR_QH_ErrorCargandoGastoExtraordinario, TXT_GastoExtraordinario) & Environment.NewLine & ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub splitFondo_SplitGroupPanelCollapsed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.SplitGroupPanelCollapsedEventArgs) Handles splitFondo.SplitGroupPanelCollapsed
        ' Keeps cbtGND checked exactly when the panel is expanded; cbtGND_CheckedChanged below
        ' keeps the same link in the other direction.
        Me.cbtGND.Checked = Not (splitFondo.Collapsed)
    End Sub

    Private Sub cbtGND_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbtGND.CheckedChanged
        Me.splitFondo.Collapsed = Not (cbtGND.Checked)
    End Sub
#End Region

#Region "Golchers del rango de HORA"

    ''' <summary>
    ''' Reads the default pane's private lastMappingBounds field by reflection to get the plot area
    ''' in pixels; a diagram that is not an XYDiagram gives (-1, -1, -1, -1).
    ''' </summary>
    Private Function GetMappingBounds() As System.Drawing.Rectangle
        Dim lastMappingBoundsFieldInfo As System.Reflection.FieldInfo = GetType(XYDiagramPaneBase).GetField("lastMappingBounds", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.GetField)

        Dim mappingBoundsValue As Object
        Dim rectValue As System.Drawing.Rectangle = Nothing
        Dim diagram As XYDiagram = TryCast(Me.ChartControl.Diagram, XYDiagram)
        Dim pane As XYDiagramPaneBase = Nothing
        Try
            If Not diagram Is Nothing Then
                pane = diagram.DefaultPane
                ' If the field cannot be found, GetValue throws; the error is logged and an
                ' all-zero rectangle is returned, which callers do not treat as the -1 sentinel.
                mappingBoundsValue = lastMappingBoundsFieldInfo.GetValue(pane)
                If Not mappingBoundsValue Is Nothing Then
                    rectValue = CType(mappingBoundsValue, Rectangle)
                End If
            Else
                rectValue = New System.Drawing.Rectangle(-1, -1, -1, -1)
            End If
        Catch ex As Exception
            DBG_Excepcion(False, "sxfrQH_RES", "GetMappingBounds", , , ex.Message)
        End Try

        Return rectValue

    End Function

    ''' <summary>
    ''' Moves the slider at once and arms tmrRedimensionado so its tick repeats the alignment.
    ''' </summary>
    Private Sub sxfrQH_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        RecolocaSelectorHoras()
        tmrRedimensionado.Enabled = True

    End Sub

    ''' <summary>
    ''' Derives the slider's left edge and width from the plot area, widening it as the plot grows
    ''' past 390 pixels; iLeft -1 with width 0 means no bounds were available.
    ''' </summary>
    Private Sub RecolocaSelectorHoras_Coordenadas(ByRef iLeft As Integer, ByRef iWidth As Integer)
        Dim rect As System.Drawing.Rectangle = GetMappingBounds()

        ' The -1 left from GetMappingBounds is passed on, and both callers skip moving the slider.
        If rect.Left = -1 Then
            iLeft = -1
            iWidth = 0
            Exit Sub
        End If

        '----------------------------------------------------
        Dim iWidth95Horas As Integer = 840
        Dim iRatio_Previo As Integer
        '----------------------------------------------------

        'Medida total, incluida la scrollbar
        'Pero no la medida que necesita arriba derecha con los labels de la scrollbar
        'pintados del eje X

        Dim iWidthMenosMinimo As Integer = rect.Width - 390

        If iWidthMenosMinimo < 0 Then
            iRatio_Previo = 0
        Else
            ' iRatio_Previo is an Integer, so each ratio is rounded. For example, a plot width of
            ' 1230 gives (1230 - 390) * 7 / 840 = 7. The left is then rect.Left + (7 - 6.0012),
            ' which rounds to rect.Left + 1.
            iRatio_Previo = iWidthMenosMinimo * 7 / iWidth95Horas
        End If

        iLeft = rect.Left + (iRatio_Previo - (6 + 1 / iWidth95Horas))

        '----------------------------------------------------
        iRatio_Previo = iWidthMenosMinimo * 12 / iWidth95Horas
        ' Width example: a 1230 plot width gives a ratio of 12, so 12 - 12 + 5 adds 5 for a width
        ' of 1235; a 390 width gives 0 and adds 17. Below 390 the ratio goes negative, e.g. 300
        ' gives -1 and adds 18.
        iRatio_Previo = 12 - iRatio_Previo
        iWidth = rect.Width + (iRatio_Previo + 5)

    End Sub

    Private Sub RecolocaSelectorHoras()
        Dim iLeft As Integer
        Dim iWidth As Integer
        RecolocaSelectorHoras_Coordenadas(iLeft, iWidth)

        ' Only a usable result moves the slider, so a failed bounds lookup leaves it where it was.
        If iLeft >= 0 And iWidth > 0 Then
            Me.rtcHoras.Left = iLeft
            Me.rtcHoras.Width = iWidth
        End If
    End Sub

    ''' <summary>
    ''' Arms the one-shot timer; the actual realignment happens on its tick.
    ''' </summary>
    Private Sub FormRedimensionado()
        If tmrRedimensionado.Enabled = False Then
            tmrRedimensionado.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs once per arming: it realigns the slider, puts the splitter back at iSplit while
    ''' collapsed, then disables itself. If the form is not visible, it closes the form.
    ''' </summary>
    Private Sub tmrRedimensionado_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRedimensionado.Tick

        Dim iLeft_Actual As Integer = Me.rtcHoras.Left
        Dim iWidth_Actual As Integer = Me.rtcHoras.Width

        If Me.Visible Then

            Dim iLeft, iWidth As Integer
            RecolocaSelectorHoras_Coordenadas(iLeft, iWidth)

            If iLeft >= 0 And iWidth > 0 Then
                ' The slider is written only when it moved, so no LocationChanged or Resize events
                ' are raised for nothing.
                If iLeft <> iLeft_Actual Or iWidth <> iWidth_Actual Then
                    Me.rtcHoras.Left = iLeft
                    Me.rtcHoras.Width = iWidth
                End If
            End If
            If Me.splitFondo.Collapsed = True Then
                If Me.splitFondo.SplitterPosition <> iSplit Then
                    Me.splitFondo.SplitterPosition = iSplit
                End If
            End If

            Me.tmrRedimensionado.Enabled = False
        Else
            Me.tmrRedimensionado.Enabled = False
            Me.Close()
        End If


    End Sub

    ''' <summary>
    ''' The slider holds quarter-hour indices, and the end text uses Maximum + 1 because the end is
    ''' the close of the last chosen quarter hour, e.g. 0 to 95 asks Hora_Desde_QH for 0 and 96.
    ''' </summary>
    Private Sub rtcHoras_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtcHoras.EditValueChanged

        Dim iHasta As Integer
        Dim iDesde As Integer

        iDesde = Me.rtcHoras.Value.Minimum
        iHasta = Me.rtcHoras.Value.Maximum


        Dim sDesde As String
        Dim sHasta As String
        sDesde = Hora_Desde_QH(iDesde)
        sHasta = Hora_Desde_QH(iHasta + 1)

        Me.txtGND_Desde.Text = sDesde
        Me.txtGND_Hasta.Text = sHasta
        Me.lblSlider_Desde.Text = sDesde
        Me.lblSlider_Hasta.Text = sHasta

        ' CargaGND runs after the text boxes are set because it reads the range from them.
        CargaGND()

    End Sub

    Private Sub rtcHoras_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtcHoras.LocationChanged
        RecolocaSelectorHoras_LabelsHoras()
    End Sub

    Private Sub rtcHoras_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtcHoras.Resize
        RecolocaSelectorHoras_LabelsHoras()
    End Sub

    ''' <summary>
    ''' Puts the start label just left of the slider and the end label just right of it, both 28
    ''' pixels below its top, so they follow any move or resize.
    ''' </summary>
    Private Sub RecolocaSelectorHoras_LabelsHoras()
        Dim iMargen As Integer = 0
        Dim iAbajo As Integer = Me.rtcHoras.Top + 28
        Dim iLeft As Integer = Me.rtcHoras.Left - (Me.lblSlider_Desde.Width + iMargen)

        Me.lblSlider_Desde.Location = New System.Drawing.Point(iLeft, iAbajo)
        iLeft = Me.rtcHoras.Left + Me.rtcHoras.Width + iMargen

        Me.lblSlider_Hasta.Location = New System.Drawing.Point(iLeft, iAbajo)

    End Sub

    Private Sub rtcHoras_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtcHoras.ValueChanged
        PintaStripSeleccion()
    End Sub

    ''' <summary>
    ''' Marks the selection on the chart with the two constant lines; a full 0–95 range hides them.
    ''' </summary>
    Private Sub PintaStripSeleccion()
        If Not (ChartControl.Series("Modelo") Is Nothing) Then

            Dim iHasta As Integer
            Dim iDesde As Integer = 0
            Dim dtHasta As Date
            Dim dtDesde As Date

            iDesde = Me.rtcHoras.Value.Minimum
            ' The lines sit at the start of the first and last chosen quarter hours, e.g. indices
            ' 8 and 15 give 02:00 and 03:45 on the picked day.
            dtDesde = Me.dteFecha.DateTime.Date.AddMinutes(iDesde * 15) 'QH 15 min

            iHasta = Me.rtcHoras.Value.Maximum
            dtHasta = Me.dteFecha.DateTime.Date.AddMinutes(iHasta * 15) 'QH 15 min

            Dim diagram As DevExpress.XtraCharts.XYDiagram

            If iDesde > 0 Or iHasta < (95) Then

                diagram = Me.ChartControl.Diagram
                ' Both lines must exist; otherwise the chart is left unchanged.
                If Not (cl_Seleccion1 Is Nothing) And Not (cl_Seleccion2 Is Nothing) Then

                    cl_Seleccion1.AxisValue = dtDesde
                    cl_Seleccion2.AxisValue = dtHasta

                    cl_Seleccion1.Visible = True
                    cl_Seleccion2.Visible = True

                    Me.ChartControl.Refresh()
                End If

            Else
                If Not (cl_Seleccion1 Is Nothing) And Not (cl_Seleccion2 Is Nothing) Then

                    cl_Seleccion1.Visible = False
                    cl_Seleccion2.Visible = False

                End If
            End If

        End If

        ' Called even when no line changed, so the slider is realigned after every value change.
        FormRedimensionado()

    End Sub

#End Region

End Class
