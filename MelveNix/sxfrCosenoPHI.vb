' Shows a live chart of one device's readings from the column named in sVALOR_A_MOSTRAR ("PHI"),
' read from the shared cllPidiendo_Medidas table for that device, in a window registered in
' cllFormsAbiertos under m_Key. Load sizes the chart, sets the Y axis to 0–1.1 and starts a
' one-second timer. The first tick that succeeds plots the whole table. Later ticks add only rows
' newer than the last point, drop points outside a rolling window and rescale both axes.
' PintaLineaAlFinal then puts the newest time and value in the two titles and moves the dashed
' line built in the constructor. Closing the window removes its key and stops requests for the
' device.
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports mItemsLibCOMUN
Imports DevExpress.XtraTreeList.Nodes.Operations
Imports MelveNix.mdlComunicacion

Public Class sxfrCosenoPHI
    ''' <summary>
    ''' Filled at Load from the window key through ObtenerIDClienteDelKEY, so it is only valid after
    ''' Load has run or after the IDCliente setter has been called.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Private _IDDispositivo As Integer = 0
    ''' <summary>
    ''' Identifies this window in cllFormsAbiertos; while it is empty, CerrarVentana leaves the
    ''' collection and the device requests untouched.
    ''' </summary>
    Private m_Key As String = ""
    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Name of the data column plotted and used for the Y range; each row must have it, and a value
    ''' that is not numeric is plotted as 0.
    ''' </summary>
    Private sVALOR_A_MOSTRAR As String = "PHI"
    ''' <summary>
    ''' Unit text put after the value in the second chart title by PintaLineaAlFinal.
    ''' </summary>
    Private _ETIQUETA As String = ""
    Private sTipSeleccion As String = ""
    ''' <summary>
    ''' Width of the rolling window in minutes used when old points are trimmed; each tick resets it
    ''' from the device's reception type, and it keeps its last value when the device is not in
    ''' cllDispositivos.
    ''' </summary>
    Private iMinutos As Integer = 5
    ''' <summary>
    ''' Switches the timer from the full first load to incremental updates. It turns True only once
    ''' points exist and the X range could be set.
    ''' </summary>
    Private bMedidasAnterioresPintadas As Boolean = False
    Private _PanelNumber As Integer = 0
    Private Shared intervalsCount As Integer = 6
#Region "Implementación de IFormMDI"
    ''' <summary>
    ''' Número de panel donde está colocada la ventana
    ''' </summary>
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property
    ''' <summary>
    '''  ID del Dispositivo que está mostrando
    ''' </summary>
    Public Property IDDispositivo() As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(ByVal value As Integer)
            _IDDispositivo = value
        End Set
    End Property
    ''' <summary>
    ''' Devuelve el caption de la ventana
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Datos a presentar
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtRet As New DataTable
            ' An empty table is returned when no device is set or nothing has been received for
            ' it. A copy is returned so the caller cannot change the shared table the timer reads.
            If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                Dim dtValorIndividual As DataTable = Nothing
                Try
                    dtValorIndividual = CType(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)
                    If dtValorIndividual IsNot Nothing Then
                        dtRet = dtValorIndividual.Copy
                    End If
                Catch ex As Exception
                    DBG_Excepcion(True, "sxfrCosenoPHI", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                End Try
            End If
            ' The table is always named after the window caption, even when it is empty.
            dtRet.TableName = Caption
            Return dtRet
        End Get
    End Property
    ''' <summary>
    ''' Variable indentificativa de la instancia de la ventana
    ''' </summary>
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property
    ''' <summary>
    ''' Manejador de Cierre de ventana
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    Public Sub CerrarVentana()
        ' Both conditions must hold, so a second call, such as from FormClosed after an explicit
        ' call, does nothing, because the key is already gone.
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)
            Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub
#End Region

    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bLimpiarGrafica As Boolean = False
        ' A window with no device clears any points the designer left, so an empty chart is shown.
        If _IDDispositivo <= 0 Then
            bLimpiarGrafica = True
        End If

        If bLimpiarGrafica Then
            Me.ChartControl.Series("Valores").Points.Clear()
        End If
    End Sub
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)

        ' The chart titles start with the label texts. PintaLineaAlFinal replaces them once data
        ' is plotted.
        Me.ChartControl.Titles(0).Text = Me.lblTitulo1.Text
        Me.ChartControl.Titles(1).Text = Me.lblTitulo2.Text

        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        Me.ChartControl.Location = New Point(0, 0)

        ' The chart fills the form with margins: with Top set to 0 above, a 600×400 form gives a
        ' 592×370 chart.
        Dim iWidth As Integer = Me.Width - 8
        Dim iHeight As Integer = Me.Height - (Me.ChartControl.Top + 30)
        Me.ChartControl.Size = New Size(iWidth, iHeight)


        ' Item 1 of the help super-tip is the body text that btnAyuda_Click later shows, so it is
        ' filled before the button can be used.
        CType(Me.ToolTipController1.GetSuperTip(Me.btnAyuda).Items.Item(1), ToolTipItem).Text = sTextoTipAyuda_Medidas

        If Not Me.AxisYRange Is Nothing Then
            Me.AxisYRange.SetMinMaxValues(0, 1.1)
        End If
        ' The timer is enabled last, so the first tick runs only after the axes, titles and client
        ' ID are set.
        Me.tmr1Segundo.Enabled = True

    End Sub
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            ' Returns Nothing when the chart does not use a SwiftPlot diagram; callers check for
            ' this before setting the range.
            Dim diagrama As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
            If Not diagrama Is Nothing Then
                Return diagrama.AxisX.Range
            End If
            Return Nothing
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim diagrama As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
            If Not diagrama Is Nothing Then
                Return diagrama.AxisY.Range
            End If
            Return Nothing
        End Get
    End Property
    Private Sub tmr1Segundo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick
        Dim Serie As Series = Me.ChartControl.Series("Valores")
        If Not Serie Is Nothing Then
            Dim iMaxExtendido As Integer = 100
            Dim tipLecturas As enTiempoDeRecepcionDeMedidas = enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
            Dim udtDateTimeAlignment As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Hour
            Dim udtDateTimeMeasureUnit As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Minute

            ' The reception type chooses the trim window and the X-axis grid units below. The
            ' recording seconds set the left edge of the X axis, and the measurement interval is
            ' read per tick because the device settings may change.
            tipLecturas = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)

            Dim iNumSegundosGrabacionDispositivo As Integer = DEV_SegundosParaDispositivo(_IDDispositivo)
            Dim iNumSegundosMedidas As Integer = DEV_MedidasCadaXSegundos(_IDDispositivo)

            If _IDDispositivo > 0 AndAlso cllDispositivos.Contains(_IDDispositivo.ToString) Then
                ' Window sizes for a known device: Instantaneo keeps 5 minutes with second units;
                ' Minuto, CincoMinutos and QuinceMinutos keep 300 minutes; SIN_RECEPCION keeps 60.
                ' Unless Instantaneo is chosen, the grid stays at hour alignment with minute
                ' units.
                iMinutos = 60
                iMaxExtendido = iNumSegundosMedidas * 1000
                Select Case tipLecturas
                    Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                    Case enTiempoDeRecepcionDeMedidas.Instantaneo
                        udtDateTimeAlignment = DateTimeMeasurementUnit.Minute
                        udtDateTimeMeasureUnit = DateTimeMeasurementUnit.Second
                        iMinutos = 5
                    Case enTiempoDeRecepcionDeMedidas.Minuto
                        udtDateTimeAlignment = DateTimeMeasurementUnit.Hour
                        udtDateTimeMeasureUnit = DateTimeMeasurementUnit.Minute
                        iMinutos = 300
                    Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                        iMinutos = 300
                    Case enTiempoDeRecepcionDeMedidas.QuinceMinutos

                        iMinutos = 300
                End Select
            End If
            Dim bPintaAlgo As Boolean = False
            Dim dtValorTotal As DataTable = Nothing
            If Not bMedidasAnterioresPintadas Then
                If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        ' First pass: every row is plotted in table order. Any exception here is
                        ' swallowed and the flag stays False, so the full load is tried again on
                        ' the next tick.
                        dtValorTotal = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                        If Not dtValorTotal Is Nothing AndAlso dtValorTotal.Rows.Count > 0 Then
                            With Me.ChartControl.Series("Valores").Points
                                .BeginUpdate()
                                For Each dtRowDispositivo As DataRow In dtValorTotal.Rows
                                    Dim dFechaHoraReal As Date = Nothing
                                    Dim dValor As Double = 0

                                    ' Rows without a valid date are skipped entirely, while a
                                    ' missing or non-numeric value still adds a point at 0.
                                    If IsDate(dtRowDispositivo.Item("FechaHoraReal")) Then
                                        dFechaHoraReal = CType(dtRowDispositivo.Item("FechaHoraReal"), Date)
                                        If IsNumeric(dtRowDispositivo.Item(sVALOR_A_MOSTRAR)) Then
                                            dValor = CType(dtRowDispositivo.Item(sVALOR_A_MOSTRAR), Double)
                                        End If

                                        Dim puntoSerie As New SeriesPoint(dFechaHoraReal, New Double() {dValor})
                                        Serie.Points.Add(puntoSerie)
                                        bPintaAlgo = True
                                    End If
                                Next
                                .EndUpdate()

                                ' The initial X range covers TIEMPO_GRAFICOS minutes ending at the
                                ' last plotted point, whatever the span of the loaded data.
                                If Not AxisXRange Is Nothing AndAlso Serie.Points.Count > 0 Then
                                    bMedidasAnterioresPintadas = True
                                    Dim dFechaFinal As Date = Serie.Points.Item(Serie.Points.Count - 1).DateTimeArgument
                                    Dim dFechaInicial As Date = dFechaFinal.AddMinutes(-TIEMPO_GRAFICOS)
                                    Me.ChartControl.BeginInit()
                                    Me.AxisXRange.SetMinMaxValues(dFechaInicial, dFechaFinal)
                                    Me.ChartControl.EndInit()
                                End If

                            End With
                        End If
                    Catch ex As Exception

                    End Try
                End If
            Else
                If _IDDispositivo > 0 AndAlso cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        dtValorTotal = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                        If Not dtValorTotal Is Nothing AndAlso dtValorTotal.Rows.Count > 0 Then
                            ' Incremental pass: the newest plotted time is the cut-off. An empty
                            ' series uses year 1, so every row qualifies.
                            Dim dFechaUltima As Date
                            If Serie.Points.Count > 0 Then
                                dFechaUltima = Serie.Points.Item(Serie.Points.Count - 1).DateTimeArgument
                            Else
                                dFechaUltima = New Date(1, 1, 1)
                            End If
                            ' The filter compares the formatted date to the second and sorts
                            ' ascending, so new points are added in time order. This keeps the
                            ' series sorted, which the trimming below relies on. Rows in the same
                            ' second as the last point are not added again.
                            Dim arrRows As DataRow() = dtValorTotal.Select(String.Format("FechaHoraReal>'{0}'", dFechaUltima.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")

                            If arrRows.Length > 0 Then
                                For Each dtRowDispositivo As DataRow In arrRows
                                    Dim dFechaHoraReal As Date = Nothing
                                    Dim dValor As Double = 0

                                    If IsDate(dtRowDispositivo.Item("FechaHoraReal")) Then
                                        dFechaHoraReal = CType(dtRowDispositivo.Item("FechaHoraReal"), Date)
                                        dFechaUltima = dFechaHoraReal
                                        If IsNumeric(dtRowDispositivo.Item(sVALOR_A_MOSTRAR)) Then
                                            dValor = CType(dtRowDispositivo.Item(sVALOR_A_MOSTRAR), Double)
                                        End If

                                        Dim puntoSerie As New SeriesPoint(dFechaHoraReal, New Double() {dValor})
                                        Serie.Points.Add(puntoSerie)
                                        bPintaAlgo = True
                                    End If
                                Next

                                ' Trimming example with iMinutos 5 and newest 10:10:00: the
                                ' cut-off is 10:05:00. Points at 10:03 and 10:04 count 2. This
                                ' drops to 1, so only 10:03 is removed and 10:04 stays, letting
                                ' the line reach the left edge.
                                Dim dFechaMinima As Date = dFechaUltima.AddMinutes(-iMinutos)

                                Dim iBorrar As Integer = 0
                                For Each pnt As SeriesPoint In Serie.Points
                                    If pnt.DateTimeArgument < dFechaMinima Then
                                        iBorrar += 1
                                    End If
                                Next
                                ' The decrement happens only when some points are inside the
                                ' window. Since the points are sorted, removing the first iBorrar
                                ' removes exactly the oldest ones.
                                If iBorrar < Serie.Points.Count Then
                                    iBorrar -= 1
                                End If

                                If iBorrar > 0 Then
                                    Serie.Points.RemoveRange(0, iBorrar)

                                    ' The X range is moved only when points were removed, with 5
                                    ' seconds of room after the newest point. The block below sets
                                    ' it again whenever something new was plotted.
                                    Me.AxisXRange.SetMinMaxValues(dFechaMinima, dFechaUltima.AddSeconds(5))


                                End If
                            End If

                        End If
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfCosenoPHI", "tmr1Segundo.Tick", "", "", ex.Message)
                    End Try
                End If

            End If


            ' Axis units, titles and ranges are updated only on ticks that added points, so a tick
            ' with no new data leaves the chart as it is.
            If bPintaAlgo Then
                Dim diagrama As SwiftPlotDiagram = CType(Me.ChartControl.Diagram, SwiftPlotDiagram)
                If diagrama.AxisX.DateTimeGridAlignment() <> udtDateTimeAlignment Then
                    diagrama.AxisX.DateTimeGridAlignment = udtDateTimeAlignment
                End If
                If diagrama.AxisX.DateTimeMeasureUnit() <> udtDateTimeMeasureUnit Then
                    diagrama.AxisX.DateTimeMeasureUnit = udtDateTimeMeasureUnit
                End If
                diagrama.AxisX.Visible = True

                If Not dtValorTotal Is Nothing Then
                    Try
                        If dtValorTotal.Rows.Count > 0 Then
                            ' The titles and the marker line follow the last series point, which
                            ' after the ascending insert is the newest reading.
                            PintaLineaAlFinal()

                            ' The scan covers every numeric value in the table, including points
                            ' already trimmed from the series. The first numeric value seeds the
                            ' minimum, and the minimum stays -1 if none is found.
                            Dim dValorMaximoSistemaExtendido As Double = 0
                            Dim dValorMinimoSistemaExtendido As Double = -1
                            Dim bMinimoAsignado As Boolean = False
                            Dim dValorRow As Double = 0
                            For Each dtRowDispositivo As DataRow In dtValorTotal.Rows

                                If IsNumeric(dtRowDispositivo.Item(sVALOR_A_MOSTRAR)) Then
                                    dValorRow = CType(dtRowDispositivo.Item(sVALOR_A_MOSTRAR), Double)
                                    ' bMinimoAsignado marks that a value has been seen, so the first
                                    ' numeric value becomes the minimum.
                                    If Not bMinimoAsignado Then
                                        dValorMinimoSistemaExtendido = dValorRow
                                        bMinimoAsignado = True
                                    End If
                                    If dValorRow > dValorMaximoSistemaExtendido Then
                                        dValorMaximoSistemaExtendido = dValorRow
                                    End If
                                    If dValorRow < dValorMinimoSistemaExtendido Then
                                        dValorMinimoSistemaExtendido = dValorRow
                                    End If
                                End If
                            Next
                            'CON LOS DATOS DEL DISPOSITIVO, AJUSTAMOS LOS EJES DE VALORES, FECHAS Y VALORES
                            dValorMaximoSistemaExtendido = 1.1
                            If dValorMinimoSistemaExtendido < 0 Then dValorMinimoSistemaExtendido = 0

                            dValorMinimoSistemaExtendido = dValorMinimoSistemaExtendido * 0.9

                            Me.AxisYRange.SetMinMaxValues(dValorMinimoSistemaExtendido, dValorMaximoSistemaExtendido)

                            ' The X range uses the table's last row, not the last series point, so
                            ' it assumes the table is kept in time order.
                            Dim dtRowDispositivoUltimo As DataRow = dtValorTotal.Rows.Item(dtValorTotal.Rows.Count - 1)
                            If IsDate(dtRowDispositivoUltimo.Item("FechaHoraReal")) Then

                                Dim dFechaHoraReal As Date = CType(dtRowDispositivoUltimo.Item("FechaHoraReal"), Date)

                                'AJUSTAMOS EL RANGO DEL EJE X AL TIEMPO PARA EL QUE TENGAMOS DATOS
                                Me.ChartControl.SuspendLayout()

                                ' The left edge is the device's recording span back from the last
                                ' reading. For example, a last reading at 12:00:00 with 3600
                                ' seconds and type Minuto gives an axis from 11:00:00 to 12:02:00.
                                Dim dFechaHoraRealMinimo As Date = dFechaHoraReal.AddSeconds(iNumSegundosGrabacionDispositivo * -1)
                                Try

                                    ' Right-edge margin by reception type: 5 s, 2 min, 10 min or
                                    ' 30 min. With SIN_RECEPCION the maximum is left unchanged.
                                    Select Case tipLecturas
                                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                            CType(Me.ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHoraReal.AddSeconds(5)
                                        Case enTiempoDeRecepcionDeMedidas.Minuto
                                            CType(Me.ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHoraReal.AddMinutes(2)
                                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            CType(Me.ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHoraReal.AddMinutes(10)
                                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            CType(Me.ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHoraReal.AddMinutes(30)
                                    End Select
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfCosenoPHI", "tmr1Segundo_Tick", "6", "", ex.Message)
                                End Try
                                ' Maximum and minimum are set in separate Try blocks so a failure
                                ' on one is logged and the other is still applied.
                                Try
                                    CType(Me.ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = dFechaHoraRealMinimo
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfCosenoPHI", "tmr1Segundo_Tick", "7", "", ex.Message)
                                End Try

                                Me.ChartControl.ResumeLayout()
                            End If
                        End If
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfCosenoPHI", "tmr1Segundo_Tick", "8", "", ex.Message)
                    End Try
                    Me.ChartControl.Refresh()

                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Reads the newest series point and shows its formatted date and its value (two decimals plus
    ''' _ETIQUETA) in the two titles. It also moves the first constant line on the X axis, the one
    ''' added in the constructor, to that time. It does nothing while the series is empty.
    ''' </summary>
    Private Sub PintaLineaAlFinal()
        Dim Serie As Series = Me.ChartControl.Series("Valores")
        If Not Serie Is Nothing AndAlso Serie.Points.Count > 0 Then
            Dim dFechaHoraPunto As Date = Serie.Points(Serie.Points.Count - 1).DateTimeArgument
            Dim dValorPunto As Double = Serie.Points(Serie.Points.Count - 1).Values(0)

            Me.ChartControl.SuspendLayout()

            With Me.ChartControl.Titles(0)
                .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dFechaHoraPunto.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
            End With

            With Me.ChartControl.Titles(1)
                .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_Consumos, dValorPunto.ToString("#,##0.00"), _ETIQUETA)

            End With
            Dim diagrama As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)

            If Not diagrama Is Nothing Then
                diagrama.AxisX.ConstantLines(0).AxisValue = dFechaHoraPunto
            End If
            Me.ChartControl.ResumeLayout()
        End If

    End Sub
    ''' <summary>
    ''' Shows the help text set at Load (item 1), titled with item 0, as a hint when the button is
    ''' clicked.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim superTip As SuperToolTip = ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim titleItem As ToolTipTitleItem = CType(superTip.Items(0), ToolTipTitleItem)
        Dim tipItem As ToolTipItem = CType(superTip.Items(1), ToolTipItem)

        ToolTipController1.ShowHint(tipItem.Text, titleItem.Text)
    End Sub
    ''' <summary>
    ''' Created as a field initializer, so it exists before the constructor body below configures
    ''' it.
    ''' </summary>
    Private constantLineX As New ConstantLine()

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim diagramaSwiftPlot As SwiftPlotDiagram = TryCast(Me.ChartControl.Diagram, SwiftPlotDiagram)
        If Not diagramaSwiftPlot Is Nothing Then

            ' Starting position until PintaLineaAlFinal moves the line to the newest point. The
            ' line is red and dashed and has no title or legend entry. It is added only when the
            ' designer diagram is a SwiftPlot diagram.
            constantLineX.AxisValueSerializable = "01/01/01"

            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DashStyle.Dash

            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False
            diagramaSwiftPlot.AxisX.ConstantLines.AddRange(New ConstantLine() {constantLineX})

        End If
    End Sub
    Private hitPoint As Point = Point.Empty
    Private Sub chartControl1_Paint(sender As Object, e As PaintEventArgs) Handles ChartControl.Paint
    End Sub
    Private minPoint As SeriesPoint
    Private maxPoint As SeriesPoint
    Private minDate As Date
    Private maxDate As Date
    Private isInitialZoom As Boolean = True

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Lets the main form update its ribbon each time this window becomes active.
        fMainForm.Ribbon_VentanaMedidas()

    End Sub

#Region "Arrastre"
    Public Property IDCliente As Integer
        Get
            Return m_IDCliente
        End Get
        Set(value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Pressing the mouse on fbMDI starts a drag-and-drop that carries this form itself, with the
    ''' Move effect.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)

    End Sub


#End Region

    ''' <summary>
    ''' The chart's title and text colours are set again on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)

    End Sub
End Class
