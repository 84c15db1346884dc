' Connects the main form's controls to the rest of the application: the client picker, the list of
' meters and groupings shown in a popup editor, the ribbon buttons, and two polling timers.
' Choosing an entry goes through MedidorSeleccionado. It stores the row in SELECCION and sets
' SELECCION_EsAgrupacion, then VerDatosDe and CargaConsumosAnualesPrevistos load data for it, so
' SELECCION must be set before those run. Client changes are detected by comparing the combo's ID
' with IDCLIENTE_SELECCIONADO, which is captured on focus. tmrConectadoAServer keeps the server
' connection alive and retries it, while tmrALIVE keeps a web API token and enables or disables
' the ribbon items that need it.
Imports MelveNix.mdlGeneral
Imports MelveNix.clsLINQ
Imports MelveNix.mdlComunicacion

Imports System.Data.SqlClient


Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Like the other one-line ribbon handlers here, passes a form key and a caption to
    ''' AbrirFormDesdeRibbon; some handlers pass an empty caption.
    ''' </summary>
    Private Sub bbiCostePorProducción_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCostePorProducción.ItemClick
        Me.AbrirFormDesdeRibbon("COSTEPORPRODUCCION", My.Resources.GUI.FORMCAPTION_CostePorProduccion)
    End Sub

    ''' <summary>
    ''' While the login form is visible the timer switches itself off; frmMain_VisibleChanged turns
    ''' it back on when the main form becomes visible. When connected, it requests measurements and
    ''' calls Conectado only if the status caption still differs from the expected one, so the
    ''' status is refreshed once per transition and not on every tick.
    ''' </summary>
    Private Sub tmrConectadoAServer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrConectadoAServer.Tick
        If fLogin.Visible Then
            Me.tmrConectadoAServer.Enabled = False
            Exit Sub
        End If

        If Me.tcpCliente.Connected Then
            Dim cCaption As String = My.Resources.UserMessages.DATA_Conectado
            ' The host check ignores case, so "localhost" or "LocalHost" both add the suffix, and
            ' the expected caption then carries it.
            If cAppConfig.Host.ToUpper = "LOCALHOST" Then cCaption &= " (LOCALHOST)"

            If PETICION_DE_MEDIDAS() Then
                If Me.bsInformacion.Caption <> cCaption Then
                    fMainForm.Conectado()
                End If
            End If
        Else
            If Me.bsInformacion.Caption <> My.Resources.UserMessages.DATA_Desconectado Then fMainForm.Desconectado()
            ' Reconnection is throttled. A failed login pushes the next attempt 5 seconds ahead,
            ' so with a one-second tick, four ticks pass without a retry. A successful login
            ' immediately requests measurements.
            If Me.dHORA_RECONEXION < Now Then
                If REALIZA_LOGIN(False) Then
                    PETICION_DE_MEDIDAS()
                Else
                    Me.dHORA_RECONEXION = Now.AddSeconds(5)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Refuses to run without a connection. The Finally block closes the wait window even if the
    ''' query throws.
    ''' </summary>
    Private Sub bbiConsumosPorPeriodoYDia_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConsumosPorPeriodoYDia.ItemClick
        If Not fMainForm.EXISTE_CONEXION() Then Exit Sub

        WAIT_Show()
        Try
            CNS_ESP_ConsumosPorPeriodoYDia()
        Finally
            WAIT_Close()
        End Try
    End Sub

    Private Sub lueClientes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lueClientes.Click
    End Sub

    ''' <summary>
    ''' IDCLIENTE_SELECCIONADO holds the ID captured when the combo got focus. Closing the dropdown
    ''' on the same client does nothing; a different client reloads the client and refreshes the
    ''' ribbon.
    ''' </summary>
    Private Sub lueClientes_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles lueClientes.Closed
        If ObtenerDelComboClientes_ID() <> Me.IDCLIENTE_SELECCIONADO Then
            ClienteCambiado()
            ConfigurarRibbon()
        End If
    End Sub

    Private Sub lueClientes_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lueClientes.EditValueChanged
    End Sub

    Private Sub bbi2TR_MinYMax_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbi2TR_MinYMax.ItemClick
        Me.AbrirFormDesdeRibbon("MYM_2TR", My.Resources.GUI.FORMCAPTION_MinimosYMaximos)
    End Sub

    Private Sub frmMain_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.tmrConectadoAServer.Enabled = True
    End Sub

    ''' <summary>
    ''' Non-admin users get no response. Each client gets its own window, keyed for example
    ''' "PUE_ADMIN:7" for client 7, so opening it again for the same client brings the existing
    ''' window forward instead of creating a second one.
    ''' </summary>
    Private Sub bbtnADMIN_PUE_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_PUE.ItemClick
        Try
            If LOGIN_EsAdmin Then
                Dim Cliente_Seleccionado_ID As Integer = ObtenerDelComboClientes_ID()
                Dim sKeyVentanaMe As String = "PUE_ADMIN:" & Cliente_Seleccionado_ID.ToString
                Dim bYaAbierto As Boolean = False
                Dim FormActual As frmADMIN_IndicesPUE = Nothing

                'el .Contains no distingue mayúsculas y minúsculas, cosa que en este caso es muy conveniente
                If cllFormsAbiertos_OtrosNoVinculados.Contains(sKeyVentanaMe) Then
                    FormActual = cllFormsAbiertos_OtrosNoVinculados.Item(sKeyVentanaMe)
                    bYaAbierto = True
                End If

                ' The found window may already be closed or disposed; the exception from Show is
                ' logged with step "1" and does not reach the outer handler.
                If bYaAbierto Then
                    Try
                        FormActual.Show()
                        FormActual.BringToFront()
                    Catch ex As Exception
                        DBG_Excepcion(True, "frmMain", "bbtnADMIN_PUE_ItemClick", "1", "", ex.Message)
                    End Try
                Else
                    'abrirla
                    FormActual = New frmADMIN_IndicesPUE
                    ' Properties are set before Show so the window has its client when it first
                    ' loads; the collection entry is added only after the window is shown.
                    Dim ClienteActual As String = fMainForm.CLIENTE_SELECCIONADO
                    FormActual.MdiParent = Me
                    FormActual.Key = sKeyVentanaMe
                    FormActual.IDCliente = Cliente_Seleccionado_ID
                    FormActual.Cliente = ClienteActual
                    FormActual.Show()
                    Try
                        cllFormsAbiertos_OtrosNoVinculados.Add(FormActual, sKeyVentanaMe)
                    Catch ex As Exception
                        'si falla la adición, es que ya está, cerrar ventana Form y colección para descartarles
                        FormActual.Close()
                        FormActual.Dispose()
                        Beep()
                    End Try
                End If
            End If
        Catch ex As Exception
            DBG_Excepcion(True, "frmMain", "bbtnADMIN_PUE_ItemClick", "2", "", ex.Message)
        End Try
    End Sub

    Private Sub bbiQHSemanal_LB_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiQHSemanal_LB.ItemClick
        Me.AbrirFormDesdeRibbon("QHSEMANAL_LB", "")
    End Sub

    Private Sub bbiPrediccionSemanal_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPrediccionSemanal.ItemClick
        Me.AbrirFormDesdeRibbon("QHSEMANAL_PREDICCION", "")
    End Sub

    Private Sub bbiContadorFiscal_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiContadorFiscal.ItemClick
        If Not fMainForm.EXISTE_CONEXION() Then Exit Sub

        WAIT_Show()
        Try
            CNS_ESP_ContadorFiscal()
        Finally
            WAIT_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Uses the My.Forms default instance. A visible window is left as is; a hidden one is attached
    ''' to this MDI parent and shown.
    ''' </summary>
    Private Sub bbtnADMIN_Tarifas_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_Tarifas.ItemClick
        Try
            If LOGIN_EsAdmin Then
                If My.Forms.frmADMIN_TARIFAS.Visible Then
                Else
                    My.Forms.frmADMIN_TARIFAS.MdiParent = Me
                    My.Forms.frmADMIN_TARIFAS.Show()
                End If
            End If
        Catch ex As Exception
            DBG_Excepcion(True, "frmMain", "bbtnADMIN_Tarifas_ItemClick", "1", "", ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the tariffs handler, but the Catch block has no logging call.
    ''' </summary>
    Private Sub bbtnADMIN_GrupoTarificacion_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_GrupoTarificacion.ItemClick
        Try
            If LOGIN_EsAdmin Then
                If My.Forms.frmADMIN_GruposDeTarificacion.Visible Then
                Else
                    My.Forms.frmADMIN_GruposDeTarificacion.MdiParent = Me
                    My.Forms.frmADMIN_GruposDeTarificacion.Show()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the baseline ID that the Closed, KeyDown and LostFocus handlers compare against.
    ''' </summary>
    Private Sub lueClientes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lueClientes.GotFocus
        IDCLIENTE_SELECCIONADO = ObtenerDelComboClientes_ID()
    End Sub

    Private Sub lueClientes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lueClientes.KeyDown
        ' 13 is the Enter key code. Unlike the Closed handler, this path does not call
        ' ConfigurarRibbon; it moves focus to the meter popup after the change.
        If e.KeyCode = 13 Then
            If ObtenerDelComboClientes_ID() <> Me.IDCLIENTE_SELECCIONADO Then
                ClienteCambiado()

                Me.pcePopup.Focus()
            End If
        End If
    End Sub

    Private Sub lueClientes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lueClientes.LostFocus
        ' Applies a client change typed or picked without closing the dropdown; an unchanged ID
        ' exits early.
        If ObtenerDelComboClientes_ID() = Me.IDCLIENTE_SELECCIONADO Then Exit Sub

        ClienteCambiado()
    End Sub

    ''' <summary>
    ''' Fills the space below scrMED_Mediciones down to grpPUE_DCIE. When the group is visible, the
    ''' list stops 2 px above the group: group top 400 and list top 100 give a height of 298. When
    ''' the group is hidden, the list takes over the group's area down to its bottom edge. A
    ''' negative result is clamped to 0, and scrGRP_Mediciones gets the same bounds so both panels
    ''' occupy one place.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        bPrimerPintado = False
        Dim iDist As Integer

        If Me.grpPUE_DCIE.Visible Then
            Me.grpPUE_DCIE.Visible = True
            iDist = Me.grpPUE_DCIE.Top - 2
            iDist -= Me.scrMED_Mediciones.Top
            If iDist < 0 Then iDist = 0
            Me.scrMED_Mediciones.Height = iDist
            Me.scrGRP_Mediciones.Bounds = Me.scrMED_Mediciones.Bounds
        Else
            Me.grpPUE_DCIE.Visible = False
            iDist = Me.grpPUE_DCIE.Top + Me.grpPUE_DCIE.Height
            iDist -= Me.scrMED_Mediciones.Top
            If iDist < 0 Then iDist = 0
            Me.scrMED_Mediciones.Height = iDist
            Me.scrGRP_Mediciones.Bounds = Me.scrMED_Mediciones.Bounds
        End If
    End Sub

    'pRECUADROS DEL PANEL PADRE

    'pRECUADROS DEL PANEL PADRE

    Private Sub VerDatosDe()
        'cuando se cambie de medidor, ir a pedir muescas al server
        If SELECCION_EsAgrupacion Then
            AgrupacionCambiada(False)
        Else
            MedidorCambiado(False)
        End If


        'Coger datos de acumulado semanal, mensual y anual
        Dim dt As DataTable
        ' Totals are requested by the selection's IDAgrupacion column for both meters and
        ' groupings. If the result is Nothing or empty, every total stays 0 and the labels show
        ' zeros.
        dt = COMM_GET_PedirAcum_WMY(SELECCION.Item("IDAgrupacion"))
        Dim Acum_W_Energia As Double = 0
        Dim Acum_W_Coste As Double = 0
        Dim Acum_M_Energia As Double = 0
        Dim Acum_M_Coste As Double = 0
        Dim Acum_Y_Energia As Double = 0
        Dim Acum_Y_Coste As Double = 0
        Dim Acum_Y_CO2 As Double = 0

        If Not dt Is Nothing Then
            If dt.Rows.Count > 0 Then
                With dt.Rows(0)
                    ' Each column is converted to Double implicitly, so each must hold a numeric
                    ' value.
                    Acum_W_Energia = .Item("W_Energia")
                    Acum_W_Coste = .Item("W_Coste")
                    Acum_M_Energia = .Item("M_Energia")
                    Acum_M_Coste = .Item("M_Coste")
                    Acum_Y_Energia = .Item("Y_Energia")
                    Acum_Y_Coste = .Item("Y_Coste")
                    Acum_Y_CO2 = .Item("Y_CO2")
                End With
            End If
        End If

        Dim cMedida As String = ""
        ' The option shows either costs with the currency symbol or energy with a scaled unit; CO2
        ' is shown in both cases.
        If mdlGeneral.OPC_INI_MostrarEuros Then
            cMedida = " " & FMT_Moneda_Simbolo

            'Euros
            Me.lblGASTO_ACUMULADO_Semana.Text = Acum_W_Coste.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida
            Me.lblGASTO_ACUMULADO_Mes.Text = Acum_M_Coste.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida
            Me.lblGASTO_ACUMULADO_Año.Text = Acum_Y_Coste.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida
        Else
            ' Scaling works in steps of a thousand, with 15000 as the threshold. 20,000,000 kWh
            ' becomes 20,000 MWh, which is still above 15000 and becomes 20 GWh. Exactly 15000
            ' stays in kWh. The same rule is repeated for the month and year totals.
            If Acum_W_Energia > 15000 Then
                Acum_W_Energia /= 1000
                cMedida = " MWh"
                If Acum_W_Energia > 15000 Then
                    Acum_W_Energia /= 1000
                    cMedida = " GWh"
                End If
            Else
                cMedida = " kWh"
            End If
            Me.lblGASTO_ACUMULADO_Semana.Text = Acum_W_Energia.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida

            If Acum_M_Energia > 15000 Then
                Acum_M_Energia /= 1000
                cMedida = " MWh"
                If Acum_M_Energia > 15000 Then
                    Acum_M_Energia /= 1000
                    cMedida = " GWh"
                End If
            Else
                cMedida = " kWh"
            End If
            Me.lblGASTO_ACUMULADO_Mes.Text = Acum_M_Energia.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida

            If Acum_Y_Energia > 15000 Then
                Acum_Y_Energia /= 1000
                cMedida = " MWh"
                If Acum_Y_Energia > 15000 Then
                    Acum_Y_Energia /= 1000
                    cMedida = " GWh"
                End If
            Else
                cMedida = " kWh"
            End If
            Me.lblGASTO_ACUMULADO_Año.Text = Acum_Y_Energia.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida
        End If

        'C02
        cMedida = " kg"
        ' Values above 2000 kg are shown in tonnes, so 2500 shows as "2.50 Tn" and 2000 shows as
        ' "2000.00 kg".
        If Acum_Y_CO2 > 2000 Then
            Acum_Y_CO2 /= 1000
            cMedida = " Tn"
        End If
        Me.lblGASTO_ACUMULADO_CO2.Text = Acum_Y_CO2.ToString(FMT_FormatoNumeroUSA_2DEC) & cMedida

        ' Runs last so the ribbon matches SELECCION_EsAgrupacion, which MedidorSeleccionado sets
        ' before calling here.
        ConfigurarRibbon()
    End Sub

    ''' <summary>
    ''' All three groups are hidden first. The group-query and group-data groups are then shown only
    ''' for a single meter, and the temperature group is left hidden. bbiAlertas is hidden for the fiscal
    ''' meter and INI users, and shown again otherwise.
    ''' </summary>
    Private Sub ConfigurarRibbon()
        Me.rpggConsultaPorMedidorTemperatura.Visible = False
        Me.rpggConsultaPorAgrupacion.Visible = False
        Me.rpggDatosAgrupacion.Visible = False
        If Not Me.SELECCION_EsAgrupacion Then
            Me.rpggConsultaPorAgrupacion.Visible = True
            Me.rpggDatosAgrupacion.Visible = True
        End If

        ' Or does not short-circuit, so the fiscal-meter check runs even for INI users.
        If ObtenerDelComboMedidores_EsContadorFiscal() Or LOGIN_TipoUsuario = "INI" Then
            Me.bbiAlertas.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Else
            Me.bbiAlertas.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End If
    End Sub

    ''' <summary>
    ''' Handles both the panel button and the ribbon item with the same connection guard and wait
    ''' window.
    ''' </summary>
    Private Sub sbtEditarPUE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtEditarPUE.Click, bbiPUE.ItemClick

        If Not fMainForm.EXISTE_CONEXION() Then Exit Sub

        WAIT_Show()
        Try
            CNS_PUE()
        Finally
            WAIT_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Separator rows are drawn as a grey bar with a 3D border and fixed 7 pt italic text. Grouping
    ''' rows get a light cyan background, or orange when selected; when not selected the text is
    ''' inset 2 px. Ordinary meter rows leave e.Handled False, so the list draws them in its default
    ''' way.
    ''' </summary>
    Private Sub lstMedidores_DrawItem(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.ListBoxDrawItemEventArgs) Handles lstMedidores.DrawItem
        Dim dr As DataRowView = Me.lstMedidores.GetItem(e.Index)
        If CBool(dr("Separador")) Then
            'Separador
            Dim b As New SolidBrush(Color.FromArgb(230, 230, 230))
            Dim s As String = " Dispositivos agrupados"
            e.Cache.FillRectangle(b, e.Bounds)
            ControlPaint.DrawBorder3D(e.Graphics, e.Bounds)
            Using f As New Font(e.Appearance.Font.Name, 7, FontStyle.Italic), bt As New SolidBrush(Color.Black)
                e.Cache.DrawString(s, f, bt, e.Bounds, e.Appearance.GetStringFormat)
            End Using
            b.Dispose()
            e.Handled = True
        ElseIf CBool(dr("EsGrupo")) Then
            Dim b As New SolidBrush(Color.FromArgb(224, 251, 254))
            Dim bs As New SolidBrush(Color.FromArgb(253, 192, 47))

            Dim s As String = Me.lstMedidores.GetItemText(e.Index)
            If (e.State And DrawItemState.Selected) <> 0 Then
                e.Cache.FillRectangle(bs, e.Bounds)
                Using f As New Font(e.Appearance.Font.Name, e.Appearance.Font.Size, FontStyle.Regular), bt As New SolidBrush(Color.Black)
                    e.Cache.DrawString(s, f, bt, e.Bounds, e.Appearance.GetStringFormat)
                End Using
                e.Handled = True
            Else
                e.Cache.FillRectangle(b, e.Bounds)

                Dim r As Rectangle = Nothing
                r = e.Bounds
                r.X += 2
                r.Width -= 2
                Using f As New Font(e.Appearance.Font.Name, e.Appearance.Font.Size, FontStyle.Regular), bt As New SolidBrush(Color.Black)
                    e.Cache.DrawString(s, f, bt, r, e.Appearance.GetStringFormat)
                End Using
                e.Handled = True
            End If
            b.Dispose()
            bs.Dispose()
        End If
    End Sub

    Private Sub lstMedidores_MeasureItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs) Handles lstMedidores.MeasureItem
        ' Index -1 is skipped because there is no row to read. Only separator rows get a custom 14
        ' px height.
        If e.Index >= 0 Then
            Dim dr As DataRowView = Me.lstMedidores.GetItem(e.Index)
            If CBool(dr("Separador")) Then
                e.ItemHeight = 14
            End If
        End If
    End Sub

    Private Sub pcePopup_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcePopup.DoubleClick
        ' Reloads the current selection even if it has not changed, which MedidorSeleccionado
        ' would skip.
        VerDatosDe()
        CargaConsumosAnualesPrevistos()
    End Sub

    Private Sub pcePopup_QueryPopUp(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles pcePopup.QueryPopUp
        ' Keeps the dropdown 4 px narrower than the editor that opens it.
        Me.pccPopupContainer.Width = Me.pcePopup.Width - 4
    End Sub

    ''' <summary>
    ''' ToTable returns a new table with only the meter rows sorted by Agrupacion, so callers can
    ''' change it without affecting dtMedidoresYAgrupaciones.
    ''' </summary>
    Public Function DameTabla_MedidoresAutorizados() As DataTable
        Dim dvMeters As New DataView
        dvMeters.Table = Me.dtMedidoresYAgrupaciones
        dvMeters.RowFilter = "EsGrupo=False"
        dvMeters.Sort = "Agrupacion"

        Return dvMeters.ToTable
    End Function

    ''' <summary>
    ''' Same as the meters table, but keeps the grouping rows and sorts them by Dispositivo.
    ''' </summary>
    Public Function DameTabla_AgrupacionesAutorizadas() As DataTable
        Dim dvAgrs As New DataView
        dvAgrs.Table = Me.dtMedidoresYAgrupaciones
        dvAgrs.RowFilter = "EsGrupo=True"
        dvAgrs.Sort = "Dispositivo"

        Return dvAgrs.ToTable
    End Function

    Private Sub pcePopup_ButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles pcePopup.ButtonClick
        ' Only the button tagged "DETALLES" does anything; any other popup button is ignored.
        If e.Button.Tag = "DETALLES" Then
            Me.AbrirFormDesdeRibbon("DETALLESPORAGRUPACION", My.Resources.GUI.FORMCAPTION_DetallesPorAgrupacion)
        End If
    End Sub

    Private Sub lstMedidores_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMedidores.Click
        MedidorSeleccionado(Me.lstMedidores.SelectedIndex)
    End Sub

    Private Sub lstMedidores_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMedidores.SelectedValueChanged
        ' While the popup is open, moving through the list only changes the value; a selection is
        ' loaded by a click or Enter.
        If Not Me.pcePopup.IsPopupOpen Then _
            MedidorSeleccionado(Me.lstMedidores.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Establecer stores both IDs and chooses the kind. An IDAgrupacion above 0 makes it a
    ''' grouping, never a temperature meter; otherwise it is a meter. For a temperature meter, the
    ''' cost and CO2 labels are disabled. The form is passed in so the ribbon groups and labels can
    ''' be toggled.
    ''' </summary>
    Public Structure AgrupacionOMedidorSeleccionado
        Public IDMedidor As Integer
        Public IDAgrupacion As Integer
        Public QueEs As ENUM_AgrupacionOMedidor
        Public MedidorDeTemperatura As Boolean

        Public Sub Establecer(ByRef Yo As frmMain, ByVal iIDMedidor As Integer, ByVal iIDAgrupacion As Integer, ByVal bTemperatura As Boolean)
            Me.IDMedidor = iIDMedidor
            Me.IDAgrupacion = iIDAgrupacion
            Yo.rpggConsultaPorMedidorTemperatura.Visible = False
            Yo.rpggConsultaPorAgrupacion.Visible = False

            If iIDAgrupacion > 0 Then
                Me.QueEs = ENUM_AgrupacionOMedidor.Agrupacion
                Me.MedidorDeTemperatura = False
                Yo.rpggConsultaPorAgrupacion.Visible = True
            Else
                Me.QueEs = ENUM_AgrupacionOMedidor.Medidor
                Me.MedidorDeTemperatura = bTemperatura
                If Me.MedidorDeTemperatura Then
                    Yo.rpggConsultaPorMedidorTemperatura.Visible = True
                Else
                    Yo.rpggConsultaPorMedidorTemperatura.Visible = False
                End If

                'Escondemos el coste de los medidores de Temperatura
                Yo.lblGASTO_ACUMULADO_Semana_Caption.Enabled = Not Me.MedidorDeTemperatura
                Yo.lblGASTO_ACUMULADO_Semana.Enabled = Not Me.MedidorDeTemperatura

                Yo.lblGASTO_ACUMULADO_Mes_Caption.Enabled = Not Me.MedidorDeTemperatura
                Yo.lblGASTO_ACUMULADO_Mes.Enabled = Not Me.MedidorDeTemperatura

                Yo.lblGASTO_ACUMULADO_Año_Caption.Enabled = Not Me.MedidorDeTemperatura
                Yo.lblGASTO_ACUMULADO_Año.Enabled = Not Me.MedidorDeTemperatura

                Yo.pctGASTO_ACUMULADO_CO2.Enabled = Not Me.MedidorDeTemperatura
                Yo.lblGASTO_ACUMULADO_CO2.Enabled = Not Me.MedidorDeTemperatura
            End If
        End Sub
    End Structure

    Public Enum ENUM_AgrupacionOMedidor
        ''' <summary>
        ''' Grouping is 0 and meter is 1.
        ''' </summary>
        Agrupacion = 0
        Medidor = 1
    End Enum

    ''' <summary>
    ''' The list and popup are disabled while data loads and enabled again at the end. A negative
    ''' index or the already-loaded index does nothing, so Click and SelectedValueChanged firing for
    ''' the same choice load it only once.
    ''' </summary>
    Private Sub MedidorSeleccionado(ByVal iSelectedIndex As Integer)
        Me.lstMedidores.Enabled = False
        Me.pcePopup.Enabled = False

        If iSelectedIndex >= 0 And Not (iMEDIDOR_SELECCIONADO_Index = iSelectedIndex) Then
            Dim dr As DataRowView = CType(Me.lstMedidores.GetItem(iSelectedIndex), DataRowView)
            ' Separator rows cannot be selected as data; clicking one leaves the previous
            ' selection and its index in place.
            If Not dr("Separador") Then
                Me.pcePopup.ClosePopup()

                iMEDIDOR_SELECCIONADO_Index = iSelectedIndex
                ' SELECCION and SELECCION_EsAgrupacion must be set before VerDatosDe, because it
                ' and ConfigurarRibbon read them.
                SELECCION = dr
                SELECCION_EsAgrupacion = CBool(dr("EsGrupo"))

                Me.pcePopup.EditValue = Me.SELECCION("IDAgrupacion")
                Me.pcePopup.Text = Me.SELECCION("NombreMedicion")

                VerDatosDe()
                CargaConsumosAnualesPrevistos()
            End If
        End If

        Me.pcePopup.Enabled = True
        Me.lstMedidores.Enabled = True

    End Sub

    Public Function VerGeneracion() As Boolean
        ' Reads the flag from the current selection row, so SELECCION must already be set.
        Return CBool(SELECCION("VerGeneracion"))
    End Function

    Private Sub lstMedidores_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstMedidores.KeyDown
        If e.KeyCode = Keys.Enter Then MedidorSeleccionado(Me.lstMedidores.SelectedIndex)
    End Sub

    Private Sub tmrCargadoLastView_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCargadoLastView.Tick
        ' Turns itself off on the first tick, so it fires only once each time it is enabled.
        Me.tmrCargadoLastView.Enabled = False
        Return
    End Sub

    Private Sub frmMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Return
    End Sub

    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The flag is flipped before loading, so later Shown events exit at once.
        If Not bPintadoPorPrimeraVez Then Exit Sub
        bPintadoPorPrimeraVez = Not bPintadoPorPrimeraVez
        CargarLastView()

        ' Children are late-bound by their Key property. A child with no saved position, or
        ' without that property, raises an exception and keeps its position.
        For Each fch As Object In Me.MdiChildren()
            Try
                Dim posicion As clsPosicionVentanasMDI = cllPosicionVentanasMDI(fch.Key)
                fch.left = posicion.Left
                fch.top = posicion.Top
            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub bbiAsistenteModeloConsumo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAsistenteModeloConsumo.ItemClick
        Me.AbrirFormDesdeRibbon("ASISTENTEMODELOS", My.Resources.GUI.FORMCAPTION_ADMIN_AsistenteModelos)
    End Sub

    ''' <summary>
    ''' Returns the "Cliente" column of the selected client row, or an empty string when nothing is
    ''' selected.
    ''' </summary>
    Public Function ClienteSeleccionado_Nombre() As String
        Dim sResult As String = ""
        Dim o As Object

        o = Me.lueClientes.GetSelectedDataRow()
        If Not o Is Nothing Then
            Dim dr As DataRowView
            dr = Me.lueClientes.GetSelectedDataRow()
            If Not dr Is Nothing Then
                sResult = dr.Item("Cliente")
            End If

        End If


        Return sResult
    End Function

    ''' <summary>
    ''' The ID is built as an Integer and returned as text. A missing row or a non-numeric IDCliente
    ''' gives "0"; ID 7 gives "7".
    ''' </summary>
    Public Function ClienteSeleccionado_ID() As String
        Dim iResult As Integer = 0

        Dim o As Object
        o = Me.lueClientes.GetSelectedDataRow()
        If Not o Is Nothing Then
            Dim dr As DataRowView
            dr = Me.lueClientes.GetSelectedDataRow()
            If Not dr Is Nothing Then
                If IsNumeric(dr.Item("IDCliente")) Then _
                    iResult = CInt(dr.Item("IDCliente"))
            End If

        End If

        Return iResult
    End Function

    Private Sub tmrALIVE_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrALIVE.Tick
        ' When a token exists but the alive check fails, the timer stops, a new token is requested
        ' and the ribbon is updated. The timer restarts only if a token was obtained. Without a
        ' token, one is requested, and polling stops if none comes back; that branch does not
        ' update the ribbon.
        If WebAPI.TOKEN IsNot Nothing Then
            If WebAPI.WebAPI_Alive = False Then
                Me.tmrALIVE.Enabled = False

                'Pedir Nuevo TOKEN y reconfigurar Ribbon
                WebAPI.WebAPI_PedirTOKEN()
                fMainForm.TOKEN_ConfigurarRibbon()

                If WebAPI.TOKEN IsNot Nothing Then
                    Me.tmrALIVE.Enabled = True
                End If
            End If
        Else
            WebAPI.WebAPI_PedirTOKEN()

            If WebAPI.TOKEN Is Nothing Then
                Me.tmrALIVE.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Items are allowed exactly when WebAPI.TOKEN is not Nothing.
    ''' </summary>
    Public Sub TOKEN_ConfigurarRibbon()
        Dim bPermitido As Boolean = Not (WebAPI.TOKEN Is Nothing)
        TOKEN_ConfigurarRibbon(bPermitido)
    End Sub

    ''' <summary>
    ''' Only the two quarter-hour alert items depend on the token; both are enabled or disabled
    ''' together.
    ''' </summary>
    Public Sub TOKEN_ConfigurarRibbon(ByVal bPermitido As Boolean)
        'lo siguiente podría hacerse con un bucle iterando sobre el Ribbon
        'pero prefiero sin fantasía y explícito
        Me.bbiAlertas_QH.Enabled = bPermitido
        Me.bbiADMIN_AlertasQH.Enabled = bPermitido

        If bPermitido Then

        Else

        End If
    End Sub

    Private Sub bbiAlertas_QH_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAlertas_QH.ItemClick
        Me.AbrirFormDesdeRibbon("ALERTQH", My.Resources.GUI.FORMCAPTION_AlertasQH)
    End Sub

    Private Sub bbiADMIN_AlertasQH_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiADMIN_AlertasQH.ItemClick
        Me.AbrirFormDesdeRibbon("ADMIN_ALERTQH", My.Resources.GUI.FORMCAPTION_ADMIN_AlertasQH)
    End Sub
End Class
