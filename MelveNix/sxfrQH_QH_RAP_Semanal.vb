' Shows one week of quarter-hour readings for a grouping in a DevExpress chart, plotting active,
' apparent or reactive energy on the "Real" series or the power factor on the "PHI" series. The
' date editor holds the first day of the window; changing it (apart from the first change, which
' only clears a flag) calls CargaDatos. CargaDatos fetches the week into dtQH, sizes the Y axis
' from the week's peak, adds one point per row, and then has CargaConsumos write the total and
' daily average into the chart titles. dtQH is the state shared by the totals, the hover read-out
' and the exported copy. Moving the mouse hit-tests the chart and formats a read-out for the hour
' under the pointer. Key must be set before the form loads, because Load derives the client ID
' from it and closing removes it from the open-forms register.
Imports DevExpress.XtraCharts

Imports DevExpress.Data
Imports DevExpress.XtraEditors.Controls


Public Class sxfrQH_QH_RAP_Semanal

    ''' <summary>
    ''' Selects which column of the quarter-hour table is plotted; the Variable property stores it
    ''' as a three-letter code in _Variable and maps it back.
    ''' </summary>
    Public Enum TipoVariable
        EnergiaActiva = 0
        EnergiaAparente = 1
        EnergiaReactiva = 2
        CosenoPHI = 3
    End Enum

#Region " PROPIEDADES "

    Private m_IDCliente As Integer = 0

    ''' <summary>
    ''' Three-letter code of the plotted magnitude (PAC, PAP, PRE or PHI), sent with the data
    ''' request and written only by the Variable setter, which keeps _Unidad in step with it.
    ''' </summary>
    Private _Variable As String = "PAP"
    Private _Unidad As String = "kVAh"
    Private _IDAgrupacion As Integer = 0
    Private m_Key As String = ""
    Private bPrimerSegundo As Boolean = True

    ''' <summary>
    ''' Current top of the Y axis; CargaDatos resets it to 0 before each load and the loading steps
    ''' only raise it.
    ''' </summary>
    Private dMaximo_Grafico As Double = 1
    ''' <summary>
    ''' Time-band table; Real bars get their quarter-hour colour only while it has rows.
    ''' </summary>
    Private _Franjas As New DataTable

    ''' <summary>
    ''' Week of quarter-hour rows last received, read by the peak calculation, the point loading,
    ''' the totals and ObtenerDatatableDeDatos; rows carry FechaHora, EActiva, EAparente, EReactiva
    ''' and PHI columns.
    ''' </summary>
    Private dtQH As New DataTable
    Private dc As DataColumn
    Private sTipSeleccion As String = ""
    ''' <summary>
    ''' True while CargaDatos is running, cleared at its end.
    ''' </summary>
    Private bActualizandoGraficoQH As Boolean = False
    ''' <summary>
    ''' While True, the next CambiaDia call only clears it instead of loading, so the date set
    ''' during construction does not load data; Form_Load performs the first load.
    ''' </summary>
    Private bPRIMER_CAMBIO_DIA As Boolean = True
    Private iSplit As Integer = 140

    Private dKW(95) As Double
    ''' <summary>
    ''' One colour per quarter hour of the day (indexes 0 to 95), looked up through QH_Desde_Hora
    ''' when Real bars are drawn.
    ''' </summary>
    Private cColores(95) As System.Drawing.Color

    Private dtModelo As DataTable

    Private sNombreConsumoSinDefinir As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Private sTituloHorasConsumo As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    ''' <summary>
    ''' Read-out format: {2} receives the consumption and {3} the unit, shown in red through the
    ''' chart's colour tags; MuestraDatos also passes the start date-time and the end hour as {0}
    ''' and {1}.
    ''' </summary>
    Private sTituloChart_Seleccion As String = ("<color=red>" + My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Horas + "</color>  <color=black>" + My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Consumo + ": <color=red>{2} {3} </color> ")
    Private sTituloChart_Fecha As String = My.Resources.UserMessages.DATA_MULTIQH_DefinicionDeSemana
    Private StrVertical_Centro As Strip
    Private bAñadiendoQH As Boolean = False
    Private sConsumoXModelo As String = ""
    Private cColorBarraOscura As Color = Color.Black
    Private _PanelNumber As Integer = 0
    Private cl_Seleccion1 As ConstantLine
    Private cl_Seleccion2 As ConstantLine
    ''' <summary>
    ''' Last read-out text built by MuestraDatos; replaced only when the new text differs.
    ''' </summary>
    Private TITULO_ACTUAL As String = ""
    Private hitPoint As Point = Point.Empty
#End Region

#Region " CONSTRUCTOR "

    Sub New(ByVal tvVARIABLE As Integer, ByVal IDAgrupacion As Integer)

        InitializeComponent()

        ' Goes through the Variable setter, which also sets the Y-axis unit suffix, so it has to
        ' run after InitializeComponent has created the diagram.
        Variable = CType(tvVARIABLE, TipoVariable)

        'Eliminamos la serie Vacía
        ChartControl.Series.Remove(ChartControl.Series("Vacia"))

        'Ponemos como serie principal la que nos interesa
        If Variable = TipoVariable.CosenoPHI Then

            'PHI
            ChartControl.Series("PHI").Visible = True
            ' Only one of the PHI and Real series is visible and listed in the legend;
            ' CargaDatos_ObtenerQH applies the same choice again after each load.
            ChartControl.Series("Real").Visible = False
            ChartControl.Series("PHI").ShowInLegend = True
            ChartControl.Series("Real").ShowInLegend = False
        Else

            ChartControl.Series("Real").Visible = True
            ChartControl.Series("PHI").Visible = False

            ChartControl.Series("Real").ShowInLegend = True
            ChartControl.Series("PHI").ShowInLegend = False
        End If

        ' Set after Variable; the grouping ID must be above 0 for CargaDatos to compute a peak or
        ' add any point.
        _IDAgrupacion = IDAgrupacion
        Nuevo()
    End Sub

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Nuevo()
    End Sub

    ''' <summary>
    ''' Shared by both constructors: it arms the first-change flag and moves the date editor to the
    ''' week boundary that DamePrimeroOUltimo_DeSemana returns for today.
    ''' </summary>
    Private Sub Nuevo()

        bPRIMER_CAMBIO_DIA = True

        dteFecha.DateTime = DamePrimeroOUltimo_DeSemana(Now.Date, True)
    End Sub

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal Value As Integer)
            _IDAgrupacion = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter starts from EnergiaAparente, so the code PAP and any code not matched below
    ''' resolve to it; PAC resolves to EnergiaActiva at its first matching case.
    ''' </summary>
    Public Property Variable() As sxfrQH_QH_RAP_Semanal.TipoVariable
        Get
            Variable = TipoVariable.EnergiaAparente
            Select Case _Variable
                Case "PAC" : Variable = sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaActiva
                Case "PAC" : Variable = sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaAparente
                Case "PRE" : Variable = sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaReactiva
                Case "PHI" : Variable = sxfrQH_QH_RAP_Semanal.TipoVariable.CosenoPHI
            End Select
        End Get
        Set(ByVal Value As sxfrQH_QH_RAP_Semanal.TipoVariable)

            ' Starts as PAC, so a value outside the four enum members is stored as active energy
            ' with kWh.
            Dim sVariable = "PAC"
            Dim sTextoUnidad As String

            Select Case Value
                Case sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaActiva : sVariable = "PAC"
                Case sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaAparente : sVariable = "PAP"
                Case sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaReactiva : sVariable = "PRE"
                Case sxfrQH_QH_RAP_Semanal.TipoVariable.CosenoPHI : sVariable = "PHI"

            End Select
            sTextoUnidad = ""

            Select Case sVariable
                Case "PAC"
                    _Unidad = "kWh"
                    sTextoUnidad = " " + _Unidad
                Case "PAP"
                    _Unidad = "kVAh"
                    sTextoUnidad = " " + _Unidad
                Case "PRE"
                    _Unidad = "kVARh"
                    sTextoUnidad = " " + _Unidad
                Case "PHI"
                    _Unidad = ""
                    sTextoUnidad = ""
            End Select

            ' The unit is appended to every Y-axis label; for PHI the suffix is empty because the
            ' power factor has no unit.
            Dim DD As DevExpress.XtraCharts.XYDiagram = CType(Me.ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram)
            DD.AxisY.Label.EndText = sTextoUnidad
            _Variable = sVariable
        End Set
    End Property

    Public ReadOnly Property Unidad() As String
        Get
            Return _Unidad
        End Get
    End Property

    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    Public Sub CerrarVentana()
        ' Removes this form's key from the register of open windows; an empty key or one not
        ' registered is ignored.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
    End Sub

#End Region

#Region " CARGA DEL FORMULARIO "

    ''' <summary>
    ''' Order matters here: hidden labels supply the title and legend texts, the client ID is read
    ''' from Key, the totals titles are zeroed, and the chart is emptied. VaciarDatos also clears
    ''' the axis strips, so the selection strip is added only after it. Then the week is loaded and
    ''' the one-shot timer is started.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'PONER TOOLTIPS A BOTON DE PANELES
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ChartControl.Titles(0).Text = lblTitulo1.Text
        ChartControl.Titles(1).Text = lblTitulo2.Text
        ChartControl.Titles(2).Text = lblTitulo3.Text


        ChartControl.Series("PHI").LegendText = lblSerie1.Text
        ChartControl.Series("Real").LegendText = lblSerie2.Text

        'Limpiamos
        Me.ChartControl.Series.Item("Real").Points.Clear()
        Me.ChartControl.Series.Item("PHI").Points.Clear()

        m_IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)

        '05/04/2011: PONER PROPIEDADES POR DEFECTO ------------------>
        Me.MaximosVisibles_SegunDispositivos()

        Dim iAlturaHorasConsumo As Integer = 0

        iAlturaHorasConsumo = 12

        Dim iAnchoGrafica As Integer = Me.Width - iAlturaHorasConsumo

        VaciarDatos()

        Dim dInicio As DateTime
        Dim dFinal As DateTime

        StrVertical_Centro = New Strip

        CType(Me.StrVertical_Centro, System.ComponentModel.ISupportInitialize).BeginInit()
        dInicio = dteFecha.DateTime.Date
        ' The strip covers the displayed week and ends one hour before the next one: for a window
        ' starting on the 1st at 00:00 it runs to the 7th at 23:00.
        dFinal = dteFecha.DateTime.Date.AddDays(7).AddHours(-1)

        Me.StrVertical_Centro.MinLimit.AxisValue = dInicio
        Me.StrVertical_Centro.MaxLimit.AxisValue = dFinal
        ' Semi-transparent blue (alpha 70 of 255), so the bars stay visible through it.
        Me.StrVertical_Centro.Color = Color.FromArgb(70, 65, 105, 225)

        Me.StrVertical_Centro.ShowInLegend = False
        Me.StrVertical_Centro.Name = "Seleccion"
        CType(Me.StrVertical_Centro, System.ComponentModel.ISupportInitialize).EndInit()

        Dim diagram As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)
        Me.StrVertical_Centro.Visible = False 'False para que no salga la franja de selección
        ' Added after VaciarDatos, because that call clears the X-axis strips.
        diagram.AxisX.Strips.Add(StrVertical_Centro)

        'Cargamos Datos
        CargaDatos(dteFecha.DateTime, True)

        ' tmr1Segundo disables itself on its first tick and moves the date editor to the current
        ' week.
        Me.tmr1Segundo.Enabled = True

    End Sub

#End Region

#Region "TITULOS Y GRAFICA"

    ''' <summary>
    ''' Resets the three titles to the week range, a zero total and the placeholder third line, so
    ''' figures from the previous week are not left on screen while data is fetched.
    ''' </summary>
    Private Sub VaciarTitulos()

        '####################################################################################################
        'DEFINICION DEL RANGO

        'ESTABLECER EL TITULO DE LA GRÁFICA
        Dim dEstaSemana As DateTime
        Dim dUltimaSemana As DateTime


        dEstaSemana = dteFecha.DateTime.Date

        Dim sEstaSemana As String = dEstaSemana.ToString(FMT_DIA_Y_FECHA)
        ' The range ends 6 days after the first day, which is the seventh day of the window.
        Dim sUltimaSemana As String = dEstaSemana.AddDays(6).ToString(FMT_DIA_Y_FECHA)
        ' Upper-cases only the first character of each formatted date.
        sEstaSemana = sEstaSemana.Substring(0, 1).ToUpper + sEstaSemana.Substring(1)
        sUltimaSemana = sUltimaSemana.Substring(0, 1).ToUpper + sUltimaSemana.Substring(1)
        ChartControl.Titles(0).Text = String.Format(Me.sTituloChart_Fecha, sEstaSemana, sUltimaSemana)
        ' The second line shows a zero total with the current unit.
        ChartControl.Titles(1).Text = String.Format(TXT_QH_RAP_Linea2, TXT_GastoTOTAL, (0).ToString((0)), _Unidad.Trim)
        ChartControl.Titles(2).Text = (TXT_QH_Multi_Linea3_A0)

    End Sub

    Private Sub VaciarDatos()

        VaciarTitulos()

        Dim diagram As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)
        diagram.AxisY.Strips.Clear()
        diagram.AxisX.Strips.Clear()
        diagram.AxisY.ConstantLines.Clear()
        Me.ChartControl.Series.Item("Real").Points.Clear()
        Me.ChartControl.Series.Item("PHI").Points.Clear()

    End Sub

#End Region

#Region "TIMER DE DESLIZAMIENTO DE GRAFICA SEGÑUN PASO DE HORAS"

    ''' <summary>
    ''' The arrows move the first day by one day, not by a week; the resulting date change reloads
    ''' through EditValueChanged.
    ''' </summary>
    Private Sub dteFecha_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles dteFecha.ButtonClick
        Select Case e.Button.Kind
            Case ButtonPredefines.Left : dteFecha.DateTime = dteFecha.DateTime.AddDays(-1)
            Case ButtonPredefines.Right : dteFecha.DateTime = dteFecha.DateTime.AddDays(1)
        End Select
    End Sub

    Private Sub tmr1Segundo_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmr1Segundo.Tick

        ' Runs once: it disables itself before moving the editor to the current week.
        Me.tmr1Segundo.Enabled = False

        Dim dFecha As Date = Date.Today
        dFecha = dFecha.AddDays(-6)

        dteFecha.DateTime = DamePrimeroOUltimo_DeSemana(Now.Date, True)

    End Sub

    ''' <summary>
    ''' Skips loading on the first call, and also when the main form reports no connection;
    ''' otherwise it reloads the 7 days starting at the editor's date and requests fresh data.
    ''' </summary>
    Private Sub CambiaDia()

        If Not bPRIMER_CAMBIO_DIA Then
            If Not fMainForm.EXISTE_CONEXION Then Exit Sub

            Dim dDia As DateTime = dteFecha.DateTime
            Me.CargaDatos(dDia, True)
        End If

        bPRIMER_CAMBIO_DIA = False
    End Sub

#End Region

#Region "CARGA DE DATOS"

    Private Sub dteFecha_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteFecha.EditValueChanged

        Me.CambiaDia()

    End Sub

    ''' <summary>
    ''' Loads the 7 days starting at dDia into the chart. With bPedirDatos False, no request is made
    ''' and the existing dtQH is drawn again. The date editor is disabled during the load so a date
    ''' change cannot start a second load, and it is re-enabled at the end.
    ''' </summary>
    Private Sub CargaDatos(ByVal dDia As DateTime, ByVal bPedirDatos As Boolean)

        Cursor = Cursors.WaitCursor

        bActualizandoGraficoQH = True

        If bPedirDatos Then

            'Actualizar fecha repedir
            If Not tmrRepedirQH.Enabled Then tmrRepedirQH.Enabled = True Else tmrRepedirQH.Stop() : tmrRepedirQH.Start()

        End If

        Cursor = Cursors.WaitCursor
        dteFecha.Enabled = False
        ' Drops the time of day so the window starts at midnight.
        dDia = New DateTime(dDia.Year, dDia.Month, dDia.Day)

        Dim dDesde As DateTime = dDia
        ' Last quarter hour of the window: a week starting on the 1st at 00:00 ends on the 7th at
        ' 23:45.
        Dim dHasta As DateTime = dDia.AddDays(7).AddMinutes(-15)

        VaciarTitulos()

        'Limpiamos
        Me.ChartControl.BeginInit()
        Me.ChartControl.Series.Item("Real").Points.Clear()
        Me.ChartControl.Series.Item("PHI").Points.Clear()

        Me.ChartControl.EndInit()

        Cursor = Cursors.WaitCursor

        '##########################################################################################
        '#####################   CARGAR DATOS DE SEMANA COMPLETA     #############################
        'Pedirá la semana Completa
        If bPedirDatos Then
            ' Up to three attempts, stopping at the first table that is not Nothing. If all three
            ' fail, dtQH is Nothing and no point is added, but the X range is still set below.
            For iVeces As Integer = 1 To 3
                dtQH = COMM_GET_PideQH_RAP(IDAgrupacion, dDia, dDia.AddDays(7), "S", Me._Variable)
                If Not dtQH Is Nothing Then Exit For
            Next
        End If

        Dim bMaximoCambiado As Boolean = False

        ' Reset so the loading steps recompute the Y-axis top for this week.
        dMaximo_Grafico = 0

        If Not dtQH Is Nothing Then

            '##########################################################################################
            '##################   CALCULAR VALOR MAXIMO DE LA SEMANA COMPLETA    ######################
            'Verá que valor máximo existe en la semana
            Call CargaDatos_EstableceMaximo(bMaximoCambiado)

            '##########################################################################################
            '##################   CARGAR QHs EN LA GRÁFICA     ########################################
            Call CargaDatos_ObtenerQH(IDAgrupacion, dDia, bMaximoCambiado)

        End If

        Me.ChartControl.BeginInit()

        ' Keeps the X-axis range object so the week limits can be applied again after RefreshData.
        Dim rngAxis As AxisRange = CType(CType(Me.ChartControl.Diagram, XYDiagram).AxisX, Axis2D).Range

        '' Carga los datos de la gráfica
        Me.ChartControl.RefreshData()

        ' After EndInit, the X range is set back to the full week (dDesde to dHasta), even when no
        ' data was received.
        Me.ChartControl.EndInit()

        'Por si se perdiera la definición de límites, los recuperamos
        rngAxis.SetMinMaxValues(dDesde, dHasta)

        bActualizandoGraficoQH = False
        dteFecha.Enabled = True
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Scans every row of the field matching Variable for its highest value and sets the Y-axis top
    ''' 10% above it; for example, a peak of 200 gives 220. If no value is above 0, the axis is left
    ''' as it was and bMaximoCambiado stays False. Every value must convert with CDbl.
    ''' </summary>
    Private Sub CargaDatos_EstableceMaximo(ByRef bMaximoCambiado As Boolean)

        If Not (dtQH Is Nothing) AndAlso (_IDAgrupacion > 0) Then
            ' EActiva is kept for EnergiaActiva, whose case below is empty.
            Dim sCampoConsumo As String = "EActiva"

            Select Case Variable
                Case TipoVariable.EnergiaActiva
                Case TipoVariable.EnergiaAparente : sCampoConsumo = "EAparente"
                Case TipoVariable.EnergiaReactiva : sCampoConsumo = "EReactiva"
                Case TipoVariable.CosenoPHI : sCampoConsumo = "PHI" 'Naturaleza
            End Select

            Me.ChartControl.BeginInit()
            Dim dValorASuperar As Double = 0

            For Each odrQH As DataRow In dtQH.Rows
                Dim dValorQH As Double = CDbl(odrQH(sCampoConsumo))
                If dValorQH > dValorASuperar Then dValorASuperar = dValorQH
            Next

            If dValorASuperar > 0 Then
                Dim dd As XYDiagram = TryCast(Me.ChartControl.Diagram, XYDiagram)
                If dd IsNot Nothing Then
                    'Cargar Valores
                    dMaximo_Grafico = dValorASuperar * 1.1

                    dd.AxisY.Range.MaxValue = dMaximo_Grafico
                    bMaximoCambiado = True
                End If
            End If
            Me.ChartControl.EndInit()
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the date title with the short date format and replaces a one-row empty answer with
    ''' a zeroed week. It then adds one point per row to the visible series, raising the Y-axis top
    ''' when a row exceeds it, and finally recomputes the totals.
    ''' </summary>
    Private Sub CargaDatos_ObtenerQH(ByVal IDAgrupacion As Integer, ByVal dDia As DateTime, ByVal bMaximoCambiado As Boolean)

        If Not dtQH Is Nothing Then

            Me.ChartControl.BeginInit()
            If _IDAgrupacion > 0 Then
                Dim dEstaSemana As DateTime
                Dim dUltimaSemana As DateTime


                dEstaSemana = dDia

                Dim sEstaSemana As String = dEstaSemana.ToString(FMT_FECHA)
                Dim sUltimaSemana As String = dEstaSemana.AddDays(6).ToString(FMT_FECHA)
                ChartControl.Titles(0).Text = String.Format(Me.sTituloChart_Fecha, sEstaSemana, sUltimaSemana)


                'CARGAR LOS QH
                Try

                    Dim bFaltanLecturas As Boolean = False

                    'Si solo tenemos una lectura, muchas veces significa que NO está la primera.
                    If dtQH.Rows.Count = 0 Then

                    ElseIf dtQH.Rows.Count = 1 Then

                        ' A single row dated 1 Jan 2000, or with no valid date, is treated as an
                        ' empty answer: it is removed and a zeroed week is built instead.
                        If IsDate(dtQH.Rows(0).Item("FechaHora")) Then
                            If dtQH.Rows(0).Item("FechaHora") = #1/1/2000# Then
                                dtQH.Rows.RemoveAt(0)
                                bFaltanLecturas = True
                            End If
                        Else
                            dtQH.Rows.RemoveAt(0)
                            bFaltanLecturas = True
                        End If
                    End If

                    If bFaltanLecturas Then

                        ' 672 rows are 7 days of 96 quarter hours; row 671 falls 10065 minutes
                        ' after dDia, the seventh day at 23:45.
                        For iQH As Integer = 0 To 671
                            Dim odrQH As DataRow = dtQH.NewRow
                            odrQH("FechaHora") = dDia.AddMinutes(iQH * 15)
                            odrQH("EActiva") = 0
                            odrQH("EAparente") = 0
                            odrQH("EReactiva") = 0
                            odrQH("PHI") = 0
                            dtQH.Rows.Add(odrQH)
                        Next
                    End If


                    For Each odrQH As DataRow In dtQH.Rows

                        ' Rows without a valid FechaHora are plotted at 1 Jan 2000, and
                        ' non-numeric values are plotted as 0.
                        Dim dFecha As New DateTime(2000, 1, 1)
                        Dim dValorQH As Double = 0
                        ' Reset for each row, so it holds only this row's value when positive; for
                        ' PHI it is fixed at 1.1, which keeps the axis top at no less than 1.1.
                        Dim dValorASuperar As Double = 0

                        If IsDate(odrQH("FechaHora")) Then dFecha = CDate(odrQH("FechaHora"))

                        Select Case Variable
                            Case TipoVariable.EnergiaActiva
                                If IsNumeric(odrQH("EActiva")) Then dValorQH = CDbl(odrQH("EActiva"))
                                If dValorQH > dValorASuperar Then dValorASuperar = dValorQH
                            Case TipoVariable.EnergiaAparente
                                If IsNumeric(odrQH("EAparente")) Then dValorQH = CDbl(odrQH("EAparente"))
                                If dValorQH > dValorASuperar Then dValorASuperar = dValorQH
                            Case TipoVariable.EnergiaReactiva
                                If IsNumeric(odrQH("EReactiva")) Then dValorQH = CDbl(odrQH("EReactiva"))
                                If dValorQH > dValorASuperar Then dValorASuperar = dValorQH
                            Case TipoVariable.CosenoPHI
                                If IsNumeric(odrQH("PHI")) Then dValorQH = CDbl(odrQH("PHI"))
                                dValorASuperar = 1.1
                        End Select

                        If Variable = TipoVariable.CosenoPHI Then
                            Dim nPoint As SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(dFecha, dValorQH)
                            Me.ChartControl.Series.Item("PHI").Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {nPoint})
                        Else
                            Dim nPoint As SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(dFecha, dValorQH)
                            Me.ChartControl.Series.Item("Real").Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {nPoint})
                        End If

                        If dValorASuperar > dMaximo_Grafico Then

                            If Variable <> TipoVariable.CosenoPHI Then

                                ' Adds 5% and rounds up to a whole number: a value of 250 becomes
                                ' 262.5 and then 263.
                                Dim dalgo As Double = dValorASuperar + dValorASuperar * 0.05

                                Dim dValorEntero As Double = Int(dalgo)

                                If dalgo <> dValorEntero Then dValorEntero = dValorEntero + 1

                                dMaximo_Grafico = dValorEntero

                            Else
                                dMaximo_Grafico = dValorASuperar
                            End If

                            CType(Me.ChartControl.Diagram, DevExpress.XtraCharts.XYDiagram).AxisY.Range.MaxValue = dMaximo_Grafico
                        End If

                    Next

                    ' Totals are computed from dtQH after the points are added; any exception in
                    ' this block is logged, and series visibility is still applied afterwards.
                    Me.CargaConsumos()

                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_RAP_1D", "CambiaDia_ObtenerQH", "Cargando QHs", , ex.Message)
                End Try

                If Variable = TipoVariable.CosenoPHI Then
                    Me.ChartControl.Series.Item("PHI").Visible = True
                    Me.ChartControl.Series.Item("Real").Visible = False

                Else
                    Me.ChartControl.Series.Item("Real").Visible = True
                    Me.ChartControl.Series.Item("PHI").Visible = False

                End If
            End If
            Me.ChartControl.EndInit()

        End If

    End Sub

    ''' <summary>
    ''' Wrapper that computes the real totals and discards any exception raised while doing so.
    ''' </summary>
    Private Sub CargaConsumos()

        Try

            '-- COMPROBACION QUE LOS TIMERS NO ESTAN INCLUIDOS EN EL .STOP()
            Me.CargaConsumos(False)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' dTotalDias counts days of 96 rows (quarter-hours), so the average is per day. For
    ''' example, 672 rows totalling 1344 kWh give 192 kWh. With no rows, 0/0 is NaN.
    ''' bSinConsumoMedio then stays True, and that selects the placeholder text instead of a
    ''' number.
    ''' </summary>
    Private Sub CargaConsumos(ByVal bDatosACero As Boolean)

        Dim dConsumoGastado As Double = 0
        Dim dDia As DateTime = dteFecha.DateTime.Date
        Dim dTotalDias As Double = 0
        ' Format used for both the total and the daily average, chosen for the value 0 whatever
        ' their size.
        Dim sDecimale_MediaCons As String = DecimalesSegunValor(0)

        Dim sLinea3 As String

        Dim bSinConsumoMedio As Boolean = True

        ' With bDatosACero True, the zero titles are written without reading dtQH.
        If Not bDatosACero Then

            '-- CALCULAMOS MEDIA SOLO PARA LA HORA ACTIVADA, SI ES NECESARIO
            Dim dTotalQHs As Double = 0.0
            Call ObtenerConsumos(dConsumoGastado, dTotalQHs)

            If Variable = TipoVariable.CosenoPHI Then

                ' For PHI, the title shows the mean power factor over all rows; with no rows, the
                ' sum of 0 is shown as it is.
                If dTotalQHs > 0 Then dConsumoGastado /= dTotalQHs
                sLinea3 = String.Format(TXT_QH_RAP_Linea2, TXT_PHIMedio, dConsumoGastado.ToString(DecimalesSegunValor(dConsumoGastado)), _Unidad.Trim)
                Me.ChartControl.Titles(1).Text = sLinea3
                Me.ChartControl.Titles(2).Text = ("")

            Else

                dTotalDias = dTotalQHs / 96

                Dim dMediaDeConsumo As Double = dConsumoGastado / dTotalDias
                Dim sMedia As String = ""
                If Not Double.IsNaN(dMediaDeConsumo) Then bSinConsumoMedio = False : sMedia = dMediaDeConsumo.ToString(sDecimale_MediaCons)
                '20120518: SE PIERDE LA PRIMERA SERIE, LOS PORCENTAJES. COMPRUEBO ESTO PARA MOSTRAR EL CONSUMO OU SI NO SE PUEDE estoy*
                If bSinConsumoMedio Then
                    sLinea3 = TXT_QH_RAP_Linea3_A0
                Else
                    sLinea3 = String.Format(TXT_QH_RAP_Linea3, sMedia, _Unidad.Trim)
                End If
                Me.ChartControl.Titles(2).Text = sLinea3
            End If

        Else

            Me.ChartControl.Titles(2).Text = (TXT_QH_RAP_Linea3_A0)

        End If

        ' Energy variables always get the week's total on the second title line; for PHI that line
        ' already holds the mean.
        If Variable <> TipoVariable.CosenoPHI Then
            sLinea3 = String.Format(TXT_QH_RAP_Linea2, TXT_GastoTOTAL, dConsumoGastado.ToString(sDecimale_MediaCons), _Unidad.Trim)
            Me.ChartControl.Titles(1).Text = sLinea3
        End If

    End Sub
#End Region

#Region " CALCULO DE CONSUMOS DEL RAngo "

    ''' <summary>
    ''' Sums the plotted field over every row of dtQH and adds one to dCuentaValores per row. The
    ''' counter is incremented rather than reset, so the caller must pass it at 0. When dtQH is
    ''' Nothing, the sum is set to 0 and the counter is left as passed.
    ''' </summary>
    Private Sub ObtenerConsumos(ByRef dValorAComputar As Double, ByRef dCuentaValores As Double)
        Dim iQH As Integer

        dValorAComputar = 0

        iQH = 0

        ' TypeName returns "Nothing" for an unset table, so the loop is skipped when no data was
        ' received.
        If TypeName(dtQH) = "DataTable" Then

            For Each odrQH As DataRow In dtQH.Rows
                iQH += 1

                Select Case Variable
                    Case TipoVariable.EnergiaActiva : dValorAComputar += odrQH("EActiva")
                    Case TipoVariable.EnergiaAparente : dValorAComputar += odrQH("EAparente")
                    Case TipoVariable.EnergiaReactiva : dValorAComputar += odrQH("EReactiva")
                    Case TipoVariable.CosenoPHI : dValorAComputar += odrQH("PHI")
                End Select

                dCuentaValores += 1
            Next

        End If


    End Sub

#End Region

#Region " COLOREADO DE BARRAS "

    ''' <summary>
    ''' Colours bars as they are drawn: "Exceso" points get a dark gradient, and "Real" points get
    ''' the colour of their quarter hour of the day when the band table has rows; other series keep
    ''' their default look.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint

        Dim sSerie As DevExpress.XtraCharts.Series = e.Series

        Dim dFecha As DateTime = e.SeriesPoint.DateTimeArgument
        ' Maps the point's time to its quarter hour within the day, used as the index into
        ' cColores.
        Dim iHora As Integer = mdlGeneral.QH_Desde_Hora(dFecha)
        Dim cColorBarra As Color = cColores(iHora)
        Dim cColorGradienteA As Color
        Dim cColorGradienteB As Color
        cColorGradienteA = Nothing
        cColorGradienteB = Nothing
        Dim cColorBorde As Color
        cColorBorde = Nothing

        If sSerie.Name = "Exceso" Then

            Dim drawOptions As DevExpress.XtraCharts.BarDrawOptions = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
            drawOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
            cColorGradienteB = cColorBarraOscura

            ' Assign color to bars and outline
            Dim drawOptions2 As DevExpress.XtraCharts.BarDrawOptions = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
            ' The final fill is a left-to-right gradient between black lightened by AclaraColor(…,
            ' 85) and black.
            drawOptions2.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
            Dim fillOptions3 As DevExpress.XtraCharts.RectangleGradientFillOptions = TryCast(drawOptions2.FillStyle.Options, DevExpress.XtraCharts.RectangleGradientFillOptions)
            fillOptions3.Color2 = cColorGradienteB
            fillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
            drawOptions2.Color = AclaraColor(cColorBarraOscura, 85)


        ElseIf sSerie.Name = "Real" Then

            Dim dtFranjas As DataTable = _Franjas
            Dim bFuturo As Boolean = True

            Dim cColorBase As Color = Color.Gray
            Dim dValorBarraActual As Double = 0


            If Not _Franjas Is Nothing Then
                If _Franjas.Rows.Count > 0 Then

                    Dim dd As XYDiagram = TryCast(ChartControl.Diagram, XYDiagram)
                    If dd IsNot Nothing Then

                        'Carga las franjas de los horarios
                        cColorBase = cColorBarra

                        ' With band rows present, the bar uses its quarter-hour colour; without
                        ' them, bFuturo stays True but dValorBarraActual stays 0, so no custom
                        ' colours are applied.
                        bFuturo = False

                        Try
                            ' Needs a second value on the point; if reading it fails, the error is
                            ' logged and the value stays 0, so the bar keeps its default look.
                            dValorBarraActual = e.SeriesPoint.Values(1)
                        Catch ex As Exception
                            DBG_Excepcion(False, "sxfrQH_RAP_1D", "ChartControl_CustomDrawSeriesPoint", "Asignando color a barra de Consumo Real", , ex.Message)
                        End Try

                    End If
                End If
            End If

            If dValorBarraActual > 0 Then
                If bFuturo Then
                    cColorGradienteA = cColorBase
                    cColorGradienteB = OscureceColor(OscureceColor(cColorBase))
                Else
                    ' For bars not in the future, the fill runs from the base colour to a
                    ' twice-darkened shade, with a once-darkened border.
                    cColorGradienteB = cColorBase
                    cColorGradienteA = OscureceColor(OscureceColor(cColorBase))
                End If
                cColorBorde = OscureceColor(cColorBase)

                Dim drawOptions As DevExpress.XtraCharts.BarDrawOptions = TryCast(e.SeriesDrawOptions, DevExpress.XtraCharts.BarDrawOptions)
                drawOptions.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
                Dim fillOptions3 As DevExpress.XtraCharts.RectangleGradientFillOptions = TryCast(drawOptions.FillStyle.Options, DevExpress.XtraCharts.RectangleGradientFillOptions)
                fillOptions3.Color2 = cColorGradienteA
                If bFuturo Then
                    fillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
                Else
                    fillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
                End If
                drawOptions.Color = cColorGradienteB
                drawOptions.Border.Color = cColorBorde

            End If


        End If

    End Sub

#End Region

#Region " VISUALIZACION DE CONSUMOS "


    ''' <summary>
    ''' Builds the hover read-out for the hour starting at dFechaQH and stores it in TITULO_ACTUAL.
    ''' A negative dConsumo makes it read the value from the visible series itself; any error leaves
    ''' the read-out unchanged.
    ''' </summary>
    Private Sub MuestraDatos(ByVal dFechaQH As DateTime, ByVal dConsumo As Double)

        Try
            Dim sDecimales As String

            Dim iHora_hasta_midnight As Integer
            Dim iMinuto As Integer
            Dim iPos_QH As Integer

            iHora_hasta_midnight = dFechaQH.ToString("HH")
            iMinuto = dFechaQH.ToString("mm")
            ' Quarter-hour index within the day: 13:40 gives 13*4 = 52, plus 2 for having passed
            ' :15 and :30, so 54.
            iPos_QH = (iHora_hasta_midnight * 4) 'Av. la hora

            If iMinuto >= 15 Then iPos_QH += 1    'Av. 1 qh
            If iMinuto >= 30 Then iPos_QH += 1    'Av. 1 qh
            If iMinuto >= 45 Then iPos_QH += 1    'Av. 1 qh

            If dConsumo < 0 Then
                dConsumo = 0
                Dim sSerie As DevExpress.XtraCharts.Series
                If Variable = TipoVariable.CosenoPHI Then
                    sSerie = Me.ChartControl.Series("PHI")
                Else
                    sSerie = Me.ChartControl.Series("Real")
                End If

                Try
                    ' The index counts from the first point in the series, using the point's
                    ' second value.
                    dConsumo = sSerie.Points(iPos_QH).Values(1)
                Catch ex As Exception

                End Try
            End If

            '----------------------------------------------------------
            'DEVOLVER TODA LA INFORMACION DESEADA
            sDecimales = DecimalesSegunValor(0)


            Dim sTituloNuevo As String

            ' The end time is one hour later, matching the one-hour window ObtenerDatos searches;
            ' the consumption uses the format chosen for 0.
            sTituloNuevo = String.Format(Me.sTituloChart_Seleccion, dFechaQH.ToString(FMT_FECHA_Y_HORA), dFechaQH.AddMinutes(60).ToString(FMT_HORA), dConsumo.ToString(sDecimales), _Unidad)

            If sTituloNuevo <> TITULO_ACTUAL Then
                TITULO_ACTUAL = sTituloNuevo
            End If
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " AJUSTES FINOS DE LOS TIEMPOS "

    ''' <summary>
    ''' When the displayed date is today, or yesterday before 00:15 while its last quarter hour is
    ''' still open, this asks for readings following the last plotted point. The timer is stopped
    ''' during the work and restarted afterwards, even when an exception was caught.
    ''' </summary>
    Private Sub tmrRepedirQH_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRepedirQH.Tick
        tmrRepedirQH.Enabled = False
        Try
            If dteFecha.DateTime.Date = Date.Today Or (dteFecha.DateTime.Date = Date.Today.AddDays(-1) And Now.Hour = 0 And Now.Minute < 15) Then
                'Entonces los QH siguen abiertos
                Dim dMayor As Date
                Dim sSerie As DevExpress.XtraCharts.Series = Nothing

                Try
                    If Variable = TipoVariable.CosenoPHI Then
                        sSerie = Me.ChartControl.Series("PHI")
                    Else
                        sSerie = Me.ChartControl.Series("Real")
                    End If
                Catch ex As Exception
                    DBG_Excepcion(False, "sxfrQH_RAP_1D", "tmrRepedirQH_Tick", "sSerie = ChartControl.Series...", , ex.Message)
                End Try

                If Not sSerie Is Nothing Then
                    If sSerie.Points.Count = 0 Then
                        dMayor = dteFecha.DateTime
                    Else
                        Dim iitem As Integer = sSerie.Points.Count - 1
                        Dim sp As DevExpress.XtraCharts.SeriesPoint = sSerie.Points(iitem)
                        dMayor = sp.DateTimeArgument
                        ' Next quarter hour after the last point: a last point at 10:30 gives
                        ' 10:45.
                        dMayor = dMayor.AddMinutes(15)

                    End If

                    'Comprobamos que es del mismo dia
                    If dMayor.Date = dteFecha.DateTime.Date Then
                        ' Requested only when that next quarter hour still falls on the editor's
                        ' date.
                        PedirQHDesde(dMayor)

                    End If

                End If
            End If

        Catch ex As Exception

        End Try
        tmrRepedirQH.Enabled = True
    End Sub

    Private Sub PedirQHDesde(ByVal dDesde As Date)

    End Sub

#End Region

#Region "El usuario activa la ventana"

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated


        fMainForm.Ribbon_VentanaMedidas()

    End Sub

#End Region

#Region " MAXIMOS VISIBLES "

    ''' <summary>
    ''' Called at load to put zero figures in the totals titles before any data arrives.
    ''' </summary>
    Private Sub MaximosVisibles_SegunDispositivos()

        Call CargaConsumos(True)

    End Sub

#End Region

#Region " GESTION DE EVENTOS DE CLICK SOBRE FECHAS "

    ''' <summary>
    ''' Double-clicking the date reloads the displayed week and requests fresh data without changing
    ''' the date, once the first change has passed.
    ''' </summary>
    Private Sub dteFecha_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dteFecha.MouseDoubleClick

        Me.CambiaDia()

    End Sub

#End Region

#Region " AYUDA EN LINEA "

    ''' <summary>
    ''' Shows the help button's super tooltip as a hint, with item 0 supplying the title and item 1
    ''' the text; errors are ignored.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Try
            Dim superTip1 As DevExpress.Utils.SuperToolTip = Me.ToolTipController1.GetSuperTip(btnAyuda)
            Dim titleItem1 As DevExpress.Utils.ToolTipTitleItem = TryCast(superTip1.Items(0), DevExpress.Utils.ToolTipTitleItem)
            Dim toolItem1 As DevExpress.Utils.ToolTipItem = TryCast(superTip1.Items(1), DevExpress.Utils.ToolTipItem)
            ToolTipController1.ShowHint(toolItem1.Text, titleItem1.Text)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Starts a drag that carries this form itself, with Move as the allowed effect.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#End Region

#Region " MUESTRA DE DATOS EN LOS TITULOS "

    ''' <summary>
    ''' Hit-tests at the mouse X but at a fixed Y, 87 pixels above the chart's bottom edge, so the
    ''' result depends only on the horizontal position. Runtime hit testing is switched on only for
    ''' this calculation.
    ''' </summary>
    Private Sub ChartControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove

        Dim diagramm As XYDiagram = CType(Me.ChartControl.Diagram, XYDiagram)

        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        y = Me.ChartControl.Height - 87
        ' Enable RuntimeHitTesting.
        ChartControl.RuntimeHitTesting = True
        ' Calculate HitInfo.
        Dim chi As ChartHitInfo = ChartControl.CalcHitInfo(x, y)
        ChartControl.RuntimeHitTesting = False

        Dim sp As SeriesPoint = chi.SeriesPoint

        If Not sp Is Nothing Then

            ' Call the DrawPoint method.
            Call DrawPoint(chi)

        End If

    End Sub

    ''' <summary>
    ''' Converts the hit point to an axis date. When that date lies within the 7 days starting at
    ''' the editor's date, it looks up that hour's value, remembers the hit point and repaints the
    ''' chart.
    ''' </summary>
    Private Sub DrawPoint(ByVal chi As DevExpress.XtraCharts.ChartHitInfo)

        Dim ptLog As DiagramCoordinates = CType(ChartControl.Diagram, XYDiagram2D).PointToDiagram(chi.HitPoint)
        Dim MinimoRango As Date = ptLog.DateTimeArgument
        Dim MaximoRango As Date = dteFecha.DateTime.AddDays(7)
        If MinimoRango >= dteFecha.DateTime And MinimoRango < MaximoRango Then

            Dim dConsumo As Double = -1
            ObtenerDatos(ptLog.DateTimeArgument, dConsumo)

            hitPoint = chi.HitPoint
            ChartControl.Refresh()

        End If

    End Sub

    ''' <summary>
    ''' Takes the first point of the visible series in the hour starting at dFecha (10:20 matches
    ''' points from 10:20 up to, not including, 11:20). It passes that point's first value, clamped
    ''' to 0, to MuestraDatos after resetting the date title. dConsumo is passed by value, so the
    ''' caller's variable is not updated.
    ''' </summary>
    Private Sub ObtenerDatos(ByRef dFecha As DateTime, ByVal dConsumo As Double)
        Dim dFechaFin As DateTime = dFecha.AddMinutes(60)
        Dim sSerie As DevExpress.XtraCharts.Series
        If Variable = TipoVariable.CosenoPHI Then
            sSerie = Me.ChartControl.Series("PHI")
        Else
            sSerie = Me.ChartControl.Series("Real")
        End If
        'Buscar el consumo horario
        For Each sp As SeriesPoint In sSerie.Points
            Dim SeriesPointDate As Date = sp.DateTimeArgument
            If SeriesPointDate >= dFecha And SeriesPointDate < dFechaFin Then
                dConsumo = sp.Values(0)
                Exit For
            End If
        Next

        If dConsumo < 0 Then dConsumo = 0

        EstableceLabelDeFechas()
        MuestraDatos(dFecha, dConsumo)

    End Sub

    ''' <summary>
    ''' Same date title as VaciarTitulos, with both ends in day-and-date format and their first
    ''' letter capitalized.
    ''' </summary>
    Private Sub EstableceLabelDeFechas()

        '####################################################################################################
        'DEFINICION DEL RANGO
        Dim dEstaSemana As DateTime
        Dim dUltimaSemana As DateTime

        dEstaSemana = dteFecha.DateTime.Date

        Dim sEstaSemana As String = dEstaSemana.ToString(FMT_DIA_Y_FECHA)
        Dim sUltimaSemana As String = dEstaSemana.AddDays(6).ToString(FMT_DIA_Y_FECHA)

        sEstaSemana = sEstaSemana.Substring(0, 1).ToUpper + sEstaSemana.Substring(1)
        sUltimaSemana = sUltimaSemana.Substring(0, 1).ToUpper + sUltimaSemana.Substring(1)
        ChartControl.Titles(0).Text = String.Format(Me.sTituloChart_Fecha, sEstaSemana, sUltimaSemana)

    End Sub

#End Region

#Region " DATATABLE QHS "

    ''' <summary>
    ''' Returns a copy of dtQH, structure and rows, named after the window caption, or an empty
    ''' table with that name when nothing was loaded; changes to the copy do not reach dtQH.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtClon As New DataTable
            If Not dtQH Is Nothing Then
                dtClon = dtQH.Copy
            End If
            dtClon.TableName = Me.Caption
            Return dtClon
        End Get
    End Property

#End Region

#Region " CLIENTE ACTUAL "
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property
#End Region

#Region "Mover Gráfica y ToolTip"


    Private Sub ChartControl_ObjectHotTracked(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.HotTrackEventArgs) Handles ChartControl.ObjectHotTracked

        If (e.HitInfo.InDiagram) Then
            Dim p As Point = e.HitInfo.HitPoint, x As Integer, y As Integer, s As Integer
            Dim GridHeight As Integer = 33, LegendHeight As Integer = 55, PaneHeight As Integer


            p = e.HitInfo.HitPoint
            x = p.X
            y = p.Y

            PaneHeight = Me.ChartControl.Height
            s = GridHeight + LegendHeight
            y = PaneHeight - s

            Dim barNumber As Integer = 1 'Por ahora siempre 1 (no planteamos hacer otra barra).

            If (e.HitInfo.Series Is Me.ChartControl.Series(1)) AndAlso (e.HitInfo.InSeries) Then

            End If
        End If

    End Sub
#End Region

#Region " EVENTOS "
    ''' <summary>
    ''' Applies the chart's title and text colours again on every paint of the form.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Call CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

#End Region

End Class
