' Shows how one grouping's consumption evolves, as a line chart with a grid beside it: day by day
' for a chosen month, or month by month for a chosen year. Load fills the month and year pickers,
' clears the startup flag and runs Consultar once; after that, any change of detail mode, month or
' year runs Consultar again. Consultar builds the date range and an invisible zero series that
' spans the X axis. It fetches or synthesizes the data, plots it, scales the Y axis and adds
' minimum, mean and maximum constant lines. Three checkboxes show or hide those lines through the
' *_Checked helpers and LegendVisible, and the grid's table also feeds the print preview and the
' ObtenerDatatableDeDatos copy.
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.XtraEditors.Mask
Public Class sxfrEvolucionConsumo

#Region "Variables Locales"

    ''' <summary>
    ''' Startup guard: Consultar exits while this is True, so change events raised while the
    ''' constructor and Load set the detail mode, month and year run no query; Load clears it just
    ''' before its own single call.
    ''' </summary>
    Private bINICIANDO As Boolean = True

#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Result of the last Consultar, with columns Fecha and Consumo; it is the grid's data source
    ''' and the source for the report and the exported copy.
    ''' </summary>
    Dim dtConsumo As DataTable

    ''' <summary>
    ''' Unit suffix rebuilt on each query (currency per month or per day) and appended to the values
    ''' shown in the legend texts.
    ''' </summary>
    Dim sColetilla As String
#End Region

#Region "Declaraciones"
    ''' <summary>
    ''' Overwritten in Load with the value that ObtenerIDClienteDelKEY derives from Key.
    ''' </summary>
    Dim m_IDCliente As Integer = 0
    Private m_IDAgrupacion As Integer = 0
    ''' <summary>
    ''' Identifies this form in cllFormsAbiertos_OtrosNoVinculados; the entry is removed when the
    ''' form closes.
    ''' </summary>
    Dim m_Key As String = ""
    ''' <summary>
    ''' Printed in the report header by btnVistaPrevia_Click.
    ''' </summary>
    Dim m_Agrupacion As String = ""
    Dim iLimiteMesesAlerta As Integer = 1
    Public Property PanelNumber() As Integer
        Get
            PanelNumber = _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Dim _PanelNumber As Integer = 0
#End Region
    Public Sub New(ByVal IdentificacionDeAgrupacion As Integer, ByVal NombreAgrupacion As String)
        ' Hace la llamada necesaria al diseñador
        InitializeComponent()
        ' A non-positive id leaves the grouping at 0.
        If IdentificacionDeAgrupacion > 0 Then m_IDAgrupacion = IdentificacionDeAgrupacion
        ' Detail mode 0 means daily values for one month; any other value means monthly values
        ' over the whole year. Setting it here happens while bINICIANDO is True, so any change
        ' event it raises runs no query.
        rgpDetalle.EditValue = 0
    End Sub

    Public Property IDAgrupacion() As Integer
        Get
            IDAgrupacion = m_IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            ' Zero and negative values are both stored as 0.
            If value > 0 Then m_IDAgrupacion = value Else m_IDAgrupacion = 0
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

    Public Property Agrupacion() As String
        Get
            Return m_Agrupacion
        End Get
        Set(ByVal value As String)
            m_Agrupacion = value
        End Set
    End Property

    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim datosRet As DataTable = New DataTable
            ' Returns a copy, so callers can change it without touching the grid's table; before
            ' the first query it is an empty table that still carries the form caption as its
            ' name.
            If dtConsumo Is Nothing = False Then datosRet = dtConsumo.Copy
            datosRet.TableName = Me.Caption
            Return datosRet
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
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    Private Sub Consultar()
        If bINICIANDO = True Then Exit Sub
        If fMainForm.EXISTE_CONEXION() = False Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Dim bIncrementoPorMes As Boolean = False

        ' The month index is zero-based, hence +1, and the year text must be numeric for CInt. The
        ' day is normalised again just below.
        Dim dFechaI As Date = New Date(CInt(speAño.Text), cmbMes.SelectedIndex + 1, 1)
        Dim dFechaF As Date

        ' The end date is exclusive. For example, picking the third month in daily mode gives the
        ' 1st of that month up to, but not including, the 1st of the fourth month; yearly mode
        ' gives 1 January up to 1 January of the next year.
        If rgpDetalle.EditValue = 0 Then
            dFechaI = New Date(dFechaI.Year, dFechaI.Month, 1)
            dFechaF = dFechaI.AddMonths(1)
        Else
            dFechaI = New Date(dFechaI.Year, 1, 1)
            dFechaF = dFechaI.AddYears(1)
        End If

        ' Daily mode keeps the FMT_FECHA labels and day grid; monthly mode switches to month-name
        ' labels, a month grid and one-month steps for both the filler points and the synthesized
        ' rows.
        Dim sAxisXFormat As String = FMT_FECHA
        Dim iMeasureUnit As DevExpress.XtraCharts.DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day

        If rgpDetalle.EditValue = 0 Then
        Else
            bIncrementoPorMes = True
            sAxisXFormat = "MMMM/yyyy"
            iMeasureUnit = DateTimeMeasurementUnit.Month
        End If

        ' The chart is expected to hold an XY diagram; the axis settings below are applied to it
        ' directly.
        Dim dxXY As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
        dxXY.AxisX.DateTimeOptions.Format = DateTimeFormat.Custom
        dxXY.AxisX.DateTimeOptions.FormatString = sAxisXFormat
        dxXY.AxisX.DateTimeMeasureUnit = iMeasureUnit
        dxXY.AxisX.DateTimeGridAlignment = iMeasureUnit
        dxXY.AxisY.Label.ResolveOverlappingOptions.AllowRotate = False

        'Creamos una serie falsa con ceros para que el eje X se campe la mayor cantidad de puntos pertinentes
        Dim rRecuperoSerie As Series = Nothing
        ' The helper series is found by its name "vacia" and reused, so repeated queries keep
        ' exactly one copy of it and only refill its points.
        For Each ss As Series In ChartControl.Series
            If ss.Name = "vacia" Then
                rRecuperoSerie = ss
                Exit For
            End If
        Next
        If rRecuperoSerie Is Nothing Then
            rRecuperoSerie = New Series
            rRecuperoSerie.Name = "vacia"
            ChartControl.Series.Add(rRecuperoSerie)
        Else
            rRecuperoSerie.Points.Clear()
        End If

        ' Transparent, without markers, legend entry or crosshair, the series is invisible; its
        ' zero points only make the X axis cover every day or month of the range even when the
        ' data has gaps.
        Dim lineSeries2View1 As LineSeriesView = New LineSeriesView()
        rRecuperoSerie.ArgumentScaleType = ScaleType.DateTime
        rRecuperoSerie.View = lineSeries2View1
        rRecuperoSerie.ShowInLegend = False
        rRecuperoSerie.CrosshairEnabled = DefaultBoolean.False
        lineSeries2View1.Color = Color.Transparent
        lineSeries2View1.LineMarkerOptions.Visible = False

        Dim ds As SeriesPoint
        Dim dfecha As Date = dFechaI
        ' This gives one point per day of the chosen month (28 to 31) or 12 points for a year.
        Do While dfecha < dFechaF
            ds = New SeriesPoint(dfecha, New Double() {0})
            rRecuperoSerie.Points.Add(ds)
            If bIncrementoPorMes Then
                dfecha = dfecha.AddMonths(1)
            Else
                dfecha = dfecha.AddDays(1)
            End If
        Loop

        ' The call receives the grouping, the monthly flag and the start date; a Nothing result is
        ' handled below.
        dtConsumo = COMM_GET_PideEvolucionConsumo(m_IDAgrupacion, bIncrementoPorMes, dFechaI)

        'Rellenamos los datos que falten en el datatable
        Dim dFechaDato As Date = dFechaI
        ' With no data, a table of zero rows, one per day or month, is built so that the grid,
        ' chart and report still show the whole period. Do…Loop While runs at least once.
        If dtConsumo Is Nothing Then
            dtConsumo = New DataTable
            Dim columna As DataColumn = New DataColumn
            columna.ColumnName = "Fecha" : columna.DataType = GetType(System.DateTime)
            dtConsumo.Columns.Add(columna)
            columna = New DataColumn
            columna.ColumnName = "Consumo" : columna.DataType = GetType(System.Double)
            columna.DefaultValue = 0
            dtConsumo.Columns.Add(columna)

            Dim dRow As DataRow
            Do
                dRow = dtConsumo.NewRow
                dRow.Item("Fecha") = dFechaDato
                dRow.Item("Consumo") = 0
                dtConsumo.Rows.Add(dRow)

                If bIncrementoPorMes Then
                    dFechaDato = dFechaDato.AddMonths(1)
                Else
                    dFechaDato = dFechaDato.AddDays(1)
                End If
            Loop While dFechaDato < dFechaF
        Else
            Dim dConsumo As Double
            ' Rounds each fetched value to two decimals: 12.3456 × 100 = 1234.56, CLng gives 1235,
            ' and dividing by 100 gives 12.35. Non-numeric values, including DBNull, become 0.
            For Each drw As DataRow In dtConsumo.Rows
                If IsNumeric(drw.Item("Consumo")) Then
                    dConsumo = drw.Item("Consumo") * 100
                    dConsumo = CLng(dConsumo) / 100
                Else
                    dConsumo = 0
                End If
                drw.Item("Consumo") = dConsumo
            Next
        End If

        grdConsumos.DataSource = dtConsumo

        Dim dMaximoEje As Double = 0
        Dim dMaximo As Double = 0
        Dim dMinimo As Double = 0
        Dim bPrimeraVuelta As Boolean = True
        Dim iConsumosNoCeros As Integer = 0
        Dim dSumaConsumo As Double = 0

        ' The series named "Valores" must already exist on the chart; it is emptied on every
        ' query.
        ChartControl.Series("Valores").Points.Clear()
        If dtConsumo.Rows.Count > 0 Then
            Dim SerieWork As Series = ChartControl.Series("Valores")
            Dim dConsumo As Double
            Dim dfecha1 As Date
            ' Rows whose Fecha is not a date are skipped. Non-numeric consumption is plotted as 0
            ' and left out of the sum. The first dated row sets the minimum even when it is zero;
            ' later rows lower it only with positive values. For example, 4, 0, 2 gives a minimum
            ' of 2, but 0, 5, 3 gives 0. The maximum starts at 0.
            For Each drw As DataRow In dtConsumo.Rows
                dConsumo = 0
                If IsDate(drw.Item("Fecha")) Then
                    dfecha1 = drw.Item("Fecha")
                    If IsNumeric(drw.Item("Consumo")) Then
                        dConsumo = drw.Item("Consumo")
                        dSumaConsumo += dConsumo
                        If dConsumo > dMaximo Then dMaximo = dConsumo
                        If bPrimeraVuelta Then
                            dMinimo = dConsumo
                        Else
                            If dConsumo < dMinimo And dConsumo > 0 Then dMinimo = dConsumo
                        End If
                    End If
                    bPrimeraVuelta = False
                    ' Only positive rows count toward the mean: with 10, 0 and 20 the mean is 30 /
                    ' 2 = 15.
                    If dConsumo > 0 Then iConsumosNoCeros += 1

                    ds = New SeriesPoint(dfecha1, New Double() {dConsumo})
                    SerieWork.Points.Add(ds)
                End If
            Next

            ' The Y axis runs from 0 to the maximum plus 10% headroom (a maximum of 200 gives
            ' 220); when every value is zero the top is 1, so the axis still has a span.
            ' BeginInit/EndInit applies the new range as one change.
            If AxisYRange Is Nothing = False Then
                dMaximoEje = dMaximo
                If SerieWork.Points.Count > 0 Then
                    If dMaximoEje > 0 Then
                        dMaximoEje = dMaximoEje * 1.1
                    Else
                        dMaximoEje = 1
                    End If
                    ChartControl.BeginInit()
                    AxisYRange.SetMinMaxValues(0, dMaximoEje)
                    ChartControl.EndInit()
                End If
            End If
        End If

        Dim dMedia As Double = 0
        If iConsumosNoCeros > 0 Then dMedia = dSumaConsumo / iConsumosNoCeros

        'LEYENDAS
        Dim diag As XYDiagram = CType(ChartControl.Diagram, XYDiagram)
        ' Old lines are removed and all three checkboxes are unchecked, so new lines start hidden;
        ' unchecking only raises CheckedChanged when a box was checked, and then the helper finds
        ' no line to change.
        If diag Is Nothing = False Then
            diag.AxisY.ConstantLines.Clear()
        End If
        chkMedia.Checked = False
        chkMaximo.Checked = False
        chkMinimo.Checked = False

        ' Reference lines are drawn only when at least one positive value exists.
        If dMedia > 0 Then
            If bIncrementoPorMes Then
                sColetilla = " " & String.Format(My.Resources.UserMessages.DATA_EVOLUCIONCONSUMO_ColetillaMonedaMes, FMT_Moneda_Simbolo)
            Else
                sColetilla = " " & String.Format(My.Resources.UserMessages.DATA_EVOLUCIONCONSUMO_ColetillaMonedaDia, FMT_Moneda_Simbolo)
            End If

            Dim sFMT As String = FMT_FormatoNumeroUSA_2DEC
            ' Below an axis top of 50, one more "0" is appended to the number format for the
            ' legend values. When the Y range was unavailable the top stays 0, so the "0" is
            ' always appended.
            If dMaximoEje < 50 Then sFMT += "0"

            'MINIMO
            Dim sLeyenda As String = String.Format(My.Resources.UserMessages.DATA_LeyendaMinimo, dMinimo.ToString(sFMT) & sColetilla)
            ' The names MIN, MED and MAX are what Minimo_Checked, Media_Checked and Maximo_Checked
            ' search for, so they must stay in step. Each value appears only through LegendText,
            ' because the titles are hidden.
            Dim lcline As ConstantLine = New ConstantLine("MIN", dMinimo)
            lcline.LineStyle.DashStyle = DashStyle.Dash
            lcline.Color = Color.Green
            lcline.LineStyle.Thickness = 1
            lcline.ShowInLegend = True
            lcline.LegendText = sLeyenda
            lcline.Title.Visible = False ' No visualiza el texto deseable
            CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(lcline)

            'MEDIA 
            sLeyenda = String.Format(My.Resources.UserMessages.DATA_LeyendaMedia, dMedia.ToString(sFMT) & sColetilla)
            lcline = New ConstantLine("MED", dMedia)
            lcline.LineStyle.DashStyle = DashStyle.Dash
            lcline.Color = Color.DarkOrange
            lcline.LineStyle.Thickness = 1
            lcline.ShowInLegend = True
            lcline.LegendText = sLeyenda
            lcline.Title.Visible = False ' No visualiza el texto deseable
            CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(lcline)

            'MAXIMO 
            sLeyenda = String.Format(My.Resources.UserMessages.DATA_LeyendaMaximo, dMaximo.ToString(sFMT) & sColetilla)
            lcline = New ConstantLine("MAX", dMaximo)
            lcline.LineStyle.DashStyle = DashStyle.Dash
            lcline.Color = Color.Red
            lcline.LineStyle.Thickness = 1
            lcline.ShowInLegend = True
            lcline.LegendText = sLeyenda
            lcline.Title.Visible = False ' No visualiza el texto deseable
            CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(lcline)
        End If
        ' With every box just unchecked, this hides the legend and all three lines.
        LegendVisible()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The legend is shown only while at least one line is ticked. Each helper is called with True
    ''' so it does not call back into LegendVisible, which would otherwise recurse.
    ''' </summary>
    Private Sub LegendVisible()
        ChartControl.Legend.Visible = chkMedia.Checked Or chkMaximo.Checked Or chkMinimo.Checked
        Media_Checked(True)
        Maximo_Checked(True)
        Minimo_Checked(True)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    Private Sub rgpDetalle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rgpDetalle.SelectedIndexChanged
        ' The month selector only matters in daily mode, so it is disabled for the yearly view.
        If rgpDetalle.EditValue = 0 Then
            lblMes.Enabled = True
        Else
            lblMes.Enabled = False
        End If
        cmbMes.Enabled = lblMes.Enabled

        Consultar()
    End Sub

    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim xydiag As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
            If xydiag Is Nothing = False Then Return xydiag.AxisX.Range
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the diagram is not XY, and Consultar then leaves the Y scale untouched.
    ''' </summary>
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim xydiag As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
            If xydiag Is Nothing = False Then Return xydiag.AxisY.Range
            Return Nothing
        End Get
    End Property

    Private Sub cbtConsulta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtConsulta.CheckedChanged
        ' The toggle collapses the query panel whenever it is unchecked.
        splitFondo.Collapsed = Not cbtConsulta.Checked
    End Sub

    Private Sub btnVistaPrevia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVistaPrevia.Click
        ' The report uses the grid's current table, adds date and currency formats to its cells,
        ' and opens a preview; when there are no rows it beeps and shows a warning.
        Dim dtReport As DataTable = CType(grdConsumos.DataSource, DataTable)
        If dtReport Is Nothing = False AndAlso dtReport.Rows.Count > 0 Then
            Dim rptReport As rptEvolucionConsumos = New rptEvolucionConsumos
            rptReport.DataSource = dtReport
            rptReport.lblAgrupacion.Text = m_Agrupacion
            rptReport.cellDia.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", dtReport, "Fecha", "{0:" & FMT_FECHA & "}"))
            rptReport.cellConsumo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", rptReport.DataSource, "Consumo", "{0:n2} " & FMT_Moneda_Simbolo))
            rptReport.cellConsumo_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", rptReport.DataSource, "Consumo", "{0:n2} " & FMT_Moneda_Simbolo))

            rptReport.ShowRibbonPreviewDialog()
        Else
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub sxfrEvolucionConsumo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs in this order: tooltips, currency formats, client id from the key, month names,
        ' current month and year, chart title and Y suffix, and only then the first query. The
        ' month and year assignments raise change events that Consultar ignores while bINICIANDO
        ' is True.
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        colEnergia.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        cmbMes.Properties.Items.Clear()
        Dim sMonth As String
        For iMonth As Integer = 1 To 12
            ' Only the month part of the date is used, so the fixed year just yields each month's
            ' name in the current culture, with its first letter capitalised.
            Dim dFecha As Date = New Date(2000, iMonth, 1)
            sMonth = dFecha.ToString("MMMM")
            sMonth = sMonth.Substring(0, 1).ToUpper & sMonth.Substring(1)
            cmbMes.Properties.Items.Add(sMonth)
        Next
        ' The index is zero-based, so the current month is selected.
        Dim iMes_causa As Integer = DateTime.Now.Month - 1
        cmbMes.SelectedIndex = iMes_causa

        Dim iAno As Integer = DateTime.Now.Year
        ' A year below 200 is replaced by 2000, and a year above 2100 by 2100.
        If iAno < 200 Then iAno = 2000 Else If iAno > 2100 Then iAno = 2100
        speAño.Text = iAno.ToString
        ChartControl.Titles(0).Text = lblTituloChart.Text

        Dim dxXY As XYDiagram = CType(ChartControl.Diagram, XYDiagram)
        If dxXY Is Nothing = False Then dxXY.AxisY.Label.EndText = " " & FMT_Moneda_Simbolo

        colEnergia.SummaryItem.DisplayFormat = FMT_FormatString_Moneda

        bINICIANDO = False
        Consultar()
    End Sub

    ''' <summary>
    ''' A click hides point labels on every series.
    ''' </summary>
    Private Sub ChartControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.Click
        For Each s As Series In ChartControl.Series
            s.LabelsVisibility = DefaultBoolean.False
        Next
    End Sub

    Private Sub ChartControl_ObjectHotTracked(ByVal sender As System.Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl.ObjectHotTracked

        ' When the pointer is over a series' area but not on the series itself, the handler
        ' searches the column between the pointer and the chart bottom for that series. Each probe
        ' lands about 62% of the way between the bounds: with the pointer at Y 100 and a height of
        ' 400, the first probe is at 100 + Fix(300 × 0.62 + 0.5) = 286. A hit on the same series
        ' calls DrawPoint and stops. A hit on another series moves the lower end up to the probe;
        ' a miss moves the upper end down to it. The search ends once the bounds are 1 pixel apart
        ' or less.
        If e.HitInfo.InDiagram Then
            Dim iCont As Integer = 1
            Dim bEncontrado As Boolean = False
            Dim sWork As Series = Nothing
            For Each s As Series In ChartControl.Series
                If e.HitInfo.Series Is s Then
                    sWork = s
                    bEncontrado = True
                    Exit For
                End If
            Next
            If bEncontrado AndAlso e.HitInfo.InSeries Then
                DrawPoint(e.HitInfo)
            ElseIf bEncontrado Then
                Dim iMinimo As Integer = 0
                Dim iMaximo As Integer = ChartControl.Height
                Dim iDistancia As Integer
                If e.HitInfo.InSeries Then
                    iMaximo = e.HitInfo.HitPoint.Y
                Else
                    iMinimo = e.HitInfo.HitPoint.Y
                End If
                iDistancia = iMaximo - iMinimo
                Do While iDistancia > 1
                    iCont += 1
                    iDistancia = iMaximo - iMinimo
                    Dim iPos As Integer = iMinimo + CInt(Fix((iDistancia * 0.62) + 0.5))
                    ' Runtime hit testing is switched on around CalcHitInfo, then set back to its prior state.
                    Dim bHitTestingPrevio As Boolean = ChartControl.RuntimeHitTesting
                    ChartControl.RuntimeHitTesting = True
                    Dim ci As ChartHitInfo = ChartControl.CalcHitInfo(New Point(e.HitInfo.HitPoint.X, iPos))
                    ChartControl.RuntimeHitTesting = bHitTestingPrevio
                    If ci.Series Is sWork AndAlso ci.InSeries Then
                        DrawPoint(ci)
                        Exit Do
                    ElseIf ci.InSeries Then
                        iMaximo = iPos
                    Else
                        iMinimo = iPos
                    End If
                Loop
            End If
        Else
            ' Leaving the diagram resets the stored hit point.
            hitPoint = Point.Empty
        End If

    End Sub

    Dim hitPoint As Point = Point.Empty

    ''' <summary>
    ''' Hides point labels on every series, just as a chart click does.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)
        For Each s As Series In ChartControl.Series
            s.LabelsVisibility = DefaultBoolean.False
        Next
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on the header starts a move drag-and-drop with the form itself as the data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects the super tooltip on btnAyuda to hold a title at index 0 and a text item at
        ' index 1, and shows them as a hint.
        Dim superTooltip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim itemTitle As DevExpress.Utils.ToolTipTitleItem = superTooltip.Items(0)
        Dim item As DevExpress.Utils.ToolTipItem = superTooltip.Items(1)
        ToolTipController1.ShowHint(item.Text, itemTitle.Text)
    End Sub

    ''' <summary>
    ''' Finds the mean line by name and matches its visibility to the checkbox. Called from the
    ''' checkbox (False), it also refreshes the legend. Any exception, for example a non-XY diagram,
    ''' is swallowed, and before the first lines exist the method does nothing.
    ''' </summary>
    Private Sub Media_Checked(ByVal bDesdeLegend As Boolean)
        Try
            Dim ConstanteLineMedia As ConstantLine = Nothing
            Dim In_Lista As Boolean = False
            For Each ConstantL As ConstantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If ConstantL.Name = "MED" Then
                    ConstanteLineMedia = ConstantL
                    In_Lista = True
                    Exit For
                End If
            Next
            If In_Lista Then
                ConstanteLineMedia.Visible = chkMedia.Checked
                If bDesdeLegend = False Then LegendVisible()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkMedia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMedia.CheckedChanged
        Media_Checked(False)
    End Sub

    ''' <summary>
    ''' Same pattern as Media_Checked, for the line named MAX.
    ''' </summary>
    Private Sub Maximo_Checked(ByVal bDesdeLegend As Boolean)
        Try
            Dim ConstanteLineMaximo As ConstantLine = Nothing
            Dim In_Lista As Boolean = False
            For Each ConstantL As ConstantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If ConstantL.Name = "MAX" Then
                    ConstanteLineMaximo = ConstantL
                    In_Lista = True
                    Exit For
                End If
            Next
            If In_Lista Then
                ConstanteLineMaximo.Visible = chkMaximo.Checked
                If bDesdeLegend = False Then LegendVisible()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkMaximo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaximo.CheckedChanged
        Maximo_Checked(False)
    End Sub

    ''' <summary>
    ''' Same pattern as Media_Checked, for the line named MIN.
    ''' </summary>
    Private Sub Minimo_Checked(ByVal bDesdeLegend As Boolean)
        Try
            Dim ConstanteLineMinimo As ConstantLine = Nothing
            Dim In_Lista As Boolean = False
            For Each ConstantL As ConstantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If ConstantL.Name = "MIN" Then
                    ConstanteLineMinimo = ConstantL
                    In_Lista = True
                    Exit For
                End If
            Next
            If In_Lista Then
                ConstanteLineMinimo.Visible = chkMinimo.Checked
                If bDesdeLegend = False Then LegendVisible()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkMinimo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMinimo.CheckedChanged
        Minimo_Checked(False)
    End Sub

    ''' <summary>
    ''' A month change runs the query again; in yearly mode the selector is disabled, but the month
    ''' still feeds the start date before it is reset to January.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        Consultar()
    End Sub

    ''' <summary>
    ''' Every year edit runs a new query.
    ''' </summary>
    Private Sub speAño_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speAño.EditValueChanged
        Consultar()
    End Sub

    ''' <summary>
    ''' Load replaces any value set before it with the one derived from Key.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            IDCliente = m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Chart title and text colours are applied again on every repaint of the form.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

End Class
