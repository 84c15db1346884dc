' Shows the details of one grouping: its devices, its models for a chosen year, each model's dated
' exceptions, and on demand either a model chart or a device's tariffs. Load sets up tooltips and
' layout, picks the current year, then fills the devices grid and the sorted models grid. Focusing
' a model loads its exceptions, and a selected exception can open that model for a single day. The
' three MostrarModelo overloads all end in the same routine, which draws the chart and shows the
' model panel. Both panels share one position and take turns on top. Key links the form to the
' open-forms collection and is removed from it on close.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors

Partial Public Class sxfrDetallesDeAgrupacion
    Inherits DevExpress.XtraEditors.XtraForm

    Private Sub btnAyuda_Click(sender As Object, e As EventArgs) Handles btnAyuda.Click
        ' Shows the resource help text sTip, with caption sTip_Caption, as a hint through the
        ' form's tooltip controller.
        Dim superTip1 As DevExpress.Utils.SuperToolTip = Me.ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim titleItem1 As DevExpress.Utils.ToolTipTitleItem = superTip1.Items(0)
        Me.ToolTipController1.ShowHint(sTip, sTip_Caption)
    End Sub

    ''' <summary>
    ''' Client identifier, filled in Load from Key through ObtenerIDClienteDelKEY.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    Private _IDAgrupacion As Integer = 0
    Private _Agrupacion As String = "..."
    Private m_Key As String = ""
    Private _PanelNumber As Integer = 0
    Private toolTipController As New DevExpress.Utils.ToolTipController()
    Private sTip_Caption As String = My.Resources.UserMessages.DATA_TIP_Descripcion
    Private sTip As String = My.Resources.UserMessages.DATA_TIP_DetallesDeAgrupacion
    ''' <summary>
    ''' Stays True until Load has finished its setup, so ObtenerModelosAño skips the query when it
    ''' runs before that point.
    ''' </summary>
    Private bEstamosEnLoad As Boolean = True
    Private _Franjas As New DataTable
    Private dKW(95) As Double
    Private cColores(95) As Color
    Private dtModeloDia As New DataTable
    Private bCargaDatosRango As Boolean = False
    Private dtMisFestivos As New DataTable

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Public Property IDAgrupacion As Integer
        Get
            Return Me._IDAgrupacion
        End Get
        Set(value As Integer)
            Me._IDAgrupacion = value
        End Set
    End Property

    Public Property Agrupacion As String
        Get
            Return _Agrupacion
        End Get
        Set(value As String)
            ' Setting the name also rebuilds the title label from a resource format, so the header
            ' follows the value even after the form is shown.
            _Agrupacion = value
            Me.lblTitle.Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Agrupacion, value)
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

    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.CerrarVentana()
    End Sub

    Public Sub CerrarVentana()
        ' Removes the key only when it is non-empty and registered. The Contains check means a
        ' second call, from the close event after an explicit call, changes nothing. With And
        ' instead of AndAlso, Contains is still evaluated for an empty key.
        If Me.m_Key <> "" And mdlGeneral.cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            mdlGeneral.cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    Private Sub sxfrDetallesDeAgrupacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iAño As Integer
        mdlGUI.PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        mdlGUI.PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        m_IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)
        CType(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTip
        sbtCargarModelo.Enabled = False
        ' Aligns each caption label horizontally with the editor or day checkbox beneath it, so
        ' the captions line up whatever the designer layout.
        lblMOD_Descripcion_Caption.Left = txtMOD_Descripcion.Left
        lblMOD_Desde_Caption.Left = txtMOD_Desde.Left
        lblMOD_Hasta_Caption.Left = txtMOD_Hasta.Left
        lblMOD_L_Caption.Left = chkMOD_L.Left
        lblMOD_M_Caption.Left = chkMOD_M.Left
        lblMOD_X_Caption.Left = chkMOD_X.Left
        lblMOD_J_Caption.Left = chkMOD_J.Left
        lblMOD_V_Caption.Left = chkMOD_V.Left
        lblMOD_S_Caption.Left = chkMOD_S.Left
        lblMOD_D_Caption.Left = chkMOD_D.Left
        iAño = DateTime.Now.Year
        speAño.Text = iAño.ToString()
        grpModelo.Hide()
        grpTarifas.Hide()
        ' Both panels start hidden and share one location, so whichever is brought to front covers
        ' the other and the grids underneath.
        grpModelo.Location = New Point(10, 38)
        grpTarifas.Location = grpModelo.Location
        ' The flag must be cleared before ObtenerModelosAño is called, or the models query would
        ' be skipped.
        bEstamosEnLoad = False
        EstiloDeModelos()
        ObtenerDispositivos()
        ObtenerModelosAño()
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Form_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        mdlGeneral.fMainForm.Ribbon_VentanaConsulta()
    End Sub

    Private Sub EstiloDeModelos()
        Dim condicion As New DevExpress.XtraGrid.StyleFormatCondition()
        ' Clears existing conditions first, so repeated calls do not stack duplicate rules.
        grvModelos.FormatConditions.Clear()
        condicion.Appearance.BackColor = Color.LightGreen
        condicion.Appearance.Options.UseBackColor = True
        condicion.Column = colMOD_Activo
        condicion.Condition = DevExpress.XtraGrid.FormatConditionEnum.Equal
        condicion.Value1 = 1
        ' Any row whose Activo column equals 1 is painted light green as a whole. Focused-cell
        ' highlighting is turned off so the colour still shows on the focused row.
        condicion.ApplyToRow = True
        grvModelos.OptionsSelection.EnableAppearanceFocusedCell = False
        grvModelos.FormatConditions.Add(condicion)
    End Sub

    Private Sub fbMDI_MouseDown(sender As Object, e As MouseEventArgs) Handles fbMDI.MouseDown
        ' Dragging the fbMDI area starts a drag-drop of the form itself with the Move effect.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub ObtenerDispositivos()
        Dim dtDispositivos As New DataTable
        ' With no valid grouping id, an empty table is bound so the grid shows no rows.
        If _IDAgrupacion > 0 Then dtDispositivos = mdlComunicacion.COMM_GET_PideDispositivosPorAgrupacion(_IDAgrupacion)
        grdDispositivos.DataSource = dtDispositivos
    End Sub

    Private Sub ObtenerModelosAño()
        If Not bEstamosEnLoad Then
            Me.Cursor = Cursors.WaitCursor
            Dim filas() As DataRow
            Dim dtModelos As DataTable
            Dim dtOrdenado As DataTable
            Dim iAño As Integer
            ' Non-numeric year text is replaced by the current year, so the CInt below always
            ' receives a number.
            If Not IsNumeric(speAño.Text) Then
                iAño = DateTime.Now.Year
                speAño.Text = iAño.ToString()
            End If
            iAño = CInt(speAño.Text)
            dtModelos = New DataTable
            Dim fila As DataRow
            If _IDAgrupacion > 0 And iAño > 0 Then
                dtModelos = mdlComunicacion.COMM_GET_PideModelosPorAgrupacionYAño(_IDAgrupacion, iAño)
                ' Clone copies only the schema. ImportRow then copies the rows in the sorted order
                ' returned by Select, so the grid shows them in that order.
                dtOrdenado = dtModelos.Clone()
                ' An empty filter keeps every row. The sort puts active models first, then the
                ' latest Hasta date, then the day flags L to D descending. For example, a model
                ' with Activo 1 comes before one with Activo 0 whatever their dates.
                filas = dtModelos.Select("", "Activo DESC, Hasta DESC, L DESC, M DESC, X DESC, J DESC, V DESC, S DESC, D DESC")
                For Each fila In filas
                    dtOrdenado.ImportRow(fila)
                Next
            Else
                dtOrdenado = New DataTable
            End If
            grdModelos.DataSource = dtOrdenado
            ' Activo is kept only for sorting and for the green row rule, so it is hidden from
            ' view.
            grvModelos.Columns("Activo").Visible = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub CargarTarifa(iIDDispositivo As Integer, sDispositivo As String, sSuma As String)
        ' Tariffs are requested for the device as of the current date and time.
        Dim dtTarifas As DataTable = mdlComunicacion.COMM_GET_PideTarifasPorDispositivo(iIDDispositivo, Now)
        ' A null or empty result beeps and shows a warning, and the tariffs panel is left as it
        ' was.
        If dtTarifas Is Nothing OrElse dtTarifas.Rows.Count = 0 Then
            Beep()
            XtraMessageBox.Show(mdlGeneral.fMainForm, My.Resources.UserMessages.DATA_DETALLESDEAGRUPACION_NoExisteTarifaParaDispositivo, mdlMultiidioma.MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            txtTAR_Dispositivo.Text = sDispositivo
            ' The flag arrives as text. The caller passes CStr of a Boolean, which CBool turns
            ' back into the same value.
            chkTAR_Suma.Checked = CBool(sSuma)
            grdTarifas.DataSource = dtTarifas
            grpTarifas.BringToFront()
            grpTarifas.Visible = True
        End If
    End Sub

    Private Sub grvModelos_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvModelos.FocusedRowChanged
        Dim iIDModelo As Integer
        Dim iFila As Integer = e.FocusedRowHandle
        iIDModelo = 0
        ' A row handle with no data row, or an IDModelo that cannot be converted, leaves the id at
        ' 0. CargaExcepciones then clears the exceptions list.
        Try
            iIDModelo = CInt(grvModelos.GetDataRow(iFila)("IDModelo"))
        Catch ex As Exception
        End Try
        CargaExcepciones(CStr(iIDModelo))
    End Sub

    Private Sub CargaExcepciones(sIDModelo As String)
        Dim dtExcepciones As New DataTable
        Dim iAño As Integer
        Dim dtDatos As DataTable
        Dim dFecha As DateTime
        Dim fila As DataRow
        Dim iIDModeloAAplicar As Integer
        Dim sFecha As String
        Dim nuevaFila As DataRow
        ' For ids of 0 or less, the bound table has no columns and no rows, which empties the list
        ' and disables the load button.
        If CDbl(sIDModelo) > 0 Then
            iAño = DateTime.Today.Year
            ' The year comes from the spinner when it holds a number, and otherwise is today's
            ' year.
            If IsNumeric(speAño.Text) Then iAño = CInt(speAño.Text)
            dtExcepciones.Columns.Add("Fecha", GetType(DateTime))
            dtExcepciones.Columns.Add("IDModelo_A_Aplicar", GetType(Integer))
            dtExcepciones.Columns.Add("FechaAMostrar", GetType(String))
            If CDbl(sIDModelo) > 0 Then
                dtDatos = mdlComunicacion.COMM_GET_PideExcepcionesPorModeloYAño(CInt(sIDModelo), iAño)
                If dtDatos IsNot Nothing Then
                    For Each fila In dtDatos.Rows
                        ' Rows with a non-date Fecha or a non-numeric target model are skipped.
                        ' Each kept row stores the raw date, the model to apply and a display
                        ' string formatted with FMT_FECHA.
                        If IsDate(fila("Fecha")) AndAlso IsNumeric(fila("IDModelo_A_Aplicar")) Then
                            dFecha = CDate(fila("Fecha"))
                            iIDModeloAAplicar = CInt(fila("IDModelo_A_Aplicar"))
                            sFecha = dFecha.ToString(mdlMultiidioma.FMT_FECHA)
                            nuevaFila = dtExcepciones.NewRow()
                            nuevaFila("Fecha") = dFecha
                            nuevaFila("IDModelo_A_Aplicar") = iIDModeloAAplicar
                            nuevaFila("FechaAMostrar") = sFecha
                            dtExcepciones.Rows.Add(nuevaFila)
                        End If
                    Next
                End If
            End If
        End If
        lbcExcepciones.DataSource = dtExcepciones
        ' Loading a model from an exception is possible only when at least one exception was
        ' found.
        sbtCargarModelo.Enabled = dtExcepciones.Rows.Count > 0
    End Sub

    Private Sub sbtCargarModelo_Click(sender As Object, e As EventArgs) Handles sbtCargarModelo.Click
        If lbcExcepciones.SelectedItem IsNot Nothing Then
            Dim dFecha As DateTime
            ' The model comes from the selected row's IDModelo_A_Aplicar. The date comes from
            ' SelectedValue, so the list's value member must yield a value CDate accepts.
            Dim iIDModelo As Integer = CInt(CType(lbcExcepciones.SelectedItem, DataRowView)("IDModelo_A_Aplicar"))
            dFecha = CDate(lbcExcepciones.SelectedValue)
            MostrarModelo(iIDModelo, dFecha)
        End If
    End Sub

    ''' <summary>
    ''' Shows a model over its whole date range: it enables and fills the description, date and
    ''' weekday editors, then sets both chart titles before drawing.
    ''' </summary>
    Private Sub MostrarModelo(iIDModelo As Integer, sDescripcion As String, dDesde As DateTime, dHasta As DateTime, bL As Boolean, bM As Boolean, bX As Boolean, bJ As Boolean, bV As Boolean, bS As Boolean, bD As Boolean)
        Dim sDesde As String = dDesde.ToString(mdlMultiidioma.FMT_FECHA)
        Dim sDias As String
        Dim sHasta As String = dHasta.ToString(mdlMultiidioma.FMT_FECHA)
        sDias = ""
        lblMOD_Descripcion_Caption.Enabled = True
        txtMOD_Descripcion.Enabled = True
        txtMOD_Descripcion.Text = sDescripcion
        lblMOD_Desde_Caption.Enabled = True
        txtMOD_Desde.Enabled = True
        txtMOD_Desde.Text = sDesde
        lblMOD_Hasta_Caption.Enabled = True
        txtMOD_Hasta.Enabled = True
        txtMOD_Hasta.Text = sHasta
        lblMOD_L_Caption.Enabled = True
        chkMOD_L.Enabled = True
        chkMOD_L.Checked = bL
        lblMOD_M_Caption.Enabled = True
        chkMOD_M.Enabled = True
        chkMOD_M.Checked = bM
        lblMOD_X_Caption.Enabled = True
        chkMOD_X.Enabled = True
        chkMOD_X.Checked = bX
        lblMOD_J_Caption.Enabled = True
        chkMOD_J.Enabled = True
        chkMOD_J.Checked = bJ
        lblMOD_V_Caption.Enabled = True
        chkMOD_V.Enabled = True
        chkMOD_V.Checked = bV
        lblMOD_S_Caption.Enabled = True
        chkMOD_S.Enabled = True
        chkMOD_S.Checked = bS
        lblMOD_D_Caption.Enabled = True
        chkMOD_D.Enabled = True
        chkMOD_D.Checked = bD
        ' Each checked day adds its name plus ", ", and the last two characters are cut
        ' afterwards. With only bL and bV set, the result is DameDiaDeLaSemana(0) & ", " &
        ' DameDiaDeLaSemana(4). With no day checked, the string stays empty.
        If bL Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(0) & ", "
        If bM Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(1) & ", "
        If bX Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(2) & ", "
        If bJ Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(3) & ", "
        If bV Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(4) & ", "
        If bS Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(5) & ", "
        If bD Then sDias = sDias & mdlGeneral.DameDiaDeLaSemana(6) & ", "
        If sDias.Length > 0 Then sDias = sDias.Substring(0, sDias.Length - 2)
        ' The chart must already have at least two titles, at indexes 0 and 1.
        ChartControl.Titles(0).Text = String.Format(My.Resources.UserMessages.DATA_DETALLESDEAGRUPACION_CHARTTITLE_AgrupacionYDescripcion, Agrupacion, sDescripcion)
        ChartControl.Titles(1).Text = String.Format(My.Resources.UserMessages.DATA_DETALLESDEAGRUPACION_CHARTTITLE_FechasYDiasDeSeleccion, sDesde, sHasta, sDias)
        MostrarModelo(iIDModelo)
    End Sub

    ''' <summary>
    ''' Shows a model applied to one exception day: the editors are disabled and cleared, the day
    ''' fills both Desde and Hasta, and the chart titles name the grouping and the day.
    ''' </summary>
    Private Sub MostrarModelo(iIDModelo As Integer, dDia As DateTime)
        Dim sDia As String = dDia.ToString(mdlMultiidioma.FMT_FECHA)
        lblMOD_Descripcion_Caption.Enabled = False
        txtMOD_Descripcion.Enabled = False
        txtMOD_Descripcion.Text = ""
        lblMOD_Desde_Caption.Enabled = False
        txtMOD_Desde.Enabled = False
        txtMOD_Desde.Text = dDia.ToString(mdlMultiidioma.FMT_FECHA)
        lblMOD_Hasta_Caption.Enabled = False
        txtMOD_Hasta.Enabled = False
        txtMOD_Hasta.Text = dDia.ToString(mdlMultiidioma.FMT_FECHA)
        lblMOD_L_Caption.Enabled = False
        chkMOD_L.Enabled = False
        chkMOD_L.Checked = False
        lblMOD_M_Caption.Enabled = False
        chkMOD_M.Enabled = False
        chkMOD_M.Checked = False
        lblMOD_X_Caption.Enabled = False
        chkMOD_X.Enabled = False
        chkMOD_X.Checked = False
        lblMOD_J_Caption.Enabled = False
        chkMOD_J.Enabled = False
        chkMOD_J.Checked = False
        lblMOD_V_Caption.Enabled = False
        chkMOD_V.Enabled = False
        chkMOD_V.Checked = False
        lblMOD_S_Caption.Enabled = False
        chkMOD_S.Enabled = False
        chkMOD_S.Checked = False
        lblMOD_D_Caption.Enabled = False
        chkMOD_D.Enabled = False
        chkMOD_D.Checked = False
        ChartControl.Titles(0).Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Agrupacion, _Agrupacion)
        ChartControl.Titles(1).Text = String.Format(My.Resources.UserMessages.DATA_DETALLESDEAGRUPACION_CHARTTITLE_ModeloParaDiaEspecifico, sDia)
        MostrarModelo(iIDModelo)
    End Sub

    ''' <summary>
    ''' Shared final step of both overloads: it draws the chart for the model, then raises the model
    ''' panel above the tariffs panel and the grids.
    ''' </summary>
    Private Sub MostrarModelo(iIDModelo As Integer)
        CargaModelo(iIDModelo)
        grpModelo.BringToFront()
        grpModelo.Visible = True
    End Sub

    Private Sub sbdMOD_Volver_Click(sender As Object, e As EventArgs) Handles sbdMOD_Volver.Click
        ' Hiding the model panel uncovers whatever lay beneath it. The chart and editors keep
        ' their contents until the next model is shown.
        grpModelo.Hide()
    End Sub

    Private Sub ribModelo_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ribModelo.ButtonPressed
        ' Only the glyph button tagged "VER" reacts. It reads the focused model row, whose day
        ' flags must each convert through CBool.
        If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph AndAlso e.Button.Tag = "VER" Then
            Dim bD, bJ, bL, bM, bS, bV, bX As Boolean
            Dim dDesde, dHasta As DateTime
            Dim fila As DataRowView = CType(grvModelos.GetFocusedRow(), DataRowView)
            Dim iIDModelo As Integer = CInt(fila("IDModelo"))
            Dim sDescripcion As String = CStr(fila("Descripcion"))
            dDesde = CDate(fila("Desde"))
            dHasta = CDate(fila("Hasta"))
            bL = CBool(fila("L"))
            bM = CBool(fila("M"))
            bX = CBool(fila("X"))
            bJ = CBool(fila("J"))
            bV = CBool(fila("V"))
            bS = CBool(fila("S"))
            bD = CBool(fila("D"))
            MostrarModelo(iIDModelo, sDescripcion, dDesde, dHasta, bL, bM, bX, bJ, bV, bS, bD)
        End If
    End Sub

    Private Sub ribTAR_Ver_ButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles ribTAR_Ver.ButtonPressed
        Dim bSuma As Boolean
        Dim iIDDispositivo As Integer = 0
        Dim sDispositivo As String = ""
        bSuma = True
        ' Acts only when grvDatos has a selection, and uses the first selected row.
        If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph AndAlso e.Button.Tag = "VER" AndAlso grvDatos.SelectedRowsCount > 0 Then
            Dim fila As DataRowView = CType(grvDatos.GetRow(grvDatos.GetSelectedRows()(0)), DataRowView)
            ' A non-numeric IDDispositivo leaves the id at 0, so no tariff lookup is made. Suma
            ' then keeps its default of True.
            If IsNumeric(fila("IDDispositivo")) Then
                iIDDispositivo = CInt(fila("IDDispositivo"))
                sDispositivo = CStr(fila("Descripcion"))
                bSuma = CBool(fila("Suma"))
            End If
            If iIDDispositivo > 0 Then CargarTarifa(iIDDispositivo, sDispositivo, CStr(bSuma))
        End If
    End Sub

    Private Sub CargaModelo(IDModelo As Integer)
        ' Ids of 0 or less draw nothing, but the cursor is still reset at the end.
        If IDModelo > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim dHoy As DateTime
            Dim dMaximo As Double = 0
            ' BeginInit and EndInit wrap every chart change, so the chart is updated once, after
            ' all steps.
            ChartControl.BeginInit()
            dHoy = DateTime.Today
            Dim dtModelo As New DataTable
            dtModelo = CambiaDia_CreaModeloDia()
            ' Steps run in a fixed order, each using today's date and dMaximo as left by the step
            ' before: day model table, model values, maximum, model series with bands, then bar
            ' positions for today.
            CambiaDia_EstableceModelo(dHoy, IDModelo, dMaximo)
            CambiaDia_EstableceMaximo(dMaximo)
            CambiaDia_EstableceModeloYFranjas(IDModelo, dMaximo)
            ActualizaPosicionBarras(dHoy)
            ChartControl.Series("Modelo").Visible = True
            ChartControl.EndInit()
            ' DoEvents lets the chart repaint before the wait cursor is cleared.
            Application.DoEvents()
        End If
        Me.Cursor = Cursors.Default
    End Sub

End Class
