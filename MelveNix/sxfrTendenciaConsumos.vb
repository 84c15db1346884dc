' Shows a chart and grid of productive and non-productive consumption amounts for one grouping,
' either day by day over a selected month or month by month over a selected year. Load fills the
' month and year selectors, clears the bINICIANDO guard and calls Consultar; after that, every
' change of period, year or month calls Consultar again. Consultar fetches the table, rounds its
' values, plots the two euro series over a transparent series that spans the whole period, and
' writes each row's percentage change against the previous row into the Tendencia columns. The
' same table backs the grid, the exported copy and the print preview report. On close the form
' removes its key from the shared collection of open forms.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts

Public Class sxfrTendenciaConsumos

#Region " Variables Privadas "

    ''' <summary>
    ''' Stays True until Load has set up the selectors, so Consultar ignores the change events that
    ''' the constructor and Load raise while they set initial values.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    'Variables de datos
    Private dtConsumo As DataTable
    Private m_IDCliente As Integer = 0

    'Variables de interfaz
    Private m_IDAgrupacion As Integer = 0
    ''' <summary>
    ''' Key under which this form is registered in cllFormsAbiertos_OtrosNoVinculados; Load also
    ''' derives the client ID from it, so it must be set before the form loads.
    ''' </summary>
    Private m_Key As String = ""
    Private m_Agrupacion As String = ""
    Private iLimiteMesesAlerta As Integer = 1

    Private hitPoint As Point = Point.Empty

#End Region

#Region " Constructor "

    ''' <summary>
    ''' A non-positive grouping ID leaves m_IDAgrupacion at 0; the name parameter is not stored
    ''' here, and callers set Agrupacion separately for the report header.
    ''' </summary>
    Public Sub New(ByVal IdentificacionDeAgrupacion As Integer, ByVal NombreAgrupacion As String)
        '' Llamada necesaria para el Diseñador.
        InitializeComponent()

        If IdentificacionDeAgrupacion > 0 Then
            m_IDAgrupacion = IdentificacionDeAgrupacion
        End If

        ' Setting the detail selector raises its change handler, which calls Consultar; that call
        ' returns at once because bINICIANDO is still True.
        rgpDetalle.EditValue = 0

    End Sub

#End Region

#Region " Propiedades Públicas "

    ''' <summary>
    ''' Negative values and zero are stored as 0. Setting the value does not re-run the query, so it
    ''' takes effect on the next Consultar.
    ''' </summary>
    Public Property IDAgrupacion() As Integer
        Get
            Return m_IDAgrupacion
        End Get
        Set(ByVal Value As Integer)
            If Value > 0 Then
                m_IDAgrupacion = Value
            Else
                m_IDAgrupacion = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the form's own title bar text, which also names the exported table.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Text shown in the report's grouping label by btnVistaPrevia_Click.
    ''' </summary>
    Public Property Agrupacion() As String
        Get
            Return m_Agrupacion
        End Get
        Set(ByVal Value As String)
            m_Agrupacion = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy of the current data, so callers can change it without touching the grid;
    ''' before any query it returns an empty table. In both cases the table is named after the form
    ''' caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            Dim dtExport As New DataTable

            If Not dtConsumo Is Nothing Then
                dtExport = dtConsumo.Copy
            End If
            dtExport.TableName = Me.Caption

            Return dtExport
        End Get
    End Property

    ''' <summary>
    ''' Registration key used by Form_FormClosed and by Load to look up the client ID.
    ''' </summary>
    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(value As String)
            m_Key = value
        End Set
    End Property

    ''' <summary>
    ''' Only a non-empty key that is still present in the shared collection is removed, so a form
    ''' that was never registered leaves the collection untouched.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '' Alguien ha cerrado la ventana, la marcamos como cerrada.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Rebuilds grid and chart for the selected period. It does nothing while Load is still running
    ''' or when the main form reports no connection.
    ''' </summary>
    Private Sub Consultar()

        Dim bLineasDelMes As Boolean

        If bINICIANDO Then Exit Sub
        If Not fMainForm.EXISTE_CONEXION Then Exit Sub

        Me.Cursor = Windows.Forms.Cursors.WaitCursor

        bLineasDelMes = False
        ' The year comes from the spin editor text and the month from the combo index plus one, so
        ' index 0 gives month 1. In yearly mode the month is replaced below.
        Dim DiaInicio As New Date(speAño.Text, cmbMes.SelectedIndex + 1, 1)
        Dim DiaFin As Date
        Dim difCO2 As Double = 0
        Dim porcProductivoAnterior As Double = 0

        Dim porcNoProductivoAnterior As Double = 0

        Dim porcGndProductivoAnterior As Double = 0
        Dim porcGndnoProductivoAnterior As Double = 0

        Dim Productivo_EurosAnterior As Double = 0
        Dim NoProductivo_EurosAnterior As Double = 0

        Dim Productivo_GND_EurosAnterior As Double = 0
        Dim NoProductivo_GND_EurosAnterior As Double = 0

        Dim primeraVuelta As Boolean = True

        ' Detail value 0 means monthly: day 1 of the chosen month up to day 1 of the next month.
        ' Any other value means yearly: day 1 of January up to day 1 of January of the next year.
        ' DiaFin is exclusive in the loop that fills the X axis.
        If rgpDetalle.EditValue = 0 Then
            DiaInicio = New Date(DiaInicio.Year, DiaInicio.Month, 1)
            DiaFin = DiaInicio.AddMonths(1)
        Else
            DiaInicio = New Date(DiaInicio.Year, 1, 1)
            DiaFin = DiaInicio.AddYears(1)
        End If


        Dim FORMATO_FECHA_PARA_DATAGRID As String = FMT_FECHA
        Dim FORMATO_FECHA_PARA_GRAFICO As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Day

        ' The axis label format and the grid step follow the mode, days for monthly and months for
        ' yearly. bLineasDelMes is True only in yearly mode, and it is passed to the query and
        ' used to step the axis filler.
        If rgpDetalle.EditValue = 0 Then
            FORMATO_FECHA_PARA_DATAGRID = FMT_FECHA
            FORMATO_FECHA_PARA_GRAFICO = DateTimeMeasurementUnit.Day
        Else
            bLineasDelMes = True
            FORMATO_FECHA_PARA_DATAGRID = "MMMM/yyyy"
            FORMATO_FECHA_PARA_GRAFICO = DateTimeMeasurementUnit.Month
        End If

        Dim Diagrama As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)

        Diagrama.AxisX.DateTimeOptions.Format = DateTimeFormat.Custom
        Diagrama.AxisX.DateTimeOptions.FormatString = FORMATO_FECHA_PARA_DATAGRID
        Diagrama.AxisX.DateTimeMeasureUnit = FORMATO_FECHA_PARA_GRAFICO
        Diagrama.AxisX.DateTimeGridAlignment = FORMATO_FECHA_PARA_GRAFICO

        Diagrama.AxisY.Label.ResolveOverlappingOptions.AllowRotate = False

        Dim dtListaImportes As DataTable
        dtListaImportes = Nothing
        ' The query receives the grouping, the mode flag and the start date. A Nothing result is
        ' handled just below.
        dtConsumo = COMM_GET_PideTendenciaConsumoProductivo(m_IDAgrupacion, bLineasDelMes, DiaInicio, dtListaImportes)

        Dim FechaCorriente As Date = DiaInicio

        ' With no data, an empty table with the expected column set is built, so the grid binding,
        ' the export and the report keep working. Its zero rows skip the chart loop further down.
        If dtConsumo Is Nothing Then
            dtConsumo = New DataTable
            Dim col As New DataColumn
            col.ColumnName = "Fecha"
            col.DataType = GetType(System.DateTime)
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo_GND"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo_GND"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "CO2"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo_Euros"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo_Euros"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo_GND_Euros"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo_GND_Euros"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo_Tendencia"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo_Tendencia"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "Productivo_GND_Tendencia"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

            col = New DataColumn
            col.ColumnName = "NoProductivo_GND_Tendencia"
            col.DataType = GetType(System.Double)
            col.DefaultValue = 0
            dtConsumo.Columns.Add(col)

        Else

            ' Rounds stored values with CLng, which rounds half to even: kWh and CO2 to three
            ' decimals, euros and Tendencia to two. For example, 1.23456 becomes 1234.56, then
            ' 1235, then 1.235. Non-numeric values, DBNull included, become 0. Columns are looked
            ' up case-insensitively, so "NOProductivo" reaches "NoProductivo".
            For Each row As DataRow In dtConsumo.Rows
                row("Productivo") = If(IsNumeric(row("Productivo")), (CLng(row("Productivo") * 1000) / 1000), 0)
                row("Productivo_Euros") = If(IsNumeric(row("Productivo_Euros")), (CLng(row("Productivo_Euros") * 100) / 100), 0)
                row("Productivo_Tendencia") = If(IsNumeric(row("Productivo_Tendencia")), (CLng(row("Productivo_Tendencia") * 100) / 100), 0)

                row("Productivo_GND") = If(IsNumeric(row("Productivo_GND")), (CLng(row("Productivo_GND") * 1000) / 1000), 0)
                row("Productivo_GND_Euros") = If(IsNumeric(row("Productivo_GND_Euros")), (CLng(row("Productivo_GND_Euros") * 100) / 100), 0)
                row("Productivo_GND_Tendencia") = If(IsNumeric(row("Productivo_GND_Tendencia")), (CLng(row("Productivo_GND_Tendencia") * 100) / 100), 0)

                row("NOProductivo") = If(IsNumeric(row("NOProductivo")), (CLng(row("NOProductivo") * 1000) / 1000), 0)
                row("NOProductivo_Euros") = If(IsNumeric(row("NOProductivo_Euros")), (CLng(row("NOProductivo_Euros") * 100) / 100), 0)
                row("NOProductivo_Tendencia") = If(IsNumeric(row("NOProductivo_Tendencia")), (CLng(row("NOProductivo_Tendencia") * 100) / 100), 0)

                row("NOProductivo_GND") = If(IsNumeric(row("NOProductivo_GND")), (CLng(row("NOProductivo_GND") * 1000) / 1000), 0)
                row("NOProductivo_GND_Euros") = If(IsNumeric(row("NOProductivo_GND_Euros")), (CLng(row("NOProductivo_GND_Euros") * 100) / 100), 0)
                row("NOProductivo_GND_Tendencia") = If(IsNumeric(row("NOProductivo_GND_Tendencia")), (CLng(row("NOProductivo_GND_Tendencia") * 100) / 100), 0)

                row("CO2") = If(IsNumeric(row("CO2")), (CLng(row("CO2") * 1000) / 1000), 0)
            Next

        End If

        ' The grid is bound before the Tendencia columns are filled in the loop below; the grid
        ' shows those later changes because it is bound to the same table.
        grdConsumos.DataSource = dtConsumo

        Dim Dim_YMAX As Double = 0

        ' Only the two data series are cleared by name; the filler series is found or created
        ' next.
        ChartControl.Series("Productivo").Points.Clear()
        ChartControl.Series("NoProductivo").Points.Clear()

        Dim serieVacia As Series = Nothing
        ' The transparent filler series is created once and reused on later queries, and only its
        ' points are cleared.
        For Each serieAux As Series In ChartControl.Series
            If serieAux.Name = "vacia" Then
                serieVacia = serieAux
                Exit For
            End If
        Next
        If serieVacia Is Nothing Then
            serieVacia = New Series
            serieVacia.Name = "vacia"
            ChartControl.Series.Add(serieVacia)
        Else
            serieVacia.Points.Clear()
        End If
        ' A fresh line view is assigned on every query. The transparent color and hidden markers
        ' keep the filler invisible, and it is kept out of the legend and the crosshair.
        Dim vistaVacia As New LineSeriesView
        serieVacia.ArgumentScaleType = ScaleType.DateTime
        serieVacia.View = vistaVacia
        serieVacia.ShowInLegend = False
        serieVacia.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.False
        vistaVacia.Color = Color.Transparent
        vistaVacia.LineMarkerOptions.Visible = False

        ' Adds one zero point per day, or per month in yearly mode, from DiaInicio up to but not
        ' including DiaFin. This makes the X axis span the whole period even where there is no
        ' data: a 30-day month gives 30 points and a year gives 12.
        Dim DiaAIncluir As Date = DiaInicio
        Dim punto As SeriesPoint = Nothing
        While DiaAIncluir < DiaFin
            ' añadimos minimo un punto en cada eje X
            punto = New SeriesPoint(DiaAIncluir, 0.0)
            serieVacia.Points.Add(punto)
            If bLineasDelMes Then
                DiaAIncluir = DiaAIncluir.AddMonths(1)
            Else
                DiaAIncluir = DiaAIncluir.AddDays(1)
            End If
        End While

        ' With no rows, no data points are added, no tendency is computed, and the Y axis range
        ' keeps its previous values.
        If dtConsumo.Rows.Count > 0 Then
            Dim SerieProductivo As Series = ChartControl.Series("Productivo")
            Dim SerieNoProductivo As Series = ChartControl.Series("NoProductivo")

            primeraVuelta = True

            For Each FilaDeDatos As DataRow In dtConsumo.Rows

                Dim Fecha As Date

                Dim Productivo_Euros As Double = 0
                Dim Productivo_GND_Euros As Double = 0
                Dim NoProductivo_Euros As Double = 0
                Dim NoProductivo_GND_Euros As Double = 0
                Dim CO2 As Double = 0

                ' A row with a date that cannot be read adds no chart points, but it still takes
                ' part in the tendency calculation below.
                If IsDate(FilaDeDatos("Fecha")) Then

                    Fecha = CDate(FilaDeDatos("Fecha"))

                    ' Dim_YMAX collects the largest euro amount read from the row columns, so the
                    ' Y axis can be sized to fit after the loop.
                    If IsNumeric(FilaDeDatos("Productivo_Euros")) Then
                        Productivo_Euros = FilaDeDatos("Productivo_Euros")
                        If Productivo_Euros > Dim_YMAX Then Dim_YMAX = Productivo_Euros
                    End If
                    If IsNumeric(FilaDeDatos("NoProductivo_Euros")) Then
                        NoProductivo_Euros = FilaDeDatos("NoProductivo_Euros")
                        If NoProductivo_Euros > Dim_YMAX Then Dim_YMAX = NoProductivo_Euros
                    End If

                    If IsNumeric(FilaDeDatos("Productivo_Euros")) Then
                        Productivo_GND_Euros = FilaDeDatos("Productivo_Euros")
                        If Productivo_GND_Euros > Dim_YMAX Then Dim_YMAX = Productivo_GND_Euros
                    End If
                    If IsNumeric(FilaDeDatos("NoProductivo_GND_Euros")) Then
                        NoProductivo_GND_Euros = FilaDeDatos("NoProductivo_GND_Euros")
                        If NoProductivo_GND_Euros > Dim_YMAX Then Dim_YMAX = NoProductivo_GND_Euros
                    End If

                    ' Only Productivo_Euros and NoProductivo_Euros are plotted. The GND amounts
                    ' only feed the Y maximum and the tendencies.
                    punto = New SeriesPoint(Fecha, Productivo_Euros)
                    SerieProductivo.Points.Add(punto)

                    punto = New SeriesPoint(Fecha, NoProductivo_Euros)
                    SerieNoProductivo.Points.Add(punto)
                End If

                If Not primeraVuelta Then
                    If Not IsDBNull(FilaDeDatos("Productivo_Euros")) Then
                        ' A zero previous amount is never used as a divisor. In that case the
                        ' row gets no percentage (see below).
                        If Productivo_EurosAnterior <> 0 Then
                            ' A ratio above 1 gives a positive rise. For example, previous 200 and
                            ' current 250 give 1.25, then 0.25, then 25. Otherwise the drop is
                            ' taken as a negative share of the previous amount: previous 200 and
                            ' current 150 give a difference of 50, so 50×100/200 is 25, which
                            ' becomes −25. Equal amounts give 0.
                            porcProductivoAnterior = FilaDeDatos("Productivo_Euros") / Productivo_EurosAnterior
                            If porcProductivoAnterior > 1 Then
                                porcProductivoAnterior -= 1
                                porcProductivoAnterior *= 100
                                porcProductivoAnterior = Math.Round(porcProductivoAnterior, 2)
                            Else
                                ' difCO2 is reused here only as a scratch difference for all four
                                ' amount pairs.
                                difCO2 = Productivo_EurosAnterior - FilaDeDatos("Productivo_Euros")
                                porcProductivoAnterior = (difCO2 * 100) / Productivo_EurosAnterior
                                porcProductivoAnterior = Math.Round(porcProductivoAnterior, 2) * -1
                            End If
                        End If
                    End If
                    If Not IsDBNull(FilaDeDatos("NoProductivo_Euros")) Then
                        If NoProductivo_EurosAnterior <> 0 Then
                            ' Same rise and fall calculation as above, applied to the
                            ' non-productive euro amounts.
                            porcNoProductivoAnterior = FilaDeDatos("NoProductivo_Euros") / NoProductivo_EurosAnterior
                            If porcNoProductivoAnterior > 1 Then
                                porcNoProductivoAnterior -= 1
                                porcNoProductivoAnterior *= 100
                                porcNoProductivoAnterior = Math.Round(porcNoProductivoAnterior, 2)
                            Else
                                difCO2 = NoProductivo_EurosAnterior - FilaDeDatos("NoProductivo_Euros")
                                porcNoProductivoAnterior = (difCO2 * 100) / NoProductivo_EurosAnterior
                                porcNoProductivoAnterior = Math.Round(porcNoProductivoAnterior, 2) * -1
                            End If
                        End If
                    End If



                    If Not IsDBNull(FilaDeDatos("Productivo_GND_Euros")) Then
                        If Productivo_GND_EurosAnterior <> 0 Then
                            ' Same calculation for the productive GND euro amounts, using their
                            ' own previous value.
                            porcGndProductivoAnterior = FilaDeDatos("Productivo_GND_Euros") / Productivo_GND_EurosAnterior
                            If porcGndProductivoAnterior > 1 Then
                                porcGndProductivoAnterior -= 1
                                porcGndProductivoAnterior *= 100
                                porcGndProductivoAnterior = Math.Round(porcGndProductivoAnterior, 2)
                            Else
                                difCO2 = Productivo_GND_EurosAnterior - FilaDeDatos("Productivo_GND_Euros")
                                porcGndProductivoAnterior = (difCO2 * 100) / Productivo_GND_EurosAnterior
                                porcGndProductivoAnterior = Math.Round(porcGndProductivoAnterior, 2) * -1
                            End If
                        End If
                    End If
                    If Not IsDBNull(FilaDeDatos("NoProductivo_GND_Euros")) Then
                        If NoProductivo_GND_EurosAnterior <> 0 Then
                            ' Same calculation for the non-productive GND euro amounts.
                            porcGndnoProductivoAnterior = FilaDeDatos("NoProductivo_GND_Euros") / NoProductivo_GND_EurosAnterior
                            If porcGndnoProductivoAnterior > 1 Then
                                porcGndnoProductivoAnterior -= 1
                                porcGndnoProductivoAnterior *= 100
                                porcGndnoProductivoAnterior = Math.Round(porcGndnoProductivoAnterior, 2)
                            Else
                                difCO2 = NoProductivo_GND_EurosAnterior - FilaDeDatos("NoProductivo_GND_Euros")
                                porcGndnoProductivoAnterior = (difCO2 * 100) / NoProductivo_GND_EurosAnterior
                                porcGndnoProductivoAnterior = Math.Round(porcGndnoProductivoAnterior, 2) * -1
                            End If
                        End If
                    End If
                End If

                ' The first row, any row whose amount is DBNull, and any row whose previous amount is
                ' 0 gets DBNull as its change, so the grid and report show a blank instead of a percentage.
                FilaDeDatos("Productivo_Tendencia") = IIf(primeraVuelta Or IsDBNull(FilaDeDatos("Productivo_Euros")) Or Productivo_EurosAnterior = 0, DBNull.Value, porcProductivoAnterior)
                ' The porc variables keep their values from earlier rows when a calculation is
                ' skipped, so this condition must match the one that guards the calculation.
                ' Otherwise a stale percentage would be written.
                FilaDeDatos("NoProductivo_Tendencia") = IIf(primeraVuelta Or IsDBNull(FilaDeDatos("NoProductivo_Euros")) Or NoProductivo_EurosAnterior = 0, DBNull.Value, porcNoProductivoAnterior)

                FilaDeDatos("Productivo_GND_Tendencia") = IIf(primeraVuelta Or IsDBNull(FilaDeDatos("Productivo_GND_Euros")) Or Productivo_GND_EurosAnterior = 0, DBNull.Value, porcGndProductivoAnterior)
                FilaDeDatos("NoProductivo_GND_Tendencia") = IIf(primeraVuelta Or IsDBNull(FilaDeDatos("NoProductivo_GND_Euros")) Or NoProductivo_GND_EurosAnterior = 0, DBNull.Value, porcGndnoProductivoAnterior)


                ' A DBNull amount is carried forward as 0, so the next row gets a blank tendency
                ' and is not divided by it.
                Productivo_EurosAnterior = IIf(IsDBNull(FilaDeDatos("Productivo_Euros")), 0, FilaDeDatos("Productivo_Euros"))
                NoProductivo_EurosAnterior = IIf(IsDBNull(FilaDeDatos("NoProductivo_Euros")), 0, FilaDeDatos("NoProductivo_Euros"))

                Productivo_GND_EurosAnterior = IIf(IsDBNull(FilaDeDatos("Productivo_GND_Euros")), 0, FilaDeDatos("Productivo_GND_Euros"))
                NoProductivo_GND_EurosAnterior = IIf(IsDBNull(FilaDeDatos("NoProductivo_GND_Euros")), 0, FilaDeDatos("NoProductivo_GND_Euros"))

                ' Cleared after the first row is written, so only row one is treated as having no
                ' predecessor.
                primeraVuelta = False

            Next

            ' The Y axis runs from 0 to 10% above the largest amount. For example, a maximum of
            ' 500 gives 550. With no positive amount it falls back to 0–1. BeginInit and EndInit
            ' group the range change into a single chart update.
            If AxisYRange IsNot Nothing Then
                If Dim_YMAX > 0 Then
                    'pone un 10% más de margen
                    Dim_YMAX = Dim_YMAX * 1.1
                Else
                    Dim_YMAX = 1
                End If
                ChartControl.BeginInit()
                AxisYRange.SetMinMaxValues(0, Dim_YMAX)
                ChartControl.EndInit()
            End If
        End If

        Me.Cursor = Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Each time this form is activated, the main form switches its ribbon to the measurements
    ''' layout.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    ''' <summary>
    ''' Value 0 is the monthly view and enables the month label and combo. Yearly mode disables them
    ''' because the month is ignored. The handler then re-runs the query.
    ''' </summary>
    Private Sub rgpDetalle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rgpDetalle.SelectedIndexChanged
        If rgpDetalle.EditValue = 0 Then
            lblMes.Enabled = True
        Else
            lblMes.Enabled = False
        End If
        cmbMes.Enabled = lblMes.Enabled
        Consultar()
    End Sub

    ''' <summary>
    ''' Returns the X axis range, or Nothing when the chart's diagram is not an XY diagram.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.XYDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)
            If Not diagram Is Nothing Then
                Return diagram.AxisX.Range
            End If

            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the Y axis range, or Nothing when the diagram is not an XY diagram. Consultar then
    ''' skips setting the range.
    ''' </summary>
    Private ReadOnly Property AxisYRange() As DevExpress.XtraCharts.AxisRange
        Get
            Dim diagram As DevExpress.XtraCharts.XYDiagram = TryCast(ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)
            If Not diagram Is Nothing Then
                Return diagram.AxisY.Range
            End If

            Return Nothing
        End Get
    End Property

    Private Sub cbtConsulta_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cbtConsulta.CheckedChanged
        ' The check button shows the side panel when checked and collapses it when unchecked.
        splitFondo.Collapsed = Not cbtConsulta.Checked
    End Sub

    ''' <summary>
    ''' Builds the report from whatever table the grid is bound to. Each cell gets a binding to a
    ''' column with a format string, and the _SUM cells bind the same columns as their detail cells.
    ''' An unbound or empty grid gives a beep and a warning instead.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(sender As System.Object, e As System.EventArgs) Handles btnVistaPrevia.Click

        Dim ds As DataTable
        ds = grdConsumos.DataSource

        If ds IsNot Nothing AndAlso ds.Rows.Count > 0 Then
            Dim oRpt As New rptTendenciaConsumo
            oRpt.DataSource = ds
            oRpt.lblAgrupacion.Text = Me.m_Agrupacion
            oRpt.cellDia.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ds, "Fecha", "{0:" & FMT_FECHA & "}"))
            oRpt.cellProductivo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "Productivo", "{0:" & FMT_FormatoNumeroUSA_3DEC & " kWh}"))
            oRpt.cellEurosProductivos.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "Productivo_Euros", "{0:" & FMT_Moneda_FormatoCompleto & "}"))
            oRpt.cellTendenciaProductiva.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "Productivo_Tendencia", "{0:" & FMT_FormatoNumeroUSA_2DEC & "}"))
            oRpt.cellNoProductivo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "NoProductivo", "{0:" & FMT_FormatoNumeroUSA_3DEC & " kWh}"))
            oRpt.cellEurosNoProductivos.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "NoProductivo_Euros", "{0:" & FMT_Moneda_FormatoCompleto & "}"))
            oRpt.cellTendenciaNoProductiva.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "NoProductivo_Tendencia", "{0:" & FMT_FormatoNumeroUSA_2DEC & "}"))
            oRpt.cellProductivo_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "Productivo", "{0:" & FMT_FormatoNumeroUSA_3DEC & " kWh}"))
            oRpt.cellEurosProductivos_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "Productivo_Euros", "{0:" & FMT_Moneda_FormatoCompleto & "}"))
            oRpt.cellNoProductivo_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "NoProductivo", "{0:" & FMT_FormatoNumeroUSA_3DEC & " kWh}"))
            oRpt.cellEurosNoProductivos_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", oRpt.DataSource, "NoProductivo_Euros", "{0:" & FMT_Moneda_FormatoCompleto & "}"))
            oRpt.ShowRibbonPreviewDialog()
        Else
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Order matters here. Every selector is filled and set while bINICIANDO blocks Consultar, then
    ''' the guard is cleared and one query runs with the final values.
    ''' </summary>
    Private Sub sxfrTendenciaConsumos_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim iAñoActual As Integer

        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' Legend texts and the chart title come from hidden labels, so they follow the form's
        ' localized resources.
        ChartControl.Series("Productivo").LegendText = lblSerie1.Text
        ChartControl.Series("NoProductivo").LegendText = lblSerie2.Text

        Me.colProductivo_Euros.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo
        Me.colNoProductivo_Euros.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo

        ' Replaces any client ID set earlier with the one derived from the key.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        cmbMes.Properties.Items.Clear()
        ' Month names come from day 1 of each month in an arbitrary year, formatted with "MMMM" in
        ' the current culture, with the first letter made upper case. Combo index 0 is therefore
        ' month 1, which Consultar relies on.
        For i As Integer = 1 To 12
            Dim lFecha As New Date(2000, i, 1)
            Dim lMes As String = lFecha.ToString("MMMM")
            lMes = lMes.Substring(0, 1).ToUpper & lMes.Substring(1)
            cmbMes.Properties.Items.Add(lMes)
        Next

        ' Selects the current month. The change event fires, but Consultar still returns early at
        ' this point.
        cmbMes.SelectedIndex = Date.Now.Month - 1

        ' The current year is limited to at most 2100 before it is written to the spin editor,
        ' whose text Consultar parses.
        iAñoActual = Date.Now.Year
        If iAñoActual < 200 Then
            iAñoActual = 2000
        ElseIf iAñoActual > 2100 Then
            iAñoActual = 2100
        End If
        speAño.Text = iAñoActual.ToString

        ChartControl.Titles(0).Text = lblTituloChart.Text


        Dim Diagrama As XYDiagram
        ' The Y axis labels get the currency symbol as a suffix; nothing is set if the chart has
        ' no diagram.
        Diagrama = ChartControl.Diagram
        If Diagrama IsNot Nothing Then
            Diagrama.AxisY.Label.EndText = " " & FMT_Moneda_Simbolo
        End If


        colProductivo_Euros.SummaryItem.DisplayFormat = FMT_FormatString_Moneda
        colNoProductivo_Euros.SummaryItem.DisplayFormat = FMT_FormatString_Moneda


        bINICIANDO = False

        Consultar()


    End Sub

    Private Sub ChartControl_Click(sender As Object, e As System.EventArgs) Handles ChartControl.Click
        ' A click on the chart hides point labels on every series, the filler series included.
        For Each serieAux As Series In ChartControl.Series
            serieAux.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next
    End Sub

    ''' <summary>
    ''' While the pointer moves over the diagram, this finds which series it belongs to. Over the
    ''' series itself it calls DrawPoint directly. Inside the series' area but not on it, it
    ''' searches the same vertical line for a point that does hit the series.
    ''' </summary>
    Private Sub ChartControl_ObjectHotTracked(sender As Object, e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl.ObjectHotTracked
        If e.HitInfo.InDiagram Then
            Dim serieEncontrada As Boolean = False
            Dim serieHitting As Series = Nothing
            Dim i As Integer = 1

            For Each serieAux As Series In ChartControl.Series
                If e.HitInfo.Series Is serieAux Then
                    serieHitting = serieAux
                    serieEncontrada = True
                    Exit For
                End If
            Next

            If serieEncontrada AndAlso e.HitInfo.InSeries Then
                DrawPoint(e.HitInfo)
            ElseIf serieEncontrada Then
                Const coseno As Double = 0.62
                Dim idealY As Integer
                Dim difY As Integer
                Dim upY As Integer
                Dim downY As Integer
                Dim chiHitTesting As ChartHitInfo

                ' The search range starts from the pointer's Y and the chart's full height. The
                ' hit flag decides which end the pointer's Y replaces.
                upY = 0
                downY = ChartControl.Height
                If e.HitInfo.InSeries Then
                    downY = e.HitInfo.HitPoint.Y
                Else
                    upY = e.HitInfo.HitPoint.Y
                End If
                difY = (downY - upY)
                ' Each pass probes at 62% of the current range measured from upY, rounded. For
                ' example, upY 100 and downY 300 give 100 + 124 = 224. A probe that hits the
                ' tracked series calls DrawPoint and stops. A probe over any other series moves
                ' downY up to it, and a probe over no series moves upY down to it. The loop ends
                ' when the range is 1 pixel or less.
                While difY > 1
                    i += 1
                    difY = (downY - upY)
                    idealY = upY + CInt(Fix(difY * coseno + 0.5))
                    ' Runtime hit testing is switched on only around CalcHitInfo and switched off
                    ' again straight after.
                    ChartControl.RuntimeHitTesting = True
                    chiHitTesting = ChartControl.CalcHitInfo(New Point(e.HitInfo.HitPoint.X, idealY))
                    ChartControl.RuntimeHitTesting = False
                    If chiHitTesting.Series Is serieHitting AndAlso chiHitTesting.InSeries Then
                        DrawPoint(chiHitTesting)
                        Exit While
                    Else
                        If chiHitTesting.InSeries Then
                            downY = idealY
                        Else
                            upY = idealY
                        End If
                    End If
                End While
            End If
        Else
            ' Leaving the diagram resets the stored hit point to an empty point.
            hitPoint = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Hides the point labels on every series, with the same effect as a chart click.
    ''' </summary>
    Private Sub DrawPoint(chi As ChartHitInfo)
        For Each serieAux As Series In ChartControl.Series
            serieAux.LabelsVisibility = DevExpress.Utils.DefaultBoolean.False
        Next
    End Sub

    ''' <summary>
    ''' Pressing the mouse on fbMDI starts a drag that carries this form as its data, with a move
    ''' effect, for the container to handle.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        '' Detectamos el movimiento del formulario en el contenedor.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Reads the super tooltip that Load attached to the help button and shows its text and title
    ''' as a hint. It expects item 0 to be a title item and item 1 to be a text item; a tooltip with
    ''' fewer items, or of other types, throws an exception here.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As Object, e As System.EventArgs) Handles btnAyuda.Click
        Dim sc As DevExpress.Utils.SuperToolTip
        Dim itemTit As DevExpress.Utils.ToolTipTitleItem
        Dim itemInfo As DevExpress.Utils.ToolTipItem

        sc = Me.ToolTipController1.GetSuperTip(btnAyuda)
        itemTit = sc.Items(0)
        itemInfo = sc.Items(1)
        Me.ToolTipController1.ShowHint(itemInfo.Text, itemTit.Text)
    End Sub

    ''' <summary>
    ''' Any year edit re-runs the query. A year text that cannot be converted fails when Consultar
    ''' builds its start date.
    ''' </summary>
    Private Sub speAño_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles speAño.EditValueChanged
        Consultar()
    End Sub

    ''' <summary>
    ''' A month change re-runs the query. In yearly mode the combo is disabled, and Consultar
    ''' ignores the month anyway.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        Consultar()
    End Sub

#Region " Propiedades "

    ''' <summary>
    ''' Load overwrites this from the key, so a value set before the form is shown does not survive
    ''' loading.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property


#End Region

    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The chart's title and text colors are reapplied on every repaint of the form.
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

    Public Property PanelNumber As Integer = 0
End Class
