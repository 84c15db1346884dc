' Shows a live radiation chart for one device in a DevExpress swift-plot chart whose series is
' named RAD. On load the form fetches the device's measurements into dtMedidas and plots them.
' Each tmr1Minuto tick then asks only for rows later than the newest one held, appends them to
' both the table and the series, and trims old data. Both paths end in
' ActualizacionDeDatos_MinimosYMaximos, which rescales the Y axis from the table, sets the X
' window and moves the dashed constant line built in New to the newest point. dtMedidas stays
' Nothing until a fetch returns a table, and each timer tick retries the initial load until then.
Imports DevExpress.XtraCharts 'Para los gráficos
Imports System.ComponentModel 'Para los gráficos

Public Class sxfr2TR_Radiacion


    ''' <summary>
    ''' Form_Load overwrites this with the client derived from the key, so a value set through
    ''' IDCliente before the form loads does not survive.
    ''' </summary>
    Dim m_IDCliente As Integer = 0
    Dim _IDDispositivo As Integer = 0
    ''' <summary>
    ''' The same key identifies this window in cllFormsAbiertos, and CerrarVentana removes it from
    ''' there on close.
    ''' </summary>
    Dim m_Key As String = ""

    Dim bPrimerSegundo As Boolean = True
    Dim sTipSeleccion As String = ""

    ''' <summary>
    ''' Width of the visible X window in minutes; once a device id is set it becomes iRegistros * 5,
    ''' that is 300 * 5 = 1500 minutes (25 hours).
    ''' </summary>
    Dim iMinutos As Integer = 5
    ''' <summary>
    ''' Upper limit on the rows kept in dtMedidas after each incremental load.
    ''' </summary>
    Dim iRegistros As Integer = 300


    Dim bMedidasAnterioresPintadas As Boolean = False
    ''' <summary>
    ''' Stays Nothing until a fetch returns a table; CargaDatos_Siguientes treats Nothing as the
    ''' signal to redo the initial load.
    ''' </summary>
    Dim dtMedidas As DataTable = Nothing

    Private Shared intervalsCount As Integer = 6

    Property PanelNumber As Integer = 0
    Property IDDispositivo As Integer
        Set(value As Integer)
            _IDDispositivo = value
        End Set
        Get
            Return _IDDispositivo
        End Get
    End Property
    ''' <summary>
    ''' The window text doubles as the table name given by ObtenerDatatableDeDatos.
    ''' </summary>
    Property Caption As String
        Set(value As String)
            Me.Text = value
        End Set
        Get
            Return Me.Text
        End Get
    End Property
    Property Key As String
        Set(value As String)
            m_Key = value
        End Set
        Get
            Return m_Key
        End Get
    End Property
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    Sub CerrarVentana()
        ' Removes the entry only when a key was set and is registered, so closing an unregistered
        ' window leaves the collection untouched.
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then cllFormsAbiertos.Remove(m_Key)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim bDesaparecido As Boolean = False

        'SI NO TIENE IDDISPOSITIVO (es una central desaparecida) NO FUNCIONA
        If _IDDispositivo <= 0 Then bDesaparecido = True
        ' A window without a device id shows an empty series.
        If bDesaparecido Then
            ChartControl.Series("RAD").Points.Clear()
        End If
    End Sub
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim iAlto As Integer, iAncho As Integer
        Dim sNameSerie As String

        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ChartControl.Titles(0).Text = lblTitulo1.Text

        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)


        ' With the chart moved to the top-left corner, its height works out to the form height
        ' minus 30 and its width to the form width minus 8.
        ChartControl.Location = New Point(0, 0)
        iAncho = Me.Width - 8
        iAlto = Me.Height - (ChartControl.Top + 30)
        ChartControl.Size = New Size(iAncho, iAlto)


        'La ayuda
        CType(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTextoTipAyuda_Medidas


        ' Provisional 0 to 1 Y range; ActualizacionDeDatos_MinimosYMaximos replaces it with a
        ' range computed from the data once rows arrive.
        If Not AxisYRange Is Nothing Then AxisYRange.SetMinMaxValues(0, 1) 'Porque los datos son en % (0 a 1)

        'DICO EL NOMBRE A PONER A UNA TOMA NO EXISTENTE
        sNameSerie = My.Resources.UserMessages.DATA_2TR_LeyendaRadiacion

        Dim serie As Series = ChartControl.Series("RAD")
        ' Fills in the column bindings only when the series has none, using the same FechaHora and
        ' Radiacion columns the load code reads.
        If serie.ArgumentDataMember Is Nothing Or serie.ValueDataMembers(0) Is Nothing Then
            serie.ArgumentDataMember = "FechaHora"
            serie.ValueDataMembers(0) = "Radiacion"
            serie.LegendText = sNameSerie
        End If
        serie = Nothing


        CargaDatos_Inicial()
    End Sub
    ''' <summary>
    ''' Fetches the device's measurements from a fixed early start date, plots every row with a
    ''' valid date, then hands off to the axis and marker update.
    ''' </summary>
    Private Sub CargaDatos_Inicial()
        'Inicializar y cargar los datatables
        dtMedidas = COMM_GET_TYR_PideMedidas_Radiacion(_IDDispositivo, New DateTime(1900, 1, 1))

        ' If the first request returns Nothing, dtMedidas stays Nothing and the next timer tick
        ' repeats this initial load.
        If dtMedidas Is Nothing Then Exit Sub

        Dim serie As Series = ChartControl.Series("RAD")
        If serie Is Nothing Then Exit Sub

        Dim eTipPedido As enTiempoDeRecepcionDeMedidas = enTiempoDeRecepcionDeMedidas.CincoMinutos


        ' For example, with iRegistros at 300 this sets a 1500-minute window.
        If _IDDispositivo > 0 Then iMinutos = iRegistros * 5

        ' A table fetched for a device id of zero or less is kept in dtMedidas but never plotted.
        If _IDDispositivo <= 0 Then Exit Sub

        Dim point As SeriesPoint
        With dtMedidas

            Dim FechaHora As DateTime
            Dim dRad As Double = 0, dRadMin As Double = 0, dRadMax As Double = 0, dRadAv As Double = 0

            ' Any exception here is swallowed, so a failing row silently ends the rest of the
            ' plotting.
            Try
                If Not (dtMedidas Is Nothing) AndAlso dtMedidas.Rows.Count > 0 Then

                    ' BeginUpdate and EndUpdate batch the point additions, so the chart redraws
                    ' once instead of once per point.
                    serie.Points.BeginUpdate()

                    For Each rowMed As DataRow In dtMedidas.Rows
                        dRad = 0
                        dRadMin = 0
                        dRadMax = 0
                        dRadAv = 0


                        ' Rows without a valid date are skipped; rows that have a date but a
                        ' non-numeric or unconvertible radiation value are plotted at 0.
                        If IsDate(rowMed("FechaHora")) Then
                            FechaHora = CType(rowMed("FechaHora"), DateTime)

                            If IsNumeric(rowMed("Radiacion")) Then
                                Try
                                    dRad = CType(rowMed("Radiacion"), Double)
                                Catch ex As Exception

                                End Try

                            End If

                            point = New SeriesPoint(FechaHora, dRad)
                            serie.Points.Add(point)

                        End If
                    Next


                    serie.Points.EndUpdate()

                    ' The window ends at the last plotted point and starts iMinutos earlier: a
                    ' last point at 12:00 with 1500 minutes gives 11:00 of the previous day.
                    ' ActualizacionDeDatos_MinimosYMaximos runs afterwards and sets the X range
                    ' again.
                    If Not AxisXRange Is Nothing AndAlso serie.Points.Count > 0 Then

                        Dim d1 As DateTime, d0 As DateTime

                        d1 = serie.Points(serie.Points.Count - 1).DateTimeArgument
                        d0 = d1.AddMinutes(-iMinutos)

                        ChartControl.BeginInit()
                        AxisXRange.SetMinMaxValues(d0, d1)
                        ChartControl.EndInit()

                    End If

                End If

                ActualizacionDeDatos_MinimosYMaximos()

            Catch ex As Exception

            End Try

        End With

    End Sub
    ''' <summary>
    ''' Incremental load driven by the timer: it fetches rows after the newest held date, merges
    ''' them into dtMedidas, adds the newer ones to the series and drops points that fall outside
    ''' the window.
    ''' </summary>
    Private Sub CargaDatos_Siguientes()

        If dtMedidas Is Nothing Then
            CargaDatos_Inicial()
            Exit Sub
        End If

        ' Asks for data after the FechaHora of the last held row, or after the 1900 date when the
        ' table is empty.
        Dim d As DateTime = New DateTime(1900, 1, 1)
        If dtMedidas.Rows.Count > 0 Then
            d = CType(dtMedidas.Rows(dtMedidas.Rows.Count - 1)("FechaHora"), DateTime)
        End If

        'Recuperar los datos
        Dim dtMedidasNuevas As DataTable = COMM_GET_TYR_PideMedidas_Radiacion(_IDDispositivo, d)

        ' A missing or empty reply leaves the method before the axis update, so the chart keeps
        ' its current state.
        If dtMedidasNuevas Is Nothing Then Exit Sub
        If dtMedidasNuevas.Rows.Count <= 0 Then Exit Sub

        Dim serie As Series = ChartControl.Series("RAD")
        If Not serie Is Nothing Then

            If _IDDispositivo > 0 Then iMinutos = iRegistros * 5


            If _IDDispositivo > 0 Then

                Dim rowNew As DataRow
                Try
                    With dtMedidasNuevas
                        'Recupero los datos nuevos y los inserto en el dt original
                        For Each rowNew In dtMedidasNuevas.Rows
                            dtMedidas.ImportRow(rowNew)
                        Next

                        'Saco los últimos registros
                        For i As Integer = 1 To dtMedidas.Rows.Count - iRegistros
                            dtMedidas.Rows.RemoveAt(0)
                        Next

                        If Not (dtMedidasNuevas Is Nothing) AndAlso dtMedidasNuevas.Rows.Count > 0 Then

                            Dim row As DataRow

                            'Busco la última fecha de la tabla de históricos
                            Dim lastFecha As DateTime
                            ' Year 1 stands in when the series is empty, so every fetched row
                            ' counts as newer.
                            If serie.Points.Count > 0 Then
                                lastFecha = serie.Points(serie.Points.Count - 1).DateTimeArgument
                            Else
                                lastFecha = New Date(1, 1, 1)
                            End If

                            'Recupero los datos mas nuevos que esa fecha
                            Dim rowsMedidas() As DataRow = dtMedidasNuevas.Select(String.Format("FechaHora>'{0}'", lastFecha.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHora")

                            If rowsMedidas.Length > 0 Then
                                Dim FechaHora As DateTime
                                Dim dRadMin As Double, dRadMax As Double, dRadAv As Double, dRad As Double

                                For Each row In rowsMedidas
                                    'Valores por defecto si son nulos.
                                    dRad = 0
                                    dRadMin = 0
                                    dRadMax = 0
                                    dRadAv = 0

                                    If IsDate(row("FechaHora")) Then
                                        FechaHora = CType(row("FechaHora"), DateTime)

                                        ' Tracks the newest point added, which anchors the window
                                        ' computed below.
                                        lastFecha = FechaHora


                                        If IsNumeric(row("Radiacion")) Then dRad = CType(row("Radiacion"), Double)


                                        Dim point As New SeriesPoint(FechaHora, dRad)
                                        serie.Points.Add(point)

                                    End If
                                Next

                                'Calculo la fecha-hora inicial con la última fecha reducida en 'iMinutos' minutos
                                Dim dDESDE As DateTime = lastFecha.AddMinutes(-iMinutos)

                                'Ahora busco los registros que son anteriores a esa fecha inicial y los borro
                                Dim bPeticionNuevosDatos As Boolean = False
                                Dim iCont As Integer = 0
                                For Each point As SeriesPoint In serie.Points
                                    If point.DateTimeArgument < dDESDE Then iCont += 1
                                Next
                                ' Keeps one point older than the window start so the line reaches
                                ' the left edge. For example, 10 older points out of 300 gives
                                ' iCont 9, so 9 are removed and one stays. When every point is
                                ' older, none is kept.
                                If iCont < serie.Points.Count Then iCont -= 1
                                If iCont > 0 Then
                                    serie.Points.RemoveRange(0, iCont)
                                    bPeticionNuevosDatos = True
                                End If


                                ' The X range moves only when points were actually removed.
                                If bPeticionNuevosDatos Then
                                    AxisXRange.SetMinMaxValues(dDESDE, lastFecha.AddSeconds(5))
                                End If
                            End If


                        End If
                    End With
                Catch ex As Exception
                    DBG_Excepcion(True, "sxfr2TR_Radiacion", "CargaDatos_Siguiente", , , ex.Message)
                End Try

            End If
        End If

        ' Also runs when no rows qualified or an exception was logged, so the Y axis and marker
        ' always reflect the current table.
        ActualizacionDeDatos_MinimosYMaximos()

    End Sub
    ''' <summary>
    ''' Rescales the Y axis from every row in dtMedidas, sets the X window from the newest row and
    ''' moves the last-point marker and title.
    ''' </summary>
    Private Sub ActualizacionDeDatos_MinimosYMaximos()

        ' Seconds back from the newest row: 90000 s = 1500 minutes = 25 hours, the same span
        ' iMinutos takes once a device is set.
        Dim i As Integer = 90000

        Dim ChartDiagram As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)

        Dim eDTM_GridAlign As DevExpress.XtraCharts.DateTimeMeasurementUnit
        Dim eDTM_MesUnit As DevExpress.XtraCharts.DateTimeMeasurementUnit
        eDTM_GridAlign = DevExpress.XtraCharts.DateTimeMeasurementUnit.Hour
        eDTM_MesUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute


        With ChartDiagram
            ' The grid aligns on hours while values are measured in minutes.
            If .AxisX.DateTimeGridAlignment <> eDTM_GridAlign Then .AxisX.DateTimeGridAlignment = eDTM_GridAlign
            If .AxisX.DateTimeMeasureUnit <> eDTM_MesUnit Then .AxisX.DateTimeMeasureUnit = eDTM_MesUnit

            .AxisX.Visible = True
        End With


        If dtMedidas Is Nothing Then Exit Sub

        Try
            If dtMedidas.Rows.Count > 0 Then
                'Pinta la línea al final de la medida más reciente
                PintaLineaAlFinal()

                Dim dRadMax As Double = 0
                ' The -1 value means no minimum yet; the first numeric value replaces it.
                Dim dRadMin As Double = -1
                Dim dRad As Double = 0

                Dim row As DataRow
                For Each row In dtMedidas.Rows

                    If IsNumeric(row("Radiacion")) Then
                        dRad = CType(row("Radiacion"), Double)

                        If dRadMin < 0 Then dRadMin = dRad
                        If dRad > dRadMax Then dRadMax = dRad
                        If dRad < dRadMin Then dRadMin = dRad
                    End If
                Next


                'De modo que el grafico tiene un pequeño margen adicional superior e inferior
                If dRadMax = 0 Then
                    dRadMax = 1
                Else
                    dRadMax = dRadMax * 1.1
                End If
                If dRadMin < 0 Then dRadMin = 0
                dRadMin = dRadMin * 0.9

                AxisYRange.SetMinMaxValues(dRadMin, dRadMax)


                'Actualizamos el eje de la X

                row = dtMedidas.Rows(dtMedidas.Rows.Count - 1)

                Dim dLast As DateTime
                Dim dStart As DateTime

                If IsDate(row("FechaHora")) Then
                    dLast = CType(row("FechaHora"), Date)

                    ChartControl.SuspendLayout()

                    Try
                        dStart = dLast.AddSeconds(i * (-1))
                        ' Sets the maximum 10 minutes past the newest row and the minimum 25 hours
                        ' before it; because this runs after the load methods, these values
                        ' replace the range they set.
                        CType((CType(ChartControl.Diagram, SwiftPlotDiagram)).AxisX, Axis2D).Range.MaxValue = dLast.AddMinutes(10)
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfr2TR_Radiacion", "ActualizacionDeDatos_MinimosYMaximos", "6", , ex.Message)
                    End Try

                    Try
                        CType((CType(ChartControl.Diagram, SwiftPlotDiagram)).AxisX, Axis2D).Range.MinValue = dStart
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfr2TR_Radiacion", "ActualizacionDeDatos_MinimosYMaximos", "7", , ex.Message)
                    End Try

                    ChartControl.ResumeLayout()
                End If
            End If
        Catch ex As Exception
            DBG_Excepcion(True, "sxfr2TR_Radiacion", "ActualizacionDeDatos_MinimosYMaximos", , , ex.Message)
        End Try

        ChartControl.Refresh()

    End Sub

    ''' <summary>
    ''' Returns a copy named after the window caption, so changes made by the caller do not reach
    ''' the chart's table.
    ''' </summary>
    ReadOnly Property ObtenerDatatableDeDatos
        Get
            Dim dt As New DataTable
            dt = dtMedidas.Copy

            dt.TableName = Caption

            Return dt
        End Get
    End Property


    ''' <summary>
    ''' Marker for the newest measurement; it starts at a fixed axis value until PintaLineaAlFinal
    ''' moves it.
    ''' </summary>
    Dim constantLineX As New ConstantLine
    Public Sub New()
        Me.InitializeComponent()


        Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
        If Not diagram Is Nothing Then
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)) ' Color.Red
            constantLineX.LineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False

            ' The line is added only for a swift-plot diagram, and PintaLineaAlFinal reaches it as
            ' ConstantLines(0).
            diagram.AxisX.ConstantLines.AddRange(New DevExpress.XtraCharts.ConstantLine() {constantLineX})
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing when the diagram is not a swift plot; Form_Load and CargaDatos_Inicial check
    ''' for that before using the range.
    ''' </summary>
    Private ReadOnly Property AxisXRange As DevExpress.XtraCharts.AxisRange
        Get
            Dim ChartDiagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If Not ChartDiagram Is Nothing Then
                Return ChartDiagram.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private ReadOnly Property AxisYRange As DevExpress.XtraCharts.AxisRange
        Get
            Dim ChartDiagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If Not ChartDiagram Is Nothing Then
                Return ChartDiagram.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property Diagram_AxisY As SwiftPlotDiagramAxisY
        Get
            Dim ChartDiagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If Not ChartDiagram Is Nothing Then
                Return ChartDiagram.AxisY
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads the newest point from the series, writes its date and time into the chart title and
    ''' moves the dashed marker line to it.
    ''' </summary>
    Private Sub PintaLineaAlFinal()
        Dim serie As Series = ChartControl.Series("RAD")

        If Not serie Is Nothing AndAlso serie.Points.Count > 0 Then

            Dim dUltFechaMedida As DateTime = serie.Points(serie.Points.Count - 1).DateTimeArgument


            Dim ltrMED As Double = serie.Points(serie.Points.Count - 1).Values(0)
            Dim FormatoUSA As String = FMT_FormatoNumeroUSA_1DEC
            Dim strMED As String = ltrMED.ToString(FormatoUSA)


            ChartControl.SuspendLayout()

            With ChartControl.Titles(0)
                .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dUltFechaMedida.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
            End With

            Dim ChartDiagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)

            If Not ChartDiagram Is Nothing Then
                ChartDiagram.AxisX.ConstantLines(0).AxisValue = dUltFechaMedida
            End If


            ChartControl.ResumeLayout()
        End If
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim sTitle As String, sTexto As String
        ' A click shows the supertip's title and text, filled in during Form_Load, as a standalone
        ' hint.
        Dim SuperTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim TitleTooltip As DevExpress.Utils.ToolTipTitleItem = CType(SuperTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        sTitle = TitleTooltip.Text
        Dim TextTooltip As DevExpress.Utils.ToolTipItem = CType(SuperTip.Items(1), DevExpress.Utils.ToolTipItem)
        sTexto = TextTooltip.Text

        ToolTipController1.ShowHint(sTexto, sTitle)
    End Sub
    Private hitPoint As Point = Point.Empty

    Private isInitialZoom As Boolean = True
    Private minPoint As SeriesPoint, maxPoint As SeriesPoint
    Private minDate As DateTime, maxDate As DateTime

    Private Sub chartControl1_Paint(sender As Object, e As PaintEventArgs) Handles ChartControl.Paint


        If hitPoint <> Point.Empty Then

        End If

    End Sub
    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub
    Private Sub fbMDI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a drag-and-drop that carries the form itself, with the Move
        ' effect.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Property IDCliente() As Integer
        Set(value As Integer)
            m_IDCliente = value
        End Set
        Get
            Return m_IDCliente
        End Get
    End Property


    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Reapplies the chart's title and text colours on every form repaint.
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

    Private Sub tmr1Minuto_Tick(sender As Object, e As EventArgs) Handles tmr1Minuto.Tick
        ' Each tick pulls the next batch of measurements, or retries the initial load while
        ' dtMedidas is still Nothing.
        CargaDatos_Siguientes()
    End Sub
End Class
