' Shows a week of quarter-hour energy predictions for one grouping as the bar series "Prediccion",
' with a lookup of weekly forecast formulas fetched for the client. On load the form reads the
' client ID from its key, fills the formula lookup, clears the chart, adds a hidden strip and sets
' the date editor; date, formula and double-click changes all funnel into CambiaDia. CambiaDia
' fetches the shared table dtQH for the grouping, start date and chosen formula, sizes the Y axis
' from its largest Energia, plots every row and writes the week's total into the second chart
' title. Moving the mouse over the chart hit-tests a bar and shows its hour range in lblSeleccion.
' The same dtQH feeds plotting, the total and the copy returned by ObtenerDatatableDeDatos.
Imports DevExpress.XtraCharts
Public Class sxfrQH_Prediccion

    ''' <summary>
    ''' Client whose forecast formulas fill the lookup; set in Form_Load from the key or through
    ''' IDCliente, and it must be above zero, together with _IDAgrupacion, for the lookup to be
    ''' filled.
    ''' </summary>
    Private m_IDCliente As Integer = 0

#Region " PropertyPage_Datos "

    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so the default is zero.
    ''' </summary>
    Property PanelNumber As Integer = Nothing
    ''' <summary>
    ''' Grouping sent to COMM_GET_PideQH_PrevisionSemanal; the lookup fill, the Y maximum and the
    ''' plotting step all do nothing unless it is above zero.
    ''' </summary>
    Private _IDAgrupacion As Integer = 0

    Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal Data As Integer)
            _IDAgrupacion = Data
        End Set
    End Property

#End Region

#Region " --- IFormularioHijo --- "

    ''' <summary>
    ''' Reads and writes the form's own Text, which also becomes the TableName of the exported
    ''' table.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

    ''' <summary>
    ''' Entry of this form in cllFormsAbiertos_OtrosNoVinculados and source of the client ID, so it
    ''' must be set before the form loads.
    ''' </summary>
    Dim m_Key As String = ""

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property

#End Region

    Dim bPrimerSegundo As Boolean = True
    ''' <summary>
    ''' Set to False while CambiaDia_ObtenerQH runs and back to True once it returns.
    ''' </summary>
    Dim bCargarQH As Boolean = False
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    Public Sub CerrarVentana()
        ' Removes the entry only when a key was assigned and is still registered, so closing a
        ' form with no key, or one already removed, changes nothing.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub
    ''' <summary>
    ''' Order matters here: the client ID is needed by the lookup fill, VaciarDatos must clear the
    ''' axis strips before the selection strip is added, and the date must be set before the first
    ''' data load.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        ' These two titles are overwritten again by VaciarDatos below; the chart needs at least
        ' three titles because VaciarTitulos writes index 2.
        ChartControl.Titles(0).Text = lblTitulo1.Text
        ChartControl.Titles(1).Text = lblTitulo2.Text

        ChartControl.Series("Prediccion").LegendText = lblSerie1.Text

        Me.ChartControl.Series!Prediccion.Points.Clear()

        dteFecha.Properties.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_FECHA
        ' The edit format copies the display format so a typed date and a shown date use the same
        ' pattern.
        dteFecha.Properties.EditFormat.FormatString = dteFecha.Properties.DisplayFormat.FormatString

        ' Must come before the lookup fill, which skips everything while m_IDCliente is not above
        ' zero.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)


        LOAD_ObtenerPrediccionesSemanales()

        lblSeleccion.Text = ""

        Dim iLeft As Integer = 0
        iLeft = 12
        Dim iAncho As Integer = Me.Width - iLeft
        VaciarDatos()

        ' The strip's limits are set between BeginInit and EndInit so they are applied together;
        ' it spans the date currently in dteFecha, before the date is changed at the end of this
        ' method.
        Me.StrVertical_Centro = New Strip
        DirectCast(StrVertical_Centro, System.ComponentModel.ISupportInitialize).BeginInit()
        Dim dHoraMedia As Date = dteFecha.DateTime.Date.AddMinutes(0)
        ' 23 * 60 + 45 = 1425 minutes, so the strip ends at 23:45, the start of the day's last
        ' quarter hour.
        Dim dHoraFin As Date = dteFecha.DateTime.Date.AddMinutes(23 * 60 + 45)

        Me.StrVertical_Centro.MinLimit.AxisValue = dHoraMedia
        Me.StrVertical_Centro.MaxLimit.AxisValue = dHoraFin
        ' Alpha 70 of 255 keeps the strip see-through over the bars.
        Me.StrVertical_Centro.Color = Color.FromArgb(70, 65, 105, 225)
        Me.StrVertical_Centro.ShowInLegend = False
        Me.StrVertical_Centro.Name = "Seleccion"
        DirectCast(StrVertical_Centro, System.ComponentModel.ISupportInitialize).EndInit()

        Dim diag As XYDiagram = ChartControl.Diagram
        StrVertical_Centro.Visible = False

        ' Added after VaciarDatos cleared the X-axis strips, so it is not lost; it stays hidden.
        diag.AxisX.Strips.Add(Me.StrVertical_Centro)
        ' When this changes the date, EditValueChanged calls CambiaDia, which only clears the
        ' first-call flag, so the explicit CambiaDia below is the one that loads the week.
        dteFecha.DateTime = DamePrimeroOUltimo_DeSemana(Now.Date, True)

        Me.CambiaDia()
    End Sub

    ''' <summary>
    ''' Fills the formula lookup: a placeholder with IDPrevision 0 comes first, then one entry per
    ''' row returned for the client, showing only Nombre in the drop-down.
    ''' </summary>
    Private Sub LOAD_ObtenerPrediccionesSemanales()
        Me.Cursor = Cursors.WaitCursor
        lueFormula.Properties.DataSource = Nothing
        lueFormula.Properties.Columns.Clear()

        ' With no grouping or client the lookup is left with no data source and no columns.
        If _IDAgrupacion > 0 And m_IDCliente > 0 Then
            Dim _tabla As DataTable = Nothing
            Dim _hs As New Hashtable
            ' The client ID travels as a string under the key "ID".
            _hs.Add("ID", m_IDCliente.ToString)
            _tabla = COMM_GET_PideTABLA("WEEKLYFORECASTS_BYCUSTOMER", _hs)

            Dim Lista As New PrevisionSemanalPorCliente()

            Dim pre_sem As New clsPrevisionSemanal()
            With pre_sem
                .IDPrevision = 0
                .Nombre = My.Resources.GUI.FORM_SeleccioneUnElemento
                .Expresion = ""
                .PorcentajeDiferencial = 0
            End With
            Lista.Add(pre_sem)

            ' Columns and data source are set only when rows come back; an empty or missing table
            ' leaves the lookup empty even though the placeholder was built.
            If Not _tabla Is Nothing AndAlso _tabla.Rows.Count > 0 Then
                For Each _r As DataRow In _tabla.Rows
                    pre_sem = New clsPrevisionSemanal
                    With pre_sem
                        ' Fields are taken by name from the columns ID, Name, Expression and Diff
                        ' of the returned table.
                        .IDPrevision = _r!ID
                        .Nombre = _r!Name
                        .Expresion = _r!Expression
                        .PorcentajeDiferencial = _r!Diff
                    End With
                    Lista.Add(pre_sem)
                Next

                lueFormula.Properties.DataSource = Nothing
                lueFormula.Properties.Columns.Clear()
                Dim Col As DevExpress.XtraEditors.Controls.LookUpColumnInfo

                ' Four columns are defined, and of them only the name column is visible; the rest
                ' travel with each entry for GetColumnValue.
                Col = New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                With Col
                    .Caption = "IDPrevision"
                    .FieldName = "ID"
                    .FormatType = DevExpress.Utils.FormatType.Numeric
                    .Visible = False
                End With
                lueFormula.Properties.Columns.Add(Col)


                Col = New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                With Col
                    .Caption = "Descr."
                    .FieldName = "Nombre"
                    .FormatType = DevExpress.Utils.FormatType.None
                    .Visible = True
                End With
                lueFormula.Properties.Columns.Add(Col)

                Col = New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                With Col
                    .Caption = "Exp."
                    .FieldName = "Expresion"
                    .FormatType = DevExpress.Utils.FormatType.None
                    .Visible = False
                End With
                lueFormula.Properties.Columns.Add(Col)


                Col = New DevExpress.XtraEditors.Controls.LookUpColumnInfo
                With Col
                    .Caption = "Dif."
                    .FieldName = "PorcentajeDiferencial"
                    .FormatType = DevExpress.Utils.FormatType.Numeric
                    .Visible = False
                End With
                lueFormula.Properties.Columns.Add(Col)


                lueFormula.Properties.DataSource = Lista
                lueFormula.Properties.DisplayMember = "Nombre"
                lueFormula.Properties.ValueMember = "IDPrevision"
                ' Lista always holds at least the placeholder, so this selects it, which makes
                ' CambiaDia ask for formula 0.
                If Lista.Count > 0 Then
                    lueFormula.EditValue = 0
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Finds the bar under the cursor's horizontal position and shows its hour range, or clears the
    ''' selection text when none is there.
    ''' </summary>
    Private Sub ChartControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove
        Dim Diag As XYDiagram = ChartControl.Diagram
        Dim X As Integer = e.X
        Dim Y As Integer = e.Y
        ' Y is fixed at 87 pixels above the chart's bottom edge, so the hit test uses only the
        ' mouse X and finds a bar whenever one rises past that row.
        Y = ChartControl.Height - 87

        ' Hit testing is on only for this one CalcHitInfo call.
        ChartControl.RuntimeHitTesting = True
        Dim hi As ChartHitInfo = ChartControl.CalcHitInfo(X, Y)
        ChartControl.RuntimeHitTesting = False

        Dim serPoint As DevExpress.XtraCharts.SeriesPoint = hi.SeriesPoint
        If Not serPoint Is Nothing Then
            DrawPoint(hi)
        Else
            ' Clearing TITULO_ACTUAL makes the next hit rewrite the label even if it shows the
            ' same hour as before.
            TITULO_ACTUAL = ""
            lblSeleccion.Text = ""
        End If



    End Sub

    Private Sub BRRAME_Leyenda()
        Dim lTH As New ConstantLine("Constant Line 1")
        CType(Me.ChartControl.Diagram, XYDiagram).AxisY.ConstantLines.Add(lTH)
        lTH.AxisValue = 4.5

        Dim stp As New Strip("Strip 1")
        CType(Me.ChartControl.Diagram, XYDiagram).AxisY.Strips.Add(stp)
        stp.MaxLimit.AxisValue = 15
        stp.MinLimit.AxisValue = 7.5
        stp.ShowInLegend = True

        lTH.ShowInLegend = True
        lTH.LegendText = "Some Threshold"

        With Me.ChartControl
            .Legend.Visible = True
            .Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
            .Legend.AlignmentVertical = LegendAlignmentVertical.Top

            .Legend.Direction = LegendDirection.LeftToRight

            .Legend.EquallySpacedItems = True


            .Legend.HorizontalIndent = 4
            .Legend.VerticalIndent = 4
            .Legend.TextOffset = 4


            '/// max value
            .Legend.MaxHorizontalPercentage = 50
            .Legend.MaxVerticalPercentage = 50

            .Legend.MarkerVisible = True
            .Legend.MarkerSize = New Size(20, 20)

            .Legend.BackColor = System.Drawing.Color.LightBlue

            .Legend.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty

            .Legend.Border.Color = System.Drawing.Color.DarkBlue
            .Legend.Border.Thickness = 2

            .Legend.Border.Visible = True

            .Legend.Shadow.Visible = True
            .Legend.Shadow.Color = System.Drawing.Color.LightGray
            .Legend.Shadow.Size = 2

            .Legend.Antialiasing = False

            .Legend.Font = New Font(Me.Font.FontFamily.Name, 9, FontStyle.Bold)

            .Legend.TextColor = Color.DarkBlue
        End With

    End Sub

    ''' <summary>
    ''' Resets title 0 to the week from the selected date to six days later, and empties titles 1
    ''' and 2.
    ''' </summary>
    Private Sub VaciarTitulos()
        Dim dFecha As Date = dteFecha.DateTime.Date
        Dim sFechaD As String = dFecha.ToString(FMT_DIA_Y_FECHA)
        ' AddDays(6) makes a seven-day span, e.g. a Monday start gives Monday to Sunday.
        Dim sFechaA As String = dFecha.AddDays(6).ToString(FMT_DIA_Y_FECHA)

        ' Uppercases only the first character of the formatted date; Substring(0, 1) needs a
        ' non-empty string.
        sFechaD = sFechaD.Substring(0, 1).ToUpper & sFechaD.Substring(1)
        sFechaA = sFechaA.Substring(0, 1).ToUpper & sFechaA.Substring(1)

        ChartControl.Titles(0).Text = String.Format(sTituloChart_Fecha, sFechaD, sFechaA)
        ChartControl.Titles(1).Text = ""
        ChartControl.Titles(2).Text = ""
    End Sub
    ''' <summary>
    ''' Clears both axes' strips, the Y-axis constant lines and all prediction points, and resets
    ''' the titles.
    ''' </summary>
    Private Sub VaciarDatos()
        VaciarTitulos()

        Dim Diag As XYDiagram = ChartControl.Diagram
        Diag.AxisY.Strips.Clear()
        Diag.AxisX.Strips.Clear()
        Diag.AxisY.ConstantLines.Clear()

        Me.ChartControl.Series!Prediccion.Points.Clear()
    End Sub


    ''' <summary>
    ''' The arrow buttons move one day at a time; each change raises EditValueChanged and reloads
    ''' the chart.
    ''' </summary>
    Private Sub dteFecha_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dteFecha.ButtonClick
        Select Case e.Button.Kind
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Left
                dteFecha.DateTime = dteFecha.DateTime.AddDays(-1)
            Case DevExpress.XtraEditors.Controls.ButtonPredefines.Right
                dteFecha.DateTime = dteFecha.DateTime.AddDays(1)
        End Select
    End Sub
    ''' <summary>
    ''' True until the first parameterless CambiaDia call, which only clears it and loads nothing.
    ''' </summary>
    Private bPRIMER_CAMBIO_DIA As Boolean = True
    ''' <summary>
    ''' After the first call, reloads the selected date only when the main form reports a
    ''' connection.
    ''' </summary>
    Private Sub CambiaDia()
        If Not bPRIMER_CAMBIO_DIA Then
            If fMainForm.EXISTE_CONEXION Then
                CambiaDia(dteFecha.DateTime)
            End If
        End If
        bPRIMER_CAMBIO_DIA = False
    End Sub
    Private Sub dteFecha_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteFecha.EditValueChanged
        CambiaDia()
    End Sub
    ''' <summary>
    ''' Reloads the chart for the seven days starting at dDia: clears points, fetches dtQH, sizes
    ''' the axis, plots, and fixes the X range to the week.
    ''' </summary>
    Private Sub CambiaDia(ByVal dDia As Date)
        Dim bMaximoCambiado As Boolean = False

        Me.Cursor = Cursors.WaitCursor
        bActualizandoGraficoQH = True
        ' Restarting the timer makes its interval count from this reload.
        If Not tmrRepedirQH.Enabled Then
            tmrRepedirQH.Enabled = True
        Else
            tmrRepedirQH.Stop()
            tmrRepedirQH.Start()
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The date editor stays disabled while loading so a new date cannot start a second load
        ' mid-way.
        dteFecha.Enabled = False

        ' Drops the time of day so the week starts at midnight.
        dDia = New Date(dDia.Year, dDia.Month, dDia.Day)
        VaciarTitulos()

        Dim dPotenciaContratada As Double = 0

        ChartControl.BeginInit()

        Me.ChartControl.Series!Prediccion.Points.Clear()

        ChartControl.EndInit()

        Me.Cursor = Cursors.WaitCursor


        '/// Consumos: Carga de gráficos
        Dim dMaximo As Double = 0


        If fMainForm.tcpCliente.Connected Then
            Dim idPrevisionSem As Integer = 0
            ' Passes 0 unless the lookup has a selection; the placeholder entry also yields 0.
            If lueFormula.EditValue >= 0 Then
                idPrevisionSem = lueFormula.GetColumnValue("IDPrevision")
            End If

            ' Up to three requests: a retry happens only while the connection is still up and the
            ' result was Nothing; data or a lost connection ends the loop.
            For intentos As Integer = 1 To 3
                dtQH = COMM_GET_PideQH_PrevisionSemanal(IDAgrupacion, dDia, idPrevisionSem)

                If fMainForm.tcpCliente.Connected And dtQH Is Nothing Then

                Else
                    'Salimos porque o ya no estamos conectados o todo ha ido bien
                    Exit For
                End If
            Next

            ' An empty table is treated like no table, so nothing is plotted and title 0 keeps the
            ' week range from VaciarTitulos.
            If Not dtQH Is Nothing AndAlso dtQH.Rows.Count <= 0 Then
                dtQH = Nothing
            End If

            If Not dtQH Is Nothing Then
                ' The Y maximum is set before plotting so CambiaDia_ObtenerQH compares values
                ' against it.
                CambiaDia_EstableceMaximo(dPotenciaContratada, bMaximoCambiado)

                bCargarQH = False
                CambiaDia_ObtenerQH(IDAgrupacion, dDia, bMaximoCambiado)

                bCargarQH = True
            End If
        End If

        ChartControl.BeginInit()
        With CType(ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram).AxisX.Range
            .MinValue = dDia
            ' The X range ends 15 minutes before midnight after the seventh day, e.g. Monday 00:00
            ' to Sunday 23:45, the last of 7 * 96 = 672 quarter hours.
            .MaxValue = dDia.AddDays(6 + 1).AddMinutes(-15)
        End With
        ChartControl.RefreshData()
        ChartControl.EndInit()

        bActualizandoGraficoQH = False

        dteFecha.Enabled = True
        Me.Cursor = Cursors.Default
        ' Refreshes the selection label for the first hour of the selected date.
        ConstantLine_Recoloca()
    End Sub


    ''' <summary>
    ''' Scans dtQH for its largest Energia and, if above zero, sets the Y maximum 10 percent above
    ''' it and reports the change through bMaximoCambiado.
    ''' </summary>
    Private Sub CambiaDia_EstableceMaximo(ByVal dPotenciaContratada_EnFranjas As Double, ByRef bMaximoCambiado As Boolean)

        If Not dtQH Is Nothing AndAlso _IDAgrupacion > 0 Then

            ChartControl.BeginInit()

            Dim dMaximoLeido As Double = 0
            Dim dValorLeido As Double = 0
            For Each r As DataRow In dtQH.Rows
                ' A non-numeric Energia counts as 0.
                If IsNumeric(r.Item("Energia")) Then dValorLeido = r.Item("Energia") Else dValorLeido = 0
                If dValorLeido > dMaximoLeido Then dMaximoLeido = dValorLeido
            Next

            ' Only the local copy of the ByVal argument is replaced; the caller's value stays 0.
            dPotenciaContratada_EnFranjas = dMaximoLeido

            If dPotenciaContratada_EnFranjas > 0 Then
                Dim d As XYDiagram = ChartControl.Diagram
                If (Not d Is Nothing) Then
                    ' E.g. a largest value of 200 gives an axis maximum of 220; if no value is
                    ' above zero the axis and dMaximo_Grafico are left as they were.
                    dMaximo_Grafico = dPotenciaContratada_EnFranjas * 1.1
                    d.AxisY.Range.MaxValue = dMaximo_Grafico
                    bMaximoCambiado = True
                End If
            End If

            ChartControl.EndInit()
        End If
    End Sub
    ''' <summary>
    ''' Sets title 0 to the dd/MM/yy week range, replaces a lone placeholder row with a zero-filled
    ''' week, plots every row and widens the Y axis when a value passes it; any error is logged and
    ''' the rest of the loop skipped.
    ''' </summary>
    Private Sub CambiaDia_ObtenerQH(ByVal IDAgrupacion As Integer, ByVal dDia As Date, ByVal bMaximoCambiado As Boolean)
        If Not dtQH Is Nothing Then
            ChartControl.BeginInit()
            If _IDAgrupacion > 0 Then
                Dim sDate_Desde As String = dDia.ToString("dd/MM/yy")
                Dim sDate_Hasta As String = dDia.AddDays(6).ToString("dd/MM/yy")
                Me.ChartControl.Titles(0).Text = String.Format(sTituloChart_Fecha, sDate_Desde, sDate_Hasta)

                Try
                    Dim bAñader As Boolean = False
                    If dtQH.Rows.Count = 0 Then
                        '-- Cargar un pronóstico de las demás horas restantes

                    Else
                        If dtQH.Rows.Count = 1 Then
                            '1 sola fecha viene
                            If IsDate(dtQH.Rows(0).Item("FechaHora")) Then
                                ' A single row dated 1 January 2000, or a single row with no valid
                                ' date, is read as "no data" and replaced by zero rows.
                                If dtQH.Rows(0).Item("FechaHora") = New Date(2000, 1, 1) Then
                                    dtQH.Rows.RemoveAt(0)
                                    bAñader = True
                                End If
                            Else
                                '-- Error la fecha no es válida
                                dtQH.Rows.RemoveAt(0)
                                bAñader = True
                            End If
                        End If

                        If bAñader Then
                            ' 24 * 4 * 7 = 672 rows, 15 minutes apart from dDia at midnight, so
                            ' the zero-filled week ends at 23:45 on the seventh day.
                            For f As Integer = 0 To 24 * 4 * 7 - 1
                                Dim nr As DataRow = dtQH.NewRow
                                nr.Item("FechaHora") = dDia.AddMinutes(f * 15)
                                nr.Item("Energia") = 0
                                dtQH.Rows.Add(nr)
                            Next
                        End If
                    End If

                    If dMaximo_Grafico <> 0 Then
                        Dim MaximoAGraficar = dMaximo_Grafico

                        ' The secondary Y axis gets a quarter of the primary maximum, e.g. 220
                        ' gives 55; SecondaryAxesY(0) must exist or the catch below is reached
                        ' before any point is plotted.
                        MaximoAGraficar = MaximoAGraficar / 4


                        CType(ChartControl.Diagram, XYDiagram).SecondaryAxesY(0).Range.MaxValue = MaximoAGraficar
                    End If


                    '/// Carga usando paginación
                    For Each r As DataRow In dtQH.Rows
                        Dim dFecha As New Date(2000, 1, 1)
                        Dim dValor As Double = 0
                        Dim dPrimerValor As Double = 0
                        Dim dSegundoValor As Double = 0
                        ' Reset for each row, so it holds only the current row's value when
                        ' compared with dMaximo_Grafico.
                        Dim dMaximoLeido As Double = 0

                        ' A row with no valid date is plotted at 1 January 2000, and a non-numeric
                        ' Energia as 0.
                        If IsDate(r.Item("FechaHora")) Then dFecha = r.Item("FechaHora")
                        If IsNumeric(r.Item("Energia")) Then dValor = r.Item("Energia")



                        If dValor > dMaximoLeido Then dMaximoLeido = dValor

                        Dim p As New SeriesPoint(dFecha, New Object() {dValor})
                        ChartControl.Series!Prediccion.Points.AddRange(New SeriesPoint() {p})

                        If dMaximoLeido > dMaximo_Grafico Then
                            Dim maxAGraficar As Double = dMaximoLeido

                            ' Adds 5 percent and rounds up to the next whole number, e.g. 230
                            ' becomes 241.5 and then 242.
                            maxAGraficar = maxAGraficar + maxAGraficar * 0.05

                            Dim iParteEntera As Double = Int(maxAGraficar)
                            If maxAGraficar <> iParteEntera Then maxAGraficar = iParteEntera + 1
                            dMaximo_Grafico = maxAGraficar
                            CType(ChartControl.Diagram, XYDiagram).AxisY.Range.MaxValue = dMaximo_Grafico
                        End If
                    Next


                    '/// Desde aquí: gasto y potencia contratada
                    CargaConsumos()
                Catch ex As Exception
                    ' Errors are logged with the form name and step, and the series is still made
                    ' visible below.
                    DBG_Excepcion(False, Me.Name, "CambiaDia_ObtenerQH", "Cargando QHs", , ex.Message)

                End Try
                ChartControl.Series("Prediccion").Visible = True
                '-- Gráfico normal

                ConstantLine_Recoloca()
            End If
            ChartControl.EndInit()
        End If
    End Sub

    ''' <summary>
    ''' Writes the week's total into title 1, computed from dtQH.
    ''' </summary>
    Private Sub CargaConsumos()
        CargaConsumos(False)
    End Sub
    Private Sub CargaConsumos(ByVal bDatosACero As Boolean)
        '/// Cargamos Consumo y Max
        Dim dConsumoParaQH_SEMANAL_SELECCIONADA As Double = 0

        ' The number of decimals is chosen for a value of 0, not for the total itself.
        Dim sDecimales As String = DecimalesSegunValor(0)
        Dim dFecha As Date = dteFecha.DateTime.Date
        Dim dConsumo As Double = 0
        Dim bSinDatos As Boolean = True
        ' With bDatosACero the total stays 0 and the title shows zero.
        If Not bDatosACero Then

            Dim dMaximoQH As Double = 0
            ObtenerConsumos(dConsumoParaQH_SEMANAL_SELECCIONADA)
        End If


        Dim sTitulo As String = String.Format(TXT_QH_PrevisionSemanal_Linea2, _
                                                        TXT_GastoTOTAL, _
                                                        dConsumoParaQH_SEMANAL_SELECCIONADA.ToString(sDecimales))
        ChartControl.Titles(1).Text = sTitulo

    End Sub


    ''' <summary>
    ''' Sums Energia over every row of dtQH; when dtQH is Nothing, TypeName returns "Nothing" and
    ''' the result is 0.
    ''' </summary>
    Private Sub ObtenerConsumos(ByRef dKW As Double)
        dKW = 0

        If TypeName(dtQH) = "DataTable" Then
            '-- Debería recorrer el DatatableQH completo
            For Each r As DataRow In dtQH.Rows
                dKW = dKW + r.Item("Energia")
            Next

        End If
    End Sub


    Dim dKW(95) As Double
    ''' <summary>
    ''' Current primary Y maximum; set by CambiaDia_EstableceMaximo, raised during plotting, and
    ''' divided by four for the secondary axis.
    ''' </summary>
    Dim dMaximo_Grafico As Double = 1
    ''' <summary>
    ''' Indexes 0 to 95, one per quarter hour of a day; CustomDrawSeriesPoint reads it with the
    ''' index from QH_Desde_Hora.
    ''' </summary>
    Dim cColores(95) As Color

    ''' <summary>
    ''' Shared by loading, totals, plotting and export; each load replaces it with the fetched
    ''' table, which may be Nothing.
    ''' </summary>
    Dim dtQH As DataTable = New DataTable
    Dim dc As DataColumn

    Dim sTipSeleccion As String = ""
    ''' <summary>
    ''' True while CambiaDia is reloading the chart.
    ''' </summary>
    Dim bActualizandoGraficoQH As Boolean = False

    Private iSplit As Integer = 140


    Dim dtModelo As DataTable
    Dim sNombreConsumoSinDefinir As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Dim sTituloHorasConsumo As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Dim sTCS_Horas As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Horas
    Dim sTCS_Máximo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Maximo
    Dim sTCS_Consumo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Consumo
    Dim sTituloChart_Fecha As String = My.Resources.UserMessages.DATA_MULTIQH_DefinicionDeSemana
    Dim StrVertical_Centro As Strip
    Dim bAñadiendoQH As Boolean = False
    Dim sConsumoXModelo As String = ""
    Dim cColorBarraOscura As Color = Color.Black
    Dim cl_Seleccion1 As ConstantLine
    Dim cl_Seleccion2 As ConstantLine
    ''' <summary>
    ''' Last selection text shown, compared against so lblSeleccion is rewritten only when the hour
    ''' changes.
    ''' </summary>
    Dim TITULO_ACTUAL As String = ""
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
    ''' <summary>
    ''' Gives each prediction bar a left-to-right gradient from a lightened cColorBarraOscura to
    ''' cColorBarraOscura itself.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint
        Dim sr As Series = e.Series
        Dim dFecha As Date = e.SeriesPoint.DateTimeArgument
        Dim iQH As Integer = QH_Desde_Hora(dFecha)


        Dim cColor As Color = cColores(iQH)
        Dim cColor2 As Color
        Dim cColorB As Color
        Dim cColor2B As Color

        If sr.Name = "Prediccion" Then

            Dim vBar As DevExpress.XtraCharts.BarDrawOptions
            vBar = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
            vBar.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            cColorB = cColorBarraOscura

            vBar = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
            ' The solid fill set above is replaced here by the gradient, so only the gradient
            ' takes effect.
            vBar.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
            With TryCast(vBar.FillStyle.Options, DevExpress.XtraCharts.RectangleGradientFillOptions)
                .Color2 = cColorB
                .GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
            End With

            ' AclaraColor is applied with 85 to the dark bar colour to give the gradient's start
            ' colour.
            vBar.Color = AclaraColor(cColorBarraOscura, 85)
        End If


    End Sub

    ''' <summary>
    ''' Writes the selection label: the hour range from dFechaQH to 60 minutes later, formatted with
    ''' sTCS_Horas; any error leaves the label unchanged.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFechaQH As Date, ByVal dConsumo As Double, ByVal dMaximo As Double, ByVal dExceso As Double, ByVal dNoUsado As Double)
        Try
            Dim iHora As Integer = CInt(dFechaQH.ToString("HH"))
            Dim iMinuto As Integer = CInt(dFechaQH.ToString("mm"))
            ' Quarter-hour index within the day: hour * 4 plus one for each of the 15, 30 and 45
            ' minute marks passed, e.g. 13:40 gives 52 + 2 = 54.
            Dim iFran As Integer = iHora * 4
            If iMinuto >= 15 Then
                iFran = iFran + 1
                If iMinuto >= 30 Then
                    iFran = iFran + 1
                    If iMinuto >= 45 Then
                        iFran = iFran + 1
                    End If
                End If
            End If

            ' A negative value is replaced by the series point at that index, or 0 when there is
            ' no such point.
            If dConsumo < 0 Then
                dConsumo = 0
                Dim seriesP = ChartControl.Series("Prediccion")
                Try
                    dConsumo = seriesP.Points(iFran).Values(0)
                Catch dep As Exception
                    '--Fecha no encontrada
                End Try

            End If

            Dim sDecimales As String = DecimalesSegunValor(0)



            '-- Grafico

            Dim sTitulo As String = sTCS_Horas

            Dim st As String = String.Format(sTitulo, _
                                             dFechaQH.ToString(FMT_FECHA_Y_HORA), _
                                             dFechaQH.AddMinutes(60).ToString(FMT_HORA))

            ' Only rewrites the label when the text differs from the last one shown.
            If st <> TITULO_ACTUAL Then
                TITULO_ACTUAL = st
                lblSeleccion.Text = st
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Shows the selection for the first hour of the selected date.
    ''' </summary>
    Private Sub ConstantLine_Recoloca()
        Dim dCapacidad As Double = -1
        Dim dFecha As Date = dteFecha.DateTime.Date
        Dim dMaximo As Double = -1
        ObtenerDatos(dFecha, dCapacidad, dMaximo)

    End Sub

    ''' <summary>
    ''' Runs only when the selected date is today, or yesterday during the first 15 minutes after
    ''' midnight, and asks for data from the quarter hour after the last point of the "Real" series.
    ''' </summary>
    Private Sub tmrRepedirQH_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRepedirQH.Tick
        ' Disabled while the handler runs and re-enabled at the end, so ticks never overlap; any
        ' error is swallowed and the timer still restarts.
        tmrRepedirQH.Enabled = False
        Try

            ' E.g. at 00:10 with yesterday selected the tick still runs, so yesterday's final
            ' quarter hour can still be requested.
            If dteFecha.DateTime.Date = Date.Today Or (dteFecha.DateTime.Date = Date.Today.AddDays(-1) And Now.Hour = 0 And Now.Minute < 15) Then

                Dim sReal As Series = Nothing
                Try
                    ' A missing "Real" series is logged and leaves sReal as Nothing, so nothing
                    ' more happens.
                    sReal = ChartControl.Series("Real")
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_Prediccion", "tmrRepedirQH_Tick", "sReal = ChartControl.Series...", , ex.Message)
                End Try
                If Not sReal Is Nothing Then
                    Dim dDesdeSiguienteQH As Date
                    If sReal.Points.Count = 0 Then
                        dDesdeSiguienteQH = dteFecha.DateTime
                    Else
                        Dim iLastPoint As Integer = sReal.Points.Count - 1
                        Dim p As SeriesPoint = sReal.Points(iLastPoint)
                        ' The next quarter hour after the last point; with no points the request
                        ' starts from the selected date itself.
                        dDesdeSiguienteQH = p.DateTimeArgument.AddMinutes(15)
                    End If

                    ' Requests only quarter hours that fall on the selected date.
                    If dDesdeSiguienteQH.Date = dteFecha.DateTime.Date Then
                        PedirQHDesde(dDesdeSiguienteQH)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        tmrRepedirQH.Enabled = True
    End Sub
    Private Sub PedirQHDesde(ByVal dDesde As Date)

    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub


    ''' <summary>
    ''' Double-clicking reloads the same date, subject to the connection check in CambiaDia.
    ''' </summary>
    Private Sub dteFecha_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dteFecha.MouseDoubleClick
        CambiaDia()
    End Sub

    ''' <summary>
    ''' Shows the button's super tip as a hint; the casts expect a title item at index 0 and a text
    ''' item at index 1.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim stAyuda As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim tiTitulo As DevExpress.Utils.ToolTipTitleItem = CType(stAyuda.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim tiTexto As DevExpress.Utils.ToolTipItem = CType(stAyuda.Items(1), DevExpress.Utils.ToolTipItem)
        ToolTipController1.ShowHint(tiTexto.Text, tiTitulo.Text)
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a drag with the form itself as the data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Turns the hit point into a chart date and, when it falls within the seven days from
    ''' dteFecha's date and time, updates the selection and repaints.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As ChartHitInfo)
        Dim Diag As XYDiagram = ChartControl.Diagram
        Dim mouseDiagramPoint As DiagramCoordinates = CType(Diag, XYDiagram2D).PointToDiagram(chi.HitPoint)

        Dim dFechaSeleccionada As Date = mouseDiagramPoint.DateTimeArgument
        Dim d1 As Date = dteFecha.DateTime
        Dim d2 As Date = d1.AddDays(7)
        ' The window is half-open, so a point exactly seven days after the start is outside it.
        If dFechaSeleccionada >= d1 And dFechaSeleccionada < d2 Then
            Dim dCapacidad As Double = -1
            Dim dFecha As Date = mouseDiagramPoint.DateTimeArgument
            Dim dMaximo As Double = -1
            ObtenerDatos(dFecha, dCapacidad, dMaximo)
            ChartControl.Refresh()
            lblSeleccion.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' Takes the value of the first prediction point in the hour starting at dFecha, clamps a
    ''' negative value to 0, resets title 0 and updates the selection label.
    ''' </summary>
    Private Sub ObtenerDatos(ByRef dFecha As Date, ByVal dConsumo As Double, ByVal dMaximo As Double)
        Dim dExceso As Double = 0
        Dim dNoUsado As Double = 0
        Dim dFechaFin As Date = dFecha.AddMinutes(60)

        With Me.ChartControl.Series!Prediccion
            For Each p As SeriesPoint In .Points
                Dim d As Date = p.DateTimeArgument
                ' E.g. dFecha 10:07 searches 10:07 to 11:07 and picks the 10:15 point; if none is
                ' found dConsumo keeps the value passed in.
                If d >= dFecha And d < dFechaFin Then
                    dConsumo = p.Values(0)
                    Exit For
                End If
            Next
        End With

        If dConsumo < 0 Then
            dConsumo = 0
        End If


        EstableceLabelDeFechas()
        MuestraDatos(dFecha, dConsumo, dMaximo, dExceso, dNoUsado)
    End Sub
    ''' <summary>
    ''' Same week title as VaciarTitulos, but titles 1 and 2 are left as they are.
    ''' </summary>
    Private Sub EstableceLabelDeFechas()
        Dim dFecha As Date = dteFecha.DateTime.Date
        Dim sFechaD As String = dFecha.ToString(FMT_DIA_Y_FECHA)
        Dim sFechaA As String = dFecha.AddDays(6).ToString(FMT_DIA_Y_FECHA)

        sFechaD = sFechaD.Substring(0, 1).ToUpper & sFechaD.Substring(1)
        sFechaA = sFechaA.Substring(0, 1).ToUpper & sFechaA.Substring(1)

        ChartControl.Titles(0).Text = String.Format(sTituloChart_Fecha, sFechaD, sFechaA)
    End Sub

    ''' <summary>
    ''' Returns a copy of dtQH named after the form's caption, or an empty table with that name when
    ''' there is no data; the copy keeps callers from changing the chart's table.
    ''' </summary>
    Public Shadows ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dt As New DataTable
            If Not dtQH Is Nothing Then dt = dtQH.Copy
            dt.TableName = Caption
            Return dt
        End Get
    End Property

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Reapplies the chart title and text colours on every paint.
    ''' </summary>
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub


    Private Sub lueFormula_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles lueFormula.EditValueChanged
        ' The lookup value is read as an Integer; the reload happens only when a previous value
        ' existed and differs from the new one.
        Dim iID As Integer = CType(lueFormula.EditValue, Integer)
        If Not (lueFormula.OldEditValue Is Nothing) AndAlso iID <> lueFormula.OldEditValue Then
            Me.CambiaDia()
        End If
    End Sub

End Class
