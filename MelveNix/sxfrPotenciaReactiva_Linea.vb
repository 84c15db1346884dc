' Plots one device's reactive power readings (column PReactiva, shown in kVAR) as a live line on a
' DevExpress swift-plot chart. The data comes from the shared cllPidiendo_Medidas collection,
' keyed by the device id as a string. The one-second timer copies that table on each tick. On the
' first tick that yields points it loads every row. After that it appends only rows newer than the
' last plotted point and trims points older than a time window. Whenever points are added, it
' restyles the X axis for the device's receiving interval, moves the titles and the dashed
' constant line (created in the constructor) to the last point, and rescales the Y axis. Key links
' the form to cllFormsAbiertos, and closing removes that entry and calls Dispositivo_NoPedir for
' the device.
Imports DevExpress.XtraCharts
Imports MelveNix.mdlGeneral

Public Class sxfrPotenciaReactiva_Linea
    Inherits DevExpress.XtraEditors.XtraForm
    Private Shared intervalsCount As Integer = 6

    ''' <summary>
    ''' Form_Load replaces this with the value derived from Key, so a value set through IDCliente
    ''' before the form loads does not survive loading.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Its string form is the lookup key into cllPidiendo_Medidas. A value of 0 or below means no
    ''' device: nothing is read, and Form_Shown clears the series.
    ''' </summary>
    Private _IDDispositivo As Integer = 0

    ''' <summary>
    ''' Obtiene o establece el número del panel en el que está: 0, 1,...
    ''' </summary>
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

    ''' <summary>
    ''' Wraps the form's Text. ObtenerDatatableDeDatos uses it as the returned table's name.
    ''' </summary>
    Public Property Caption() As String
        Get
            Caption = Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property
    ''' <summary>
    ''' Obtiene un datatable con los datos que hay para el dispositivo lógico, en el canal lógico asignado.
    ''' Devuelve un datatable vacío si no hay datos para ese canal.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            ' Starts with an empty table, so callers get a DataTable even when there is no device,
            ' no entry, or the read fails.
            Dim dtDatos As New DataTable

            If _IDDispositivo > 0 Then

                ' The collection is keyed by text: device 12 is looked up as "12".
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dt As DataTable = Nothing
                    Try
                        dt = cllPidiendo_Medidas.Item(_IDDispositivo.ToString)
                        If dt IsNot Nothing Then
                            ' DataTable.Copy gives an independent table with the same schema and
                            ' rows, so callers can change the result without touching the shared
                            ' table the timer reads.
                            dtDatos = dt.Copy
                        End If
                    Catch ex As Exception
                        ' On an exception the error is reported with its message, and the empty
                        ' table is still returned.
                        DBG_Excepcion(True, "sxfrReactivaAparente_Linea", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try
                End If

            End If
            ' Both the copied table and the empty one are named after the window caption.
            dtDatos.TableName = Caption
            Return dtDatos
        End Get
    End Property

    ''' <summary>
    ''' Identifies this window in cllFormsAbiertos. Form_Load also derives the client id from it.
    ''' When it is empty, closing leaves the collection and the device request untouched.
    ''' </summary>
    Private m_Key As String = ""

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property

    ''' <summary>
    ''' Closing the form always goes through CerrarVentana, which can also be called directly.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Acts only when Key is non-empty and still in cllFormsAbiertos. Because the entry is removed
    ''' first, a second call (for example, a direct call and then FormClosed) does not call
    ''' Dispositivo_NoPedir again. VB's And is not short-circuit, so Contains runs even for an empty
    ''' key.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)

            'Marcamos que dejamos de pedir en la próxima comunicación.
            Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub


    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Shown runs after Load, which has already started the timer. When there is no valid device,
    ''' it empties the Valores series so the chart shows nothing.
    ''' </summary>
    Private Sub Form_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        Dim bLimpiarGrafico As Boolean = False


        If _IDDispositivo <= 0 Then
            bLimpiarGrafico = True
        End If
        If bLimpiarGrafico Then
            ChartControl.Series.Item("Valores").Points.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Configures tooltips, titles, the Y-axis unit suffix, the client id and the chart size. It
    ''' enables the one-second timer last, so the first tick finds the chart fully set up.
    ''' </summary>
    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Call PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        Call PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)


        ' These label texts are only the starting titles. PintaLineaAlFinal overwrites titles 0
        ' and 1 with the last point's date and value.
        DirectCast(ChartControl.Titles.Item(0), Title).Text = lblTitulo1.Text
        DirectCast(ChartControl.Titles.Item(1), Title).Text = lblTitulo2.Text

        Dim xyDiagram1 As SwiftPlotDiagram
        xyDiagram1 = TryCast(ChartControl.Diagram, SwiftPlotDiagram)


        If xyDiagram1 IsNot Nothing Then
            DirectCast(xyDiagram1.AxisY, Axis2D).Label.EndText = " kVAR"
        End If
        ' Key must already be set when the form loads, because the client id is taken from it
        ' here.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)


        ChartControl.Location = New Point(0, 0)
        Dim iAncho As Integer
        Dim iAlto As Integer

        ' Location was just set to (0,0), so the chart top is 0. For example, a 600x400 form gives
        ' a 592x370 chart.
        iAncho = Me.Width - 8
        iAlto = Me.Height - (ChartControl.Top + 30)
        ChartControl.Size = New Size(iAncho, iAlto)


        ' Fills the second item of the help supertip, which btnAyuda_Click shows as the hint body.
        CType(ToolTipController1.GetSuperTip(btnAyuda).Items.Item(1), DevExpress.Utils.ToolTipItem).Text = mdlGeneral.sTextoTipAyuda_Medidas


        If AxisYRange IsNot Nothing Then
            ' Initial Y range of 0 to 1.1, kept until the first tick that plots data rescales it
            ' from the values.
            AxisYRange.SetMinMaxValues(0, 1.1)
        End If

        ' The timer starts only after the chart, axes and tooltips are configured.
        tmr1Segundo.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns Nothing when the diagram is not a SwiftPlotDiagram. AxisYRange below follows the
    ''' same rule.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim xyDiagram1 = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If xyDiagram1 IsNot Nothing Then
                Return xyDiagram1.AxisX.Range
            Else : Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim xyDiagram1 = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If xyDiagram1 IsNot Nothing Then
                Return xyDiagram1.AxisY.Range
            Else : Return Nothing
            End If
        End Get
    End Property


    ''' <summary>
    ''' Name of the column read from each measurement row, both for the plotted value and for the
    ''' Y-axis scale.
    ''' </summary>
    Private sVALOR_A_MOSTRAR As String = "PReactiva"
    ''' <summary>
    ''' Unit text appended to the value in title 1 by PintaLineaAlFinal.
    ''' </summary>
    Private _ETIQUETA As String = "kVAR"

    Private sTipSeleccion As String = ""
    ''' <summary>
    ''' Width of the time window in minutes used when trimming old points. Each tick overwrites it
    ''' from the device's receiving interval, so this initial 5 is not kept.
    ''' </summary>
    Private iMinutos As Integer = 5 'Son los minutos que quiere que se vean en el eje.
    ''' <summary>
    ''' Indica que ya se han pintado los datos pertinentes al inicio del gráfico, por lo que a partir de ahora sólo añadirá/quitará datos
    ''' </summary>
    Private bMedidasAnterioresPintadas As Boolean = False

    Private _PanelNumber As Integer = 0
    ''' <summary>
    ''' Works in two phases, switched by bMedidasAnterioresPintadas: first a full load of the copied
    ''' table, then incremental appends with trimming. Axis styling, titles and Y scaling run only
    ''' when the tick actually added at least one point.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(sender As System.Object, e As System.EventArgs) Handles tmr1Segundo.Tick

        Dim Serie As Series = ChartControl.Series("Valores")
        Dim dtMedidas As DataTable
        If Serie IsNot Nothing Then

            Dim iAntiguedadEnMinutos As Integer = 100
            ' The receiving interval, the seconds value and the measures-every value all come from
            ' device-level helpers on every tick, so changes there take effect on the next second.
            Dim enTiempoDeRec As enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)
            Dim iAritmeticaAxisXAlineacion As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Hour
            Dim iAritmeticaAxisXMedidaEntreEtiquetas As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Minute
            Dim iSegundosParaDispositivo As Integer = DEV_SegundosParaDispositivo(_IDDispositivo)
            Dim iMedidasCadaXSegundos As Integer = DEV_MedidasCadaXSegundos(_IDDispositivo)

            ' The defaults are a 60-minute window, Hour grid alignment and Minute label spacing.
            ' They stay as they are for SIN_RECEPCION and for any interval not listed below.
            iMinutos = 60
            iAntiguedadEnMinutos = iMedidasCadaXSegundos * 1000

            Select Case enTiempoDeRec
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.SIN_RECEPCION

                ' Instantaneous data uses a seconds grid and a 5-minute trimming window.
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo
                    iAritmeticaAxisXAlineacion = DateTimeMeasurementUnit.Second
                    iAritmeticaAxisXMedidaEntreEtiquetas = DateTimeMeasurementUnit.Second
                    iMinutos = 5
                ' Minute data aligns on minutes, spaces labels by hours and keeps 300 minutes.
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto
                    iAritmeticaAxisXAlineacion = DateTimeMeasurementUnit.Minute
                    iAritmeticaAxisXMedidaEntreEtiquetas = DateTimeMeasurementUnit.Hour
                    iMinutos = 300
                ' Five- and fifteen-minute data keep the default units and only widen the window
                ' to 300 minutes.
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos
                    iMinutos = 300
                Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos
                    iMinutos = 300
            End Select

            'La primera vez, ChartControl.Series.Item("Valores").Points estará vacío.
            'Las siguientes ya no lo estará, y:
            '   Sacará los datos antiguos de la serie.
            '   Añadirá las muestras con fecha/hora mayor a la que tenga el último point que haya en la gráfica.
            Dim bPintadasMedidas As Boolean = False

            dtMedidas = Nothing
            ' The flag is set only once at least one point was added and the X range exists. An
            ' empty or missing table therefore makes the next tick retry the full load.
            If Not bMedidasAnterioresPintadas Then

                'la proxima vez ya se meteran solo las medidas nuevas, y se quitarán las q haya que sacar en funcion de la antiguedad q dejemos
                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            ' Working on a copy keeps the loop independent of rows added to the
                            ' shared table while it runs.
                            dtMedidas = DirectCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dtMedidas IsNot Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    ' BeginUpdate and EndUpdate group the additions, so the series
                                    ' is refreshed once instead of once per point.
                                    ChartControl.Series.Item("Valores").Points.BeginUpdate()
                                    Dim dValor As Double
                                    Dim dFechaHora As Date
                                    Dim serieP As SeriesPoint
                                    For Each dRow As DataRow In dtMedidas.Rows
                                        dValor = 0

                                        ' Rows whose FechaHoraReal is not a date are skipped
                                        ' entirely. A non-numeric value does not skip the row: it
                                        ' is plotted as 0.
                                        If IsDate(dRow.Item("FechaHoraReal")) Then
                                            dFechaHora = dRow.Item("FechaHoraReal")
                                            If IsNumeric(dRow.Item(sVALOR_A_MOSTRAR)) Then
                                                dValor = dRow.Item(sVALOR_A_MOSTRAR)
                                            End If
                                            serieP = New SeriesPoint(dFechaHora, dValor)
                                            Serie.Points.Add(serieP)
                                            bPintadasMedidas = True
                                        End If

                                    Next
                                    ChartControl.Series.Item("Valores").Points.EndUpdate()
                                    If AxisXRange IsNot Nothing AndAlso Serie.Points.Count > 0 Then
                                        bMedidasAnterioresPintadas = True
                                        ' The initial X window ends at the last added point and
                                        ' spans TIEMPO_GRAFICOS minutes back. For example, a last
                                        ' point at 10:30 with a value of 15 gives 10:15 to 10:30.
                                        Dim dFecha As Date = Serie.Points.Item(Serie.Points.Count - 1).DateTimeArgument
                                        Dim dFechaMIN As Date = dFecha.AddMinutes(0 - mdlComunicacion.TIEMPO_GRAFICOS)
                                        ChartControl.BeginInit()
                                        AxisXRange.SetMinMaxValues(dFechaMIN, dFecha)
                                        ChartControl.EndInit()
                                    End If 'If AxisXRange IsNot Nothing AndAlso Serie.Points.Count > 0 Then 
                                End If 'If dtMedidas.Rows.Count > 0 Then
                            End If 'If dtMedidas IsNot Nothing Then
                        Catch ex As Exception
                        End Try

                    End If
                End If
            Else

                ' Incremental phase: the same copy is taken, but only rows after the newest
                ' plotted time are added.
                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            dtMedidas = DirectCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dtMedidas IsNot Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    Dim dr() As DataRow
                                    Dim dFechaInicio As Date
                                    ' Points are appended in time order in this phase, so the last
                                    ' point carries the newest plotted time.
                                    If Serie.Points.Count > 0 Then
                                        'Para que, las primeras veces, coja las medidas desde la última pintada hasta el limite,
                                        'y vaya recortando medidas muy antiguas.
                                        dFechaInicio = Serie.Points.Item(Serie.Points.Count - 1).DateTimeArgument
                                    Else
                                        ' If the series was emptied, year 1 makes the filter
                                        ' accept every row in the table.
                                        dFechaInicio = New Date(1, 1, 1) 'Para coger todas las medidas pendientes
                                    End If

                                    'Sólo pintará si hay medidas nuevas.
                                    dr = dtMedidas.Select(String.Format("FechaHoraReal>'{0}'", dFechaInicio.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")

                                    ' The filter keeps rows strictly later than the last point,
                                    ' formatted to whole seconds, and sorts them ascending. With a
                                    ' last point at 12:00:00, a row at 12:00:00 is left out, so it
                                    ' is never duplicated, while 12:00:01 is added.
                                    If dr.Length > 0 Then


                                        Dim dValor As Double
                                        Dim dFechaHora As Date
                                        Dim serieP As SeriesPoint
                                        For Each dRow As DataRow In dr

                                            dValor = 0
                                            If IsDate(dRow.Item("FechaHoraReal")) Then
                                                dFechaHora = dRow.Item("FechaHoraReal")
                                                ' Ends the loop holding the newest added time, which
                                                ' sets both the trimming cutoff and the axis
                                                ' maximum.
                                                dFechaInicio = dFechaHora
                                                If IsNumeric(dRow.Item(sVALOR_A_MOSTRAR)) Then
                                                    dValor = dRow.Item(sVALOR_A_MOSTRAR)
                                                End If
                                                serieP = New SeriesPoint(dFechaHora, dValor)
                                                Serie.Points.Add(serieP)
                                                bPintadasMedidas = True
                                            End If
                                        Next


                                        ' The lower cutoff: the newest
                                        ' added time minus the window. For example, newest
                                        ' 12:00:00 with iMinutos = 5 gives 11:55:00, and every
                                        ' earlier point is trimmed.
                                        Dim dFechaCorte As Date = dFechaInicio.AddMinutes(0 - iMinutos)
                                        ' The count is used as a prefix length for RemoveRange, so
                                        ' it removes exactly the oldest points as long as the
                                        ' series runs in ascending time.
                                        Dim iQuitar As Integer = 0
                                        For Each p As SeriesPoint In Serie.Points

                                            If p.DateTimeArgument < dFechaCorte Then
                                                iQuitar += 1
                                            End If
                                        Next
                                        ' At least one point always stays. If all 4 points are
                                        ' older than the cutoff, iQuitar drops from 4 to 3.
                                        If iQuitar >= Serie.Points.Count Then iQuitar -= 1
                                        If iQuitar > 0 Then
                                            Serie.Points.RemoveRange(0, iQuitar)
                                            ' The X range is reset only when something was
                                            ' trimmed. It runs from the cutoff to 5 seconds past
                                            ' the newest point, for example 11:55:00 to 12:00:05.
                                            AxisXRange.SetMinMaxValues(dFechaCorte, dFechaInicio.AddSeconds(5))
                                        End If


                                    End If 'If dr.Length > 0 Then

                                End If
                            End If
                        Catch ex As Exception
                            DBG_Excepcion(True, "sxfPotenciaAparente_Linea", "tmr1Segundo.Tick", "", "", ex.Message)
                        End Try
                    End If
                End If

            End If


            ' Skipped on ticks that brought no new rows, so the axes and titles keep their
            ' previous state.
            If bPintadasMedidas Then

                Dim xyDiagram1 As SwiftPlotDiagram = ChartControl.Diagram
                ' Each property is assigned only when it differs, which avoids resetting the axis
                ' every second.
                If xyDiagram1.AxisX.DateTimeGridAlignment <> iAritmeticaAxisXAlineacion Then xyDiagram1.AxisX.DateTimeGridAlignment = iAritmeticaAxisXAlineacion
                If xyDiagram1.AxisX.DateTimeMeasureUnit <> iAritmeticaAxisXMedidaEntreEtiquetas Then xyDiagram1.AxisX.DateTimeMeasureUnit = iAritmeticaAxisXMedidaEntreEtiquetas
                xyDiagram1.AxisX.Visible = True

                If dtMedidas Is Nothing Then 'no hay medidas
                Else

                    If dtMedidas IsNot Nothing Then
                        Try
                            If dtMedidas.Rows.Count > 0 Then

                                'Pinta una línea al final de la gráfica para saber cuál es el último punto.
                                Call PintaLineaAlFinal()

                                ' The Y scale is taken from every numeric row in the copied table,
                                ' not only the points still visible. bMinAsignado makes the first
                                ' numeric value become the minimum. A negative minimum is clamped
                                ' to 0, so the axis never starts below zero.
                                Dim dMAX As Double = 0
                                ' Starts at -1 but is replaced by the first numeric value. When no
                                ' value is numeric, it stays -1 and is clamped to 0 below.
                                Dim dMIN As Double = -1
                                Dim bMinAsignado As Boolean = False
                                Dim dVal As Double = 0
                                For Each drow As DataRow In dtMedidas.Rows
                                    If IsNumeric(drow.Item(sVALOR_A_MOSTRAR)) Then
                                        dVal = drow.Item(sVALOR_A_MOSTRAR)

                                        If Not bMinAsignado Then
                                            dMIN = dVal
                                            bMinAsignado = True
                                        End If
                                        If dVal > dMAX Then dMAX = dVal
                                        If dVal < dMIN Then dMIN = dVal
                                    End If
                                Next
                                ' A maximum of 0 becomes 1, leaving a usable 0 to 1.1 range. For
                                ' values 2, 5 and 8 the range is 1.8 to 8.8: the minimum gets 10
                                ' percent less and the maximum 10 percent more.
                                If dMAX = 0 Then dMAX = 1
                                dMAX *= 1.1
                                If dMIN < 0 Then dMIN = 0
                                dMIN *= 0.9

                                AxisYRange.SetMinMaxValues(dMIN, dMAX)


                                'Averigua la última fecha y asigna los limites del diagrama:
                                Dim dr As DataRow = dtMedidas.Rows(dtMedidas.Rows.Count - 1)

                                ' Takes the table's last row by position, not the newest plotted
                                ' point, as the reference time for the X limits.
                                If IsDate(dr.Item("FechaHoraReal")) Then


                                    Dim dFecha As Date = dr.Item("FechaHoraReal")
                                    ' Paired with ResumeLayout below, so both range changes are
                                    ' applied as one layout pass.
                                    ChartControl.SuspendLayout()

                                    ' The visible start is that many seconds before the last row.
                                    ' For example, 3600 puts it one hour earlier.
                                    Dim dMinimo As Date = dFecha.AddSeconds(iSegundosParaDispositivo * -1)

                                    ' The headroom past the last row depends on the interval: 5
                                    ' seconds, 2 minutes, 10 minutes or 30 minutes. SIN_RECEPCION
                                    ' leaves the maximum unchanged.
                                    Try
                                        'Limites de los limites:
                                        Select Case enTiempoDeRec
                                            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Instantaneo
                                                CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddSeconds(5)
                                            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.Minuto
                                                CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(2)
                                            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.CincoMinutos
                                                CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(10)
                                            Case mdlGeneral.enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                                CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(30)
                                        End Select

                                    Catch ex As Exception
                                        DBG_Excepcion(True, "sxfrPotenciaReactiva", "tmr1Segundo_Tick", "6", "", ex.Message)

                                    End Try
                                    ' In its own Try, so a failure setting the maximum does not
                                    ' stop the minimum from being set, and the reverse.
                                    Try
                                        'Limites visibles
                                        CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = dMinimo
                                    Catch ex As Exception
                                        DBG_Excepcion(True, "sxfrPotenciaReactiva", "tmr1Segundo_Tick", "7", "", ex.Message)

                                    End Try

                                    ChartControl.ResumeLayout()


                                End If 'If IsDate(dr.Item("FechaHoraReal")) Then
                            End If 'If dtMedidas.Rows.Count > 0 Then
                        Catch ex As Exception
                            DBG_Excepcion(True, "sxfrPotenciaAparente", "tmr1Segundo_Tick", "8", "", ex.Message)
                        End Try
                        ' Runs even when the scaling block threw, so the points added this tick
                        ' are still drawn.
                        ChartControl.Refresh()
                    End If 'If dtMedidas IsNot Nothing Then

                End If 'If dtMedidas Is Nothing Then

            End If 'If bPintadasMedidas Then
        End If 'if serie es Nothing
    End Sub

    Private Sub PintaLineaAlFinal()
        Dim Serie As Series = ChartControl.Series("Valores")


        'Pinta una línea al final de la gráfica para saber cuál es el último punto.
        If Serie IsNot Nothing AndAlso Serie.Points.Count > 0 Then
            Dim dFecha As Date = Serie.Points.Item(Serie.Points.Count - 1).DateTimeArgument
            ' Each point holds a single Y value, at index 0.
            Dim dValor As Double = Serie.Points.Item(Serie.Points.Count - 1).Values.Item(0)
            Dim diagram1 As SwiftPlotDiagram

            ChartControl.SuspendLayout()
            ChartControl.Titles.Item(0).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dFecha.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
            ChartControl.Titles.Item(1).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_Consumos, dValor.ToString(FMT_FormatoNumeroUSA_2DEC), _ETIQUETA)
            diagram1 = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If diagram1 IsNot Nothing Then
                diagram1.AxisX.ConstantLines.Item(0).AxisValue = dFecha
            End If
            ChartControl.ResumeLayout()
        End If

    End Sub
    ''' <summary>
    ''' Alternative tick logic built on the PHI column. It fills null FechaHoraReal values from
    ''' FechaHora, adds every row or only newer ones, and trims by point count instead of by time.
    ''' </summary>
    Private Sub NO_tmr1Segundo_Tick(sender As System.Object, e As System.EventArgs)
        Try
            ChartControl.Refresh()

            ' Forces the timer period to 1000 ms on every run.
            tmr1Segundo.Interval = 1000

            '23/04/2012
            Dim bDevEnPotMaxContratada As Boolean = False
            Dim bPotenciaMomentanea As Boolean = False
            Dim oAgrupacion As clsDatosParaGCE = Nothing


            If _IDDispositivo > 0 Then

                ' Marks the device as having a positive contracted power in its cllAgrupaciones
                ' entry. This flag only matters when there is no measurement table.
                If cllAgrupaciones.Contains(_IDDispositivo.ToString) Then
                    oAgrupacion = DirectCast(cllAgrupaciones.Item(_IDDispositivo.ToString), clsDatosParaGCE)
                    If IsNumeric(oAgrupacion.PotenciaContratada) Then
                        If oAgrupacion.PotenciaContratada > 0 AndAlso oAgrupacion.PotenciaContratada <> 0 Then
                            bDevEnPotMaxContratada = True
                        End If
                    End If
                End If

                'Revisa que cánviles hay ya en pedir medidas, para ponerlos a este.
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then

                    Dim dtAgr As DataTable = Nothing
                    Try

                        dtAgr = DirectCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)

                        With ChartControl.Series("Valores")
                            ' Or evaluates both sides, so ValueDataMembers item 0 is read even
                            ' when ArgumentDataMember is Nothing.
                            If .ArgumentDataMember Is Nothing Or .ValueDataMembers.Item(0) Is Nothing Then
                                .ArgumentDataMember = "FechaHoraReal"
                                .ValueDataMembers(0) = "PHI"
                            End If
                        End With

                        If dtAgr.Rows.Count > 0 Then

                            For Each drAgr As DataRow In dtAgr.Rows
                                drAgr.BeginEdit()
                                ' This edits the shared table itself, not a copy, so the FechaHora
                                ' fallback stays in place for every other reader of the
                                ' collection.
                                If IsDBNull(drAgr.Item("FechaHoraReal")) Then drAgr.Item("FechaHoraReal") = drAgr.Item("FechaHora")

                                drAgr.EndEdit()
                            Next

                        End If

                        Dim dt As DataTable = dtAgr.Copy
                        ChartControl.SuspendLayout()

                        ' An empty series gets every row. Otherwise only rows later than the last
                        ' point are added.
                        If CInt(ChartControl.Series.Item("Valores").Points.Count) = 0 And dt.Rows.Count > 0 Then
                            'Va añadiento las filas que no estén en el gráfico. Se controla por fecha.

                            Dim pFirst As New SeriesPoint
                            For Each dr As DataRow In dt.Rows
                                'Pinta el valor real medido en esta lectura.
                                pFirst = New SeriesPoint(CDate(dr.Item("FechaHoraReal")), Convert.ToDouble(dr.Item("PHI")))
                                ChartControl.Series.Item("Valores").Points.Add(pFirst)
                            Next
                        Else

                            'Averigua las fechas que ya hay en ChartControl y las que no, las va metiendo
                            Dim dFecha As Date = ChartControl.Series.Item("Valores").Points.Item(ChartControl.Series.Item("Valores").Points.Count - 1).DateTimeArgument

                            For Each dr As DataRow In dt.Rows

                                If CDate(dr.Item("FechaHoraReal")) > dFecha Then
                                    'Pinta el valor real medido en esta lectura.
                                    Dim pNext As New SeriesPoint(CDate(dr.Item("FechaHoraReal")), Convert.ToDouble(dr.Item("PHI")))

                                    ChartControl.Series.Item("Valores").Points.Add(pNext)
                                End If
                            Next


                            ' Treats the window as one point per second. A 5-minute window keeps
                            ' 300 points, so with 305 points the 5 oldest are removed.
                            Dim iSegundos As Integer = iMinutos * 60
                            Dim iQuitar As Integer = 0
                            iQuitar = ChartControl.Series.Item("Valores").Points.Count - iSegundos
                            If iQuitar > 0 Then
                                ChartControl.Series.Item("Valores").Points.RemoveRange(0, iQuitar)
                            End If

                        End If 'If .Points.Count = 0 Then

                        Call PintaLineaAlFinal()

                        ChartControl.ResumeLayout()

                    Catch ex As Exception

                        ' Clearing the reference makes the axis step below skip after any failure
                        ' above.
                        dtAgr = Nothing
                    End Try

                    If dtAgr IsNot Nothing Then
                        Try
                            If dtAgr.Rows.Count > 0 Then

                                Dim dr As DataRow = dtAgr.Rows(dtAgr.Rows.Count - 1)

                                If IsDate(dr.Item("FechaHoraReal")) Then
                                    Dim dFecha As Date = dr.Item("FechaHoraReal")

                                    ' Keeps the current minimum and moves only the maximum,
                                    ' relative to the last row's date.
                                    iMinutos = TIEMPO_GRAFICOS
                                    If AxisXRange IsNot Nothing Then

                                        Dim dMinimo As Date = AxisXRange.MinValue
                                        Dim dMaximo As Date = AxisXRange.MaxValue

                                        AxisXRange.SetMinMaxValues(dMinimo, dFecha.AddSeconds(iMinutos))
                                    End If

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    End If 'If dtAgr IsNot Nothing Then
                ElseIf bDevEnPotMaxContratada Then


                Else

                End If
            End If 'id dispositivo
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Shows the help supertip's title (item 0) and text (item 1) as a hint. Item 1 was filled in
    ''' Form_Load.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs) Handles btnAyuda.Click
        Dim SuperTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim TitleItems As DevExpress.Utils.ToolTipTitleItem = CType(SuperTip.Items.Item(0), DevExpress.Utils.ToolTipTitleItem)
        Dim TipItems As DevExpress.Utils.ToolTipItem = CType(SuperTip.Items.Item(1), DevExpress.Utils.ToolTipItem)

        ToolTipController1.ShowHint(TipItems.Text, TitleItems.Text)
    End Sub


    Private hitPoint As Point = Point.Empty

    Private minPoint As SeriesPoint
    Private maxPoint As SeriesPoint
    Private minDate As Date
    Private maxDate As Date
    Private isInitialZoom As Boolean = True
    Private constantLineX As New ConstantLine

    ''' <summary>
    ''' The constant line can only be added after InitializeComponent, because the diagram exists
    ''' only then. If the diagram is not a SwiftPlotDiagram, no line is added; PintaLineaAlFinal
    ''' checks the same condition.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim xyDiagram1 As SwiftPlotDiagram
        xyDiagram1 = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
        If xyDiagram1 IsNot Nothing Then
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            ' With the legend entry and title hidden, only the dashed red line is visible on the
            ' chart.
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False

            xyDiagram1.AxisX.ConstantLines.AddRange(New ConstantLine(0) {constantLineX})
        End If

        ' Add any initialization after the InitializeComponent() call.
    End Sub


    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint
        If hitPoint = Point.Empty Then
            Return
        End If

    End Sub


    Private Sub ChartControl_BoundDataChanged(sender As System.Object, e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try

        Catch ex As Exception


        End Try
    End Sub

  
    ''' <summary>
    ''' Runs every time this window gains focus, not only the first time.
    ''' </summary>
    Private Sub Form_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        'Este código selecciona el toolstrip que corresponde a esta pantalla.
        fMainForm.Ribbon_VentanaMedidas()


    End Sub


    ''' <summary>
    ''' Starts a Move drag operation with the form itself as the dragged data.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Form_Load overwrites this with the id derived from Key.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Titles and texts are recolored on every paint, including after PintaLineaAlFinal changes the
    ''' title texts.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Call CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
End Class
