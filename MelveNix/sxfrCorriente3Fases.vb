' Shows a live line chart of three-phase current for one device, fed from that device's shared
' measurement table. Form_Load binds the three series to the FechaHoraReal, CFA, CFB and CFC
' columns and starts tmr1Segundo. Each tick copies the device's table from cllPidiendo_Medidas,
' plots every row the first time and afterwards only rows newer than the last plotted point, drops
' points that fall outside a window of iMinutos, and rescales both axes. PintaLineaAlFinal then
' writes the latest values into the chart titles and moves the dashed line built in the
' constructor to the newest time. Key and IDDispositivo have to be set before the form loads, and
' closing the form unregisters its Key and stops polling the device.
Imports MelveNix.mdlGeneral

Public Class sxfrCorriente3Fases

#Region "Shared Members"
    Private Shared intervalsCount As Integer = 6
#End Region

#Region "Public Properties"
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property
    Private _PanelNumber As Integer = 0

    ''' <summary>
    ''' Device whose measurements are charted. Zero or less means no device: Form_Shown then clears
    ''' the design-time points, and every tick finds no data. The code reads the backing field
    ''' _IDDispositivo directly.
    ''' </summary>
    Public Property IDDispositivo As Integer = 0

    ''' <summary>
    ''' Maps straight to the form's Text, so the window title and the name given to the exported
    ''' table are the same string.
    ''' </summary>
    Public Property Caption As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy of the device's cached measurement table, named after Caption, so callers can
    ''' change or keep it without touching the shared entry in cllPidiendo_Medidas. With no device,
    ''' no cache entry, a Nothing entry or an error while reading, an empty table with that name
    ''' comes back instead of Nothing. The property is declared without a type, so callers receive
    ''' it as Object.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos
        Get
            Dim tablaDatos As New DataTable
            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dtTemp As DataTable = Nothing
                    Try
                        dtTemp = cllPidiendo_Medidas.Item(_IDDispositivo.ToString)
                        If Not dtTemp Is Nothing Then
                            tablaDatos = dtTemp.Copy
                        End If
                    Catch ex As Exception
                        ' The failure is logged, and the empty table created above is still named
                        ' and returned.
                        DBG_Excepcion(True, "sxfrCorriente3Fases", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try
                End If
            End If
            tablaDatos.TableName = Caption
            Return tablaDatos
        End Get
    End Property

#End Region

#Region "Control de las conexiones"
    ''' <summary>
    ''' Key of this window in cllFormsAbiertos. Form_Load also derives the client ID from it, so it
    ''' must be assigned before the form loads.
    ''' </summary>
    Private m_Key As String = ""
    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property
#End Region

#Region "Eventos estándar del formulario - Menu Ventana"
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    ''' <summary>
    ''' Public so the window can be unregistered without closing it; the FormClosed handler calls it
    ''' as well. An empty Key, or one no longer in the collection, leaves the collection and device
    ''' polling untouched, so a second call does nothing.
    ''' </summary>
    Public Sub CerrarVentana()

        ' And evaluates both sides, so Contains is called even for an empty Key. Only a non-empty
        ' Key that is present in the collection gets through.
        If Key <> "" And cllFormsAbiertos.Contains(Key) Then
            cllFormsAbiertos.Remove(Key)
            '--> Deshabilita Polling para este dispositivo
            mdlComunicacion.Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub
#End Region

#Region "Eventos estándar del formulario - Carga y descarga"

    Dim bPrimerSegundo As Boolean = True
    Dim sTipSeleccion As String = ""

    ''' <summary>
    ''' Only when no device is assigned does it empty the three series, dropping any points placed
    ''' at design time. With a device, the points are left for the timer to fill.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bLimpiaPruebas As Boolean = False

        If _IDDispositivo <= 0 Then bLimpiaPruebas = True
        If bLimpiaPruebas Then
            ChartControl.Series("FaseA").Points.Clear()
            ChartControl.Series("FaseB").Points.Clear()
            ChartControl.Series("FaseC").Points.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Sets up help tips, titles, size, the starting Y range and the series bindings, and only then
    ''' enables tmr1Segundo, so the first tick never meets an unconfigured chart.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' The title texts come from hidden labels at load time. PintaLineaAlFinal replaces both
        ' once data is plotted.
        ChartControl.Titles(0).Text = lblTitulo1.Text
        ChartControl.Titles(1).Text = lblTitulo2.Text

        ' Depends on Key having been set before Load runs.
        m_IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)

        ' Set sizes
        ChartControl.Location = New System.Drawing.Point(0, 0)
        ' The chart takes the form's width less 8 and its height less its own top plus 30. With
        ' the location at 0,0 the top is 0, so a 600x400 form gives a 592x370 chart.
        Dim nWidth As Integer = Me.Width - 8
        Dim nHeight As Integer = Me.Height - (ChartControl.Top + 30)
        ChartControl.Size = New System.Drawing.Size(nWidth, nHeight)

        '--> Pone el Tip que queramos al botón-ayuda
        CType(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTextoTipAyuda_Medidas

        '--> Rango de tensiones
        If AxisYRange Is Nothing = False Then AxisYRange.SetMinMaxValues(0, 1)

        ' The legend text is a format string; each phase fills its {0} placeholder with A, B or C.
        Dim sLabelTemp As String = My.Resources.UserMessages.DATA_CORRIENTE3FASES_LeyendaCorrienteFaseX

        'Fase A
        '----------------------------------------------------------------------------------------------------------------
        With ChartControl.Series("FaseA")
            ' Bindings and legend are set only when the designer left a member empty, so designer
            ' values win. Or evaluates both tests, so ValueDataMembers(0) is read even when
            ' ArgumentDataMember is Nothing. These column names have to match the ones the timer
            ' reads.
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"

                .ValueDataMembers(0) = "CFA"
                .LegendText = String.Format(sLabelTemp, "A")
            End If
        End With

        'Fase B
        '----------------------------------------------------------------------------------------------------------------
        With ChartControl.Series("FaseB")
            ' Same rule as phase A, bound to the CFB column.
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "CFB"
                .LegendText = String.Format(sLabelTemp, "B")
            End If
        End With

        'Fase C
        '----------------------------------------------------------------------------------------------------------------
        With ChartControl.Series("FaseC")
            ' Same rule as phase A, bound to the CFC column.
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"

                .ValueDataMembers(0) = "CFC"
                .LegendText = String.Format(sLabelTemp, "C")
            End If
        End With


        tmr1Segundo.Enabled = True
    End Sub

#End Region

#Region "Eventos estándar del formulario - Pintado"
    ''' <summary>
    ''' Returns Nothing when the diagram is not a SwiftPlotDiagram, so callers test it before use.
    ''' It is looked up again on every access rather than cached.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisX.Range
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Same lookup for the Y axis. Form_Load and the tick use it to set the current scale.
    ''' </summary>
    Private ReadOnly Property AxisYRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisY.Range
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Width of the visible time window in minutes. The tick recomputes it from the device's
    ''' receive mode; it stays at 5 only while the device is missing from cllDispositivos.
    ''' </summary>
    Dim iMinutos As Integer = 5
    ''' <summary>
    ''' Becomes True once the first pass has plotted at least one point and set the X range. Until
    ''' then, every tick reloads the whole table instead of only newer rows.
    ''' </summary>
    Dim bMedidasAnterioresPintadas As Boolean = False

    ''' <summary>
    ''' Each tick works on a copy of the device's shared table. The first successful pass plots
    ''' every row. Later passes append only newer rows and trim old points. A shared tail then
    ''' rescales the axes and refreshes the titles whenever something was added.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick

        Dim seriesFaseA As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim seriesFaseB As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim seriesFaseC As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")

        Dim sColumnaA As String = "CFA"
        Dim sColumnaB As String = "CFB"
        Dim sColumnaC As String = "CFC"

        ' All three series must exist; otherwise the whole tick is skipped.
        If seriesFaseA Is Nothing = False And seriesFaseB Is Nothing = False And seriesFaseC Is Nothing = False Then

            '---------------------------------------------------------------------------------------------------------------------------
            '--> INICIALIZAMOS VARIABLES
            '---------------------------------------------------------------------------------------------------------------------------
            Dim iSegundoDeRecepcionDeMedidas As Integer = 100

            ' The receive mode chooses the window width, the X grid alignment and unit, and later
            ' how far past the newest sample the X axis extends.
            Dim tiempoDeRecepcionDeMedidas As enTiempoDeRecepcionDeMedidas = mdlComunicacion.DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)
            Dim intAlineacionRejillaX As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
            Dim intUnidadMedidaX As DevExpress.XtraCharts.DateTimeMeasurementUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute

            ' iSegundosQuePideDispositivo later fixes the left edge of the X axis, counted back
            ' from the last row's time.
            Dim iSegundosQuePideDispositivo As Integer = mdlComunicacion.DEV_SegundosParaDispositivo(_IDDispositivo)
            Dim iMedidasCada As Integer = mdlComunicacion.DEV_MedidasCadaXSegundos(_IDDispositivo)

            '--> Calcula los segundos que ha de esperar a lanzar el proceso de recepción de medidas
            If _IDDispositivo > 0 Then
                ' A device present in cllDispositivos gets a 60-minute window, which SIN_RECEPCION
                ' keeps. Instantaneo narrows it to 5 minutes, with minute grid and second units.
                ' Minuto, CincoMinutos and QuinceMinutos widen it to 300 minutes, and Minuto also
                ' sets hour grid and minute units, which match the defaults above.
                If cllDispositivos.Contains(_IDDispositivo.ToString) Then
                    iMinutos = 60

                    iSegundoDeRecepcionDeMedidas = (iMedidasCada * 1000)

                    Select Case tiempoDeRecepcionDeMedidas
                        Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                            intAlineacionRejillaX = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                            intUnidadMedidaX = DevExpress.XtraCharts.DateTimeMeasurementUnit.Second
                            iMinutos = 5
                        Case enTiempoDeRecepcionDeMedidas.Minuto
                            intAlineacionRejillaX = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
                            intUnidadMedidaX = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
                            iMinutos = 300
                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                            iMinutos = 300
                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                            iMinutos = 300
                    End Select
                End If
            End If


            '---------------------------------------------------------------------------------------------------------------------------
            '--> INICIALIZACIONES
            '---------------------------------------------------------------------------------------------------------------------------
            Dim bActualizar As Boolean = False
            ' Holds this tick's copy of the table. The tail uses it for titles and scaling only
            ' when something was plotted.
            Dim dtMedidas As DataTable = Nothing

            '---------------------------------------------------------------------------------------------------------------------------
            '--> Actualizamos los resultados del último segundo
            '---------------------------------------------------------------------------------------------------------------------------
            '--> La primera vez busca datos anteriores en la B.D.
            If bMedidasAnterioresPintadas = False Then
                '---------------------------------------------------------------------------------------------------------------------------
                '--> PRIMERA VEZ
                '---------------------------------------------------------------------------------------------------------------------------

                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            ' TryCast yields Nothing for an entry that is not a DataTable, and
                            ' calling Copy on it then throws, which the Catch below logs. The rest
                            ' of the tick reads only the copy, so the shared entry is never
                            ' modified here.
                            dtMedidas = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy

                            If Not dtMedidas Is Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    'Acumula puntería
                                    '------------------------------------------------------------------------------------------------------------
                                    Dim dRowMedidaLeida As DataRow
                                    Dim timeSeries As DateTime
                                    Dim value As Double = 0

                                    ' BeginUpdate defers redrawing while the whole table is added.
                                    ' The matching EndUpdate calls sit in Finally, so a failure
                                    ' mid-loop never leaves a series in update mode.
                                    seriesFaseA.Points.BeginUpdate()
                                    seriesFaseB.Points.BeginUpdate()
                                    seriesFaseC.Points.BeginUpdate()
                                    Try

                                    ' A row whose FechaHoraReal is not a date is skipped for all
                                    ' three series, so the series gain points together and stay
                                    ' the same length. A non-numeric phase value is plotted as 0
                                    ' rather than dropped.
                                    For Each dRowMedidaLeida In dtMedidas.Rows
                                        value = 0

                                        'Fase A
                                        'TIEMPO
                                        If IsDate(dRowMedidaLeida.Item("FechaHoraReal")) Then
                                            timeSeries = dRowMedidaLeida.Item("FechaHoraReal")

                                            'VALOR DE CAMPO
                                            If IsNumeric(dRowMedidaLeida.Item(sColumnaA)) Then
                                                value = dRowMedidaLeida.Item(sColumnaA)
                                            End If
                                            seriesFaseA.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {value}))

                                            'Fase B
                                            value = 0
                                            If IsNumeric(dRowMedidaLeida.Item(sColumnaB)) Then
                                                value = dRowMedidaLeida.Item(sColumnaB)
                                            End If
                                            seriesFaseB.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {value}))

                                            'Fase C
                                            value = 0
                                            If IsNumeric(dRowMedidaLeida.Item(sColumnaC)) Then
                                                value = dRowMedidaLeida.Item(sColumnaC)
                                            End If
                                            seriesFaseC.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {value}))

                                            bActualizar = True
                                        End If
                                    Next

                                    Finally
                                    seriesFaseA.Points.EndUpdate()
                                    seriesFaseB.Points.EndUpdate()
                                    seriesFaseC.Points.EndUpdate()
                                    End Try

                                    ' The flag is set only when the X range exists and something
                                    ' was plotted, so a table with no dated rows is loaded again
                                    ' from scratch on the next tick.
                                    If AxisXRange Is Nothing = False Then
                                        If seriesFaseA.Points.Count > 0 Then

                                            bMedidasAnterioresPintadas = True
                                            ' The newest point is the last one added, which is the
                                            ' last dated row in the table's own order. The window
                                            ' reaches iMinutos back from it: with 300 minutes and
                                            ' a last time of 12:00, the axis shows 07:00 to 12:00.
                                            Dim dMaxFechaHora As DateTime = seriesFaseA.Points(seriesFaseA.Points.Count - 1).DateTimeArgument

                                            Dim dMinFechaHora As DateTime = dMaxFechaHora.AddMinutes(-iMinutos)

                                            ' BeginInit and EndInit bracket the range change so
                                            ' both limits are applied in one update.
                                            ChartControl.BeginInit()
                                            AxisXRange.SetMinMaxValues(dMinFechaHora, dMaxFechaHora)
                                            ChartControl.EndInit()
                                        End If
                                    End If

                                End If
                            End If
                        Catch ex As Exception
                            ' The failure is logged. The flag is set only just before the range
                            ' change, so a failure earlier in the pass makes the next tick load
                            ' the whole table again.
                            DBG_Excepcion(True, "sxfrCorriente3Fases", "tmr1Segundo_Tick", , , ex.Message)
                        End Try
                    End If
                End If
            Else
                '---------------------------------------------------------------------------------------------------------------------------
                '--> RESTO DE LAS VECES
                '---------------------------------------------------------------------------------------------------------------------------

                If _IDDispositivo > 0 Then
                    If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                        Try
                            dtMedidas = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), DataTable).Copy

                            If Not dtMedidas Is Nothing Then
                                If dtMedidas.Rows.Count > 0 Then
                                    'Acumula puntería
                                    '------------------------------------------------------------------------------------------------------------
                                    Dim dRowMedidaLeida As DataRow
                                    Dim timeSeries As DateTime
                                    Dim dat As DateTime
                                    Dim dMinFechaHora As DateTime

                                    ' The last plotted time is the cut-off for new rows. An empty
                                    ' series falls back to 1 January of year 1, so every row
                                    ' qualifies.
                                    If seriesFaseA.Points.Count > 0 Then
                                        dat = seriesFaseA.Points(seriesFaseA.Points.Count - 1).DateTimeArgument
                                    Else
                                        dat = New Date(1, 1, 1)
                                    End If

                                    ' Select returns only rows strictly later than the cut-off,
                                    ' sorted by FechaHoraReal, so appending them keeps each series
                                    ' in time order.
                                    Dim filter As String = String.Format("FechaHoraReal>'{0}'", dat.ToString("yyyy-MM-dd HH:mm:ss"))

                                    Dim rows() As DataRow = dtMedidas.Select(filter, "FechaHoraReal")

                                    If rows.Length > 0 Then
                                        Dim dValorA As Double = 0
                                        Dim dValorB As Double = 0
                                        Dim dValorC As Double = 0

                                        ' dat follows each dated row and ends at the newest
                                        ' appended time, which anchors the trimming window below.
                                        For Each dRowMedidaLeida In rows
                                            'Fase A
                                            '------------------------------------------------------
                                            dValorA = 0
                                            dValorB = 0
                                            dValorC = 0

                                            If IsDate(dRowMedidaLeida.Item("FechaHoraReal")) Then
                                                timeSeries = dRowMedidaLeida.Item("FechaHoraReal")
                                                dat = timeSeries

                                                'Fase A
                                                If IsNumeric(dRowMedidaLeida.Item(sColumnaA)) Then
                                                    dValorA = dRowMedidaLeida.Item(sColumnaA)
                                                End If
                                                seriesFaseA.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {dValorA}))

                                                'Fase B
                                                If IsNumeric(dRowMedidaLeida.Item(sColumnaB)) Then
                                                    dValorB = dRowMedidaLeida.Item(sColumnaB)
                                                End If
                                                seriesFaseB.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {dValorB}))

                                                'Fase C
                                                If IsNumeric(dRowMedidaLeida.Item(sColumnaC)) Then
                                                    dValorC = dRowMedidaLeida.Item(sColumnaC)
                                                End If
                                                seriesFaseC.Points.Add(New DevExpress.XtraCharts.SeriesPoint(timeSeries, New Double() {dValorC}))

                                                bActualizar = True
                                            End If
                                        Next

                                        '------------------------------------------------------------------------------------------------------------
                                        'Borramos los registros de hace las Totales Minutos
                                        '------------------------------------------------------------------------------------------------------------
                                        '--> Fase A
                                        dMinFechaHora = dat.AddMinutes(-iMinutos)

                                        ' Set when any series loses points; only then is the X
                                        ' range moved here.
                                        Dim bHayCambios As Boolean = False

                                        ' Counts the points older than the window start. When some
                                        ' points remain inside the window, the count drops by one,
                                        ' so the last point before the window survives and the
                                        ' line still reaches the left edge. When every point is
                                        ' old, all are removed. Example: 10 points with 4 before
                                        ' the cut-off lose 3 and keep 7; a single old point is
                                        ' kept.
                                        Dim iRemovidosFaseA As Integer = 0
                                        For Each sp As DevExpress.XtraCharts.SeriesPoint In seriesFaseA.Points
                                            If sp.DateTimeArgument < dMinFechaHora Then
                                                iRemovidosFaseA = iRemovidosFaseA + 1
                                            End If
                                        Next
                                        If iRemovidosFaseA < seriesFaseA.Points.Count Then
                                            iRemovidosFaseA = iRemovidosFaseA - 1
                                        End If
                                        If iRemovidosFaseA > 0 Then
                                            seriesFaseA.Points.RemoveRange(0, iRemovidosFaseA)
                                            bHayCambios = True
                                        End If

                                        '--> Fase B
                                        Dim iRemovidosFaseB As Integer = 0
                                        ' Same trimming rule and cut-off as phase A, applied to
                                        ' phase B.
                                        For Each sp As DevExpress.XtraCharts.SeriesPoint In seriesFaseB.Points
                                            If sp.DateTimeArgument < dMinFechaHora Then
                                                iRemovidosFaseB = iRemovidosFaseB + 1
                                            End If
                                        Next
                                        If iRemovidosFaseB < seriesFaseB.Points.Count Then
                                            iRemovidosFaseB = iRemovidosFaseB - 1
                                        End If
                                        If iRemovidosFaseB > 0 Then
                                            seriesFaseB.Points.RemoveRange(0, iRemovidosFaseB)
                                            bHayCambios = True
                                        End If

                                        '--> Fase C
                                        Dim iRemovidosFaseC As Integer = 0
                                        ' Same trimming rule and cut-off as phase A, applied to
                                        ' phase C.
                                        For Each sp As DevExpress.XtraCharts.SeriesPoint In seriesFaseC.Points
                                            If sp.DateTimeArgument < dMinFechaHora Then
                                                iRemovidosFaseC = iRemovidosFaseC + 1
                                            End If
                                        Next
                                        If iRemovidosFaseC < seriesFaseC.Points.Count Then
                                            iRemovidosFaseC = iRemovidosFaseC - 1
                                        End If
                                        If iRemovidosFaseC > 0 Then
                                            seriesFaseC.Points.RemoveRange(0, iRemovidosFaseC)
                                            bHayCambios = True
                                        End If

                                        ' Shows the trimmed window plus 5 seconds after the newest
                                        ' point. The tail below may reset both limits again within
                                        ' the same tick.
                                        If bHayCambios Then AxisXRange.SetMinMaxValues(dMinFechaHora, dat.AddSeconds(5))
                                    End If

                                End If
                            End If
                        Catch ex As Exception
                            DBG_Excepcion(True, "sxfPotenciaAparente_Linea", "tmr1Segundo.Tick", , , ex.Message)
                        End Try
                    End If
                End If
            End If

            ' Runs only when this tick plotted at least one dated row, whether on the first pass
            ' or a later one.
            If bActualizar Then
                Dim dia As DevExpress.XtraCharts.SwiftPlotDiagram = DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)

                ' Each axis setting is assigned only when it differs from the current value.
                If dia.AxisX.DateTimeGridAlignment <> intAlineacionRejillaX Then dia.AxisX.DateTimeGridAlignment = intAlineacionRejillaX
                If dia.AxisX.DateTimeMeasureUnit <> intUnidadMedidaX Then dia.AxisX.DateTimeMeasureUnit = intUnidadMedidaX

                dia.AxisX.Visible = True

                '--> Pintamos la línea al final
                If Not dtMedidas Is Nothing Then
                    Try
                        If dtMedidas.Rows.Count > 0 Then
                            ' Titles and the marker line follow the newest plotted point.
                            Me.PintaLineaAlFinal()

                            'para regular la gráfica
                            Dim valorMaximo As Double = 0
                            ' The Y scale is taken from every row of the copied table, not only
                            ' from the points still shown. valorMinimo starts at -1, so the first
                            ' numeric value replaces it.
                            Dim valorMinimo As Double = -1
                            Dim valorTemporal As Double = 0
                            Dim dRowMedidaLeida As DataRow

                            For Each dRowMedidaLeida In dtMedidas.Rows
                                'Fase A
                                If IsNumeric(dRowMedidaLeida.Item(sColumnaA)) Then
                                    valorTemporal = dRowMedidaLeida.Item(sColumnaA)
                                    If valorMinimo < 0 Then valorMinimo = valorTemporal
                                    If valorTemporal > valorMaximo Then valorMaximo = valorTemporal
                                    If valorTemporal < valorMinimo Then valorMinimo = valorTemporal
                                End If

                                'Fase B
                                If IsNumeric(dRowMedidaLeida.Item(sColumnaB)) Then
                                    valorTemporal = dRowMedidaLeida.Item(sColumnaB)
                                    If valorMinimo < 0 Then valorMinimo = valorTemporal
                                    If valorTemporal > valorMaximo Then valorMaximo = valorTemporal
                                    If valorTemporal < valorMinimo Then valorMinimo = valorTemporal
                                End If

                                'Fase C
                                If IsNumeric(dRowMedidaLeida.Item(sColumnaC)) Then
                                    valorTemporal = dRowMedidaLeida.Item(sColumnaC)
                                    If valorMinimo < 0 Then valorMinimo = valorTemporal
                                    If valorTemporal > valorMaximo Then valorMaximo = valorTemporal
                                    If valorTemporal < valorMinimo Then valorMinimo = valorTemporal
                                End If
                            Next

                            'ajuste del area visible
                            If valorMaximo = 0 Then
                                ' With no positive value the top becomes 1, so the axis never
                                ' collapses to zero height. Otherwise the top gets 10% headroom
                                ' and the bottom is lowered by 10%. Example: values 2, 5 and 3
                                ' give a Y range of 1.8 to 5.5.
                                valorMaximo = 1
                            Else
                                valorMaximo = valorMaximo * 1.1
                            End If

                            ' A minimum still below zero is treated as zero before scaling, so a
                            ' table with no numeric values gives a bottom of 0.
                            If valorMinimo < 0 Then valorMinimo = 0
                            valorMinimo = valorMinimo * 0.9

                            AxisYRange.SetMinMaxValues(valorMinimo, valorMaximo)

                            '--> Movimos el eje X
                            '----------------------------------------------------------------------------------------------
                            Dim dRowUltimaMedida As DataRow = dtMedidas.Rows(dtMedidas.Rows.Count - 1)

                            ' The X axis is placed from the table's last row, in table order,
                            ' rather than from the last plotted point.
                            If IsDate(dRowUltimaMedida.Item("FechaHoraReal")) Then
                                Dim dDate As Date = dRowUltimaMedida.Item("FechaHoraReal")

                                '-----------------------------------------------------------------------------------------------
                                ChartControl.SuspendLayout()

                                'Fijamos valores mínimos y máximos
                                '............................................................................................
                                Dim dDateMin As Date = dDate.AddSeconds(iSegundosQuePideDispositivo * -1)
                                '............................................................................................
                                Try
                                    ' The right edge leaves room after the last sample according
                                    ' to the mode: 5 seconds, or 2, 10 or 30 minutes.
                                    ' SIN_RECEPCION sets no maximum. The left edge is the last
                                    ' time minus iSegundosQuePideDispositivo, so Minuto with 3600
                                    ' seconds and a last row at 10:00 gives 09:00 to 10:02. These
                                    ' limits override those set earlier in the tick.
                                    Select Case tiempoDeRecepcionDeMedidas
                                        Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                            DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dDate.AddSeconds(5)
                                        Case enTiempoDeRecepcionDeMedidas.Minuto
                                            DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dDate.AddMinutes(2)
                                        Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                            DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dDate.AddMinutes(10)
                                        Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                            DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MaxValue = dDate.AddMinutes(30)
                                    End Select
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfrCorrientes3Fases", "tmr1Segundo_Tick", "6", , ex.Message)
                                End Try

                                '............................................................................................
                                Try
                                    ' Minimum and maximum sit in separate Try blocks, so a
                                    ' rejected maximum still lets the minimum be applied, and the
                                    ' reverse.
                                    DirectCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).AxisX.Range.MinValue = dDateMin
                                Catch ex As Exception
                                    DBG_Excepcion(True, "sxfrCorrientes3Fases", "tmr1Segundo_Tick", "7", , ex.Message)
                                End Try
                                '............................................................................................

                                '-----------------------------------------------------------------------------------------------
                                ChartControl.ResumeLayout()
                            End If
                        End If
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfrCorrientes3Fases", "tmr1Segundo.Tick", , , ex.Message)
                    End Try

                    ' Redraws the chart even when setting a limit failed and was logged.
                    ChartControl.Refresh()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the first title with the newest time and the second with the three latest values, and
    ''' moves the X axis marker line to that time. It reads the last point of each series by index,
    ''' relying on the three series growing together. With phase A empty, nothing changes.
    ''' </summary>
    Private Sub PintaLineaAlFinal()
        Dim seriesFaseA As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim seriesFaseB As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim seriesFaseC As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")

        If seriesFaseA Is Nothing = False And seriesFaseB Is Nothing = False And seriesFaseC Is Nothing = False Then
            If seriesFaseA.Points.Count > 0 Then
                'Construimos la línea colorada guía
                '------------------------------------------------------------------------------------------------------------
                Dim dDate As DateTime = seriesFaseA.Points(seriesFaseA.Points.Count - 1).DateTimeArgument

                Dim dblValorA As Double = seriesFaseA.Points(seriesFaseA.Points.Count - 1).Values(0)
                Dim dblValorB As Double = seriesFaseB.Points(seriesFaseB.Points.Count - 1).Values(0)
                Dim dblValorC As Double = seriesFaseC.Points(seriesFaseC.Points.Count - 1).Values(0)

                Dim strUltimosValores As String
                ' The values use the shared number format from mdlMultiidioma. The resource string
                ' supplies three placeholders, filled in A, B, C order.
                Dim strFormato As String = mdlMultiidioma.FMT_FormatoNumeroUSA_2DEC

                Dim sValor0 As String = dblValorA.ToString(strFormato)
                Dim sValor1 As String = dblValorB.ToString(strFormato)
                Dim sValor2 As String = dblValorC.ToString(strFormato)

                ChartControl.SuspendLayout()

                strUltimosValores = My.Resources.UserMessages.DATA_CORRIENTE3FASES_CorrientesPorFase
                strUltimosValores = String.Format(strUltimosValores, sValor0, sValor1, sValor2)

                'Fecha del gráfico
                '--------------------------------------------------------------------------------------------------
                With ChartControl.Titles(0)
                    .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dDate.ToString(mdlMultiidioma.FMT_FECHA_Y_HORA_Y_SEGUNDO))
                End With

                'Valores de Fases
                '--------------------------------------------------------------------------------------------------
                With ChartControl.Titles(1)
                    .Text = strUltimosValores
                End With

                'para situar el valor que tenga el punto seleccionado
                '------------------------------------------------------------------------------------------------------------
                Dim diagram As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
                If diagram IsNot Nothing Then
                    ' Expects at least one constant line on the X axis, which the constructor
                    ' adds.
                    diagram.AxisX.ConstantLines.Item(0).AxisValue = dDate
                End If

                '------------------------------------------------------------------------------------------------------------
                ChartControl.ResumeLayout()
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Shows the help button's super-tip as a hint: item 1, whose text Form_Load replaced, becomes
    ''' the body and item 0 the title.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim TipTemp As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim TipTitle As DevExpress.Utils.ToolTipTitleItem = TipTemp.Items(0)
        Dim TitItem As DevExpress.Utils.ToolTipItem = TipTemp.Items(1)

        ToolTipController1.ShowHint(TitItem.Text, TipTitle.Text)
    End Sub



    'Los crosshairs, textos, colores, etc. del Chart
    Dim hitPoint As Point = Point.Empty
    Dim minPoint As DevExpress.XtraCharts.SeriesPoint
    Dim maxPoint As DevExpress.XtraCharts.SeriesPoint

    Dim minDate As DateTime
    Dim maxDate As DateTime

    Private isInitialZoom As Boolean = True

    Private constantLineX As New DevExpress.XtraCharts.ConstantLine()

    Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint
        If hitPoint <> Point.Empty Then

        End If
    End Sub

    Private Sub ChartControl_BoundDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Calls the main form's Ribbon_VentanaMedidas each time this window is activated.
    ''' </summary>
    Private Sub Form_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    ''' <summary>
    ''' After the designer builds the chart, a dashed red constant line is added to the X axis, with
    ''' its title hidden and kept out of the legend. PintaLineaAlFinal later moves it to the newest
    ''' point. If the diagram is not a SwiftPlotDiagram, the line is not added.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        '-----------------------------------------------------------------------------------------------------
        Dim dia As DevExpress.XtraCharts.SwiftPlotDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram)
        If dia IsNot Nothing Then
            ' Add the constant line to the first (and single) pane.
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False
            dia.AxisX.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {constantLineX})
        End If

        '-----------------------------------------------------------------------------------------------------
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "IDCliente - Comparticion de DB's"
    ''' <summary>
    ''' Set in Form_Load from Key, so a value given through the setter before the form loads is
    ''' replaced there.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(value As Integer)
            m_IDCliente = value
        End Set
    End Property
#End Region

#Region "Múltiplo idioma"
    ''' <summary>
    ''' Reapplies the chart's title and text colours on every paint of the form, including after the
    ''' timer rewrites the titles.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
#End Region

    ''' <summary>
    ''' Starts a move drag-drop operation, with the form itself as the data, whenever the mouse goes
    ''' down on fbMDI.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
End Class
