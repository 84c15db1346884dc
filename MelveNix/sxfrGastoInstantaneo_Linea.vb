' Shows a live line chart of one device's readings against their FechaHoraReal timestamps, using
' the column named by sVALOR_A_MOSTRAR (cost by default). The measurement table is read from
' mdlComunicacion.cllPidiendo_Medidas under the device ID as a string, and it is copied before
' use. The timer tick first plots the whole table, then on later ticks appends only rows newer
' than the last plotted point. It also trims points that leave the time window, rescales both
' axes, and moves a dashed marker line and the titles to the newest point. Key and IDDispositivo
' must be set before the form loads and is shown; closing unregisters the form and stops requests
' for the device.
Imports DevExpress.XtraCharts

Public Class sxfrGastoInstantaneo_Linea

#Region "Variables"
    '--------------------------
    '-Comunicacion con servidor
    '--------------------------

    '--------------------------
    '-Comunicacion con labview
    '--------------------------

    '-----------------------
    '-Variables de funciones
    '-----------------------
    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Device whose measurements are charted; zero or less means no device, which makes Form_Shown
    ''' clear the series and every data read skip.
    ''' </summary>
    Private _IDDispositivo As Integer = 0
    ''' <summary>
    ''' Identifies this window in mdlGeneral.cllFormsAbiertos and is parsed by
    ''' ObtenerIDClienteDelKEY at load; CerrarVentana cleans up only when it is non-empty and
    ''' registered.
    ''' </summary>
    Private m_Key As String = ""


    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Columna base para los ejes y la lectura de los datos.
    ''' </summary>
    ''' <remarks></remarks>
    Private sVALOR_A_MOSTRAR As String = "Coste"
    ''' <summary>
    ''' Etiqueta de tipo de flecha, Consumo, Coste, Ahorro, Reactiva
    ''' </summary>
    ''' <remarks></remarks>
    Private _ETIQUETA As String = MelveNix.mdlMultiidioma.FMT_MonedaHora
    ''' <summary>
    ''' Para controlar el tipo de dato que se le permite expandir a un objeto Consumo
    ''' </summary>
    ''' <remarks></remarks>
    Private sTipSeleccion As String = ""
    '''<summary>
    ''' Cuantos puntos grafica de una vez.
    ''' </summary>
    ''' <remarks></remarks>
    Private iMinutos As Integer = 5
    ''' <summary>
    ''' Por si acaso graficamos instantaneo y nos llegaban datos pasados
    ''' </summary>
    ''' <remarks></remarks>
    Private bMedidasAnterioresPintadas As Boolean = False


    Private _PanelNumber As Integer = 0

    Private Shared intervalsCount As Integer = 6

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
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a copy of the device's measurement table named after the window caption. When there
    ''' is no device, no entry in cllPidiendo_Medidas, or the entry is not a DataTable, it returns
    ''' an empty table with that name instead; because it is a copy, callers cannot change the
    ''' shared table.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            Dim dtGraficar As New DataTable
            If _IDDispositivo > 0 Then
                If mdlComunicacion.cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dt_MedidasTMP As DataTable = Nothing
                    Try
                        ' DirectCast throws for an entry that is not a DataTable; the exception is
                        ' logged and the empty table is returned.
                        dt_MedidasTMP = DirectCast(mdlComunicacion.cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)
                        If dt_MedidasTMP IsNot Nothing Then
                            dtGraficar = dt_MedidasTMP.Copy
                        End If
                    Catch ex As Exception
                        mdlGeneral.DBG_Excepcion(True, "sxfrGastoInstantaneo_Linea", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try
                End If
            End If
            dtGraficar.TableName = Caption
            Return dtGraficar
        End Get
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(value As String)
            m_Key = value
        End Set
    End Property
#End Region

#Region "Form"
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Removes the window from the open-forms collection and stops measurement requests for the
    ''' device. Both steps run only when Key is set and still registered, so a second call after the
    ''' form has closed does nothing.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And mdlGeneral.cllFormsAbiertos.Contains(m_Key) Then
            mdlGeneral.cllFormsAbiertos.Remove(m_Key)
            mdlComunicacion.Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim LimpiaMedidas As Boolean = False

        '-MODOS OFF LINE INICIALIZACIONES----------------------------------------
        If _IDDispositivo <= 0 Then LimpiaMedidas = True
        ' With no device (ID zero or less) the series is emptied; with a device its points are
        ' left for the timer to fill.
        If LimpiaMedidas Then
            ChartControl.Series("Valores").Points.Clear()
        End If
        '------------------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Key must already be set here because m_IDCliente is derived from it, and the timer is
    ''' started only as the last step, after titles, tooltips, size and axis range are ready.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Ponemos el Tooltip de manera Multimonitor
        mdlGUI.PonToolTipPanelesMultimonitor(Me.ToolTipController1, fbMDI)
        mdlGUI.PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        'Recoje los datos para ser Multi Idioma
        Me.ChartControl.Titles(0).Text = lblTitulo1.Text
        Me.ChartControl.Titles(1).Text = lblTitulo2.Text

        Dim XyDiagram1 As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
        If XyDiagram1 IsNot Nothing Then
            ' Y-axis labels end with the currency-per-hour unit text.
            XyDiagram1.AxisY.Label.EndText = " " & mdlMultiidioma.FMT_MonedaHora
        End If
        m_IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)

        ' The chart is placed at the origin, so its Top is 0 and it takes the form's width less 8
        ' and height less 30; a 400×300 form gives a 392×270 chart.
        ChartControl.Location = New Point(0, 0)

        Dim width As Integer = Me.Width - 8
        Dim Height As Integer = Me.Height - (ChartControl.Top + 30)

        ChartControl.Size = New Size(width, Height)

        ' Item 1 of the help button's super tip holds the body text that btnAyuda_Click shows
        ' later.
        Dim _SuperToolTipItem As DevExpress.Utils.ToolTipItem = ToolTipController1.GetSuperTip(btnAyuda).Items(1)
        _SuperToolTipItem.Text = MelveNix.mdlGeneral.sTextoTipAyuda_Medidas

        ' Starting Y range, kept until the first tick with data rescales it from the readings.
        If AxisYRange IsNot Nothing Then
            AxisYRange.SetMinMaxValues(0, 1.1)
        End If

        tmr1Segundo.Enabled = True
    End Sub

    ''' <summary>
    ''' Both range properties return Nothing when the chart's diagram is not a SwiftPlotDiagram.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim Diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If Diagram Is Nothing Then Return Nothing
            Return Diagram.AxisX.Range
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim Diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If Diagram Is Nothing Then Return Nothing
            Return Diagram.AxisY.Range
        End Get
    End Property

#End Region

#Region "Tiempo"

    ''' <summary>
    ''' Each tick picks the axis units and window from the device's reception mode and adds new
    ''' readings to the "Valores" series. Only when at least one point was added does it rescale the
    ''' axes, update the marker and titles, and repaint; otherwise the chart is left untouched.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick
        Dim SeriePunto As SeriesPoint
        Dim seriesInterval As Integer
        Dim serie As Series = ChartControl.Series("Valores")

        Dim SeriesIsModified As Boolean

        Dim TamGrafico As Integer

        If serie IsNot Nothing Then
            TamGrafico = 100
            ' Reception mode, window in seconds and sampling interval all come from
            ' mdlComunicacion for this device and are read again on every tick, so a mode change
            ' takes effect on the next tick.
            Dim enTiempoDeRecepcionDeMedidas As mdlGeneral.enTiempoDeRecepcionDeMedidas = mdlComunicacion.DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)
            Dim XAxisMeasureUnitAndAlign As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
            Dim XAxisMeasureOptions As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute

            Dim iSegundos As Integer
            Dim iMedidasCadaXSegundos As Integer

            iSegundos = mdlComunicacion.DEV_SegundosParaDispositivo(_IDDispositivo)
            iMedidasCadaXSegundos = mdlComunicacion.DEV_MedidasCadaXSegundos(_IDDispositivo)

            '-Lo dejamos obsoleto, pues siempre mostraremos cantidades constantes en tiempo
            iMinutos = 60

            TamGrafico = iMedidasCadaXSegundos * 1000

            ' The mode sets the X grid alignment, the measure unit and the trimming window
            ' iMinutos. Instantaneo uses minutes/seconds and 5 minutes; Minuto, CincoMinutos and
            ' QuinceMinutos use 300 minutes; any other mode keeps hours/minutes and the 60 set
            ' above.
            Select Case enTiempoDeRecepcionDeMedidas
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                    '-Obsoleto, lo tenemos guardado pero no se debe usar
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo
                    XAxisMeasureUnitAndAlign = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                    XAxisMeasureOptions = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
                    iMinutos = 5
                    '-Lo dejamos fijo para no modificar notablemente su lectura
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto
                    XAxisMeasureUnitAndAlign = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
                    XAxisMeasureOptions = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                    iMinutos = 300
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos
                    '-XAxisMeasureUnitAndAlign= no varía
                    '-XAxisMeasureOptions= no varía
                    iMinutos = 300
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos
                    '-XAxisMeasureUnitAndAlign= no varía
                    '-XAxisMeasureOptions= no varía
                    iMinutos = 300
            End Select

            SeriesIsModified = False

            Dim dt_Medidas As DataTable = Nothing

            '-------------------------------
            '-Si es la primera vez que entra
            '-------------------------------
            If Not bMedidasAnterioresPintadas Then
                ' First pass: every dated row of the table is plotted at once, with a non-numeric
                ' value drawn as 0; rows whose FechaHoraReal is not a date are skipped.
                If _IDDispositivo > 0 Then
                    If mdlComunicacion.cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            ' TryCast yields Nothing for an entry that is not a DataTable, so
                            ' .Copy throws and the empty Catch below drops this tick without
                            ' logging.
                            dt_Medidas = TryCast(mdlComunicacion.cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dt_Medidas IsNot Nothing AndAlso dt_Medidas.Rows.Count > 0 Then
                                ' BeginUpdate and EndUpdate batch the additions so the series is
                                ' updated once for the whole table.
                                Me.ChartControl.Series.Item("Valores").Points.BeginUpdate()
                                For Each row_Medidas As DataRow In dt_Medidas.Rows
                                    Dim value As Double = 0
                                    If IsDate(row_Medidas("FechaHoraReal")) Then
                                        Dim FechaHora As DateTime = row_Medidas("FechaHoraReal")

                                        If IsNumeric(row_Medidas(sVALOR_A_MOSTRAR)) Then
                                            value = row_Medidas(sVALOR_A_MOSTRAR)

                                        End If
                                        SeriePunto = New SeriesPoint(FechaHora, value)
                                        serie.Points.Add(SeriePunto)
                                        SeriesIsModified = True
                                    End If
                                Next
                                Me.ChartControl.Series.Item("Valores").Points.EndUpdate()
                                If AxisXRange IsNot Nothing Then
                                    If serie.Points.Count > 0 Then
                                        ' The flag is set only once points exist and the X range
                                        ' is available; until then every tick repeats this full
                                        ' load.
                                        bMedidasAnterioresPintadas = True
                                        ' The window ends at the last point added and starts
                                        ' iMinutos earlier; for example, a last point at 10:05:00
                                        ' in Instantaneo mode gives a range of 10:00:00 to
                                        ' 10:05:00.
                                        Dim MaxArgument As DateTime = serie.Points(serie.Points.Count - 1).DateTimeArgument
                                        Dim MinArgument As DateTime = MaxArgument.AddMinutes(-iMinutos)
                                        ChartControl.BeginInit()
                                        AxisXRange.SetMinMaxValues(MinArgument, MaxArgument)
                                        ChartControl.EndInit()
                                    End If
                                End If

                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Else
                ' Later passes append only the rows newer than the last point already on the
                ' chart.
                If _IDDispositivo > 0 Then
                    If mdlComunicacion.cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            dt_Medidas = TryCast(mdlComunicacion.cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dt_Medidas IsNot Nothing AndAlso dt_Medidas.Rows.Count > 0 Then
                                Dim FechaHora As DateTime
                                If serie.Points.Count > 0 Then
                                    FechaHora = serie.Points(serie.Points.Count - 1).DateTimeArgument
                                Else
                                    ' With an empty series, the year-1 date makes the filter
                                    ' accept every row.
                                    FechaHora = New DateTime(1, 1, 1)
                                End If
                                ' The filter compares against the last point's time formatted to
                                ' whole seconds, and the rows come back sorted by FechaHoraReal,
                                ' so after the loop FechaHora holds the newest added time.
                                Dim newRows() As DataRow = dt_Medidas.Select(String.Format("FechaHoraReal>'{0}'", FechaHora.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")
                                If newRows.Length > 0 Then
                                    For Each row_Medidas As DataRow In newRows
                                        Dim value As Double = 0
                                        If IsDate(row_Medidas("FechaHoraReal")) Then
                                            FechaHora = CDate(row_Medidas("FechaHoraReal"))

                                            If IsNumeric(row_Medidas(sVALOR_A_MOSTRAR)) Then
                                                value = row_Medidas(sVALOR_A_MOSTRAR)
                                            End If
                                            SeriePunto = New SeriesPoint(FechaHora, value)
                                            serie.Points.Add(SeriePunto)
                                            SeriesIsModified = True
                                        End If
                                    Next
                                    ' Trimming boundary: the newest added time minus iMinutos
                                    ' minutes.
                                    Dim MinArgument As DateTime = FechaHora.AddMinutes(-iMinutos)

                                    '-Eliminamos puntos que esten por debajo del mínimo
                                    seriesInterval = 0
                                    ' Counts every point older than the boundary; RemoveRange from
                                    ' index 0 then removes those points when the series is in time
                                    ' order.
                                    For Each point As SeriesPoint In serie.Points
                                        If point.DateTimeArgument < MinArgument Then
                                            seriesInterval += 1
                                        End If
                                    Next
                                    ' When some points are still inside the window, one old point
                                    ' is kept so the line enters from beyond the left edge; 10
                                    ' points with 3 too old removes 2. When all points are old,
                                    ' none is kept.
                                    If seriesInterval < serie.Points.Count Then seriesInterval = seriesInterval - 1
                                    If seriesInterval > 0 Then
                                        serie.Points.RemoveRange(0, seriesInterval)

                                        ' The X range is moved only when points were trimmed, and
                                        ' it ends 5 seconds past the newest point.
                                        AxisXRange.SetMinMaxValues(MinArgument, FechaHora.AddSeconds(5))
                                    End If
                                    '-------------------------
                                End If
                            End If
                        Catch ex As Exception
                            mdlGeneral.DBG_Excepcion(True, "sxfrGastoInstantaneo_Linea", "tmr1Segundo.Tick", "", "", ex.Message)
                        End Try
                    End If
                End If
            End If

            ' Axes, marker and titles are refreshed only when this tick added at least one point.
            If SeriesIsModified Then

                Dim XyDiagram1 As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)

                '-Actualizamos los datos del diagrama
                '------------------------------------
                If XyDiagram1.AxisX.DateTimeGridAlignment <> XAxisMeasureUnitAndAlign Then
                    XyDiagram1.AxisX.DateTimeGridAlignment = XAxisMeasureUnitAndAlign
                End If
                If XyDiagram1.AxisX.DateTimeMeasureUnit <> XAxisMeasureOptions Then
                    XyDiagram1.AxisX.DateTimeMeasureUnit = XAxisMeasureOptions
                End If
                XyDiagram1.AxisX.Visible = True

                If dt_Medidas IsNot Nothing Then
                    Try
                        If dt_Medidas.Rows.Count > 0 Then

                            '-Mostramos al final una línea con los datos del último punto
                            PintaLineaAlFinal()

                            ' maxY starts at 0, so it stays at 0 when every reading is negative or
                            ' zero; minY takes the first numeric reading and then the smallest
                            ' one.
                            Dim maxY As Double = 0
                            Dim minY As Double = -1
                            Dim bSinValorMinY As Boolean = True
                            Dim value As Double = 0
                            ' The whole copied table is scanned, not only the points still on the
                            ' chart, so the Y range can include readings already dropped from the
                            ' window. bSinValorMinY marks that no value has been seen yet.
                            For Each row_Medidas As DataRow In dt_Medidas.Rows
                                If IsNumeric(row_Medidas(sVALOR_A_MOSTRAR)) Then
                                    value = row_Medidas(sVALOR_A_MOSTRAR)
                                    If bSinValorMinY Then
                                        minY = value
                                        bSinValorMinY = False
                                    End If
                                    If value > maxY Then
                                        maxY = value
                                    End If
                                    If value < minY Then
                                        minY = value
                                    End If
                                End If
                            Next
                            ' The top gets 10% headroom, and the bottom sits 10% under the
                            ' minimum, which is floored at 0. Readings from 20 to 50 give a range
                            ' of 18 to 55; all-zero readings give 0 to 1.
                            If maxY = 0 Then maxY = 1 Else maxY = maxY * 1.1
                            If minY < 0 Then minY = 0
                            minY = minY * 0.9
                            AxisYRange.SetMinMaxValues(minY, maxY)


                            ' The X range follows the table's last row rather than the last chart
                            ' point, and it spans iSegundos seconds before that row, replacing the
                            ' range set during trimming.
                            Dim row As DataRow = dt_Medidas.Rows(dt_Medidas.Rows.Count - 1)
                            If IsDate(row("FechaHoraReal")) Then
                                Dim MaxArgument As DateTime = row("FechaHoraReal")
                                Dim MinArgument As DateTime
                                ChartControl.SuspendLayout()
                                Try
                                    MinArgument = MaxArgument.AddSeconds(iSegundos * -1)
                                    ' The right margin depends on the mode: 5 seconds, or 2, 10 or
                                    ' 30 minutes; other modes leave MaxValue unchanged. For
                                    ' example, a last row at 10:05:00 with iSegundos 300 in
                                    ' Instantaneo mode gives 10:00:00 to 10:05:05.
                                    Select Case enTiempoDeRecepcionDeMedidas
                                        Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo
                                            DirectCast(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = MaxArgument.AddSeconds(5)
                                        Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto
                                            DirectCast(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = MaxArgument.AddMinutes(2)
                                        Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            DirectCast(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = MaxArgument.AddMinutes(10)
                                        Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            DirectCast(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = MaxArgument.AddMinutes(30)
                                    End Select
                                Catch ex As Exception
                                    mdlGeneral.DBG_Excepcion(True, "sxfrGastoInstantaneo_Linea", "tmr1Segundo_Tick", "6", "", ex.Message)
                                End Try
                                ' MinValue is set in its own Try so it is still applied when
                                ' setting MaxValue fails; the codes 6, 7 and 8 tell the logged
                                ' failures apart.
                                Try
                                    DirectCast(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = MinArgument
                                Catch ex As Exception
                                    mdlGeneral.DBG_Excepcion(True, "sxfrGastoInstantaneo_Linea", "tmr1Segundo_Tick", "7", "", ex.Message)
                                End Try

                                ChartControl.ResumeLayout()
                            End If
                        End If
                    Catch ex As Exception
                        mdlGeneral.DBG_Excepcion(True, "sxfrGastoInstantaneo_Linea", "tmr1Segundo_Tick", "8", "", ex.Message)
                    End Try
                    ' Forces an immediate repaint with the new points and ranges.
                    ChartControl.Refresh()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the last point of the series and writes its time, with seconds, into the first title.
    ''' Its value, with two decimals plus the _ETIQUETA unit, goes into the second title, and the
    ''' axis's first constant line is moved to that time. Nothing happens while the series is empty,
    ''' and the titles set from the labels at load are overwritten.
    ''' </summary>
    Private Sub PintaLineaAlFinal()
        Dim FechaHora As DateTime
        Dim serie As Series = ChartControl.Series("Valores")
        If serie IsNot Nothing AndAlso serie.Points.Count > 0 Then
            FechaHora = serie.Points(serie.Points.Count - 1).DateTimeArgument
            Dim value As Double = serie.Points(serie.Points.Count - 1).Values(0)

            ChartControl.SuspendLayout()

            ChartControl.Titles(0).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, FechaHora.ToString(mdlMultiidioma.FMT_FECHA_Y_HORA_Y_SEGUNDO))
            ChartControl.Titles(1).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_Consumos, value.ToString(MelveNix.mdlMultiidioma.FMT_FormatoNumeroUSA_2DEC), _ETIQUETA)


            Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            ' Index 0 is the dashed line added in the constructor, so that line must stay first
            ' among the X-axis constant lines.
            If diagram IsNot Nothing Then diagram.AxisX.ConstantLines.Item(0).AxisValue = FechaHora

            ChartControl.ResumeLayout()
        End If

    End Sub

#End Region

#Region "Boton_Ayuda"
    ''' <summary>
    ''' Shows the super tip's title (item 0) and body (item 1) as a hint, so the tip needs at least
    ''' two items.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim _SuperTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim _SuperToolTipItemTitle As DevExpress.Utils.ToolTipTitleItem = _SuperTip.Items(0)
        Dim _SuperToolTipItem As DevExpress.Utils.ToolTipItem = _SuperTip.Items(1)
        ToolTipController1.ShowHint(_SuperToolTipItem.Text, _SuperToolTipItemTitle.Text)
    End Sub
#End Region

#Region "Flecha"
    ''' <summary>
    ''' Marker that follows the newest point; it is created here and attached to the X axis by the
    ''' constructor.
    ''' </summary>
    Private constantLineX As New ConstantLine()
#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the chart and diagram exist. The marker is attached only
    ''' when the diagram is a SwiftPlotDiagram; otherwise PintaLineaAlFinal skips the marker as
    ''' well.
    ''' </summary>
    Public Sub New()

        InitializeComponent()


        'Flecha Última Dato
        Dim xyDiagram1 As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)

        If xyDiagram1 IsNot Nothing Then
            ' Placeholder position until PintaLineaAlFinal moves the line to the newest point.
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False

            ' The title text is set but hidden, and the line is kept out of the legend.
            constantLineX.Title.Visible = False


            DirectCast(xyDiagram1.AxisX, Axis2D).ConstantLines.AddRange(New ConstantLine() {constantLineX})
        End If


    End Sub

    Private hitPoint As Point = Point.Empty
    Private minPoint As SeriesPoint
    Private maxPoint As SeriesPoint
    Private minDate As DateTime
    Private maxDate As DateTime
    Private isInitialZoom As Boolean = True

    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ChartControl.Paint

        If hitPoint <> Point.Empty Then

        End If
    End Sub

    Private Sub ChartControl_BoundDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try

        Catch ex As Exception

        End Try
    End Sub


    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        mdlGeneral.fMainForm.Ribbon_VentanaMedidas()
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a move drag-drop that carries this form as its data, so a drop
        ' target receives the whole window.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#Region "Propiedades"

    ''' <summary>
    ''' Overwritten in Form_Load from Key, so a value set before loading does not survive.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        '-Establece el color foreground de textos y títulos para que se puedan leer bien.
        mdlGUI.CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)
    End Sub


#End Region



End Class
