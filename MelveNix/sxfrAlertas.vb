' Shows the alerts of one grouping over a date range shorter than iLimiteMesesAlerta months, and
' lets the user preview them as a report or fetch the measurements around one alert. The
' constructor stores the grouping and fills the date editors. Load resets both dates, opens the
' CONSULTAR_DATOS gate and runs the first Consultar. Consultar normalizes the range, fetches
' alerts through COMM_GET_PideALERTAS, translates variable codes with ConvierteVariables and binds
' the grid. The date editors' change handlers keep the range inside the limit and call Consultar
' again, while the gate stops the editor writes inside Consultar from starting a nested query.
Imports DevExpress.XtraEditors

Public Class sxfrAlertas
    ''' <summary>
    ''' Stays True until Load has finished, so Consultar does no work for date changes made by the
    ''' constructor.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    Private dtAlertas As New DataTable
    Private m_IDCliente As Integer = 0
    Private m_IDAgrupacion As Integer = 0
    Private m_Key As String = ""             'Evita lanzar dos forms con misma clave
    Private m_Agrupacion As String = ""
    ''' <summary>
    ''' Span in months that Consultar and both DateTimeChanged handlers enforce: the end is capped
    ''' at start plus this many months minus one day.
    ''' </summary>
    Private iLimiteMesesAlerta As Integer = 1


    Private _PanelNumber As Integer = 0             'Número de panel (para múltiples paneles abiertos)
    ''' <summary>
    ''' Gate for Consultar. It is False until Load sets it, and Consultar clears it while running,
    ''' so the EditValueChanged events raised when Consultar writes back the dates return at once
    ''' instead of querying again.
    ''' </summary>
    Private CONSULTAR_DATOS As Boolean = False


    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Only a positive ID is stored, otherwise m_IDAgrupacion keeps 0. The dates set here are
    ''' overwritten in Load; they raise change events, but Consultar returns early because the gate
    ''' is still closed.
    ''' </summary>
    Public Sub New(ByVal IdentificacionDeAgrupacion As Integer, ByVal NombreAgrupacion As String)

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        '1. Identificación: del cliente y agrupación (ambos pueden ser nothing)
        If IdentificacionDeAgrupacion > 0 Then m_IDAgrupacion = IdentificacionDeAgrupacion
        m_Agrupacion = NombreAgrupacion

        '2. Captions del Form
        lblCaption.Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Agrupacion, NombreAgrupacion)

        '3. Carga inicial de datos

        dteHasta.DateTime = Date.Today
        dteDesde.DateTime = dteHasta.DateTime.AddDays(-1)

    End Sub


    Public Property IDAgrupacion() As Integer

        Get
            Return m_IDAgrupacion
        End Get

        Set(ByVal value As Integer)
            If value > 0 Then
                m_IDAgrupacion = value
            Else
                ' Nothing converted to Integer is 0, so any non-positive value resets the ID to
                ' the same default the constructor leaves.
                m_IDAgrupacion = Nothing
            End If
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

    Public Property Agrupacion() As String
        Get
            Return m_Agrupacion
        End Get
        Set(ByVal value As String)
            m_Agrupacion = value
        End Set
    End Property
    ''' <summary>
    ''' Returns a copy of the last fetched table, named after the form caption, so callers cannot
    ''' change the table bound to the grid. Its Variable column already holds translated text rather
    ''' than codes.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            Dim oDT As New DataTable

            If dtAlertas IsNot Nothing Then oDT = dtAlertas.Copy

            oDT.TableName = Me.Caption

            Return oDT

        End Get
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
    ''' Releasing the key from the open-forms collection lets a new form with the same key be opened
    ''' later.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Cerrando object
        If m_Key <> "" And (cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key)) Then cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
    End Sub
    ''' <summary>
    ''' Re-runs the alert query for the current editor dates. After the Load call, it runs on every
    ''' edit of either date.
    ''' </summary>
    Private Sub Consultar()

        If Not CONSULTAR_DATOS Then Exit Sub

        'Impedir que se quede bloqueado. Se desbloqueará cuando cargue el form
        CONSULTAR_DATOS = False


        If bINICIANDO = False Then

            Me.Cursor = Cursors.WaitCursor

            'Ajustes de rango de fechas --------------------------------------------------------------
            Dim FechaInicio, FechaFinal As Date
            FechaInicio = dteDesde.DateTime
            FechaFinal = dteHasta.DateTime

            If FechaInicio > FechaFinal Then
                Dim FechaAux As Date
                FechaAux = FechaInicio
                FechaInicio = FechaFinal
                FechaFinal = FechaAux
            End If


            ' A range of a month or more is reset to start plus one month minus one day. For
            ' example, 15 Mar to 20 Apr becomes 15 Mar to 14 Apr.
            If FechaFinal >= FechaInicio.AddMonths(iLimiteMesesAlerta) Then

                FechaFinal = FechaInicio.AddMonths(iLimiteMesesAlerta)
                FechaFinal = FechaFinal.AddDays(-1)

            End If
            ' Writing the normalized dates back raises the editors' change events. Their
            ' EditValueChanged calls hit the closed gate, so the grid shows exactly the range that
            ' was queried.
            dteDesde.DateTime = FechaInicio
            dteHasta.DateTime = FechaFinal
            ''----------------------------------------------------------------------------------------------------------

            dtAlerTas = COMM_GET_PideALERTAS(m_IDAgrupacion, FechaInicio, FechaFinal)

            ' Translation runs before binding, so the grid never shows raw codes.
            ConvierteVariables(dtAlertas)

            grdAlertas.DataSource = dtAlertas

            Me.Cursor = Cursors.Default

        End If

        'Reprogramación de entrada de datos. Desde programa principal
        CONSULTAR_DATOS = True
    End Sub

    ''' <summary>
    ''' Replaces each row's Variable code with its resource text, matching case-insensitively: "pac"
    ''' and "PAC" both map to DATA_ALERTAS_VAR_PAC. Codes outside the ten listed stay unchanged.
    ''' Each row has its own Try, so a row whose value cannot be read or written is skipped and the
    ''' loop goes on.
    ''' </summary>
    Private Sub ConvierteVariables(ByRef dtAlertas As DataTable)

        Dim VARIABLE As String = ""

        For Each registro As DataRow In dtAlertas.Rows

            VARIABLE = ""

            Try

                Select Case registro("Variable").ToString.ToUpper

                    Case "PAC" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_PAC
                    Case "PRE" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_PRE

                    Case "PAP" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_PAP
                    Case "PHI" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_PHI
                    Case "CFA" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFA
                    Case "CFB" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFB
                    Case "CFC" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFC
                    Case "TFA" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFA
                    Case "TFB" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFB
                    Case "TFC" : VARIABLE = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFC

                End Select

                ' An empty result means no code matched, so the original value is kept rather than
                ' blanked.
                If VARIABLE <> "" Then registro("Variable") = VARIABLE

            Catch ex As Exception
                'No hacemos nada

            End Try

        Next

    End Sub


    Private Sub dteDesde_DateTimeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDesde.DateTimeChanged


        ' DateDiff by month counts calendar-month boundaries, so Meses is negative only when
        ' dteHasta falls in an earlier month. For example, desde 20 Mar with hasta 10 Mar gives 0
        ' and fails the second test, so nothing changes here and Consultar later swaps the two
        ' dates.
        Dim Meses As Integer = DateDiff(DateInterval.Month, dteDesde.DateTime, dteHasta.DateTime)

        ' Uses the same rule as Consultar. Setting dteHasta here fires
        ' dteHasta_DateTimeChanged, which may move dteDesde back; for example, 15 Mar gives 14
        ' Apr, which maps back to 15 Mar.
        If Meses < 0 Or dteHasta.DateTime >= dteDesde.DateTime.AddMonths(iLimiteMesesAlerta) Then
            'Sincronizar desde->hasta --------------------------
            Dim FechaFinal As Date = dteDesde.DateTime
            FechaFinal = FechaFinal.AddMonths(iLimiteMesesAlerta)
            FechaFinal = FechaFinal.AddDays(-1)
            dteHasta.DateTime = FechaFinal

        End If
    End Sub

    ''' <summary>
    ''' Mirror of the dteDesde rule: when dteDesde is at or before dteHasta minus the limit, it is
    ''' moved to dteHasta minus the limit plus one day. For example, hasta 20 Apr with desde 15 Mar
    ''' gives desde 21 Mar. The dteDesde handler then checks whether 20 Apr is on or after 21 Apr,
    ''' finds it is not, and stops there.
    ''' </summary>
    Private Sub dteHasta_DateTimeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteHasta.DateTimeChanged
        Dim Meses As Integer = DateDiff(DateInterval.Month, dteDesde.DateTime, dteHasta.DateTime)

        If Meses < 0 Or dteDesde.DateTime <= dteHasta.DateTime.AddMonths(-iLimiteMesesAlerta) Then
            'Sincronizar hasta->desde -------------------------------------------------------
            Dim FechaInicio As Date = dteHasta.DateTime
            FechaInicio = FechaInicio.AddMonths(-iLimiteMesesAlerta)
            FechaInicio = FechaInicio.AddDays(1)
            dteDesde.DateTime = FechaInicio

        End If
    End Sub

    ''' <summary>
    ''' Supplies the unbound image column from the row's Exceso value. A numeric value is used
    ''' directly as the index into imlGrid, so 0 shows image 0. A null or non-numeric value shows
    ''' image 1. Any numeric Exceso must be a valid index in the image list.
    ''' </summary>
    Private Sub grvVistaAlertas_CustomUnboundColumnData(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles grvVistaAlertas.CustomUnboundColumnData

        Dim ValorCelda As String = ""
        Dim iIndiceImagen As Integer = 0
        Dim oValorCelda As Object

        If e.Column.FieldName.Equals("colImagenExceso") And e.IsGetData Then

            oValorCelda = grvVistaAlertas.GetRowCellValue(e.ListSourceRowIndex, "Exceso")
            ValorCelda = ""
            iIndiceImagen = 0

            If Not IsDBNull(oValorCelda) Then
                If oValorCelda IsNot Nothing Then ValorCelda = oValorCelda.ToString
            End If

            If IsNumeric(ValorCelda) Then
                iIndiceImagen = CInt(ValorCelda)
            Else
                iIndiceImagen = 1
            End If

            e.Value = imlGrid.Images(iIndiceImagen)

        End If

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Lets the main form adjust its ribbon whenever this window becomes active.
        fMainForm.Ribbon_VentanaConsulta()
    End Sub

    ''' <summary>
    ''' Builds the report from the table already bound to the grid, without querying again. The date
    ''' swap only affects the From and To header labels.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVistaPrevia.Click
        'Imprimir Tabla en pantalla  
        Dim FechaInicio, FechaFinal As Date

        If IsDate(dteDesde.DateTime) AndAlso IsDate(dteHasta.DateTime) Then

            FechaInicio = dteDesde.DateTime
            FechaFinal = dteHasta.DateTime

            If FechaInicio > FechaFinal Then
                Dim FechaAux As Date
                FechaAux = FechaInicio
                FechaInicio = FechaFinal
                FechaFinal = FechaAux
            End If
            Dim dtDatosALCA As DataTable = CType(grdAlertas.DataSource, DataTable)

            If Not dtDatosALCA Is Nothing AndAlso dtDatosALCA.Rows.Count > 0 Then
                Dim ALER_rptMedidas As New rptAlertas

                ' The Tipo column is added to the grid's own table, so it is created once and
                ' reused by later previews of the same data. Exceso 0 gives the lower-limit text,
                ' and any other value gives the upper-limit text.
                If dtDatosALCA.Columns.IndexOf("Tipo") < 0 Then
                    Try
                        dtDatosALCA.Columns.Add("Tipo", Type.GetType("System.String"))

                        For Each registro As DataRow In dtDatosALCA.Rows
                            If registro("Exceso") = 0 Then
                                registro("Tipo") = My.Resources.UserMessages.DATA_ALERTAS_Inferior
                            Else
                                registro("Tipo") = My.Resources.UserMessages.DATA_ALERTAS_Superior
                            End If
                        Next

                    Catch ex As Exception
                        'Seguimos
                    End Try
                End If

                ALER_rptMedidas.DataSource = dtDatosALCA
                ALER_rptMedidas.lblAgrupacion.Text = m_Agrupacion
                ALER_rptMedidas.lblDesde.Text = FechaInicio.ToString(FMT_FECHA)
                ALER_rptMedidas.lblHasta.Text = FechaFinal.ToString(FMT_FECHA)
                ' Bindings are added to a freshly created report each time, so repeated previews
                ' do not stack bindings.
                ALER_rptMedidas.cellFecha.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "FechaHora", FMT_FormatString_FECHA_Y_HORA_Y_SEGUNDO))
                ALER_rptMedidas.cellAlerta.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "Alerta"))
                ALER_rptMedidas.cellVariable.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "Variable"))
                ALER_rptMedidas.cellMinutos.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "Minutos"))
                ALER_rptMedidas.lblTipo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "Tipo"))
                ALER_rptMedidas.cellValor.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", ALER_rptMedidas.DataSource, "ValorAlerta"))

                ALER_rptMedidas.DesignerOptions.ShowDesignerHints = False
                ALER_rptMedidas.ShowRibbonPreviewDialog()
            Else
                Beep()
                XtraMessageBox.Show(fMainForm, "No existen datos a mostrar", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Beep()
            XtraMessageBox.Show(fMainForm, "Seleccione las fechas del intervalo de datos a mostrar", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    ''' <summary>
    ''' Asks for measurements starting four minutes before the focused alert, with iSegundos fixed
    ''' at 5, and reports only how many rows came back. Without a focused row, or when FechaHora
    ''' cannot be converted, the Try shows the error message.
    ''' </summary>
    Private Sub btnVerAlerta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVerAlerta.Click


        Dim FechaHora As Date
        Dim filaAlerta As DataRowView
        Dim IDAlerta As Integer = 0
        Dim iSegundos As Integer = 0

        filaAlerta = CType(grvVistaAlertas.GetFocusedRow, DataRowView)

        Try
            If IsNumeric(filaAlerta("IDAlerta")) Then
                IDAlerta = CInt(filaAlerta("IDAlerta"))
                FechaHora = CDate(filaAlerta("FechaHora"))

                FechaHora = FechaHora.AddMinutes(-4)           'Empezamos 4 minutos antes de la alerta
                iSegundos = 5

                ' Only a positive alert ID leads to the measurement request; a non-numeric ID
                ' skips the request and shows nothing.
                If IDAlerta > 0 And iSegundos > 0 Then
                    Dim dtMedidas As DataTable = COMM_GET_PideMEDIDAS(PROP_IDComunicacion, m_IDAgrupacion, FechaHora, iSegundos)

                    Beep()
                    XtraMessageBox.Show(fMainForm, String.Format(My.Resources.UserMessages.MSG_ALERTAS_NumeroDeMedidasObtenidas, dtMedidas.Rows.Count))
                End If

            End If
        Catch ex As Exception
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_ERROR_ALERTAS_GraficoNoCargado & Environment.NewLine & Environment.NewLine & ex.Message, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Starts a move drag whose data is the form itself.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects btnAyuda's SuperToolTip to hold a title item first and a text item second; any
        ' other layout makes the casts or indexes throw.
        Dim superToolTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(CType(btnAyuda, Control))

        Dim itemTitulo As DevExpress.Utils.ToolTipTitleItem = CType(superToolTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim itemInfo As DevExpress.Utils.ToolTipItem = CType(superToolTip.Items(1), DevExpress.Utils.ToolTipItem)
        'overview -------------------------------------
        ToolTipController1.ShowHint(itemInfo.Text, itemTitulo.Text)
    End Sub

    ''' <summary>
    ''' The order matters here: m_Key must be set before the form is shown, because it is read to
    ''' derive the client ID. The gate opens only after the dates are reset, so exactly one query
    ''' runs, for today to today.
    ''' </summary>
    Private Sub sxfrAlertas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)


        ' Both dates are set to today while the gate is still closed, so these changes do not
        ' query.
        dteDesde.DateTime = Date.Today
        dteHasta.DateTime = Date.Today

        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        bINICIANDO = False
        CONSULTAR_DATOS = True

        Consultar()

    End Sub

    Private Sub dteDesde_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDesde.EditValueChanged
        ' Each edit requeries, but only after Load has opened the gate.
        Consultar()
    End Sub

    Private Sub dteHasta_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteHasta.EditValueChanged
        Consultar()
    End Sub

    Private Sub dteDesde_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDesde.GotFocus
        ' Focus is moved to the grid whenever either date editor receives it.
        grdAlertas.Focus()
    End Sub

    Private Sub dteHasta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteHasta.GotFocus
        grdAlertas.Focus()
    End Sub

    Public Property IDCliente() As Integer

        Get
            Return m_IDCliente
        End Get

        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set

    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Caption colour follows the main form's title colour, except under the two named skins,
        ' which force black or white.
        Dim ColorOrigen As Color = fMainForm.lnkTituloColor.ForeColor
        Dim ColorDestino As Color

        If SKIN_ACTUAL = "Office 2010 Black" Then
            ColorOrigen = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            ColorOrigen = Color.White
        End If

        ColorDestino = fMainForm.lblTextoColor.ForeColor

        lblCaption.ForeColor = ColorOrigen
    End Sub

End Class
