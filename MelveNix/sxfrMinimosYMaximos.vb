''' <summary>
''' Windows form that charts the maximum and minimum values of a chosen variable in two views: per
''' day across a month, or per time of day for a single day. It uses two DevExpress charts on
''' switchable panels. CargarMes and CargarDia turn the variable combo index into a code, then fetch
''' a table through COMM_GET_PideMYM or COMM_GET_PideMYM_Dia. If the fetch returns nothing they
''' build a zero-filled table instead. The table is stored in dsMes or dtMinimosYMaximos_DIA, and
''' MuestraDatos or MuestraDatos_Dia rebuilds the series and the Y range from it. Editor change
''' events all lead back to those loaders, so the flags FORM_CARGADO, MUEVE_MES, CARGANDO_DIA and
''' DIA_CARGADO decide when a programmatic edit may start a load. Hovering a monthly point records
''' its day so a double-click can open it, and cmdVerMes returns to the month view with the day's
''' variable.
''' </summary>
Public Class sxfrMinimosYMaximos

    ''' <summary>
    ''' Load replaces this with the value derived from m_Key, so a value set earlier through
    ''' IDCliente does not survive Load.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to both fetch calls as the grouping to read. A value of zero or less also makes
    ''' Form_Shown empty the Anterior and Actual series.
    ''' </summary>
    Private _IDAgrupacion As Integer = 0
    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            _IDAgrupacion = value
        End Set
    End Property

    ''' <summary>
    ''' Key under which this form is registered in cllFormsAbiertos_OtrosNoVinculados; Load also
    ''' derives m_IDCliente from it. An empty key skips the removal on close.
    ''' </summary>
    Private m_Key As String = ""
    Private Sub sxfrMinimosYMaximos_ContextMenuStripChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ContextMenuStripChanged

    End Sub

    ''' <summary>
    ''' Closing the form always unregisters it through CerrarVentana.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Removes the entry only when the key is non-empty and present, so a second call, or a call on
    ''' a form never registered, does nothing. Both conditions are evaluated each time because And
    ''' does not short-circuit.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub
    ''' <summary>
    ''' With no positive grouping id, the monthly chart's Anterior and Actual series are emptied
    ''' once the form is first shown. A positive id leaves them as the designer set them.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim borrar As Boolean = False

        If _IDAgrupacion <= 0 Then
            borrar = True
        End If

        If borrar Then
            ChartControl.Series("Anterior").Points.Clear()
            ChartControl.Series("Actual").Points.Clear()
        End If
    End Sub

    Private _PanelNumber As Integer = 0
    ''' <summary>
    ''' Indica el nº de panel o de ventana que 
    ''' indica el que se abrirá una nueva ventana
    ''' o un cuadro 'panel'.
    ''' </summary>
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    ''' <summary>
    ''' True makes Load open the month view, false opens today's day view. CargarMes and CargarDia
    ''' overwrite it with the view they last loaded.
    ''' </summary>
    Private _Mensual As Boolean = True
    Public Property Mensual() As Boolean
        Get
            Return _Mensual
        End Get
        Set(ByVal value As Boolean)
            _Mensual = value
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

    Private _TipoDatos As String = "ELEC"
    Public Property TipoDatos() As String
        Get
            Return _TipoDatos
        End Get
        Set(ByVal value As String)
            ' Stored trimmed and upper-cased, so " 2tr " becomes "2TR". Only "2TR" shows the pair
            ' of 2TR combos; any other value, ELEC included, shows the standard month and day
            ' combos. The loaders apply the same test to choose which combo to read and which type
            ' string to send.
            _TipoDatos = value.Trim.ToUpper

            Select Case _TipoDatos
                Case "2TR"
                    cmbVariable.Visible = False
                    cmbVariable_2TR.Visible = True

                    cmbVariable_Dia.Visible = False
                    cmbVariable_Dia_2TR.Visible = True
                Case Else
                    cmbVariable.Visible = True
                    cmbVariable_2TR.Visible = False

                    cmbVariable_Dia.Visible = True
                    cmbVariable_Dia_2TR.Visible = False
            End Select
        End Set
    End Property
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property
    ''' <summary>
    ''' Recreated by each CargarMes. It holds the month table under the name t_minimosymaximos,
    ''' which MuestraDatos and ObtenerDatatableDeDatos look up by that name.
    ''' </summary>
    Private dsMes As DataSet = Nothing

    ''' <summary>
    ''' Day table last fetched or built by CargarDia, with the Hora, Maximo and Minimo columns that
    ''' MuestraDatos_Dia reads.
    ''' </summary>
    Private dtMinimosYMaximos_DIA As DataTable = Nothing

    ''' <summary>
    ''' Kept apart from ToolTipController1 and used only for the hover hints of the two charts.
    ''' </summary>
    Private toolTipController As DevExpress.Utils.ToolTipController = New DevExpress.Utils.ToolTipController()

    ''' <summary>
    ''' Date of the last month or day fetch. Hovering a monthly point moves it to that day of the
    ''' same month, and the double-click and cmdVerMes then use it.
    ''' </summary>
    Private dFechaCargada As Date = Nothing


    ''' <summary>
    ''' Combo indexes of the variable last loaded in each view. They are copied across when the view
    ''' switches, so the other view opens on the same variable.
    ''' </summary>
    Private iVariableDia As Integer = 0
    Private iVariableMes As Integer = 0
    ''' <summary>
    ''' Variable codes last shown, used to pick the units appended to hover values.
    ''' </summary>
    Private sVAR_Mes As String = ""
    Private sVAR_Dia As String = ""
    ''' <summary>
    ''' Date of the last day actually loaded; CargarDia skips a request for this same date.
    ''' </summary>
    Private DIA_CARGADO As Date = Nothing

    ''' <summary>
    ''' False until Load has set up both charts and the editors. CargarMes and CargarDia return at
    ''' once before then, so the change events raised while Load fills the editors load nothing.
    ''' </summary>
    Private FORM_CARGADO As Boolean = False
    ''' <summary>
    ''' Cleared by the month navigation while it sets the month and year editors, so their change
    ''' events cannot start CargarMes. The navigation then loads once itself.
    ''' </summary>
    Private MUEVE_MES As Boolean = True


    ''' <summary>
    ''' Expects the super tooltip attached to btnAyuda to hold at least two items: the first is
    ''' shown as the hint title and the second as its text.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim sTip As DevExpress.Utils.SuperToolTip = Me.ToolTipController1.GetSuperTip(btnAyuda)
        Dim titulo As DevExpress.Utils.ToolTipTitleItem = sTip.Items(0)
        Dim texto As DevExpress.Utils.ToolTipItem = sTip.Items(1)

        Me.ToolTipController1.ShowHint(texto.Text, titulo.Text)
    End Sub
    ''' <summary>
    ''' Sizes the monthly chart from a top offset of 4 pixels. It reaches the right edge of
    ''' cmdVerMes plus 11 pixels and stops 3 pixels above lblVariable_Dia. For example, cmdVerMes at
    ''' Left 500 with Width 80 gives a width of 591. The day chart copies that location and size, so
    ''' both panels overlap exactly.
    ''' </summary>
    Public Sub Redimensioname()
        Me.ChartControl.Location = New Point(0, 4)
        Me.ChartControl.Width = cmdVerMes.Left + cmdVerMes.Width + 11
        Me.ChartControl.Height = lblVariable_Dia.Top - 3
        Me.ChartControl_Dia.Location = ChartControl.Location
        Me.ChartControl_Dia.Size = ChartControl.Size
    End Sub

    ''' <summary>
    ''' Devuelve el axis range para manipular los ejes 
    ''' </summary>
    Private ReadOnly Property AxisYRange() As DevExpress.XtraCharts.AxisRange
        Get
            ' Diagram is held as Object so AxisY resolves late-bound without a cast to a diagram
            ' type. The property returns Nothing while the chart has no diagram, and callers check
            ' for that before setting the range.
            Dim ZEje As Object

            ZEje = Me.ChartControl.Diagram

            If Not ZEje Is Nothing Then
                Return ZEje.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property AxisYRange_Dia() As DevExpress.XtraCharts.AxisRange
        Get
            ' Same lookup as AxisYRange, against the day chart.
            Dim ZEje As Object

            ZEje = Me.ChartControl_Dia.Diagram

            If Not ZEje Is Nothing Then
                Return ZEje.AxisY.Range
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' X range of the day chart's diagram, or Nothing when the chart has no diagram.
    ''' </summary>
    Private ReadOnly Property AxisXRange_Dia() As DevExpress.XtraCharts.AxisRange
        Get
            Dim ZEje As Object

            ZEje = Me.ChartControl_Dia.Diagram

            If Not ZEje Is Nothing Then
                Return ZEje.AxisX.Range
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub sxfrMinimosYMaximos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bMensual As Boolean
        Dim dFecha As Date

        PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' Titles, legend texts and the empty-chart text come from hidden labels and resources.
        ' Each chart therefore needs a title at index 0 and a text annotation at index 0 in its
        ' designer setup.
        ChartControl.Titles.Item(0).Text = lblTituloChart.Text
        ChartControl_Dia.Titles.Item(0).Text = lblTituloChart_dia.Text

        ChartControl.Series("Maximos").LegendText = lblSerie1.Text
        ChartControl.Series("Minimos").LegendText = lblSerie2.Text

        ChartControl_Dia.Series("Maximos").LegendText = lblSerie1.Text
        ChartControl_Dia.Series("Minimos").LegendText = lblSerie2.Text

        CType(Me.ChartControl.AnnotationRepository(0), DevExpress.XtraCharts.TextAnnotation).Text = My.Resources.GUI.CHARTGRAPH_Vacio
        CType(Me.ChartControl_Dia.AnnotationRepository(0), DevExpress.XtraCharts.TextAnnotation).Text = My.Resources.GUI.CHARTGRAPH_Vacio

        m_IDCliente = ObtenerIDClienteDelKEY(Me.m_Key)

        Dim i As Integer
        Dim sMes As String
        Me.cmbMes.Properties.Items.Clear()

        ' Month names come from the current culture's MMMM format for each month of a fixed year,
        ' with the first letter upper-cased. cmbMes index 0 is January, and the loaders turn an
        ' index into month = index + 1.
        i = 1
        Do
            With New Date(2000, i, 1)
                sMes = .ToString("MMMM")
                sMes = sMes.Substring(0, 1).ToUpper & sMes.Substring(1)

                Me.cmbMes.Properties.Items.Add(sMes)
                i += 1
            End With
        Loop While i <= 12

        ' _Mensual is saved here and restored after the editors are set, so the view requested
        ' before Load decides between VerMes and VerDia below.
        bMensual = Me._Mensual
        Me.ChartControl.Location = New Point(1, 1)
        Me.ChartControl_Dia.Location = Me.ChartControl.Location

        ' Provisional size taken from the form size; Redimensioname at the end of Load replaces
        ' it.
        Dim iWidth As Integer = Me.Width - 16
        Dim iHeight As Integer = Me.Height - 90
        Me.ChartControl.Size = New Size(iWidth, iHeight)
        Me.ChartControl_Dia.Size = Me.ChartControl.Size

        ' Setting these indexes and the month, year and day editors raises their change events,
        ' which reach CargarMes or CargarDia. Those return at once because FORM_CARGADO is still
        ' false.
        Me.cmbVariable.SelectedIndex = 0
        Me.cmbVariable_Dia.SelectedIndex = Me.cmbVariable.SelectedIndex

        Me.cmbVariable_2TR.SelectedIndex = 0
        Me.cmbVariable_Dia_2TR.SelectedIndex = Me.cmbVariable_2TR.SelectedIndex

        dFecha = Now
        Me.cmbMes.SelectedIndex = dFecha.Month - 1
        Me.speAño.Text = dFecha.Year.ToString
        Me.dtpDia.DateTime = dFecha
        Me._Mensual = bMensual

        ' Both Y axes start at 0 to 1 until data is loaded.
        If Not Me.AxisYRange Is Nothing Then
            Me.AxisYRange.SetMinMaxValues(0, 1)
        End If
        If Not Me.AxisYRange_Dia Is Nothing Then
            Me.AxisYRange_Dia.SetMinMaxValues(0, 1)
        End If

        Dim serie As DevExpress.XtraCharts.Series

        serie = Me.ChartControl.Series("Maximos")
        ' Data members are filled in only where the designer left them unset. The month series use
        ' Dia as argument and the day series use Hora, each taking Maximo or Minimo as its value.
        If serie.ArgumentDataMember Is Nothing Or serie.ValueDataMembers(0) Is Nothing Then
            serie.ArgumentDataMember = "Dia"
            serie.ValueDataMembers(0) = "Maximo"
            serie.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Maximos
        End If
        serie = Nothing

        serie = Me.ChartControl.Series("Minimos")
        If serie.ArgumentDataMember Is Nothing Or serie.ValueDataMembers(0) Is Nothing Then
            serie.ArgumentDataMember = "Dia"
            serie.ValueDataMembers(0) = "Minimo"
            serie.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Minimos
        End If
        serie = Nothing

        serie = Me.ChartControl_Dia.Series("Maximos")
        If serie.ArgumentDataMember Is Nothing Or serie.ValueDataMembers(0) Is Nothing Then
            serie.ArgumentDataMember = "Hora"
            serie.ValueDataMembers(0) = "Maximo"
            serie.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Maximos
        End If
        serie = Nothing

        serie = Me.ChartControl_Dia.Series("Minimos")
        If serie.ArgumentDataMember Is Nothing Or serie.ValueDataMembers(0) Is Nothing Then
            serie.ArgumentDataMember = "Hora"
            serie.ValueDataMembers(0) = "Minimo"
            serie.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Minimos
        End If
        serie = Nothing

        ' FORM_CARGADO must be set before the first load, or CargarMes and CargarDia would return
        ' without doing anything.
        Me.FORM_CARGADO = True
        If Me._Mensual = True Then
            Me.VerMes(dFecha)
        Else
            ' VerDia loads only when iDiaSeleccionado is positive, so today's day number is stored
            ' first.
            Me.iDiaSeleccionado = dFecha.Day
            Me.VerDia(dFecha)
        End If

        Me.Redimensioname()
    End Sub

    ''' <summary>
    ''' Escape runs the series label routines for both the month chart and the day chart.
    ''' </summary>
    Private Sub sxfrMinimosYMaximos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            OcultaLabelsDeSeries()

            OcultaLabelsDeSeries_Dia()
        End If
    End Sub

    ''' <summary>
    ''' Turns labels off on every series of the monthly chart.
    ''' </summary>
    Private Sub OcultaLabelsDeSeries()
        For Each Serie As DevExpress.XtraCharts.Series In Me.ChartControl.Series
            Serie.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Next
    End Sub

    ''' <summary>
    ''' Reacts only when the hovered object lies in the diagram and belongs to one of this chart's
    ''' series. A hit directly on the series goes straight to DrawPoint. Otherwise a vertical search
    ''' at the same X looks for a spot that hits the same series.
    ''' </summary>
    Private Sub ChartControl_ObjectHotTracked(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl.ObjectHotTracked
        If e.HitInfo.InDiagram Then
            Dim distance As Integer = 1
            Dim serieEncontrada As Boolean = False
            Dim serieSeleccionada As DevExpress.XtraCharts.Series = Nothing

            For Each serie As DevExpress.XtraCharts.Series In Me.ChartControl.Series
                If e.HitInfo.Series Is serie Then
                    serieSeleccionada = serie
                    serieEncontrada = True
                    Exit For
                End If
            Next serie

            If serieEncontrada AndAlso e.HitInfo.InSeries Then
                DrawPoint(e.HitInfo)
            ElseIf serieEncontrada Then
                ' The first branch already handled hits inside a series, so here InSeries is
                ' false. The search range therefore runs from the hovered Y to the chart's height.
                Dim y1 As Integer = 0, y2 As Integer = ChartControl.Height

                If e.HitInfo.InSeries Then
                    y2 = e.HitInfo.HitPoint.Y
                Else
                    y1 = e.HitInfo.HitPoint.Y
                End If

                ' Each pass probes 62% of the way into the current range, rounded half up. A probe
                ' on another series narrows the range to the part above it, anything else to the
                ' part below. With y1 = 100 and y2 = 300 the probe is 100 + Fix(124.5) = 224. The
                ' loop test uses the width measured before the last narrowing, so one more probe
                ' runs after the range drops to one pixel.
                Dim halfDistance As Integer = y2 - y1
                While halfDistance > 1
                    distance += 1
                    halfDistance = y2 - y1
                    Dim y As Integer = y1 + CInt(Fix(halfDistance * 0.62 + 0.5))
                    ' CalcHitInfo needs runtime hit testing, which is set back to its prior state
                    ' right after the call.
                    Dim bHitTestingPrevio As Boolean = Me.ChartControl.RuntimeHitTesting
                    Me.ChartControl.RuntimeHitTesting = True
                    Dim hi As DevExpress.XtraCharts.ChartHitInfo = Me.ChartControl.CalcHitInfo(New System.Drawing.Point(e.HitInfo.HitPoint.X, y))
                    Me.ChartControl.RuntimeHitTesting = bHitTestingPrevio

                    ' A probe landing on the hovered series ends the search at that point.
                    If hi.Series Is serieSeleccionada AndAlso hi.InSeries Then
                        DrawPoint(hi)
                        Exit While
                    ElseIf hi.InSeries Then
                        y2 = y
                    Else
                        y1 = y
                    End If
                End While
            End If
        End If
    End Sub
    Private Sub DrawPoint(ByVal chi As DevExpress.XtraCharts.ChartHitInfo)

    End Sub

    Private Sub OcultaLabelsDeSeries_Dia()
        For Each Serie As DevExpress.XtraCharts.Series In Me.ChartControl_Dia.Series
            Serie.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[True]
        Next
    End Sub

    ''' <summary>
    ''' Same vertical search as on the monthly chart, run against the day chart and its series.
    ''' </summary>
    Private Sub ChartControl_ObjectHotTracked_Dia(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl_Dia.ObjectHotTracked
        If e.HitInfo.InDiagram Then
            Dim distance As Integer = 1
            Dim serieEncontrada As Boolean = False
            Dim serieSeleccionada As DevExpress.XtraCharts.Series = Nothing

            For Each serie As DevExpress.XtraCharts.Series In Me.ChartControl_Dia.Series
                If e.HitInfo.Series Is serie Then
                    serieSeleccionada = serie
                    serieEncontrada = True
                    Exit For
                End If
            Next serie

            If serieEncontrada AndAlso e.HitInfo.InSeries Then
                DrawPoint_Dia(e.HitInfo)
            ElseIf serieEncontrada Then
                Dim y1 As Integer = 0, y2 As Integer = ChartControl_Dia.Height

                If e.HitInfo.InSeries Then
                    y2 = e.HitInfo.HitPoint.Y
                Else
                    y1 = e.HitInfo.HitPoint.Y
                End If

                Dim halfDistance As Integer = y2 - y1
                While halfDistance > 1
                    distance += 1
                    halfDistance = y2 - y1
                    Dim y As Integer = y1 + CInt(Fix(halfDistance * 0.62 + 0.5))
                    Dim bHitTestingPrevio As Boolean = Me.ChartControl_Dia.RuntimeHitTesting
                    Me.ChartControl_Dia.RuntimeHitTesting = True
                    Dim hi As DevExpress.XtraCharts.ChartHitInfo = Me.ChartControl_Dia.CalcHitInfo(New System.Drawing.Point(e.HitInfo.HitPoint.X, y))
                    Me.ChartControl_Dia.RuntimeHitTesting = bHitTestingPrevio

                    If hi.Series Is serieSeleccionada AndAlso hi.InSeries Then
                        DrawPoint_Dia(hi)
                        Exit While
                    ElseIf hi.InSeries Then
                        y2 = y
                    Else
                        y1 = y
                    End If
                End While
            End If
        End If
    End Sub
    Private Sub DrawPoint_Dia(ByVal chi As DevExpress.XtraCharts.ChartHitInfo)

    End Sub

#Region "Muestra dia seleccionado"
    ''' <summary>
    ''' Rebuilds both day series from dtMinimosYMaximos_DIA, titles the chart with the long date and
    ''' the variable, and scales the Y axis. CargarDia always sets that table before calling here.
    ''' Rows whose Hora is not a date are skipped, a non-numeric Maximo or Minimo counts as 0, and a
    ''' negative Minimo is raised to 0.
    ''' </summary>
    Private Sub MuestraDatos_Dia(ByVal dFecha As Date, ByVal sVAR As String)

        Me.Cursor = Cursors.WaitCursor

        sVAR_Dia = sVAR
        Dim sUnidades As String = UnidadesPorVariable(sVAR)
        Dim serie_mas As DevExpress.XtraCharts.Series = Me.ChartControl_Dia.Series("Maximos")
        Dim serie_menos As DevExpress.XtraCharts.Series = Me.ChartControl_Dia.Series("Minimos")

        Dim numero_dias As Integer = DateTime.DaysInMonth(dFecha.Year, dFecha.Month)
        Dim sVariable As String = ""

        If _TipoDatos = "2TR" Then
            sVariable = cmbVariable_Dia_2TR.Text
        Else
            sVariable = cmbVariable_Dia.Text
        End If

        ' If the long date format spells the month in lower case, that text is replaced by the
        ' capitalised name, matching the names listed in cmbMes.
        Dim sTitulo_serie As String = dFecha.ToString(FMT_FECHA_LARGA)
        Dim sMes As String = dFecha.ToString("MMMM")
        sMes = sMes.Substring(0, 1).ToUpper & sMes.Substring(1)

        sTitulo_serie = sTitulo_serie.Replace(sMes.ToLower, sMes)

        ChartControl_Dia.Titles.Item(1).Text = sTitulo_serie & ". " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Variable, sVariable)
        serie_mas.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Maximos
        serie_menos.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Minimos

        Dim dtMax As DataTable = dtMinimosYMaximos_DIA
        Dim fMaximoAbs As Double = 0.0
        Dim fMinimoAbs As Double = 0.0
        serie_mas.Points.Clear()
        serie_menos.Points.Clear()

        Dim iNumeroRegistros As Integer = dtMax.Rows.Count
        Dim xPunto As DevExpress.XtraCharts.SeriesPoint
        Dim Dia As Date = Nothing
        Dim dFecha_Hora As Date

        ' The wait cursor is dropped here and set again only while rows are processed, so an empty
        ' table leaves the default cursor.
        Me.Cursor = Cursors.Default

        If iNumeroRegistros > 0 Then

            Me.Cursor = Cursors.WaitCursor

            Dim primeraPasada As Boolean = True
            Dim DatoCorrecto As Boolean = False

            For Each FilaMinYMax As DataRow In dtMax.Rows
                Dim MaximoCorrecto As Double = 0
                Dim MinimoCorrecto As Double = 0

                If IsDate(FilaMinYMax("Hora")) Then

                    dFecha_Hora = CDate(FilaMinYMax("Hora"))

                    ' DatoCorrecto becomes true once any row has a Hora other than the default
                    ' Date value. It decides whether the empty-chart annotation stays visible.
                    If dFecha_Hora <> Nothing Then
                        DatoCorrecto = True
                    End If

                    MaximoCorrecto = 0
                    If IsNumeric(FilaMinYMax("Maximo")) Then
                        MaximoCorrecto = FilaMinYMax("Maximo")
                    End If
                    If MaximoCorrecto > fMaximoAbs Then
                        fMaximoAbs = MaximoCorrecto
                    End If

                    MinimoCorrecto = 0
                    If IsNumeric(FilaMinYMax("Minimo")) Then
                        MinimoCorrecto = FilaMinYMax("Minimo")
                        If MinimoCorrecto < 0 Then
                            MinimoCorrecto = 0
                        End If
                    End If
                    ' fMinimoAbs starts from the first row's minimum, when that row has a date,
                    ' and afterwards only decreases.
                    If primeraPasada Then
                        fMinimoAbs = MinimoCorrecto
                    Else
                        If MinimoCorrecto < fMinimoAbs Then
                            fMinimoAbs = MinimoCorrecto
                        End If
                    End If

                    ' Only the hour and minute come from the row; the date comes from dFecha, so
                    ' every point falls on the requested day. A row at 13:45 is plotted at 13:45
                    ' of dFecha whatever date it carried.
                    Dim dFechaReal As New Date(dFecha.Year, dFecha.Month, dFecha.Day, dFecha_Hora.Hour, dFecha_Hora.Minute, 0)

                    ' A point that cannot be built or added is dropped without stopping the loop.
                    Try
                        xPunto = New DevExpress.XtraCharts.SeriesPoint(dFechaReal, New Double() {MaximoCorrecto})
                        serie_mas.Points.Add(xPunto)
                    Catch ex As Exception

                    End Try
                    Try
                        xPunto = New DevExpress.XtraCharts.SeriesPoint(dFechaReal, New Double() {MinimoCorrecto})
                        serie_menos.Points.Add(xPunto)
                    Catch ex As Exception

                    End Try


                End If

                primeraPasada = False

            Next
            ' Annotation 0 carries the empty-chart message. It stays visible when no row had a
            ' usable time.
            Me.ChartControl_Dia.Annotations(0).Visible = Not DatoCorrecto

            Me.Cursor = Cursors.Default
        End If

        If Not Me.AxisYRange_Dia Is Nothing Then
            Me.Cursor = Cursors.WaitCursor

            Try
                ' The variable's units are appended after each Y axis label. Any failure to reach
                ' an XY diagram is swallowed by the empty Catch.
                Dim diagram As DevExpress.XtraCharts.XYDiagram = Me.ChartControl_Dia.Diagram
                If Not diagram Is Nothing Then
                    diagram.AxisY.Label.EndText = sUnidades
                End If
            Catch ex As Exception

            End Try


            ' The Y maximum gets 10% headroom: a largest Maximo of 40 gives a range of 0 to 44. A
            ' largest value of 0 or less becomes 1 instead.
            If serie_mas.Points.Count > 0 Then
                fMaximoAbs = fMaximoAbs * 1.1
                If fMaximoAbs <= 0 Then
                    fMaximoAbs = 1
                End If

                ' BeginInit and EndInit bracket the axis changes so the chart applies them
                ' together.
                Me.ChartControl_Dia.BeginInit()
                Me.AxisYRange_Dia.SetMinMaxValues(0, fMaximoAbs)

                Dim diagram As Object
                diagram = Me.ChartControl_Dia.Diagram
                ' X labels show hours and minutes. The X range is set through late-bound internal
                ' values on the diagram object.
                diagram.AxisX.DateTimeOptions.FormatString = "HH:mm"
                If Not diagram Is Nothing Then
                    diagram.AxisX.Range.minvalueinternal = 0
                    diagram.AxisX.Range.maxvalueinternal = 1425
                End If

                Me.ChartControl_Dia.EndInit()

            End If
            ' With no points at all, a single zero point is added to the Maximos series. The X
            ' axis gets a one-day span starting 15 minutes after Dia, so the chart still draws its
            ' axes.
            If serie_mas.Points.Count = 0 And serie_menos.Points.Count = 0 Then
                Dim Hora_inicio As Date = Dia.AddMinutes(15)
                Dim Hora_fin As Date = Dia.AddDays(1)

                xPunto = New DevExpress.XtraCharts.SeriesPoint(Hora_inicio, New Double() {0})
                serie_mas.Points.Add(xPunto)


                Me.ChartControl_Dia.BeginInit()
                Dim diagram As Object

                diagram = Me.ChartControl_Dia.Diagram

                If Not diagram Is Nothing Then
                    diagram.AxisX.Range.SetMinMaxValues(Hora_inicio, Hora_fin)
                End If

                Me.ChartControl_Dia.EndInit()

            End If

            Me.Cursor = Cursors.Default
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Steps the day editor back one day. Assigning dtpDia raises its change event, which can
    ''' already load that day through CargarDia_Seleccionado. The explicit CargarDia then returns
    ''' because DIA_CARGADO matches, so the day is fetched once.
    ''' </summary>
    Private Sub IrADia_Anterior()
        Dim Dia As DateTime = Me.dtpDia.DateTime
        Dia = Dia.AddDays(-1.0)
        Me.dtpDia.DateTime = Dia

        ActivaBotoneraDia(False)
        CargarDia(Dia)
        ActivaBotoneraDia(True)
    End Sub
    ''' <summary>
    ''' Same as IrADia_Anterior, one day forward.
    ''' </summary>
    Private Sub IrADia_Siguiente()
        Dim Dia As DateTime = Me.dtpDia.DateTime
        Dia = Dia.AddDays(1.0)
        Me.dtpDia.DateTime = Dia

        ActivaBotoneraDia(False)
        CargarDia(Dia)
        ActivaBotoneraDia(True)
    End Sub
    ''' <summary>
    ''' The editor's extra buttons are told apart by their Tag; any other tag does nothing.
    ''' </summary>
    Private Sub dtpDia_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dtpDia.ButtonClick

        Select Case e.Button.Tag
            Case "SIGUIENTE"
                IrADia_Siguiente()
            Case "ANTERIOR"
                IrADia_Anterior()
        End Select

    End Sub

    ''' <summary>
    ''' Loads the month picked in the editors, as day 1 of that month. For example, index 2 with a
    ''' numeric year text gives day 1 of month 3 of that year. Nothing happens while no month is
    ''' selected or the year text is not numeric.
    ''' </summary>
    Private Sub CargaMes_Seleccionado()
        If Me.cmbMes.SelectedIndex >= 0 And IsNumeric(Me.speAño.Text) Then
            Dim iMes As Integer = Me.cmbMes.SelectedIndex + 1
            Dim iAño As Integer = CInt(Me.speAño.Text)
            Dim dFechaSel As New Date(iAño, iMes, 1)

            ActivaBotoneraMes(False)
            CargarMes(dFechaSel)
            ActivaBotoneraMes(True)
        End If
    End Sub

    ''' <summary>
    ''' Loads the day in dtpDia only when its value is a date, so a cleared editor loads nothing.
    ''' </summary>
    Private Sub CargarDia_Seleccionado()
        If IsDate(Me.dtpDia.EditValue) Then
            ActivaBotoneraDia(False)
            CargarDia(Me.dtpDia.DateTime)
            ActivaBotoneraDia(True)
        End If
    End Sub

    ''' <summary>
    ''' Disabled while a day loads, so the user cannot start another load or switch view in the
    ''' meantime.
    ''' </summary>
    Private Sub ActivaBotoneraDia(ByVal bActivo As Boolean)
        Me.cmbVariable_Dia.Enabled = bActivo
        Me.cmbVariable_Dia_2TR.Enabled = bActivo
        Me.dtpDia.Enabled = bActivo
        Me.cmdVerMes.Enabled = bActivo
    End Sub

    ''' <summary>
    ''' Month editors are disabled for the same reason while a month loads.
    ''' </summary>
    Private Sub ActivaBotoneraMes(ByVal bActivo As Boolean)
        Me.cmbVariable.Enabled = bActivo
        Me.cmbVariable_2TR.Enabled = bActivo
        Me.cmbMes.Enabled = bActivo
        Me.speAño.Enabled = bActivo
        Me.dtpCargarDia.Enabled = bActivo
    End Sub
#End Region

#Region "Muestra mes seleccionado"

    ''' <summary>
    ''' Rebuilds the month series from the t_minimosymaximos table in dsMes, one point per row with
    ''' the day of month as argument. It then sets the title, units and Y range. It does nothing
    ''' while the form is hidden, so a load before the form is shown leaves the chart unchanged
    ''' until the next load.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFecha As Date, ByVal sVAR As String)

        If Not Me.Visible Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        sVAR_Mes = sVAR
        Dim sUnidades As String = UnidadesPorVariable(sVAR)

        ' dtpCargarDia follows the displayed month, so its VER DIA button opens a day of this
        ' month.
        Me.dtpCargarDia.DateTime = dFecha
        Dim Mes_pasado As Date = dFecha.AddMonths(-1)

        Dim serie_mas As DevExpress.XtraCharts.Series = Me.ChartControl.Series("Maximos")
        Dim serie_menos As DevExpress.XtraCharts.Series = Me.ChartControl.Series("Minimos")

        Dim numero_dias As Integer = DateTime.DaysInMonth(dFecha.Year, dFecha.Month)
        Dim sVariable As String = """"

        If _TipoDatos = "2TR" Then
            sVariable = Me.cmbVariable_2TR.Text
        Else
            sVariable = Me.cmbVariable.Text
        End If

        Dim sMes As String = dFecha.ToString("MMMM")
        sMes = sMes.Substring(0, 1).ToUpper & sMes.Substring(1)

        ' Title is the capitalised month name, a slash, the year editor's text and the formatted
        ' variable text.
        ChartControl.Titles.Item(1).Text = sMes & "/" & Me.speAño.Text & ". " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Variable, sVariable)

        serie_mas.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Maximos
        serie_menos.LegendText = My.Resources.UserMessages.DATA_MAXYMIN_Minimos

        Dim dtMax As DataTable
        ' If dsMes holds no month table, a zero-filled one is built and stored here, so the loop
        ' below always has rows.
        If dsMes.Tables.Contains("t_minimosymaximos") Then
            dtMax = dsMes.Tables("t_minimosymaximos")
        Else
            dtMax = NuevaTablaMinYMax(dFecha)
            dsMes.Tables.Add(dtMax)
        End If

        Dim fMaximoAbs As Double = 0.0
        Dim fMinimoAbs As Double = 0.0
        serie_mas.Points.Clear()
        serie_menos.Points.Clear()


        Dim xPunto As DevExpress.XtraCharts.SeriesPoint
        Dim Dia As Integer
        Dim DatoCorrecto As Boolean = False
        Dim iNumeroRegistros As Integer = dtMax.Rows.Count

        If iNumeroRegistros > 0 Then

            For Each FilaMinYMax As DataRow In dtMax.Rows
                Dim MaximoCorrecto As Double = 0
                Dim MinimoCorrecto As Double = 0

                If IsDate(FilaMinYMax("Fecha")) Then

                    ' A table whose only row is dated 1/1/2000 counts as no data. More than one
                    ' row, or any other date, counts as data.
                    If dtMax.Rows.Count > 1 Or FilaMinYMax("Fecha") <> #1/1/2000# Then
                        DatoCorrecto = True
                    End If

                    ' The point argument is just the day number, so a row dated the 17th becomes
                    ' point 17. ChartControl_MouseMove turns it back into a date with the month
                    ' and year editors.
                    Dia = CDate(FilaMinYMax("Fecha")).Day

                    MaximoCorrecto = 0
                    If IsNumeric(FilaMinYMax("Maximo")) Then
                        MaximoCorrecto = FilaMinYMax("Maximo")
                    End If
                    If MaximoCorrecto > fMaximoAbs Then
                        fMaximoAbs = MaximoCorrecto
                    End If

                    MinimoCorrecto = 0
                    If IsNumeric(FilaMinYMax("Minimo")) Then
                        MinimoCorrecto = FilaMinYMax("Minimo")
                        If MinimoCorrecto < 0 Then
                            MinimoCorrecto = 0
                        End If
                    End If
                    If MinimoCorrecto < fMinimoAbs Then
                        fMinimoAbs = MinimoCorrecto
                    End If

                    xPunto = New DevExpress.XtraCharts.SeriesPoint(Dia, New Double() {MaximoCorrecto})
                    serie_mas.Points.Add(xPunto)

                    xPunto = New DevExpress.XtraCharts.SeriesPoint(Dia, New Double() {MinimoCorrecto})
                    serie_menos.Points.Add(xPunto)

                End If

            Next
        End If

        ' The empty-chart annotation is shown only when no row counted as data.
        ChartControl.Annotations(0).Visible = Not DatoCorrecto

        If Not Me.AxisYRange Is Nothing Then
            Try
                Dim diagram As DevExpress.XtraCharts.XYDiagram = Me.ChartControl.Diagram
                If Not diagram Is Nothing Then
                    diagram.AxisY.Label.EndText = sUnidades
                End If
            Catch ex As Exception

            End Try

            ' Same 10% headroom as the day chart: a largest Maximo of 250 gives 0 to 275, and 0 or
            ' less gives 0 to 1.
            If serie_mas.Points.Count > 0 Then
                fMaximoAbs = fMaximoAbs * 1.1
                If fMaximoAbs <= 0 Then
                    fMaximoAbs = 1
                End If

                Me.ChartControl.BeginInit()
                Me.AxisYRange.SetMinMaxValues(0, fMaximoAbs)
                Me.ChartControl.EndInit()

            End If
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves one month back from the month and year editors, crossing years through AddMonths:
    ''' month index 0 goes to index 11 of the previous year. It needs a selected month and a numeric
    ''' year text.
    ''' </summary>
    Private Sub IrAMes_Anterior()
        Dim iMes As Integer = Me.cmbMes.SelectedIndex + 1
        Dim iAño As Integer = CInt(Me.speAño.Text)
        Dim dFechaSel As New Date(iAño, iMes, 1)
        Dim dFechaSig As Date = dFechaSel.AddMonths(-1)

        ' MUEVE_MES is off while both editors change, so their change events do not load the new
        ' month twice before the explicit CargarMes below.
        Me.MUEVE_MES = False
        Me.cmbMes.SelectedIndex = dFechaSig.Month - 1
        Me.speAño.Text = dFechaSig.Year
        Me.MUEVE_MES = True

        ActivaBotoneraMes(False)
        CargarMes(dFechaSig)
        ActivaBotoneraMes(True)
    End Sub
    ''' <summary>
    ''' Mirror of IrAMes_Anterior one month forward: month index 11 goes to index 0 of the next
    ''' year.
    ''' </summary>
    Private Sub IrAMes_Siguiente()
        Dim iMes As Integer = Me.cmbMes.SelectedIndex + 1
        Dim iAño As Integer = CInt(Me.speAño.Text)
        Dim dFechaSel As New Date(iAño, iMes, 1)
        Dim dFechaSig As Date = dFechaSel.AddMonths(+1)

        Me.MUEVE_MES = False
        Me.cmbMes.SelectedIndex = dFechaSig.Month - 1
        Me.speAño.Text = dFechaSig.Year
        Me.MUEVE_MES = True

        ActivaBotoneraMes(False)
        CargarMes(dFechaSig)
        ActivaBotoneraMes(True)
    End Sub
    ''' <summary>
    ''' Month navigation buttons are identified by Tag; other tags are ignored.
    ''' </summary>
    Private Sub cmbMes_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cmbMes.ButtonClick

        Select Case e.Button.Tag
            Case "SIGUIENTE"
                IrAMes_Siguiente()
            Case "ANTERIOR"
                IrAMes_Anterior()
        End Select

    End Sub


    ''' <summary>
    ''' Zero-filled month table with one row per day, from day 1 to the month's last day, so a
    ''' 30-day month gives 30 rows. It is used when the fetch returns nothing, and it has the Fecha,
    ''' Maximo and Minimo columns that MuestraDatos reads.
    ''' </summary>
    Private Function NuevaTablaMinYMax(ByVal dFecha As Date) As DataTable
        Dim tabla As New DataTable
        tabla.TableName = "t_minimosymaximos"
        tabla.Columns.Add("Fecha", GetType(Date))
        tabla.Columns.Add("Maximo", GetType(Double))
        tabla.Columns.Add("Minimo", GetType(Double))

        Dim fila As DataRow

        For i As Integer = 1 To DateTime.DaysInMonth(dFecha.Year, dFecha.Month)
            fila = tabla.NewRow()
            Try
                fila("Fecha") = New Date(dFecha.Year, dFecha.Month, i)
                fila("Maximo") = 0
                fila("Minimo") = 0
                tabla.Rows.Add(fila)
            Catch ex As Exception

            End Try
        Next
        Return tabla
    End Function
    ''' <summary>
    ''' Zero-filled day table of 96 rows at 15-minute steps from midnight: row 0 is 00:00 and row 95
    ''' is 23:45. It has the Hora column that MuestraDatos_Dia reads.
    ''' </summary>
    Private Function NuevaTablaMinYMax_Dia(ByVal dFecha As Date) As DataTable
        Dim tabla As New DataTable
        tabla.TableName = "t_minimosymaximos"
        tabla.Columns.Add("Hora", GetType(DateTime))
        tabla.Columns.Add("Maximo", GetType(Double))
        tabla.Columns.Add("Minimo", GetType(Double))

        Dim Dia As DateTime
        Dia = New DateTime(dFecha.Year, dFecha.Month, dFecha.Day, 0, 0, 0)
        Dim fila As DataRow

        For i As Integer = 0 To 95
            fila = tabla.NewRow()
            fila("Hora") = Dia.AddMinutes(i * 15)
            fila("Maximo") = 0
            fila("Minimo") = 0
            tabla.Rows.Add(fila)
        Next
        Return tabla
    End Function

#End Region

#Region "Variables duplicadas en vista"
    ''' <summary>
    ''' Every month editor change goes through CargaMes_Seleccionado, where CargarMes applies the
    ''' FORM_CARGADO and MUEVE_MES guards.
    ''' </summary>
    Private Sub cmbVariable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbVariable.SelectedIndexChanged, cmbVariable_2TR.SelectedIndexChanged
        CargaMes_Seleccionado()
    End Sub
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMes.SelectedIndexChanged
        CargaMes_Seleccionado()
    End Sub
    Private Sub speAño_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles speAño.EditValueChanged
        CargaMes_Seleccionado()
    End Sub
    ''' <summary>
    ''' A new variable must reload even for the same date, so DIA_CARGADO is cleared before loading.
    ''' </summary>
    Private Sub cmbVariable_Dia_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbVariable_Dia.SelectedIndexChanged, cmbVariable_Dia_2TR.SelectedIndexChanged
        Me.DIA_CARGADO = Nothing
        CargarDia_Seleccionado()
    End Sub
    Private Sub dtpDia_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpDia.EditValueChanged
        CargarDia_Seleccionado()
    End Sub
#End Region

    ''' <summary>
    ''' Returns a copy of what the visible panel shows. That is the day table when pnlDia is visible
    ''' and loaded, or the month table when pnlMes is visible and dsMes holds a table. Otherwise it
    ''' returns an empty table named after the caption. Because it is a copy, later loads do not
    ''' change the returned table.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            Dim dtDatos As New DataTable
            dtDatos.TableName = Me.Caption

            If Me.pnlDia.Visible And Not dtMinimosYMaximos_DIA Is Nothing Then
                dtDatos = dtMinimosYMaximos_DIA.Copy
                ' The copy keeps the source name t_minimosymaximos, so the date prefix goes before
                ' that name rather than before the caption.
                dtDatos.TableName = Me.dtpDia.DateTime.ToString(My.Resources.UserMessages.FMT_FECHA) & ": " & dtDatos.TableName
            ElseIf Me.pnlMes.Visible And Not dsMes Is Nothing AndAlso dsMes.Tables.Count >= 1 Then
                dtDatos = dsMes.Tables("t_minimosymaximos").Copy
            End If

            Return dtDatos
        End Get
    End Property

#Region "Carga datos correspondientes al dia seleccionado"
    ''' <summary>
    ''' Set by VerDia while it moves the day editor and the variable combo, so the change events
    ''' those edits raise cannot run CargarDia first.
    ''' </summary>
    Private CARGANDO_DIA As Boolean = False
#End Region

#Region "Carga datos correspondientes al dia seleccionado"
    ''' <summary>
    ''' Day of month picked by hovering, the VER DIA button or Load. VerDia does nothing while it is
    ''' 0.
    ''' </summary>
    Private iDiaSeleccionado As Integer = 0

    ''' <summary>
    ''' Fetches the day's table for the selected variable and shows it. It returns without work
    ''' before Load finishes, while VerDia is editing, or for the date already loaded.
    ''' </summary>
    Private Sub CargarDia(ByVal dFecha As Date)

        If Not Me.FORM_CARGADO Then
            Exit Sub
        End If

        If CARGANDO_DIA Then
            Exit Sub
        End If

        ' A call for the date already loaded returns without reloading. A change of variable
        ' clears DIA_CARGADO first.
        If dFecha = Me.DIA_CARGADO Then
            Exit Sub
        End If

        ' _Mensual records that the day view was the last one loaded.
        Me._Mensual = False

        Dim sVAR As String = ""
        Dim PorIndex As Integer = -1

        ' The combo index maps to the variable code sent to the fetch. Any index without a case,
        ' including -1 for no selection, leaves sVAR empty.
        If _TipoDatos = "2TR" Then
            PorIndex = Me.cmbVariable_Dia_2TR.SelectedIndex

            Select Case PorIndex
                Case 0
                    sVAR = "T1"
                Case 1
                    sVAR = "T2"
                Case 2
                    sVAR = "RAD"
            End Select

        Else
            PorIndex = Me.cmbVariable_Dia.SelectedIndex

            Select Case PorIndex
                Case 0
                    sVAR = "PAC"
                Case 1
                    sVAR = "PAP"
                Case 2
                    sVAR = "PRE"
                Case 3
                    sVAR = "PHI"
                Case 4
                    sVAR = "TFA"
                Case 5
                    sVAR = "TFB"
                Case 6
                    sVAR = "TFC"
                Case 7
                    sVAR = "CFA"
                Case 8
                    sVAR = "CFB"
                Case 9
                    sVAR = "CFC"
                Case 10
                    sVAR = "EActivaExp"
                Case 11
                    sVAR = "EReactivaIndExp"
                Case 12
                    sVAR = "EReactivaCap"
                Case 13
                    sVAR = "EReactivaCapExp"
            End Select
        End If

        ' With no variable, the day table becomes zeros and the user is asked to pick one.
        ' DIA_CARGADO is left unchanged, so a later pick still loads.
        If sVAR = "" Then
            dtMinimosYMaximos_DIA = NuevaTablaMinYMax_Dia(dFecha)
            Beep()

            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_MAXYMIN_SeleccioneVariableAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If _TipoDatos = "2TR" Then
                Me.cmbVariable_Dia_2TR.Focus()
            Else
                Me.cmbVariable_Dia.Focus()
            End If

        Else
            ' Remembered so cmdVerMes_Click can select the same variable in the month view.
            Me.iVariableDia = PorIndex


            If _TipoDatos = "2TR" Then
                dtMinimosYMaximos_DIA = COMM_GET_PideMYM_Dia(_IDAgrupacion, sVAR, dFecha, "2TR")
            Else
                dtMinimosYMaximos_DIA = COMM_GET_PideMYM_Dia(_IDAgrupacion, sVAR, dFecha, "ELEC")
            End If
            Me.dFechaCargada = dFecha

            ' An empty fetch result becomes a zero-filled day. Otherwise the table is renamed to
            ' the name ObtenerDatatableDeDatos and the month code also use.
            If dtMinimosYMaximos_DIA Is Nothing Then
                dtMinimosYMaximos_DIA = NuevaTablaMinYMax_Dia(dFecha)
            Else
                dtMinimosYMaximos_DIA.TableName = "t_minimosymaximos"
            End If


            ' DIA_CARGADO is set before dtpDia changes, so the change event raised by that
            ' assignment reaches CargarDia and returns at the same-date check.
            Me.DIA_CARGADO = dFecha
            Me.dtpDia.DateTime = dFecha

            MuestraDatos_Dia(dFecha, sVAR)
        End If

    End Sub

#End Region

#Region "Carga datos correspondientes al mes seleccionado"


    ''' <summary>
    ''' Loads and shows a month, but only after Load has finished and while month navigation is not
    ''' editing the editors.
    ''' </summary>
    Private Sub CargarMes(ByVal dFecha As Date)

        If Not Me.FORM_CARGADO Then
            Exit Sub
        End If

        If Not Me.MUEVE_MES Then
            Exit Sub
        End If

        Me._Mensual = True

        ' Each call starts a fresh dsMes, so the previous month's table is discarded before the
        ' fetch.
        dsMes = New DataSet

        Dim sVAR As String = ""
        Dim PorIndex As Integer = -1

        If _TipoDatos = "2TR" Then
            PorIndex = Me.cmbVariable_2TR.SelectedIndex
            Select Case PorIndex
                Case 0
                    sVAR = "T1"
                Case 1
                    sVAR = "T2"
                Case 2
                    sVAR = "RAD"
            End Select

        Else
            PorIndex = Me.cmbVariable.SelectedIndex

            Select Case PorIndex
                Case 0
                    sVAR = "PAC"
                Case 1
                    sVAR = "PAP"
                Case 2
                    sVAR = "PRE"
                Case 3
                    sVAR = "PHI"
                Case 4
                    sVAR = "TFA"
                Case 5
                    sVAR = "TFB"
                Case 6
                    sVAR = "TFC"
                Case 7
                    sVAR = "CFA"
                Case 8
                    sVAR = "CFB"
                Case 9
                    sVAR = "CFC"
                Case 10
                    sVAR = "EActivaExp"
                Case 11
                    sVAR = "EReactivaIndExp"
                Case 12
                    sVAR = "EReactivaCap"
                Case 13
                    sVAR = "EReactivaCapExp"
            End Select
        End If

        ' With no variable selected, the user is warned and the combo gets focus. dsMes stays
        ' empty, so ObtenerDatatableDeDatos finds no month table.
        If sVAR = "" Then
            Beep()

            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_MAXYMIN_SeleccioneVariableAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If _TipoDatos = "2TR" Then
                Me.cmbVariable_2TR.Focus()
            Else
                Me.cmbVariable.Focus()
            End If

        Else
            ' WAIT_Show and WAIT_Close bracket the fetch and the drawing.
            WAIT_Show()

            Me.iVariableMes = PorIndex
            Dim dt As DataTable = Nothing

            If _TipoDatos = "2TR" Then
                dt = COMM_GET_PideMYM(_IDAgrupacion, sVAR, dFecha, "2TR")
            Else
                dt = COMM_GET_PideMYM(_IDAgrupacion, sVAR, dFecha, "ELEC")
            End If

            Me.dFechaCargada = dFecha

            ' An empty fetch result is replaced by a zero-filled month. Otherwise any table
            ' already stored under the shared name is removed first, since two tables in one
            ' DataSet cannot share a name.
            If dt Is Nothing Then
                dt = NuevaTablaMinYMax(dFecha)
                dsMes.Tables.Add(dt)
            Else
                dt.TableName = "t_minimosymaximos"
                If dsMes.Tables.Contains("t_minimosymaximos") Then
                    dsMes.Tables.Remove("t_minimosymaximos")
                End If
                dsMes.Tables.Add(dt)
            End If

            ' The editors are brought in line with the loaded month; MuestraDatos uses them for
            ' its title and the hover dates.
            speAño.Text = dFecha.Year.ToString
            cmbMes.SelectedIndex = dFecha.Month - 1
            MuestraDatos(dFecha, sVAR)

            WAIT_Close()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Only the VER DIA tag reacts. It opens the day shown in dtpCargarDia, setting
    ''' iDiaSeleccionado so VerDia's check passes.
    ''' </summary>
    Private Sub dtpCargarDia_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dtpCargarDia.ButtonClick
        Dim dFecha As Date
        Select Case e.Button.Tag
            Case "VER DIA"
                dFecha = Me.dtpCargarDia.DateTime

                Me.iDiaSeleccionado = dFecha.Day
                Me.VerDia(dFecha)
        End Select
    End Sub

    ''' <summary>
    ''' Opens the day last hovered, because hovering moves dFechaCargada to that day. When no point
    ''' was hovered, iDiaSeleccionado is 0 and VerDia does nothing.
    ''' </summary>
    Private Sub ChartControl_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChartControl.DoubleClick
        VerDia(dFechaCargada)
    End Sub
    ''' <summary>
    ''' Switches to the day panel and loads dFecha with the variable last used in the month view, as
    ''' long as a connection exists.
    ''' </summary>
    Private Sub VerDia(ByVal dFecha As Date)
        If CARGANDO_DIA Then
            Exit Sub
        End If

        ' Raised before the day editor and combo are changed, so their change events find
        ' CargarDia blocked.
        CARGANDO_DIA = True

        If fMainForm.EXISTE_CONEXION = False Then
            CARGANDO_DIA = False
            Exit Sub
        End If

        ' iDiaSeleccionado must be positive: Load, the VER DIA button and a hovered point set it.
        If Me.iDiaSeleccionado > 0 Then
            Me.dtpDia.DateTime = dFecha

            If _TipoDatos = "2TR" Then
                Me.cmbVariable_Dia_2TR.SelectedIndex = iVariableMes
            Else
                Me.cmbVariable_Dia.SelectedIndex = iVariableMes
            End If

            ' Cleared before the explicit load, because CargarDia itself returns while the flag is
            ' set.
            CARGANDO_DIA = False

            ActivaBotoneraDia(False)
            CargarDia(dFecha)
            ActivaBotoneraDia(True)

            Me.pnlDia.Visible = True
            Me.pnlMes.Visible = False
            Me.ChartControl_Dia.Focus()
        End If

        CARGANDO_DIA = False
    End Sub

    ''' <summary>
    ''' Carries the day view's variable back to the month combo, then reloads the month of
    ''' dFechaCargada.
    ''' </summary>
    Private Sub cmdVerMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerMes.Click
        If _TipoDatos = "2TR" Then
            Me.cmbVariable_2TR.SelectedIndex = iVariableDia
        Else
            Me.cmbVariable.SelectedIndex = iVariableDia
        End If
        Me.VerMes(Me.dFechaCargada)
    End Sub

    ''' <summary>
    ''' Shows the month panel and loads the month of dFecha. Nothing changes while there is no
    ''' connection.
    ''' </summary>
    Private Sub VerMes(ByVal dFecha As Date)
        If fMainForm.EXISTE_CONEXION = False Then
            Exit Sub
        End If

        Me.pnlMes.Visible = True
        Me.pnlDia.Visible = False


        ActivaBotoneraMes(False)
        CargarMes(dFecha)
        ActivaBotoneraMes(True)

        Me.ChartControl.Focus()
    End Sub

    Private Sub ChartControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove
        ' Reset on every move, so a double-click away from any point opens nothing.
        Me.iDiaSeleccionado = 0

        ' Runtime hit testing is switched on only for this hit calculation.
        Me.ChartControl.RuntimeHitTesting = True
        Dim hi As DevExpress.XtraCharts.ChartHitInfo = Me.ChartControl.CalcHitInfo(e.Location)
        Me.ChartControl.RuntimeHitTesting = False

        Dim output As New System.Text.StringBuilder
        If hi.InSeries Or hi.InSeriesLabel Then
            If Not hi.SeriesPoint Is Nothing Then
                output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Serie, CType(hi.Series, DevExpress.XtraCharts.Series).LegendText))


                Dim sUnidades As String = UnidadesPorVariable(Me.sVAR_Mes)

                Dim sDia As String = hi.SeriesPoint.Argument
                ' The argument is a day number. With a numeric year and a selected month it is
                ' shown as a full date, otherwise as the bare number.
                If IsNumeric(sDia) And IsNumeric(Me.speAño.Text) And Me.cmbMes.SelectedIndex >= 0 Then
                    Dim iDia As Integer = CInt(sDia)
                    Dim iMes As Integer = Me.cmbMes.SelectedIndex + 1
                    Dim iAño As Integer = CInt(Me.speAño.Text)
                    Dim dFecha As New Date(iAño, iMes, iDia)

                    sDia = dFecha.ToString(FMT_FECHA)
                End If
                output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Dia, sDia))


                ' Recorded so a double-click can open this day.
                Me.iDiaSeleccionado = CInt(hi.SeriesPoint.Argument)

                If Not hi.SeriesPoint.IsEmpty Then
                    output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Valor, CStr(hi.SeriesPoint.Values(0)) & sUnidades))
                End If

            End If
        End If

        If output.Length > 0 Then
            Me.toolTipController.ShowHint(My.Resources.UserMessages.DATA_VARIOS_LABEL_PuntoSeleccionado & ControlChars.Lf & output.ToString, Me.ChartControl.PointToScreen(e.Location))

            ' Moves dFechaCargada to the hovered day of the loaded month. A day the month lacks,
            ' such as 31 in a 30-day month, throws and the hint is hidden.
            Try
                If Me.iDiaSeleccionado > 0 Then
                    Dim dNuevoDia As New Date(Me.dFechaCargada.Year, Me.dFechaCargada.Month, Me.iDiaSeleccionado)
                    Me.dFechaCargada = dNuevoDia
                Else
                    toolTipController.HideHint()
                End If
            Catch ex As Exception
                toolTipController.HideHint()
            End Try
        Else
            toolTipController.HideHint()
        End If

    End Sub


    ''' <summary>
    ''' Time of the day-chart point last hovered, or the default value when none is hovered.
    ''' </summary>
    Private dMinutoSeleccionado As DateTime = Nothing
    Private Sub ChartControl_Dia_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl_Dia.MouseMove
        dMinutoSeleccionado = Nothing

        Me.ChartControl_Dia.RuntimeHitTesting = True
        Dim hi As DevExpress.XtraCharts.ChartHitInfo = Me.ChartControl_Dia.CalcHitInfo(e.Location)
        Me.ChartControl_Dia.RuntimeHitTesting = False

        Dim output As New System.Text.StringBuilder
        If hi.InSeries Or hi.InSeriesLabel Then
            If Not hi.SeriesPoint Is Nothing Then
                output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Serie, CType(hi.Series, DevExpress.XtraCharts.Series).LegendText))

                Dim sUnidades As String = UnidadesPorVariable(Me.sVAR_Dia)

                Dim sMinuto As String
                ' The date part of the hint comes from dFechaCargada and only the time from the
                ' point. An argument that is not a date shows "---" instead.
                sMinuto = dFechaCargada.ToString(FMT_FECHA)
                Try
                    sMinuto = sMinuto & " " & CDate(hi.SeriesPoint.Argument).ToString(FMT_HORA)
                Catch ex As Exception
                    sMinuto = "---"
                End Try
                output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Minuto, sMinuto))

                dMinutoSeleccionado = CDate(hi.SeriesPoint.Argument)


                If Not hi.SeriesPoint.IsEmpty Then
                    output.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_MAXYMIN_Valor, CStr(hi.SeriesPoint.Values(0)) & sUnidades))
                End If

            End If
        End If

        If output.Length > 0 Then
            Me.toolTipController.ShowHint(My.Resources.UserMessages.DATA_VARIOS_LABEL_PuntoSeleccionado & ControlChars.Lf & output.ToString, Me.ChartControl_Dia.PointToScreen(e.Location))
        Else
            toolTipController.HideHint()
        End If

    End Sub

    ''' <summary>
    ''' Each activation asks the main form to update its ribbon for this window.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    ''' <summary>
    ''' Pressing on fbMDI starts a move drag that carries the form itself as its data.
    ''' </summary>
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub pnlMes_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlMes.Paint

    End Sub

End Class
