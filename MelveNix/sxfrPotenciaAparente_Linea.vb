''' <summary>
''' Plots one device's apparent power as a line over time, reading the DataTable that the shared
''' collection cllPidiendo_Medidas holds under the device ID. A one-second timer drives the chart.
''' On the first tick that finds rows it draws the whole table. Later ticks add only rows newer than
''' the last plotted point and drop points that fall outside a time window chosen by the device's
''' reception mode. Each tick that adds points also rescales the Y axis from the table, sets the X
''' range, and moves a dashed constant line and the two titles to the newest point. Closing the form
''' unregisters its Key from cllFormsAbiertos and calls Dispositivo_NoPedir for the device.
''' </summary>
Public Class sxfrPotenciaAparente_Linea
    'variables generales del formulario
    Private m_IDCliente As Integer = 0 'idcliente
    ''' <summary>
    ''' Its string form is the key into cllPidiendo_Medidas. Zero or less means nothing is read, and
    ''' the series is emptied when the form is shown.
    ''' </summary>
    Private _IDDispositivo As Integer = 0 'idinstalacion, para no complicarnos
    ''' <summary>
    ''' Used in three places: as the entry removed from cllFormsAbiertos on close, as the source of
    ''' the client ID in Form_Load, and as the text shown in the status bar.
    ''' </summary>
    Private m_Key As String = "" 'id que se pintan en la barra de estado
    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Name of the data-row column whose value becomes each point's Y value.
    ''' </summary>
    Private sVALOR_A_MOSTRAR As String = "PAparente"
    ''' <summary>
    ''' Unit text inserted into the second chart title by PintaLineaAlFinal.
    ''' </summary>
    Private _ETIQUETA As String = "kVA"
    Private sTipSeleccion As String = ""
    ''' <summary>
    ''' Width in minutes of the visible X window. Every tick recomputes it from the reception mode,
    ''' so this initial value is never used for trimming.
    ''' </summary>
    Private iMinutos As Integer = 5
    ''' <summary>
    ''' Switches the timer from a full load to incremental appends. It is set only after a full load
    ''' has put points on the series and the X range was available.
    ''' </summary>
    Private bMedidasAnterioresPintadas As Boolean = False
    Private _PanelNumber As Integer = 0

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property
    Public Property IDDispositivo() As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(ByVal value As Integer)
            _IDDispositivo = value
        End Set
    End Property
    Public Property Caption() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a copy of the device's shared table, so callers can change it without touching the
    ''' collection. When there is no device, no entry, or the cast fails (logged), it returns an
    ''' empty table. In every case the table is named after the form caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtDatos As New DataTable()

            If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                Dim dtDatosAuxiliar As DataTable = Nothing
                Try
                    dtDatosAuxiliar = DirectCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)
                    If dtDatosAuxiliar IsNot Nothing Then
                        dtDatos = dtDatosAuxiliar.Copy()
                    End If
                Catch ex As Exception

                    Call mdlGeneral.DBG_Excepcion(True, "sxfrPotenciaAparente_Linea", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                End Try
            End If
            dtDatos.TableName = Me.Caption

            Return dtDatos
        End Get
    End Property
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call CerrarVentana()
    End Sub
    ''' <summary>
    ''' Does nothing unless the form is registered under a non-empty Key. Because the entry is
    ''' removed here, a second call, such as the one from FormClosed after an explicit call, also
    ''' does nothing.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)


            ' Polling for the device is stopped only when the form was registered, so an
            ' unregistered form leaves the device's requests alone.
            Call Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bVaciar As Boolean = False

        If _IDDispositivo <= 0 Then bVaciar = True

        If bVaciar Then
            ' Without a device there is nothing to poll, so any points the series already holds
            ' are cleared.
            ChartControl.Series.Item("Valores").Points.Clear()
        End If

    End Sub
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        Call PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' The titles start with the two labels' text. PintaLineaAlFinal later replaces both with
        ' the last point's date and value.
        DirectCast(ChartControl.Titles(0), DevExpress.XtraCharts.Title).Text = lblTitulo1.Text
        DirectCast(ChartControl.Titles(1), DevExpress.XtraCharts.Title).Text = lblTitulo2.Text

        Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
        If DWH IsNot Nothing Then
            DWH.AxisY.Label.EndText = " kVA"
        End If

        ' Needs Key to be assigned before the form loads.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)


        Dim X As Integer
        Dim Y As Integer

        ChartControl.Location = New System.Drawing.Point(0, 0)
        ' The chart is moved to the top-left first, so Top is 0 in the next line. Example: an
        ' 800x600 form gives a chart of 792x570.
        X = Me.Width - 8
        Y = Me.Height - (ChartControl.Top + 30)

        ChartControl.Size = New System.Drawing.Size(X, Y)

        DirectCast(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTextoTipAyuda_Medidas


        ' Placeholder Y range of 0 to 1.1 until the first data arrives and the timer rescales it.
        If AxisYRange IsNot Nothing Then
            AxisYRange.SetMinMaxValues(0, 1.1)
        End If


        ' The timer starts last, so its first tick sees the titles, axis text and layout already
        ' set.
        tmr1Segundo.Enabled = True
    End Sub
    ''' <summary>
    ''' Both axis-range helpers return Nothing when the diagram is not a SwiftPlotDiagram, and every
    ''' caller checks for that.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If DWH IsNot Nothing Then
                Return DWH.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If DWH IsNot Nothing Then
                Return DWH.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private Shared intervalsCount As Integer = 6
    ''' <summary>
    ''' Each tick runs one of two branches, the first full load or the later incremental append, and
    ''' then, only if this tick added points, rescales both axes and refreshes.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick
        Dim Series As DevExpress.XtraCharts.Series = ChartControl.Series("Valores")
        If Series IsNot Nothing Then
            Dim FechaMaxima As Date
            Dim FechaMinima As Date

            Dim Punto As DevExpress.XtraCharts.SeriesPoint

            Dim dtDatos As DataTable


            Dim intQuantity As Integer = 100

            Dim TiempoDeRecepcion As enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)

            Dim DateTimeGridAlignment As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
            Dim DateTimeMeasureUnit As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
            Dim SegundosDelDispositivo As Integer = DEV_SegundosParaDispositivo(_IDDispositivo)
            Dim Medidas_Cada_X_Segundos As Integer = DEV_MedidasCadaXSegundos(_IDDispositivo)

            ' 60 minutes is the window for SIN_RECEPCION, which also keeps the hour grid and
            ' minute measure unit declared above.
            iMinutos = 60

            intQuantity = Medidas_Cada_X_Segundos * 1000

            Select Case TiempoDeRecepcion
                Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                Case enTiempoDeRecepcionDeMedidas.Instantaneo
                    DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                    DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
                    ' Instantaneous readings get a 5-minute window with a minute grid and second
                    ' measure unit. The three slower modes use 300 minutes.
                    iMinutos = 5
                Case enTiempoDeRecepcionDeMedidas.Minuto
                    DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
                    DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                    iMinutos = 300
                Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                    iMinutos = 300
                Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                    iMinutos = 300
            End Select

            Dim bPintar As Boolean = False


            dtDatos = Nothing

            'comprobar si hay medidas anteriores, pintar. (solo una)
            If bMedidasAnterioresPintadas = False Then
                If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        ' If the stored item is not a DataTable, TryCast gives Nothing and Copy
                        ' throws. The empty Catch swallows it, the flag stays False, and the next
                        ' tick tries the full load again.
                        dtDatos = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                        If dtDatos IsNot Nothing AndAlso dtDatos.Rows.Count > 0 Then
                            ' BeginUpdate and EndUpdate wrap the loop so the chart redraws once
                            ' for the whole batch.
                            ChartControl.Series.Item("Valores").Points.BeginUpdate()

                            For Each datasRow As DataRow In dtDatos.Rows
                                Dim dateParaEje As Date
                                Dim dValor As Double = 0
                                If IsDate(datasRow("FechaHoraReal")) Then
                                    dateParaEje = CDate(datasRow("FechaHoraReal"))

                                    ' Rows with a valid date but a non-numeric value are plotted
                                    ' at 0. Rows without a valid date are skipped.
                                    If IsNumeric(datasRow(sVALOR_A_MOSTRAR)) Then dValor = CDbl(datasRow(sVALOR_A_MOSTRAR))

                                    Punto = New DevExpress.XtraCharts.SeriesPoint(dateParaEje, dValor)
                                    Series.Points.Add(Punto)

                                    bPintar = True

                                End If
                            Next


                            ChartControl.Series.Item("Valores").Points.EndUpdate()

                            If AxisXRange IsNot Nothing AndAlso Series.Points.Count > 0 Then
                                bMedidasAnterioresPintadas = True


                                ' The window ends at the last point added, which is the table's
                                ' last dated row. Example: last point at 10:00 in Instantaneo mode
                                ' gives an X range of 09:55 to 10:00.
                                FechaMaxima = Series.Points(Series.Points.Count - 1).DateTimeArgument
                                FechaMinima = FechaMaxima.AddMinutes(-iMinutos)

                                ChartControl.BeginInit()

                                AxisXRange.SetMinMaxValues(FechaMinima, FechaMaxima)

                                ChartControl.EndInit()
                            End If

                        End If
                    Catch ex As Exception

                    End Try
                End If
            Else

                'Solo pintaremos las que sean mayores que el maximo.

                If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        dtDatos = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                        If dtDatos IsNot Nothing AndAlso dtDatos.Rows.Count > 0 Then

                            'establecer la fecha de la última
                            If Series.Points.Count > 0 Then
                                ' An empty series falls back to year 1, so the filter below
                                ' accepts every row.
                                FechaMaxima = Series.Points(Series.Points.Count - 1).DateTimeArgument
                            Else
                                FechaMaxima = New Date(1, 1, 1)
                            End If


                            ' Keeps rows strictly newer than the last plotted point, sorted
                            ' ascending, so after the loop FechaMaxima is the newest added date.
                            ' Dates are formatted without a time zone.
                            Dim dtDatosFiltrados As DataRow() = dtDatos.Select(String.Format("FechaHoraReal>'{0}'", FechaMaxima.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")

                            If dtDatosFiltrados.Length > 0 Then


                                For Each datasRow As DataRow In dtDatosFiltrados
                                    Dim dateParaEje As Date
                                    Dim dValor As Double = 0
                                    If IsDate(datasRow("FechaHoraReal")) Then
                                        dateParaEje = CDate(datasRow("FechaHoraReal"))
                                        FechaMaxima = dateParaEje

                                        If IsNumeric(datasRow(sVALOR_A_MOSTRAR)) Then dValor = CDbl(datasRow(sVALOR_A_MOSTRAR))

                                        Punto = New DevExpress.XtraCharts.SeriesPoint(dateParaEje, dValor)

                                        Series.Points.Add(Punto)

                                        bPintar = True
                                    End If
                                Next

                                FechaMinima = FechaMaxima.AddMinutes(-iMinutos)


                                ' Counts points older than the window start. All appended points
                                ' are at least as new as FechaMinima, so they are never counted.
                                Dim iPosicionMinimo As Integer = 0
                                For Each p As DevExpress.XtraCharts.SeriesPoint In Series.Points
                                    If p.DateTimeArgument < FechaMinima Then
                                        iPosicionMinimo += 1
                                    End If
                                Next

                                ' Steps back one so the newest old point is kept and the line
                                ' still enters from the left edge. Example: points at 09:53,
                                ' 09:54, 09:56 and 10:00 with a start of 09:55 give a count of 2,
                                ' reduced to 1, so only 09:53 is removed. With no old points the
                                ' count becomes -1 and nothing is removed.
                                If iPosicionMinimo < Series.Points.Count Then iPosicionMinimo -= 1

                                If iPosicionMinimo > 0 Then
                                    Series.Points.RemoveRange(0, iPosicionMinimo)
                                    ' The X range is reset only when points were trimmed, with 5
                                    ' seconds of space after the newest point.
                                    AxisXRange.SetMinMaxValues(FechaMinima, FechaMaxima.AddSeconds(5))
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        Call DBG_Excepcion(True, "sxfPotenciaAparente_Linea", "tmr1Segundo.Tick", "", "", ex.Message)
                    End Try
                End If
            End If


            If bPintar Then
                'Axis X (no la Y)
                Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram = DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)

                ' Grid alignment and measure unit are assigned only when they differ from the
                ' chart's current values.
                If DWH.AxisX.DateTimeGridAlignment <> DateTimeGridAlignment Then DWH.AxisX.DateTimeGridAlignment = DateTimeGridAlignment

                If DWH.AxisX.DateTimeMeasureUnit <> DateTimeMeasureUnit Then DWH.AxisX.DateTimeMeasureUnit = DateTimeMeasureUnit

                DWH.AxisX.Visible = True


                'Este DataTable tiene que venir contituido con las piezas que hay en los puntos.
                If dtDatos IsNot Nothing Then
                    Try
                        If dtDatos.Rows.Count > 0 Then
                            ' Updates the titles and the constant line to the series' last point
                            ' before the axes are rescaled.
                            PintaLineaAlFinal()

                            Dim dValorMaximo As Double = 0
                            ' -1 marks the minimum as not yet set. The first numeric value
                            ' replaces it.
                            Dim dValorMinimo As Double = -1
                            Dim dValor As Double = 0
                            For Each datasRow As DataRow In dtDatos.Rows
                                If IsNumeric(datasRow(sVALOR_A_MOSTRAR)) Then
                                    dValor = CDbl(datasRow(sVALOR_A_MOSTRAR))

                                    If dValorMinimo < 0 Then dValorMinimo = dValor

                                    If dValor > dValorMaximo Then dValorMaximo = dValor
                                    If dValor < dValorMinimo Then dValorMinimo = dValor
                                End If
                            Next

                            ' The Y range comes from every row in the table, not just the visible
                            ' points. Example: values 4 and 10 give 3.6 to 11. All zeros give 0 to
                            ' 1.
                            If dValorMaximo = 0 Then
                                dValorMaximo = 1
                            Else
                                dValorMaximo = dValorMaximo * 1.1
                            End If

                            If dValorMinimo < 0 Then dValorMinimo = 0
                            dValorMinimo = dValorMinimo * 0.9


                            AxisYRange.SetMinMaxValues(dValorMinimo, dValorMaximo)

                            ' The X range uses the table's last row. Its start is that time minus
                            ' SegundosDelDispositivo. Its end adds 5 s, 2 min, 10 min or 30 min by
                            ' mode, and SIN_RECEPCION leaves the end unchanged.
                            Dim row As DataRow = dtDatos.Rows(dtDatos.Rows.Count - 1)
                            If IsDate(row("FechaHoraReal")) Then
                                Dim FechaUltima As Date = CDate(row("FechaHoraReal"))

                                ChartControl.SuspendLayout()

                                Dim FechaMinimaX As Date

                                Try
                                    FechaMinimaX = FechaUltima.AddSeconds(SegundosDelDispositivo * -1)

                                    Select Case TiempoDeRecepcion
                                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                            ' The maximum and minimum are set in separate Try
                                            ' blocks, so a failure setting one still lets the
                                            ' other be applied.
                                            DirectCast(DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.AxisBase).Range.MaxValue = FechaUltima.AddSeconds(5)
                                        Case enTiempoDeRecepcionDeMedidas.Minuto
                                            DirectCast(DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.AxisBase).Range.MaxValue = FechaUltima.AddMinutes(2)
                                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            DirectCast(DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.AxisBase).Range.MaxValue = FechaUltima.AddMinutes(10)
                                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            DirectCast(DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.AxisBase).Range.MaxValue = FechaUltima.AddMinutes(30)
                                    End Select
                                Catch ex As Exception
                                    Call DBG_Excepcion(True, "sxfrPotenciaAparente", "tmr1Segundo_Tick", "6", "", ex.Message)
                                End Try


                                Try
                                    DirectCast(DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX, DevExpress.XtraCharts.AxisBase).Range.MinValue = FechaMinimaX
                                Catch ex As Exception
                                    Call DBG_Excepcion(True, "sxfrPotenciaAparente", "tmr1Segundo_Tick", "7", "", ex.Message)
                                End Try


                                ChartControl.ResumeLayout()
                            End If
                        End If
                    Catch ex As Exception
                        Call DBG_Excepcion(True, "sxfrPotenciaAparente", "tmr1Segundo_Tick", "8", "", ex.Message)
                    End Try


                    ' Refresh runs only when the table had been copied on this tick.
                    ChartControl.Refresh()
                End If
            End If
        End If
    End Sub
    Private Sub PintaLineaAlFinal()
        Dim Series As DevExpress.XtraCharts.Series = ChartControl.Series("Valores")

        If Series IsNot Nothing AndAlso Series.Points.Count > 0 Then
            Dim FechaUltima As Date = Series.Points(Series.Points.Count - 1).DateTimeArgument
            Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram
            Dim dValor As Double = Series.Points(Series.Points.Count - 1).Values(0)

            ChartControl.SuspendLayout()

            Dim ChartTitleNow As DevExpress.XtraCharts.ChartTitle

            ChartTitleNow = ChartControl.Titles(0)
            DirectCast(ChartTitleNow, DevExpress.XtraCharts.Title).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, FechaUltima.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))

            ChartTitleNow = ChartControl.Titles(1)
            Dim sValor As String = dValor.ToString(FMT_FormatoNumeroUSA_2DEC)
            DirectCast(ChartTitleNow, DevExpress.XtraCharts.Title).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_Consumos, sValor, _ETIQUETA)

            DWH = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If DWH IsNot Nothing Then
                With DWH
                    ' Index 0 is expected to be the dashed line added in New.
                    .AxisX.ConstantLines(0).AxisValue = FechaUltima
                End With
            End If

            ChartControl.ResumeLayout()
        End If
    End Sub
    ''' <summary>
    ''' Shows the help button's super tip as a hint. Its text item was set to sTextoTipAyuda_Medidas
    ''' in Form_Load.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click

        Dim superTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim titleItem As DevExpress.Utils.ToolTipTitleItem = CType(superTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim textItem As DevExpress.Utils.ToolTipItem = CType(superTip.Items(1), DevExpress.Utils.ToolTipItem)

        ToolTipController1.ShowHint(textItem.Text, titleItem.Text)

    End Sub
    ''' <summary>
    ''' Field initializers run before this body, so constantLineX already exists here. The line is
    ''' added to the X axis only when the designer built a SwiftPlotDiagram. Its title and legend
    ''' entry are hidden, and PintaLineaAlFinal moves it to each newest point.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim DWH As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
        If DWH IsNot Nothing Then
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False
            DWH.AxisX.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {constantLineX})
        End If
    End Sub
    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint
        If hitPoint <> Point.Empty Then
        End If
    End Sub
    Private hitPoint As Point = Point.Empty
    Private minPoint As DevExpress.XtraCharts.SeriesPoint
    Private maxPoint As DevExpress.XtraCharts.SeriesPoint
    Private minDate As Date
    Private maxDate As Date
    Private isInitialZoom As Boolean = True
    Private constantLineX As New DevExpress.XtraCharts.ConstantLine()
    Private Sub ChartControl_BoundDataChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChartControl.BoundDataChanged
        Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation asks the main form to show the ribbon for measurement windows.
        Call fMainForm.Ribbon_VentanaMedidas()


    End Sub
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a drag-and-drop move that carries the form itself as the data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
    ''' <summary>
    ''' A value assigned before the form loads is replaced by the one parsed from Key.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Title and text colours are reapplied on every paint of the form.
        Call mdlGUI.CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
End Class
