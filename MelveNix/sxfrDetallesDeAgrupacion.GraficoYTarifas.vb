' Builds the daily model chart for a grouping and drives the form's tariff, holiday, range and
' period panels. CambiaDia_EstableceModelo fetches the model's franjas and expands them into 96
' quarter-hour slots, held in dtModeloDia and in the shared dKW and cColores arrays, and then
' plots the Modelo series. The contracted power it returns is what CambiaDia_EstableceMaximo uses
' to cap the Y axis, while CambiaDia_EstableceModeloYFranjas draws the level strips from the
' cached _Franjas. The CustomDrawSeriesPoint handler colors bars by looking up cColores by
' quarter-hour index, so the colors it paints come from the last model set. On the tariff side,
' selecting a tariff loads its holidays, years and ranges, and a focused range loads its periods,
' with bCargaDatosRango gating range focus events while the grid is rebound.
Imports DevExpress.XtraCharts
Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrintingLinks
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo

Partial Public Class sxfrDetallesDeAgrupacion
    Inherits DevExpress.XtraEditors.XtraForm

#Region " PROYECCIÓN  "

    ' CREA EL DATATABLE PARA UN DÍA DE MODELO
    Private Function CambiaDia_CreaModeloDia() As DataTable

        ' Builds an empty table with one column per quarter-hour attribute; every column has a
        ' default, so a row from NewRow starts at 0, an empty name, black "000000" and a fixed
        ' default date until it is filled in.
        Dim oTable As DataTable, oColumn As DataColumn

        oTable = New DataTable
        oColumn = New DataColumn

        oColumn.ColumnName = "IDModelo"
        oColumn.DataType = GetType(Integer)
        oColumn.DefaultValue = 0
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "NumeroQH"
        oColumn.DataType = GetType(Integer)
        oColumn.DefaultValue = 0
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "FechaHora"
        oColumn.DataType = GetType(DateTime)
        oColumn.DefaultValue = New DateTime(2000, 1, 1)
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "IDNivel"
        oColumn.DataType = GetType(Integer)
        oColumn.DefaultValue = 0
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "NombreNivel"
        oColumn.DataType = GetType(String)
        oColumn.DefaultValue = ""
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "KWNivel"
        oColumn.DataType = GetType(Double)
        oColumn.DefaultValue = 0
        oTable.Columns.Add(oColumn)

        oColumn = New DataColumn
        oColumn.ColumnName = "Color"
        oColumn.DataType = GetType(String)
        oColumn.DefaultValue = "000000"
        oTable.Columns.Add(oColumn)

        Return oTable

    End Function

    ' ESTABLECE EL MODELO DEL DÍA SELECCIONADO EN dDia EN EL CONTROL BARRA DE DATOS
    Private Sub CambiaDia_EstableceModelo(dDia As Date, iIDModelo As Integer, ByRef dPotenciaContratada_EnFranjas As Double)

        Dim Diagram As XYDiagram, sColor As String, iIDNivel As Integer
        Dim dKWNivel As Double, sNombre As String, dPotenciaContratada As Double
        Dim dtFranjas As DataTable, i As Integer, dQH As Double
        Dim cColor As System.Drawing.Color, dAnt As Date

        ' Without a grouping selected, the chart and the output parameter are left untouched.
        If _IDAgrupacion <= 0 Then Return

        Diagram = CType(ChartControl.Diagram, XYDiagram)

        dPotenciaContratada = 0

        ' Obtengo las franjas del modelo y la potencia contratada en las mismas
        dtFranjas = New DataTable
        ' Asks for the franjas up to three times and stops at the first call that returns a table
        ' with rows; whatever the last attempt leaves in dPotenciaContratada is returned through
        ' dPotenciaContratada_EnFranjas.
        For i = 1 To 3
            dtFranjas = COMM_GET_ObtenerFranjas_DeModelo(iIDModelo, PROP_IDComunicacion, _Franjas, dPotenciaContratada)
            If dtFranjas IsNot Nothing AndAlso dtFranjas.Rows.Count > 0 Then Exit For
        Next

        dPotenciaContratada_EnFranjas = dPotenciaContratada


        Dim oColumn As DataColumn
        oColumn = New DataColumn

        oColumn.ColumnName = "FechaHora"
        oColumn.DataType = GetType(DateTime)
        oColumn.DefaultValue = New DateTime(2000, 1, 1)
        dtFranjas.Columns.Add(oColumn)

        ' Clears both model series so the day's points replace those of the previously shown day
        ' instead of adding to them; the Y axis returns to an automatic range until a maximum is
        ' set.
        ChartControl.Series("Modelo").Points.Clear()
        ChartControl.Series("BordeModelo").Points.Clear()

        CType(CType(ChartControl.Diagram, 
                    XYDiagram).AxisY, DevExpress.XtraCharts.Axis2D).Range.Auto = True

        If dtFranjas IsNot Nothing AndAlso dtFranjas.Rows.Count > 0 Then

            ' The first franja row supplies the defaults for the whole day: its level, color,
            ' level ID and description fill every quarter hour before the franjas paint over their
            ' own spans.
            With dtFranjas.Rows(0)
                ' KW = potencia del nivel
                Try
                    dKWNivel = CDbl(.Item("Nivel_Hasta"))
                Catch ex As Exception
                    dKWNivel = 0
                    DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "1", ex.Message)
                End Try

                ' COLOR DEL NIVEL
                Try
                    ' The color is left-padded to six hex digits and then validated: "FF" becomes
                    ' "0000FF", and anything that is not a hex number after the &h prefix falls
                    ' back to black "000000".
                    sColor = CStr(.Item("Color"))
                    sColor = ("000000" & sColor)
                    sColor = sColor.Substring(sColor.Length - 6)
                    If Not IsNumeric("&h" & sColor) Then
                        sColor = "000000"
                    End If
                Catch ex As Exception
                    sColor = "000000"
                    DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "2", ex.Message)
                End Try

                ' IDNIVEL
                Try
                    iIDNivel = CInt(.Item("IDNivel"))
                Catch ex As Exception
                    iIDNivel = 0
                    DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "3", ex.Message)
                End Try

                ' NOMBRE DEL NIVEL CON EL QUE SE EMPULARÁ EL DATATABLE DEL CONSUMO
                Try
                    sNombre = CStr(.Item("Descripcion"))
                Catch ex As Exception
                    sNombre = ""
                    DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "4", ex.Message)
                End Try

            End With

            ' Establezco el color de fondo
            dQH = 0
            ' The pane background read here is overwritten two lines below by the first row's
            ' color, which becomes the default color of every slot.
            cColor = CType(Diagram.DefaultPane, XYDiagramPaneBase).BackColor
            dQH = dKWNivel
            cColor = System.Drawing.ColorTranslator.FromHtml("#" + sColor)

            Dim oRow As DataRow

            dtModeloDia = CambiaDia_CreaModeloDia()

            ' PARTO POR DEFECTO CON EL COLOR Y LA POTENCIA DEL NIVEL
            For iIndex As Integer = 0 To 95
                oRow = dtModeloDia.NewRow
                oRow.Item("FechaHora") = dDia.AddMinutes(iIndex * 15)
                oRow.Item("IDNivel") = iIDNivel
                oRow.Item("NombreNivel") = sNombre
                oRow.Item("KWNivel") = dKWNivel
                oRow.Item("Color") = sColor
                dtModeloDia.Rows.Add(oRow)

                dKW(iIndex) = dQH
                cColores(iIndex) = cColor
            Next

            ' Esto es por si hay alguna tarifa de precios de otro color
            ' PARA CADA FRANJA, PINTO DE SU COLOR LO QUE OCUPA
            Dim dNivelHastaFranja As Double, cColorQH As System.Drawing.Color

            For Each dr As DataRow In dtFranjas.Rows
                ' Rows that lack either a start or an end hour keep the defaults taken from the
                ' first row.
                If Not (IsDBNull(dr.Item("Hora_Desde")) Or IsDBNull(dr.Item("Hora_Hasta"))) Then
                    dNivelHastaFranja = 0
                    ' If this franja's color cannot be read or converted, its span is painted with
                    ' the pane background color; a level that cannot be read becomes 0.
                    cColorQH = CType(Diagram.DefaultPane, XYDiagramPaneBase).BackColor

                    Try
                        dNivelHastaFranja = CDbl(dr.Item("Nivel_Hasta"))
                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "3", ex.Message)
                    End Try
                    Try
                        sColor = CStr(dr.Item("Color"))
                        sColor = ("000000" & sColor)
                        sColor = sColor.Substring(sColor.Length - 6)
                        cColorQH = System.Drawing.ColorTranslator.FromHtml("#" + sColor)
                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia", "MODELO", "4", ex.Message)
                    End Try

                    ' Obtengo la fecha/hora incio (que puede ser 02:00:00 y la pongo en un dia del
                    dAnt = CDate(dr.Item("Hora_Desde"))
                    Dim iIDQHDesde As Integer, dFechaHora As Date, iIDQHHasta As Integer

                    dFechaHora = CDate(dr.Item("Hora_Hasta"))

                    ' Both hours become quarter-hour indices through QH_Desde_Hora, the same
                    ' conversion the draw handler uses to look up cColores.
                    iIDQHDesde = QH_Desde_Hora(dAnt)
                    iIDQHHasta = QH_Desde_Hora(dFechaHora)
                    ' An end index of 0 (midnight) is the end of the day, the last quarter hour, 95,
                    ' so a row with both ends at 0 covers the whole day. The loop below includes
                    ' both ends, so this paints the franja through the end of the day.
                    If iIDQHHasta = 0 Then iIDQHHasta = 95
                    ' Reversed ends are swapped so the loop always runs upward; for example, 60 to
                    ' 20 paints slots 20 through 60.
                    If iIDQHDesde > iIDQHHasta Then
                        Dim i1 As Integer = iIDQHDesde
                        iIDQHDesde = iIDQHHasta
                        iIDQHHasta = i1
                    End If
                    ' Franjas are applied in table order, so where two spans overlap, the later
                    ' row wins.
                    For iIndex As Integer = iIDQHDesde To iIDQHHasta
                        With dtModeloDia.Rows(iIndex)
                            .Item("IDNivel") = dr.Item("IDNivel")
                            .Item("NombreNivel") = dr.Item("Descripcion")
                            .Item("KWNivel") = dNivelHastaFranja
                            ' Stores the color as six hex digits without alpha: ToArgb of an
                            ' opaque blue gives "FF0000FF", and dropping the first two characters
                            ' leaves "0000FF", the same form the defaults use.
                            .Item("Color") = cColorQH.ToArgb().ToString("X8").Substring(2)
                        End With
                        dKW(iIndex) = dNivelHastaFranja
                        cColores(iIndex) = cColorQH
                    Next iIndex
                End If
            Next

            ' Chart points use the day's date with the time stripped, whereas the dtModeloDia rows
            ' above are based on dDia exactly as passed.
            Dim cFecha As DateTime = dDia.Date

            ' Layout is suspended while the 96 points are added and resumed once at the end.
            ChartControl.SuspendLayout()
            Dim dValorQH As Double, ddFechaQH As DateTime, ddFH As DateTime
            For iIndex As Integer = 0 To 95
                dValorQH = dKW(iIndex)
                ddFechaQH = cFecha.AddMinutes(iIndex * 15)
                ddFH = ddFechaQH
                ' Each point carries two values, 0 and the quarter hour's level in kW, at that
                ' quarter hour's time; if an add fails, it is logged and the remaining points are
                ' still added.
                Dim sp As New SeriesPoint(ddFH, 0, dValorQH)
                Try
                    ChartControl.Series("Modelo").Points.AddRange(New SeriesPoint() {sp})
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "CambiaDia_EstableceModelo", "MODELO", "5", ex.Message)
                End Try

            Next
            ChartControl.ResumeLayout()
        End If

    End Sub

    ' ESTABLEZCO EL MÁXIMO QUE TENGO QUE VER EN FUNCIÓN DE LA POTENCIA DE LAS FRANJAS EN EL MODELO
    Private Sub CambiaDia_EstableceMaximo(dPotenciaContratada_EnFranjas As Double)

        ' Does nothing without a grouping or a positive contracted power, leaving the Y range as
        ' it is, which is automatic after CambiaDia_EstableceModelo.
        If _IDAgrupacion <= 0 Then Return


        If dPotenciaContratada_EnFranjas <= 0 Then
            Return

        Else
            Dim Diagram As XYDiagram

            Diagram = CType(ChartControl.Diagram, XYDiagram)

            If Diagram Is Nothing Then Return

            ' Caps the Y axis at the franjas' contracted power; for example, 150 kW makes 150 the
            ' top of the visible value range.
            CType(Diagram.AxisY, DevExpress.XtraCharts.Axis2D).Range.MaxValue = dPotenciaContratada_EnFranjas
        End If

        Return
    End Sub

    ' CAMBIO EL RANGO VISIBLE DEL GRÁFICO PARA QUE LAS BARRAS DE CONSUMO SE VEAN DENTRO DEL QH
    Private Sub ActualizaPosicionBarras(dFecha As Date)

        Dim Diagram As DevExpress.XtraCharts.XYDiagram

        Diagram = CType(ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)

        If Diagram Is Nothing Then Return

        Dim dFechaMin As DateTime, dFechaMax As DateTime

        ' For a day starting at 00:00, the visible X range runs from 00:14 to 23:30 of that day,
        ' that is, from 14 minutes after the start to one day minus 30 minutes; the window is
        ' relative to whatever time dFecha carries.
        dFechaMin = dFecha.AddMinutes(14)
        dFechaMax = dFecha.AddDays(1).AddMinutes(-30)
        ChartControl.SuspendLayout()

        Diagram.AxisX.Range.SetMinMaxValues(dFechaMin, dFechaMax)
        ChartControl.ResumeLayout()

        ' After layout resumes, the same limits are assigned again one at a time, maximum first.
        Diagram.AxisX.Range.MaxValue = dFechaMax
        Diagram.AxisX.Range.MinValue = dFechaMin

    End Sub

    ' ESTABLECE EL MODELO Y LAS FRANJAS DE UN DÍA EN PARTICULAR
    Private Sub CambiaDia_EstableceModeloYFranjas(iIDModelo As Integer, dPotenciaContratada_EnFranjas As Double)

        If _IDAgrupacion <= 0 Then Return

        Dim dMaximo As Double
        Dim Diagram As XYDiagram, dtFranjas As DataTable

        Diagram = CType(ChartControl.Diagram, XYDiagram)
        ' Reads the franjas cached in _Franjas rather than the parameters; all existing strips and
        ' constant lines on the Y axis are removed, so each call rebuilds them from scratch.
        dtFranjas = _Franjas
        CType(Diagram.AxisY, Axis2D).Strips.Clear()
        CType(Diagram.AxisY, Axis2D).ConstantLines.Clear()

        dMaximo = 0

        ' PARA CADA FRANJA, CREO UNA STRIP
        If dtFranjas IsNot Nothing Then
            Dim drArr() As DataRow = New DataRow() {}
            If dtFranjas.Rows.Count > 0 Then
                ' Sorting by Nivel_Hasta ascending lets each strip start where the previous one
                ' ended: levels 10 and 25 give strips 0–10 and 10–25. An empty table leaves drArr
                ' empty, so no strips are added.
                drArr = dtFranjas.Select("", "Nivel_Hasta")
            End If

            Dim iStripIndex As Integer = 0

            Dim sColor As String, cColor As System.Drawing.Color, cColorClaro As System.Drawing.Color
            Dim dKDesde As Double, dKHasta As Double, sKDesde As String, sKHasta As String

            For Each dr As DataRow In drArr

                dKDesde = 0
                dKHasta = 0
                sColor = "E0E0E0"
                Try
                    dKDesde = dMaximo
                Catch ex As Exception
                End Try
                Try
                    ' A Nivel_Hasta that cannot be read stays 0, so that strip ends at 0 and the
                    ' next one starts from 0 again; a color that cannot be read keeps the light
                    ' grey default E0E0E0.
                    dKHasta = CDbl(dr.Item("Nivel_Hasta"))
                Catch ex As Exception

                End Try
                Try
                    sColor = CStr(dr.Item("Color"))
                Catch ex As Exception
                End Try
                Dim sNombre As String = "..."
                Try
                    sNombre = CStr(dr.Item("Descripcion"))
                Catch ex As Exception

                End Try

                ' The limits are formatted with three decimals and passed through N2USA before
                ' going into the string-based AxisValueSerializable properties.
                sKDesde = N2USA(dKDesde.ToString("0.000"))
                sKHasta = N2USA(dKHasta.ToString("0.000"))
                cColor = HexStrToColor(sColor)
                ' Two lighter shades of the franja color are derived: the 40 variant becomes the
                ' strip color and the 70 variant the gradient's second color.
                cColorClaro = AclaraColor(cColor, 40)
                cColor = AclaraColor(cColor, 70)

                Dim cColorFondo As System.Drawing.Color
                cColorFondo = Color.Silver

                ' Each iteration sets the pane background to silver, so with at least one franja
                ' the pane ends up silver; with none, it is left as it was.
                CType(Diagram.DefaultPane, XYDiagramPaneBase).BackColor = cColorFondo

                ' DEFINO EL OBJETO PARA EL RELLENO DEGRADADO DE LA BARRA DE CONSUMO POR FRANJAS (EN 2D ES FALSO EN LA LIBRERÍA)
                Dim objFill As RectangleGradientFillOptions

                objFill = New RectangleGradientFillOptions

                ' INFORMO DE SUS LIMITES (KW   -- DE E1*/4 a E2*/4)

                ' ESTABLEZCO EL OBJETO Strip PARA EL EJE Y CON LOS DATOS CALCULADOS
                Dim oStrip As DevExpress.XtraCharts.Strip
                oStrip = New Strip
                oStrip.BeginInit()
                oStrip.MinLimit.AxisValueSerializable = sKDesde
                oStrip.MaxLimit.AxisValueSerializable = sKHasta
                oStrip.ShowInLegend = True
                oStrip.LegendText = UnidadFormateada(dKHasta, 2, "PAC")
                ' Strip names are the zero-based position in the sorted order, so they are unique
                ' within one rebuild.
                oStrip.Name = iStripIndex.ToString
                oStrip.Color = cColorClaro

                objFill.GradientMode = RectangleGradientMode.BottomToTop
                objFill.Color2 = cColor
                Dim objFillStyle As DevExpress.XtraCharts.FillStyle2D

                objFillStyle = oStrip.FillStyle
                objFillStyle.FillMode = FillMode.Solid
                objFillStyle.Options = objFill
                CType(Diagram.AxisY, Axis2D).Strips.Add(oStrip)

                iStripIndex += 1
                ' This strip's upper limit becomes the next strip's lower limit.
                dMaximo = dKHasta
            Next
        End If

    End Sub

#End Region

#Region " GRÁFICO DE CONSUMO "

    ' DIBUJA EN COLOR INVERTIDO LAS BARRAS DE CONSUMO CUANDO LA POTENCIA DESBORDA EL NIVEL DEL MODELO EN EL QH ACTUAL O BIEN ESTÁ EN UN NIVEL SUPERIOR
    Private Sub ChartControl_CustomDrawSeriesPoint(sender As Object, e As CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint

        Dim cColor As System.Drawing.Color, cColorTxt As System.Drawing.Color = Color.Black

        Dim vSerie As Series
        Dim dDato As DateTime
        Dim dMW As Double, iColor As Integer

        ' Runs for every point of every series; the point's time is turned into a quarter-hour
        ' index that picks the color cColores got from the last CambiaDia_EstableceModelo, so each
        ' bar takes the color of its franja.
        vSerie = e.Series

        ' DIBUJO LAS BARRAS DEL MODELO DEL MISMO COLOR CLARITO
        dDato = e.SeriesPoint.DateTimeArgument
        iColor = QH_Desde_Hora(dDato)

        cColor = cColores(iColor)
        Dim cColorTxt1 As System.Drawing.Color
        Dim cColorTxt2 As System.Drawing.Color, cBorde1 As System.Drawing.Color, cBorde2 As System.Drawing.Color

        cColorTxt1 = Nothing
        cColorTxt2 = Nothing
        cBorde1 = Nothing
        cBorde2 = Nothing

        ' Model bars are filled solid with a very light (85) version of the franja color and
        ' bordered with a darker version of it.
        If vSerie.Name = "Modelo" Then
            Dim objBarDrawOptions As BarDrawOptions

            objBarDrawOptions = TryCast(e.SeriesDrawOptions, BarDrawOptions)
            objBarDrawOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            cBorde1 = OscureceColor(cColor)
            cColorTxt1 = AclaraColor(cColor, 85)
            objBarDrawOptions.Color = cColorTxt1

            objBarDrawOptions.Border.Color = cBorde1


        ElseIf vSerie.Name = "Exceso" Then
            Dim objBarDrawOptions As BarDrawOptions, objFillGrad As RectangleGradientFillOptions

            objBarDrawOptions = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
            objBarDrawOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            cColorTxt1 = cColorTxt
            objBarDrawOptions = TryCast(e.SeriesDrawOptions, BarDrawOptions)
            objBarDrawOptions.FillStyle.FillMode = FillMode.Gradient

            objFillGrad = TryCast(objBarDrawOptions.FillStyle.Options, RectangleGradientFillOptions)
            objFillGrad.Color2 = cColorTxt1
            objFillGrad.GradientMode = RectangleGradientMode.LeftToRight
            objBarDrawOptions.Color = AclaraColor(cColorTxt, 85)


        ElseIf vSerie.Name = "BordeModelo" Then
            ' BordeModelo points keep the series' own appearance.
            Return

        ElseIf vSerie.Name = "Real" Then

            Dim dtFranjas As DataTable, bVacio As Boolean, cColorDesborde As System.Drawing.Color

            dtFranjas = _Franjas
            bVacio = True

            cColorDesborde = Color.Gray
            dMW = 0

            ' Without franjas or without an XY diagram, dMW stays 0, so the Real bar is not
            ' restyled and keeps its default look.
            If _Franjas IsNot Nothing AndAlso _Franjas.Rows.Count > 0 Then

                Dim Diagram As XYDiagram

                Diagram = CType(ChartControl.Diagram, XYDiagram)

                If Diagram IsNot Nothing Then
                    cColorDesborde = cColor
                    bVacio = False

                    ' OBTENGO LOS DATOS
                    Try
                        ' The consumption is read from the point's second value; if it cannot be
                        ' read, the failure is logged and the value is treated as 0.
                        dMW = e.SeriesPoint.Values(1)

                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrDetallesDeAgrupacion", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo Real", "", ex.Message)
                    End Try

                End If
            End If

            ' With positive consumption, the bar gets a left-to-right gradient from its franja
            ' color to that color darkened twice, plus a border darkened once; zero or negative
            ' values keep the default style.
            If dMW > 0 Then

                If bVacio Then
                    cColorTxt2 = cColorDesborde
                    cColorTxt1 = OscureceColor(OscureceColor(cColorDesborde))
                Else
                    cColorTxt1 = cColorDesborde
                    cColorTxt2 = OscureceColor(OscureceColor(cColorDesborde))

                End If
                cBorde1 = OscureceColor(cColorDesborde)

                Dim objBarDrawOptions As BarDrawOptions, objFillGrad As RectangleGradientFillOptions
                objBarDrawOptions = TryCast(e.SeriesDrawOptions, BarDrawOptions)
                objBarDrawOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient

                objFillGrad = TryCast(objBarDrawOptions.FillStyle.Options, RectangleGradientFillOptions)
                objFillGrad.Color2 = cColorTxt2
                If bVacio Then
                    objFillGrad.GradientMode = RectangleGradientMode.LeftToRight
                Else
                    objFillGrad.GradientMode = RectangleGradientMode.LeftToRight
                End If
                objBarDrawOptions.Color = cColorTxt1
                objBarDrawOptions.Border.Color = cBorde1

            End If
        End If
    End Sub

#End Region

#Region " INTERFAZ "

    Private Sub speAño_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles speAño.EditValueChanged

        ' Acts only while the spinner value lies within its limits. The models grid is refilled
        ' for that year, and the first model's ID is passed as text to CargaExcepciones; it is 0
        ' when the grid is empty or the ID is not numeric.
        If speAño.Value >= speAño.Properties.MinValue And speAño.Value <= speAño.Properties.MaxValue Then
            ObtenerModelosAño()

            Dim iIDModelo As Integer = 0
            If Me.grdModelos.DataSource IsNot Nothing Then
                Dim dtNeoDatos As DataTable
                dtNeoDatos = CType(Me.grdModelos.DataSource, DataTable)
                If dtNeoDatos.Rows.Count > 0 Then
                    If IsNumeric(dtNeoDatos.Rows(0).Item("IDModelo")) Then iIDModelo = CInt(dtNeoDatos.Rows(0).Item("IDModelo"))
                End If
            End If
            CargaExcepciones(CStr(iIDModelo))

        End If
    End Sub
#End Region

#Region " CONTROLES "

    Private Sub sbtTAR_Volver_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtTAR_Volver.Click
        ' Only hides the tariff panel; the holidays, ranges and periods it loaded stay bound.
        grpTarifas.Hide()
    End Sub

    Private Sub grvTarifas_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTarifas.FocusedRowChanged

        Dim iSelectedRow As Integer

        iSelectedRow = e.FocusedRowHandle
        Dim iIDTarifa As Integer = 0
        Dim sZona As String = ""
        ' If the focused handle has no data row or a field cannot be converted, the ID stays 0 or
        ' the zone stays empty, which makes TAR_CargaDatos_Tarifas clear its lists.
        Try
            iIDTarifa = CInt(grvTarifas.GetDataRow(iSelectedRow).Item("IDTarifa"))
        Catch ex As Exception

        End Try
        Try
            sZona = CStr(grvTarifas.GetDataRow(iSelectedRow).Item("Zona"))
        Catch ex As Exception

        End Try

        TAR_CargaDatos_Tarifas(iIDTarifa, sZona)
    End Sub

    Private Sub TAR_CargaDatos_Tarifas(iIDTarifa As Integer, sZona As String)

        ' The holiday table persists across calls: its two columns are added only once, and its
        ' rows are emptied every time, so a missing tariff or zone leaves it empty.
        If dtMisFestivos.Columns.Contains("FechaFestivo") = False Then dtMisFestivos.Columns.Add("FechaFestivo", GetType(DateTime))
        If dtMisFestivos.Columns.Contains("FechaAMostrar") = False Then dtMisFestivos.Columns.Add("FechaAMostrar", GetType(String))
        dtMisFestivos.Rows.Clear()

        If iIDTarifa > 0 And sZona <> "" Then
            Dim dtFestivos As DataTable
            dtFestivos = COMM_GET_PideFestivosPorZona(iIDTarifa, sZona)
            If dtFestivos IsNot Nothing Then

                For Each dr As DataRow In dtFestivos.Rows

                    ' Only values that convert to a date are kept, each stored both as a date, for
                    ' sorting and grouping by year, and as text in FMT_FECHA for display.
                    If IsDate(dr.Item("FechaFestivo")) Then
                        Dim dFecha As Date, sFecha As String
                        dFecha = CDate(dr.Item("FechaFestivo"))
                        sFecha = dFecha.ToString(FMT_FECHA)
                        Dim oRow As DataRow = dtMisFestivos.NewRow

                        oRow.Item("FechaFestivo") = dFecha
                        oRow.Item("FechaAMostrar") = sFecha
                        dtMisFestivos.Rows.Add(oRow)
                    End If
                Next
            End If
        End If

        cmbListaAños.Properties.Items.Clear()
        lbcTAR_Festivos.DataSource = Nothing

        Dim iAñoActual As Integer, bExisteActual As Boolean, iAñoObjetivo As Integer

        iAñoActual = Today.Year
        bExisteActual = False
        iAñoObjetivo = -1
        If dtMisFestivos.Rows.Count > 0 Then
            Dim drArr() As DataRow

            ' Because the rows are sorted by date, the tracked year only grows during the scan,
            ' and each distinct year is added once in ascending order; for example, holidays in
            ' 2023, 2024 and 2024 give the items 2023 and 2024.
            drArr = dtMisFestivos.Select("", "FechaFestivo")

            For Each dr As DataRow In drArr
                If Year(CDate(dr.Item("FechaFestivo"))) > iAñoObjetivo Then
                    iAñoObjetivo = Year(CDate(dr.Item("FechaFestivo")))
                    If iAñoObjetivo = iAñoActual Then bExisteActual = True
                    cmbListaAños.Properties.Items.Add(iAñoObjetivo.ToString)
                End If
            Next

        End If
        ' The current year is preselected when it has holidays; otherwise the first and earliest
        ' year is.
        If cmbListaAños.Properties.Items.Count > 0 Then
            If bExisteActual Then
                cmbListaAños.EditValue = iAñoActual.ToString
            Else
                iAñoObjetivo = CInt(cmbListaAños.Properties.Items(0))
                cmbListaAños.EditValue = iAñoObjetivo.ToString
            End If
            ' A year equal to the one the combo already holds raises no change event, so the list is
            ' filled here for the year shown.
            CargaFestivosDelAño(CInt(cmbListaAños.EditValue))
        Else
            Dim drResultado() As DataRow

            drResultado = dtMisFestivos.Select("", "FechaFestivo")

            ' A year is added for every holiday row, so this branch only runs with no holidays and
            ' binds the list to an empty array.
            lbcTAR_Festivos.DataSource = drResultado
        End If


        Dim dtRangos As DataTable

        dtRangos = New DataTable
        If iIDTarifa > 0 Then
            dtRangos = COMM_GET_RangosPorTarifa(iIDTarifa)
        End If
        ' The flag is cleared before rebinding so that any FocusedRowChanged raised by the new
        ' data source loads no periods. It is set again only when a range is focused, so with no
        ' ranges, later focus changes are ignored until the next tariff load.
        bCargaDatosRango = False
        grdTAR_Rangos.DataSource = dtRangos

        Dim iIDRango = 0

        If dtRangos.Rows.Count > 0 Then
            Dim drv As DataRowView

            ' The range focused after binding drives the periods grid; a non-numeric ID keeps 0,
            ' and the periods grid is cleared.
            drv = CType(grvTAR_Rangos.GetFocusedRow, DataRowView)
            If IsNumeric(drv.Item("IDRango")) Then
                iIDRango = CInt(drv.Item("IDRango"))

            End If
        End If
        If iIDRango = 0 Then
            grdTAR_Periodos.DataSource = Nothing
        Else
            bCargaDatosRango = True
            TAR_CargaDatos_Rango(iIDRango)

        End If
    End Sub

    Private Sub grvTAR_Rangos_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTAR_Rangos.FocusedRowChanged
        If bCargaDatosRango = False Then Exit Sub

        Dim iSelectedRow As Integer

        iSelectedRow = e.FocusedRowHandle
        Dim iIDRango As Integer = 0
        Try
            ' A failed read leaves the ID at 0, which binds an empty periods table.
            iIDRango = CInt(grvTAR_Rangos.GetDataRow(iSelectedRow).Item("IDRango"))
        Catch ex As Exception

        End Try
        TAR_CargaDatos_Rango(iIDRango)
    End Sub

    Private Sub TAR_CargaDatos_Rango(iIDRango As Integer)

        Dim dtPeriodos As DataTable

        dtPeriodos = New DataTable
        ' IDs of 0 or less bind a new empty table instead of querying.
        If iIDRango > 0 Then
            dtPeriodos = COMM_GET_PeriodosPorRango(iIDRango)
        End If
        grdTAR_Periodos.DataSource = dtPeriodos

    End Sub

    Private Sub sxfrDetallesDeAgrupacion_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps grpModelo the same size as grpTarifas and at the same location every time the form
        ' is resized.
        grpModelo.Size = grpTarifas.Size
        grpModelo.Location = grpTarifas.Location
    End Sub
#End Region

End Class
