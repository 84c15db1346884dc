' Plots one device's active-power readings as a live, scrolling line on a SwiftPlot chart.
' Form_Load sets up the titles, the axis suffix and the chart size, then starts the timer. Each
' tick copies the device's DataTable from the shared cllPidiendo_Medidas collection. The first
' successful tick draws every row; later ticks append only rows newer than the chart's last point
' and trim old points so the view stays a sliding window. After new data arrive, the tick rescales
' the Y axis from the whole table and moves the dashed line built in New to the newest point, and
' closing the form unregisters its key and stops requests for the device.
Imports DevExpress.Utils
Imports DevExpress.XtraCharts

Public Class sxfrPotenciaActiva_Linea
    Private Shared intervalsCount As Integer = 6
    Dim m_IDCliente As Integer = 0 'IDCliente
    Dim _IDDispositivo As Integer = 0
    Dim m_Key As String = ""
    Dim bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Name of the row column plotted on the Y axis; the same column feeds the Y scale computed in
    ''' the tick handler.
    ''' </summary>
    Dim sVALOR_A_MOSTRAR As String = "PActiva"
    ''' <summary>
    ''' Unit text placed in the second chart title by PintaLineaAlFinal.
    ''' </summary>
    Dim _ETIQUETA As String = "kW"
    Dim sTipSeleccion As String = ""
    ''' <summary>
    ''' Width in minutes of the visible X window; the tick resets it every time, to 5 for
    ''' Instantaneo or SIN_RECEPCION and to 300 for the other reading types.
    ''' </summary>
    Dim iMinutos As Integer = 5
    ''' <summary>
    ''' Switches the tick handler from the one-time bulk load to incremental appends; it turns True
    ''' only once at least one point is on the chart and the X range is available.
    ''' </summary>
    Dim bMedidasAnterioresPintadas As Boolean = False

    Dim _PanelNumber As Integer = 0
    Dim hitPoint As Point = Point.Empty
    Dim minPoint As SeriesPoint, maxPoint As SeriesPoint
    Dim minDate As Date, maxDate As Date

#Region "Propiedades exigidas por el MDI"
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal Value As Integer)
            _PanelNumber = Value
        End Set
    End Property
    Public Property IDDispositivo() As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(ByVal Value As Integer)
            _IDDispositivo = Value
        End Set
    End Property
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns a copy of the device's measurement table, so callers cannot change the shared entry.
    ''' With no device, no entry or a Nothing item, the result is an empty table; a failed cast is
    ''' logged and also yields the empty table.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtDatos As New DataTable

            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dtMedidas As DataTable = Nothing
                    Try
                        dtMedidas = CType(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)
                        If Not dtMedidas Is Nothing Then
                            dtDatos = dtMedidas.Copy
                        End If
                    Catch ex As Exception
                        Call DBG_Excepcion(True, "sxfrPotenciaActiva_Linea", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try
                End If
            End If
            ' The table is named after the window caption in every case, including when it is
            ' empty.
            dtDatos.TableName = Me.Caption
            ObtenerDatatableDeDatos = dtDatos
        End Get
    End Property
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '¡Importante!. En la lista desplegable de la izquierda del principio de la edición de esta función, utilizar la opción [otros eventos] para seleccionar el evento FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Acts only when the form has a non-empty key that is still registered, so a second call does
    ''' nothing. Removing the key also tells the device layer to stop requesting measurements for
    ''' this device.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)
            Call Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' With no device assigned, any points already in the series are removed so the chart opens
    ''' empty.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bEsVacio As Boolean = False
        If _IDDispositivo <= 0 Then bEsVacio = True
        If bEsVacio Then
            Me.ChartControl.Series("Valores").Points.Clear()
        End If
    End Sub
    ''' <summary>
    ''' The timer is enabled last, so the first tick finds the titles, axis settings and client id
    ''' already in place.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-- Funciones de configuración
        Call PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        Call PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        '-- Titulo
        Me.ChartControl.Titles(0).Text = lblTitulo1.Text
        Me.ChartControl.Titles(1).Text = lblTitulo2.Text

        Dim XyDiagram1 As SwiftPlotDiagram
        XyDiagram1 = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
        If Not XyDiagram1 Is Nothing Then
            XyDiagram1.AxisY.Label.EndText = " kW"
        End If
        '-- Extraemos el Cliente del .Key
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        ' Configure the Chart control.
        '-- Posición y tamaño
        Dim iW As Integer
        Dim iH As Integer

        ' Chart is pinned to the top-left corner: 8 pixels narrower than the form, with 30 pixels
        ' left below it. For example, an 800x600 form with the chart top at 0 gives a 792x570
        ' chart.
        Me.ChartControl.Location = New Point(0, 0)
        iW = Me.Width - 8
        iH = Me.Height - (Me.ChartControl.Top + 30)
        Me.ChartControl.Size = New Size(iW, iH)

        ' Replaces the second item of the help button's super tooltip with the shared help text;
        ' btnAyuda_Click later reads that same item.
        Dim supertip As SuperToolTip = Me.ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim detailItem2 As ToolTipItem = CType(supertip.Items(1), ToolTipItem)
        detailItem2.Text = sTextoTipAyuda_Medidas

        ' Starting Y range of 0 to 1.1 until the first data arrive; the tick handler replaces it
        ' with a range scaled to the readings.
        If Not AxisYRange Is Nothing Then
            AxisYRange.SetMinMaxValues(0, 1.1)
        End If

        tmr1Segundo.Enabled = True
    End Sub
    ''' <summary>
    ''' Gives Nothing when the diagram is not a SwiftPlotDiagram, so callers test the result before
    ''' using it.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim XyDiagram1 As SwiftPlotDiagram
            XyDiagram1 = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
            If Not XyDiagram1 Is Nothing Then
                Return XyDiagram1.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim XyDiagram1 As SwiftPlotDiagram
            XyDiagram1 = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
            If Not XyDiagram1 Is Nothing Then
                Return XyDiagram1.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs once per timer interval and does all the loading, trimming, scaling and title updates
    ''' for the chart.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick

        Dim serie1 As Series = ChartControl.Series("Valores")
        If Not serie1 Is Nothing Then

            Dim iFactor As Integer = 100
            ' The reading type sets the X grid unit and alignment, the window width in iMinutos,
            ' and the right-hand margin applied after new data arrive.
            Dim enTipoLectura As enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)
            Dim unidadesDelEjeDeTiempoEnMinutos As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Minute
            Dim alineadoEnEjeDeTiempoEnMinutos As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Hour
            iMinutos = 5

            Dim iTimeOutSegundos As Integer = DEV_SegundosParaDispositivo(_IDDispositivo)
            Dim iSegundosEntreMedidas As Integer = DEV_MedidasCadaXSegundos(_IDDispositivo)
            Dim iTipoTimer As Integer = 60
            iFactor = iSegundosEntreMedidas * 1000

            ' SIN_RECEPCION keeps the defaults set above: minute units aligned on hours and a
            ' 5-minute window.
            Select Case enTipoLectura
                Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION

                Case enTiempoDeRecepcionDeMedidas.Instantaneo
                    alineadoEnEjeDeTiempoEnMinutos = DateTimeMeasurementUnit.Minute
                    unidadesDelEjeDeTiempoEnMinutos = DateTimeMeasurementUnit.Second
                    iMinutos = 5

                Case enTiempoDeRecepcionDeMedidas.Minuto
                    alineadoEnEjeDeTiempoEnMinutos = DateTimeMeasurementUnit.Hour
                    unidadesDelEjeDeTiempoEnMinutos = DateTimeMeasurementUnit.Minute
                    iMinutos = 300

                ' Five- and fifteen-minute readings keep minute units aligned on hours and only
                ' widen the window to 300 minutes.
                Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                    iMinutos = 300

                Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                    iMinutos = 300
            End Select

            Dim bSeHanCogidoNuevosDatos As Boolean = False
            '-- Vamos a cargar los datos de golpe
            Dim dtMedidas As DataTable = Nothing

            ' First branch: loads every row already received for the device in a single pass.
            If Not bMedidasAnterioresPintadas Then
                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            ' If the stored item is not a DataTable, the call on Nothing throws
                            ' and the empty Catch ends this load quietly. The flag stays False, so
                            ' the next tick tries again.
                            dtMedidas = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy

                            If Not dtMedidas Is Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    '-- Pintamos Medidas Anteriores
                                    ChartControl.Series("Valores").Points.BeginUpdate()
                                    For Each DR As DataRow In dtMedidas.Rows

                                        Dim dFecha As Date
                                        Dim dValor As Double
                                        dValor = 0
                                        ' Rows without a valid FechaHoraReal are skipped; a row
                                        ' whose value column is not numeric is plotted as 0.
                                        If IsDate(DR("FechaHoraReal")) Then
                                            '-- Pintar en la grafica
                                            dFecha = CType(DR("FechaHoraReal"), Date)
                                            If IsNumeric(DR(sVALOR_A_MOSTRAR)) Then dValor = CDbl(DR(sVALOR_A_MOSTRAR))

                                            Dim SortedVariableSeriesForXY As New SeriesPoint(dFecha, dValor)
                                            serie1.Points.Add(SortedVariableSeriesForXY)

                                            bSeHanCogidoNuevosDatos = True
                                        End If
                                    Next
                                    ChartControl.Series("Valores").Points.EndUpdate()

                                    If Not AxisXRange Is Nothing Then
                                        If serie1.Points.Count > 0 Then
                                            ' Set only here, after points exist, so an empty table
                                            ' keeps the handler in the bulk-load branch.
                                            bMedidasAnterioresPintadas = True
                                            Dim dtLastD As Date = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
                                            ' Window ends at the last plotted point. For example,
                                            ' a last point at 10:00 with iMinutos 300 gives a
                                            ' range from 05:00 to 10:00.
                                            Dim dtMinD As Date = dtLastD.AddMinutes(0 - iMinutos)

                                            ChartControl.BeginInit()
                                            AxisXRange.SetMinMaxValues(dtMinD, dtLastD)
                                            ChartControl.EndInit()
                                        End If
                                    End If
                                End If
                            End If
                        Catch exS1 As Exception
                        End Try
                    End If
                End If
            Else
                '-- Recogemos el último datatable y pinta las medidas que vayan apareciendo, si las hay
                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            dtMedidas = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If Not dtMedidas Is Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    Dim dtLastD As Date = Nothing
                                    '-- Tiene datos, Vamos a añadir detrás de los que haya ya en el gráfico
                                    If serie1.Points.Count > 0 Then
                                        dtLastD = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
                                    Else
                                        dtLastD = New Date(1, 1, 1)
                                    End If

                                    '-- Datos que hay posteriores al último valor añadido en la grafica
                                    Dim dVectorPosterioraMedidas() As System.Data.DataRow = dtMedidas.Select(String.Format("FechaHoraReal>'{0}'", dtLastD.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")
                                    If dVectorPosterioraMedidas.Length > 0 Then

                                        For Each DRLast As DataRow In dVectorPosterioraMedidas
                                            Dim dFecha As Date
                                            Dim dValor As Double
                                            dValor = 0
                                            If IsDate(DRLast("FechaHoraReal")) Then
                                                dFecha = CType(DRLast("FechaHoraReal"), Date)
                                                dtLastD = dFecha
                                                If IsNumeric(DRLast(sVALOR_A_MOSTRAR)) Then dValor = CDbl(DRLast(sVALOR_A_MOSTRAR))

                                                Dim SortedVariableSeriesForXY As New SeriesPoint(dFecha, dValor)
                                                serie1.Points.Add(SortedVariableSeriesForXY)

                                                bSeHanCogidoNuevosDatos = True
                                            End If
                                        Next

                                        '-- Vamos a borrar todo lo que haya anterior a 'dtMin'
                                        Dim dtMinD As Date = dtLastD.AddMinutes(0 - iMinutos)
                                        ' Counts the points older than the window start before
                                        ' deleting, because RemoveRange takes a count from the
                                        ' front of the series.
                                        Dim ivElementosBorrar As Integer = 0
                                        '-- Para ello, contamos cuántos elementos hay que borrar
                                        For Each sp As SeriesPoint In serie1.Points
                                            If sp.DateTimeArgument < dtMinD Then
                                                ivElementosBorrar += 1
                                            End If
                                        Next
                                        ' Keeps one point older than the window, so the line still
                                        ' enters from the left edge. For example, with 10 points
                                        ' of which 4 are older, only 3 are removed.
                                        If ivElementosBorrar < serie1.Points.Count Then
                                            '-- nos quedamos SIEMPRE con uno, para que se vea el recorrido
                                            ivElementosBorrar -= 1
                                        End If
                                        If ivElementosBorrar > 0 Then
                                            serie1.Points.RemoveRange(0, ivElementosBorrar)

                                            ' The X range is reset only when points were removed,
                                            ' with 5 seconds of space to the right of the newest
                                            ' point.
                                            AxisXRange.SetMinMaxValues(dtMinD, dtLastD.AddSeconds(5))
                                        End If
                                    End If
                                End If
                            End If
                        Catch exS2 As Exception
                            Call DBG_Excepcion(True, "sxfrPotenciaActiva_Linea", "tmr1Segundo.Tick", "", "", exS2.Message)
                        End Try
                    End If
                End If
            End If

            '-- Ajuste del Grafico (mínimos y máximos)
            If bSeHanCogidoNuevosDatos Then


                ' Axis unit and alignment are assigned only when they differ, and only on ticks
                ' that added data.
                Dim DiagramX2 As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)
                If DiagramX2.AxisX.DateTimeGridAlignment <> alineadoEnEjeDeTiempoEnMinutos Then
                    DiagramX2.AxisX.DateTimeGridAlignment = alineadoEnEjeDeTiempoEnMinutos
                End If
                If DiagramX2.AxisX.DateTimeMeasureUnit <> unidadesDelEjeDeTiempoEnMinutos Then
                    DiagramX2.AxisX.DateTimeMeasureUnit = unidadesDelEjeDeTiempoEnMinutos
                End If
                DiagramX2.AxisX.Visible = True

                If Not dtMedidas Is Nothing Then
                    Try
                        If dtMedidas.Rows.Count > 0 Then

                            '-- Pintamos la linea de la última medida
                            Call PintaLineaAlFinal()
                            ' bMinimoAsignado marks whether dMinimo has been set. The scale covers every
                            ' numeric row in the table, not only the points still on the chart.
                            Dim dMaximo As Double = 0
                            ' The maximum starts at 0, so a table with only negative or zero
                            ' values ends with a maximum of 1.
                            Dim dMinimo As Double = -1
                            Dim bMinimoAsignado As Boolean = False
                            Dim dMedida As Double = 0

                            For Each DR As DataRow In dtMedidas.Rows
                                If IsNumeric(DR(sVALOR_A_MOSTRAR)) = True Then
                                    dMedida = CDbl(DR(sVALOR_A_MOSTRAR))
                                    If Not bMinimoAsignado Then
                                        dMinimo = dMedida
                                        bMinimoAsignado = True
                                    End If
                                    If dMedida > dMaximo Then dMaximo = dMedida
                                    If dMedida < dMinimo Then dMinimo = dMedida
                                End If
                            Next
                            ' Adds 10% headroom. For example, a maximum of 50 gives 55, and a
                            ' maximum of 0 gives 1.
                            If dMaximo = 0 Then dMaximo = 1 Else dMaximo = dMaximo * 1.1

                            ' The minimum is clamped at 0 and then lowered by 10%. For example,
                            ' readings from 20 to 50 give a Y range of 18 to 55.
                            If dMinimo < 0 Then dMinimo = 0
                            dMinimo = dMinimo * 0.9
                            AxisYRange.SetMinMaxValues(dMinimo, dMaximo)

                            ' The right edge comes from the table's last row, not from the series,
                            ' so it also applies on the bulk-load tick.
                            Dim drUltima As DataRow = dtMedidas.Rows(dtMedidas.Rows.Count - 1)
                            If IsDate(drUltima("FechaHoraReal")) Then
                                Dim dtUltima As Date = CType(drUltima("FechaHoraReal"), Date)
                                Dim dtMIN As Date

                                Me.ChartControl.SuspendLayout()
                                ' The left edge is the last reading minus the device timeout in
                                ' seconds, which replaces the window start set earlier. For
                                ' example, a timeout of 600 and a last row at 10:00 give 09:50.
                                dtMIN = dtUltima.AddSeconds(iTimeOutSegundos * -1)
                                Try
                                    ' Right margin by reading type: 5 seconds, 2 minutes, 10
                                    ' minutes or 30 minutes. SIN_RECEPCION leaves MaxValue
                                    ' unchanged.
                                    Select Case enTipoLectura
                                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                            CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dtUltima.AddSeconds(5)

                                        Case enTiempoDeRecepcionDeMedidas.Minuto
                                            CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dtUltima.AddMinutes(2)

                                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dtUltima.AddMinutes(10)

                                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dtUltima.AddMinutes(30)

                                    End Select
                                Catch ex3aS2 As Exception
                                    Call DBG_Excepcion(True, "sxfrPotenciaActiva_Linea", "tmr1Segundo_Tick", "6", "", ex3aS2.Message)
                                End Try

                                ' Setting MinValue has its own Try, so a failure on the maximum
                                ' does not stop the minimum from being set, and each failure is
                                ' logged with its own code.
                                Try
                                    CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = dtMIN
                                Catch ex3bS2 As Exception
                                    Call DBG_Excepcion(True, "sxfrPotenciaActiva_Linea", "tmr1Segundo_Tick", "7", "", ex3bS2.Message)
                                End Try
                                Me.ChartControl.ResumeLayout()

                            End If

                        End If
                    Catch exX3S2 As Exception
                        Call DBG_Excepcion(True, "sxfrPotenciaActiva_Linea", "tmr1Segundo_Tick", "8", "", exX3S2.Message)
                    End Try

                    ' The chart is redrawn only on ticks that added points.
                    Me.ChartControl.Refresh()
                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Shows the newest plotted point in both titles and moves the first constant line on the X
    ''' axis to that point's date. It does nothing when the series is empty.
    ''' </summary>
    Private Sub PintaLineaAlFinal()

        Dim serie1 As Series = ChartControl.Series("Valores")
        If Not serie1 Is Nothing Then

            'Creamos la linea vertical que marca el valor actual
            If serie1.Points.Count > 0 Then
                Dim datalabelsDate As Date = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
                ' Values(0) is the point's Y value, the same column that was plotted.
                Dim datalabelsValue As Double = CDbl(serie1.Points(serie1.Points.Count - 1).Values(0))

                Me.ChartControl.SuspendLayout()
                ' Both titles are formatted from resource strings: the first with the date and
                ' time, the second with the value to two decimals and the unit in _ETIQUETA.
                Me.ChartControl.Titles(0).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, datalabelsDate.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
                Me.ChartControl.Titles(1).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_Consumos, datalabelsValue.ToString(FMT_FormatoNumeroUSA_2DEC), _ETIQUETA)

                Dim XyDiagram1 As SwiftPlotDiagram
                XyDiagram1 = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
                If Not XyDiagram1 Is Nothing Then
                    XyDiagram1.AxisX.ConstantLines(0).AxisValue = datalabelsDate
                End If
                Me.ChartControl.ResumeLayout()
            End If


        End If

    End Sub

    ''' <summary>
    ''' Shows the help hint using the super tooltip's title item and its second item, the one whose
    ''' text Form_Load replaced.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim supertip As SuperToolTip = Me.ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim titleItem As ToolTipTitleItem = CType(supertip.Items(0), ToolTipTitleItem)
        Dim detailItem2 As ToolTipItem = CType(supertip.Items(1), ToolTipItem)
        Me.ToolTipController1.ShowHint(detailItem2.Text, titleItem.Text)
    End Sub

    ''' <summary>
    ''' Dashed marker for the newest point; New adds it to the X axis and PintaLineaAlFinal moves
    ''' it.
    ''' </summary>
    Dim constantLineX As New ConstantLine()

    ''' <summary>
    ''' InitializeComponent must run first so ChartControl and its diagram exist before the constant
    ''' line is added.
    ''' </summary>
    Sub New()

        '-- Inicia los miembros de la clase
        InitializeComponent()
        Dim XyDiagram1 As SwiftPlotDiagram
        XyDiagram1 = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
        If Not (XyDiagram1 Is Nothing) Then
            ' The line starts at this axis value and stays there until PintaLineaAlFinal moves it
            ' to the newest point.
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb((CType((255), Byte)), (CType((0), Byte)), (CType((0), Byte)))
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            ' The title is hidden and the line is kept out of the legend, so it shows only as a
            ' red dashed vertical line.
            constantLineX.Title.Visible = False
            XyDiagram1.AxisX.ConstantLines.AddRange(New ConstantLine() {constantLineX})
        End If

    End Sub

    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint

        If (hitPoint <> Point.Empty) Then
        End If
    End Sub

    Private Sub ChartControl_BoundDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private isInitialZoom As Boolean = True
    ''' <summary>
    ''' Each activation asks the main form to show its ribbon for measurement windows.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    ''' <summary>
    ''' Pressing the mouse on fbMDI starts a Move drag that carries the whole form as its data.
    ''' </summary>
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

    ''' <summary>
    ''' Chart title and text colours are reapplied on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)
    End Sub
End Class
