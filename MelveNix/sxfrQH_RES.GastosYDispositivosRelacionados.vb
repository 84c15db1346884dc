' Synchronises the quarter-hour range slider rtcHoras with the start and end time boxes and
' highlights positive DCGND values in the gvGND grid and its footer, using a cache of bold fonts
' that is released when the form is disposed. Builds the per-level consumption and cost text that
' the information button toggles into chart title 3. Fills the related-device lookup from the
' client and grouping ids. Its EditValueChanged handler fetches that device's measures for the day
' in dteFecha and draws them as cloned line and bar series named Unidades_Linea_n and
' Unidades_Barra_n, which are removed again before every reload.
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraGrid.Views.Grid
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraCharts

Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Only the lower end of rtcHoras changes; the upper end keeps its current value. Text that is
    ''' not a valid time leaves the slider untouched.
    ''' </summary>
    Private Sub txtGND_Desde_LostFocus(sender As Object, e As EventArgs) Handles txtGND_Desde.LostFocus
        Dim iDesdeNew As Integer
        If IsDate(txtGND_Desde.Text) Then
            ' QH_Desde_Hora turns the typed time into a slider position, and that position becomes
            ' the new minimum.
            iDesdeNew = QH_Desde_Hora(CDate(txtGND_Desde.Text))
            rtcHoras.EditValue = New TrackBarRange(iDesdeNew, rtcHoras.Value.Maximum)
        End If
    End Sub

    ''' <summary>
    ''' Sets the upper end of rtcHoras from the typed end time and keeps the current minimum.
    ''' </summary>
    Private Sub txtGND_Hasta_LostFocus(sender As Object, e As EventArgs) Handles txtGND_Hasta.LostFocus
        Dim iMinOld As Integer
        Dim dteHasta As Date
        Dim iHastaNew As Integer

        iMinOld = rtcHoras.Value.Minimum
        ' "00:00" as an end time means the end of the day, so the range is pinned to position 95,
        ' the last of the 96 quarter-hours.
        If txtGND_Hasta.Text = "00:00" Then
            rtcHoras.EditValue = New TrackBarRange(iMinOld, 95)
        Else
            If IsDate(txtGND_Hasta.Text) Then dteHasta = CDate(txtGND_Hasta.Text)

            ' Si la Hora ha cambiado
            If IsDate(txtGND_Hasta.Text) Then
                ' The end time closes the last quarter-hour, so the slider should point at the
                ' quarter-hour that starts 15 minutes earlier. For example, "10:00" is converted
                ' as 09:45.
                dteHasta = dteHasta.AddMinutes(-15)
                iHastaNew = 0
                iHastaNew = QH_Desde_Hora(dteHasta)
                rtcHoras.EditValue = New TrackBarRange(iMinOld, iHastaNew)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves focus straight to the chart, so the slider never keeps keyboard focus.
    ''' </summary>
    Private Sub rtcHoras_GotFocus(sender As Object, e As EventArgs) Handles rtcHoras.GotFocus
        Me.ChartControl.Focus()
    End Sub

    ''' <summary>
    ''' Double-clicking the date editor reloads the whole day for the selected date through
    ''' CargarDia.
    ''' </summary>
    Private Sub dteFecha_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles dteFecha.MouseDoubleClick
        CargarDia(dteFecha.DateTime)
    End Sub

    ''' <summary>
    ''' Cells of the DCGND column whose value is numeric and greater than zero are drawn bold and
    ''' red. Zero, negative and non-numeric values keep the default appearance.
    ''' </summary>
    Private Sub gvGND_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.[Base].RowCellCustomDrawEventArgs) Handles gvGND.CustomDrawCell
        ' when e.Cell returns GridCellInfo
        Dim gridInfo As GridCellInfo = TryCast(e.Cell, GridCellInfo)
        If gridInfo IsNot Nothing Then
            ' Devuelve el nombre de la columna
            Dim sFieldName As String = gridInfo.Column.FieldName.ToUpper

            ' Nos interesan solo los campos correspondientes a Zeus
            Dim dZeus As Double = 0
            Select Case sFieldName
                Case "DCGND"
                    ' Devuelve el valor de la celda actual.
                    If IsNumeric(gridInfo.CellValue) Then dZeus = CDbl(gridInfo.CellValue)
                    If dZeus > 0 Then
                        ' Uses the cached bold font so that repainting does not create a new Font
                        ' for every cell.
                        Dim fnt As Font = FuenteNegrita(gridInfo.Appearance.Font)
                        gridInfo.Appearance.Font = fnt
                        gridInfo.Appearance.ForeColor = Drawing.Color.Red
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule as the cell handler to the footer summary of DCGND: bold and red only
    ''' when the summary value is numeric and positive.
    ''' </summary>
    Private Sub gvGND_CustomDrawFooterCell(sender As Object, e As DevExpress.XtraGrid.Views.Grid.FooterCellCustomDrawEventArgs) Handles gvGND.CustomDrawFooterCell
        Dim sFieldName As String = e.Column.FieldName.ToUpper
        If sFieldName <> "" Then
            ' Nos interesan solo los campos correspondientes a Zeus
            Dim dZeus As Double = 0
            Select Case sFieldName
                Case "DCGND"
                    If IsNumeric(e.Info.Value) Then dZeus = CDbl(e.Info.Value)
                    If dZeus > 0 Then
                        Dim Fnt As Font = FuenteNegrita(e.Appearance.Font)
                        e.Appearance.Font = Fnt
                        e.Appearance.ForeColor = Drawing.Color.Red
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Cache of bold fonts shared by both draw handlers. The form owns these fonts and disposes
    ''' them when it is disposed.
    ''' </summary>
    Private ReadOnly fntNegritas As New Dictionary(Of String, Font)

    ''' <summary>
    ''' Returns a bold font with the same family and size as fBase, creating it only on the first
    ''' request for that combination.
    ''' </summary>
    Private Function FuenteNegrita(ByVal fBase As Font) As Font
        ' The key is the family name plus the size, for example "Tahoma|8.25".
        Dim sClave As String = fBase.FontFamily.Name & "|" & fBase.Size.ToString()
        Dim fnt As Font = Nothing
        If Not fntNegritas.TryGetValue(sClave, fnt) Then
            fnt = New Font(fBase.FontFamily, fBase.Size, FontStyle.Bold)
            fntNegritas.Add(sClave, fnt)
        End If
        Return fnt
    End Function

    ''' <summary>
    ''' Disposes every cached bold font when the form is disposed and empties the cache, because the
    ''' draw handlers created these fonts and nothing else releases them.
    ''' </summary>
    Private Sub sxfrQH_RES_LiberaFuentes(sender As Object, e As EventArgs) Handles MyBase.Disposed
        For Each fnt As Font In fntNegritas.Values
            fnt.Dispose()
        Next
        fntNegritas.Clear()
    End Sub

    ''' <summary>
    ''' Builds sConsumoXModelo, a colour-tagged text with one line per row of _Franjas and a final
    ''' total line. Each line holds the level description, the forecast kWh and the cost, padded
    ''' into columns. When _Franjas is Nothing or has no rows, the text stays empty.
    ''' </summary>
    Private Sub CargaGastosModelo()
        Dim iCuentaNiveles As Integer = 0
        ' Reset first, so a previous day's text never survives an empty load.
        sConsumoXModelo = ""

        With _Franjas
            If Not _Franjas Is Nothing Then
                iCuentaNiveles = .Rows.Count

                If iCuentaNiveles > 0 Then
                    sConsumoXModelo = "<color=black><u>" & My.Resources.UserMessages.DATA_QH_PronosticoDeConsumoPorModelo & ":</u></color>"
                    Dim dInstancias As Double
                    Dim dCostes As Double = 0
                    Dim dConsumos As Double = 0
                    Dim idNivel As Integer
                    Dim FilasGastos() As DataRow
                    Dim iLenText As Integer = 25
                    Dim sNormal, sKWH, sCoste As String
                    Dim dGasto As Double

                    Dim sColor As String
                    Dim b As Color
                    Dim c As Color
                    Dim dr As DataRow
                    For Each dr In .Rows
                        idNivel = CInt(dr("IDNivel"))
                        ' Picks every quarter-hour row of the day model that belongs to this
                        ' level. The number of rows found tells how many quarter-hours the level
                        ' is active.
                        FilasGastos = dtModeloDia.Select("IDNivel=" & idNivel.ToString)

                        dInstancias = 0
                        dGasto = 0
                        If FilasGastos.Length > 0 Then
                            ' Only the KWNivel of the first matching row is used, multiplied by
                            ' the row count. For example, KWNivel 2 over 8 rows gives 16.
                            dInstancias = CDbl(FilasGastos(0)("KWNivel") * FilasGastos.Length)
                            If dInstancias <> 0 Then
                                ' Pasa valores de QH a hora.
                                dInstancias = dInstancias / 4 ' 96 QH --> 24 H
                                ' Dividing by 4 turns the quarter-hour sum into hours, so 16
                                ' becomes 4 kWh. At a dCosteKWH of 0.15 the cost is then 0.6.
                                dGasto = dInstancias * dCosteKWH
                            End If
                        End If

                        sConsumoXModelo += Environment.NewLine

                        sNormal = CStr(dr("Descripcion"))
                        sColor = CStr(dr("Color"))
                        ' The Color column holds a hex string, and the "&h" prefix lets CInt read
                        ' it as a hexadecimal ARGB value.
                        b = Drawing.Color.FromArgb(CInt("&h" & sColor))

                        ' The line text uses a darker version of the level colour, rebuilt below
                        ' as two hex digits per channel.
                        c = OscureceColor(b)

                        Dim sTempColor As String
                        ' Prefixing "0" and keeping the last two characters pads single-digit
                        ' channels. For example, R = 10 gives Hex "A", then "0A".
                        sTempColor = "0" & Hex(c.R)
                        sTempColor = sTempColor.Substring(sTempColor.Length - 2)
                        sColor = sTempColor

                        sTempColor = "0" & Hex(c.G)
                        sTempColor = sTempColor.Substring(sTempColor.Length - 2)
                        sColor += sTempColor

                        sTempColor = "0" & Hex(c.B)
                        sTempColor = sTempColor.Substring(sTempColor.Length - 2)
                        sColor += sTempColor

                        ' Si es más largo, lo corta
                        If sNormal.Length > iLenText Then
                            sNormal = sNormal.Substring(0, iLenText)
                        End If
                        ' Suma los dos puntos
                        sNormal += ":"

                        ' Si es más corto, lo extiende con blancos
                        If sNormal.Length < iLenText - 2 Then sNormal += Space(iLenText - 2 - sNormal.Length)
                        ' kWh are right-aligned to 11 characters and cost to 12, so the numbers
                        ' line up in columns. Names are cut to 25 characters and padded to 23
                        ' including the colon.
                        sKWH = Format(dInstancias, DecimalesSegunValor(0))
                        ' Si es más corto, lo extiende con blancos
                        If sKWH.Length < 11 Then sKWH = Space(11 - sKWH.Length) & sKWH
                        ' Formatea con separador de decimales según idioma.
                        sCoste = Format(dGasto, DecimalesEuros(10))
                        ' Si es más corto, lo extiende con blancos
                        If sCoste.Length < 12 Then sCoste = Space(12 - sCoste.Length) & sCoste
                        ' Each level line is wrapped in its own darkened colour tag. The total
                        ' line below uses black.
                        sConsumoXModelo += String.Format(Environment.NewLine & "<color=#{0}>{1}{2} kWh  {3} " & FMT_Moneda_Simbolo & "</color>", sColor, sNormal, sKWH, sCoste)
                        ' The kWh are summed for the total line.
                        dConsumos += dInstancias
                        dCostes += dGasto            ' Acumula coste
                    Next

                    sNormal = My.Resources.UserMessages.DATA_QH_Total & ":"

                    ' Si es más corto, lo extiende con blancos
                    If sNormal.Length < iLenText - 2 Then sNormal += Space(iLenText - 2 - sNormal.Length)
                    sKWH = Format(dConsumos, DecimalesSegunValor(0))
                    If sKWH.Length < 11 Then sKWH = Space(11 - sKWH.Length) & sKWH

                    sCoste = Format(dCostes, DecimalesEuros(10))
                    If sCoste.Length < 12 Then sCoste = Space(12 - sCoste.Length) & sCoste
                    ' The total line adds up only the kWh and costs computed in the loop. Levels
                    ' with no model rows add 0.
                    sConsumoXModelo += String.Format(Environment.NewLine & "<color=black>{0}{1} kWh  {2} " & FMT_Moneda_Simbolo & "</color>", sNormal, sKWH, sCoste)
                End If
            End If
        End With

        ' Called with False once the text has been rebuilt.
        SeriesVisibles(False)
    End Sub

    ''' <summary>
    ''' Shows the SuperToolTip assigned to btnAyuda as a hint. Item 0 must be the title and item 1
    ''' the body text; a different order or type makes CType throw.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs) Handles btnAyuda.Click
        Dim tt As SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim ttt As ToolTipTitleItem = CType(tt.Items(0), ToolTipTitleItem)
        Dim ttI As ToolTipItem = CType(tt.Items(1), ToolTipItem)
        Me.ToolTipController1.ShowHint(ttI.Text, ttt.Text)
    End Sub

    ''' <summary>
    ''' Toggles chart title 3 between empty and the consumption text built by CargaGastosModelo. The
    ''' chart must have at least four titles.
    ''' </summary>
    Private Sub fbInformacion_Click(sender As System.Object, e As System.EventArgs) Handles fbInformacion.Click
        If ChartControl.Titles.Item(3).Text = "" Then
            ChartControl.Titles.Item(3).Text = sConsumoXModelo
        Else
            ChartControl.Titles.Item(3).Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag-and-drop operation that carries the form itself as data, with the Move effect.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, System.Windows.Forms.DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Returns a copy of dtQH named after the form caption, or an empty table with that name when
    ''' dtQH is Nothing. Callers can change the result without touching dtQH.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos As Object
        Get
            Dim dt As New DataTable
            If Not dtQH Is Nothing Then dt = dtQH.Copy
            dt.TableName = Me.Caption
            Return dt
        End Get
    End Property

    ''' <summary>
    ''' Client id read by LOAD_ObtenerDispositivosRelacionados. With a value of 0 or less, no
    ''' related devices are loaded.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

    ''' <summary>
    ''' Calls SeriesVisibles with True whenever the levels check box changes state.
    ''' </summary>
    Private Sub chkNiveles_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkNiveles.CheckedChanged
        SeriesVisibles(True)
    End Sub

#Region "GRID Lecturas (dr) --> analógicas"
    ''' <summary>
    ''' Loads into dtDR_Medidas the measures of one device for the day chosen in dteFecha, from
    ''' 00:00 of that day to 00:00 of the next. An id of 0 or less, or a date before 2000, gives an
    ''' empty table instead of a query.
    ''' </summary>
    Private Sub SERIES_DR_ObtenerMedidas(ByVal IDDispositivo As Integer)
        Dim bExtraer As Boolean
        Dim dtD1 As Date
        Dim dtD2 As Date

        Cursor = Cursors.WaitCursor
        bExtraer = IDDispositivo > 0
        ' The year-2000 lower bound keeps an unset or default date from querying the service.
        If bExtraer And dteFecha.DateTime >= #1/1/2000# Then
            dtD1 = dteFecha.DateTime
            dtD2 = dtD1.AddDays(1)

            dtDR_Medidas = GET_MEASURES_BY_DEVICE(IDDispositivo, dtD1, dtD2)
        Else
            dtDR_Medidas = New DataTable
        End If
        Cursor = Cursors.Default
    End Sub

    ' Rellenaremos el Datatable con lo que ya tengamos.
    Private Sub SERIES_DR_RellenaSeries(ByRef dt As DataTable,
                                        ByVal IDDispositivo As Integer)
        ' Shows the measures in dt, or hides the bar series when there are none. Legend text, unit
        ' and decimals come from the row currently selected in lueRelacionarCon, so the lookup
        ' must already point at the same device as IDDispositivo.
        Dim sLeyenda As String
        Dim sUnidad As String
        Dim iNumeroDecimales As Integer

        Cursor = Cursors.WaitCursor
        ' With no rows, the dynamic series are also removed, so the previous device's bars and
        ' lines disappear.
        If dt.Rows.Count = 0 Then
            ' Lecturas
            SERIES_DR_VaciaDatos()
            ' Lecturas
            ChartControl.Series("Unidades_Barra").Visible = False
        Else
            ' Lecturas
            ChartControl.Series("Unidades_Barra").Visible = True

            ' Carga
            sLeyenda = ""
            sUnidad = ""
            iNumeroDecimales = 0
            ' For id 0, the placeholder entry, the legend and unit stay empty and the label shows
            ' 0 decimals.
            If IDDispositivo > 0 Then
                sLeyenda = lueRelacionarCon.GetColumnValue("Nombre").ToString()
                sUnidad = lueRelacionarCon.GetColumnValue("IDTipoUnidad").ToString()
                If IsNumeric(lueRelacionarCon.GetColumnValue("NumeroDecimales")) Then _
                    iNumeroDecimales = CInt(lueRelacionarCon.GetColumnValue("NumeroDecimales"))
            End If

            SERIES_DR_CargarDatosDT(dt, sLeyenda, sUnidad, iNumeroDecimales)
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub SERIES_DR_VaciaDatos()
        ' Lecturas
        dtDR_Medidas = New DataTable

        ' Borramos todas las series de gráfico a excepción del principal
        SERIES_DR_VaciaSeries()
    End Sub

    ' Dejar una única serie.
    Private Sub SERIES_DR_VaciaSeries()
        ' Walks the series from last to first, because removing by index while going forward would
        ' skip the series that moves into the freed slot.
        Dim iSerie As Integer
        Dim iPos1 As Integer
        ' Borramos todas las series de gráfico a excepción del principal
        For iSerie = ChartControl.Series.Count - 1 To 0 Step -1
            With Me.ChartControl.Series(iSerie)
                iPos1 = .Name.IndexOf("Unidades_Linea_")
                If iPos1 < 0 Then
                    iPos1 = .Name.IndexOf("Unidades_Barra_")
                End If

                ' Only cloned series carry the trailing underscore and number. The base
                ' Unidades_Linea and Unidades_Barra series do not match and are kept.
                If iPos1 >= 0 Then
                    ChartControl.Series.RemoveAt(iSerie)
                End If
            End With
        Next
    End Sub

    ' Deja las series de lecturas vacías.
    Private Sub SERIES_DT_SeriesA0()
        ' Empties the points of every cloned measure series but leaves the series themselves in
        ' the chart.
        For Each s As Series In ChartControl.Series
            If s.Name.IndexOf("Unidades_Linea_") >= 0 Then
                s.Points.Clear()
            ElseIf s.Name.IndexOf("Unidades_Barra_") >= 0 Then
                s.Points.Clear()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws each measure row as two new series. A line clone rises from 0 at Periodo_Inicio to
    ''' Cantidad at Periodo_Fin, and a bar clone shows Cantidad at Periodo_Fin with a number label.
    ''' Existing clones are removed first, so repeated calls do not pile up series.
    ''' </summary>
    Private Sub SERIES_DR_CargarDatosDT(ByRef dt As DataTable,
                                        ByVal sLeyenda As String,
                                        ByVal sUnidad As String,
                                        ByVal iNumeroDecimales As Integer)
        Dim dteD As Date
        Dim dteH As Date
        Dim dMax As Double
        Dim sFormatoVeces As String
        ' Para la carga
        Dim Punto1 As DevExpress.XtraCharts.SeriesPoint
        Dim sSerieID As String
        Dim sSerieOB As Series

        Dim dValor As Double
        ' Estamos cargando
        Cursor = Cursors.WaitCursor

        ' Vaciamos las series (a excepción del principal)
        SERIES_DR_VaciaSeries()

        ' Seguimos trabajando.
        If Not IsNothing(dt) Then
            With ChartControl
                ' Label pattern, for example "{V} kWh", shows the value followed by the unit taken
                ' from the lookup.
                sFormatoVeces = "{V} " & sUnidad

                .Series("Unidades_Linea").Points.Clear()
                .Series("Unidades_Barra").Points.Clear()

                ' Barra ***************************************************************

                'Leyenda
                .Series("Unidades_Barra").LegendText = sLeyenda
                ' Máximo de las cantidades para lecturas (escala secundaria)
                dMax = 0

                For Each dr As DataRow In dt.Rows
                    ' The series count before the two Adds of this row serves as a unique suffix.
                    ' It grows by 2 per row, so with 5 base series the rows get 5, 7, 9 and so on.
                    sSerieID = .Series.Count.ToString

                    ' Lectura ***********************************************************
                    dValor = 0
                    dteD = CDate(dr("Periodo_Inicio"))
                    dteH = CDate(dr("Periodo_Fin"))

                    dValor = CDbl(dr("Cantidad"))

                    If dValor > dMax Then dMax = dValor

                    ' Prepara serie nueva (copia de la principal)
                    sSerieOB = CType(.Series("Unidades_Linea").Clone, DevExpress.XtraCharts.Series)
                    ' Elimina los datos, porque se va a cargar previamente en cascada.
                    sSerieOB.Points.Clear()
                    ' Nombre e identificador único.
                    sSerieOB.Name = "Unidades_Linea_" & sSerieID
                    ' Evita que salga en la leyenda
                    sSerieOB.ShowInLegend = False
                    sSerieOB.Visible = True

                    .Series.Add(sSerieOB)
                    ' Starting the line clone at zero on the period start draws a ramp up to the
                    ' period's value.
                    Punto1 = New DevExpress.XtraCharts.SeriesPoint(dteD, 0)
                    ' Guardamos el valor en el origen para la correcta entrar de los datos
                    .Series(sSerieOB.Name).Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {Punto1})

                    Punto1 = New DevExpress.XtraCharts.SeriesPoint(dteH, dValor)
                    ' Guardamos el valor en el origen para la correcta entrar de los datos
                    .Series(sSerieOB.Name).Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {Punto1})

                    ' Barra *************************************************************
                    sSerieOB = CType(.Series("Unidades_Barra").Clone, DevExpress.XtraCharts.Series)
                    ' Elimina los datos, porque se va a cargar previamente en cascada.
                    sSerieOB.Points.Clear()
                    ' Nombre e identificador único.
                    sSerieOB.Name = "Unidades_Barra_" & sSerieID
                    ' Evita que salga en la leyenda
                    sSerieOB.ShowInLegend = False

                    ' The bar label precision comes from NumeroDecimales of the selected device.
                    sSerieOB.Label.PointOptions.ValueNumericOptions.Format = NumericFormat.Number
                    sSerieOB.Label.PointOptions.ValueNumericOptions.Precision = iNumeroDecimales
                    sSerieOB.Label.PointOptions.Pattern = sFormatoVeces
                    sSerieOB.Visible = True

                    .Series.Add(sSerieOB)
                    ' Guardamos el valor en el origen para la correcta entrar de los datos
                    Punto1 = New DevExpress.XtraCharts.SeriesPoint(dteH, dValor)
                    .Series(sSerieOB.Name).Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {Punto1})
                Next

                If dMax > 0 Then
                    With CType(ChartControl.Diagram, XYDiagram)
                        ' The secondary Y axis is set to 1.5 times the largest Cantidad, for
                        ' example 40 gives 60, leaving room above the bars for labels. It is left
                        ' unchanged when every value is 0 or less.
                        .SecondaryAxesY(0).Range.MaxValue = dMax * 1.5
                    End With
                End If

                ' The base line series is only a template for cloning, so it is hidden once the
                ' clones are drawn.
                .Series("Unidades_Linea").Visible = False
            End With
        End If
        Cursor = Cursors.Default
    End Sub
#End Region

#Region "DR Lookup"
    ' Filtra por Cliente y por Agrupación y carga los campos del LookupEdit
    Private Sub LOAD_ObtenerDispositivosRelacionados()
        ' The data source and columns are cleared first, so the lookup stays empty whenever the
        ' ids are missing or the query returns no rows.
        Cursor = Cursors.WaitCursor
        lueRelacionarCon.Properties.DataSource = Nothing
        lueRelacionarCon.Properties.Columns.Clear()
        ' Both the grouping id and the client id must be positive before the service is asked for
        ' devices.
        If _IDAgrupacion > 0 And m_IDCliente > 0 Then
            Dim htFiltro As New Hashtable
            htFiltro.Add("ENABLED", "1")
            htFiltro.Add("IDCUST", m_IDCliente.ToString)
            htFiltro.Add("ID", _IDAgrupacion.ToString)

            Dim dt As DataTable
            dt = COMM_GET_PideTABLA("DEVICES_BY_CUST", htFiltro)

            Dim dispositivosRelacionados As New DispositivosRelacionadosPorCliente

            ' Primer elemento vacío
            ' D.Info (1 de 2)
            Dim DR As New clsDispositivoRelacionado
            ' The first entry has id 0 and prompts the user to select an item. Selecting it makes
            ' SERIES_DR_ObtenerMedidas return an empty table, which clears the measure series.
            With DR
                .IDDispRelacionado = 0
                .Nombre = My.Resources.GUI.FORM_SeleccioneUnElemento
                .IDTipoUnidad = ""
                .TipoUnidad = ""
                .NumeroDecimales = 0
                .Activo = True
            End With
            dispositivosRelacionados.Add(DR)

            Dim oLue As LookUpColumnInfo
            If Not dt Is Nothing Then
                If dt.Rows.Count > 0 Then
                    Dim drFila As DataRow

                    For Each drFila In dt.Rows
                        ' D.Info (2 de 2)
                        DR = New clsDispositivoRelacionado
                        With DR
                            .IDDispRelacionado = CInt(drFila("IDDispRelacionado"))
                            .Nombre = CStr(drFila("Nombre"))
                            .IDTipoUnidad = CStr(drFila("IDTipoUnidad"))
                            .TipoUnidad = CStr(drFila("Descripcion"))
                            .NumeroDecimales = CInt(drFila("NumeroDecimales"))
                            ' Activo defaults to True when the column value is not numeric.
                            .Activo = If(IsNumeric(drFila("Activo")), CBool(drFila("Activo")), True)
                        End With
                        dispositivosRelacionados.Add(DR)
                    Next

                    ' Only Nombre is visible. The hidden columns still serve GetColumnValue in
                    ' SERIES_DR_RellenaSeries, which reads the unit type and decimals from the
                    ' selected row.
                    oLue = New LookUpColumnInfo()
                    oLue.Caption = "Dispositivo Relacionado"
                    oLue.FieldName = "Nombre"
                    oLue.FormatType = FormatType.None
                    oLue.Visible = True
                    lueRelacionarCon.Properties.Columns.Add(oLue)

                    oLue = New LookUpColumnInfo()
                    oLue.Caption = "ID. Tipo de Unidad"
                    oLue.FieldName = "IDTipoUnidad"
                    oLue.FormatType = FormatType.Numeric
                    oLue.FormatString = "0"
                    oLue.Visible = False
                    lueRelacionarCon.Properties.Columns.Add(oLue)

                    oLue = New LookUpColumnInfo()
                    oLue.Caption = "Tipo de Unidad"
                    oLue.FieldName = "Descripcion"
                    oLue.FormatType = FormatType.None
                    oLue.Visible = False
                    lueRelacionarCon.Properties.Columns.Add(oLue)

                    oLue = New LookUpColumnInfo()
                    oLue.Caption = "Nº de decimales"
                    oLue.FieldName = "NumeroDecimales"
                    oLue.FormatType = FormatType.Numeric
                    oLue.FormatString = "0"
                    oLue.Visible = False
                    lueRelacionarCon.Properties.Columns.Add(oLue)

                    lueRelacionarCon.Properties.DataSource = dispositivosRelacionados

                    ' Si hay data.
                    If dispositivosRelacionados.Count > 0 Then
                        ' Selects the placeholder. When this changes the value, EditValueChanged
                        ' runs with id 0 and clears the chart's measure series.
                        lueRelacionarCon.EditValue = 0
                    End If
                End If
            End If
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each new device choice fetches that device's measures for the selected day and redraws the
    ''' measure series.
    ''' </summary>
    Private Sub lueRelacionarCon_EditValueChanged(sender As Object, e As EventArgs) Handles lueRelacionarCon.EditValueChanged
        Dim iIDDispositivo As Integer

        ' A Nothing edit value converts to 0, which loads an empty table.
        iIDDispositivo = CInt(lueRelacionarCon.EditValue)
        If dtDR_Medidas Is Nothing Then dtDR_Medidas = New DataTable

        SERIES_DR_ObtenerMedidas(iIDDispositivo)
        SERIES_DR_RellenaSeries(dtDR_Medidas, iIDDispositivo)
    End Sub

#End Region

#Region "Color rotulos superiores del Chart"
    ''' <summary>
    ''' Reapplies the colours of the chart titles and texts whenever this handler runs on a paint.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
#End Region
End Class
