' Queries a grouping's values for one month, with one point per day, or for one year, with one
' point per month, and shows them in a grid and a line chart, with a printable report preview.
' Consultar does all of the work: the month combo, the year spinner and the detail radio group
' each call it, and Load calls it once after the controls are set. It fills dtConsumo and a levels
' table from one of two queries, rounds GND to cents and adds a Modelo name column. It then builds
' one chart series per level, plus a hidden series that spans the whole period, and scales the Y
' axis to the data. The grid's data source, the copy returned by ObtenerDatatableDeDatos and the
' report preview all read that same dtConsumo.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraCharts
Imports DevExpress.Utils


Public Class sxfrEvolucionGND
    Inherits DevExpress.XtraEditors.XtraForm
    ''' <summary>
    ''' Stays True until Load has filled the month and year controls. Consultar exits while it is
    ''' set, so the change events fired during setup don't run queries on half-set controls.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    ''' <summary>
    ''' Result of the last query, plus the added Modelo column. It is Nothing until Consultar first
    ''' runs.
    ''' </summary>
    Private dtConsumo As DataTable
    Private m_IDCliente As Integer = 0
    Private m_IDAgrupacion As Integer = 0
    Private m_Key As String = ""
    Private m_Agrupacion As String = ""

    Private iLimiteMesesAlerta As Integer = 1

    ''' <summary>
    ''' Only a positive grouping id is stored, so zero or a negative value leaves m_IDAgrupacion at
    ''' 0.
    ''' </summary>
    Public Sub New(ByVal IdentificacionDeAgrupacion As Integer, ByVal NombreAgrupacion As String)
        InitializeComponent()
        If (IdentificacionDeAgrupacion > 0) Then m_IDAgrupacion = IdentificacionDeAgrupacion
        ' Day-by-day detail for a single month is the starting mode. Any event this raises is
        ' ignored because bINICIANDO is still True.
        Me.rgpDetalle.EditValue = 0
    End Sub

    Public Property IDAgrupacion() As Integer
        Get
            Return m_IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            ' Any non-positive value is stored as 0, the same rule the constructor applies.
            If (value > 0) Then m_IDAgrupacion = value Else m_IDAgrupacion = 0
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

    ''' <summary>
    ''' Returns a copy, so callers can't alter the table bound to the grid. Before the first query
    ''' it is an empty table. In both cases the table name is the form caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtDatos = New DataTable()
            If (Not dtConsumo Is Nothing) Then
                dtDatos = dtConsumo.Copy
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
        ' The key is removed only when it is non-empty and still registered in the shared
        ' open-forms collection.
        If (m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key)) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and chart for the selected period and mode. Order matters: period, then
    ''' axis format, then query, then the Modelo column, then the series, then the Y range.
    ''' </summary>
    Private Sub Consultar()

        Dim bEsPorMeses As Boolean
        Dim columnGND As DataColumn
        Dim dFechaInicioPeriodo, dFechaFinPeriodo, dFechaPivote As Date
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram
        Dim max_gnd As Double
        Dim dtNiveles As DataTable
        Dim p As SeriesPoint
        Dim Unit As DateTimeMeasurementUnit
        Dim sFmtFecha As String
        Dim sery As Series
        Dim row, rowNiveles As DataRow
        Dim ParDias As Integer

        ' Nothing runs during Load or without a database connection.
        If (bINICIANDO) Then Exit Sub
        If (Not fMainForm.EXISTE_CONEXION) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        bEsPorMeses = False
        ' SelectedIndex is zero-based, so index 2 gives month 3, on day 1 of the year typed in
        ' speAño.
        dFechaInicioPeriodo = New Date(Me.speAño.Text, Me.cmbMes.SelectedIndex + 1, 1)
        ' The period is half-open. Day mode runs from the 1st of the month to the 1st of the next
        ' month. Month mode runs from January 1 to January 1 of the following year.
        If (Me.rgpDetalle.EditValue = 0) Then
            dFechaInicioPeriodo = New Date(dFechaInicioPeriodo.Year, dFechaInicioPeriodo.Month, 1)
            dFechaFinPeriodo = dFechaInicioPeriodo.AddMonths(1)
        Else
            dFechaInicioPeriodo = New Date(dFechaInicioPeriodo.Year, 1, 1)
            dFechaFinPeriodo = dFechaInicioPeriodo.AddYears(1)
        End If

        sFmtFecha = FMT_FECHA
        Unit = DateTimeMeasurementUnit.Day
        ' Month mode shows full month names with the year and aligns the X grid by month. Day mode
        ' keeps the app's date format and day units.
        If (Me.rgpDetalle.EditValue = 0) Then
            'Por días --> Labores a nivel FECHA_HORA
        Else
            'Por meses
            bEsPorMeses = True
            sFmtFecha = "MMMM/yyyy"
            Unit = DateTimeMeasurementUnit.Month
        End If

        Me.ChartControl.SuspendLayout()
        XyDiagram1 = TryCast(Me.ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)

        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = sFmtFecha

        XyDiagram1.AxisX.DateTimeMeasureUnit = Unit
        XyDiagram1.AxisX.DateTimeGridAlignment = Unit
        XyDiagram1.AxisY.Label.ResolveOverlappingOptions.AllowRotate = False

        ' Reset before the query. The level series are built later only if the query left a table
        ' here.
        dtNiveles = Nothing
        If (Me.chkPrueba.Checked) Then
            ' chkPrueba switches to the per-day spending query, which is not given the month-mode
            ' flag. Otherwise the evolution query gets bEsPorMeses.
            dtConsumo = COMM_GET_PideGastoPorDiaYPeriodo(m_IDAgrupacion, dFechaInicioPeriodo, dtNiveles)
        Else
            dtConsumo = COMM_GET_PideEvolucionGND(m_IDAgrupacion, bEsPorMeses, dFechaInicioPeriodo, dtNiveles)
        End If

        dFechaPivote = dFechaInicioPeriodo

        ' With no result, an all-zero table with the expected columns is built instead. It has one
        ' row per day or month, so a 30-day month gives 30 rows and month mode gives 12.
        If (dtConsumo Is Nothing) Then
            'Por defecto, genera una grilla vacía con los campos predefinidos
            dtConsumo = New DataTable

            columnGND = New DataColumn()
            columnGND.ColumnName = "Fecha"
            columnGND.DataType = GetType(Date)
            dtConsumo.Columns.Add(columnGND)

            columnGND = New DataColumn()
            columnGND.ColumnName = "IDNivel"
            columnGND.DataType = GetType(Integer)
            columnGND.DefaultValue = 0
            dtConsumo.Columns.Add(columnGND)

            'Si es por emses, no tenemos información GND
            columnGND = New DataColumn()
            columnGND.ColumnName = "GND"
            columnGND.DataType = GetType(Double)
            columnGND.DefaultValue = 0
            dtConsumo.Columns.Add(columnGND)

            ' Do...Loop While adds the first row before testing, so at least one row always
            ' exists.
            Do
                row = dtConsumo.NewRow
                row("Fecha") = dFechaPivote
                row("IDNivel") = 0
                row("GND") = 0
                dtConsumo.Rows.Add(row)

                If (bEsPorMeses) Then dFechaPivote = dFechaPivote.AddMonths(1) Else dFechaPivote = dFechaPivote.AddDays(1)
            Loop While (dFechaPivote < dFechaFinPeriodo)

        Else
            'Evitar líos de redondeo en las sumas
            For Each row In dtConsumo.Rows
                Dim valor As Double
                ' Rounds to two decimals: 3.14159 becomes 314.159, CLng gives 314, and dividing
                ' gives 3.14. CLng rounds exact halves to the even number. Non-numeric values,
                ' such as DBNull, become 0.
                If (IsNumeric(row("GND"))) Then
                    valor = row("GND") * 100
                    valor = CLng(valor) / 100
                Else
                    valor = 0
                End If

                row("GND") = valor
            Next

            ' ParDias is 12 in month mode. Otherwise it is the last day of the month, found by
            ' stepping back one day from the 1st of the next month, so a February outside a leap
            ' year gives 28.
            If (bEsPorMeses) Then
                ParDias = 12
            Else
                dFechaPivote = dFechaInicioPeriodo.AddMonths(1)
                ParDias = dFechaPivote.AddDays(-1).Day
            End If

        End If

        ' Added after both branches, so real and fallback tables both carry the level name that
        ' the grid and report show.
        columnGND = New DataColumn()
        columnGND.ColumnName = "Modelo"
        columnGND.DataType = GetType(String)
        dtConsumo.Columns.Add(columnGND)

        For Each rowNiveles In dtConsumo.Rows
            'Obtener la serie a partir del ID de nivel
            Dim iNivel As Integer
            iNivel = rowNiveles("IDNivel")
            Dim strModelo = ""
            Dim aRows As DataRow()

            ' Finds the row's level by IDNivel and takes its Nivel text. If nothing matches, for
            ' example IDNivel 0 in the fallback rows, Modelo stays empty.
            aRows = dtNiveles.Select("IDNivel=" + iNivel.ToString)
            If (aRows.Length > 0) Then
                strModelo = aRows(0)("Nivel")
            End If

            rowNiveles("Modelo") = strModelo
        Next

        '--------------------------------
        'Rellenar la grilla de detalles:
        '--------------------------------

        Me.grdConsumos.DataSource = dtConsumo


        '------------------------------------------------------------------------------
        'Rellenar el gráfico y asignarlo al control de DevExpress que lo dibuja:
        '------------------------------------------------------------------------------
        max_gnd = 0
        ' Removes every series, including the designer's "Valores" one, so each query starts from
        ' an empty chart.
        Me.ChartControl.Series.Clear()

        If (Not (dtNiveles Is Nothing)) Then
            'Si hay distribución de flujos por niveles, crear una línea para cada nivel o modelo
            Dim s As String = ""
            Dim iIndexColor As Integer = 0

            For Each rowNiveles In dtNiveles.Rows
                Dim sColor As String
                Dim objColor As Color = aColores(iIndexColor Mod 10)

                ' The color value is left-padded with zeros, and the last six hex digits are split
                ' into red, green and blue. "FF00" becomes "000000FF00", then "00FF00", which
                ' gives (0, 255, 0).
                sColor = "000000" & rowNiveles("Color")
                sColor = sColor.Substring(sColor.Length - 6)

                objColor = Color.FromArgb(CInt("&h" + sColor.Substring(0, 2)), CInt("&h" + sColor.Substring(2, 2)), CInt("&h" + sColor.Substring(4, 2)))

                'Creamos una serie de línea para cada nivel o modelo:
                iIndexColor += 1
                s = rowNiveles("Nivel")

                Dim serieModel = New Series()
                Dim vistaLineaModel = New LineSeriesView
                serieModel.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime


                ' Named by IDNivel so the data loop below can find the series with
                ' Series(iNivel.ToString).
                serieModel.Name = rowNiveles("IDNivel").ToString
                serieModel.LegendText = s
                serieModel.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                serieModel.Label.PointOptions.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
                serieModel.Label.PointOptions.ValueNumericOptions.Precision = 2
                serieModel.ShowInLegend = True


                vistaLineaModel.Color = objColor
                vistaLineaModel.LineMarkerOptions.Size = 5
                serieModel.View = vistaLineaModel

                Me.ChartControl.Series.Add(serieModel)
            Next

            'Creamos una serie oculta para rellenar las ausencias de consumo para (Todos) los modelos
            sery = New Series
            Dim srLinea = New LineSeriesView
            sery.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
            sery.View = srLinea
            sery.ShowInLegend = False
            sery.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False
            srLinea.Color = Color.Transparent
            srLinea.LineMarkerOptions.Visible = False

            dFechaPivote = dFechaInicioPeriodo
            While dFechaPivote < dFechaFinPeriodo
                p = New SeriesPoint(dFechaPivote, 0)
                sery.Points.Add(p)
                If (bEsPorMeses) Then dFechaPivote = dFechaPivote.AddMonths(1) Else dFechaPivote = dFechaPivote.AddDays(1)
            End While

            Me.ChartControl.Series.Add(sery)

        End If

        ' Rellenar las series correspondientes a los niveles
        If (dtConsumo.Rows.Count > 0) Then
            ' Rows with a positive IDNivel go to the series of that name. Any other row goes to
            ' Series(0), which is the first level series when levels exist, or a "Valores" series
            ' created here when the chart is empty.
            For Each row In dtConsumo.Rows
                Dim dFecha As Date
                Dim iNivel As Integer
                Dim dValorActual As Double
                Dim aFilaNivel As DataRow()

                iNivel = row("IDNivel")

                If (iNivel > 0) Then
                    sery = Me.ChartControl.Series(iNivel.ToString)
                Else
                    If (Me.ChartControl.Series.Count = 0) Then
                        'Si no existe distribución de flujos por nivel, creamos una serie única
                        Dim serieModel = New Series()
                        Dim vistaLineaModel = New LineSeriesView
                        serieModel.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime


                        serieModel.Name = "Valores"
                        serieModel.LegendText = Me.lblSerie1.Text
                        serieModel.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
                        serieModel.Label.PointOptions.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
                        serieModel.Label.PointOptions.ValueNumericOptions.Precision = 2
                        serieModel.ShowInLegend = True


                        vistaLineaModel.Color = aColores(0)
                        vistaLineaModel.LineMarkerOptions.Size = 5
                        serieModel.View = vistaLineaModel

                        Me.ChartControl.Series.Add(serieModel)
                    End If

                    sery = Me.ChartControl.Series(0)
                End If

                aFilaNivel = dtNiveles.Select("IDNivel=" + iNivel.ToString)

                dValorActual = 0
                ' Rows whose Fecha is not a date add no point. A non-numeric GND is plotted as 0
                ' and does not affect max_gnd.
                If (IsDate(row("Fecha"))) Then
                    dFecha = row("Fecha")


                    If (IsNumeric(row("GND"))) Then
                        dValorActual = row("GND")
                        If (dValorActual > max_gnd) Then max_gnd = dValorActual
                    End If

                    p = New SeriesPoint(dFecha, dValorActual)
                    ' A point is added only when a series was found for the row's level.
                    If (Not sery Is Nothing) Then sery.Points.Add(p)
                End If

            Next

            ' The Y axis spans 0 to 110% of the largest value, so a maximum of 200 gives 220. When
            ' every value is 0 or below, the top is 1 so the range isn't empty.
            If (Not Me.AxisYRange Is Nothing) Then
                If (max_gnd > 0) Then
                    max_gnd = max_gnd * 1.1
                Else
                    max_gnd = 1
                End If

                Me.ChartControl.BeginInit()
                Me.AxisYRange.SetMinMaxValues(0, max_gnd)
                Me.ChartControl.EndInit()
            End If
        End If

        Me.ChartControl.ResumeLayout()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    Private Sub rgpDetalle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rgpDetalle.SelectedIndexChanged
        ' The month picker is only enabled in day mode, because month mode always covers the whole
        ' year.
        If (Me.rgpDetalle.EditValue = 0) Then
            Me.lblMes.Enabled = True
        Else
            Me.lblMes.Enabled = False
        End If
        Me.cmbMes.Enabled = Me.lblMes.Enabled
        Consultar()
    End Sub

    ''' <summary>
    ''' Gives Nothing when the chart's diagram is not an XYDiagram.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim diagram As XYDiagram = TryCast(Me.ChartControl.Diagram, XYDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives Nothing when the diagram is not an XYDiagram. Consultar then skips the Y range update.
    ''' </summary>
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim diagram As XYDiagram = TryCast(Me.ChartControl.Diagram, XYDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property


    Private Sub cbtConsulta_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtConsulta.CheckedChanged
        ' Unchecking the toggle collapses the split panel, and checking it expands the panel
        ' again.
        Me.splitFondo.Collapsed = Not Me.cbtConsulta.Checked
    End Sub

    Private Sub btnVistaPrevia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVistaPrevia.Click
        Dim dt As DataTable
        Dim rpt As rptEvolucionGND

        ' Reads whatever Consultar last bound to the grid, which is dtConsumo with its Modelo
        ' column.
        dt = grdConsumos.DataSource
        If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then

            rpt = New rptEvolucionGND
            rpt.DataSource = dt

            rpt.lblAgrupacion.Text = m_Agrupacion
            ' Fecha uses the app's date format. GND and its summary cell show two decimals
            ' followed by the currency symbol.
            rpt.cellDia.DataBindings.Add(New XRBinding("Text", dt, "Fecha", "{0:" & mdlMultiidioma.FMT_FECHA & "}"))
            rpt.cellGND.DataBindings.Add(New XRBinding("Text", rpt.DataSource, "GND", "{0:n2} " & FMT_Moneda_Simbolo))
            rpt.cellModelo.DataBindings.Add(New XRBinding("Text", rpt.DataSource, "Modelo"))
            rpt.cellGND_SUM.DataBindings.Add(New XRBinding("Text", rpt.DataSource, "GND", "{0:n2} " & FMT_Moneda_Simbolo))

            rpt.ShowRibbonPreviewDialog()
        Else
            Beep()
            ' With no table or no rows, the user gets a beep and a warning instead of a preview.
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Fills the controls first, then clears bINICIANDO, and only then runs the first query, so the
    ''' change events fired along the way do nothing.
    ''' </summary>
    Private Sub sxfrEvolucionGND_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim AñoActual As Integer
        Dim strMes As String
        Dim dtFecha As Date
        Dim xyDiagram As XYDiagram
        Dim MesActual As Integer

        PonToolTipPanelesMultimonitor(Me.ToolTipController1, fbMDI)
        PonToolFadeButton(Me.ToolTipController1, btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)

        Me.colEnergia.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo
        ' Consultar clears every series, including the designer's "Valores", and recreates it
        ' with this same legend text.
        Me.ChartControl.Series("Valores").LegendText = Me.lblSerie1.Text

        ' The client id comes from Key, so Key has to be set before the form loads.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)


        Me.cmbMes.Properties.Items.Clear()
        ' A fixed year is used only to get each month's name in the current culture. The first
        ' letter is then capitalized, so "enero" becomes "Enero".
        For i = 1 To 12
            dtFecha = New Date(2000, i, 1)
            strMes = dtFecha.ToString("MMMM")
            strMes = strMes.Substring(0, 1).ToUpper + strMes.Substring(1)
            Me.cmbMes.Properties.Items.Add(strMes)
        Next

        ' Month numbers run from 1 to 12, but the combo index runs from 0 to 11.
        MesActual = DateTime.Now.Month - 1
        Me.cmbMes.SelectedIndex = MesActual

        AñoActual = DateTime.Now.Year
        ' A current year below 200 is replaced by 2000, and one above 2100 by 2100.
        If (AñoActual < 200) Then
            AñoActual = 2000
        ElseIf (AñoActual > 2100) Then
            AñoActual = 2100
        End If
        Me.speAño.Text = AñoActual.ToString

        ' The second chart title takes the first title's text color. Both titles take their text
        ' from hidden labels.
        CType(Me.ChartControl.Titles.Item(1), DevExpress.XtraCharts.TitleBase).TextColor = CType(Me.ChartControl.Titles.Item(0), DevExpress.XtraCharts.TitleBase).TextColor
        CType(Me.ChartControl.Titles.Item(0), DevExpress.XtraCharts.ChartTitle).Text = Me.lblTituloChart.Text
        CType(Me.ChartControl.Titles.Item(1), DevExpress.XtraCharts.ChartTitle).Text = Me.lblTitulo2Chart.Text

        xyDiagram = CType(Me.ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)
        If Not xyDiagram Is Nothing Then
            ' Y axis labels end with the currency symbol.
            xyDiagram.AxisY.Label.EndText = " " & FMT_Moneda_Simbolo
        End If

        Me.colEnergia.SummaryItem.DisplayFormat = FMT_FormatString_Moneda

        bINICIANDO = False
        Consultar()


    End Sub
    ''' <summary>
    ''' Clicking the chart hides the value labels on every series.
    ''' </summary>
    Private Sub ChartControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.Click
        Dim s As Series

        For Each s In Me.ChartControl.Series
            s.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next
    End Sub

    ''' <summary>
    ''' Reset to empty whenever the pointer leaves the diagram.
    ''' </summary>
    Dim hitPoint As Point = Point.Empty

    ''' <summary>
    ''' If the pointer is directly on a chart series, DrawPoint runs at once. If the hit belongs to
    ''' a chart series but is not on its line, the code probes points below the pointer in the same
    ''' column to find that series.
    ''' </summary>
    Private Sub ChartControl_ObjectHotTracked(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl.ObjectHotTracked
        If e.HitInfo.InDiagram = True Then
            Dim iteraciones As Integer = 1

            Dim i As Integer
            Dim j As Integer   'índice superior
            Dim ph As Point
            Dim k As Integer 'índice inferior
            Dim chi As ChartHitInfo
            Dim pm As Integer

            Dim EsSerieDelCursor As Boolean = False
            Dim serieActual As Series = Nothing

            For Each s As Series In Me.ChartControl.Series
                If e.HitInfo.Series Is s Then EsSerieDelCursor = True : serieActual = s : Exit For
            Next


            If (EsSerieDelCursor) Then
                If e.HitInfo.InSeries Then
                    DrawPoint(e.HitInfo)
                    Exit Sub
                End If
            End If
            If (Not EsSerieDelCursor) Then Exit Sub

            ' Here the hit is never on the series line, so the search runs from the pointer's Y
            ' (j) down to the chart height (k).
            j = 0
            k = Me.ChartControl.Height

            If e.HitInfo.InSeries Then
                ph = e.HitInfo.HitPoint
                k = ph.Y
            Else
                ph = e.HitInfo.HitPoint
                j = ph.Y
            End If

            i = k - j
            While (i > 1)
                iteraciones = iteraciones + 1
                i = k - j

                'AJUSTE DE PULSO.
                pm = j + Fix(Convert.ToDouble(i) * 0.62 + 0.5)
                ' Runtime hit testing is switched on around the single CalcHitInfo call, then set
                ' back to its prior state.
                Dim bHitTestingPrevio As Boolean = Me.ChartControl.RuntimeHitTesting
                Me.ChartControl.RuntimeHitTesting = True
                chi = Me.ChartControl.CalcHitInfo(New Point(ph.X, pm))
                Me.ChartControl.RuntimeHitTesting = bHitTestingPrevio

                ' The search stops as soon as a probe lands on the series that was hot-tracked.
                If (chi.Series Is serieActual) Then
                    If (chi.InSeries) Then
                        DrawPoint(chi)
                        Exit Sub
                    End If
                End If
                If chi.InSeries Then
                    k = pm
                Else
                    j = pm
                End If
            End While
        Else
            hitPoint = Point.Empty
        End If

    End Sub

    ''' <summary>
    ''' Hides the value labels on every series, the same as a chart click. The hit info passed in
    ''' does not change the result.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)

        Dim s As Series

        For Each s In Me.ChartControl.Series
            s.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next

    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a move drag that carries this form as its data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim supeTooltip As SuperToolTip
        Dim tituloTooltip As ToolTipTitleItem
        Dim bodyTooltip As ToolTipItem

        ' Expects btnAyuda's super tip to hold the title at item 0 and the body at item 1, and
        ' shows them as a hint.
        supeTooltip = ToolTipController1.GetSuperTip(btnAyuda)
        tituloTooltip = supeTooltip.Items(0)
        bodyTooltip = supeTooltip.Items(1)

        ToolTipController1.ShowHint(bodyTooltip.Text, tituloTooltip.Text)


    End Sub

    ''' <summary>
    ''' Each month change requeries. During Load the bINICIANDO guard stops it.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        Consultar()
    End Sub

    ''' <summary>
    ''' Each year change requeries, with the same Load guard as the month combo.
    ''' </summary>
    Private Sub speAño_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speAño.EditValueChanged
        Consultar()
    End Sub

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The chart's title and text colors are applied again on every paint of the form.
        CHARTCONTROL_ColoresEnTitulosYTextos(Me.ChartControl)
    End Sub

    Public Property PanelNumber As Integer = 0
End Class
