' Shows how a group's energy use builds up day by day over a chosen month, optionally next to a
' second comparison month, as two cumulative chart series with a summary title. Load fills the
' month selectors and selects the current month, with the month before it as the comparison. The
' data path is: COMM_GET_PideACCUM tables go into dsMes as "t_actual" and "t_anterior";
' MostrarDatos merges them into a per-day "t_combinada" and plots running sums;
' CalculaTextoDelTitle and EstablecerMaximo then write the totals, the difference and the Y axis
' range. The flags bINICIANDO and bEstamosEnLoad stop the selector change handlers from reloading
' while the code sets those controls itself. bCombinada stops a second merge of the same data.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports MelveNix.mdlFormulario
Imports System.Text
Imports System.Windows.Forms
Imports DevExpress.XtraCharts
Imports MelveNix.mdlGUI
Imports MelveNix.mdlMultiidioma
Imports Newtonsoft.Json

Public Class sxfrAcumulado

    ''' <summary>
    ''' Stays True until Load has set up every control. The change handlers for the selected month
    ''' also set it True while they move the comparison selectors, so those selectors' own handlers
    ''' do not start a reload halfway through.
    ''' </summary>
    Private bINICIANDO As Boolean = True                    'Se esta cargando el formulario
    Private m_IDCliente As Integer
    ''' <summary>
    ''' Group identifier passed to every COMM_GET_PideACCUM call. If it is zero or negative,
    ''' Form_Shown empties both series.
    ''' </summary>
    Private _IDAgrupacion As Integer
    ''' <summary>
    ''' Window key. Load derives m_IDCliente from it, and CerrarVentana uses it to remove this
    ''' window from the shared collection of open forms.
    ''' </summary>
    Private m_Key As String
    Private _PanelNumber As Integer
    ''' <summary>
    ''' Replaced by a new DataSet on every month load. It can hold "t_actual", "t_anterior" and the
    ''' merged per-day "t_combinada".
    ''' </summary>
    Private dsMes As DataSet                                'Dataset con los datos del mes
    ''' <summary>
    ''' MostrarDatos only rebuilds the chart while this is False. It becomes True once "t_anterior"
    ''' has been merged, and CargarMes and CargarMesYComparacion reset it before they load.
    ''' </summary>
    Private bCombinada As Boolean                           'Existe una vista combinada de mes actual y mes de comparación
    ''' <summary>
    ''' Title colour used when the selected month's energy is at least 0.5% above the comparison
    ''' month.
    ''' </summary>
    Private cColorAumento As Color
    ''' <summary>
    ''' Title colour used when the selected month's energy is at least 0.5% below the comparison
    ''' month.
    ''' </summary>
    Private cColorDisminucion As Color
    Private toolTipController As DevExpress.Utils.ToolTipController = New DevExpress.Utils.ToolTipController() 'ToolTip que informará sobre el punto sobre el que se hace MouseOver
    Private sTip_Caption As String                          'Texto del caption con el que mostraremos el tip (superToolTip)
    Private sTip As String                                  'Texto principal del tip (superToolTip)
    ''' <summary>
    ''' When True, CargaMes_Seleccionado and the selector change handlers do nothing. The month
    ''' navigation routines set it around their own control updates and then load data directly.
    ''' </summary>
    Private bEstamosEnLoad As Boolean
    ''' <summary>
    ''' First day of the month that was last loaded. The selector change handlers measure the
    ''' comparison offset from this date rather than from the selectors, which may already show the
    ''' new value.
    ''' </summary>
    Private FECHA_DATOS As DateTime                         'Fecha del mes de datos en el que nos encontramos

    ''' <summary>
    ''' Writes sTip_Caption and sTip into the help button's super tooltip, treating item 0 as the
    ''' title and item 1 as the body. If the button has no super tooltip, it builds a new one with
    ''' those two items and attaches it to fbMDI.
    ''' </summary>
    Private Sub EstableceTIP()
        Dim superToolTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(Me.btnAyuda)
        If Not superToolTip Is Nothing Then
            Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = CType(superToolTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
            Dim toolTipItem1 As DevExpress.Utils.ToolTipItem = CType(superToolTip.Items(1), DevExpress.Utils.ToolTipItem)

            toolTipTitleItem1.Text = sTip_Caption
            toolTipItem1.Text = sTip
        Else
            Dim Tip As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip
            Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem
            Dim toolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem

            toolTipTitleItem1.Text = sTip_Caption
            toolTipItem1.Text = sTip
            Tip.Items.Add(toolTipTitleItem1)
            Tip.Items.Add(toolTipItem1)
            ToolTipController1.SetSuperTip(Me.fbMDI, Tip)
        End If

    End Sub
    ''' <summary>
    ''' Shows the help button's tooltip title and text as a hint on click, so the help is available
    ''' without hovering. It expects the button to already have a super tooltip whose first two
    ''' items are a title and a text item.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click
        Dim superToolTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim toolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = CType(superToolTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim toolTipItem1 As DevExpress.Utils.ToolTipItem = CType(superToolTip.Items(1), DevExpress.Utils.ToolTipItem)
        Me.ToolTipController1.ShowHint(toolTipItem1.Text, toolTipTitleItem1.Text)
    End Sub
#Region "Funciones basicas y heradadas del form"
    ''' <summary>
    ''' Panel slot number stored for the host. This class only stores it and never reads it.
    ''' </summary>
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal Value As Integer)
            _PanelNumber = Value
        End Set
    End Property
    ''' <summary>
    ''' Must be set before Load runs, because Load ends by fetching data for this group.
    ''' </summary>
    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal Value As Integer)
            _IDAgrupacion = Value
        End Set
    End Property
    ''' <summary>
    ''' Maps to the form's Text. ObtenerDatatableDeDatos uses it to name the table it exports.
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
    ''' Returns a copy of the merged per-day table, so a caller that edits it does not change the
    ''' chart's data. If no merge has been built yet, it returns an empty table. In both cases the
    ''' table is renamed to the window caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            Dim dtAux As DataTable = New DataTable
            If Me.dsMes.Tables.Contains("t_combinada") Then
                If Not Me.dsMes.Tables("t_combinada") Is Nothing Then dtAux = Me.dsMes.Tables("t_combinada").Copy
            End If
            dtAux.TableName = Me.Caption
            Return dtAux
        End Get
    End Property
    ''' <summary>
    ''' The key is also parsed in Load to obtain the client identifier.
    ''' </summary>
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property
    ''' <summary>
    ''' Closing the form always unregisters it from the open-forms collection.
    ''' </summary>
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    ''' <summary>
    ''' Removes the key from the open-forms collection only when the key is non-empty and present,
    ''' so a second call or an unregistered window does nothing.
    ''' </summary>
    Public Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
    End Sub
    ''' <summary>
    ''' Runs after the first display. Without a valid group there is nothing to compare, so both
    ''' series are cleared.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim bBorrar As Boolean = False
        If Me._IDAgrupacion <= 0 Then bBorrar = True
        If bBorrar Then
            ChartControl.Series("Anterior").Points.Clear()
            ChartControl.Series("Actual").Points.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Setting the selectors here fires their change handlers, but bINICIANDO is still True, so
    ''' nothing loads until the single CargaMes_Seleccionado call at the end.
    ''' </summary>
    Private Sub sxfrAcumulado_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim i As Integer
        Dim dHoy As Date
        Dim sDia As String

        Call mdlGUI.PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        Call mdlGUI.PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        Me.ChartControl.Titles(0).Text = lblTituloChart.Text

        ' The client identifier comes from the window key, not from the IDCliente property, so a
        ' value set through the property beforehand is overwritten here.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        cmbMes.Properties.Items.Clear()
        cmbMes_Comparacion.Properties.Items.Clear()
        For i = 1 To 12
            ' The year is fixed only to build a valid date. Only the month name, in the current
            ' culture, is used.
            Dim dDia As New Date(2000, i, 1)
            sDia = dDia.ToString("MMMM")
            ' Upper-cases the first letter, because month names can come back in lower case in
            ' some cultures (for example "enero" becomes "Enero").
            sDia = sDia.Substring(0, 1).ToUpper & sDia.Substring(1, sDia.Length - 1)
            cmbMes.Properties.Items.Add(sDia)
            cmbMes_Comparacion.Properties.Items.Add(sDia)
        Next i

        Dim iWidth As Integer
        Dim iHeight As Integer

        Me.ChartControl.Location = New Point(0, 0)

        ' The chart fills the form minus fixed margins.
        iWidth = Me.Width - 16
        iHeight = Me.Height - 90

        Me.ChartControl.Size = New Size(iWidth, iHeight)

        ' The selected month is today's month. The comparison is one month earlier, and AddMonths
        ' carries the year, so in January the comparison becomes December of the previous year.
        dHoy = Now
        cmbMes.SelectedIndex = dHoy.Month - 1
        speAño.Text = dHoy.Year.ToString
        dHoy = dHoy.AddMonths(-1)
        cmbMes_Comparacion.SelectedIndex = dHoy.Month - 1
        speAño_Comparacion.Text = dHoy.Year.ToString

        ' Resets the Y axis to 0..1 until real data sets a maximum.
        If Not AxisYRange Is Nothing Then Call AxisYRange.SetMinMaxValues(0, 1)

        'como potencia, solo mostramos la primera serie y la segunda la dejamos oculta (Se esltablece p.e. en DATA_ACUMULADO_Demanda)
        With ChartControl.Series("Anterior")
            ' Bindings are filled in only when the designer left them unset. Row fields "Dia",
            ' "Energia" and "EnergiaAnterior" match the columns of "t_combinada".
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "Dia"
                .ValueDataMembers(0) = "EnergiaAnterior"
                .LegendText = "Mes anterior"
            End If
        End With
        With ChartControl.Series("Actual")
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "Dia"
                .ValueDataMembers(0) = "Energia"
                .LegendText = "Mes seleccionado"
            End If
        End With

        ' Both flags are cleared right before the first load, so CargaMes_Seleccionado runs now
        ' and later user edits trigger reloads.
        bEstamosEnLoad = False
        bINICIANDO = False

        Call CargaMes_Seleccionado()
    End Sub
    ''' <summary>
    ''' Returns the X range only when the diagram is a SwiftPlotDiagram, and Nothing for any other
    ''' diagram type.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If diagram IsNot Nothing Then
                Return diagram.AxisX.Range
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Reads AxisY through a late-bound Object, so it works for any diagram type that exposes
    ''' AxisY. It returns Nothing when the chart has no diagram, and callers check for that.
    ''' </summary>
    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim dia As Object = ChartControl.Diagram
            If dia IsNot Nothing Then
                Return dia.AxisY.Range
            End If
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Hands the Ribbon set-up to the main form whenever this window becomes active.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs)
        'Si el formulario se activa, establezco las opciones pertinentes en el Ribbon, del que soy responsable 
        Call mdlGeneral.fMainForm.Ribbon_VentanaMedidas()
    End Sub
    ''' <summary>
    ''' Starts a move drag with the form itself as the payload, so a drop target that accepts forms
    ''' can receive this window.
    ''' </summary>
    Private Sub fbMDI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
#End Region

#Region "Carga de datos en controles"

    ''' <summary>
    ''' Rebuilds the first-of-month date from the selectors. It skips the load when no month is
    ''' selected or the year text is not numeric.
    ''' </summary>
    Private Sub CargaMes_Seleccionado()
        'Obtiene los datos de la agrupación para el mes y año seleccionados
        If Not bEstamosEnLoad Then
            If cmbMes.SelectedIndex >= 0 And IsNumeric(speAño.Text) Then
                Dim iMes As Integer
                Dim iAño As Integer
                Dim dFecha As Date
                Dim bMes_Anterior_Checked As Boolean
                iMes = cmbMes.SelectedIndex + 1
                iAño = CInt(speAño.Text)
                dFecha = New DateTime(iAño, iMes, 1)

                ' CargarMes clears the comparison toggle, so its state is saved first. Re-checking
                ' it afterwards fires cbtMesAnterior_CheckedChanged, which fetches the comparison
                ' month into the new dataset.
                bMes_Anterior_Checked = cbtMesAnterior.Checked
                Call CargarMes(dFecha)
                If bMes_Anterior_Checked Then cbtMesAnterior.Checked = True

            End If
        End If
        ' Resets the cursor even when the load was skipped.
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads only the selected month. The toggle is unchecked first, and bCombinada is reset so
    ''' MostrarDatos builds a new merge.
    ''' </summary>
    Private Sub CargarMes(ByVal dFecha As DateTime)
        cbtMesAnterior.Checked = False
        bCombinada = False
        dsMes = New DataSet
        Dim dtAux As DataTable
        dtAux = COMM_GET_PideACCUM(Me._IDAgrupacion, dFecha)
        ' If the fetch fails, an empty table with the same schema stands in, so MostrarDatos can
        ' still build the per-day table and clear the chart.
        If dtAux Is Nothing Then
            dtAux = NuevaTablaMes("t_actual")
            dsMes.Tables.Add(dtAux)
        Else
            dtAux.TableName = "t_actual"
            If dsMes.Tables.Contains("t_actual") Then dsMes.Tables.Remove("t_actual")
            dsMes.Tables.Add(dtAux)
        End If
        ' Recorded so the selector handlers can keep the comparison offset relative to this month.
        Me.FECHA_DATOS = dFecha
        ' Passes False because at this point only the selected month is in the dataset.
        Me.MostrarDatos(dFecha, False)
        cbtMesAnterior.Visible = True
    End Sub

    ''' <summary>
    ''' Loads both months with one COMM_GET_PideACCUM call, passing True and the comparison date. It
    ''' then splits the returned rows by the month and year of "Fecha" into "t_actual" and
    ''' "t_anterior", which have the same schema as NuevaTablaMes. Rows from any other month are
    ''' ignored. If the call returns a table with no rows, neither table is added.
    ''' </summary>
    Private Sub CargarMesYComparacion(ByVal dFecha As Date, ByVal dFechaComparacion As Date)
        'Se recupera todo el mes anterior
        Dim dtAux As DataTable
        Dim dtAux0 As DataTable
        Dim dtAux1 As DataTable
        Dim dtReg As DataRow
        Dim dReg As DataRow
        Dim iMes As Integer
        Dim iAño As Integer
        Dim bAnterior As Boolean
        dsMes = New DataSet
        ' dsMes is a fresh DataSet, so the table removals below find nothing to remove.
        dtAux0 = COMM_GET_PideACCUM(Me._IDAgrupacion, dFecha, True, dFechaComparacion)
        bAnterior = False

        If dtAux0 Is Nothing Then
            'No se han podido cargar los datos, creo una tabla vacía
            dtAux = NuevaTablaMes("t_actual")
            dsMes.Tables.Add(dtAux)
            dtAux = NuevaTablaMes("t_anterior")
            dsMes.Tables.Add(dtAux)
        Else
            'Los datos de consulta nos hacen falta separados en año y mes actual/anterior dentro de la propia tabla, por consistencia
            If dsMes.Tables.Contains("t_actual") Then dsMes.Tables.Remove("t_actual")
            If dsMes.Tables.Contains("t_anterior") Then dsMes.Tables.Remove("t_anterior")
            If dsMes.Tables.Contains("t_combinada") Then dsMes.Tables.Remove("t_combinada")
            'Parte a tablas separadas
            If dtAux0.Rows.Count > 0 Then
                dtAux = NuevaTablaMes("t_actual")
                dtAux1 = NuevaTablaMes("t_anterior")
                For Each dtReg In dtAux0.Rows
                    iMes = DateAndTime.Month(CDate(dtReg("Fecha")))
                    iAño = DateAndTime.Year(CDate(dtReg("Fecha")))
                    bAnterior = False
                    ' And binds tighter than Or, so a row is kept when it belongs either to the
                    ' selected month or to the comparison month.
                    If iMes = DateAndTime.Month(dFecha) And iAño = DateAndTime.Year(dFecha) Or _
                        iMes = DateAndTime.Month(dFechaComparacion) And iAño = DateAndTime.Year(dFechaComparacion) Then
                        ' The selected month is checked first. If both dates are the same month,
                        ' every matching row goes to "t_actual" and "t_anterior" stays empty.
                        If iAño = DateAndTime.Year(dFecha) And iMes = DateAndTime.Month(dFecha) Then
                            dReg = dtAux.NewRow
                        Else
                            bAnterior = True
                            dReg = dtAux1.NewRow
                        End If
                        ' Only these four fields are copied, matching the NuevaTablaMes schema.
                        ' Any other column in the fetched table is dropped.
                        dReg("Fecha") = dtReg("Fecha")
                        dReg("Energia") = dtReg("Energia")
                        dReg("Coste") = dtReg("Coste")
                        dReg("CO2") = dtReg("CO2")
                        ' If a row cannot be added, that row is skipped and the loop carries on
                        ' with the next one.
                        Try
                            If Not bAnterior Then
                                dtAux.Rows.Add(dReg)
                            Else
                                dtAux1.Rows.Add(dReg)
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                Next dtReg
                'Se añaden las tablas
                dsMes.Tables.Add(dtAux)
                dsMes.Tables.Add(dtAux1)
            End If
        End If

        Me.FECHA_DATOS = dFecha

        ' Cleared so MostrarDatos merges the two new tables.
        bCombinada = False

        Me.MostrarDatos(dFecha, True)

    End Sub
    ''' <summary>
    ''' Merges "t_actual" and "t_anterior" into "t_combinada", which has one row per day
    ''' (Energia/Coste for the selected month, EnergiaAnterior/CosteAnterior for the comparison). It
    ''' then blanks trailing days that have no data and plots running sums as chart points. It does
    ''' nothing once bCombinada is True. If "t_combinada" already exists, it is reused, which is how
    ''' CargarComparacion adds comparison values to a merge built earlier for the selected month
    ''' alone.
    ''' </summary>
    Private Sub MostrarDatos(ByVal dFecha As DateTime, ByVal bMostrar2Meses As Boolean)
        'Carga los datos del mes para mostrarlos
        Dim dKw_DiaMedida_Actual As Double
        Dim dKw_DiaMedida_Comparado As Double
        Dim iUltimoDiaHastaEnergia_Actual As Integer

        dKw_DiaMedida_Actual = 0
        dKw_DiaMedida_Comparado = 0
        iUltimoDiaHastaEnergia_Actual = 1

        Cursor = Cursors.WaitCursor

        'dsMes ya contendrá las tablas t_actual, t_anterior y t_combinada
        If Not bCombinada Then
            Dim dFechaComparacion As Date
            dFechaComparacion = DameFechaComparacion()

            Dim dImp_Dif_anterior_actual As Double

            Dim dKw As Double
            Dim dSumaActual As Double
            Dim dSumaAnterior As Double
            Dim dSumaImpActual As Double
            Dim dSumaImpAnterior As Double
            Dim iDiasMesActual As Integer
            Dim iDiasMesAnterior As Integer
            Dim iDiasAgrupacion As Integer

            Dim cSerieActual As Series = ChartControl.Series("Actual")
            Dim cSerieAnterior As Series = ChartControl.Series("Anterior")

            ' The per-day table covers the longer of the two months, so both series share one set
            ' of day numbers. For example, February (28) against March (31) gives 31.
            iDiasMesActual = Date.DaysInMonth(dFecha.Year, dFecha.Month)
            iDiasMesAnterior = Date.DaysInMonth(dFechaComparacion.Year, dFechaComparacion.Month)

            If iDiasMesActual > iDiasMesAnterior Then
                iDiasAgrupacion = iDiasMesActual
            Else
                iDiasAgrupacion = iDiasMesAnterior
            End If

            'Preparo el título del mes seleccionado
            Me.ChartControl.Titles(1).Text = cmbMes.Text & " " & speAño.Text
            Dim sNombreMes As String = dFecha.ToString("MMMM")
            sNombreMes = sNombreMes.Substring(0, 1).ToUpper & sNombreMes.Substring(1, sNombreMes.Length - 1)
            ' The legend uses the capitalised month name and the year, for example "Marzo de"
            ' followed by the year, for the selected series.
            cSerieActual.LegendText = sNombreMes & " de " & dFecha.Year.ToString

            sNombreMes = dFechaComparacion.ToString("MMMM")
            sNombreMes = sNombreMes.Substring(0, 1).ToUpper & sNombreMes.Substring(1, sNombreMes.Length - 1)
            cSerieAnterior.LegendText = sNombreMes & " " & dFechaComparacion.Year.ToString

            Dim dtDatosCombinados As DataTable
            Dim drC As DataRow
            Dim drAct() As DataRow
            Dim drAnt() As DataRow
            'Proceso t_actual y le añado los días del mes comparado si existe
            'Preparo la t_combinada
            If dsMes.Tables.Contains("t_combinada") Then   'Ya exoite la tabla de datos del mes actual
                dtDatosCombinados = dsMes.Tables("t_combinada")

            Else
                dtDatosCombinados = New DataTable
                dtDatosCombinados.TableName = "t_combinada"

                dtDatosCombinados.Columns.Add("Dia", GetType(Integer))
                dtDatosCombinados.Columns.Add("Energia", GetType(Double))
                dtDatosCombinados.Columns.Add("EnergiaAnterior", GetType(Double))
                dtDatosCombinados.Columns.Add("Coste", GetType(Double))
                dtDatosCombinados.Columns.Add("CosteAnterior", GetType(Double))

                Dim i As Integer

                ' The loop starts at 0, so there is a day-0 row with zeros that gives each series
                ' a starting point of 0. Rows for days 0..31 means 32 rows.
                For i = 0 To iDiasAgrupacion
                    drC = dtDatosCombinados.NewRow
                    drC("Dia") = i
                    drC("Energia") = 0
                    drC("EnergiaAnterior") = 0
                    drC("Coste") = 0
                    drC("CosteAnterior") = 0
                    dtDatosCombinados.Rows.Add(drC)
                Next i

                dsMes.Tables.Add(dtDatosCombinados)

            End If

            'Tengo que filtrar el día actual con respecto a la medida anterior
            If dsMes.Tables.Contains("t_actual") Then   'Ya exoite la tabla de datos del mes actual
                For Each drA As DataRow In dsMes.Tables("t_actual").Rows
                    dKw = 0
                    dImp_Dif_anterior_actual = 0
                    ' Each source row is matched to its day by the date's Day. Values are
                    ' assigned, not added, so if several rows fall on the same day, the last one
                    ' wins.
                    drAct = dtDatosCombinados.Select("Dia=" & CDate(drA("Fecha")).Day)
                    If drAct.Length > 0 Then
                        'añado el Kw
                        If IsNumeric(drA("Energia")) Then
                            ' Non-numeric energy or cost is stored as 0 for that day.
                            dKw = drA("Energia")
                            dKw_DiaMedida_Actual += dKw
                        End If
                        drAct(0)("Energia") = dKw

                        'añado el importe
                        If IsNumeric(drA("Coste")) Then
                            dImp_Dif_anterior_actual = drA("Coste")
                            dKw_DiaMedida_Actual += dImp_Dif_anterior_actual
                        End If
                        drAct(0)("Coste") = dImp_Dif_anterior_actual
                    End If
                Next drA
            End If

            'Tengo que filtrar el día anterior con respecto a la medida seleccionada
            If dsMes.Tables.Contains("t_anterior") Then   'Ya existe la tabla de datos del mes anterior
                ' Once comparison data has been merged, later calls leave the chart alone until a
                ' month load resets the flag.
                bCombinada = True

                For Each drA As DataRow In dsMes.Tables("t_anterior").Rows
                    dKw = 0
                    dImp_Dif_anterior_actual = 0
                    drAnt = dtDatosCombinados.Select("Dia=" & CDate(drA("Fecha")).Day)
                    If drAnt.Length > 0 Then
                        'añado el Kw
                        If IsNumeric(drA("Energia")) Then
                            dKw = drA("Energia")
                            dKw_DiaMedida_Comparado += dKw
                        End If
                        drAnt(0)("EnergiaAnterior") = dKw

                        'añado el importe
                        If IsNumeric(drA("Coste")) Then
                            dImp_Dif_anterior_actual = drA("Coste")
                        End If
                        drAnt(0)("CosteAnterior") = dImp_Dif_anterior_actual
                    End If
                Next drA
            End If

            dSumaActual = 0
            dSumaAnterior = 0

            dSumaImpActual = 0
            dSumaImpAnterior = 0

            cSerieActual.Points.Clear()
            cSerieAnterior.Points.Clear()

            Dim VR As SeriesPoint
            'Preparo la serie
            'Si no hay datos en un dia, no lo saco
            Dim iTotalDias As Integer
            iTotalDias = dtDatosCombinados.Rows.Count

            If iTotalDias > 0 Then
                'Si los datos al final de la tabla son todos vacios, elimino esos días de la tabla
                Dim bMedidasVaciasPeriodoActual As Boolean
                Dim bMedidasVaciasPeriodoAnterior As Boolean
                bMedidasVaciasPeriodoActual = False
                bMedidasVaciasPeriodoAnterior = False
                Dim i As Integer
                ' Walks back from the last day and, for each series separately, turns zero or
                ' empty days into DBNull until it reaches a non-zero day. This makes the line stop
                ' at the last day with data instead of running flat to month end. For example,
                ' with data up to day 12 of a 31-day table, days 13..31 become DBNull.
                For i = iTotalDias To 1 Step -1
                    Dim drAux As DataRow
                    drAux = dtDatosCombinados.Rows(i - 1)
                    ' AndAlso binds tighter than OrElse, so DBNull cells always stay null. After
                    ' the first non-zero day is found, earlier zero days keep their 0.
                    If Not bMedidasVaciasPeriodoActual AndAlso Not IsDBNull(drAux("Energia")) AndAlso drAux("Energia") = 0 OrElse IsDBNull(drAux("Energia")) Then
                        'lo dejamos vacío y probamos el siguiente
                        drAux("Energia") = DBNull.Value
                        drAux("Coste") = DBNull.Value
                    Else
                        bMedidasVaciasPeriodoActual = True
                    End If
                    If Not bMedidasVaciasPeriodoAnterior AndAlso Not IsDBNull(drAux("EnergiaAnterior")) AndAlso drAux("EnergiaAnterior") = 0 OrElse IsDBNull(drAux("EnergiaAnterior")) Then
                        'lo dejamos vacío y probamos el siguiente
                        drAux("EnergiaAnterior") = DBNull.Value
                        drAux("CosteAnterior") = DBNull.Value
                    Else
                        bMedidasVaciasPeriodoAnterior = True
                    End If

                    ' The scan stops once both series have reached real data.
                    If bMedidasVaciasPeriodoActual And bMedidasVaciasPeriodoAnterior Then
                        'Dejo de buscar
                        Exit For
                    End If

                Next i

                Dim bHayDatosEnPeriodoActualYAnterior As Boolean
                Dim bHayDatosEnPeriodoActual As Boolean
                Dim bHayDatosEnPeriodoAnterior As Boolean
                bHayDatosEnPeriodoActualYAnterior = True
                bHayDatosEnPeriodoActual = True
                bHayDatosEnPeriodoAnterior = True
                ' Rows are read in ascending Dia order, so dSumaActual and dSumaAnterior become
                ' running totals, and each point plots the total up to that day.
                For Each dr As DataRow In dtDatosCombinados.Rows
                    ' Reset on every row, so a comparison day with no data loses only its own
                    ' point.
                    bHayDatosEnPeriodoAnterior = True
                    Dim dValorPeriodoActual As Double
                    Dim dValorPeriodoAnterior As Double
                    dValorPeriodoActual = 0
                    dValorPeriodoAnterior = 0
                    If IsNumeric(dr("Dia")) Then
                        Dim iDia As Integer
                        iDia = dr("Dia")

                        If IsNumeric(dr("Energia")) Then
                            iUltimoDiaHastaEnergia_Actual = iDia
                            dValorPeriodoActual = dr("Energia")
                            dSumaActual += dValorPeriodoActual
                        Else
                            ' This flag is True only for the first row (day 0). A null there does
                            ' not stop the series, but any later null ends real points for the
                            ' selected month.
                            If Not bHayDatosEnPeriodoActualYAnterior Then
                                bHayDatosEnPeriodoActual = False
                            End If
                        End If

                        If IsNumeric(dr("EnergiaAnterior")) Then
                            dValorPeriodoAnterior = dr("EnergiaAnterior")
                            dSumaAnterior += dValorPeriodoAnterior
                        Else
                            If Not bHayDatosEnPeriodoActualYAnterior Then
                                bHayDatosEnPeriodoAnterior = False
                            End If
                        End If

                        If IsNumeric(dr("Coste")) Then
                            dValorPeriodoActual = dr("Coste")
                            dSumaImpActual += dValorPeriodoActual
                        Else
                            dSumaImpActual = 0
                        End If

                        If IsNumeric(dr("CosteAnterior")) Then
                            dValorPeriodoAnterior = dr("CosteAnterior")
                            dSumaImpAnterior += dValorPeriodoAnterior
                        Else
                            dSumaImpAnterior = 0
                        End If

                        ' From the second row onward, nulls count as the end of data.
                        bHayDatosEnPeriodoActualYAnterior = False
                        If bHayDatosEnPeriodoActual Then
                            Dim iDiaAux As Integer
                            iDiaAux = iDia
                            Dim dValor(0) As Double
                            dValor(0) = dSumaActual
                            VR = New SeriesPoint(iDiaAux, dValor)
                            cSerieActual.Points.Add(VR)
                        Else
                            ' After the selected month's data ends, days still get a point with an
                            ' argument but no value, so the X axis keeps the full day range.
                            VR = New SeriesPoint(iDia)
                            cSerieActual.Points.Add(VR)
                        End If
                        If bHayDatosEnPeriodoAnterior Then
                            Dim iDiaAux As Integer
                            iDiaAux = iDia
                            Dim dValor(0) As Double
                            dValor(0) = dSumaAnterior
                            VR = New SeriesPoint(iDiaAux, dValor)
                            cSerieAnterior.Points.Add(VR)
                        End If
                    End If
                Next dr
            End If

            ' Title text and axis maximum are only computed when there is a Y axis and the
            ' selected series has points.
            If Not AxisYRange Is Nothing Then
                If cSerieActual.Points.Count > 0 Then
                    Dim cColor As Color
                    cColor = Color.Black
                    If dKw_DiaMedida_Comparado > 0 Then
                        If dKw_DiaMedida_Actual > dKw_DiaMedida_Comparado Then
                            cColor = cColorAumento
                        Else
                            cColor = cColorDisminucion
                        End If
                    End If
                    Call CalculaTextoDelTitle(dFecha, bMostrar2Meses, True)
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Sets the Y axis from 0 to a ceiling. With no comparison total, it projects the current total
    ''' over the whole month. Otherwise it uses the larger of the two totals. It then adds 10%, and
    ''' falls back to 10 when the result is not positive. It also writes the month title (plus the
    ''' optional "up to day" suffix) and the coloured summary title.
    ''' </summary>
    Private Sub EstablecerMaximo(ByVal dMaximo_DiaActual As Double, ByVal dMaximo_DiaAnterior As Double, _
                                 ByVal iDias As Integer, ByVal iUltimoDiaActual As Integer, _
                                 ByVal sTexto As String, ByVal sHasta As String, ByVal cColor As Color)
        Dim dMax As Double
        Dim dMed_DiaActual As Double

        dMax = dMaximo_DiaActual
        'Solo si no hay datos comparados, establezco un maximo proporcional    
        If dMaximo_DiaAnterior = 0 And iUltimoDiaActual > 0 Then
            dMed_DiaActual = dMaximo_DiaActual / iUltimoDiaActual
            dMax = dMed_DiaActual * iDias
        ElseIf dMaximo_DiaAnterior > dMaximo_DiaActual Then
            dMax = dMaximo_DiaAnterior
        End If

        If dMax > 0 Then
            dMax = dMax * 1.1       'Se incrementa en un 10%
        Else
            dMax = 10
        End If
        ' BeginInit/EndInit group the axis and title changes into one chart update.
        Me.ChartControl.BeginInit()
        Call Me.AxisYRange.SetMinMaxValues(0, dMax)
        Me.ChartControl.Titles(1).Text = cmbMes.Text & " de " & speAño.Text
        If sHasta <> "" Then Me.ChartControl.Titles(1).Text &= sHasta

        Me.ChartControl.Titles(2).Text = sTexto
        Me.ChartControl.Titles(2).TextColor = cColor
        Me.ChartControl.Titles(2).Visible = True

        Me.ChartControl.EndInit()

    End Sub
    ''' <summary>
    ''' Empty month table with the same columns the fetched tables must supply: "Fecha", "Energia",
    ''' "Coste" and "CO2". It is used for placeholders and for the split tables.
    ''' </summary>
    Private Function NuevaTablaMes(ByVal sTableName As String) As DataTable
        Dim dta As DataTable
        dta = New DataTable
        dta.TableName = sTableName
        dta.Columns.Add("Fecha", GetType(DateTime))
        dta.Columns.Add("Energia", GetType(Double))
        dta.Columns.Add("Coste", GetType(Double))
        dta.Columns.Add("CO2", GetType(Double))
        Return dta
    End Function
    ''' <summary>
    ''' Loads or hides the comparison first, then shows the comparison month and year selectors only
    ''' while the toggle is on.
    ''' </summary>
    Private Sub cbtMesAnterior_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbtMesAnterior.CheckedChanged
        CargarComparacion(cbtMesAnterior.Checked)
        lblComparacion.Visible = cbtMesAnterior.Checked
        lblComparacion_Año.Visible = lblComparacion.Visible
        cmbMes_Comparacion.Visible = lblComparacion.Visible
        speAño_Comparacion.Visible = lblComparacion.Visible
    End Sub

    ''' <summary>
    ''' If "t_anterior" is not in the dataset yet, it fetches the comparison month alone and adds
    ''' it. MostrarDatos then merges it, which also sets the title and axis. If the table was
    ''' already loaded, only series visibility, the legend and the title calculation change.
    ''' </summary>
    Private Sub CargarComparacion(ByVal bComparacion As Boolean)
        Dim dFecha As DateTime
        Dim iMes As Integer
        Dim iAño As Integer
        Dim bMes_Anterior_Checked As Boolean
        Dim cSerieActual As Series = ChartControl.Series("Actual")
        bMes_Anterior_Checked = False
        iMes = cmbMes.SelectedIndex + 1
        ' CInt throws when the year text is not an integer, so the selectors must hold a valid
        ' date.
        iAño = CInt(speAño.Text)
        dFecha = New DateTime(iAño, iMes, 1)
        If Not dsMes.Tables.Contains("t_anterior") Then
            Dim iAux As Integer
            Dim dFechaAnterior As Date
            Dim dtAux As DataTable
            iAux = cmbMes_Comparacion.SelectedIndex + 1
            iAño = CInt(speAño_Comparacion.Text)
            dFechaAnterior = New DateTime(iAño, iAux, 1)
            dtAux = COMM_GET_PideACCUM(Me._IDAgrupacion, dFechaAnterior)
            ' A failed fetch is replaced by an empty "t_anterior", so the series is shown empty
            ' instead of leaving stale data.
            If dtAux Is Nothing Then dtAux = NuevaTablaMes("t_anterior")
            dtAux.TableName = "t_anterior"
            ' If adding the table fails, the failure is ignored and the dataset keeps whatever
            ' tables it already holds.
            Try
                dsMes.Tables.Add(dtAux)
            Catch ex As Exception

            End Try
            Me.MostrarDatos(dFecha, bComparacion)
        Else
            bMes_Anterior_Checked = True
        End If

        ChartControl.Series("Anterior").Visible = bComparacion
        Me.ChartControl.Legend.Visible = bComparacion
        ' The last argument is True only when no reload happened. After a reload, MostrarDatos has
        ' already set the axis and titles.
        CalculaTextoDelTitle(dFecha, bComparacion, bMes_Anterior_Checked)
    End Sub

    ''' <summary>
    ''' Builds the summary title. With a comparison, it sums both months up to the last day both
    ''' have data and takes the percentage difference, which sets the sign, colour and wording.
    ''' Without a comparison, it uses the peak of the cumulative series and the cost up to that day.
    ''' Energy above 15000 is rescaled to MWh or GWh by rewriting the unit next to the placeholder.
    ''' The text is then formatted and, when bEstablecerMaximo is True, passed to EstablecerMaximo
    ''' with the axis values.
    ''' </summary>
    Private Sub CalculaTextoDelTitle(ByVal dFecha As Date, ByVal bComparacion As Boolean, ByVal bEstablecerMaximo As Boolean)
        Dim iDiasAMostrar As Integer
        Dim dEnergiaAnterior As Double
        Dim dEnergiaActual As Double
        Dim dCoste As Double
        Dim dDifEnergia As Double
        Dim dDifCoste As Double
        Dim dPorcentajeDif As Double
        Dim dCostera As Double
        Dim dEnergiaAnteriorTotal As Double
        Dim iUltimoDiaActual As Integer
        Dim iUltimoDiaAnterior As Integer
        Dim iMaximoDia As Integer
        Dim cColorDelTitulo As Color

        iUltimoDiaActual = 0
        iUltimoDiaAnterior = 0
        iDiasAMostrar = Date.DaysInMonth(dFecha.Year, dFecha.Month)

        Dim cSerieActual As Series = Me.ChartControl.Series("Actual")

        Dim sTextoMaxDemanda As String
        Dim sHasta As String
        Dim sFormatoHasta As String
        sTextoMaxDemanda = My.Resources.UserMessages.DATA_ACUMULADO_Chartitle_Consumo
        ' In the euro template, index {2} is the percentage, {3} the energy difference and {4} the
        ' cost difference. The template without euros shifts these down by one, matching the
        ' String.Format calls further down.
        Dim sTextoMayor As String = ".   {2} (+{3} kWh = {4})"
        Dim sTextoMenor As String = ".   {2} (-{3} kWh = {4})"

        If Not OPC_INI_MostrarEuros Then
            sTextoMaxDemanda = My.Resources.UserMessages.DATA_ACUMULADO_Chartitle_Consumo_SinEuros
            sTextoMayor = ".   {1} (+{2} kWh)"
            sTextoMenor = ".   {1} (-{2} kWh)"
        End If

        sHasta = ""
        sFormatoHasta = ".    " & My.Resources.UserMessages.DATA_ACUMULADO_PorcentajeDeDiferencia
        cColorDelTitulo = ChartControl.Titles(0).TextColor

        dPorcentajeDif = 0
        dDifEnergia = 0
        dDifCoste = 0
        dEnergiaActual = 0
        dCoste = 0
        dEnergiaAnteriorTotal = 0
        dCostera = 0
        If bComparacion And dsMes.Tables.Contains("t_combinada") Then   'Ya existe la tabla de datos del mes actual
            Dim dtAux As DataTable
            Dim iReg As Integer

            dtAux = dsMes.Tables("t_combinada")
            iReg = dtAux.Rows.Count
            If iReg > 0 Then
                Try
                    ' Compute returns DBNull when the column has no values. Assigning that to a
                    ' Double throws, so the exception is caught and the total stays 0.
                    dEnergiaActual = dtAux.Compute("SUM(Energia)", "")
                Catch ex As Exception

                End Try
                Try
                    dCoste = dtAux.Compute("SUM(Coste)", "")
                Catch ex As Exception

                End Try
                Try
                    dEnergiaAnteriorTotal = dtAux.Compute("SUM(EnergiaAnterior)", "")
                Catch ex As Exception

                End Try
                Try
                    dCostera = dtAux.Compute("SUM(CosteAnterior)", "")
                Catch ex As Exception

                End Try

                If dEnergiaActual = 0 And dEnergiaAnteriorTotal = 0 Then
                    dPorcentajeDif = 0
                    dDifEnergia = 0
                ElseIf dEnergiaActual = 0 Then
                    dPorcentajeDif = 100
                    dDifEnergia = dEnergiaAnteriorTotal
                    dDifCoste = dCostera
                ElseIf dEnergiaAnteriorTotal = 0 Then
                    dPorcentajeDif = -100
                    dDifEnergia = dEnergiaActual * -1
                    dDifCoste = dCoste * -1
                Else

                    Dim dReg2_Anterior As Double
                    Dim oEnergiaAnterior As Object
                    Dim oCosteAnterior As Object
                    Dim dEnergiaHastaDia As Double
                    Dim dCosteHastaDia As Double

                    Dim dFecha1 = New Date(dFecha.Year, dFecha.Month, 1),
                        dFecha2 = New Date(Now.Year, Now.Month, 1)
                    ' Scans from the last day back to find the last non-zero day of each month,
                    ' and stops once both are found.
                    For iAux = iReg To 1 Step -1
                        Dim drAux As DataRow
                        drAux = dtAux.Rows(iAux - 1)
                        If iUltimoDiaActual = 0 Then
                            If Not IsDBNull(drAux("Energia")) AndAlso drAux("Energia") <> 0 Then
                                iUltimoDiaActual = CInt(drAux("Dia"))
                            End If
                        End If
                        If iUltimoDiaAnterior = 0 Then
                            If Not IsDBNull(drAux("EnergiaAnterior")) AndAlso drAux("EnergiaAnterior") <> 0 Then
                                iUltimoDiaAnterior = CInt(drAux("Dia"))
                            End If
                        End If
                        If iUltimoDiaActual <> 0 And iUltimoDiaAnterior <> 0 Then Exit For
                    Next

                    Dim iUltimoDiaComparable As Integer
                    iUltimoDiaComparable = iUltimoDiaActual
                    ' The comparison uses the earlier of the two last days, so both months cover
                    ' the same number of days.
                    If iUltimoDiaAnterior < iUltimoDiaComparable Then iUltimoDiaComparable = iUltimoDiaAnterior

                    ' The "up to day" suffix is added only when the two months end on different
                    ' days.
                    If iUltimoDiaActual <> iUltimoDiaAnterior Then
                        sHasta = String.Format(sFormatoHasta, iUltimoDiaComparable)
                    End If

                    oEnergiaAnterior = dtAux.Compute("SUM(EnergiaAnterior)", "Dia<=" & iUltimoDiaComparable)
                    oCosteAnterior = dtAux.Compute("SUM(CosteAnterior)", "Dia<=" & iUltimoDiaComparable)

                    dEnergiaHastaDia = dtAux.Compute("SUM(Energia)", "Dia<=" & iUltimoDiaComparable)
                    dCosteHastaDia = dtAux.Compute("SUM(Coste)", "Dia<=" & iUltimoDiaComparable)

                    ' If the comparison month has no values up to that day, its sums are replaced
                    ' by the selected month's sums, which makes the difference 0%.
                    If IsDBNull(oEnergiaAnterior) Or IsDBNull(oCosteAnterior) Then
                        dEnergiaAnterior = dEnergiaHastaDia
                        dReg2_Anterior = dCosteHastaDia
                    Else
                        dEnergiaAnterior = oEnergiaAnterior
                        dReg2_Anterior = oCosteAnterior
                    End If

                    ' Example: comparison 1000, selected 800 gives 100 - 80 = 20. Selected 1200
                    ' gives -20.
                    dPorcentajeDif = (100 - (dEnergiaHastaDia * 100) / dEnergiaAnterior)
                    dDifEnergia = dEnergiaAnterior - dEnergiaHastaDia

                    dDifCoste = dReg2_Anterior - dCosteHastaDia
                End If

                If dPorcentajeDif <> 0 Then

                    ' Differences within ±0.5% get no suffix and keep the default title colour.
                    ' For a decrease, the sign is flipped (20 becomes -20) and the decrease
                    ' wording is used. For an increase, the percentage and both differences are
                    ' negated, so the differences are shown as positive amounts under the increase
                    ' wording.
                    If dPorcentajeDif >= 0.5 Then
                        dPorcentajeDif = dPorcentajeDif * -1
                        cColorDelTitulo = cColorDisminucion
                        sTextoMaxDemanda &= sTextoMenor
                    ElseIf dPorcentajeDif <= -0.5 Then
                        dPorcentajeDif = dPorcentajeDif * -1
                        dDifEnergia = dDifEnergia * -1
                        dDifCoste = dDifCoste * -1
                        cColorDelTitulo = cColorAumento
                        sTextoMaxDemanda &= sTextoMayor
                    End If

                End If
            End If
        Else
            If dsMes.Tables.Contains("t_actual") Then   'Ya existe la tabla de datos del mes actual
                Dim iContador As Integer
                Dim sp As SeriesPoint
                dEnergiaActual = 0
                dCoste = 0
                iMaximoDia = -1
                iContador = -1
                ' The cumulative series only grows, so its largest value is the running total. The
                ' strict greater-than keeps the first point that reaches it. The point counter
                ' starts at -1, so iMaximoDia ends up one less than the Dia of that point, for
                ' example 11 for the point of day 12.
                For Each sp In cSerieActual.Points
                    If IsNumeric(sp.Values(0)) Then
                        If sp.Values(0) > dEnergiaActual Then
                            dEnergiaActual = sp.Values(0)
                            If bEstablecerMaximo And Not bComparacion Then iMaximoDia = iContador
                        End If
                    End If
                    iContador += 1
                Next sp

                Try
                    dCoste = dsMes.Tables("t_actual").Compute("SUM(Coste)", "")
                Catch ex As Exception
                    dCoste = 0
                End Try

                Try
                    Dim dFecha2def As Date
                    Dim sFiltro2def As String
                    ' iMaximoDia + 1 is the Dia of the peak point, and the filter keeps dates
                    ' before the following day. If no point exceeded 0, iMaximoDia is still -1,
                    ' building day 0 throws, and the cost falls back to 0.
                    dFecha2def = New Date(dFecha.Year, dFecha.Month, iMaximoDia + 1)
                    dFecha2def = dFecha2def.AddDays(1)
                    sFiltro2def = "Fecha<#" & dFecha2def.ToString("yyyy/MM/dd") & "#"
                    dCoste = dsMes.Tables("t_actual").Compute("SUM(Coste)", sFiltro2def)
                Catch ex As Exception
                    dCoste = 0
                End Try

            End If
        End If

        If sTextoMaxDemanda = "" Then
            Me.ChartControl.Titles(2).Visible = False
        Else
            Dim dPicoDemanda As Double
            Dim sSIN_Decimales_Efecto As String

            Dim sCoste As String
            Dim sDiferenciaCoste As String
            Dim sPorCentajeCambioCoste As String
            Dim sDiferenciaEnergia As String

            dPicoDemanda = dEnergiaActual
            ' Example: 20000 kWh becomes 20 MWh, and 30,000,000 kWh becomes 30 GWh after two
            ' divisions. The unit change only takes effect if the resource text contains "{0} kWh"
            ' as written here.
            If dPicoDemanda > 15000 Then
                dPicoDemanda = dPicoDemanda / 1000
                sTextoMaxDemanda = sTextoMaxDemanda.Replace("{0} kWh", "{0} MWh")
                If dPicoDemanda > 15000 Then
                    dPicoDemanda = dPicoDemanda / 1000
                    sTextoMaxDemanda = sTextoMaxDemanda.Replace("{0} MWh", "{0} GWh")
                End If
            End If
            sSIN_Decimales_Efecto = dPicoDemanda.ToString(FMT_FormatoNumeroUSA_2DEC)

            'Le doy el formato de la moneda en curso
            sCoste = String.Format(FMT_FormatString_Moneda, dCoste)

            'Le doy el formato de porcentaje
            sPorCentajeCambioCoste = ""
            ' dEnergiaAnterior is only set when both months have energy. In the 100% cases, and
            ' without a comparison, the percentage text is blank.
            If dEnergiaAnterior = 0 Then
                sPorCentajeCambioCoste = ""
            Else
                If dPorcentajeDif > 0 Then
                    sPorCentajeCambioCoste = "+" & dPorcentajeDif.ToString("#,##0.0") & "%"
                Else
                    sPorCentajeCambioCoste = "" & dPorcentajeDif.ToString("#,##0.0") & "%"
                End If
            End If


            'Le doy el formato a la diferencia de energía
            If dDifEnergia > 15000 Then
                dDifEnergia = dDifEnergia / 1000
                ' Both {2} and {3} are rewritten, because the energy difference uses {3} in the
                ' euro template and {2} in the template without euros.
                sTextoMaxDemanda = sTextoMaxDemanda.Replace("{2} kWh", "{2} MWh").Replace("{3} kWh", "{3} MWh")
                If dDifEnergia > 15000 Then
                    dDifEnergia = dDifEnergia / 1000
                    sTextoMaxDemanda = sTextoMaxDemanda.Replace("{2} MWh", "{2} GWh").Replace("{3} MWh", "{3} GWh")
                End If
            End If
            sDiferenciaEnergia = dDifEnergia.ToString(FMT_FormatoNumeroUSA_2DEC)

            'Le doy el formato de la moneda en curso
            sDiferenciaCoste = String.Format(FMT_FormatString_Moneda, dDifCoste)

            If bComparacion Then
                If OPC_INI_MostrarEuros Then
                    sTextoMaxDemanda = String.Format(sTextoMaxDemanda, sSIN_Decimales_Efecto, sCoste, sPorCentajeCambioCoste, sDiferenciaEnergia, sDiferenciaCoste)
                Else
                    sTextoMaxDemanda = String.Format(sTextoMaxDemanda, sSIN_Decimales_Efecto, sPorCentajeCambioCoste, sDiferenciaEnergia)
                End If
            Else
                If OPC_INI_MostrarEuros Then
                    sTextoMaxDemanda = String.Format(sTextoMaxDemanda, sSIN_Decimales_Efecto, sCoste)
                Else
                    sTextoMaxDemanda = String.Format(sTextoMaxDemanda, sSIN_Decimales_Efecto)
                End If
            End If
        End If

        ' In single-month mode, the projection runs from the peak point's index, not from the last
        ' day of comparable data.
        If bEstablecerMaximo Then
            If cSerieActual.Points.Count > 0 Then
                If bEstablecerMaximo And Not bComparacion Then iUltimoDiaActual = iMaximoDia
                EstablecerMaximo(dEnergiaActual, dEnergiaAnteriorTotal, iDiasAMostrar, iUltimoDiaActual, sTextoMaxDemanda, sHasta, cColorDelTitulo)
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Moves the selected month back by one and keeps the same month distance to the comparison.
    ''' For example, March with February becomes February with January. The controls are updated
    ''' with bEstamosEnLoad set so their handlers skip, and then one or both months are loaded
    ''' directly, depending on the toggle.
    ''' </summary>
    Private Sub IrAMes_Anterior()
        Dim dF_Actual As Date
        Dim dF_Comparacion As Date
        Dim iOffsetComparacion As Integer
        dF_Actual = DameFecha()
        dF_Comparacion = DameFechaComparacion()
        iOffsetComparacion = DateDiff(DateInterval.Month, dF_Actual, dF_Comparacion)
        dF_Actual = dF_Actual.AddMonths(-1)
        dF_Comparacion = dF_Actual.AddMonths(iOffsetComparacion)

        bEstamosEnLoad = True
        cmbMes.SelectedIndex = dF_Actual.Month - 1
        speAño.Text = dF_Actual.Year

        cmbMes_Comparacion.SelectedIndex = dF_Comparacion.Month - 1
        speAño_Comparacion.Text = dF_Comparacion.Year.ToString
        bEstamosEnLoad = False

        If Not cbtMesAnterior.Checked Then
            Call CargarMes(dF_Actual)
        Else
            Call CargarMesYComparacion(dF_Actual, dF_Comparacion)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of IrAMes_Anterior: moves forward one month and keeps the same offset to the
    ''' comparison month.
    ''' </summary>
    Private Sub IrAMes_Siguiente()
        Dim dF_Actual As Date
        Dim dF_Comparacion As Date
        Dim iOffsetComparacion As Integer
        dF_Actual = DameFecha()
        dF_Comparacion = DameFechaComparacion()
        iOffsetComparacion = DateDiff(DateInterval.Month, dF_Actual, dF_Comparacion)
        dF_Actual = dF_Actual.AddMonths(1)
        dF_Comparacion = dF_Actual.AddMonths(iOffsetComparacion)
        bEstamosEnLoad = True
        cmbMes.SelectedIndex = dF_Actual.Month - 1
        speAño.Text = dF_Actual.Year

        cmbMes_Comparacion.SelectedIndex = dF_Comparacion.Month - 1
        speAño_Comparacion.Text = dF_Comparacion.Year.ToString
        bEstamosEnLoad = False

        If Not cbtMesAnterior.Checked Then
            Call CargarMes(dF_Actual)
        Else
            Call CargarMesYComparacion(dF_Actual, dF_Comparacion)
        End If
    End Sub

    ''' <summary>
    ''' Moves only the comparison month back one month and reloads. When the toggle is off, only the
    ''' selected month is reloaded, and the new comparison month stays in the selectors for later.
    ''' </summary>
    Private Sub IrAMes_Anterior_Comparacion()
        Dim dF_Comparacion As Date
        Dim iMes As Integer
        Dim iAño As Integer
        iMes = cmbMes_Comparacion.SelectedIndex + 1
        iAño = CInt(speAño_Comparacion.Text)
        dF_Comparacion = New DateTime(iAño, iMes, 1)
        dF_Comparacion = dF_Comparacion.AddMonths(-1)

        bEstamosEnLoad = True
        cmbMes_Comparacion.SelectedIndex = dF_Comparacion.Month - 1
        speAño_Comparacion.Text = dF_Comparacion.Year.ToString
        bEstamosEnLoad = False

        Dim bMes_Anterior_Checked As Boolean
        bMes_Anterior_Checked = cbtMesAnterior.Checked

        Dim dF_Actual As Date
        dF_Actual = DameFecha()

        If Not bMes_Anterior_Checked Then
            Call CargarMes(dF_Actual)
        Else
            Call CargarMesYComparacion(dF_Actual, dF_Comparacion)
        End If

    End Sub

    ''' <summary>
    ''' Moves only the comparison month forward one month. It reloads in the same way as
    ''' IrAMes_Anterior_Comparacion.
    ''' </summary>
    Private Sub IrAMes_Siguiente_Comparacion()
        Dim dF_Comparacion As Date
        Dim iMes As Integer
        Dim iAño As Integer
        iMes = cmbMes_Comparacion.SelectedIndex + 1
        iAño = CInt(speAño_Comparacion.Text)
        dF_Comparacion = New DateTime(iAño, iMes, 1)
        dF_Comparacion = dF_Comparacion.AddMonths(1)

        bEstamosEnLoad = True
        cmbMes_Comparacion.SelectedIndex = dF_Comparacion.Month - 1
        speAño_Comparacion.Text = dF_Comparacion.Year.ToString
        bEstamosEnLoad = False

        Dim bMes_Anterior_Checked As Boolean
        bMes_Anterior_Checked = cbtMesAnterior.Checked

        Dim dF_Actual As Date
        dF_Actual = DameFecha()

        If Not bMes_Anterior_Checked Then
            Call CargarMes(dF_Actual)
        Else
            Call CargarMesYComparacion(dF_Actual, dF_Comparacion)
        End If

    End Sub

    ''' <summary>
    ''' The arrow buttons are recognised by their Tag values "SIGUIENTE" and "ANTERIOR". Any other
    ''' button, such as the drop-down, is left to the editor.
    ''' </summary>
    Private Sub cmbMes_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cmbMes.ButtonClick
        Dim dAhora As Date
        dAhora = Now
        Select Case e.Button.Tag
            Case "SIGUIENTE"
                IrAMes_Siguiente()
            Case "ANTERIOR"
                IrAMes_Anterior()
            Case Else
        End Select
        dAhora = Now

    End Sub

    ''' <summary>
    ''' Shows a hint for the day under the mouse: the selected month's cumulative energy up to that
    ''' date, and the comparison month's up to the same day number. Hit testing is switched on only
    ''' for the duration of CalcHitInfo.
    ''' </summary>
    Private Sub ChartControl_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChartControl.MouseMove

        Dim sbMensaje As StringBuilder                      'String con el texto a mostrar. La clase StringBuilder se usa para optimizar los string
        Dim chi As ChartHitInfo
        Dim iDia As Integer = 0

        ChartControl.RuntimeHitTesting = True
        chi = ChartControl.CalcHitInfo(e.Location)
        ChartControl.RuntimeHitTesting = False

        sbMensaje = New StringBuilder

        If chi.InSeries Or chi.InSeriesLabel Then
            If Not chi.SeriesPoint Is Nothing Then
                Dim sArgument As String = chi.SeriesPoint.Argument

                ' Day 0 is skipped, because it is only the zero starting point.
                If IsNumeric(sArgument) AndAlso sArgument <> "0" Then
                    iDia = chi.SeriesPoint.Argument
                    sbMensaje.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_ACUMULADO_DiaX, sArgument))

                    If IsNumeric(sArgument) And IsNumeric(speAño.Text) And cmbMes.SelectedIndex >= 0 Then
                        Dim iDDDia As Integer
                        Dim iDDMes As Integer
                        Dim iDDAño As Integer
                        Dim dDDFechaActual As Date
                        Dim dDDFechaAnterior As Date

                        iDDDia = CInt(sArgument)
                        iDDMes = cmbMes.SelectedIndex + 1
                        iDDAño = CInt(Me.speAño.Text)
                        ' If the comparison month has no such day (for example day 31 against
                        ' February), the exception sends the code to the last day of that month,
                        ' built from the month and year values held at that moment.
                        Try
                            dDDFechaActual = New DateTime(iDDAño, iDDMes, iDDDia)   'p.e. 30 de febrero daría error

                            iDDMes = cmbMes_Comparacion.SelectedIndex + 1
                            iDDAño = CInt(Me.speAño_Comparacion.Text)
                            dDDFechaAnterior = New DateTime(iDDAño, iDDMes, iDDDia)               'p.e. 30 de febrero daría error

                        Catch ex As Exception

                            'Estoy en un mes y tengo que mostrar el 31, se posiciona en el último día del mes.
                            dDDFechaAnterior = New DateTime(iDDAño, iDDMes, 1)
                            dDDFechaAnterior = dDDFechaAnterior.AddMonths(1)        'mes siguiente
                            dDDFechaAnterior = dDDFechaAnterior.AddDays(-1)         'último día del mes

                        End Try

                        Dim dtAux_Actual As DataTable = Nothing
                        Dim dtAux_Anterior As DataTable = Nothing
                        Dim oEnergiaMesActual As Object
                        Dim oEnergiaMesAnterior As Object
                        Dim sDiaActual As String = "-"
                        Dim sDiaAnterior As String = "-"
                        If Not chi.SeriesPoint.IsEmpty Then
                            'Voy acumulando los kw a mostrar en el tooltip según corresponden
                            If Date.Compare(dDDFechaActual, Date.Today) <= 0 Then
                                If dsMes.Tables.Contains("t_actual") Then
                                    dtAux_Actual = dsMes.Tables("t_actual")
                                    ' The sum over all rows with dates up to the hovered day gives
                                    ' the cumulative energy at that point. A zero or empty sum
                                    ' shows "-".
                                    oEnergiaMesActual = dtAux_Actual.Compute("SUM(Energia)", "Fecha<=#" & dDDFechaActual.ToString("yyyy/MM/dd") & "#")
                                    If IsNumeric(oEnergiaMesActual) AndAlso CDbl(oEnergiaMesActual) <> 0 Then
                                        sDiaActual = CDbl(oEnergiaMesActual).ToString("#,##0.00") & " kWh"
                                    End If
                                End If
                            End If
                            ' The comparison figure is shown only while the comparison series is
                            ' visible.
                            If ChartControl.Series("Anterior").Visible AndAlso dDDFechaActual.Day >= dDDFechaAnterior.Day Then
                                If dsMes.Tables.Contains("t_anterior") Then
                                    dtAux_Anterior = dsMes.Tables("t_anterior")
                                    oEnergiaMesAnterior = dtAux_Anterior.Compute("SUM(Energia)", "Fecha<=#" & dDDFechaAnterior.ToString("yyyy/MM/dd") & "#")
                                    If IsNumeric(oEnergiaMesAnterior) AndAlso CDbl(oEnergiaMesAnterior) <> 0 Then
                                        sDiaAnterior = CDbl(oEnergiaMesAnterior).ToString("#,##0.00") & " kWh"
                                    End If
                                End If
                            End If
                            sbMensaje.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_ACUMULADO_DiaSeleccionado, sDiaActual))
                            sbMensaje.AppendLine("  " & String.Format(My.Resources.UserMessages.DATA_ACUMULADO_DiaDelMesAnterior, sDiaAnterior))
                        End If

                    End If
                End If
            End If
        End If
        If sbMensaje.Length > 0 Then
            ' The hint is placed at the mouse position converted to screen coordinates.
            Me.toolTipController.ShowHint(My.Resources.UserMessages.DATA_VARIOS_LABEL_PuntoSeleccionado & ChrW(10) & sbMensaje.ToString, Me.ChartControl.PointToScreen(e.Location))
            Try
                If iDia > 0 Then
                Else
                    Me.toolTipController.HideHint()
                End If
            Catch ex As Exception
                Me.toolTipController.HideHint()
            End Try
        Else
            Me.toolTipController.HideHint()
        End If

    End Sub

    ''' <summary>
    ''' On a year change, the comparison keeps its month offset from the last loaded month
    ''' (FECHA_DATOS), then a single reload runs. For example, loaded March with February as
    ''' comparison keeps February in the new year. bINICIANDO blocks the comparison handlers while
    ''' their controls are updated.
    ''' </summary>
    Private Sub speAño_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles speAño.EditValueChanged
        If Not Me.bINICIANDO Then
            If Not bEstamosEnLoad Then
                Me.bINICIANDO = True
                Dim dFecha_Actual As Date
                Dim dFecha_Actual2 As Date
                Dim dFecha_Comparacion As Date
                Dim iOffset_Actual As Integer
                dFecha_Actual = Me.DameFecha

                dFecha_Comparacion = Me.DameFechaComparacion
                dFecha_Actual2 = Me.FECHA_DATOS
                iOffset_Actual = CInt(DateDiff(DateInterval.Month, FECHA_DATOS, dFecha_Comparacion))

                dFecha_Comparacion = dFecha_Actual.AddMonths(iOffset_Actual)
                cmbMes_Comparacion.SelectedIndex = dFecha_Comparacion.Month - 1
                speAño_Comparacion.Text = dFecha_Comparacion.Year.ToString
                Me.bINICIANDO = False
                Call CargaMes_Seleccionado()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same offset rule as the year handler, applied when the selected month changes.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMes.SelectedIndexChanged
        If Not Me.bINICIANDO Then
            If Not bEstamosEnLoad Then
                Me.bINICIANDO = True
                Dim dFecha_Actual As Date
                Dim dFecha_Actual2 As Date
                Dim dFecha_Comparacion As Date
                Dim iOffset_Actual As Integer
                dFecha_Actual = Me.DameFecha

                dFecha_Comparacion = Me.DameFechaComparacion
                dFecha_Actual2 = Me.FECHA_DATOS
                iOffset_Actual = CInt(DateDiff(DateInterval.Month, FECHA_DATOS, dFecha_Comparacion))

                dFecha_Comparacion = dFecha_Actual.AddMonths(iOffset_Actual)
                cmbMes_Comparacion.SelectedIndex = dFecha_Comparacion.Month - 1
                speAño_Comparacion.Text = dFecha_Comparacion.Year.ToString
                Me.bINICIANDO = False
                Call CargaMes_Seleccionado()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Routes the comparison arrows to the routines that move only the comparison month.
    ''' </summary>
    Private Sub cmbMes_Comparacion_ButtonClick(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles cmbMes_Comparacion.ButtonClick
        Select Case e.Button.Tag
            Case "SIGUIENTE"
                IrAMes_Siguiente_Comparacion()
            Case "ANTERIOR"
                IrAMes_Anterior_Comparacion()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' A user change of the comparison month reloads through CargaMes_Seleccionado. That routine
    ''' re-fetches the comparison from the selectors only when the toggle was on.
    ''' </summary>
    Private Sub cmbMes_Comparacion_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMes_Comparacion.SelectedIndexChanged
        If Not bINICIANDO Then
            If Not bEstamosEnLoad Then
                CargaMes_Seleccionado()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same reload as the comparison month handler, for a change of the comparison year.
    ''' </summary>
    Private Sub speAño_Comparacion_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles speAño_Comparacion.EditValueChanged
        If Not bINICIANDO Then
            If Not bEstamosEnLoad Then
                CargaMes_Seleccionado()
            End If
        End If
    End Sub
    ''' <summary>
    ''' First day of the selected month. It throws when no month is selected (month 0) or the year
    ''' text is not an integer.
    ''' </summary>
    Public Function DameFecha() As DateTime
        Dim iMes As Integer
        Dim iAño As Integer
        iMes = cmbMes.SelectedIndex + 1
        iAño = CInt(speAño.Text)
        Return New DateTime(iAño, iMes, 1)
    End Function
    ''' <summary>
    ''' First day of the comparison month, with the same preconditions as DameFecha.
    ''' </summary>
    Public Function DameFechaComparacion() As DateTime
        Dim iMes As Integer
        Dim iAño As Integer
        iMes = cmbMes_Comparacion.SelectedIndex + 1
        iAño = CInt(speAño_Comparacion.Text)
        Return New DateTime(iAño, iMes, 1)
    End Function
    ''' <summary>
    ''' Load overwrites this value from the window key.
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
    ''' Applies the shared chart colour scheme to the chart's titles and texts.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs)
        Call mdlGUI.CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
End Class
