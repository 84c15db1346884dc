' Shows, for one client, the values of a selected PUE entry over one month by day or one year by
' month, in a grid and in a line chart with dashed minimum, mean and maximum reference lines. Load
' fills the PUE lookup and the month and year editors, clears bINICIANDO and runs Consultar. After
' that, every change to the lookup, month, year or detail option runs Consultar again. Consultar
' leaves its result in dtPUE, which the grid, the chart series, the print preview and
' ObtenerDatatableDeDatos all read. The three check boxes find the reference lines by the names
' MIN, MED and MAX, so those names tie the query code to the toggle code.
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base

Public Class sxfrPUE
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Stays True until Load has set every editor, and Consultar does nothing while it is True. The
    ''' change events that Load's own setup raises (month index, year text, lookup value, detail
    ''' option) therefore never query with half-set inputs.
    ''' </summary>
    Private bINICIANDO As Boolean = True

    ''' <summary>
    ''' Holds the last table returned or built by Consultar. The grid is bound to this same
    ''' instance, and ObtenerDatatableDeDatos hands out a copy of it.
    ''' </summary>
    Private dtPUE As DataTable
    Private sColetilla As String

    ''' <summary>
    ''' A client id of zero or less leaves m_IDCliente at 0, so Load later clears the lookup instead
    ''' of loading PUE entries. Setting the detail option here happens while bINICIANDO is still
    ''' True, so the change handler it raises skips the query.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer)

        InitializeComponent()

        If IDCliente > 0 Then
            m_IDCliente = IDCliente
        End If

        rgpDetalle.EditValue = 0   'Opción Detalle por defecto

    End Sub

    ''' <summary>
    ''' Wraps the form's Text, which ObtenerDatatableDeDatos also uses as the exported table name.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal vData As String)
            Me.Text = vData
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy, so a caller that edits the result does not change the grid's rows. Before
    ''' the first successful query it returns an empty table with no columns, still named after the
    ''' caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos As Object
        Get
            'Devolvemos el datatable (si es que tenemos) de los datos con el caption
            Dim dtData As New DataTable()
            If Not dtPUE Is Nothing Then
                dtData = dtPUE.Copy()
            End If
            dtData.TableName = Me.Caption
            Return dtData
        End Get
    End Property

    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Only Load passes this value to CargaIndicesDeEficiencia, so setting it after Load does not
    ''' reload the PUE lookup.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Identifies this form in cllFormsAbiertos_OtrosNoVinculados. With an empty key, FormClosed
    ''' removes nothing.
    ''' </summary>
    Private m_Key As String = ""
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(value As String)
            m_Key = value
        End Set
    End Property

    Private iLimiteMesesAlerta As Integer = 1

    Public Property PanelNumber As Integer = 0

    ''' <summary>
    ''' Both conditions are evaluated because And does not short-circuit, so Contains also runs when
    ''' the key is empty.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'El formulario se ha cerrado
        'Se lo notificamos al formulario principal
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    ''' <summary>
    ''' Reads the lookup's value as an integer. If the conversion throws, the exception is swallowed
    ''' and 0 is returned, which Consultar treats as no PUE selected.
    ''' </summary>
    Private Function PUE_SELECCIONADO() As Integer

        Dim iIDPUE As Integer = 0
        Try
            iIDPUE = CType(luePUE.EditValue, Integer)
        Catch ex As Exception

        End Try

        Return iIDPUE

    End Function

    ''' <summary>
    ''' Builds a half-open period [start, end) from the year spin and the month combo. Detail option
    ''' 0 covers one month by days; any other option covers the whole year by months. Example: year
    ''' 2024 with February selected gives 1 Feb 2024 to 1 Mar 2024 by days, or 1 Jan 2024 to 1 Jan
    ''' 2025 by months. The method then fetches, pads, binds, charts and adds reference lines. It
    ''' needs a connection and a finished Load.
    ''' </summary>
    Private Sub Consultar()

        If Not bINICIANDO Then

            If fMainForm.EXISTE_CONEXION() Then

                'Variables
                Dim bPorMeses As Boolean = False
                ' Needs numeric year text and a selected month. A month index of -1 would give
                ' month 0, and this constructor throws on that.
                Dim dtInicioPeriodo As DateTime = New Date(CInt(speAño.Text), cmbMes.SelectedIndex + 1, 1)
                Dim dtFinPeriodo As DateTime

                If rgpDetalle.EditValue = 0 Then

                    dtInicioPeriodo = New Date(dtInicioPeriodo.Year, dtInicioPeriodo.Month, 1)
                    ' The end date is exclusive: the first day of the next month, or of the next
                    ' year in the else branch.
                    dtFinPeriodo = dtInicioPeriodo.AddMonths(1)

                Else

                    dtInicioPeriodo = New Date(dtInicioPeriodo.Year, 1, 1)
                    dtFinPeriodo = dtInicioPeriodo.AddYears(1)

                End If

                Dim iIDPUE As Integer = PUE_SELECCIONADO()


                ' With no PUE selected, the else branch only restores the daily X-axis format and
                ' beeps. The grid, dtPUE and the chart points keep their previous contents.
                If iIDPUE > 0 Then

                    Cursor = Cursors.WaitCursor

                    ' Daily view uses FMT_FECHA with a day unit. Monthly view switches to the
                    ' month-and-year format and a month unit.
                    Dim sFormatoFecha As String = FMT_FECHA
                    Dim oDiagramaTipoFecha As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day
                    If rgpDetalle.EditValue = 0 Then
                        bPorMeses = False
                    Else
                        'Se va a consultar por meses
                        bPorMeses = True
                        sFormatoFecha = My.Resources.UserMessages.FMT_FECHA_MesYAño      'FMT_FECHA_MesYAño
                        oDiagramaTipoFecha = DateTimeMeasurementUnit.Month
                    End If


                    ' The grid column gets the same format string as the X axis, and the print
                    ' preview reads it back from this column. As a result, grid, chart and report
                    ' show dates with the same granularity.
                    colFechaHora.DisplayFormat.FormatString = sFormatoFecha


                    Dim _diagram As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
                    _diagram.AxisX.DateTimeOptions.Format = DateTimeFormat.Custom
                    _diagram.AxisX.DateTimeOptions.FormatString = sFormatoFecha
                    ' The measure unit and the grid alignment are set to the same unit, so points
                    ' and grid lines fall on whole days or whole months.
                    _diagram.AxisX.DateTimeMeasureUnit = oDiagramaTipoFecha
                    _diagram.AxisX.DateTimeGridAlignment = oDiagramaTipoFecha

                    ' The last argument asks for monthly rows. When the call returns Nothing, a
                    ' placeholder table is built below.
                    dtPUE = COMM_GET_ObtenerTablaPUE(iIDPUE, dtInicioPeriodo, dtFinPeriodo, bPorMeses)

                    Dim dtMaxFechaConsulta As DateTime = dtInicioPeriodo
                    ' Builds a DATE/PUE table with one zero row per day or month from the start up
                    ' to, but not including, the end. The grid and chart then still cover the
                    ' whole period. Example: February 2024 by days gives 29 rows (1 to 29 Feb);
                    ' any year by months gives 12 rows. Do...Loop Until adds at least one row
                    ' before testing.
                    If dtPUE Is Nothing Then
                        dtPUE = New DataTable()

                        Dim rowCol As New DataColumn
                        rowCol.ColumnName = "DATE"
                        rowCol.DataType = GetType(DateTime)
                        dtPUE.Columns.Add(rowCol)

                        rowCol = New DataColumn
                        rowCol.ColumnName = "PUE"
                        rowCol.DataType = GetType(Double)
                        rowCol.DefaultValue = 0
                        dtPUE.Columns.Add(rowCol)

                        Do
                            Dim rowData As DataRow = dtPUE.NewRow()
                            rowData("DATE") = dtMaxFechaConsulta
                            rowData("PUE") = 0
                            dtPUE.Rows.Add(rowData)
                            If bPorMeses Then
                                dtMaxFechaConsulta = dtMaxFechaConsulta.AddMonths(1)
                            Else
                                dtMaxFechaConsulta = dtMaxFechaConsulta.AddDays(1)
                            End If
                        Loop Until dtMaxFechaConsulta >= dtFinPeriodo
                    Else
                        'Faltarán datos
                        Dim iTotalDiasEnMes As Integer
                        ' Expected row count: 12 in monthly view, otherwise the day number of the
                        ' month's last day (first of the next month minus one day). Example: April
                        ' gives 30.
                        If bPorMeses Then iTotalDiasEnMes = 12 Else iTotalDiasEnMes = dtInicioPeriodo.AddMonths(1).AddDays(-1).Day
                        ' When fewer rows arrived than expected, dtMaxFechaConsulta moves to the
                        ' period start if there are no rows. Otherwise it moves to one day after
                        ' the DATE of the table's last row.
                        If dtPUE.Rows.Count < iTotalDiasEnMes Then
                            If dtPUE.Rows.Count = 0 Then
                                dtMaxFechaConsulta = dtInicioPeriodo
                            Else
                                dtMaxFechaConsulta = CType(dtPUE.Rows.Item(dtPUE.Rows.Count - 1).Item("DATE"), DateTime)
                                dtMaxFechaConsulta = dtMaxFechaConsulta.AddDays(1)
                            End If
                        End If
                    End If

                    grdConsumos.DataSource = dtPUE


                    'Damos color a nuestra gráfica
                    Dim dMaxGrafico As Double = 0
                    Dim dMax As Double = 0
                    Dim dMin As Double = 0
                    Dim primeravez As Boolean = True
                    Dim iDiasConDatos As Integer = 0
                    Dim dTotalValores As Double = 0
                    ' Assumes a designer series named Valores. Its points are cleared on every
                    ' query so points from the previous period do not remain.
                    ChartControl.Series("Valores").Points.Clear()
                    If dtPUE.Rows.Count > 0 Then
                        Dim dFechaGrafico As DateTime
                        Dim dValorGrafico As Double
                        Dim newPoint As SeriesPoint
                        Dim sr1 As Series = ChartControl.Series("Valores")
                        For Each row As DataRow In dtPUE.Rows
                            dValorGrafico = 0
                            ' A row whose DATE is not a date is skipped entirely: no point and no
                            ' statistics. A row whose PUE is not numeric still gets a point at 0.
                            If IsDate(row.Item("DATE")) Then
                                dFechaGrafico = CType(row.Item("DATE"), DateTime)
                                If IsNumeric(row.Item("PUE")) Then
                                    dValorGrafico = CType(row.Item("PUE"), Double)
                                    dTotalValores += dValorGrafico

                                    ' dMax starts at 0, so a period with no positive values leaves
                                    ' the maximum at 0.
                                    If dValorGrafico > dMax Then
                                        dMax = dValorGrafico
                                    End If

                                    ' The first dated row seeds the minimum even when its value is
                                    ' zero. After that a positive value replaces it when lower or
                                    ' when the minimum is still zero.
                                    If primeravez Then
                                        dMin = dValorGrafico
                                    Else
                                        If dValorGrafico > 0 And (dValorGrafico < dMin Or dMin = 0) Then
                                            dMin = dValorGrafico
                                        End If
                                    End If
                                End If
                                ' Set even when PUE was not numeric, which leaves the minimum at
                                ' zero until a positive value arrives.
                                primeravez = False

                                ' Only positive values count as days with data, so zero rows,
                                ' including generated placeholders, do not pull the mean down.
                                ' Example: values 1.5, 0, 2.1 give total 3.6 over 2 days, mean
                                ' 1.8. The minimum is seeded at 1.5, 0 is ignored, and 2.1 is not
                                ' lower, so the minimum stays 1.5.
                                If dValorGrafico > 0 Then iDiasConDatos += 1

                                newPoint = New SeriesPoint(dFechaGrafico, dValorGrafico)
                                sr1.Points.Add(newPoint)
                            End If
                        Next

                        ' The Y axis runs from 0 to 10% above the maximum. Example: a maximum of
                        ' 2.0 gives 0 to 2.2. An all-zero period gives 0 to 1. BeginInit and
                        ' EndInit wrap the change so the chart applies it in one update. Nothing
                        ' changes when the diagram has no Y range or no point was added.
                        If Not Me.AxisYRange Is Nothing Then
                            'Set the AxisY range from 0 to 10% above the max value
                            dMaxGrafico = dMax
                            If sr1.Points.Count > 0 Then
                                If dMaxGrafico > 0 Then dMaxGrafico = dMaxGrafico * 1.1 Else dMaxGrafico = 1
                                ChartControl.BeginInit()
                                AxisYRange.SetMinMaxValues(0, dMaxGrafico)
                                ChartControl.EndInit()
                            End If
                        End If
                    End If

                    ' Mean over positive rows only, in both daily and monthly views.
                    Dim dMediaMensual As Double = 0
                    If iDiasConDatos > 0 Then
                        dMediaMensual = dTotalValores / iDiasConDatos
                    End If

                    'Añadimos la referencia
                    Dim sMsg As String
                    Dim oColor As System.Drawing.Color
                    Dim constantLine As DevExpress.XtraCharts.ConstantLine
                    Dim diagram As DevExpress.XtraCharts.XYDiagram

                    ' Constant lines are cleared on every query. When no value is positive, the
                    ' chart is left with no reference lines.
                    diagram = Me.ChartControl.Diagram
                    If Not diagram Is Nothing Then
                        diagram.AxisY.ConstantLines.Clear()
                    End If

                    ' Reference lines are added only when the mean is positive, which means at
                    ' least one positive value was charted.
                    If dMediaMensual > 0 Then
                        'Línea Media
                        If bPorMeses Then sColetilla = "" Else sColetilla = ""

                        Dim sFMT As String = FMT_FormatoNumeroUSA_2DEC
                        If dMaxGrafico < 50 Then
                            sFMT = FMT_FormatoNumeroUSA_2DEC
                        End If

                        Dim sValorMedio As String


                        'Valor mínimo
                        sMsg = String.Format(My.Resources.UserMessages.DATA_LeyendaMinimo, dMin.ToString(sFMT) + sColetilla)
                        ' The names MIN, MED and MAX are the keys that Minimo_Checked,
                        ' Media_Checked and Maximo_Checked search for. Renaming a line here stops
                        ' its check box from toggling it. The legend shows the formatted value,
                        ' not a title on the line.
                        constantLine = New DevExpress.XtraCharts.ConstantLine("MIN", dMin)
                        constantLine.LineStyle.DashStyle = DashStyle.Dash
                        oColor = Color.Green
                        constantLine.Color = oColor
                        constantLine.LineStyle.Thickness = 1
                        constantLine.ShowInLegend = True
                        constantLine.LegendText = sMsg
                        constantLine.Title.Visible = False
                        CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(constantLine)

                        'Valor medio
                        sValorMedio = dMediaMensual.ToString(sFMT) + sColetilla
                        sMsg = String.Format(My.Resources.UserMessages.DATA_LeyendaMedia, sValorMedio)
                        constantLine = New DevExpress.XtraCharts.ConstantLine("MED", dMediaMensual)
                        constantLine.LineStyle.DashStyle = DashStyle.Dash
                        oColor = Color.DarkOrange
                        constantLine.Color = oColor
                        constantLine.LineStyle.Thickness = 1
                        constantLine.ShowInLegend = True
                        constantLine.LegendText = sMsg
                        constantLine.Title.Visible = False
                        CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(constantLine)

                        'valor máximo
                        sMsg = String.Format(My.Resources.UserMessages.DATA_LeyendaMaximo, dMax.ToString(sFMT) + sColetilla)
                        constantLine = New DevExpress.XtraCharts.ConstantLine("MAX", dMax)
                        constantLine.LineStyle.DashStyle = DashStyle.Dash
                        oColor = Color.Red
                        constantLine.Color = oColor
                        constantLine.LineStyle.Thickness = 1
                        constantLine.ShowInLegend = True
                        constantLine.LegendText = sMsg
                        constantLine.Title.Visible = False
                        CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(constantLine)

                    End If


                    ' New lines start visible. LegendVisible then applies the current check boxes
                    ' to them and sets the legend's visibility.
                    LegendVisible()

                    Cursor = Cursors.Default

                Else
                    'Reseteamos el gráfico al original
                    Dim _diagram As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
                    Dim sFormatoFecha As String = FMT_FECHA
                    Dim oDiagramaTipoFecha As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day
                    _diagram.AxisX.DateTimeOptions.Format = DateTimeFormat.Custom
                    _diagram.AxisX.DateTimeOptions.FormatString = sFormatoFecha
                    _diagram.AxisX.DateTimeMeasureUnit = oDiagramaTipoFecha
                    _diagram.AxisX.DateTimeGridAlignment = oDiagramaTipoFecha
                    Beep()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the legend when any of the three boxes is checked. It then re-applies each box to its
    ''' line with bDesdeLegend True, so the Checked methods do not call back into this method.
    ''' </summary>
    Private Sub LegendVisible()
        ChartControl.Legend.Visible = (chkMedia.Checked Or chkMaximo.Checked Or chkMinimo.Checked) = True
        Media_Checked(True)
        Maximo_Checked(True)
        Minimo_Checked(True)
    End Sub

#Region "Ventana"
    Private Sub Form_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated
        ' Lets the main form update its ribbon for this window on each activation.
        fMainForm.Ribbon_VentanaMedidas()
    End Sub
    ''' <summary>
    ''' The month only matters in daily view, so the label and combo are disabled otherwise. The
    ''' query then reruns for the new view.
    ''' </summary>
    Private Sub rgpDetalle_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles rgpDetalle.SelectedIndexChanged
        If rgpDetalle.EditValue = 0 Then
            lblMes.Enabled = True
        Else
            lblMes.Enabled = False
        End If
        cmbMes.Enabled = lblMes.Enabled
        Consultar()
    End Sub
    Private ReadOnly Property AxisXRange As AxisRange
        Get
            Dim diagram As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when the chart's diagram is not an XYDiagram. Consultar then leaves the Y
    ''' range unchanged.
    ''' </summary>
    Private ReadOnly Property AxisYRange As AxisRange
        Get
            Dim diagram As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

    Private Sub cbtConsulta_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbtConsulta.CheckedChanged
        ' Collapses the split panel when the toggle is unchecked.
        splitFondo.Collapsed = Not cbtConsulta.Checked
    End Sub


    ''' <summary>
    ''' Reads the grid's DataSource rather than dtPUE. If that is missing or has no rows, a warning
    ''' box appears instead of the report.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(sender As System.Object, e As System.EventArgs) Handles btnVistaPrevia.Click

        Dim dtData As DataTable = CType(grdConsumos.DataSource, DataTable)

        If Not dtData Is Nothing Then
            If dtData.Rows.Count > 0 Then

                Dim rptData As New rptPUE()

                'Asignamos los datos
                rptData.DataSource = dtData

                'Especializamos
                Dim sNombreObra As String
                sNombreObra = ObtenerClienteDesdeID(m_IDCliente)
                rptData.lblCliente.Text = sNombreObra

                ' The totals label reads as a daily mean in detail option 0 and as a monthly mean
                ' otherwise.
                If rgpDetalle.EditValue = 0 Then
                    rptData.lblTotales.Text = My.Resources.GUI.GUI_TXT_MediaDiaria & ":"
                Else
                    rptData.lblTotales.Text = My.Resources.GUI.GUI_TXT_MediaMensual & ":"
                End If
                ' Wraps the grid column's current date format as a composite format "{0:...}", so
                ' report dates match the grid. Both PUE cells bind the same PUE column with two
                ' decimals.
                rptData.cellDia.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", dtData, "DATE", "{0:" & colFechaHora.DisplayFormat.FormatString & "}"))
                rptData.cellPUE.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", rptData.DataSource, "PUE", "{0:n2}"))
                rptData.cellPUE_AVG.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", rptData.DataSource, "PUE", "{0:n2}"))
                rptData.ShowRibbonPreviewDialog()

            Else
                Beep()
                XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    ''' <summary>
    ''' Binds the lookup to the client's PUE list, with IDPUE as value and NombrePUE as text. It
    ''' then selects the default id read back from iPuePorDefecto after COMM_GET_PUE_PorDefecto. If
    ''' that id is not positive, or assigning it throws, the first listed entry is used. The local
    ''' dtPUE hides the field, so this list never replaces the query results. Load calls this while
    ''' bINICIANDO is True, so selecting a value here does not query.
    ''' </summary>
    Private Sub CargaIndicesDeEficiencia(ByVal iIDCliente As Integer)

        If iIDCliente > 0 Then

            'Cargamos los puntos de medida

            Dim dtPUE As DataTable
            dtPUE = ADMIN_COMM_GET_PUE(iIDCliente)

            luePUE.Properties.DataSource = dtPUE
            luePUE.Properties.ValueMember = "IDPUE"
            luePUE.Properties.DisplayMember = "NombrePUE"

            If dtPUE.Rows.Count > 0 Then
                Dim dPUE_AVG As Double = 0
                Dim iPuePorDefecto As Integer = 0
                Dim sNombrePuePorDefecto As String = ""

                dPUE_AVG = COMM_GET_PUE_PorDefecto(iIDCliente, iPuePorDefecto, sNombrePuePorDefecto)
                If iPuePorDefecto > 0 Then
                    Try
                        luePUE.EditValue = iPuePorDefecto
                    Catch ex As Exception
                        luePUE.EditValue = dtPUE.Rows(0).Item("IDPUE")
                    End Try

                Else
                    luePUE.EditValue = dtPUE.Rows(0).Item("IDPUE")
                End If
            End If

        Else
            luePUE.Properties.DataSource = Nothing
        End If


    End Sub
    ''' <summary>
    ''' Load order matters: lookup, month names, current month and year, chart title, then
    ''' bINICIANDO is cleared. Checking chkMedia before the first Consultar finds no MED line yet,
    ''' so it changes nothing. Consultar then draws everything.
    ''' </summary>
    Private Sub sxfrPUE_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'ToolTipMultimonitor
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        CargaIndicesDeEficiencia(m_IDCliente)

        Dim iMes As Integer
        Dim sNombreMes As String
        cmbMes.Properties.Items.Clear()
        For iMes = 1 To 12
            ' Any year would do here; only the month name in the current culture is used. The
            ' first letter is upper-cased, so a Spanish culture's "enero" becomes "Enero".
            Dim dtFecha As Date = New Date(2000, iMes, 1)
            With dtFecha
                sNombreMes = .ToString("MMMM") ' Nombre del mes
                ' Agregamos el primer caracter en mayúscula y concatenamos el resto
                sNombreMes = sNombreMes.Substring(0, 1).ToUpper() & sNombreMes.Substring(1)
                cmbMes.Properties.Items.Add(sNombreMes)
            End With
        Next

        'Ponemos la fecha actual
        Dim Mes As Integer = Date.Now.Month - 1
        cmbMes.SelectedIndex = Mes

        Dim iAño As Integer = Date.Now.Year
        ' A year above 2100 is capped at 2100, and a value under 200 becomes 2000.
        If iAño < 200 Then
            iAño = 2000
        ElseIf iAño > 2100 Then
            iAño = 2100
        End If
        speAño.Text = iAño.ToString()

        '####################################
        'Gráfica

        'Titulo
        CType(ChartControl.Titles(0), Title).Text = lblTituloChart.Text
        'Variables
        Dim diagram As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
        'Label Yaxis
        If Not diagram Is Nothing Then
            diagram.AxisY.Label.EndText = ""
        End If

        ' Cleared only after every editor holds its initial value, so the Consultar call below is
        ' the first real query.
        bINICIANDO = False

        chkMedia.Checked = True

        Consultar()


    End Sub

    ''' <summary>
    ''' A click hides the labels of every series, undoing what hot tracking turned on.
    ''' </summary>
    Private Sub ChartControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.Click
        ' Hide the series labels. 
        Dim SR As Series
        For Each SR In ChartControl.Series
            SR.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next SR
    End Sub

    ''' <summary>
    ''' If the pointer is over a series, that series' labels are shown. If the hit reports a series
    ''' but is not inside it, the loop probes downward from the pointer. It starts with the band
    ''' between the pointer's Y and the chart height. Each probe lands 62% of the way down the band,
    ''' rounded. A probe on another series becomes the new lower bound; an empty probe becomes the
    ''' new upper bound. The loop stops once the band closes or the series is hit. Example: pointer
    ''' Y 100 on a 400-pixel chart probes at 286. If 286 is empty, it probes at 357.
    ''' </summary>
    Private Sub ChartControl_ObjectHotTracked(ByVal sender As Object, ByVal e As HotTrackEventArgs) Handles ChartControl.ObjectHotTracked
        ' If the cursor hovers over a series, show the labels of that series.
        If e.HitInfo.InDiagram Then
            Dim iContCruces As Integer = 1
            Dim bSerieEncontrada As Boolean = False
            Dim srSerie As Series = Nothing
            For Each srItem As Series In ChartControl.Series
                If e.HitInfo.Series Is srItem Then
                    srSerie = srItem
                    bSerieEncontrada = True
                    Exit For
                End If
            Next

            If bSerieEncontrada AndAlso e.HitInfo.InSeries Then
                DrawPoint(e.HitInfo)
            Else
                If bSerieEncontrada Then
                    Dim iY As Integer = 0
                    Dim iAltura As Integer = ChartControl.Height
                    If e.HitInfo.InSeries Then
                        iAltura = e.HitInfo.HitPoint.Y
                    Else
                        iY = e.HitInfo.HitPoint.Y
                    End If

                    Dim iDif As Integer = iAltura - iY

                    While iDif > 1
                        iContCruces += 1
                        iDif = iAltura - iY
                        Dim iCentro As Integer = iY + CInt(Fix(iDif * 0.62 + 0.5))

                        ' Runtime hit testing is switched on around this single CalcHitInfo call, then
                        ' set back to its prior state.
                        Dim bHitTestingPrevio As Boolean = ChartControl.RuntimeHitTesting
                        ChartControl.RuntimeHitTesting = True
                        Dim chi2 As ChartHitInfo = ChartControl.CalcHitInfo(New Point(e.HitInfo.HitPoint.X, iCentro)) ' The new hit-test.
                        ChartControl.RuntimeHitTesting = bHitTestingPrevio
                        If chi2.Series Is srSerie AndAlso chi2.InSeries Then
                            DrawPoint(chi2)
                            Exit While
                        Else
                            If chi2.InSeries Then iAltura = iCentro Else iY = iCentro

                        End If
                    End While
                End If
            End If
        Else
            ' Leaving the diagram resets the stored hit point to empty.
            hitPoint = Point.Empty
        End If


    End Sub

    Private hitPoint As Point = Point.Empty

    ''' <summary>
    ''' Turns labels off on every series first, so only the hovered series shows labels at any time.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)
        ' Hide the series labels. 
        Dim SR As Series
        For Each SR In ChartControl.Series
            SR.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next SR
        ' Show the labels for the hovered series. 
        chi.Series.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown

        ' Starts a drag with the form itself as data and Move as the allowed effect. DoDragDrop
        ' runs its own modal loop until the drop or cancel.
        Me.DoDragDrop(Me, DragDropEffects.Move)

    End Sub

    ''' <summary>
    ''' Requires the super tooltip attached to btnAyuda to hold a title item first and a text item
    ''' second. The casts below throw otherwise. The same title and text are then shown as a hint on
    ''' demand.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs) Handles btnAyuda.Click

        Dim sTitulo As String
        Dim sTexto As String

        Dim toolTip As SuperToolTip
        toolTip = ToolTipController1.GetSuperTip(btnAyuda)

        Dim titleItem As ToolTipTitleItem
        Dim textItem As ToolTipItem


        titleItem = CType(toolTip.Items(0), ToolTipTitleItem)
        textItem = CType(toolTip.Items(1), ToolTipItem)
        sTitulo = titleItem.Text
        sTexto = textItem.Text


        'Mostramos ayuda
        ToolTipController1.ShowHint(sTexto, sTitulo)

    End Sub
#Region " Checks en la gráfica "

    ''' <summary>
    ''' The For Each reuses the outer variable, so after Exit For it still refers to the MED line
    ''' found. When no MED line exists, for example before the first query or when the mean was
    ''' zero, nothing changes. Any exception, such as a diagram that is not an XYDiagram, is
    ''' swallowed. A call from the check box refreshes the legend through LegendVisible. A call from
    ''' LegendVisible does not, which prevents endless recursion.
    ''' </summary>
    Private Sub Media_Checked(ByVal bDesdeLegend As Boolean)

        Try

            Dim constantLine As DevExpress.XtraCharts.ConstantLine = Nothing
            Dim bExisteLinea As Boolean = False
            For Each constantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If constantLine.Name = "MED" Then
                    bExisteLinea = True
                    Exit For
                End If
            Next

            If bExisteLinea Then
                constantLine.Visible = chkMedia.Checked

                If Not bDesdeLegend Then LegendVisible()

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkMedia_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMedia.CheckedChanged
        Media_Checked(False)
    End Sub
    ''' <summary>
    ''' Same search and toggle as Media_Checked, for the MAX line and chkMaximo.
    ''' </summary>
    Private Sub Maximo_Checked(ByVal bDesdeLegend As Boolean)

        Try

            Dim constantLine As DevExpress.XtraCharts.ConstantLine = Nothing
            Dim bExisteLinea As Boolean = False
            For Each constantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If constantLine.Name = "MAX" Then
                    bExisteLinea = True
                    Exit For
                End If
            Next

            If bExisteLinea Then
                constantLine.Visible = chkMaximo.Checked

                If Not bDesdeLegend Then LegendVisible()

            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkMaximo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMaximo.CheckedChanged
        Maximo_Checked(False)
    End Sub
    ''' <summary>
    ''' Same search and toggle as Media_Checked, for the MIN line and chkMinimo.
    ''' </summary>
    Private Sub Minimo_Checked(ByVal bDesdeLegend As Boolean)


        Try

            Dim constantLine As DevExpress.XtraCharts.ConstantLine = Nothing
            Dim bExisteLinea As Boolean = False
            For Each constantLine In CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines
                If constantLine.Name = "MIN" Then
                    bExisteLinea = True
                    Exit For
                End If
            Next

            If bExisteLinea Then
                constantLine.Visible = chkMinimo.Checked

                If Not bDesdeLegend Then LegendVisible()

            End If


        Catch ex As Exception

        End Try

    End Sub
    Private Sub chkMinimo_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkMinimo.CheckedChanged
        Minimo_Checked(False)
    End Sub
#End Region

    ''' <summary>
    ''' Consultar returns at once while Load is still filling the combo, so only later changes
    ''' query.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        Consultar()
    End Sub
    ''' <summary>
    ''' Each edit of the year reruns the query. A non-numeric year text makes Consultar's CInt
    ''' throw.
    ''' </summary>
    Private Sub speAño_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles speAño.EditValueChanged
        Consultar()
    End Sub

    ''' <summary>
    ''' Re-applies the skin-dependent title and text colors to the chart on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'De acuerdo al skin cambiamos los colores de los elementos del gráfico
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
    ''' <summary>
    ''' Skips the query while Load is selecting the default PUE entry. Consultar also checks the
    ''' flag.
    ''' </summary>
    Private Sub luePUE_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles luePUE.EditValueChanged
        If Not bINICIANDO Then
            Consultar()
        End If
    End Sub
End Class
