''' <summary>
''' Carga de medidas de un dispositivo.
''' </summary>
Public Class sxfrPotencias3Fases
#Region "Propiedades"
    Private Shared intervalsCount As Integer = 6
    Private m_IDCliente As Integer = 0
    Private _IDDispositivo As Integer = 0
    Private m_Key As String = ""

    Private bPrimerSegundo As Boolean = True
    Private sTipSeleccion As String = ""
    Private iMinutos As Integer = 5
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

    ''' <summary>
    ''' ID del dispositivo representado por esta ventana.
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
    ''' Obtiene o especifica el valor de la propiedad Caption (Formular el título de la ventana MDI)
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
    ''' Obtiene el DataTable de datos almacenado por el cliente.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            ' The getter begins with an empty DataTable, so callers get a table back in every
            ' case: when the device id is zero or negative, when cllPidiendo_Medidas has no entry
            ' for it, or when the cast fails. When an entry exists, DataTable.Copy hands back its
            ' structure and rows as a separate table, so changes made by the caller do not reach
            ' the table the timer reads.
            Dim dtDatos As New DataTable
            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dt As DataTable = Nothing
                    Try
                        ' DirectCast throws if the stored entry is not a DataTable. The Catch logs
                        ' the error and the getter then returns the empty table.
                        dt = DirectCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable)
                        If dt IsNot Nothing Then dtDatos = dt.Copy()
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfrPotencias3Fases", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try
                End If
            End If
            ' The table name is set on both paths, so an empty result is still named after the
            ' window title.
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
    ''' <summary>
    ''' Closing the form always runs the cleanup below, so the window is unregistered however it is
    ''' closed.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    Public Sub CerrarVentana()
        ' Both conditions are evaluated. The key is removed on the first call, so a later call,
        ' whether explicit or from FormClosed, finds it missing and does nothing.
        ' Dispositivo_NoPedir is therefore called at most once per registration.
        If (m_Key <> "") And (cllFormsAbiertos.Contains(m_Key)) Then
            cllFormsAbiertos.Remove(m_Key)
            Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bModoDemo As Boolean = False

        ' A device id of zero or less puts the window in demo mode. In that mode the timer never
        ' reads data, and the points set up in the designer are cleared so the chart starts empty.
        If _IDDispositivo <= 0 Then
            bModoDemo = True
        End If

        If bModoDemo Then

            With ChartControl
                .Series.Item("Media").Points.Clear()
                .Series.Item("FaseA").Points.Clear()
                .Series.Item("FaseB").Points.Clear()
                .Series.Item("FaseC").Points.Clear()
            End With

        End If

    End Sub
    ''' <summary>
    ''' Fills the chart titles and legends from hidden labels, gets the client id from the key,
    ''' sizes the chart and binds the series columns when needed. The timer is enabled last because
    ''' its handler depends on all of these steps.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lEjeX As Integer
        Dim lEjeY As Integer
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        ChartControl.Titles.Item(0).Text = lblTitulo1.Text
        ChartControl.Titles.Item(1).Text = lblTitulo2.Text
        ChartControl.Titles.Item(2).Text = lblTitulo3.Text
        ChartControl.Series("Media").LegendText = lblSerie1.Text
        ChartControl.Series("FaseA").LegendText = lblSerie2.Text
        ChartControl.Series("FaseB").LegendText = lblSerie3.Text
        ChartControl.Series("FaseC").LegendText = lblSerie4.Text

        ' This assignment is unconditional, so any value given through IDCliente before the form
        ' loads is replaced by the one derived from Key.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        ChartControl.Location = New System.Drawing.Point(0, 0)
        lEjeX = Me.Width - 8
        lEjeY = Me.Height - (ChartControl.Top + 30)
        ChartControl.Size = New System.Drawing.Size(lEjeX, lEjeY)

        ' The body of the help tooltip (item 1) is replaced with the shared help text. The super
        ' tip on btnAyuda must have at least two items, and the second must be a ToolTipItem, or
        ' this line throws.
        DirectCast(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTextoTipAyuda_Medidas

        If AxisYRange IsNot Nothing Then
            ' The Y axis starts at 0..1 until the first data arrive and the timer computes a real
            ' range.
            AxisYRange.SetMinMaxValues(0, 1)
        End If

        ' v is a format string whose {0} is filled with the phase letter in the legends below.
        Dim v As String = My.Resources.UserMessages.DATA_POTENCIA3FASES_LeyendaPotenciaFaseX
        With ChartControl.Series("FaseA")
            If (.ArgumentDataMember Is Nothing) Or (.ValueDataMembers(0) Is Nothing) Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "PFA"
                .LegendText = String.Format(v, "A")
            End If
        End With
        With ChartControl.Series("FaseB")
            If (.ArgumentDataMember Is Nothing) Or (.ValueDataMembers(0) Is Nothing) Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "PFB"
                .LegendText = String.Format(v, "B")
            End If
        End With
        With ChartControl.Series("FaseC")
            If (.ArgumentDataMember Is Nothing) Or (.ValueDataMembers(0) Is Nothing) Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "PFC"
                .LegendText = String.Format(v, "C")
            End If
        End With
        With ChartControl.Series("Media")
            If (.ArgumentDataMember Is Nothing) Or (.ValueDataMembers(0) Is Nothing) Then
                .ArgumentDataMember = "FechaHoraReal"
                ' The Media series is bound to the PF column. During the incremental load the
                ' timer plots that column directly.
                .ValueDataMembers(0) = "PF"
                .LegendText = My.Resources.UserMessages.DATA_POTENCIA3FASES_LeyendaPotenciaMediaPorFase
            End If
        End With


        tmr1Segundo.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns Nothing when the chart diagram is not a SwiftPlotDiagram, so callers have to test
    ''' the result before using it. AxisYRange and Diagram_AxisY below follow the same rule.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram
            diagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property AxisYRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram
            diagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property Diagram_AxisY() As DevExpress.XtraCharts.SwiftPlotDiagramAxisY
        Get
            Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram
            diagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisY
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Runs every tick. The first successful pass plots every row of the device's table. Later
    ''' passes append only rows newer than the last plotted point and trim old points. After either
    ''' pass, if any point was added, it refreshes the axis units, the titles, the Y range and the X
    ''' limits.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick
        Dim SerieA As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim SerieB As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim SerieC As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")
        Dim SerieMedia As DevExpress.XtraCharts.Series = ChartControl.Series("Media")

        If (SerieA IsNot Nothing) And (SerieB IsNot Nothing) And (SerieC IsNot Nothing) Then
            Dim dtDatosDisp As DataTable
            Dim iseg As Integer
            Dim iMedidasCadaXSeg As Integer
            ' The value 100 applies only when the device is not registered in cllDispositivos.
            ' Otherwise it becomes the seconds-per-measurement value times 1000.
            Dim TotalMiliSeg As Integer = 100
            Dim enFrecuencia As enTiempoDeRecepcionDeMedidas
            Dim lDate As DevExpress.XtraCharts.DateTimeMeasurementUnit, gDate As DevExpress.XtraCharts.DateTimeMeasurementUnit

            ' The reception frequency decides both the width of the visible time window (iMinutos)
            ' and the grid and measurement units of the X axis.
            enFrecuencia = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)

            ' These default units are hour grid and minute measure. They stay in effect for
            ' unregistered devices, for SIN_RECEPCION and for any frequency not listed below.
            lDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
            gDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute

            iseg = DEV_SegundosParaDispositivo(_IDDispositivo)
            iMedidasCadaXSeg = DEV_MedidasCadaXSegundos(_IDDispositivo)

            If _IDDispositivo > 0 Then

                If cllDispositivos.Contains(_IDDispositivo.ToString) Then
                    ' Registered devices default to a 60-minute window. SIN_RECEPCION keeps this
                    ' default because its Case is empty.
                    iMinutos = 60
                    TotalMiliSeg = iMedidasCadaXSeg * 1000

                    Select Case enFrecuencia
                        Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                            lDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                            gDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
                            ' Instant readings show a 5-minute window, with a grid every minute
                            ' and measurement in seconds.
                            iMinutos = 5

                        Case enTiempoDeRecepcionDeMedidas.Minuto
                            lDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
                            gDate = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                            ' A 300-minute window shows the last five hours. Minuto, CincoMinutos
                            ' and QuinceMinutos all use it.
                            iMinutos = 300
                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                            iMinutos = 300
                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                            iMinutos = 300
                    End Select

                End If
            End If


            ' Set when at least one point is added on this tick. It gates the whole axis and title
            ' update at the end of the handler.
            Dim bHayDatosNuevos As Boolean = False
            dtDatosDisp = Nothing

            'PINTA LOS PRIMEROS DATOS, SOLO LOS DE LOS ULTIMOS "iMinutos" MINUTOS
            If bMedidasAnterioresPintadas = False Then
                ' Initial load. Every row of the shared table is plotted once, and the window is
                ' then fixed to the last iMinutos minutes.
                If _IDDispositivo > 0 Then

                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            ' The loop works on a snapshot of the shared table. If the entry is
                            ' not a DataTable, .Copy throws, the exception is logged, and the
                            ' next tick tries again.
                            dtDatosDisp = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dtDatosDisp IsNot Nothing Then
                                If dtDatosDisp.Rows.Count > 0 Then
                                    ' Updates are batched on the four series. Finally makes sure
                                    ' EndUpdate runs even when a row throws inside the loop.
                                    SerieA.Points.BeginUpdate()
                                    SerieB.Points.BeginUpdate()
                                    SerieC.Points.BeginUpdate()
                                    SerieMedia.Points.BeginUpdate()
                                    Try

                                    Dim PHIA As Double
                                    Dim PHIB As Double
                                    Dim PHIC As Double
                                    Dim PFMedia As Double
                                    Dim amSerie As DevExpress.XtraCharts.SeriesPoint
                                    Dim lDatetime As Date

                                    ' Each row with a parseable FechaHoraReal adds exactly one
                                    ' point to each of the four series. This keeps them the same
                                    ' length and aligned by index, which PintaLineaAlFinal depends
                                    ' on. Rows without a valid date add nothing.
                                    For Each ftrow As DataRow In dtDatosDisp.Rows
                                        PHIA = 0
                                        PHIB = 0
                                        PHIC = 0
                                        PFMedia = 0
                                        If IsDate(ftrow("FechaHoraReal")) Then
                                            lDatetime = CDate(ftrow("FechaHoraReal"))

                                            If IsNumeric(ftrow("TFA")) And IsNumeric(ftrow("CFA")) Then
                                                Try
                                                    ' The phase value is TFA times CFA divided by 1000,
                                                    ' times the absolute value of PHI. The same PHI
                                                    ' column is used for all three phases. For example,
                                                    ' TFA 230, CFA 10 and PHI -0.9 give 2300 / 1000 *
                                                    ' 0.9 = 2.07. If any operand fails, for example a
                                                    ' DBNull PHI, the exception is swallowed and the
                                                    ' point is plotted as 0.
                                                    PHIA = (ftrow("TFA") * ftrow("CFA")) / 1000 * Math.Abs(ftrow("PHI"))
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            ' The point is added even when the values were not
                                            ' numeric, with 0 as its value, so the phase series
                                            ' stay aligned.
                                            amSerie = New DevExpress.XtraCharts.SeriesPoint(lDatetime, PHIA)
                                            SerieA.Points.Add(amSerie)

                                            If IsNumeric(ftrow("TFB")) And IsNumeric(ftrow("CFB")) Then
                                                Try
                                                    PHIB = (ftrow("TFB") * ftrow("CFB")) / 1000 * Math.Abs(ftrow("PHI"))
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            amSerie = New DevExpress.XtraCharts.SeriesPoint(lDatetime, PHIB)
                                            SerieB.Points.Add(amSerie)

                                            If IsNumeric(ftrow("TFC")) And IsNumeric(ftrow("CFC")) Then
                                                Try
                                                    PHIC = (ftrow("TFC") * ftrow("CFC")) / 1000 * Math.Abs(ftrow("PHI"))
                                                Catch ex As Exception

                                                End Try
                                            End If
                                            amSerie = New DevExpress.XtraCharts.SeriesPoint(lDatetime, PHIC)
                                            SerieC.Points.Add(amSerie)

                                            ' The mean counts a failed phase as zero. For example,
                                            ' 2.07, 0 and 1.5 average to 1.19.
                                            PFMedia = (PHIA + PHIB + PHIC) / 3

                                            amSerie = New DevExpress.XtraCharts.SeriesPoint(lDatetime, PFMedia)
                                            SerieMedia.Points.Add(amSerie)

                                            If Not bHayDatosNuevos Then bHayDatosNuevos = True
                                        End If
                                    Next
                                    Finally
                                    SerieA.Points.EndUpdate()
                                    SerieB.Points.EndUpdate()
                                    SerieC.Points.EndUpdate()
                                    SerieMedia.Points.EndUpdate()
                                    End Try

                                    ' The flag that ends the initial load is set only here, once
                                    ' series A has points and the X axis range exists. Until then,
                                    ' every tick runs the full load again.
                                    If AxisXRange IsNot Nothing Then
                                        If SerieA.Points.Count > 0 Then
                                            bMedidasAnterioresPintadas = True
                                            ' The window ends at the last point of series A and
                                            ' starts iMinutos earlier. For example, a last point
                                            ' at 12:00 with iMinutos 300 gives a range of 07:00 to
                                            ' 12:00.
                                            Dim FechaFinal As Date = SerieA.Points.Item(SerieA.Points.Count - 1).DateTimeArgument
                                            Dim FechaInicial As Date = FechaFinal.AddMinutes(-iMinutos)

                                            ' BeginInit/EndInit wraps the range change so the
                                            ' chart applies it in one step.
                                            ChartControl.BeginInit()
                                            AxisXRange.SetMinMaxValues(FechaInicial, FechaFinal)

                                            ChartControl.EndInit()
                                        End If
                                    End If
                                End If

                            End If
                        Catch ex As Exception
                            ' A failure here leaves bMedidasAnterioresPintadas False, so the next
                            ' tick attempts the initial load again.
                            DBG_Excepcion(True, "sxfrPotencias3Fases", "tmr1Segundo_Tick", "", "", ex.Message)
                        End Try

                    End If
                End If
            Else 'Datos y PINTA del intervalo de delay. DATOS NUEVOS
                ' Incremental load. Only rows newer than the last plotted point are appended, and
                ' then points that fall out of the window are dropped.
                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            dtDatosDisp = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy
                            If dtDatosDisp IsNot Nothing Then
                                If dtDatosDisp.Rows.Count > 0 Then
                                    Dim lastPointDate As Date
                                    If SerieA.Points.Count > 0 Then
                                        lastPointDate = SerieA.Points(SerieA.Points.Count - 1).DateTimeArgument
                                    Else
                                        ' An empty series uses year 1 as its last date, so every
                                        ' row in the table passes the filter below.
                                        lastPointDate = New DateTime(1, 1, 1)
                                    End If

                                    ' Only rows later than the last plotted point, formatted to
                                    ' whole seconds, are selected, in ascending FechaHoraReal
                                    ' order. This way points are appended in time order and rows
                                    ' that are already plotted are not repeated.
                                    Dim dtNuevosDatos() As DataRow = dtDatosDisp.Select(String.Format("FechaHoraReal>'{0}'", lastPointDate.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")

                                    If dtNuevosDatos.Length > 0 Then
                                        Dim amDatetime As Date
                                        Dim amSerie As DevExpress.XtraCharts.SeriesPoint
                                        'Datos nuevos
                                        For Each ftrow As DataRow In dtNuevosDatos
                                            Dim PFA As Double = 0
                                            Dim PFB As Double = 0
                                            Dim PFC As Double = 0
                                            Dim PF As Double = 0

                                            If IsDate(ftrow("FechaHoraReal")) Then
                                                amDatetime = CDate(ftrow("FechaHoraReal"))
                                                ' Tracks the newest appended date. The trimming
                                                ' window and the final X range are computed from it.
                                                lastPointDate = amDatetime

                                                ' Unlike the initial load, this path plots the PFA,
                                                ' PFB, PFC and PF columns as they are, with no
                                                ' recalculation. Non-numeric cells become 0 so all
                                                ' four series still get a point.
                                                If IsNumeric(ftrow("PFA")) Then PFA = ftrow("PFA")
                                                amSerie = New DevExpress.XtraCharts.SeriesPoint(amDatetime, PFA)
                                                SerieA.Points.Add(amSerie)

                                                If IsNumeric(ftrow("PFB")) Then PFB = ftrow("PFB")
                                                amSerie = New DevExpress.XtraCharts.SeriesPoint(amDatetime, PFB)
                                                SerieB.Points.Add(amSerie)

                                                If IsNumeric(ftrow("PFC")) Then PFC = ftrow("PFC")
                                                amSerie = New DevExpress.XtraCharts.SeriesPoint(amDatetime, PFC)
                                                SerieC.Points.Add(amSerie)

                                                If IsNumeric(ftrow("PF")) Then PF = ftrow("PF")
                                                amSerie = New DevExpress.XtraCharts.SeriesPoint(amDatetime, PF)
                                                SerieMedia.Points.Add(amSerie)

                                                If Not bHayDatosNuevos Then bHayDatosNuevos = True
                                            End If
                                        Next
                                        'COMPRUEBA QUE LOS DATOS ANTIGUOS SE SALGAN DEL GRAFICO HORIZONTAL
                                        Dim FechaInicial As Date = lastPointDate.AddMinutes(-iMinutos)
                                        Dim bCapado As Boolean = False
                                        Dim iFirstPointUnderRange As Integer
                                        'Se conserva un punto anterior al rango.

                                        iFirstPointUnderRange = 0

                                        ' Counts the points older than FechaInicial. When some
                                        ' points remain inside the window, the count is reduced by
                                        ' one, so one point before the range survives and the line
                                        ' still enters from the left edge. For example, 10 points
                                        ' with 4 old ones remove 3. A single old point removes
                                        ' nothing.
                                        For Each amPoint As DevExpress.XtraCharts.SeriesPoint In SerieA.Points
                                            If amPoint.DateTimeArgument < FechaInicial Then
                                                iFirstPointUnderRange = iFirstPointUnderRange + 1
                                            End If
                                        Next
                                        If iFirstPointUnderRange < SerieA.Points.Count Then
                                            iFirstPointUnderRange = iFirstPointUnderRange - 1
                                        End If

                                        If iFirstPointUnderRange > 0 Then
                                            SerieA.Points.RemoveRange(0, iFirstPointUnderRange)
                                            bCapado = True
                                        End If
                                        ' The same trimming is repeated for each series using its
                                        ' own dates. Because every row added the same dates to all
                                        ' four series, they lose the same number of points.
                                        iFirstPointUnderRange = 0
                                        For Each amPoint As DevExpress.XtraCharts.SeriesPoint In SerieB.Points
                                            If amPoint.DateTimeArgument < FechaInicial Then
                                                iFirstPointUnderRange = iFirstPointUnderRange + 1
                                            End If
                                        Next
                                        If iFirstPointUnderRange < SerieB.Points.Count Then
                                            iFirstPointUnderRange = iFirstPointUnderRange - 1
                                        End If

                                        If iFirstPointUnderRange > 0 Then
                                            SerieB.Points.RemoveRange(0, iFirstPointUnderRange)
                                            bCapado = True
                                        End If
                                        iFirstPointUnderRange = 0
                                        For Each amPoint As DevExpress.XtraCharts.SeriesPoint In SerieC.Points
                                            If amPoint.DateTimeArgument < FechaInicial Then
                                                iFirstPointUnderRange = iFirstPointUnderRange + 1
                                            End If
                                        Next
                                        If iFirstPointUnderRange < SerieC.Points.Count Then
                                            iFirstPointUnderRange = iFirstPointUnderRange - 1
                                        End If

                                        If iFirstPointUnderRange > 0 Then
                                            SerieC.Points.RemoveRange(0, iFirstPointUnderRange)
                                            bCapado = True
                                        End If
                                        iFirstPointUnderRange = 0
                                        For Each amPoint As DevExpress.XtraCharts.SeriesPoint In SerieMedia.Points
                                            If amPoint.DateTimeArgument < FechaInicial Then
                                                iFirstPointUnderRange = iFirstPointUnderRange + 1
                                            End If
                                        Next
                                        If iFirstPointUnderRange < SerieMedia.Points.Count Then
                                            iFirstPointUnderRange = iFirstPointUnderRange - 1
                                        End If

                                        If iFirstPointUnderRange > 0 Then
                                            SerieMedia.Points.RemoveRange(0, iFirstPointUnderRange)
                                            bCapado = True
                                        End If

                                        ' The X range is reset only when something was removed. It
                                        ' spans from the window start to 5 seconds after the
                                        ' newest point.
                                        If bCapado Then
                                            AxisXRange.SetMinMaxValues(FechaInicial, lastPointDate.AddSeconds(5))
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                            ' Errors in the incremental path are logged under this form and method
                            ' name, and the tick simply ends. The next tick retries from the last
                            ' plotted point.
                            DBG_Excepcion(True, "sxfPotenciaAparente_Linea", "tmr1Segundo.Tick", "", "", ex.Message)
                        End Try
                    End If
                End If
            End If

            If bHayDatosNuevos Then
                With CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
                    ' The values are compared first, so the axis units are reassigned only when
                    ' the frequency on this tick chose different ones.
                    If .AxisX.DateTimeGridAlignment <> lDate Then .AxisX.DateTimeGridAlignment = lDate
                    If .AxisX.DateTimeMeasureUnit <> gDate Then .AxisX.DateTimeMeasureUnit = gDate

                    .AxisX.Visible = True
                End With


                ' The titles and the Y range are computed from the whole copied table, not only
                ' from the rows added on this tick.
                If dtDatosDisp IsNot Nothing Then
                    Try
                        If dtDatosDisp.Rows.Count > 0 Then
                            ' Titles and the last-point marker are updated before the ranges
                            ' change.
                            PintaLineaAlFinal()

                            Dim PotMax As Double = 0
                            ' PotMin starts at -1, meaning "not set yet". The first numeric phase
                            ' value replaces it. PotMax starts at 0, so it only grows with
                            ' positive values.
                            Dim PotMin As Double = -1
                            Dim PotX As Double = 0
                            'Cálculo de máximos, mínimos
                            For Each FilaDatos As DataRow In dtDatosDisp.Rows
                                If IsNumeric(FilaDatos("PFA")) Then
                                    PotX = FilaDatos("PFA")
                                    If PotMin < 0 Then PotMin = PotX
                                    If PotX > PotMax Then PotMax = PotX
                                    If PotX < PotMin Then PotMin = PotX
                                End If
                                If IsNumeric(FilaDatos("PFB")) Then
                                    PotX = FilaDatos("PFB")
                                    If PotMin < 0 Then PotMin = PotX
                                    If PotX > PotMax Then PotMax = PotX
                                    If PotX < PotMin Then PotMin = PotX
                                End If
                                If IsNumeric(FilaDatos("PFC")) Then
                                    PotX = FilaDatos("PFC")
                                    If PotMin < 0 Then PotMin = PotX
                                    If PotX > PotMax Then PotMax = PotX
                                    If PotX < PotMin Then PotMin = PotX
                                End If
                            Next
                            ' The range gets a 10% margin above and below. For example, values
                            ' from 2.0 to 5.0 give a Y range of 1.8 to 5.5. When all values are
                            ' zero or there are no numeric values, the range becomes 0 to 1,
                            ' because an unset PotMin is clamped to 0.
                            If PotMax = 0 Then
                                PotMax = 1
                            Else
                                PotMax = PotMax * 1.1
                            End If
                            If PotMin < 0 Then PotMin = 0
                            PotMin = PotMin * 0.9

                            AxisYRange.SetMinMaxValues(PotMin, PotMax)


                            'Cálculo de puntos de inicio y fin del gráfico.
                            Dim dFilaDatos As DataRow = dtDatosDisp.Rows(dtDatosDisp.Rows.Count - 1)
                            If IsDate(dFilaDatos("FechaHoraReal")) Then
                                Dim dFecha As Date = CDate(dFilaDatos("FechaHoraReal"))
                                Dim FechaFinal As Date
                                ChartControl.SuspendLayout()
                                'COMPRUEBA que no se salga del gráfico.
                                Try
                                    ' The left limit is the last date minus the device's seconds
                                    ' value. For example, iseg 3600 starts the axis one hour
                                    ' before the last row.
                                    FechaFinal = dFecha.AddSeconds(iseg * -1)

                                    ' The right margin depends on the frequency: 5 seconds, 2
                                    ' minutes, 10 minutes or 30 minutes. SIN_RECEPCION leaves the
                                    ' maximum unchanged.
                                    Select Case enFrecuencia
                                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                            CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddSeconds(5)
                                        Case enTiempoDeRecepcionDeMedidas.Minuto
                                            CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(2)
                                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(10)
                                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dFecha.AddMinutes(30)
                                    End Select
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfrPotencias3Fases", "tmr1Segundo_Tick", "6", "", ex.Message)
                                End Try
                                ' The minimum is set after the maximum, in its own Try, so a
                                ' rejected value for one limit is logged without skipping the
                                ' other.
                                Try
                                    CType(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MinValue = FechaFinal
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfrPotencias3Fases", "tmr1Segundo_Tick", "7", "", ex.Message)
                                End Try
                                ChartControl.ResumeLayout()
                            End If
                        End If
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfrPotencias3Fases", "tmr1Segundo.Tick", "", "", ex.Message)
                    End Try

                    ' Refresh runs whenever the copied table exists, even when an error occurred
                    ' above, so the points already added are drawn.
                    ChartControl.Refresh()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the newest values into the three chart titles and moves the dashed marker line to the
    ''' time of the last point. It relies on the four series having equal length and on the constant
    ''' line added in the constructor.
    ''' </summary>
    Private Sub PintaLineaAlFinal()

        Dim SerieA As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim SerieB As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim SerieC As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")
        Dim SerieMedia As DevExpress.XtraCharts.Series = ChartControl.Series("Media")
        If (SerieA IsNot Nothing) And (SerieB IsNot Nothing) And (SerieC IsNot Nothing) Then
            If SerieA.Points.Count > 0 Then
                Dim dtLastPoint As Date
                dtLastPoint = SerieA.Points(SerieA.Points.Count - 1).DateTimeArgument
                Dim lastValueA As Double
                Dim lastValueB As Double
                Dim lastValueC As Double
                Dim lastValueMedia As Double
                lastValueA = SerieA.Points(SerieA.Points.Count - 1).Values(0)
                lastValueB = SerieB.Points(SerieB.Points.Count - 1).Values(0)
                lastValueC = SerieC.Points(SerieC.Points.Count - 1).Values(0)
                ' Series Media is indexed with the count of series C. This works because every
                ' tick adds one point to each series together, so the counts match.
                lastValueMedia = SerieMedia.Points(SerieC.Points.Count - 1).Values(0)
                Dim sFormato As String
                ' The Y axis precision picks the number format: 1 or 2 decimals when it is 1 or 2,
                ' and 3 decimals for any other value, including 0.
                Select Case Diagram_AxisY.NumericOptions.Precision
                    Case 1
                        sFormato = FMT_FormatoNumeroUSA_1DEC
                    Case 2
                        sFormato = FMT_FormatoNumeroUSA_2DEC
                    Case Else
                        sFormato = FMT_FormatoNumeroUSA_3DEC
                End Select

                Dim strA As String, strB As String, strC As String, strMedia As String
                strA = lastValueA.ToString(sFormato)
                strB = lastValueB.ToString(sFormato)
                strC = lastValueC.ToString(sFormato)
                strMedia = lastValueMedia.ToString(sFormato)

                With ChartControl
                    .SuspendLayout()
                    'Si hay medidas. PARA EL TITULO2
                    Dim stIntensidades As String
                    ' The resource text is a format string whose three placeholders take the
                    ' formatted values of phases A, B and C.
                    stIntensidades = My.Resources.UserMessages.DATA_POTENCIA3FASES_PotenciasPorFase
                    stIntensidades = String.Format(stIntensidades, strA, strB, strC)

                    'Si hay medidas. PARA EL TITULO3
                    Dim stIntensidadesMedias As String
                    stIntensidadesMedias = My.Resources.UserMessages.DATA_POTENCIA3FASES_MediaDeConsumoPorFase
                    stIntensidadesMedias = String.Format(stIntensidadesMedias, strMedia)


                    Dim ChartTitle As DevExpress.XtraCharts.ChartTitle
                    'PARA EL TITULO1 de la gráfica
                    ChartTitle = .Titles.Item(0)
                    ' The first title shows the date and time of the newest point, down to
                    ' seconds.
                    ChartTitle.Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dtLastPoint.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
                    'PARA EL TITULO2
                    ChartTitle = .Titles.Item(1)
                    ChartTitle.Text = stIntensidades

                    'PARA EL TITULO3
                    ChartTitle = .Titles.Item(2)
                    ChartTitle.Text = stIntensidadesMedias
                    Dim sdiagram As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
                    If sdiagram IsNot Nothing Then
                        ' Item 0 is the line added in the constructor. The red dashed line follows
                        ' the latest point.
                        sdiagram.AxisX.ConstantLines.Item(0).AxisValue = dtLastPoint
                    End If
                    .ResumeLayout()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the help tooltip's title and text as a hint. Item 0 must be a ToolTipTitleItem and
    ''' item 1 a ToolTipItem, or the casts throw.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim amToolTipControler As DevExpress.Utils.SuperToolTip
        amToolTipControler = ToolTipController1.GetSuperTip(btnAyuda)
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = DirectCast(amToolTipControler.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = DirectCast(amToolTipControler.Items(1), DevExpress.Utils.ToolTipItem)
        ToolTipController1.ShowHint(ToolTipItem1.Text, ToolTipTitleItem1.Text)
    End Sub

    Private hitPoint As Point = Point.Empty
    Dim minPoint, maxPoint As DevExpress.XtraCharts.SeriesPoint
    Dim minDate, maxDate As DateTime
    Dim isInitialZoom As Boolean = True
    ''' <summary>
    ''' A single shared marker line. The constructor adds it to the X axis, and PintaLineaAlFinal
    ''' moves it to the last point.
    ''' </summary>
    Dim constantLineX As New DevExpress.XtraCharts.ConstantLine
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Dim diagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
        If diagram IsNot Nothing Then
            ' The initial axis value, red dashed style, hidden title and absence from the legend
            ' give the line its look. Its real position is set later by PintaLineaAlFinal.
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False
            ' The line is added only when the diagram is a SwiftPlotDiagram. With any other
            ' diagram, ConstantLines.Item(0) in PintaLineaAlFinal would find no line.
            diagram.AxisX.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {constantLineX})
        End If

    End Sub
    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint
        If (hitPoint <> Point.Empty) Then
        End If
    End Sub
    Private Sub ChartControl_BoundDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activating this window makes the main form switch its ribbon to the measurement-window
        ' state.
        fMainForm.Ribbon_VentanaMedidas()
    End Sub
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing the mouse on fbMDI starts a move drag-and-drop that carries the form itself as
        ' its data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#End Region

    ''' <summary>
    ''' ID del cliente asociado a esta ventana
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            ' Form_Load overwrites this field with the id derived from Key.
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The title and text colours of the chart are applied again on every repaint of the form.
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
End Class
