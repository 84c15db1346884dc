' Draws one week of quarter-hour rows for a grouping as two bar series, "Exceso" and "Ahorro", and
' writes totals and per-row averages into the chart titles. Every date change goes through
' CambiaDia: it asks the server for the rows, sets the Y-axis maximum, fills both series and then
' calls CargaConsumos for the titles. The table dtQH is shared state: CambiaDia fills it, and the
' maximum step, ObtenerConsumos and ObtenerDatatableDeDatos read it. Moving the mouse over the
' chart hit-tests a bar and writes that time's value into lblSeleccion. A repeating timer checks
' the last drawn point while the picker shows today.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Color
Imports DevExpress.Utils
Imports System.Drawing.Printing
Public Class sxfrQH_LineaBase_Semanal
    ''' <summary>
    ''' Set from the key in Form_Load, so any value given earlier through IDCliente is replaced when
    ''' the form loads.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Public Property PanelNumber As Integer = 0
    ''' <summary>
    ''' Grouping whose rows CambiaDia requests; CambiaDia_EstableceMaximo and CambiaDia_ObtenerQH
    ''' leave the chart untouched when it is 0 or less.
    ''' </summary>
    Private _IDAgrupacion As Integer = 0
    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal Value As Integer)
            _IDAgrupacion = Value
        End Set
    End Property
    ''' <summary>
    ''' Maps to the form's Text, which ObtenerDatatableDeDatos also uses as the name of the exported
    ''' table.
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
    ''' Key under which the form sits in cllFormsAbiertos_OtrosNoVinculados; Form_Load also derives
    ''' the client id from it, so it must be set before the form loads.
    ''' </summary>
    Private m_Key As String = ""
    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Called from FormClosed; removes the entry only when the key is non-empty and present. And
    ''' evaluates both operands, so Contains runs even for an empty key.
    ''' </summary>
    Public Sub CerrarVentana()
        If (m_Key <> "") And (cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key)) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub
    ''' <summary>
    ''' The order matters: titles and series are reset, the selection strip is built, and only then
    ''' does the picker move and CambiaDia run.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)


        ' The chart titles and legend texts come from hidden labels, so they can be edited on the
        ' labels.
        Me.ChartControl.Titles.Item(0).Text = lblTitulo1.Text
        Me.ChartControl.Titles.Item(1).Text = lblTitulo2.Text
        Me.ChartControl.Titles.Item(2).Text = lblTitulo3.Text
        Me.ChartControl.Series.Item("Exceso").LegendText = Me.lblSerie1.Text
        Me.ChartControl.Series.Item("Ahorro").LegendText = Me.lblSerie2.Text
        Me.ChartControl.Series.Item("Exceso").Points.Clear()
        Me.ChartControl.Series.Item("Ahorro").Points.Clear()

        dteFecha.Properties.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_FECHA
        dteFecha.Properties.EditFormat.FormatString = dteFecha.Properties.DisplayFormat.FormatString
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        lblSeleccion.Text = ""
        Dim iELIMINAR As Integer = 0
        iELIMINAR = 0 + (12)
        Dim iAnchoGrafico As Integer
        iAnchoGrafico = Me.Width - iELIMINAR

        ' VaciarDatos clears every strip on both axes, so the selection strip must be added after
        ' this call or it would be removed at once.
        VaciarDatos()
        ' ¿Fecha actual?
        StrVertical_Centro = New Strip
        CType(StrVertical_Centro, System.ComponentModel.ISupportInitialize).BeginInit()
        Dim minLimit As Date, maxLimit As Date
        ' The strip covers the current picker day from 00:00 to 23:45 (23 * 60 + 45 = 1425
        ' minutes); it is sized before the picker is moved and is left hidden.
        minLimit = dteFecha.DateTime.Date.AddMinutes(0)
        maxLimit = dteFecha.DateTime.Date.AddMinutes((23 * 60) + 45)
        StrVertical_Centro.MinLimit.AxisValue = minLimit
        StrVertical_Centro.MaxLimit.AxisValue = maxLimit
        ' An alpha of 70 makes the strip translucent, so bars stay visible behind it.
        StrVertical_Centro.Color = Color.FromArgb(70, 65, 105, 225)
        StrVertical_Centro.ShowInLegend = False
        StrVertical_Centro.Name = "Seleccion"
        CType(StrVertical_Centro, System.ComponentModel.ISupportInitialize).EndInit()
        Dim xyd As XYDiagram = ChartControl.Diagram
        StrVertical_Centro.Visible = False
        xyd.AxisX.Strips.Add(StrVertical_Centro)
        ' When this assignment changes the value, EditValueChanged calls CambiaDia, and that first
        ' call only clears bPRIMER_CAMBIO_DIA; the explicit call below then does the load. If the
        ' value does not change, the call below is the first one and loads nothing.
        dteFecha.DateTime = DamePrimeroOUltimo_DeSemana(Now.Date, True)
        CambiaDia()
    End Sub
    ''' <summary>
    ''' Only the mouse X is used. Y is fixed at 87 pixels above the chart bottom, so the hit test
    ''' finds the bar under the cursor's column at any height.
    ''' </summary>
    Private Sub ChartControl_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove
        Dim Diag As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)
        Dim chi As ChartHitInfo
        Dim spBuscarEsta As SeriesPoint

        Dim X As Integer = e.X
        Dim Y As Integer = e.Y
        Y = ChartControl.Height - 87 'TXTALTO

        ' Hit testing is switched on only for this one call and then switched off again.
        ChartControl.RuntimeHitTesting = True
        chi = ChartControl.CalcHitInfo(X, Y)
        ChartControl.RuntimeHitTesting = False
        spBuscarEsta = chi.SeriesPoint

        ' Off any bar, both the label and TITULO_ACTUAL are cleared, so the next hover rewrites
        ' the label even if its text is the same.
        If Not spBuscarEsta Is Nothing Then
            DrawPoint(chi)
        Else
            TITULO_ACTUAL = ""
            lblSeleccion.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Adds a constant line at Y = 4.5 and a Y strip from 7.5 to 15, both shown in the legend, and
    ''' styles the legend; VaciarDatos clears both kinds of element again.
    ''' </summary>
    Private Sub BRRAME_Leyenda()
        Dim constantLine As ConstantLine = New ConstantLine("Constant Line 1")
        Dim chartControl1 As DevExpress.XtraCharts.ChartControl = Me.ChartControl

        CType(chartControl1.Diagram, XYDiagram).AxisY.ConstantLines.Add(constantLine)

        constantLine.AxisValue = 4.5

        Dim myStrip As Strip = New Strip("Strip 1")
        CType(chartControl1.Diagram, XYDiagram).AxisY.Strips.Add(myStrip)

        myStrip.MaxLimit.AxisValue = 15
        myStrip.MinLimit.AxisValue = 7.5

        myStrip.ShowInLegend = True
        constantLine.ShowInLegend = True
        constantLine.LegendText = "Some Threshold"

        With chartControl1.Legend
            .Visible = True
            .AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
            .AlignmentVertical = LegendAlignmentVertical.Top
            .Direction = LegendDirection.LeftToRight
            .EquallySpacedItems = True
            .HorizontalIndent = 4
            .VerticalIndent = 4
            .TextOffset = 4
            .MaxHorizontalPercentage = 50
            .MaxVerticalPercentage = 50
            .MarkerVisible = True
            .MarkerSize = New Size(20, 20)
            .BackColor = Color.LightBlue
            .FillStyle.FillMode = FillMode.Empty
            .Border.Color = Color.DarkBlue
            .Border.Thickness = 2
            .Border.Visible = True
            .Shadow.Visible = True
            .Shadow.Color = Color.LightGray
            .Shadow.Size = 2
            .Antialiasing = False
            ' Keeps the form's own font family and only sets the size and weight.
            .Font = New Font(Font.FontFamily.Name, 9, FontStyle.Bold)
            .TextColor = Color.DarkBlue
        End With
    End Sub
    ''' <summary>
    ''' Title 0 becomes the seven-day range from the picker date to six days later, so a Monday
    ''' gives Monday to Sunday. The first letter is upper-cased because the formatted day may start
    ''' in lower case. Titles 1 and 2 are emptied until CargaConsumos fills them.
    ''' </summary>
    Private Sub VaciarTitulos()
        Dim sFecha1 As String, sFecha2 As String
        With dteFecha.DateTime
            sFecha1 = .Date.ToString(FMT_DIA_Y_FECHA)
            sFecha2 = .Date.AddDays(6).ToString(FMT_DIA_Y_FECHA)
        End With
        sFecha1 = sFecha1.Substring(0, 1).ToUpper + sFecha1.Substring(1)
        sFecha2 = sFecha2.Substring(0, 1).ToUpper + sFecha2.Substring(1)
        Me.ChartControl.Titles.Item(0).Text = String.Format(sTituloChart_Fecha, sFecha1, sFecha2)

        Me.ChartControl.Titles.Item(1).Text = ""
        Me.ChartControl.Titles.Item(2).Text = ""
    End Sub
    ''' <summary>
    ''' Full reset: titles, all strips on both axes, the Y constant lines and the points of both
    ''' series.
    ''' </summary>
    Private Sub VaciarDatos()
        VaciarTitulos()

        Dim xyd As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)

        xyd.AxisY.Strips.Clear()
        xyd.AxisX.Strips.Clear()
        xyd.AxisY.ConstantLines.Clear()

        Me.ChartControl.Series.Item("Exceso").Points.Clear()
        Me.ChartControl.Series.Item("Ahorro").Points.Clear()
    End Sub
    ''' <summary>
    ''' The arrow buttons move the picker by one day, not one week; each move raises
    ''' EditValueChanged and reloads through CambiaDia.
    ''' </summary>
    Private Sub dteFecha_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dteFecha.ButtonClick
        Select Case e.Button.Kind
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Left
                ' Restamos 1 dia
                dteFecha.DateTime = dteFecha.DateTime.AddDays(-1)
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Right
                ' Sumamos 1 dia
                dteFecha.DateTime = dteFecha.DateTime.AddDays(1)
        End Select
    End Sub
    Private bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' The first call on the form only clears bPRIMER_CAMBIO_DIA. Later calls load the picker date,
    ''' but only while fMainForm.EXISTE_CONEXION is true.
    ''' </summary>
    Private Sub CambiaDia()
        If Not bPRIMER_CAMBIO_DIA Then
            If Not fMainForm.EXISTE_CONEXION Then Exit Sub
            CambiaDia(dteFecha.DateTime)
        End If
        bPRIMER_CAMBIO_DIA = False
    End Sub
    Private Sub dteFecha_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteFecha.EditValueChanged
        CambiaDia()
    End Sub
    ''' <summary>
    ''' False while CambiaDia_ObtenerQH fills the series and true afterwards.
    ''' </summary>
    Private bCargarQH As Boolean = False
    ''' <summary>
    ''' Upper Y value shared by CambiaDia_EstableceMaximo and CambiaDia_ObtenerQH; it carries over
    ''' from one load to the next unless one of them raises or sets it.
    ''' </summary>
    Private dMaximo_Grafico As Double = 1
    Private dMinimo_Grafico As Double = -1
    ''' <summary>
    ''' When it has rows, CustomDrawSeriesPoint paints positive bars with the hour colour from
    ''' cColores; when it is empty, the bars keep their default look.
    ''' </summary>
    Private _Franjas As New DataTable
    Private dtQH As New DataTable
    Private dc As DataColumn
    ''' <summary>
    ''' MuestraDatos multiplies the hovered value by this to get the shown price; it starts at 0.
    ''' </summary>
    Private dCosteKWH As Double = 0
    Private sTipSeleccion As String = ""
    ''' <summary>
    ''' Loads one week starting at dDia. The timer is started, or restarted so its interval counts
    ''' from now. The picker is disabled during the load, and the series are emptied before the
    ''' request.
    ''' </summary>
    Private Sub CambiaDia(ByVal dDia As DateTime)
        Me.Cursor = Cursors.WaitCursor
        bActualizandoGraficoQH = True
        If Not tmrRepedirQH.Enabled Then
            tmrRepedirQH.Enabled = True
        Else
            tmrRepedirQH.Stop()
            tmrRepedirQH.Start()
        End If
        Me.Cursor = Cursors.WaitCursor
        dteFecha.Enabled = False
        ' Time of day is dropped, so 10:30 on a day becomes 00:00 and the request covers exactly
        ' seven days.
        dDia = New Date(dDia.Year, dDia.Month, dDia.Day) 'Quito la hora de la fecha, si trajera.
        VaciarTitulos()
        Dim dPotenciaContratada_EnFranjas As Double
        dPotenciaContratada_EnFranjas = 0
        Dim bMaximoCambiado As Boolean = False
        ChartControl.BeginInit()
        Me.ChartControl.Series.Item("Exceso").Points.Clear()
        Me.ChartControl.Series.Item("Ahorro").Points.Clear()
        ChartControl.EndInit()
        Me.Cursor = Cursors.WaitCursor
        Dim nMaximo As Double = 0
        Dim dMAXIMO_DIA As Double = 0 ' 2012-09-20
        If fMainForm.tcpCliente.Connected Then
            Dim iCont As Integer
            ' Up to three requests. The loop stops at the first non-Nothing table, empty or not,
            ' or as soon as the connection drops.
            For iCont = 1 To 3
                dtQH = COMM_GET_PideQH_LB(IDAgrupacion, dDia, dDia.AddDays(7))
                If Not dtQH Is Nothing Then
                    If dtQH.Rows.Count > 0 Then
                        Exit For
                    ElseIf dtQH.Rows.Count = 0 Then
                        Exit For
                    End If
                End If
                If Not fMainForm.tcpCliente.Connected Then
                    Exit For
                End If
            Next

            ' With no table, the chart keeps its cleared series and only the axis range and titles
            ' are updated.
            If dtQH IsNot Nothing Then


                ' The maximum must come before the points: CambiaDia_ObtenerQH then only raises
                ' dMaximo_Grafico when a value exceeds it.
                CambiaDia_EstableceMaximo(dPotenciaContratada_EnFranjas, bMaximoCambiado)
                bCargarQH = False
                CambiaDia_ObtenerQH(IDAgrupacion, dDia, bMaximoCambiado)


                bCargarQH = True
            End If
        End If

        ChartControl.BeginInit()


        ChartControl.Series.Item("Exceso").Visible = True
        ChartControl.Series.Item("Ahorro").Visible = True
        ' The X axis spans seven days minus one quarter hour; from Monday 00:00 it ends at Sunday
        ' 23:45, the start of the last 15-minute bar.
        With CType(ChartControl.Diagram, XYDiagram).AxisX.Range
            .MinValue = dDia
            .MaxValue = dDia.AddDays(7).AddMinutes(-15)
        End With
        ' When positive, the Y constant lines are replaced by a red dashed line at that value.
        ' Below 50 the legend gets three decimals: 12.3456 shows as "12.346", while 75 shows as
        ' "75.00".
        If dMAXIMO_DIA > 0 Then
            Dim myConstantLine As ConstantLine = Nothing
            Dim xyd As XYDiagram = CType(ChartControl.Diagram, XYDiagram)
            If xyd IsNot Nothing Then
                xyd.AxisY.ConstantLines.Clear()
            End If
            Dim sFormateoMaxQH As String = "#,##0.00"
            If dMAXIMO_DIA < 50 Then
                sFormateoMaxQH &= "0"
            End If
            Dim sMAX_QH As String = String.Format(My.Resources.UserMessages.DATA_MULTIQH_LeyendaControl, dMAXIMO_DIA.ToString(sFormateoMaxQH))
            myConstantLine = New ConstantLine("MAX", dMAXIMO_DIA)
            myConstantLine.LineStyle.DashStyle = DashStyle.Dash
            myConstantLine.Color = Color.Red
            myConstantLine.LineStyle.Thickness = 1
            myConstantLine.ShowInLegend = True
            myConstantLine.LegendText = sMAX_QH
            myConstantLine.Title.Visible = False
            CType(ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(myConstantLine)
        End If
        ChartControl.RefreshData()
        ChartControl.EndInit()

        bActualizandoGraficoQH = False
        ' The picker is re-enabled only here, so a date edit cannot start a second load while one
        ' is running.
        dteFecha.Enabled = True
        Me.Cursor = Cursors.Default
        ' Writes the selection label for 00:00 of the picker date, so it shows a value before any
        ' hover.
        ConstantLine_Recoloca()
    End Sub
    ''' <summary>
    ''' Scans Extra_kW for the largest value and sets the Y maximum 10% above it, so a peak of 40
    ''' gives 44. If no value is above 0, the axis and dMaximo_Grafico keep their previous values.
    ''' </summary>
    Private Sub CambiaDia_EstableceMaximo(ByVal dPotenciaContratada_EnFranjas As Double, ByRef bMaximoCambiado As Boolean)
        If (dtQH IsNot Nothing) AndAlso (_IDAgrupacion > 0) Then
            ChartControl.BeginInit()

            Dim dMaximo As Double = 0
            Dim sColumn As String
            Dim dValor As Double
            Dim dRow As DataRow
            sColumn = "Extra_kW"
            For Each dRow In dtQH.Rows
                dValor = dRow.Item(sColumn)
                If dValor > dMaximo Then
                    dMaximo = dValor
                End If
            Next


            If dMaximo > 0 Then
                Dim xyd As XYDiagram
                xyd = CType(Me.ChartControl.Diagram, XYDiagram)
                If xyd IsNot Nothing Then

                    dMaximo_Grafico = dMaximo * 1.1
                    xyd.AxisY.Range.MaxValue = dMaximo_Grafico
                    bMaximoCambiado = True
                End If
            End If
            ChartControl.EndInit()
        End If
    End Sub

    ''' <summary>
    ''' Sets title 0 to the week's dates in FMT_FECHA, then fills both series one point per row. The
    ''' Y maximum grows whenever a value exceeds it, and CargaConsumos runs last. Any exception is
    ''' logged, and the rows after it are not drawn.
    ''' </summary>
    Private Sub CambiaDia_ObtenerQH(ByVal IDAgrupacion As Integer, ByVal dDia As Date, ByVal bMaximoCambiado As Boolean)
        If dtQH IsNot Nothing Then
            ChartControl.BeginInit()
            If _IDAgrupacion > 0 Then
                Dim sFecha1 As String = dDia.ToString(FMT_FECHA)
                Dim sFecha2 As String = dDia.AddDays(6).ToString(FMT_FECHA)
                ChartControl.Titles.Item(0).Text = String.Format(sTituloChart_Fecha, sFecha1, sFecha2)


                '*** Chart - QH ***
                Try
                    Dim bRelleno As Boolean = False
                    ' An empty table is drawn as is. A single row dated 1 January 2000, or one
                    ' without a valid date, is treated as a placeholder and removed.
                    If dtQH.Rows.Count = 0 Then
                    ElseIf dtQH.Rows.Count = 1 Then
                        If IsDate(dtQH.Rows(0).Item("FechaHora")) Then
                            If dtQH.Rows(0).Item("FechaHora") = New Date(2000, 1, 1) Then
                                ' Borramos este QH, que es sintético:
                                dtQH.Rows.RemoveAt(0)
                                bRelleno = True
                            End If
                        Else
                            dtQH.Rows.RemoveAt(0)
                            bRelleno = True
                        End If
                    End If
                    ' Replaces the placeholder with 24 * 4 * 7 = 672 zero rows, one every 15
                    ' minutes from dDia, so an empty week still shows its time axis.
                    If bRelleno Then ' Rellenamos para que al menos se muestre vacio el día.
                        Dim dRow As DataRow
                        For L As Integer = 0 To (24 * 4 * 7) - 1
                            dRow = dtQH.NewRow
                            dRow.Item("FechaHora") = dDia.AddMinutes(L * 15)
                            dRow.Item("Extra_Kw") = 0
                            dRow.Item("Ahorro_Kw") = 0
                            dtQH.Rows.Add(dRow)
                        Next
                    End If
                    If dMaximo_Grafico <> 0 Then

                        ' Uses the first secondary Y axis, so the diagram must have one; otherwise
                        ' the exception is caught below and no points are added.
                        CType(ChartControl.Diagram, XYDiagram).SecondaryAxesY.Item(0).Range.MaxValue = dMaximo_Grafico
                    End If


                    Dim LabelSeries1 As SideBySideBarSeriesLabel
                    Dim LabelSeries2 As SideBySideBarSeriesLabel


                    Dim PO As PointOptions
                    Dim dtFechaHora As Date
                    Dim dExtra_kW As Double
                    Dim dAhorro_kW As Double
                    Dim dConsumo As Double
                    ' A row without a valid date is placed at 1 January 2000, and non-numeric
                    ' values count as 0. Both series get one point each at the same time.
                    For Each dRow As DataRow In dtQH.Rows
                        dtFechaHora = New Date(2000, 1, 1) 'Sin datos...
                        dExtra_kW = 0
                        dConsumo = 0
                        If IsDate(dRow.Item("FechaHora")) Then
                            dtFechaHora = CDate(dRow.Item("FechaHora"))
                        End If
                        If IsNumeric(dRow.Item("Extra_Kw")) Then
                            dExtra_kW = dRow.Item("Extra_Kw")
                        End If
                        dAhorro_kW = 0
                        If IsNumeric(dRow.Item("Ahorro_Kw")) Then
                            dAhorro_kW = dRow.Item("Ahorro_Kw")
                        End If
                        dConsumo = dExtra_kW


                        Dim sp As SeriesPoint
                        sp = New SeriesPoint(dtFechaHora, New Object() {dConsumo})
                        Me.ChartControl.Series.Item("Exceso").Points.AddRange(New SeriesPoint() {sp})
                        Me.ChartControl.Series.Item("Ahorro").Points.AddRange(New SeriesPoint() {New SeriesPoint(dtFechaHora, New Object() {dAhorro_kW})})
                        ' The new maximum is the value plus 5%, rounded up to a whole number: 47.3
                        ' gives 49.665, then 50, while 40 gives exactly 42 and stays 42. The
                        ' maximum only grows here.
                        If dConsumo > dMaximo_Grafico Then
                            'Ajuste de maximo del Eje-Y
                            Dim dDecimales As Double
                            Dim dEnteros As Double
                            dDecimales = dConsumo + (dConsumo * 0.05)
                            dEnteros = Int(dDecimales)
                            If (dDecimales <> dEnteros) Then
                                dEnteros += 1
                            End If
                            dMaximo_Grafico = dEnteros
                            CType(ChartControl.Diagram, XYDiagram).AxisY.Range.MaxValue = dMaximo_Grafico
                        End If
                    Next
                    CargaConsumos()
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_LineaBase_Semanal", "CambiaDia_ObtenerQH", "Cargando QHs", "", ex.Message)
                End Try
                ChartControl.Series.Item("Exceso").Visible = True

                ConstantLine_Recoloca()
            End If
            ChartControl.EndInit()
        End If
    End Sub
    Private Sub CargaConsumos()
        CargaConsumos(False)
    End Sub
    ''' <summary>
    ''' With bDatosACero false, title 2 shows the per-row averages and title 1 the totals. Each
    ''' average is the total divided by the row count, with a divisor of 1 for an empty table, so
    ''' the averages are then 0. The zero text TXT_QH_Multi_Linea3_A0 appears only when both
    ''' averages are NaN. OPC_INI_MostrarEuros decides whether the euro amounts appear. With
    ''' bDatosACero true, both totals stay 0, and title 1 shows zero totals.
    ''' </summary>
    Private Sub CargaConsumos(ByVal bDatosACero As Boolean)
        Dim dKW As Double = 0
        Dim dEuros As Double = 0
        Dim dHoras As Double = 0
        Dim sDecimales As String = DecimalesSegunValor(0)
        Dim sDeciEuros As String = DecimalesEuros(0)
        Dim sDeciEuros2 As String = DecimalesEuros(0)
        With dteFecha.DateTime
            Dim dFecha As Date = .Date
            Dim sTMP As String

            Dim dMultiplicar As Double = 0

            Dim bTodoAceros As Boolean = True
            If bDatosACero = False Then

                Dim dCuentaValores As Double = 0
                ObtenerConsumos(dKW, dEuros, dCuentaValores)

                dMultiplicar = dCuentaValores
                If dMultiplicar = 0 Then
                    dMultiplicar = 1
                End If

                Dim dConsumo As Double
                ' For example, 672 rows with Energia summing to 336 give an average of 0.5 per
                ' row.
                dConsumo = dKW / dMultiplicar
                Dim dTotalEuros As Double
                dTotalEuros = dEuros / dMultiplicar
                Dim sConsumoPromedio As String
                sConsumoPromedio = ""
                If Not Double.IsNaN(dConsumo) Then
                    bTodoAceros = False
                    sConsumoPromedio = dConsumo.ToString(sDecimales)
                End If
                Dim sCostesPromedio As String
                sCostesPromedio = ""
                If Not Double.IsNaN(dTotalEuros) Then
                    bTodoAceros = False
                    sCostesPromedio = String.Format(FMT_FormatString_Moneda, dTotalEuros)
                End If
                If bTodoAceros Then
                    sTMP = TXT_QH_Multi_Linea3_A0
                Else
                    If OPC_INI_MostrarEuros Then
                        sTMP = String.Format(TXT_QH_Multi_Linea3, sConsumoPromedio, sCostesPromedio)
                    Else
                        sTMP = String.Format(TXT_QH_Multi_Linea3_SinEuros, sConsumoPromedio)
                    End If
                End If

                Me.ChartControl.Titles.Item(2).Text = sTMP

            Else
                Me.ChartControl.Titles.Item(2).Text = TXT_QH_Multi_Linea3_A0
            End If


            Dim sCosteTotal As String
            sCosteTotal = String.Format(FMT_FormatString_Moneda, dEuros)

            If OPC_INI_MostrarEuros Then
                sTMP = String.Format(TXT_QH_Multi_Linea2, TXT_GastoTOTAL, dKW.ToString(sDecimales), sCosteTotal)
            Else
                sTMP = String.Format(TXT_QH_Multi_Linea2_SinEuros, TXT_GastoTOTAL, dKW.ToString(sDecimales))
            End If
            Me.ChartControl.Titles.Item(1).Text = sTMP
        End With
    End Sub
    ''' <summary>
    ''' Every row adds to the count, even those whose Energia or Coste is not numeric. A filler week
    ''' of 672 rows without those columns set therefore gives 672 rows and totals of 0.
    ''' </summary>
    Private Sub ObtenerConsumos(ByRef dKW As Double, ByRef dEuros As Double, ByRef dCuentaValores As Double)
        dKW = 0
        dEuros = 0
        dCuentaValores = 0
        ' TypeName returns "Nothing" for a null table, so totals stay 0. Otherwise a row's Energia
        ' or Coste that is not numeric adds nothing.
        If TypeName(dtQH) = "DataTable" Then
            Dim drCosteTotalDia As DataRow
            For Each drCosteTotalDia In dtQH.Rows
                If IsNumeric(drCosteTotalDia.Item("Energia")) Then dKW += drCosteTotalDia.Item("Energia")
                If IsNumeric(drCosteTotalDia.Item("Coste")) Then dEuros += drCosteTotalDia.Item("Coste")
                dCuentaValores += 1
            Next
        End If
    End Sub
    Private dKW(95) As Double
    Private iSplit As Integer = 140
    ''' <summary>
    ''' Bar colours looked up by QH_Desde_Hora of the point's time; the array has 96 entries (0 to
    ''' 95), so any other index throws.
    ''' </summary>
    Private cColores(95) As Color
    Private dtModelo As DataTable
    Private sNombreConsumoSinDefinir As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Private sTituloHorasConsumo As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Private sTCS_Horas As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Horas
    Private sTCS_Consumo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Consumo
    ''' <summary>
    ''' Format with two placeholders, filled with the first and seventh day of the shown week.
    ''' </summary>
    Private sTituloChart_Fecha As String = My.Resources.UserMessages.DATA_MULTIQH_DefinicionDeSemana
    ''' <summary>
    ''' Both series follow the same rule. A bar with a value above 0 gets a left-to-right gradient
    ''' from its hour colour to that colour darkened twice, with a border darkened once. Bars at 0
    ''' or below, and all bars while _Franjas is empty, keep the series' default drawing.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint

        Dim sSerie As Series
        sSerie = e.Series 'Serie

        Dim dtFechaHora As Date
        dtFechaHora = e.SeriesPoint.DateTimeArgument

        Dim nHoraBuscada As Integer
        nHoraBuscada = QH_Desde_Hora(dtFechaHora)
        Dim cColorHora As Color
        cColorHora = cColores(nHoraBuscada)


        Dim cColor As Color
        Dim cColor2 As Color
        Dim cBordeBarra As Color
        Dim cBordeBarra2 As Color

        Dim dtFranjas As DataTable
        dtFranjas = _Franjas

        Dim bGris As Boolean = True
        Dim cColorGris As Color = Color.Gray
        Dim nValor As Double = 0
        If sSerie.Name = "Exceso" Then

            dtFranjas = _Franjas
            bGris = True
            cColorGris = Color.Gray
            nValor = 0
            ' The hour colour and the point value are read only when _Franjas has rows; otherwise
            ' nValor stays 0, so the fill below is skipped.
            If (_Franjas IsNot Nothing) AndAlso (_Franjas.Rows.Count > 0) Then
                Dim xyd As XYDiagram
                xyd = CType(ChartControl.Diagram, XYDiagram)
                If xyd IsNot Nothing Then
                    cColorGris = cColorHora
                    bGris = False
                    Try
                        With e
                            nValor = .SeriesPoint.Values(0)
                        End With
                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrQH_LineaBase_Semanal", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo EXCESO", "", ex.Message)
                    End Try
                End If
            End If
            If nValor > 0 Then
                If bGris Then
                    cColor2 = cColorGris
                    cColor = OscureceColor(OscureceColor(cColorGris))
                Else
                    cColor = cColorGris
                    cColor2 = OscureceColor(OscureceColor(cColorGris))
                End If

                cBordeBarra = OscureceColor(cColorGris)

                ' The cast works for bar views, which both series must use here, since the options
                ' are used directly after it.
                Dim drawOptions As BarDrawOptions = TryCast(e.SeriesDrawOptions, BarDrawOptions)
                drawOptions.FillStyle.FillMode = FillMode.Gradient

                Dim Options As RectangleGradientFillOptions = TryCast(drawOptions.FillStyle.Options, RectangleGradientFillOptions)
                Options.Color2 = cColor2
                If bGris Then
                    Options.GradientMode = RectangleGradientMode.LeftToRight
                Else
                    Options.GradientMode = RectangleGradientMode.LeftToRight
                End If

                drawOptions.Color = cColor
                drawOptions.Border.Color = cBordeBarra

            End If
        ElseIf sSerie.Name = "Ahorro" Then

            dtFranjas = _Franjas
            bGris = True
            cColorGris = Color.Gray
            nValor = 0
            If (_Franjas IsNot Nothing) AndAlso (_Franjas.Rows.Count > 0) Then
                Dim xyd As XYDiagram
                xyd = CType(ChartControl.Diagram, XYDiagram)
                If xyd IsNot Nothing Then
                    cColorGris = cColorHora
                    bGris = False
                    Try
                        With e
                            nValor = .SeriesPoint.Values(0)
                        End With
                    Catch ex As Exception
                        DBG_Excepcion(False, "sxfrQH_LineaBase_Semanal", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo EXCESO", "", ex.Message)
                    End Try
                End If
            End If
            If nValor > 0 Then
                If bGris Then
                    cColor2 = cColorGris
                    cColor = OscureceColor(OscureceColor(cColorGris))
                Else
                    cColor = cColorGris
                    cColor2 = OscureceColor(OscureceColor(cColorGris))
                End If

                cBordeBarra = OscureceColor(cColorGris)

                Dim drawOptions As BarDrawOptions = TryCast(e.SeriesDrawOptions, BarDrawOptions)
                drawOptions.FillStyle.FillMode = FillMode.Gradient

                Dim Options As RectangleGradientFillOptions = TryCast(drawOptions.FillStyle.Options, RectangleGradientFillOptions)
                Options.Color2 = cColor2
                If bGris Then
                    Options.GradientMode = RectangleGradientMode.LeftToRight
                Else
                    Options.GradientMode = RectangleGradientMode.LeftToRight
                End If

                drawOptions.Color = cColor
                drawOptions.Border.Color = cBordeBarra

            End If

        End If
    End Sub
    Private cColorBarraOscura As Color = Color.Black
    ''' <summary>
    ''' The index is hour * 4 plus the number of 15-minute marks passed, so 13:40 gives 52 + 2 = 54.
    ''' It is only used to read a point of "Exceso" when the given value is negative. The label
    ''' shows the start time, the time 60 minutes later and value * dCosteKWH with the currency
    ''' symbol.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFechaQH As Date, ByVal dConsumo As Double)
        Try
            Dim dPrecioKWH As Double
            Dim sEuros As String
            Dim sFecha As String

            Dim nLinea1 As Integer
            Dim nLinea2 As Integer
            Dim nHoraBuscada As Integer

            nLinea1 = dFechaQH.ToString("HH")
            nLinea2 = dFechaQH.ToString("mm")
            nHoraBuscada = (nLinea1 * 4)
            If nLinea2 >= 15 Then
                nHoraBuscada += 1
            End If
            If nLinea2 >= 30 Then
                nHoraBuscada += 1
            End If
            If nLinea2 >= 45 Then
                nHoraBuscada += 1
            End If

            If dConsumo < 0 Then
                dConsumo = 0
                Dim serieBuscada As Series
                serieBuscada = ChartControl.Series("Exceso")
                Try
                    dConsumo = serieBuscada.Points(nHoraBuscada).Values(0)
                Catch ex As Exception

                End Try
            End If

            dPrecioKWH = dConsumo * dCosteKWH


            sEuros = DecimalesSegunValor(0)
            Dim sEuro2 As String
            sEuro2 = DecimalesEuros(dPrecioKWH)

            Dim sNueva As String
            ' Placeholders {0} and {1} are expected inside the two resource strings; {2} and {3}
            ' are the price and the currency symbol appended here.
            sNueva = sTCS_Horas & " " & sTCS_Consumo & ": {2} {3}"
            sNueva = String.Format(sNueva, dFechaQH.ToString(FMT_FECHA_Y_HORA), (dFechaQH.AddMinutes(60)).ToString(FMT_HORA), dPrecioKWH.ToString(sEuro2), FMT_Moneda_Simbolo)
            ' The label is written only when the text changes, so mouse moves within the same bar
            ' do not repaint it.
            If sNueva <> TITULO_ACTUAL Then
                TITULO_ACTUAL = sNueva
                lblSeleccion.Text = sNueva

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the selection label for the picker date at 00:00, using the first "Exceso" point in
    ''' the next hour.
    ''' </summary>
    Private Sub ConstantLine_Recoloca()
        Dim dValor As Double = -1
        Dim dMaximo As Double = -1
        ObtenerDatos(dteFecha.DateTime.Date, dValor, dMaximo)
    End Sub
    Private bAñadiendoQH As Boolean = False
    ''' <summary>
    ''' The timer switches itself off while working and back on at the end, so a slow tick cannot
    ''' overlap the next one. It acts only when the picker shows today, or yesterday during the
    ''' first 15 minutes after midnight.
    ''' </summary>
    Private Sub tmrRepedirQH_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRepedirQH.Tick
        tmrRepedirQH.Enabled = False
        Try
            If (dteFecha.DateTime.Date = Date.Today) Or (dteFecha.DateTime.Date = Date.Today.AddDays(-1) And (Now.Hour = 0 And Now.Minute < 15)) Then 'Si estamos en el dia de hoy.
                Dim SerieReal As Series = Nothing
                Try
                    SerieReal = ChartControl.Series("Exceso")
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_Linea_Semanal", "tmrRepedirQH_Tick", "sReal = ChartControl.Series...", "", ex.Message)

                End Try
                If SerieReal IsNot Nothing Then
                    Dim dHastaQue As Date
                    ' The next wanted time is the last point plus 15 minutes, or the picker date
                    ' when no points exist. A last point at 10:30 gives 10:45, which is passed on
                    ' only while it is still on the picker's day.
                    If SerieReal.Points.Count = 0 Then
                        dHastaQue = dteFecha.DateTime
                    Else
                        Dim iIndex As Integer
                        iIndex = SerieReal.Points.Count - 1
                        Dim spPunto As SeriesPoint
                        spPunto = SerieReal.Points(iIndex)

                        dHastaQue = spPunto.DateTimeArgument.AddMinutes(15)
                    End If
                    If dHastaQue.Date = dteFecha.DateTime.Date Then
                        PedirQHDesde(dHastaQue)
                    End If
                End If


            End If
        Catch ex As Exception

        End Try
        tmrRepedirQH.Enabled = True
    End Sub
    Private Sub PedirQHDesde(ByVal dDesde As Date)


    End Sub
    ''' <summary>
    ''' True while CambiaDia is reloading the chart.
    ''' </summary>
    Private bActualizandoGraficoQH As Boolean = False
    ''' <summary>
    ''' Makes the first CambiaDia() call on the form a no-op; see CambiaDia.
    ''' </summary>
    Private bPRIMER_CAMBIO_DIA As Boolean = True
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()

    End Sub

    ''' <summary>
    ''' A double click reloads the current date without changing it.
    ''' </summary>
    Private Sub dteFecha_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dteFecha.MouseDoubleClick
        CambiaDia()
    End Sub
    ''' <summary>
    ''' Expects the button's SuperToolTip to hold a title item at index 0 and a text item at index
    ''' 1, and shows them as a hint.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim mySuperTip As SuperToolTip
        Dim titleItem1 As ToolTipTitleItem
        Dim itemAyuda As ToolTipItem

        mySuperTip = Me.ToolTipController1.GetSuperTip(CType(btnAyuda, Control))
        titleItem1 = CType(mySuperTip.Items(0), ToolTipTitleItem)
        itemAyuda = CType(mySuperTip.Items(1), ToolTipItem)
        ToolTipController1.ShowHint(itemAyuda.Text, titleItem1.Text)

    End Sub
    ''' <summary>
    ''' Pressing on fbMDI starts a move drag-drop carrying the form itself.
    ''' </summary>
    Private Sub fbMDI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
    Private cl_Seleccion1 As ConstantLine
    Private cl_Seleccion2 As ConstantLine
    ''' <summary>
    ''' Last text written to lblSeleccion; MuestraDatos compares against it to skip identical
    ''' updates.
    ''' </summary>
    Private TITULO_ACTUAL As String = ""
    ''' <summary>
    ''' Turns the hit point into a chart date and shows data only inside the shown week, from the
    ''' picker date up to but not including seven days later. The exact hovered time is passed on,
    ''' not snapped to a quarter hour.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)

        Dim dc As DiagramCoordinates = CType(ChartControl.Diagram, XYDiagram).PointToDiagram(chi.HitPoint)

        Dim dTimeInicio As Date = dc.DateTimeArgument
        Dim dTimeHoy As Date = dteFecha.DateTime
        Dim dTimeFinal As Date = dTimeHoy.AddDays(7)

        If dTimeInicio >= dTimeHoy And dTimeInicio < dTimeFinal Then

            Dim dValor As Double = -1
            Dim dMaximo As Double = -1
            ObtenerDatos(dc.DateTimeArgument, dValor, dMaximo)
            Me.ChartControl.Refresh()

            lblSeleccion.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Takes the first "Exceso" point in the 60 minutes from dFecha; hovering at 10:07 picks the
    ''' 10:15 point. With no match, the -1 passed by the callers stays and is clamped to 0. Title 0
    ''' is reset and MuestraDatos writes the label.
    ''' </summary>
    Private Sub ObtenerDatos(ByRef dFecha As Date, ByVal dConsumo As Double, ByVal dMaximo As Double)
        Dim dPrecioKWH As Double = 0
        Dim dFechaMas15 As Date
        Dim dSumar As Double = 0
        dFechaMas15 = dFecha.AddMinutes(60)

        Dim serieBuscada As Series
        serieBuscada = ChartControl.Series("Exceso")
        Dim spBuscarEsta As SeriesPoint
        For Each spBuscarEsta In serieBuscada.Points

            Dim dBuscarEsta As Date
            dBuscarEsta = spBuscarEsta.DateTimeArgument
            If dBuscarEsta >= dFecha And dBuscarEsta < dFechaMas15 Then

                dConsumo = spBuscarEsta.Values(0)

                Exit For

            End If
        Next
        If dConsumo < 0 Then
            dConsumo = 0
        End If

        EstableceLabelDeFechas()
        MuestraDatos(dFecha, dConsumo)
    End Sub
    ''' <summary>
    ''' Same week title as VaciarTitulos. On each hover it replaces the FMT_FECHA title set by
    ''' CambiaDia_ObtenerQH with the day-and-date format.
    ''' </summary>
    Private Sub EstableceLabelDeFechas()

        Dim sFecha1 As String, sFecha2 As String
        With dteFecha.DateTime
            sFecha1 = .Date.ToString(FMT_DIA_Y_FECHA)
            sFecha2 = .Date.AddDays(6).ToString(FMT_DIA_Y_FECHA)
        End With
        sFecha1 = sFecha1.Substring(0, 1).ToUpper + sFecha1.Substring(1)
        sFecha2 = sFecha2.Substring(0, 1).ToUpper + sFecha2.Substring(1)
        Me.ChartControl.Titles.Item(0).Text = String.Format(sTituloChart_Fecha, sFecha1, sFecha2)
    End Sub
    ''' <summary>
    ''' Returns a copy of dtQH, so callers can change it without affecting the chart data, or an
    ''' empty table when there is no data. Either way the table is named after Caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dt As DataTable
            dt = New DataTable
            If dtQH IsNot Nothing Then
                dt = dtQH.Copy
            End If
            dt.TableName = Caption
            Return dt
        End Get
    End Property
    Private sConsumoXModelo As String = ""
    ''' <summary>
    ''' Form_Load overwrites this with the id taken from Key.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden strip on the X axis created in Form_Load for the selected day.
    ''' </summary>
    Private StrVertical_Centro As Strip
    ''' <summary>
    ''' Reapplies the title and text colours on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

End Class
