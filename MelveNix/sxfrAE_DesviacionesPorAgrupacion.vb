' Lets the user choose a client's agrupaciones, query their expense deviations over a date range,
' and show the merged result as a grid, a bar chart and a printable report. Load reads the client
' from Key and fills the available-agrupaciones grid. The add and remove buttons copy rows into
' the to-query grid, and every change there clears the results. The query button asks the server
' once per selected agrupación and merges the answers into one table with added name and
' percentage columns; that table then feeds the grid, the chart and the report. The footer
' percentages that the grid summary stores in fields are read back later by the report preview, so
' their values depend on the last summary calculation.
Imports DevExpress.XtraTab
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraWizard
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Public Class sxfrAE_DesviacionesPorAgrupacion

#Region "Declaraciones"
    ''' <summary>
    ''' Consultar returns immediately while this is True.
    ''' </summary>
    Private bINICIANDO As Boolean = True

    Private m_Key As String = ""
    Private m_IDCliente As Integer = 0
    Private m_Cliente As String = ""
    ''' <summary>
    ''' Available agrupaciones of the client, with the IDAgrupacion and Agrupacion columns built in
    ''' Load; the query step also looks up display names here.
    ''' </summary>
    Private dtAgrupacionesPorCliente As DataTable = Nothing
    Private dtAgrupacionesPorCliente_AConsultar As DataTable = Nothing


    Private _PanelNumber As Integer = 0

    ''' <summary>
    ''' Picks how the Hasta date follows Desde: "W" gives a week, any other value a month.
    ''' </summary>
    Private _Tipo As String = "W"
    ''' <summary>
    ''' Passed to the server query; when True the Fecha column is hidden in both the grid and the
    ''' report.
    ''' </summary>
    Private _Resumen As Boolean = True

    Private sTexto_Seleccion As String = My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_TextoSeleccion
    Private sTexto_Semana As String = My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_TextoSemana
    Private sTexto_Mes As String = My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_TextoMes

    ''' <summary>
    ''' Set by grvVistaGastos_CustomSummaryCalculate from the column sums and printed in the report
    ''' footer by btnVistaPrevia_Click.
    ''' </summary>
    Private dPorcentajeGND As Double = 0
    Private dPorcentajeAhorro As Double = 0

    ''' <summary>
    ''' Declared WithEvents so pcl_CreateMarginalHeaderArea can draw the header of the chart
    ''' printout.
    ''' </summary>
    Private WithEvents pcl As PrintableComponentLink
    ''' <summary>
    ''' Starts as the main form's logo and is replaced by the report or branding image each time the
    ''' chart is printed.
    ''' </summary>
    Private Encabezado_LOGO As Image = mdlGeneral.fMainForm.pctLogo.Image
#End Region

#Region "Inicialización"
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return Me.Text
        End Get

        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Load derives the client from this value, so it must be set before the form loads;
    ''' CerrarVentana uses it to unregister the form.
    ''' </summary>
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(value As String)
            m_Key = value
        End Set
    End Property

    ''' <summary>
    ''' Removes the form from the open-forms collection when it closes.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        mdlGeneral.fMainForm.Ribbon_VentanaConsulta()
    End Sub

    ''' <summary>
    ''' Starts a Move drag of the whole form when the title panel is pressed.
    ''' </summary>
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Title and message come from the SuperToolTip set on the button; the first item must be a
        ' title item and the second a plain item, or the casts fail.
        Dim Tooltip As SuperToolTip = ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim Titulo As ToolTipTitleItem = Tooltip.Items(0)
        Dim Mensaje As ToolTipItem = Tooltip.Items(1)

        ToolTipController1.ShowHint(Mensaje.Text, Titulo.Text)
    End Sub

    Public Sub CerrarVentana()
        ' An empty key or one not in the collection leaves the collection untouched.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    Private Sub sxfrAE_DesviacionesPorAgrupacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mdlGUI.PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        mdlGUI.PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)

        ' Money columns and their footers use the selected currency's format, so values show in
        ' the currency chosen on the main form.
        colGastoTotal.DisplayFormat.FormatString = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colGastoAdmitido.DisplayFormat.FormatString = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colGND.DisplayFormat.FormatString = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colAhorroSobreModelo.DisplayFormat.FormatString = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"

        colGastoTotal.SummaryItem.DisplayFormat = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colGastoAdmitido.SummaryItem.DisplayFormat = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colGND.SummaryItem.DisplayFormat = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        colAhorroSobreModelo.SummaryItem.DisplayFormat = "{0:" & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"

        ' The chart series are looked up by name, so the designer must define series named
        ' "Total", "GND" and "Ahorro".
        ChartControl.Series("Total").Label.PointOptions.Pattern = "{V}: " & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.Simbolo
        ChartControl.Series("GND").Label.PointOptions.Pattern = "{V}: " & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.Simbolo
        ChartControl.Series("Ahorro").Label.PointOptions.Pattern = "{V}: " & mdlGeneral.fMainForm.DIVISA_SELECCIONADA.Simbolo

        ' Setting Desde fires dteDesde_EditValueChanged, which fills Hasta.
        dteDesde.DateTime = Now


        colFecha.Visible = Not _Resumen
        xtcTabs.SelectedTabPage = xtpSeleccionDatos

        Dim IDCliente As Integer
        IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)

        ' Without a valid client id, or with no agrupaciones returned, the available grid stays
        ' unbound and the caption keeps its designer text.
        If IDCliente > 0 Then
            Dim col_Agrupaciones As AgrupacionesPorCliente = AgrupacionesPorCliente.GetAgrupaciones(IDCliente)
            If col_Agrupaciones IsNot Nothing Then
                Dim sCliente As String = mdlFormulario.ObtenerClienteDesdeID(IDCliente)

                m_IDCliente = IDCliente
                m_Cliente = sCliente

                lblCaption.Text = My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_Titulo
                lblCaption.Text &= ". " & My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_Cliente & ": " & sCliente

                dtAgrupacionesPorCliente = New DataTable("tblListaDeAgrupaciones")

                Dim Column As New DataColumn("IDAgrupacion", GetType(Integer))
                dtAgrupacionesPorCliente.Columns.Add(Column)
                Column = New DataColumn("Agrupacion", GetType(String))
                dtAgrupacionesPorCliente.Columns.Add(Column)

                ' Copies only the columns (IDAgrupacion, Agrupacion), not the rows.
                dtAgrupacionesPorCliente_AConsultar = dtAgrupacionesPorCliente.Clone
                dtAgrupacionesPorCliente_AConsultar.TableName = "tblListaAConsultar"

                Dim sIDAgrupacion As String = "IDAgrupacion"
                Dim sAgrupacion As String = "Agrupacion"
                Dim Row As DataRow

                Dim sAgrupacionMostrar As String = ""

                For i As Integer = 1 To col_Agrupaciones.Count
                    Row = dtAgrupacionesPorCliente.NewRow
                    Row(sIDAgrupacion) = col_Agrupaciones.Item(i - 1).IDAgrupacion
                    ' An unnamed agrupación shows its device name instead; for example, a blank
                    ' name with device "P1" is listed as "Med: P1".
                    If col_Agrupaciones.Item(i - 1).NombreAgrupacion = "" Then
                        sAgrupacionMostrar = "Med: " & col_Agrupaciones.Item(i - 1).NombreDispositivo
                    Else
                        sAgrupacionMostrar = col_Agrupaciones.Item(i - 1).NombreAgrupacion
                    End If

                    Row(sAgrupacion) = sAgrupacionMostrar

                    dtAgrupacionesPorCliente.Rows.Add(Row)
                Next

                grdAgrupacionesDisponibles.DataSource = dtAgrupacionesPorCliente

            End If
        End If
    End Sub

    Public ReadOnly Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
    End Property
    Public ReadOnly Property Cliente() As String
        Get
            Return m_Cliente
        End Get
    End Property

#End Region

#Region "Consultar"
    Private Sub Consultar()
        If bINICIANDO Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Adds only the first selected row of the available grid. The to-query table is created by
    ''' cloning the available schema when it does not exist yet, and an IDAgrupacion already present
    ''' is rejected with a warning, so each agrupación appears there at most once.
    ''' </summary>
    Private Sub AñadirAgrupacion()
        If grvVistaAgrupacionesDisponibles.SelectedRowsCount > 0 Then
            Dim rowindex As Integer = grvVistaAgrupacionesDisponibles.GetSelectedRows(0)
            Dim Drowview As DataRowView
            Drowview = grvVistaAgrupacionesDisponibles.GetRow(rowindex)

            Dim IDAgrupacion As Integer = Drowview.Item("IDAgrupacion")
            Dim Agrupacion As String = Drowview.Item("Agrupacion")
            Dim grabar As Boolean = False
            Dim dAsociadas As DataTable = grdAConsultar.DataSource

            If dAsociadas Is Nothing Then
                dAsociadas = CType(grdAgrupacionesDisponibles.DataSource, DataTable).Clone
                grabar = True
            ElseIf dAsociadas.Rows.Count = 0 Then
                grabar = True
            Else
                Dim a() As DataRow = dAsociadas.Select("IDAgrupacion=" & IDAgrupacion.ToString)
                If a.Length > 0 Then
                    Beep()
                    DevExpress.XtraEditors.XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.MSG_AE_DESVIACIONPORAGRUPACION_AgrupacionYaAgregada, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    grabar = True
                End If
            End If

            If grabar Then
                Dim Row As DataRow = Drowview.Row

                ' ImportRow copies the row, so the to-query table stays separate from the
                ' available list.
                dAsociadas.ImportRow(Row)
                grdAConsultar.DataSource = dAsociadas
                ' Any change in the selection clears the results, so the grid, chart and preview
                ' never show data for a different selection.
                VaciarResultados()
            End If
        End If
    End Sub

    Private Sub sbtAñadir_Click(sender As Object, e As EventArgs) Handles sbtAñadir.Click
        AñadirAgrupacion()
    End Sub

    Private Sub sbtEliminar_Click(sender As Object, e As EventArgs) Handles sbtEliminar.Click
        If grvVistaAgrupacionesAConsultar.SelectedRowsCount > 0 Then
            ' Deleting through the view removes the rows from the bound DataTable.
            grvVistaAgrupacionesAConsultar.DeleteSelectedRows()
            VaciarResultados()
        End If
    End Sub

    ''' <summary>
    ''' Runs the query: for each row of the to-query table it calls
    ''' COMM_GET_DesviacionesPorAgrupacion with the Desde and Hasta dates and _Resumen. The answers
    ''' are appended into one table that clones the first non-null answer and adds the Agrupacion,
    ''' PorcentajeGND and PorcentajeAhorroSobreModelo columns. Without a connection it returns
    ''' silently.
    ''' </summary>
    Private Sub sbtConsultar_Click(sender As Object, e As EventArgs) Handles sbtConsultar.Click
        If mdlGeneral.fMainForm.EXISTE_CONEXION = False Then Exit Sub

        Dim dConultar As DataTable = grdAConsultar.DataSource
        Dim dSinConsultar As DataTable = grdAgrupacionesDisponibles.DataSource

        Dim dTDesviaciones As DataTable = Nothing
        Dim d As DataTable = Nothing

        Dim Fi As Date
        Dim Ff As Date
        Dim Row As DataRow

        Dim IDAgrupacion As Integer
        Dim sAgrupacion As String = ""

        If dConultar Is Nothing OrElse dConultar.Rows.Count <= 0 Then
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.MSG_AE_DESVIACIONPORAGRUPACION_SeleccionarAgrupacion, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Fi = dteDesde.DateTime.Date
            Ff = dteHasta.DateTime.Date


            Me.Cursor = Cursors.WaitCursor
            grdGastos.DataSource = Nothing
            grdGastos.Refresh()

            ' These locals hide the fields of the same name, so the row percentages computed below
            ' never reach the fields used by the report footer.
            Dim dPorcentajeGND As Double = 0
            Dim dPorcentajeAhorro As Double = 0

            ' Loops over a copy, so UI events run by DoEvents cannot change the rows being
            ' iterated.
            For Each Row In dConultar.Copy.Rows
                ' The display name is looked up in the available list only when the id changes.
                ' IDAgrupacion starts at 0, so the first row always triggers the lookup, and an id
                ' missing from that list gets an empty name.
                If IDAgrupacion <> Row("IDAgrupacion") Then
                    IDAgrupacion = Row("IDAgrupacion")
                    Dim strCriteria As String = "IDAgrupacion=" & IDAgrupacion.ToString
                    Dim aFilas() As DataRow = dSinConsultar.Select(strCriteria)
                    If aFilas.Length > 0 Then
                        sAgrupacion = aFilas(0).Item("Agrupacion")
                    Else
                        sAgrupacion = ""
                    End If
                End If

                d = mdlComunicacion.COMM_GET_DesviacionesPorAgrupacion(IDAgrupacion, Fi, Ff, _Resumen)

                ' The merged schema comes from the first non-null answer; a null answer adds
                ' nothing and does not stop the loop.
                If IsNothing(dTDesviaciones) AndAlso Not IsNothing(d) Then
                    dTDesviaciones = d.Clone
                    dTDesviaciones.Columns.Add("Agrupacion", GetType(String))
                    dTDesviaciones.Columns.Add("PorcentajeGND", GetType(Double))
                    dTDesviaciones.Columns.Add("PorcentajeAhorroSobreModelo", GetType(Double))
                End If

                If Not IsNothing(dTDesviaciones) AndAlso Not IsNothing(d) Then
                    Dim R As Integer
                    Dim cGND As String = ""
                    For Each w As DataRow In d.Rows
                        ' The amount is adjusted in the server row before ImportRow, so the
                        ' imported copy carries the adjusted value and the percentage below uses
                        ' it.
                        w("AhorroSobreModelo") = mdlGeneral.RecortarDecimales(w("AhorroSobreModelo"), mdlMultiidioma.FMT_Moneda_NumeroDecimales)
                        dTDesviaciones.ImportRow(w)
                        R = dTDesviaciones.Rows.Count - 1
                        dTDesviaciones.Rows(R)("Agrupacion") = sAgrupacion

                        'Porcentaje 
                        dPorcentajeGND = 0
                        dPorcentajeAhorro = 0

                        Dim dGastoTotal As Double = w("GastoTotal")
                        Dim dGND As Double = w("GND")

                        ' Per-row percentage of extraordinary spending, for example GND 30 and
                        ' GastoTotal 200 give 30*100/200 = 15. With GastoTotal 0, Double division
                        ' gives Infinity or NaN instead of an error.
                        dPorcentajeGND = (dGND * 100) / dGastoTotal
                        dPorcentajeGND = mdlGeneral.RecortarDecimales(dPorcentajeGND, 2)
                        dTDesviaciones.Rows(R)("PorcentajeGND") = dPorcentajeGND

                        Dim dGastoAdmitido As Double = w("GastoAdmitido")
                        Dim dAhorroSobreModelo As Double = w("AhorroSobreModelo")

                        ' Same pattern for the saving: AhorroSobreModelo 12 against GastoAdmitido
                        ' 240 gives 5.
                        dPorcentajeAhorro = (dAhorroSobreModelo * 100) / dGastoAdmitido
                        dPorcentajeAhorro = mdlGeneral.RecortarDecimales(dPorcentajeAhorro, 2)
                        dTDesviaciones.Rows(R)("PorcentajeAhorroSobreModelo") = dPorcentajeAhorro

                    Next

                End If

                ' Rebinding after each agrupación, followed by DoEvents, shows partial results
                ' while the remaining server calls run.
                grdGastos.DataSource = dTDesviaciones
                grdGastos.Refresh()
                Application.DoEvents()

            Next
            If _Resumen Then colFecha.Visible = False

        End If
        ' This runs on both paths, so the chart tab and the preview button always follow whether
        ' the grid currently has rows.
        If Not IsNothing(grdGastos.DataSource) AndAlso CType(grdGastos.DataSource, DataTable).Rows.Count > 0 Then
            CreaGrafico()
            xtpVistaGrafica.PageEnabled = True
        Else
            xtpVistaGrafica.PageEnabled = False
        End If


        BotonVistaPrevia_Visible()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copy gives a separate table, so later removals from the to-query grid do not touch the
    ''' available list.
    ''' </summary>
    Private Sub sbtAñadir_Todos_Click(sender As Object, e As EventArgs) Handles sbtAñadir_Todos.Click
        Dim dSelected As DataTable = Nothing
        If Not IsNothing(grdAgrupacionesDisponibles.DataSource) Then
            dSelected = CType(grdAgrupacionesDisponibles.DataSource, DataTable).Copy
        End If
        grdAConsultar.DataSource = dSelected
        VaciarResultados()
    End Sub

    Private Sub sbtVaciar_Click(sender As Object, e As EventArgs) Handles sbtVaciar.Click
        grdAConsultar.DataSource = Nothing
        VaciarResultados()
    End Sub

    ''' <summary>
    ''' Clears the query results and disables both the preview button and the chart tab.
    ''' </summary>
    Private Sub VaciarResultados()
        grdGastos.DataSource = Nothing
        BotonVistaPrevia_Visible()

        xtpVistaGrafica.PageEnabled = False
    End Sub

    Private Sub BotonVistaPrevia_Visible()
        If IsNothing(grdGastos.DataSource) OrElse CType(grdGastos.DataSource, DataTable).Rows.Count <= 0 Then
            btnVistaPrevia.Enabled = False
        Else
            btnVistaPrevia.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Computes the footer percentages from the column sums instead of averaging the row
    ''' percentages. For rows (GastoTotal 200, GND 30) and (100, 0) the footer is 30*100/300 = 10,
    ''' while the row average would be 7.5. The TotalValue check means only the first call for a
    ''' summary sets the value, and the result is also stored in the fields the report footer
    ''' prints.
    ''' </summary>
    Private Sub grvVistaGastos_CustomSummaryCalculate(sender As Object, e As DevExpress.Data.CustomSummaryEventArgs) Handles grvVistaGastos.CustomSummaryCalculate
        If IsNothing(e.TotalValue) Then

            If CType(e.Item, GridColumnSummaryItem).FieldName = "PorcentajeGND" Or _
                CType(e.Item, GridColumnSummaryItem).FieldName = "PorcentajeAhorroSobreModelo" Then
                Dim dt As DataTable = grdGastos.DataSource
                Dim sCriteria As String = ""
                If Not IsNothing(dt) AndAlso dt.Rows.Count > 0 Then
                    If CType(e.Item, GridColumnSummaryItem).FieldName = "PorcentajeGND" Then
                        Dim dGastoTotal As Double = dt.Compute("SUM(GastoTotal)", "")
                        Dim dGND As Double = dt.Compute("SUM(GND)", "")
                        dPorcentajeGND = (dGND * 100) / dGastoTotal
                        e.TotalValue = dPorcentajeGND
                    ElseIf CType(e.Item, GridColumnSummaryItem).FieldName = "PorcentajeAhorroSobreModelo" Then
                        Dim dGastoAdmitido As Double = dt.Compute("SUM(GastoAdmitido)", "")
                        Dim dAhorroSobreModelo As Double = dt.Compute("SUM(AhorroSobreModelo)", "")
                        dPorcentajeAhorro = (dAhorroSobreModelo * 100) / dGastoAdmitido
                        e.TotalValue = dPorcentajeAhorro
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub grvVistaAgrupacionesDisponibles_DoubleClick(sender As Object, e As EventArgs) Handles grvVistaAgrupacionesDisponibles.DoubleClick
        AñadirAgrupacion()
    End Sub

    ''' <summary>
    ''' Builds the report at runtime: it binds each cell to the result table, adds report-wide sums
    ''' for the money footers, and fills the percentage footers as text from the fields set by the
    ''' grid summary.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(sender As Object, e As EventArgs) Handles btnVistaPrevia.Click
        If IsNothing(grdGastos.DataSource) OrElse CType(grdGastos.DataSource, DataTable).Rows.Count <= 0 Then
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim dtDesde As Date = dteDesde.DateTime.Date
            Dim dtHasta As Date = dteHasta.DateTime.Date


            Dim dtGuardado As DataTable = grdGastos.DataSource
            If dtGuardado IsNot Nothing AndAlso dtGuardado.Rows.Count > 0 Then
                Dim r As New rptAE_DesviacionesPorAgrupacion
                r.DataSource = dtGuardado
                r.lblCliente.Text = m_Cliente

                r.lblDesde.Text = dtDesde.ToString(FMT_FECHA)
                r.lblHasta.Text = dtHasta.ToString(FMT_FECHA)
                Dim FMT_MONEDA As String = mdlMultiidioma.FMT_FormatString_Moneda
                ' In summary mode Fecha is bound to an empty source and its caption is hidden,
                ' which leaves the date column blank; otherwise dates use FMT_FECHA.
                If _Resumen Then
                    r.cellFecha.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", "", "Fecha"))
                    r.cellFecha_Caption.Visible = Not _Resumen
                    r.cellFecha.Borders = BorderSide.Right
                Else
                    r.cellFecha.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "Fecha", "{0:" & mdlMultiidioma.FMT_FECHA & "}"))
                End If

                r.cellAgrupacion.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "Agrupacion"))
                r.cellGastoTotal.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GastoTotal", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellGastoAdmitido.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GastoAdmitido", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellGND.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GND", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellPorcentajeGND.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "PorcentajeGND", mdlMultiidioma.FMT_FormatString_Porcentaje_2DEC))
                r.cellAhorroSobreModelo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "AhorroSobreModelo", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellPorcentajeAhorroSobreModelo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "PorcentajeAhorroSobreModelo", mdlMultiidioma.FMT_FormatString_Porcentaje_2DEC))


                r.cellPIE_GastoTotal.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GastoTotal", mdlMultiidioma.FMT_FormatString_Moneda))
                ' SummaryRunning.Report sums the bound column over all rows of the report, not per
                ' group.
                r.cellPIE_GastoTotal.Summary = New DevExpress.XtraReports.UI.XRSummary(DevExpress.XtraReports.UI.SummaryRunning.Report, DevExpress.XtraReports.UI.SummaryFunc.Sum, mdlMultiidioma.FMT_FormatString_Moneda)
                r.cellPIE_GastoAdmitido.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GastoAdmitido", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellPIE_GastoAdmitido.Summary = New DevExpress.XtraReports.UI.XRSummary(DevExpress.XtraReports.UI.SummaryRunning.Report, DevExpress.XtraReports.UI.SummaryFunc.Sum, mdlMultiidioma.FMT_FormatString_Moneda)
                r.cellPIE_GND.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "GND", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellPIE_GND.Summary = New DevExpress.XtraReports.UI.XRSummary(DevExpress.XtraReports.UI.SummaryRunning.Report, DevExpress.XtraReports.UI.SummaryFunc.Sum, mdlMultiidioma.FMT_FormatString_Moneda)
                r.cellPIE_AhorroSobreModelo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", r.DataSource, "AhorroSobreModelo", mdlMultiidioma.FMT_FormatString_Moneda))
                r.cellPIE_AhorroSobreModelo.Summary = New DevExpress.XtraReports.UI.XRSummary(DevExpress.XtraReports.UI.SummaryRunning.Report, DevExpress.XtraReports.UI.SummaryFunc.Sum, mdlMultiidioma.FMT_FormatString_Moneda)

                Dim sValor As String = ""
                ' The value is formatted with FMT_FormatoNumeroUSA_2DEC and suffixed " %"; if
                ' formatting throws, sValor keeps its previous content.
                Try
                    sValor = dPorcentajeGND.ToString(mdlMultiidioma.FMT_FormatoNumeroUSA_2DEC) & " %"
                Catch ex As Exception

                End Try
                r.cellPIE_PorcentajeGND.Text = sValor
                Try
                    sValor = dPorcentajeAhorro.ToString(mdlMultiidioma.FMT_FormatoNumeroUSA_2DEC) & " %"
                Catch ex As Exception

                End Try
                r.cellPIE_PorcentajeAhorro.Text = sValor

                r.ShowRibbonPreviewDialog()
            Else
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub dteDesde_EditValueChanged(sender As Object, e As EventArgs) Handles dteDesde.EditValueChanged
        Dim Ff As Date
        Dim Fi As Date = dteDesde.DateTime.Date
        ' Hasta is derived from Desde. Setting it fires dteHasta_EditValueChanged, which then
        ' checks the range limit.
        If _Tipo = "W" Then
            Ff = DameSemanaDesdeFecha(Fi)
            dteHasta.DateTime = Ff
        Else
            Ff = DameMesDesdeFecha(Fi)
            dteHasta.DateTime = Ff
        End If
    End Sub
    Private Sub dteHasta_EditValueChanged(sender As Object, e As EventArgs) Handles dteHasta.EditValueChanged
        Dim Fi As Date = dteDesde.DateTime.Date
        ' Maximum span in days after Desde: 6 for weeks, so at most 7 days inclusive, or the
        ' length of Desde's month minus one, so a 30-day month allows up to 29 days after Desde. A
        ' later Hasta is pulled back to Desde plus that limit; an earlier Hasta is not changed.
        Dim Lim As Integer = IIf(_Tipo = "W", 6, Date.DaysInMonth(Fi.Year, Fi.Month) - 1)
        Dim HastaVisibleMaximo As Integer = DateDiff(DateInterval.Day, Fi, dteHasta.DateTime.Date)
        If HastaVisibleMaximo > Lim Then dteHasta.DateTime = Fi.AddDays(Lim)
    End Sub

#End Region

#Region "Grafico"
    Private Sub VaciarDatos()
        'Vaciamos los anteriores
        Dim D As XYDiagram = ChartControl.Diagram

        ' Removes all points from the three named series before the chart is rebuilt.
        ChartControl.Series("Total").Points.Clear()
        ChartControl.Series("GND").Points.Clear()
        ChartControl.Series("Ahorro").Points.Clear()
    End Sub

    ''' <summary>
    ''' Plots one point per result row in each of the three series, using the agrupación name as the
    ''' argument. The saving is plotted with its sign reversed, so -50 appears as 50.
    ''' </summary>
    Private Sub CreaGrafico()
        Me.Cursor = Cursors.WaitCursor
        VaciarDatos()
        Dim dtGuardado As DataTable = Nothing
        If Not IsNothing(grdGastos.DataSource) AndAlso CType(grdGastos.DataSource, DataTable).Rows.Count > 0 Then
            ChartControl.Series("Total").LegendText = "Gasto total"
            ChartControl.Series("GND").LegendText = "Gasto extraordinario"
            ChartControl.Series("Ahorro").LegendText = "Ahorro sobre modelo"

            dtGuardado = grdGastos.DataSource
            Dim GastoTotal As Double = 0
            Dim GND As Double = 0
            Dim AhorroSobreModelo As Double = 0

            For Each Row As DataRow In dtGuardado.Rows
                Dim s_Agrupacion As String = Row("Agrupacion")
                GastoTotal = Row("GastoTotal")
                GND = Row("GND")
                AhorroSobreModelo = Row("AhorroSobreModelo") * -1

                '##########  Añadir punto 
                Dim p1 As New SeriesPoint(s_Agrupacion, New Object() {0, GastoTotal})
                ChartControl.Series("Total").Points.AddRange(New SeriesPoint() {p1})
                Dim p2 As New SeriesPoint(s_Agrupacion, New Object() {0, GND})
                ChartControl.Series("GND").Points.AddRange(New SeriesPoint() {p2})
                Dim p3 As New SeriesPoint(s_Agrupacion, New Object() {0, AhorroSobreModelo})
                ChartControl.Series("Ahorro").Points.AddRange(New SeriesPoint() {p3})

            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub chkEscalaCompleta_CheckedChanged(sender As Object, e As EventArgs) Handles chkEscalaCompleta.CheckedChanged
        Dim D As XYDiagram = ChartControl.Diagram
        ' When full scale is checked, automatic scale breaks are turned off, so the Y axis shows
        ' the whole range without gaps.
        D.AxisY.AutoScaleBreaks.Enabled = Not chkEscalaCompleta.Checked
    End Sub

    Private Sub sbtImprimirGrafico_Click(sender As Object, e As EventArgs) Handles sbtImprimirGrafico.Click
        ' The previous link and its PrintingSystem are disposed before a new pair is created, so
        ' repeated prints do not pile up instances.
        If pcl IsNot Nothing Then
            Dim psAnterior As DevExpress.XtraPrinting.PrintingSystem = pcl.PrintingSystem
            pcl.Dispose()
            If psAnterior IsNot Nothing Then psAnterior.Dispose()
        End If
        pcl = New PrintableComponentLink(New DevExpress.XtraPrinting.PrintingSystem())

        ChartControl.OptionsPrint.SizeMode = DevExpress.XtraCharts.Printing.PrintSizeMode.Stretch


        ' The chart border is hidden while the document is built and the saved setting is restored
        ' afterwards.
        Dim bVisibleBorde As Boolean = ChartControl.BorderOptions.Visible
        ChartControl.BorderOptions.Visible = False
        pcl.Component = ChartControl
        Dim phf As PageHeaderFooter = pcl.PageHeaderFooter
        ' Clearing the default header leaves only what DibujaEncabezado draws in the marginal
        ' header area.
        phf.Header.Content.Clear()

        If Not imgLOGO_Report Is Nothing Then
            Encabezado_LOGO = imgLOGO_Report
        Else
            Encabezado_LOGO = imgBRANDING_Plataforma_Reports
        End If
        If Not imgLOGO_Report Is Nothing Then Encabezado_LOGO = imgLOGO_Report
        ' Building the document raises CreateMarginalHeaderArea, so Encabezado_LOGO must already
        ' be chosen at this point.
        pcl.CreateDocument()
        'Necesario calcular las páginas una vez creado el documento
        If Not grdGastos.DataSource Is Nothing AndAlso CType(grdGastos.DataSource, DataTable).Rows.Count <= 10 Then
            pcl.PrintingSystem.PageSettings.Landscape = True
        End If
        ChartControl.BorderOptions.Visible = bVisibleBorde

        pcl.ShowPreviewDialog()

    End Sub

    Private Sub pcl_CreateMarginalHeaderArea(sender As Object, e As CreateAreaEventArgs) Handles pcl.CreateMarginalHeaderArea
        DibujaEncabezado(e)
    End Sub

    ''' <summary>
    ''' Draws the print header: the main logo at the top left, a half-size mini logo at the right
    ''' edge when a report logo exists, and the caption with the client on its own line. Any
    ''' exception is swallowed, so a drawing failure does not stop the printout.
    ''' </summary>
    Private Sub DibujaEncabezado(ByVal e As CreateAreaEventArgs)
        Dim iBorderSize As Integer = 4
        Dim xPos As Integer = 0
        Dim yPos As Integer = 20
        Dim iAnchoLogo As Integer = 73
        Dim iAltoLogo As Integer = 49
        Dim r As New RectangleF(xPos, yPos, iAnchoLogo, iAltoLogo)
        Try


            Dim sCaption As String = lblCaption.Text
            e.Graph.DrawImage(Encabezado_LOGO, r, BorderSide.None, Color.White)

            If Not mdlGUI.imgLOGO_Report Is Nothing Then
                'Dibujamos la imagen del logo pequeño
                Dim iAnchoLogoMini As Integer = iAnchoLogo / 2
                ' The half sizes become integers by rounding: 73/2 gives 36 and 49/2 gives 24. The
                ' mini logo then sits at y = 20 + (49-24)/2 = 32.5, stored as 32, which centres it
                ' vertically beside the main logo.
                Dim iAltoLogoMini As Integer = iAltoLogo / 2
                Dim iXposLogoMini As Integer = e.Graph.ClientPageSize.Width - iAnchoLogoMini
                Dim iYposLogoMini As Integer = yPos + (iAltoLogo - iAltoLogoMini) / 2

                r = New RectangleF(iXposLogoMini, iYposLogoMini, iAnchoLogoMini, iAltoLogoMini)
                e.Graph.DrawImage(fMainForm.pctLogo_Mini.Image, r, BorderSide.None, Color.White)
            End If

            ' Turns ". Cliente" into a line break, so the client name prints under the title.
            sCaption = sCaption.Replace(". " & My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_Cliente, Environment.NewLine & My.Resources.UserMessages.DATA_AE_DESVIACIONPORAGRUPACION_Cliente)

            xPos = iAnchoLogo + 10
            r = New RectangleF(xPos, yPos + 5, e.Graph.ClientPageSize.Width - xPos, 60)

            e.Graph.StringFormat = New DevExpress.XtraPrinting.BrickStringFormat(StringAlignment.Near)
            e.Graph.Font = New Font("Tahoma", 12, FontStyle.Bold)
            e.Graph.BorderColor = Color.Transparent
            e.Graph.BackColor = Color.Transparent
            e.Graph.DrawString(sCaption, Color.RoyalBlue, r, BorderSide.All)
        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Form_Paint"

    ''' <summary>
    ''' The form handles Paint twice: this handler applies the chart's title and text colours, and
    ''' the next one sets the caption colour.
    ''' </summary>
    Private Sub Form_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        mdlGUI.CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub

    Private Sub sxfrAE_DesviacionesPorAgrupacion_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim ColorTextoSeleccionado As Color = fMainForm.lnkTituloColor.ForeColor
        ' These two skins override the colour taken from the main form's title link.
        If SKIN_ACTUAL = "Office 2010 Black" Then
            ColorTextoSeleccionado = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            ColorTextoSeleccionado = Color.White
        End If

        Dim ColorTextoNoSeleccionado As Color = fMainForm.lblTextoColor.ForeColor

        lblCaption.ForeColor = ColorTextoSeleccionado
    End Sub
#End Region

End Class
