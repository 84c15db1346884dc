' Loads one day of quarter-hour readings into the chart and draws the chart, with the help of the
' form's other partial files. CargarDia_ObtenerQH reads dtQH and compares each quarter with the
' "Modelo" series. It fills the "Real", "Exceso" and "CO2" series and grows the Y axes to fit. It
' also calls CargarDia_ObtenerQH_CalculoGND once per quarter to total energy, cost and unwanted
' spend by type into dtGND. CargaGND then works from those totals. The timer keeps the X axis on
' the range in iMinimoGraficoQH/iMaximoGraficoQH, CustomDrawSeriesPoint colours bars per quarter
' and fades those outside the rtcHoras range, and mouse movement shows the hovered quarter's
' figures in lblSeleccion and lblSeleccion2.
Imports DevExpress.XtraCharts

Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Carga del Día"

    ''' <summary>
    ''' Does nothing unless the field _IDAgrupacion is positive. The chart title is set before the
    ''' Try, so it shows the day's CO2 total even if loading the rows fails later.
    ''' </summary>
    Private Sub CargarDia_ObtenerQH(ByVal IDAgrupacion As Integer, ByVal dDia As Date, ByVal bMaximoCambiado As Boolean)
        ' Obtener y cargar los QHs del día
        If _IDAgrupacion > 0 Then
            Dim i As Integer
            Dim sTitulo As String = dDia.ToString(FMT_DIA_Y_FECHA)
            ' Capitalises only the first character of the formatted day text, so a day name that
            ' the culture writes in lower case starts with a capital.
            sTitulo = sTitulo.Substring(0, 1).ToUpper & sTitulo.Substring(1)

            Dim dTotalCO2 As Double = 0
            If Not dtQH Is Nothing AndAlso dtQH.Rows.Count > 0 Then
                ' SUM over an empty table gives DBNull, which CDbl cannot convert, so the sum is
                ' only taken when there are rows.
                dTotalCO2 = CDbl(dtQH.Compute("SUM(CO2)", ""))
            End If
            Dim sDecimalesCO2 As String = DecimalesCO2(dTotalCO2)
            CType(ChartControl.Titles.Item(0), Title).Text = String.Format(TXT_QH_Linea1, sTitulo, dTotalCO2.ToString(sDecimalesCO2))
            Try
                Dim bQHInsertados As Boolean = False
                ' A single row dated 1 Jan 2000, or one with no date, is replaced by a full day of
                ' zero rows. That way the chart still shows 96 empty quarters.
                Select Case dtQH.Rows.Count
                    Case Is = 0
                        ' No hay datos, no hacemos nada
                    Case Is = 1
                        If IsDate(dtQH.Rows(0).Item("FechaHora")) Then
                            If dtQH.Rows(0).Item("FechaHora") = New Date(2000, 1, 1) Then
                                dtQH.Rows.RemoveAt(0)
                                bQHInsertados = True
                            End If
                        Else
                            ' No hay fecha, lo quitamos
                            dtQH.Rows.RemoveAt(0)
                            bQHInsertados = True
                        End If
                End Select
                If bQHInsertados Then
                    ' 96 quarters of 15 minutes cover 24 hours. For example, i = 50 gives dDia +
                    ' 750 minutes, which is 12:30.
                    For i = 0 To 96 - 1
                        Dim nRow As DataRow = dtQH.NewRow
                        nRow.Item("FechaHora") = dDia.AddMinutes(i * 15)
                        nRow.Item("Energia") = 0
                        nRow.Item("Coste") = 0
                        nRow.Item("CO2") = 0
                        dtQH.Rows.Add(nRow)
                    Next
                End If

                'Hay datos, obtenemos la referencia a la curva
                If dtQH.Rows.Count > 0 Then
                    Dim oCosteEnergia As Object
                    Dim dPrecioKWH As Double
                    ' Example: if the rows with Coste > 0 total 3 in cost and 60 in Energia, the
                    ' ratio is 0.05, and the line that multiplies by four gives 0.2 per kWh. When
                    ' no row has a positive cost, Compute returns DBNull and the price stays 0.
                    oCosteEnergia = dtQH.Compute("SUM(Coste)/SUM(Energia)", "Coste>0")

                    dPrecioKWH = 0
                    If Not IsDBNull(oCosteEnergia) Then
                        dPrecioKWH = CDbl(oCosteEnergia)
                    End If
                    If dPrecioKWH < 0 Then dPrecioKWH = 0
                    ' The price per kWh is taken only over quarters with positive cost. Energia is
                    ' the quarter's mean power (kW), so its kWh are Energia / 4.
                    dPrecioKWH = dPrecioKWH * 4
                    ' dCosteKWH is a form field, so when a day has no rows it keeps the previous
                    ' day's price.
                    dCosteKWH = dPrecioKWH
                End If

                'Recalculador el tope de Gasto
                If Not dMaximo_Grafico = 0 And Not dCosteKWH = 0 Then
                    ' Turns the top of the power axis into the cost of one quarter at that power.
                    ' For example, 120 kW at 0.2 per kWh gives 120 × 0.2 / 4 = 6. That value
                    ' becomes the maximum of the secondary Y axis. The step is skipped when either
                    ' factor is zero.
                    Dim dMaximoMostrado As Double = dMaximo_Grafico * dCosteKWH
                    dMaximoMostrado = dMaximoMostrado / 4
                    CType((TryCast(ChartControl.Diagram, XYDiagram)).SecondaryAxesY.Item(0), AxisBase).Range.MaxValue = dMaximoMostrado
                End If

                ' Inicialización del gráfico de agrupación de consumos
                dtGND = CargarDia_CreaGND()
                ' Añadimos columnas virtuales:
                ' - GND (Gasto No Deseado)
                If Not dtQH.Columns.Contains("GND") Then
                    ' The GND column is added to dtQH only once; later loads reuse it.
                    dc = New DataColumn
                    dc.ColumnName = "GND"
                    dc.DataType = GetType(Double)
                    dc.DefaultValue = 0
                    dtQH.Columns.Add(dc)
                End If

                'Cargamos los QHs por cada fila.
                Dim rowQH As DataRow
                For Each rowQH In dtQH.Rows
                    Dim dFechaHora As Date = New Date(2000, 1, 1)
                    Dim dEnergia As Double = 0
                    Dim dCoste As Double = 0
                    Dim dModelo As Double = 0
                    Dim dCO2 As Double = 0
                    Dim dMaximoPhoraActual As Double = 0

                    ' Each cell is only copied if it holds a date or a number. Otherwise the local
                    ' default stays: 1 Jan 2000 or 0.
                    If IsDate(rowQH.Item("FechaHora")) Then dFechaHora = rowQH.Item("FechaHora")
                    If IsNumeric(rowQH.Item("Energia")) Then dEnergia = rowQH.Item("Energia")
                    If IsNumeric(rowQH.Item("Coste")) Then dCoste = rowQH.Item("Coste")
                    If IsNumeric(rowQH.Item("CO2")) Then dCO2 = rowQH.Item("CO2")

                    ' dMaximoPhoraActual is declared inside the loop, so it is reset for every
                    ' row. It ends up equal to this quarter's Energia when that value is positive.
                    If dEnergia > dMaximoPhoraActual Then dMaximoPhoraActual = dEnergia

                    'Obtenemos el consumo del modelo
                    If ChartControl.Series("Modelo").Points.Count > 0 Then
                        ' The model point is taken by its quarter index, not by matching the date.
                        ' If the index does not exist, the error is logged and dModelo stays 0.
                        Dim indexModelo As Integer = QH_Desde_Hora(dFechaHora)
                        Try
                            Dim pModelo As SeriesPoint = ChartControl.Series("Modelo").Points(indexModelo)
                            ' Values(1) is the upper value of the model point's range. The same
                            ' index is read for the "Real" bars below.
                            dModelo = pModelo.Values(1)
                        Catch ex As Exception
                            ' No encontrado el punto de modelo
                            DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia", _
                                          "Estableciendo modelo para comparar con gasto", "", ex.Message)
                        End Try
                    End If

                    'Y el gasto nodeseado

                    Dim dNoDeseado As Double = 0
                    Dim dGND As Double = 0

                    ' Unwanted spend is the share of the quarter's cost that matches the energy
                    ' above the model. Example: Energia 80, Modelo 60, Coste 4 gives an excess of
                    ' 20 and GND = 20 × 4 / 80 = 1. When Energia is at or below the model, both
                    ' values are 0.
                    If dEnergia > dModelo Then
                        dNoDeseado = dEnergia - dModelo
                        dGND = dNoDeseado * dCoste / dEnergia
                    Else
                        dGND = 0
                    End If

                    ' Writing back to the row keeps GND and Modelo in dtQH for the code that reads
                    ' the table after this loop.
                    rowQH.Item("GND") = dGND
                    rowQH.Item("Modelo") = dModelo
                    ' Inserta el consumo del QH en la tabla de Agrupación de consumos
                    CargarDia_ObtenerQH_CalculoGND(dtGND, dFechaHora, dEnergia, dCoste, dGND, dNoDeseado)

                    If dNoDeseado > 0 Then
                        ' The "Exceso" point spans from the model value up to the real value, so
                        ' it covers only the part above the model. It is added only when there is
                        ' excess.
                        Dim pExceso As New SeriesPoint(dFechaHora, New Object() {dModelo, dEnergia})
                        ChartControl.Series("Exceso").Points.AddRange(New SeriesPoint() {pExceso})
                    End If

                    ' The "Real" bar spans from 0 to Energia. The mouse and draw handlers read its
                    ' Values(1).
                    Dim pReal As New SeriesPoint(dFechaHora, New Object() {0, dEnergia})
                    ChartControl.Series("Real").Points.AddRange(New SeriesPoint() {pReal})

                    Dim pCO2 As New SeriesPoint(dFechaHora, New Object() {dCO2})
                    ChartControl.Series("CO2").Points.AddRange(New SeriesPoint() {pCO2})

                    ' The axis only grows during a load; a lower peak never shrinks it.
                    If dMaximoPhoraActual > dMaximo_Grafico Then
                        Dim dEntero As Double
                        Dim dValor As Double
                        ' Calculando incremento hasta 5%
                        dValor = dMaximoPhoraActual + (dMaximoPhoraActual * 0.05)
                        dEntero = Int(dValor)

                        If Not dValor = dEntero Then
                            dEntero = dEntero + 1
                        End If

                        dMaximo_Grafico = dEntero

                        CType((TryCast(ChartControl.Diagram, XYDiagram)).AxisY, AxisBase).Range.MaxValue = dMaximo_Grafico
                    End If
                Next
                ' Calculos de la vista Agrupación de Consumos
                CargaGND()
            Catch ex As Exception
                ' Any error stops the rest of the rows and CargaGND, and is only logged.
                DBG_Excepcion(False, "sxfrQH_RES", "CambiaDia_ObtenerQH", "Cargando QHs", "", ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' m_dtGND is passed ByRef, but the method changes it in place and never replaces it.
    ''' </summary>
    Private Sub CargarDia_ObtenerQH_CalculoGND(ByRef m_dtGND As DataTable, ByVal dFechaHora As Date, ByVal dEnergia As Double, ByVal dCoste As Double, ByVal dGND As Double, ByVal dExceso As Double)
        ' Inserta los datos del QH en la tabla de Agrupación de Consumos (dtGND)
        Dim rowGND, rw As DataRow
        Dim rGND() As DataRow
        Dim dColumn As DataColumn
        Dim analisis() As DataRow
        Dim iNumRegAnalisis As Integer

        ' The quarter's analysis type is looked up in dtModeloDia by matching FechaHora as text in
        ' the yyyy/MM/dd HH:mm form. Column 3 of the first matching row is used as the type.
        analisis = dtModeloDia.Select("FechaHora='" & dFechaHora.ToString("yyyy/MM/dd HH:mm") & "'")

        If analisis.Length > 0 Then
            ' Encontrado dato para insertar
            Dim sAnalisis As String = analisis(0).Item(3)

            rGND = Nothing
            iNumRegAnalisis = 0
            ' On the first call, when dcTipo does not exist yet, iNumRegAnalisis stays 0, so a new
            ' row is created further down.
            If m_dtGND.Columns.Contains("dcTipo") Then
                rGND = m_dtGND.Select("dcTipo='" & sAnalisis & "'")
                iNumRegAnalisis = rGND.Length
            Else
                ' Faltaba la columna dcTipo, la añadimos
                dColumn = New DataColumn("dcTipo", GetType(String))
                m_dtGND.Columns.Add(dColumn)
            End If

            ' The four numeric columns are created lazily, so the adds and sums below always find
            ' them.
            If Not m_dtGND.Columns.Contains("dcConsumoKWH") Then
                dColumn = New DataColumn("dcConsumoKWH", GetType(Double))
                m_dtGND.Columns.Add(dColumn)
            End If
            If Not m_dtGND.Columns.Contains("dcConsumoEuros") Then
                dColumn = New DataColumn("dcConsumoEuros", GetType(Double))
                m_dtGND.Columns.Add(dColumn)
            End If
            If Not m_dtGND.Columns.Contains("dcGND") Then
                dColumn = New DataColumn("dcGND", GetType(Double))
                m_dtGND.Columns.Add(dColumn)
            End If
            If Not m_dtGND.Columns.Contains("dcExceso") Then
                dColumn = New DataColumn("dcExceso", GetType(Double))
                m_dtGND.Columns.Add(dColumn)
            End If

            ' There is one row per type. Later quarters of the same type are added onto it with
            ' +=, so the row ends up holding day totals.
            If iNumRegAnalisis > 0 Then
                ' Fila ya incluida, actualizamos
                rowGND = rGND(0)

                ' rGND(0) is never Nothing once the Select returned rows.
                If Not rowGND Is Nothing Then
                    rowGND.Item("dcConsumoKWH") += dEnergia
                    rowGND.Item("dcConsumoEuros") += dCoste
                    rowGND.Item("dcGND") += dGND
                    rowGND.Item("dcExceso") += dExceso
                End If
            Else
                ' Sin fila para el tipo. La añadimos
                rowGND = m_dtGND.NewRow

                rowGND.Item("dcTipo") = sAnalisis
                rowGND.Item("dcConsumoKWH") = dEnergia
                rowGND.Item("dcConsumoEuros") = dCoste
                rowGND.Item("dcGND") = dGND
                rowGND.Item("dcExceso") = dExceso

                m_dtGND.Rows.Add(rowGND)
            End If
        Else
            ' No hay datos de análisis para la fecha dada...
            rw = m_dtGND.NewRow

            ' A quarter with no analysis row gets its own row under sNombreConsumoSinDefinir. It
            ' is not merged, so every such quarter adds another row. This branch creates no
            ' columns, so each value is written only if its column already exists.
            If m_dtGND.Columns.Contains("dcTipo") Then rw.Item("dcTipo") = sNombreConsumoSinDefinir
            If m_dtGND.Columns.Contains("dcConsumoKWH") Then rw.Item("dcConsumoKWH") = dEnergia
            If m_dtGND.Columns.Contains("dcConsumoEuros") Then rw.Item("dcConsumoEuros") = dCoste
            If m_dtGND.Columns.Contains("dcGND") Then rw.Item("dcGND") = dGND
            If m_dtGND.Columns.Contains("dcExceso") Then rw.Item("dcExceso") = dExceso
            m_dtGND.Rows.Add(rw)

        End If
    End Sub

    ''' <summary>
    ''' Sets the X axis to the range iMinimoGraficoQH..iMaximoGraficoQH. It is skipped when the
    ''' minimum or the maximum already matches.
    ''' </summary>
    Private Sub ActualizaPosicionBarras()
        Dim m_xydiag As XYDiagram = CType(ChartControl.Diagram, XYDiagram)
        If Not m_xydiag Is Nothing Then
            If m_xydiag.AxisX.Range.MinValueInternal = iMinimoGraficoQH Or m_xydiag.AxisX.Range.MaxValueInternal = iMaximoGraficoQH Then
                ' No hay que mover las barras 
            Else
                ' Auto range and side margins are turned off so the chart keeps the limits set
                ' here instead of fitting them to the data.
                m_xydiag.AxisX.Range.Auto = False
                m_xydiag.AxisX.Range.SideMarginsEnabled = False
                Try
                    Dim bEsMinimo As Boolean = False
                    ' When the new minimum is above the current maximum, setting the minimum first
                    ' would briefly invert the range. In that case the maximum is set first and
                    ' the minimum after it.
                    If iMinimoGraficoQH > m_xydiag.AxisX.Range.MaxValueInternal Then
                        bEsMinimo = True
                    Else
                        m_xydiag.AxisX.Range.MinValueInternal = iMinimoGraficoQH
                    End If
                    m_xydiag.AxisX.Range.MaxValueInternal = iMaximoGraficoQH
                    If bEsMinimo Then
                        m_xydiag.AxisX.Range.MinValueInternal = iMinimoGraficoQH
                    End If
                Catch ex As Exception
                    ' Error...
                End Try


                ' Errors while setting the range are ignored; the chart data is refreshed either
                ' way.
                ChartControl.RefreshData()
            End If
        End If
    End Sub

    Private Sub tmrPosicionarGrafico_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPosicionarGrafico.Tick
        ' While bActualizandoGraficoQH is set, each tick does nothing, so the axis is not moved in
        ' the middle of an update.
        If Not bActualizandoGraficoQH Then
            Try
                ActualizaPosicionBarras()
            Catch ex As Exception
                DBG_Excepcion(False, "sxfrQH_RES", "tmrPosicionarGrafico_Tick", "", "", ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs for every point drawn. It picks fill and border colours by series name, using the
    ''' quarter's colour from cColores.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint
        ' Pintar barra de color suavizado tras el gráfico
        Dim sName As String

        ' X and Y take the rtcHoras range as quarter indexes. The first assignment pair is
        ' overwritten right away.
        Dim X, Y As Integer

        Dim colorBorde As Color
        Dim color1, color2, colorGND As Color
        Dim colorActual As Color
        Dim colorAreaGND As Color = Color.Black

        Dim dDate As DateTime
        Dim bdrawOpt As BarDrawOptions
        Dim FillOpt As RectangleGradientFillOptions
        Dim FillOptExceso As RectangleGradientFillOptions
        Dim indexQH As Integer
        Dim dSD_min, dSD_max As DateTime

        ' This alpha (out of 255) is applied to colours of points outside the selected quarter
        ' range, so they look faded.
        Dim iAlphaFuera As Integer = 70

        sName = e.Series.Name

        dDate = e.SeriesPoint.DateTimeArgument
        indexQH = QH_Desde_Hora(dDate)
        colorActual = cColores(indexQH)

        Dim bModelo As Boolean = chkModelo.Checked

        Dim bForaZoom As Boolean = False

        ' Coloreado de barras de horas...

        bdrawOpt = Nothing

        color1 = Nothing
        color2 = Nothing
        colorBorde = Nothing
        colorGND = Nothing

        X = 0
        Y = rtcHoras.Value.Minimum

        X = rtcHoras.Value.Minimum
        Y = rtcHoras.Value.Maximum

        ' Example: a rtcHoras range of 8 to 40 gives 02:00 to 10:00 on the date shown in dteFecha.
        dSD_min = dteFecha.DateTime.Date.AddMinutes(X * 15)
        dSD_max = dteFecha.DateTime.Date.AddMinutes(Y * 15)

        ' Fading applies only when the range is narrower than the full 0 to 95 day.
        If X > 0 Or Y < 95 Then
            If dDate < dSD_min Then
                bForaZoom = True
            ElseIf dDate > dSD_max Then
                bForaZoom = True
            End If
        End If

        ' Model and total bars get a solid fill in a lighter tone of the quarter's colour, with a
        ' darker border.
        If sName = "Modelo" Or sName = "Total" Then

            bdrawOpt = TryCast(e.SeriesDrawOptions, BarDrawOptions)
            bdrawOpt.FillStyle.FillMode = FillMode.Solid

            colorGND = OscureceColor(colorActual)
            color1 = AclaraColor(colorActual, 85)
            bdrawOpt.Color = color1
            bdrawOpt.Border.Color = colorGND


        ElseIf sName = "Exceso" Then
            ' Excess bars get a horizontal gradient that ends in black, with a lightened black as
            ' the main colour.
            color2 = colorAreaGND
            bdrawOpt = TryCast(e.SeriesDrawOptions, BarDrawOptions)
            bdrawOpt.FillStyle.FillMode = FillMode.Gradient

            FillOpt = TryCast(bdrawOpt.FillStyle.Options, RectangleGradientFillOptions)
            FillOpt.Color2 = color2

            If bForaZoom Then
                FillOpt.Color2 = Color.FromArgb(iAlphaFuera, FillOpt.Color2)
            End If

            FillOpt.GradientMode = RectangleGradientMode.LeftToRight

            bdrawOpt.Color = AclaraColor(colorAreaGND, 85)
            bdrawOpt.Border.Color = colorAreaGND

        ElseIf sName = "BordeModelo" Then

        ElseIf sName = "Real" Then
            ' "Real" bars stay grey unless _Franjas has rows. In that case they take the quarter's
            ' colour and read their upper value.
            Dim dT As DataTable = _Franjas

            Dim bBarraGris As Boolean = True
            Dim colorBarra As Color = Color.Gray
            Dim dValor As Double = 0

            If Not _Franjas Is Nothing AndAlso _Franjas.Rows.Count > 0 Then
                Dim dDiagram As XYDiagram = CType(ChartControl.Diagram, XYDiagram)
                If Not dDiagram Is Nothing Then

                    colorBarra = colorActual
                    bBarraGris = False
                    Try
                        dValor = e.SeriesPoint.Values(1)
                    Catch ex As Exception
                        ' Este error podría producirse durante la fase de limpiado de estado
                        DBG_Excepcion(False, "sxfrQH_RES", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo Real", "", ex.Message)
                    End Try

                End If
            End If

            ' Only bars with a positive value are styled. For zero bars bdrawOpt stays Nothing, so
            ' the fading at the end skips them. With the model shown, the bar fades from its
            ' colour to a double-darkened tone; otherwise it uses the black excess style.
            If dValor > 0 Then
                If bModelo Then

                    If bBarraGris Then
                        colorGND = colorBarra
                        color1 = OscureceColor(OscureceColor(colorBarra))
                    Else

                        color1 = colorBarra
                        colorGND = OscureceColor(OscureceColor(colorBarra))
                    End If
                    colorBorde = OscureceColor(colorBarra)
                    bdrawOpt = TryCast(e.SeriesDrawOptions, BarDrawOptions)
                    bdrawOpt.FillStyle.FillMode = FillMode.Gradient

                    FillOptExceso = TryCast(bdrawOpt.FillStyle.Options, RectangleGradientFillOptions)
                    FillOptExceso.Color2 = colorGND
                    If bForaZoom Then
                        FillOptExceso.Color2 = Color.FromArgb(iAlphaFuera, FillOptExceso.Color2)
                    End If
                    If bBarraGris Then
                        FillOptExceso.GradientMode = RectangleGradientMode.LeftToRight
                    Else
                        FillOptExceso.GradientMode = RectangleGradientMode.LeftToRight
                    End If
                    bdrawOpt.Color = color1
                    bdrawOpt.Border.Color = colorBorde

                Else
                    color2 = colorAreaGND
                    bdrawOpt = TryCast(e.SeriesDrawOptions, BarDrawOptions)
                    bdrawOpt.FillStyle.FillMode = FillMode.Gradient

                    FillOptExceso = TryCast(bdrawOpt.FillStyle.Options, RectangleGradientFillOptions)
                    FillOptExceso.Color2 = color2
                    FillOptExceso.GradientMode = RectangleGradientMode.LeftToRight
                    If bForaZoom Then
                        FillOptExceso.Color2 = Color.FromArgb(iAlphaFuera, FillOptExceso.Color2)
                    End If
                    bdrawOpt.Color = AclaraColor(colorAreaGND, 85)
                    bdrawOpt.Border.Color = colorAreaGND
                End If
            End If
        Else
            ' Series not handled above are never faded.
            bForaZoom = False
        End If
        If bForaZoom Then
            Try
                If Not bdrawOpt Is Nothing Then
                    ' Fading keeps each colour's RGB and only replaces its alpha.
                    bdrawOpt.Color = Color.FromArgb(iAlphaFuera, bdrawOpt.Color)
                    bdrawOpt.Border.Color = Color.FromArgb(iAlphaFuera, bdrawOpt.Border.Color)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only reacts inside a vertical band that starts 63 pixels from the top and ends 43 pixels
    ''' above the bottom.
    ''' </summary>
    Private Sub ChartControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove
        Dim iX As Integer = e.X
        Dim iY As Integer = e.Y
        Try
            Const TOP_LIMIT As Integer = 63
            Dim BOTTOM_LIMIT As Integer = Me.ChartControl.Height - 43
            If ((e.Y >= TOP_LIMIT) And (e.Y <= BOTTOM_LIMIT)) Then
                ' The hit test always uses the band's bottom row as Y, so the lookup depends only
                ' on the pointer's horizontal position.
                Mouse_Coordenadas(iX, BOTTOM_LIMIT)
            End If
        Catch ex As Exception
            ' Depuración de errores
            DBG_Excepcion(False, "sxfrQH_RES", "ChartControl_MouseMove", "", "", ex.Message)
        End Try
    End Sub

    Private Sub Mouse_Coordenadas(ByVal X As Integer, ByVal Y As Integer)
        ' COORDENADAS_MOUSE keeps the last position, so a repeated event at the same spot does not
        ' run the hit test again.
        If Not (X = COORDENADAS_MOUSE.X And Y = COORDENADAS_MOUSE.Y) Then
            COORDENADAS_MOUSE.X = X
            COORDENADAS_MOUSE.Y = Y
            Try
                ' Runtime hit testing is on only around CalcHitInfo. DoEvents lets pending
                ' messages run first.
                Me.ChartControl.RuntimeHitTesting = True
                Application.DoEvents()
                Dim hitInfo As ChartHitInfo = Me.ChartControl.CalcHitInfo(X, Y)
                Dim pSelectedPoint As SeriesPoint = hitInfo.SeriesPoint
                Me.ChartControl.RuntimeHitTesting = False


                If Not pSelectedPoint Is Nothing Then
                    Dim dReal As Double = -1
                    Dim dModelo As Double = -1
                    Dim dExceso As Double = -1
                    Dim dGasto As Double = -1
                    Dim dFechaDesdeQH As Date = pSelectedPoint.DateTimeArgument
                    Dim dFechaHastaQH As Date = dFechaDesdeQH.AddMinutes(15)
                    ' Buscar datos del Qh

                    Dim psReal As Series = Me.ChartControl.Series("Real")
                    ' Finds the "Real" point that starts inside the hovered quarter [start, start
                    ' + 15 min). If none is found, the -1 start value becomes 0.
                    For Each sp As SeriesPoint In psReal.Points
                        Dim dArg As Date = sp.DateTimeArgument
                        If dArg >= dFechaDesdeQH And dArg < dFechaHastaQH Then
                            dReal = sp.Values(1)
                            Exit For
                        End If
                    Next
                    If dReal < 0 Then
                        dReal = 0
                    End If
                    Dim psModelo As Series = Me.ChartControl.Series("Modelo")
                    For Each sp As SeriesPoint In psModelo.Points
                        Dim dArg As Date = sp.DateTimeArgument
                        If dArg >= dFechaDesdeQH And dArg < dFechaHastaQH Then
                            dModelo = sp.Values(1)
                            Exit For
                        End If
                    Next
                    If dModelo < 0 Then
                        dModelo = 0
                    End If
                    ' Mostrar en pantalla
                    MuestraDatos(dFechaDesdeQH, dReal, dModelo)
                End If
            Catch ex As Exception
                DBG_Excepcion(False, "sxfrQH_RES", "Mouse_Coordenadas", "General", "", ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Looks up the quarter's row in dtQH by its time text. If no row matches, the labels and title
    ''' are left unchanged.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFechaQH As Date, ByVal dPotenciaMedia As Double, ByVal dModelo As Double)
        ' Datos de Consumo y CO2
        Dim sFilter As String = String.Format("FECHAHORA='{0}'", dFechaQH.ToString("yyyy-MM-dd HH:mm"))
        Dim rwQH() As DataRow

        rwQH = dtQH.Select(sFilter)
        Dim rwFila As DataRow = Nothing

        If rwQH.Length > 0 Then
            Dim dCoste As Double

            rwFila = rwQH(0)
            dCoste = rwFila.Item("Coste")


            Dim dKWCons, dCosteQh, dCO2Qh As Double
            Dim sDecimalesCO2 As String
            ' Obtenemos datos de CO2 del QH
            dCO2Qh = rwFila.Item("CO2")

            ' Actualizamos el título del Gráfico y de los datos de selección
            Dim sTitulo As String = dFechaQH.ToString(FMT_DIA_Y_FECHA)
            sTitulo = sTitulo.Substring(0, 1).ToUpper & sTitulo.Substring(1)

            ' The title is rebuilt from dTotCO2.
            sDecimalesCO2 = DecimalesCO2(dTotCO2)
            ' Se asigna el nuevo título con la actualización de la 
            ' cantidad de CO2 que representa el día...
            CType(ChartControl.Titles.Item(0), Title).Text = String.Format(TXT_QH_Linea1, sTitulo, dTotCO2.ToString(sDecimalesCO2))

            ' Borramos el texto de selección de leyenda
            lblSeleccion.Text = ""
            lblSeleccion2.Text = ""

            ' Obtenemos los datos de selección a mostrar
            Dim sDecimControl As String
            Dim sDecimCO2 As String
            Dim sDecimKwCons As String
            Dim sDecimEuros As String
            Dim sDecimPot As String
            Dim sDecimGND As String
            Dim iHora As Integer
            Dim iMinuto As Integer
            Dim iCuartoHora As Integer
            ' Potencia Media de la Hora
            Dim sMuestraPmediaEuros As String
            Dim sTextoLinea1 As String
            Dim sTextoLinea2Barra As String
            Dim sTextoLinea2 As String
            Try
                iHora = CInt(dFechaQH.ToString("HH"))
                iMinuto = CInt(dFechaQH.ToString("mm"))
                ' Quarter index within the day. For example, 13:40 gives 13 × 4 + 1 + 1 = 54.
                iCuartoHora = iHora * 4
                If iMinuto >= 15 Then iCuartoHora = iCuartoHora + 1
                If iMinuto >= 30 Then iCuartoHora = iCuartoHora + 1
                If iMinuto >= 45 Then iCuartoHora = iCuartoHora + 1

                If dPotenciaMedia < 0 Then
                    ' Buscamos la potencia media en el gráfico
                    dPotenciaMedia = 0
                    Dim psReal As Series = Me.ChartControl.Series("Real")
                    Try
                        ' When the value is negative, it is read from the "Real" point at that
                        ' index; if reading fails, it stays 0.
                        dPotenciaMedia = psReal.Points(iCuartoHora).Values.Item(1)
                    Catch ex As Exception

                    End Try
                End If

                ' Consumo en kWh a partir de la potencia media en kW
                dKWCons = dPotenciaMedia / 4
                dCosteQh = dCoste

                ' Fijamos decimales de para los datos de potencia
                ' media y consumo
                sDecimControl = DecimalesSegunValor(0)
                sDecimKwCons = DecimalesKWH(dPotenciaMedia)
                sDecimPot = DecimalesKWH(dKWCons)
                sDecimEuros = DecimalesEuros(dCosteQh)
                sDecimCO2 = DecimalesCO2(dCO2Qh)
                sDecimGND = DecimalesSegunValor(0)

                ' The first label uses a format from sTCS_ strings that takes the start time, end
                ' time (start + 15 min) and model value as {0}, {1} and {2}.
                sTextoLinea2Barra = sTCS_Horas & ": " & sTCS_KWDelModelo
                sMuestraPmediaEuros = ""
                ' The cost in brackets is shown only when OPC_INI_MostrarEuros is set; otherwise
                ' {2} is left empty.
                If OPC_INI_MostrarEuros Then
                    sMuestraPmediaEuros = "({0} {1}) "
                    sMuestraPmediaEuros = String.Format(sMuestraPmediaEuros, dCosteQh.ToString(sDecimEuros), FMT_Moneda_Simbolo)
                End If

                sTextoLinea2 = sTCS_PotenciaMediaEfectiva & ": {0} kW  /  " & _
                    sTCS_Consumo & ": {1} kWh {2}/  " & sTCS_CO2 & ": {3} kg  "

                sTextoLinea1 = String.Format(sTextoLinea2Barra,
                         dFechaQH.ToString(FMT_HORA),
                         dFechaQH.AddMinutes(15).ToString(FMT_HORA),
                         dModelo.ToString(sDecimControl))
                ' Each label is refreshed right after it is set, so it repaints while the mouse is
                ' still moving, before the message loop returns.
                lblSeleccion.Text = sTextoLinea1
                lblSeleccion.Refresh()

                sTextoLinea1 = String.Format(sTextoLinea2, dPotenciaMedia.ToString(sDecimKwCons),
                                dKWCons.ToString(sDecimPot),
                                sMuestraPmediaEuros,
                                dCO2Qh.ToString(sDecimCO2))
                lblSeleccion2.Text = sTextoLinea1
                lblSeleccion2.Refresh()

                ' Any error in formatting is ignored, which can leave the labels cleared.
                ChartControl.Refresh()

            Catch ex As Exception

            End Try

        End If

    End Sub

#End Region

End Class
