' Shows one week of quarter-hour active-energy readings for a grouping as three bar series:
' measured ("Real"), excess ("Exceso") and the difference between them ("Admitido"), with titles
' for the week, its totals and its daily averages. Each date change goes through CargaDatos, which
' clears the chart, asks the server for seven days of rows into dtQH, sets the Y axis maximum,
' adds one point per row to each series and then rebuilds the totals titles from the same table.
' Mouse moves over the chart are hit-tested horizontally, and the matching quarter hour's cost is
' written to lblSeleccion using dCosteKWH, the euros-per-kWh ratio computed when the totals are
' built. CustomDrawSeriesPoint colours each bar as it is drawn, and a timer that CargaDatos
' restarts checks, for today's week, the quarter hour after the last loaded point.
Imports DevExpress.XtraCharts

Public Class sxfrQH_QH_Semanal

    ''' <summary>
    ''' Taken from the key in Form_Load, so Key must be set before the form loads.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Private _IDAgrupacion As Integer = 0
    Private m_Key As String = ""
    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Set once a QH table has been received and drawn.
    ''' </summary>
    Private bCargarQH As Boolean = False
    ''' <summary>
    ''' Current Y axis maximum. CargaDatos resets it to 0 before each load, and the loading code
    ''' only raises it.
    ''' </summary>
    Private dMaximo_Grafico As Double = 1

    ''' <summary>
    ''' Time-band table. The "Real" bars use per-quarter-hour colours only when it has rows,
    ''' otherwise gray.
    ''' </summary>
    Private _Franjas As DataTable = New DataTable

    ''' <summary>
    ''' Quarter-hour rows for the displayed week, as returned by the server or zero-filled. Series
    ''' points, totals, averages and the export copy all come from it.
    ''' </summary>
    Private dtQH As DataTable = New DataTable

    Private dc As DataColumn

    ''' <summary>
    ''' Euros per kWh for the loaded week (total cost divided by total energy), used to price the
    ''' hovered quarter hour.
    ''' </summary>
    Private dCosteKWH As Double = 0
    Private sTipSeleccion As String = ""

    Private bActualizandoGraficoQH As Boolean = False

    ''' <summary>
    ''' Makes the first CargaDatos() call only clear this flag without loading, whichever event
    ''' triggers it.
    ''' </summary>
    Dim bPRIMER_CAMBIO_DIA As Boolean = True

    Dim iSplit As Integer = 140

    ''' <summary>
    ''' Both arrays have 96 entries, one per quarter hour of a day.
    ''' </summary>
    Dim dKW(95) As Double
    ''' <summary>
    ''' Indexed by the value mdlGeneral.QH_Desde_Hora returns for a point's time, when bars are
    ''' drawn.
    ''' </summary>
    Dim cColores(95) As System.Drawing.Color

    Dim dtModelo As DataTable

    Dim sNombreConsumoSinDefinir As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Dim sTituloHorasConsumo As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Dim sTCS_Horas As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Horas
    Dim sTCS_Máximo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Maximo
    Dim sTCS_Consumo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Consumo

    Dim sTituloChart_Fecha As String = My.Resources.UserMessages.DATA_MULTIQH_DefinicionDeSemana

    Dim bAñadiendoQH As Boolean = False

    Dim sConsumoXModelo As String = ""

    ''' <summary>
    ''' Base colour of the "Exceso" bars, lightened before use.
    ''' </summary>
    Dim cColorBarraOscura As Color = Color.Black

    ''' <summary>
    ''' Translucent vertical band over one day on the X axis. It is created hidden in Form_Load.
    ''' </summary>
    Private StrVertical_Centro As Strip
    Public Property PanelNumber As Integer = 0

    Private cl_Seleccion1 As ConstantLine
    Private cl_Seleccion2 As ConstantLine
    ''' <summary>
    ''' Text last written to lblSeleccion, so unchanged selections are not written again.
    ''' </summary>
    Private TITULO_ACTUAL As String = ""

#Region "Form"

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Removes this form's key from the shared collection of open forms. A form with an empty key
    ''' is never looked up.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And (cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) = True) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

#End Region

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)

        Call PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)

        ' VaciarDatos, called further down, replaces these three titles with the week heading and
        ' zero totals.
        CType(Me.ChartControl.Titles.Item(0), Title).Text = Me.lblTitulo1.Text
        CType(Me.ChartControl.Titles.Item(1), Title).Text = Me.lblTitulo2.Text
        CType(Me.ChartControl.Titles.Item(2), Title).Text = Me.lblTitulo3.Text
        CType(Me.ChartControl.Series.Item("Real"), Series).LegendText = Me.lblSerie1.Text
        CType(Me.ChartControl.Series.Item("Exceso"), Series).LegendText = Me.lblSerie3.Text
        CType(Me.ChartControl.Series.Item("Admitido"), Series).LegendText = Me.lblSerie4.Text

        CType(Me.ChartControl.Series.Item("Real"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Exceso"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Admitido"), Series).Points.Clear()

        Me.dteFecha.Properties.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_FECHA
        ' Editing uses the same date pattern as display, so the text does not change format when
        ' the editor gets focus.
        Me.dteFecha.Properties.EditFormat.FormatString = Me.dteFecha.Properties.DisplayFormat.FormatString

        Me.m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        MaximosVisibles_SegunDispositivos()

        Me.lblSeleccion.Text = ""

        Dim IncrementoX As Integer = 0

        IncrementoX = 12
        Dim W_Chart As Integer = Me.Width - IncrementoX

        ' Must run before the strip is added, because it clears every X axis strip.
        VaciarDatos()

        StrVertical_Centro = New Strip
        StrVertical_Centro.BeginInit()

        ' The band runs from 00:00 to 23:45, the start of the day's last quarter hour, of the date
        ' the editor holds at this moment.
        Dim d1 As Date = Me.dteFecha.DateTime.Date.AddMinutes(0)
        Dim d2 As Date = Me.dteFecha.DateTime.Date.AddMinutes(60 * 23 + 45)

        StrVertical_Centro.MinLimit.AxisValue = d1
        StrVertical_Centro.MaxLimit.AxisValue = d2

        StrVertical_Centro.Color = Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(225, Byte), Integer))

        StrVertical_Centro.ShowInLegend = False

        StrVertical_Centro.Name = "Seleccion"
        StrVertical_Centro.EndInit()

        Dim _diagram3D As XYDiagram = Me.ChartControl.Diagram

        StrVertical_Centro.Visible = False

        _diagram3D.AxisX.Strips.Add(StrVertical_Centro)

        ' Starts the view on the first day of the current week. If this raises EditValueChanged,
        ' that call uses up the one-time skip in CargaDatos(), and the call below does the actual
        ' load.
        Me.dteFecha.DateTime = DamePrimeroOUltimo_DeSemana(Now.Date, True)

        CargaDatos()
    End Sub

#Region "Sacar los datos de los eventos del MOUSE sobre el chart"

    Private Sub ChartControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove

        Dim _diagramAgenda As XYDiagram = Me.ChartControl.Diagram
        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        ' The hit test uses a fixed row near the bottom of the chart instead of the pointer's Y,
        ' so any pointer height finds the bar under its X position.
        y = Me.ChartControl.Height - 87

        ' Hit testing is switched on only for this one CalcHitInfo call and switched off again
        ' straight after.
        Me.ChartControl.RuntimeHitTesting = True
        Dim chi As ChartHitInfo = Me.ChartControl.CalcHitInfo(x, y)

        Me.ChartControl.RuntimeHitTesting = False
        Dim sp As SeriesPoint = chi.SeriesPoint

        If Not sp Is Nothing Then
            DrawPoint(chi)
        Else
            ' Away from a bar, the selection text and its cache are cleared together, so returning
            ' to the same bar writes the label again.
            TITULO_ACTUAL = ""
            lblSeleccion.Text = ""
        End If

    End Sub
    Private Sub BRRAME_Leyenda()
        ' Create a constant line with a specific value and represent it in the legend.
        Dim constantLine1 As New ConstantLine("Constant Line 1")
        CType(Me.ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(constantLine1)
        constantLine1.AxisValue = 4.5
        ' Create a strip with specific limits and represent it in the legend.
        Dim strip1 As New Strip("Strip 1")
        CType(Me.ChartControl.Diagram, XYDiagram).AxisY.Strips.Add(strip1)
        strip1.MaxLimit.AxisValue = 15
        strip1.MinLimit.AxisValue = 7.5
        strip1.ShowInLegend = True
        constantLine1.ShowInLegend = True
        constantLine1.LegendText = "Some Threshold"

        Me.ChartControl.Legend.Visible = True
        Me.ChartControl.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
        Me.ChartControl.Legend.AlignmentVertical = LegendAlignmentVertical.Top
        Me.ChartControl.Legend.Direction = LegendDirection.LeftToRight
        Me.ChartControl.Legend.EquallySpacedItems = True
        Me.ChartControl.Legend.HorizontalIndent = 4
        Me.ChartControl.Legend.VerticalIndent = 4
        Me.ChartControl.Legend.TextOffset = 4
        Me.ChartControl.Legend.MaxHorizontalPercentage = 50
        Me.ChartControl.Legend.MaxVerticalPercentage = 50
        Me.ChartControl.Legend.MarkerVisible = True
        Me.ChartControl.Legend.MarkerSize = New System.Drawing.Size(20, 20)
        Me.ChartControl.Legend.BackColor = Color.LightBlue
        Me.ChartControl.Legend.FillStyle.FillMode = FillMode.Empty
        Me.ChartControl.Legend.Border.Color = Color.DarkBlue
        Me.ChartControl.Legend.Border.Thickness = 2
        Me.ChartControl.Legend.Border.Visible = True
        Me.ChartControl.Legend.Shadow.Visible = True
        Me.ChartControl.Legend.Shadow.Color = Color.LightGray
        Me.ChartControl.Legend.Shadow.Size = 2
        Me.ChartControl.Legend.Antialiasing = False
        Me.ChartControl.Legend.Font = New Font(Me.Font.FontFamily.Name, 9, FontStyle.Bold)
        Me.ChartControl.Legend.TextColor = Color.DarkBlue
    End Sub
#End Region
#Region "vaciar titulos"

    Private Sub VaciarTitulos()
        Dim StringFormat_Moeda As String

        Dim TituloLinea2 As String
        Dim TituloLinea3 As String

        ' Heading shows the selected day and the day six days later, each with its first letter
        ' uppercased. This assumes the formatted day text is not empty, as Substring(0, 1) needs
        ' at least one character.
        Dim dt As Date = Me.dteFecha.DateTime.Date
        Dim sDia As String = dt.ToString(FMT_DIA_Y_FECHA)
        Dim sDia1 As String = dt.AddDays(6).ToString(FMT_DIA_Y_FECHA)
        sDia = sDia.Substring(0, 1).ToUpper() + sDia.Substring(1)
        sDia1 = sDia1.Substring(0, 1).ToUpper() + sDia1.Substring(1)
        CType(Me.ChartControl.Titles.Item(0), Title).Text = String.Format(sTituloChart_Fecha, sDia, sDia1)

        ' Zero totals are shown until data arrives, with or without the euro part depending on
        ' OPC_INI_MostrarEuros.
        StringFormat_Moeda = String.Format(FMT_FormatString_Moneda, 0)

        If OPC_INI_MostrarEuros Then
            TituloLinea2 = String.Format(TXT_QH_Multi_Linea2, TXT_GastoTOTAL, 0.ToString(DecimalesKWH(0)), StringFormat_Moeda)
        Else
            TituloLinea2 = String.Format(TXT_QH_Multi_Linea2_SinEuros, TXT_GastoTOTAL, 0.ToString(DecimalesKWH(0)))
        End If
        TituloLinea3 = TXT_QH_Multi_Linea3_A0
        CType(Me.ChartControl.Titles.Item(1), Title).Text = TituloLinea2
        CType(Me.ChartControl.Titles.Item(2), Title).Text = TituloLinea3
    End Sub

#End Region

    ''' <summary>
    ''' Resets the chart to an empty state: zero titles, no strips or constant lines on either axis,
    ''' and no points in the three series.
    ''' </summary>
    Private Sub VaciarDatos()
        VaciarTitulos()

        Dim _diagramAgenda As XYDiagram = Me.ChartControl.Diagram

        CType(_diagramAgenda.AxisY, AxisY).Strips.Clear()

        CType(_diagramAgenda.AxisX, AxisX).Strips.Clear()
        CType(_diagramAgenda.AxisY, AxisY).ConstantLines.Clear()

        CType(Me.ChartControl.Series.Item("Real"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Exceso"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Admitido"), Series).Points.Clear()

    End Sub
    Private Sub dteFecha_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dteFecha.ButtonClick
        ' The arrow buttons move the date by one day. The date change then raises
        ' EditValueChanged, which reloads the chart.
        Select Case e.Button.Kind
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Down, DevExpress.XtraEditors.Controls.ButtonPredefines.Left
                Me.dteFecha.DateTime = Me.dteFecha.DateTime.AddDays(-1)
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Up, DevExpress.XtraEditors.Controls.ButtonPredefines.Right
                Me.dteFecha.DateTime = Me.dteFecha.DateTime.AddDays(1)
        End Select
    End Sub

    ''' <summary>
    ''' Parameterless entry used by the date events. It loads only after the first call and only
    ''' while fMainForm reports a connection.
    ''' </summary>
    Private Sub CargaDatos()
        If Not bPRIMER_CAMBIO_DIA Then

            If fMainForm.EXISTE_CONEXION() = False Then
                Return
            End If

            CargaDatos(Me.dteFecha.DateTime)
        End If

        bPRIMER_CAMBIO_DIA = False
    End Sub
    Private Sub dteFecha_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteFecha.EditValueChanged
        CargaDatos()
    End Sub

    ''' <summary>
    ''' Full reload of the week that starts at dDia. It restarts the refresh timer, clears the
    ''' points, fetches the data, redraws and re-enables the date editor at the end.
    ''' </summary>
    Private Sub CargaDatos(ByVal dDia As Date)
        Me.Cursor = Cursors.WaitCursor
        bActualizandoGraficoQH = True

        ' Restarting a running timer pushes its next tick a full interval past this reload.
        If Not Me.tmrRepedirQH.Enabled Then
            Me.tmrRepedirQH.Enabled = True
        Else
            Me.tmrRepedirQH.Stop()
            Me.tmrRepedirQH.Start()
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The date editor stays disabled while loading, so date changes cannot start another load
        ' in the meantime.
        Me.dteFecha.Enabled = False

        ' Drops the time of day, so the request and the axis start at midnight.
        dDia = New Date(dDia.Year, dDia.Month, dDia.Day)

        VaciarTitulos()

        Dim dMaximoConsumo As Double = 0

        Me.ChartControl.BeginInit()

        CType(Me.ChartControl.Series.Item("Real"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Exceso"), Series).Points.Clear()
        CType(Me.ChartControl.Series.Item("Admitido"), Series).Points.Clear()

        Me.ChartControl.EndInit()

        Me.Cursor = Cursors.WaitCursor
        If fMainForm.tcpCliente.Connected Then
            ' Up to three requests for the seven days from dDia. The loop stops at the first
            ' non-Nothing table. If all three fail, the series stay empty and the totals stay at
            ' zero.
            For IntentoObtenerQH As Integer = 1 To 3
                dtQH = COMM_GET_PideQH_RAP(IDAgrupacion, dDia, dDia.AddDays(7), "S", "PAC")
                If Not dtQH Is Nothing Then Exit For
            Next
            ' Reset before the maximum is worked out again, so an earlier week's peak cannot keep
            ' the axis tall.
            dMaximo_Grafico = 0

            If Not dtQH Is Nothing Then
                Dim MaximoCambiado As Boolean = False
                ' The maximum has to be set before the points are added. While adding them,
                ' CargaDatos_ObtenerQH raises the axis only above dMaximo_Grafico.
                CargaDatos_EstableceMaximo(MaximoCambiado)
                CargaDatos_ObtenerQH(IDAgrupacion, dDia, MaximoCambiado)
                bCargarQH = True
            End If
        End If

        Me.ChartControl.BeginInit()

        Dim xrMinValue As DevExpress.XtraCharts.AxisRange = CType(Me.ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram).AxisX.Range
        ' X axis from dDia 00:00 to the start of the last quarter hour of the seventh day. For
        ' example, Monday 00:00 to Sunday 23:45.
        xrMinValue.MinValue = dDia
        xrMinValue.MaxValue = dDia.AddDays(7).AddMinutes(-15)
        Me.ChartControl.RefreshData()
        Me.ChartControl.EndInit()
        bActualizandoGraficoQH = False
        Me.dteFecha.Enabled = True
        Me.Cursor = Cursors.Default
        ' Refreshes the date heading and the selection text for the first hour of the selected
        ' date.
        ConstantLine_Recoloca()
    End Sub

    ''' <summary>
    ''' Sets the Y axis maximum to 110 % of the largest EActiva value. For example, a peak of 200
    ''' gives an axis top of 220. With no positive value, or without a grouping, the axis and the
    ''' flag are left as they are.
    ''' </summary>
    Private Sub CargaDatos_EstableceMaximo(ByRef bMaximoCambiado As Boolean)
        If Not dtQH Is Nothing Then
            If _IDAgrupacion > 0 Then
                'Evolución en la demanda horária en potencia activa
                Me.ChartControl.BeginInit()

                Dim dMaximo As Double = 0
                Dim dValor As Double
                For Each MinutoQH As DataRow In dtQH.Rows
                    dValor = CType(MinutoQH("EActiva"), Double)
                    If dValor > dMaximo Then dMaximo = dValor
                Next

                If dMaximo > 0 Then
                    Dim diagram As XYDiagram = Me.ChartControl.Diagram
                    If Not diagram Is Nothing Then
                        dMaximo_Grafico = (dMaximo * 1.1)
                        diagram.AxisY.Range.MaxValue = dMaximo_Grafico
                        bMaximoCambiado = True
                    End If
                End If

                Me.ChartControl.EndInit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns dtQH into series points. The date range is taken from dDia, while the grouping check
    ''' reads the _IDAgrupacion field.
    ''' </summary>
    Private Sub CargaDatos_ObtenerQH(ByVal IDAgrupacion As Integer, ByVal dDia As Date, ByVal bMaximoCambiado As Boolean)
        If Not dtQH Is Nothing Then
            If _IDAgrupacion > 0 Then
                Dim sDia As String = dDia.ToString(FMT_FECHA)
                Dim sDia1 As String = dDia.AddDays(6).ToString(FMT_FECHA)
                'Evolución en la demanda horária en potencia activa
                With Me.ChartControl
                    CType(.Titles.Item(0), Title).Text = String.Format(sTituloChart_Fecha, sDia, sDia1)

                    Try
                        Dim bCargarDatosQH As Boolean = False

                        ' An empty table is left empty and no placeholder rows are added.
                        If dtQH.Rows.Count = 0 Then
                            'NO CARGAR NADA, NI ESPERARSE. PORQUE DE ESTA MANERA SE INDICA (EN LA PRÓXIMA PETICIÓN) QUE VAIS A CARGAR TODO.
                        ElseIf dtQH.Rows.Count = 1 Then
                            ' A single row whose FechaHora is 2000-01-01, or is not a date at all,
                            ' is treated as a placeholder. It is removed and replaced by zero
                            ' rows.
                            If IsDate(dtQH.Rows(0)("FechaHora")) Then
                                If dtQH.Rows(0)("FechaHora") = New Date(2000, 1, 1) Then
                                    dtQH.Rows.RemoveAt(0)
                                    bCargarDatosQH = True
                                End If
                            Else
                                dtQH.Rows.RemoveAt(0)
                                bCargarDatosQH = True
                            End If
                        End If

                        If bCargarDatosQH Then
                            ' 24 * 28 = 672 rows, which is seven days of 96 quarter hours, each at
                            ' dDia plus n * 15 minutes and with every value at zero.
                            For n As Integer = 0 To (24 * 28 - 1)
                                Dim nrow As DataRow = dtQH.NewRow
                                nrow("FechaHora") = dDia.AddMinutes(n * 15)
                                nrow("EActiva") = 0
                                nrow("Exceso") = 0
                                nrow("Coste") = 0
                                nrow("CosteExceso") = 0
                                dtQH.Rows.Add(nrow)
                            Next
                        End If

                        Dim dMaximo_Diario As Double = 0

                        For Each MinutoQH As DataRow In dtQH.Rows
                            ' Rows with an unreadable date fall back to 2000-01-01, and
                            ' non-numeric values count as 0.
                            Dim dt As Date = New Date(2000, 1, 1)
                            Dim dValor As Double = 0
                            Dim dExceso As Double = 0
                            Dim dMaximo As Double = 0

                            If IsDate(MinutoQH("FechaHora")) Then
                                dt = CType(MinutoQH("FechaHora"), Date)
                            End If
                            If IsNumeric(MinutoQH("EActiva")) Then
                                dValor = CType(MinutoQH("EActiva"), Double)
                            End If
                            If IsNumeric(MinutoQH("Exceso")) Then
                                dExceso = CType(MinutoQH("Exceso"), Double)
                            End If

                            If dValor > dMaximo Then dMaximo = dValor

                            Dim p As SeriesPoint
                            p = New SeriesPoint(dt, dValor)
                            Me.ChartControl.Series.Item("Real").Points.AddRange(New SeriesPoint() {p})

                            p = New SeriesPoint(dt, dExceso)
                            Me.ChartControl.Series.Item("Exceso").Points.AddRange(New SeriesPoint() {p})


                            ' The admitted part is measured energy minus excess. For example, 50
                            ' kWh with 10 kWh of excess gives a 40 kWh bar.
                            p = New SeriesPoint(dt, dValor - dExceso)
                            Me.ChartControl.Series.Item("Admitido").Points.AddRange(New SeriesPoint() {p})

                            ' Any single reading above the current maximum raises the axis to
                            ' exactly that reading, with no 10 % margin.
                            If dMaximo > dMaximo_Grafico Then
                                dMaximo_Grafico = dMaximo
                                Dim diagram As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)
                                diagram.AxisY.Range.MaxValue = dMaximo_Grafico
                            End If
                        Next

                        ' Totals are built only after every row has been turned into points. If a
                        ' row fails, the exception is logged and the totals for this load are not
                        ' rebuilt.
                        CargaConsumos()
                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrQH_QH_Semanal", "CargaDatos_ObtenerQH", "Cargando QHs", "", ex.Message)
                    End Try
                End With
            End If
        End If
    End Sub

    Private Sub CargaConsumos()
        CargaConsumos(False)
    End Sub
    ''' <summary>
    ''' Rebuilds title 1 (week totals) and title 2 (daily averages). With bDatosACero set, title 2
    ''' shows the zero text and title 1 shows zero totals.
    ''' </summary>
    Private Sub CargaConsumos(ByVal bDatosACero As Boolean)
        Dim dConsumo As Double = 0
        Dim dEuros As Double = 0
        Dim dt As Date
        Dim dKVA As Double = 0
        Dim dExceso As Double = 0
        Dim dCosteExceso As Double = 0
        Dim sDec As String = DecimalesSegunValor(0)
        Dim sDecE As String = DecimalesEuros(0)
        Dim sDecE_Admitido As String = DecimalesEuros(0)
        Dim sConsumo As String

        Dim n As Integer

        Dim sTituloLinea As String


        Dim bSinDatos As Boolean
        dt = Me.dteFecha.DateTime.Date

        n = 0
        bSinDatos = True
        If bDatosACero Then
            CType(Me.ChartControl.Titles.Item(2), Title).Text = TXT_QH_Multi_Linea3_A0
        Else
            ObtenerConsumos(dConsumo, dEuros, dKVA, dExceso)
            ' Kept for pricing hovered bars. For example, 30 euros over 150 kWh gives 0.2 per kWh.
            ' With zero energy the previous ratio stays.
            If dConsumo > 0 Then dCosteKWH = dEuros / dConsumo

            ' The averages are per day of 96 rows, zero-filled rows included. For example, 1344
            ' kWh over 672 rows gives 192 a day. With no rows, both averages stay 0.
            n = dtQH.Rows.Count

            Dim dConsumoMedio As Double = 0
            Dim dEurosMedio As Double = 0
            Dim sConsumoMedio As String = ""
            If n > 0 Then
                dConsumoMedio = dConsumo / n * 96
                dEurosMedio = dEuros / n * 96
            End If
            If Not Double.IsNaN(dConsumoMedio) Then
                bSinDatos = False
                sConsumoMedio = dConsumoMedio.ToString(DecimalesKWH(dConsumoMedio))
            End If

            Dim sEurosMedio As String = ""
            If Not Double.IsNaN(dEurosMedio) Then
                bSinDatos = False
                sEurosMedio = String.Format(FMT_FormatString_Moneda, dEurosMedio)
            End If
            Dim sLinea As String
            ' Zero averages, or both averages being NaN, show the zero text instead of the
            ' formatted line.
            If bSinDatos OrElse (dEurosMedio = 0 And dConsumoMedio = 0) Then
                sLinea = TXT_QH_Multi_Linea3_A0
            Else
                If OPC_INI_MostrarEuros Then
                    sLinea = String.Format(TXT_QH_Multi_Linea3, sConsumoMedio, sEurosMedio)
                Else
                    sLinea = String.Format(TXT_QH_Multi_Linea3_SinEuros, sConsumoMedio)
                End If
            End If

            CType(Me.ChartControl.Titles.Item(2), Title).Text = sLinea
        End If

        ' Title 1 shows the week's total energy and, when OPC_INI_MostrarEuros is set, its cost.
        sConsumo = String.Format(FMT_FormatString_Moneda, dEuros)

        If OPC_INI_MostrarEuros Then
            sTituloLinea = String.Format(TXT_QH_Multi_Linea2, TXT_GastoTOTAL, dConsumo.ToString(DecimalesKWH(dConsumo)), sConsumo)
        Else
            sTituloLinea = String.Format(TXT_QH_Multi_Linea2_SinEuros, TXT_GastoTOTAL, dConsumo.ToString(DecimalesKWH(dConsumo)))
        End If

        CType(Me.ChartControl.Titles.Item(1), Title).Text = sTituloLinea
    End Sub
    ''' <summary>
    ''' Sums four columns over every row of dtQH. When dtQH is not a DataTable (for example
    ''' Nothing), all four results stay 0.
    ''' </summary>
    Private Sub ObtenerConsumos(ByRef dKW As Double, ByRef dEuros As Double, ByRef dExceso As Double, ByRef dCosteExceso As Double)
        dKW = 0
        dEuros = 0
        dExceso = 0
        dCosteExceso = 0
        If TypeName(dtQH) = "DataTable" Then
            For Each nRow As DataRow In dtQH.Rows
                dKW += nRow("EActiva")
                dEuros += nRow("Coste")
                dExceso += nRow("Exceso")
                dCosteExceso += nRow("CosteExceso")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Called for each bar as it is drawn. The bar colour depends on the series and, for "Real", on
    ''' the colour stored for that quarter hour.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint
        Dim s As Series = e.Series
        Dim color_ As System.Drawing.Color
        Dim dt As Date
        dt = e.SeriesPoint.DateTimeArgument
        Dim HoraSerie As Integer = mdlGeneral.QH_Desde_Hora(dt)
        color_ = cColores(HoraSerie)
        Dim color1 As System.Drawing.Color
        Dim color2 As System.Drawing.Color
        Dim colorBorde As System.Drawing.Color
        Dim colorOscuro As Color
        color1 = Nothing
        color2 = Nothing
        colorBorde = Nothing
        colorOscuro = Nothing
        ' Excess bars are drawn solid in a lightened shade of cColorBarraOscura, with a slightly
        ' less lightened border.
        If s.Name = "Exceso" Then
            Dim doptions As BarDrawOptions = TryCast(CType(e, CustomDrawSeriesEventArgs).SeriesDrawOptions, BarDrawOptions)
            doptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            color1 = mdlGUI.AclaraColor(cColorBarraOscura, 50)
            doptions.Color = color1
            doptions.Border.Color = mdlGUI.AclaraColor(cColorBarraOscura, 30)
        ElseIf s.Name = "Real" Then
            Dim dtFranjas As DataTable = Me._Franjas
            Dim esConsumoSinAsignar As Boolean = True
            Dim franjaColor As System.Drawing.Color = System.Drawing.Color.Gray
            Dim mValor As Double = 0
            ' The per-quarter-hour colour is used only when the band table has rows and the
            ' diagram exists. Otherwise the bar keeps gray and is treated as unassigned.
            If ((Not Me._Franjas Is Nothing) AndAlso (Me._Franjas.Rows.Count > 0)) Then
                Dim diagram As XYDiagram = Me.ChartControl.Diagram
                If Not diagram Is Nothing Then
                    franjaColor = color_
                    esConsumoSinAsignar = False
                    Try
                        mValor = e.SeriesPoint.Values(0)
                    Catch ex As Exception
                        Call mdlGeneral.DBG_Excepcion(False, "sxfrQH_QH_Semanal", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo Real", "", ex.Message)
                    End Try
                End If
            End If
            ' Only bars with a positive value get the gradient. Zero-height bars keep the series'
            ' default look.
            If mValor > 0 Then
                ' Unassigned bars start dark and fade to gray. Assigned bars start with their band
                ' colour and fade to a shade darkened twice.
                If esConsumoSinAsignar Then
                    color2 = franjaColor
                    color1 = mdlGUI.OscureceColor(mdlGUI.OscureceColor(franjaColor))
                Else
                    color1 = franjaColor
                    color2 = mdlGUI.OscureceColor(mdlGUI.OscureceColor(franjaColor))
                End If
                colorBorde = mdlGUI.OscureceColor(franjaColor)
                Dim doptions As BarDrawOptions = TryCast(CType(e, CustomDrawSeriesEventArgs).SeriesDrawOptions, BarDrawOptions)
                doptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
                Dim options As RectangleGradientFillOptions = TryCast(doptions.FillStyle.Options, RectangleGradientFillOptions)
                options.Color2 = color2
                If esConsumoSinAsignar Then
                    options.GradientMode = RectangleGradientMode.LeftToRight
                Else
                    options.GradientMode = RectangleGradientMode.LeftToRight
                End If
                doptions.Color = color1
                doptions.Border.Color = colorBorde
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the hovered quarter hour's time range and its cost, consumption times dCosteKWH, to
    ''' lblSeleccion. Any error leaves the label unchanged.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFechaQH As Date, ByVal dConsumo As Double, ByVal dExceso As Double, ByVal dNoUsado As Double)
        Dim dFactuado As Double
        Dim dEurosCostoExceso As Double
        Dim dEurosNoUsado As Double

        Try
            Dim H As Integer
            Dim M As Integer

            H = dFechaQH.ToString("HH")
            M = dFechaQH.ToString("mm")

            ' Quarter-hour index within the day. For example, 13:40 gives 13 * 4 + 2 = 54.
            Dim CuartoDeHora As Integer = H * 4
            If M >= 15 Then CuartoDeHora += 1
            If M >= 30 Then CuartoDeHora += 1
            If M >= 45 Then CuartoDeHora += 1

            ' A negative consumption falls back to the value of the "Real" point at that index. If
            ' there is no such point, it stays 0.
            If dConsumo < 0 Then
                dConsumo = 0
                'Esto puede ocurrir cuando clicamos cuando los datos están a cero (mensaje de petición, etc...)
                Dim sReal As Series
                sReal = Me.ChartControl.Series.Item("Real")
                Try
                    dConsumo = sReal.Points(CuartoDeHora).Values(0)
                Catch ex As Exception

                End Try
            End If

            dEurosCostoExceso = dExceso * Me.dCosteKWH
            dEurosNoUsado = dNoUsado * Me.dCosteKWH
            dFactuado = dConsumo * Me.dCosteKWH

            Dim sDec As String = DecimalesSegunValor(0)
            Dim sDecT As String = DecimalesSegunValor(0)
            Dim sDecM As String = DecimalesSegunValor(0)
            Dim sDecM_Admitido As String = DecimalesSegunValor(0)

            Dim sConsumo As String = DecimalesSegunValor(0)
            Dim sFactuado As String = DecimalesEuros(dFactuado)
            Dim sContratado As String = DecimalesSegunValor(0)

            ' The format uses only placeholders {2} and {3}, the cost and the currency symbol. The
            ' date and hour arguments passed below do not appear in the text.
            Dim TituloChartParaSeleccion_Consumo As [String] = sTCS_Horas + " " + sTCS_Consumo + ": {2} {3}"

            Dim sTituloSeleccion As String = String.Format(TituloChartParaSeleccion_Consumo, _
                                                           dFechaQH.ToString(FMT_FECHA_Y_HORA), _
                                                           dFechaQH.AddMinutes(60).ToString(FMT_HORA), _
                                                           dFactuado.ToString(sFactuado), _
                                                           FMT_Moneda_Simbolo)

            ' The label is written only when the text changes, so moving the pointer within one
            ' bar does not reassign it.
            If sTituloSeleccion <> Me.TITULO_ACTUAL Then
                Me.TITULO_ACTUAL = sTituloSeleccion
                Me.lblSeleccion.Text = sTituloSeleccion
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs ObtenerDatos for midnight of the selected date, which refreshes the date heading and
    ''' the selection text for that first hour.
    ''' </summary>
    Private Sub ConstantLine_Recoloca()
        Dim dPot As Double = -1
        Dim dKW As Double = -1
        Dim dt As Date = Me.dteFecha.DateTime.Date
        ObtenerDatos(dt, dPot)
    End Sub

    Private Sub tmrRepedirQH_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRepedirQH.Tick
        ' The timer is stopped while the tick runs and started again at the end, so ticks do not
        ' overlap.
        Me.tmrRepedirQH.Enabled = False

        Try
            ' Runs only when the selected date is today, or yesterday during the first quarter
            ' hour after midnight.
            If Me.dteFecha.DateTime.Date = Date.Today Or (Me.dteFecha.DateTime.Date = Date.Today.AddDays(-1) And Now.Hour = 0 And Now.Minute < 15) Then
                Dim sReal As Series
                sReal = Nothing
                Try
                    sReal = Me.ChartControl.Series.Item("Real")
                Catch ex As Exception
                    mdlGeneral.DBG_Excepcion(False, "sxfrQH_Semanal", "tmrRepedirQH_Tick", "sReal = ChartControl.Series...", "", ex.Message)
                End Try
                If Not sReal Is Nothing Then
                    Dim dt As DateTime
                    ' With no points, the request would start at the selected date. Otherwise it
                    ' starts 15 minutes after the last "Real" point. For example, a last point at
                    ' 10:30 gives 10:45.
                    If sReal.Points.Count = 0 Then
                        dt = Me.dteFecha.DateTime
                    Else
                        Dim nLastPoint As Integer = sReal.Points.Count - 1
                        Dim pLastPoint As SeriesPoint = sReal.Points.Item(nLastPoint)

                        dt = pLastPoint.DateTimeArgument

                        dt = dt.AddMinutes(15)
                    End If

                    ' Only a start time that falls on the selected date is passed on. A start time
                    ' that has moved into the next day is not.
                    If dt.Date = Me.dteFecha.DateTime.Date Then
                        Call PedirQHDesde(dt)
                    End If

                End If
            End If

        Catch ex As Exception

        End Try

        Me.tmrRepedirQH.Enabled = True 'Para que vuelva a funcionar dentro de X segundos...

    End Sub

    Private Sub PedirQHDesde(ByVal dDesde As Date)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

#Region "Maximos / Consumos"

    Private Sub chkMaximos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaximos.CheckedChanged

    End Sub

    Private Sub chkConsumo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConsumo.CheckedChanged

    End Sub

    ''' <summary>
    ''' The maximums check box is always cleared and disabled.
    ''' </summary>
    Private Sub MaximosVisibles_SegunDispositivos()
        Me.chkMaximos.Checked = False
        Me.chkMaximos.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' A double click goes through the same guarded CargaDatos() as a date change.
    ''' </summary>
    Private Sub dteFecha_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dteFecha.MouseDoubleClick
        CargaDatos()
    End Sub

#Region "Botón de ayuda"

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects the button's super tooltip to have at least two items, a title first and then a
        ' text item, and shows them as a hint.
        Dim SP As DevExpress.Utils.SuperToolTip = Me.ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim TTTip As DevExpress.Utils.ToolTipTitleItem = SP.Items(0)
        Dim TTItem As DevExpress.Utils.ToolTipItem = SP.Items(1)
        Me.ToolTipController1.ShowHint(TTItem.Text, TTTip.Text)
    End Sub

#End Region
#Region "boton MDI"


    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing the button starts a drag that carries this form itself, with the Move effect.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#End Region
    ''' <summary>
    ''' Converts the hit point to a chart date. Only dates from the selected date up to, but not
    ''' including, seven days later update the selection.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)
        Dim _diagramAgenda As XYDiagram = Me.ChartControl.Diagram
        Dim _diagramAgendaCoordinates As DiagramCoordinates = CType(_diagramAgenda, XYDiagram2D).PointToDiagram(chi.HitPoint)

        Dim dtSerie As Date = _diagramAgendaCoordinates.DateTimeArgument

        Dim dtFechaDesde As Date = Me.dteFecha.DateTime
        Dim dtFechaHasta As Date = dtFechaDesde.AddDays(7)

        If dtSerie >= dtFechaDesde And dtSerie < dtFechaHasta Then
            Dim dConsumo1 As Double = -1
            Dim dt As Date
            dt = _diagramAgendaCoordinates.DateTimeArgument
            ObtenerDatos(dt, dConsumo1)

            Me.ChartControl.Refresh()
            Me.lblSeleccion.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Takes the first "Real" point whose time is at or after dFecha and less than 60 minutes
    ''' later. For example, hovering at 10:07 picks the 10:15 point. With dPotencia at 0, a positive
    ''' consumption all goes to dExceso and dNoUsado stays 0.
    ''' </summary>
    Private Sub ObtenerDatos(ByRef dFecha As Date, ByVal dConsumo As Double)
        Dim dExceso As Double = 0
        Dim dt As Date
        Dim dNoUsado As Double = 0
        dt = dFecha.AddMinutes(60)

        Dim sReal As Series
        sReal = Me.ChartControl.Series.Item("Real")

        Dim spReal As SeriesPoint
        Dim ptReal As Date
        For Each spReal In sReal.Points
            ptReal = spReal.DateTimeArgument
            If ptReal >= dFecha And ptReal < dt Then
                dConsumo = spReal.Values(0)
                Exit For
            End If
        Next
        ' No matching point, or a negative value, is passed on as zero consumption.
        If dConsumo < 0 Then
            dConsumo = 0
        End If

        Dim dPotencia As Double
        dPotencia = 0

        If dPotencia > dConsumo Then
            dNoUsado = dPotencia - dConsumo
        ElseIf dPotencia < dConsumo Then
            dExceso = dConsumo - dPotencia
        End If
        Me.EstableceLabelDeFechas()
        Call Me.MuestraDatos(dFecha, dConsumo, dExceso, dNoUsado)
    End Sub

    Private Sub EstableceLabelDeFechas()
        Dim dt As Date = Me.dteFecha.DateTime.Date
        Dim sDia As String = dt.ToString(FMT_DIA_Y_FECHA)
        Dim sDia1 As String = dt.AddDays(6).ToString(FMT_DIA_Y_FECHA)
        sDia = sDia.Substring(0, 1).ToUpper() + sDia.Substring(1)
        sDia1 = sDia1.Substring(0, 1).ToUpper() + sDia1.Substring(1)
        CType(Me.ChartControl.Titles.Item(0), Title).Text = String.Format(sTituloChart_Fecha, sDia, sDia1)
    End Sub

#Region "Vista previa y exportar a PDF"

    ''' <summary>
    ''' Returns a copy of dtQH, or an empty table when nothing has been loaded, named after the form
    ''' caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos As Object
        Get
            Dim dt As DataTable = New DataTable
            If Not Me.dtQH Is Nothing Then
                dt = Me.dtQH.Copy
            End If
            dt.TableName = Me.Caption
            Return dt
        End Get
    End Property

#End Region

#Region "Property"

    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal Value As Integer)
            _IDAgrupacion = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps straight to the form's Text.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Title and text colours are applied again on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)
    End Sub
End Class
