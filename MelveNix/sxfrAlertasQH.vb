''' <summary>
''' Shows the quarter-hour energy alerts of one client over a date range in a grid, fetched through
''' WebAPI_AlertasQH with the IDCliente property. The constructor and Load set the range to the last
''' seven days, and Load then clears bINICIANDO, arms CONSULTAR_DATOS and runs the first query.
''' After that, each change to either date editor calls Consultar again. Consultar clears
''' CONSULTAR_DATOS while it runs, so its own writes back to the editors do not start a nested
''' query. Before binding, ConvierteVariables swaps variable codes for localized labels.
''' ObtenerDatatableDeDatos gives callers a copy of the last result.
''' </summary>
Public Class sxfrAlertasQH

    ''' <summary>
    ''' Stays True until Load ends, and Consultar does nothing while it is set.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    Private dtAlertasQH As New DataTable
    Private m_IDCliente As Integer = 0
    Private m_Key As String = ""
    Private m_Cliente As String = ""

    ''' <summary>
    ''' The longest span, in months, that the Hasta handler lets the range reach.
    ''' </summary>
    Private iLimiteMesesAlerta As Integer = 1

    Private _PanelNumber As Integer = 0


    Public Sub New(ByVal IdentificacionDeCliente As Integer, ByVal NombreCliente As String)

        ' Esta llamada es exigida por el Diseñador.
        InitializeComponent()

        ' A zero or negative id leaves Cliente empty.
        If IdentificacionDeCliente > 0 Then
            m_Cliente = CStr(IdentificacionDeCliente)
        End If
        lblCaption.Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Cliente, NombreCliente)


        dteHasta.DateTime = System.DateTime.Today
        dteDesde.DateTime = dteHasta.DateTime.AddDays(-7)

    End Sub

    Public Property Caption As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property Cliente As String
        Get
            Return m_Cliente
        End Get
        Set(ByVal Value As String)
            m_Cliente = Value
        End Set
    End Property

    ''' <summary>
    ''' The copy is made with DataTable.Copy, so callers can change it without touching the table
    ''' bound to the grid. When no result exists, an empty table is returned, and it is still named
    ''' after the form caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dtLocal As New DataTable
            If dtAlertasQH IsNot Nothing Then
                dtLocal = dtAlertasQH.Copy
            End If
            dtLocal.TableName = Caption
            Return dtLocal
        End Get
    End Property

    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removes this form's key from the shared collection of open forms, so the same key can be
        ' registered again after the window closes.
        If m_Key <> "" And
            cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    ''' <summary>
    ''' Works as a re-entry guard and as an on switch. It is False until Load arms it, and Consultar
    ''' sets it False while running.
    ''' </summary>
    Dim CONSULTAR_DATOS As Boolean = False
    Private Sub Consultar()
        ' Writing dteDesde and dteHasta below raises their EditValueChanged events, which call
        ' back into Consultar. Those calls stop here.
        If Not CONSULTAR_DATOS Then Exit Sub
        CONSULTAR_DATOS = False

        If Not bINICIANDO Then

            Me.Cursor = Cursors.WaitCursor

            Dim dtFechaDesde As Date = dteDesde.DateTime
            Dim dtFechaHasta As Date = dteHasta.DateTime

            ' A reversed range is swapped before the query and written back to the editors. For
            ' example, 20 to 10 becomes 10 to 20.
            If dtFechaDesde > dtFechaHasta Then
                Dim dtFechaTMP As Date = dtFechaDesde
                dtFechaDesde = dtFechaHasta
                dtFechaHasta = dtFechaTMP
            End If
            dteDesde.DateTime = dtFechaDesde
            dteHasta.DateTime = dtFechaHasta

            dtAlertasQH = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_QHAlerts(IDCliente, dtFechaDesde, dtFechaHasta)

            grdAlertas.DataSource = dtAlertasQH

            If dtAlertasQH IsNot Nothing Then
                ' The codes are relabeled in the table that is already bound to the grid, so the
                ' grid shows the localized labels.
                ConvierteVariables(dtAlertasQH)
            End If

            Me.Cursor = Cursors.Default
        End If

        CONSULTAR_DATOS = True
    End Sub


    Private Sub ConvierteVariables(ByRef dtAlertas As DataTable)
        Dim strNuevaVariable As String = ""

        ' Codes are compared in upper case, so "pac" maps like "PAC". Unknown codes keep their
        ' original value. Any error on a row, such as a missing "Variable" column, is swallowed
        ' and that row is left as it was.
        For Each rwFila As DataRow In dtAlertas.Rows
            strNuevaVariable = ""
            Try
                Dim strVariable As String = rwFila("Variable").ToString.ToUpper
                If strVariable = "PAC" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_PAC
                ElseIf strVariable = "PRE" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_PRE
                ElseIf strVariable = "PAP" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_PAP
                ElseIf strVariable = "PHI" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_PHI

                ElseIf strVariable = "CFA" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFA
                ElseIf strVariable = "CFB" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFB
                ElseIf strVariable = "CFC" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_CFC
                ElseIf strVariable = "TFA" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFA
                ElseIf strVariable = "TFB" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFB
                ElseIf strVariable = "TFC" Then
                    strNuevaVariable = My.Resources.UserMessages.DATA_ALERTAS_VAR_TFC
                End If

                If strNuevaVariable <> "" Then
                    rwFila("Variable") = strNuevaVariable
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub dteDesde_DateTimeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDesde.DateTimeChanged

    End Sub

    ''' <summary>
    ''' Only a change to Hasta enforces the span, because the Desde handler is empty.
    ''' </summary>
    Private Sub dteHasta_DateTimeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteHasta.DateTimeChanged
        ' A range of a month or more is reset to Hasta minus iLimiteMesesAlerta months, plus one day.
        Dim iMeses As Integer = CInt(DateDiff(DateInterval.Month, dteDesde.DateTime, dteHasta.DateTime))

        ' Example with a limit of 1 and Hasta on 15 March. Desde on 15 February or earlier is
        ' reset to 16 February. Desde on 10 April gives DateDiff = -1, so it is also reset to 16
        ' February.
        If iMeses < 0 Or dteDesde.DateTime <= dteHasta.DateTime.AddMonths(-iLimiteMesesAlerta) Then
            Dim dtFecha As Date = dteHasta.DateTime.AddMonths(-iLimiteMesesAlerta)
            dtFecha = dtFecha.AddDays(1)
            dteDesde.DateTime = dtFecha
        End If
    End Sub

    Private Sub grvVistaAlertas_CustomUnboundColumnData(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles grvVistaAlertas.CustomUnboundColumnData
        ' Fills the unbound image column for each source row from its "Upper" value.
        If e.Column.FieldName.Equals("colUpper_IMG") And e.IsGetData Then
            Dim oValue As Object = grvVistaAlertas.GetRowCellValue(e.ListSourceRowIndex, "Upper")
            Dim strEstado As String = ""
            Dim intCodigo As Integer = 0
            If Not IsDBNull(oValue) Then
                If Not oValue Is Nothing Then
                    strEstado = oValue.ToString
                End If
            End If
            ' A numeric value is used as the index into imlGrid. For example, "0" shows image 0. A
            ' null, DBNull, empty or non-numeric value shows image 1.
            If IsNumeric(strEstado) Then intCodigo = CInt(strEstado) Else intCodigo = 1
            e.Value = imlGrid.Images(intCodigo)
        End If
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each time this form is activated, the main form's ribbon switches to its query-window
        ' layout.
        fMainForm.Ribbon_VentanaConsulta()
    End Sub

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Private Sub btnVistaPrevia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVistaPrevia.Click
        If IsDate(dteDesde.DateTime) AndAlso IsDate(dteHasta.DateTime) Then

            Dim dtFechaDesde As Date = dteDesde.DateTime
            Dim dtFechaHasta As Date = dteHasta.DateTime

            ' The swapped dates are only held in locals here. Unlike Consultar, this handler does
            ' not write them back to the editors.
            If dtFechaDesde > dtFechaHasta Then
                Dim dtFechaTMP As Date = dtFechaDesde
                dtFechaDesde = dtFechaHasta
                dtFechaHasta = dtFechaTMP
            End If

            Dim dtDATOS As DataTable = CType(grdAlertas.DataSource, DataTable)
            ' A null DataSource or a table with no rows gives a beep and a warning over the main
            ' form.
            If dtDATOS Is Nothing OrElse dtDATOS.Rows.Count <= 0 Then
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, "No existen datos a mostrar", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, "Seleccione las fechas del intervalo de datos a mostrar", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Starts a move drag carrying the form itself, so a drop target can receive this form as
        ' its data.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects the super tooltip set in Load to hold its title at index 0 and its text at index
        ' 1. Any other layout makes the index or the cast fail.
        Dim SuperTip1 As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim Title As DevExpress.Utils.ToolTipTitleItem = CType(SuperTip1.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim Item As DevExpress.Utils.ToolTipItem = CType(SuperTip1.Items(1), DevExpress.Utils.ToolTipItem)

        ToolTipController1.ShowHint(Item.Text, Title.Text)
    End Sub

    Private Sub sxfrAlertasQH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' These writes fire the editor events, but Consultar returns at once because
        ' CONSULTAR_DATOS is still False. The flags are flipped afterwards so exactly one query
        ' runs here.
        dteDesde.DateTime = System.DateTime.Today.AddDays(-7)
        dteHasta.DateTime = System.DateTime.Today
        bINICIANDO = False
        CONSULTAR_DATOS = True
        Consultar()
    End Sub

    Private Sub dteDesde_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDesde.EditValueChanged
        Consultar()
    End Sub

    Private Sub dteHasta_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteHasta.EditValueChanged
        Consultar()
    End Sub

    Private Sub dteDesde_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteDesde.GotFocus
        ' Focus is handed to the grid whenever a date editor receives it.
        grdAlertas.Focus()
    End Sub

    Private Sub dteHasta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dteHasta.GotFocus
        grdAlertas.Focus()
    End Sub

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

        ' The title colour follows the main form's title link colour, except for two skins that
        ' force black or white.
        Dim foreColorTitleMain As Color = fMainForm.lnkTituloColor.ForeColor
        Dim ForeColorTextoMain As Color = fMainForm.lblTextoColor.ForeColor

        Select Case SKIN_ACTUAL
            Case "Office 2010 Black"
                foreColorTitleMain = Color.Black
            Case "Pumpkin"
                foreColorTitleMain = Color.White 'Pumpkin
        End Select

        lblCaption.ForeColor = foreColorTitleMain

    End Sub
End Class
