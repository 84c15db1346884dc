' Shows the selected client's PUE and DCIE figures and resizes the measurement area around them,
' sends a periodic keep-alive over the TCP connection with a re-login retry, and opens
' consultation windows from the ribbon. Most window commands follow one path: a ribbon handler
' checks the connection and shows the wait indicator, a CNS_ routine reads the selected client and
' grouping through the PNL_ helpers, builds a key and a title, and passes them to a GRA_ routine.
' Window layouts are rows of the "Disposiciones" table. GuardarVista creates or overwrites rows,
' and EstablecerLastView flags one row so that CargarLastView can reload it. The value in
' beiDisposiciones is shared by the timer, the save routine and the load routines.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Fetches the client's default PUE and its meter. If there is a meter, it shows the PUE/DCIE
    ''' group and shortens the measurement scroll area so the group fits below it. Otherwise it
    ''' hides the group and lets the scroll area take the group's space. It also sets the form-level
    ''' IDPUE.
    ''' </summary>
    Public Sub CargaPUE(iIDCliente As Integer)
        Dim dblValorPUE As Double = 0
        Dim iDCIE As Integer = 0
        Dim iIDContador As Integer = 0
        Dim sContador As String = ""
        Dim sToolTip As String
        Dim iDiasFaltantes As Integer
        Dim iHeightActual As Integer

        ' iIDContador and sContador start as 0 and empty, so the branch below only runs if this
        ' call sets the meter ID above zero.
        dblValorPUE = COMM_GET_PUE_PorDefecto(iIDCliente, iIDContador, sContador)

        If iIDContador > 0 Then
            iDiasFaltantes = GET_DiasParaPUE(iIDCliente)
            ' A negative day count is clamped to 0 so the tooltip never shows a negative number of
            ' days.
            If iDiasFaltantes < 0 Then iDiasFaltantes = 0

            If dblValorPUE > 0 Then
                ' DCIE is the inverse of PUE as a percentage, rounded when stored in an Integer.
                ' For PUE 1.5, 1/1.5*100 = 66.67 and the result is 67. If PUE is 0 or negative,
                ' DCIE stays 0.
                iDCIE = (1 / dblValorPUE) * 100
            End If

            If iIDContador > 0 Then
                IDPUE = iIDContador
            Else
                IDPUE = 0
            End If
            ' Labels start as "-" and the tooltip starts as the error text. If the formatting in
            ' the Try blocks below throws, those values remain on screen.
            lblPUE.Text = "-"
            lblDCIE.Text = "-"
            pctPUE.Visible = True
            lblPUE.Visible = True
            pctDCIE.Visible = True
            lblDCIE.Visible = True
            sToolTip = String.Format(My.Resources.GUI.GUI_TIP_PUE_ERROR, sContador)
            lblPUE.ToolTipTitle = My.Resources.GUI.GUI_TIP_PUE_CAPTION
            lblPUE.ToolTip = sToolTip
            ' A meter with no positive PUE still shows "0.00" and "0%" with the days-remaining
            ' tooltip.
            Try
                lblPUE.Text = 0.ToString("0.00")
                lblDCIE.Text = 0.ToString("0") & "%"
                sToolTip = String.Format(My.Resources.GUI.GUI_TIP_PUE_TEXT180DAYS, iDiasFaltantes, sContador)
                lblPUE.ToolTip = sToolTip
            Catch ex As Exception

            End Try

            ' Only a positive PUE replaces the zeros with the real value and its DCIE.
            If dblValorPUE > 0 Then
                Try
                    lblPUE.Text = dblValorPUE.ToString("0.00")
                    lblDCIE.Text = iDCIE.ToString("0") & "%"
                    sToolTip = String.Format(My.Resources.GUI.GUI_TIP_PUE_TEXT180DAYS, iDiasFaltantes, sContador)
                    lblPUE.ToolTip = sToolTip
                Catch ex As Exception
                End Try
            End If

            lblDCIE.ToolTipTitle = My.Resources.GUI.GUI_TIP_DCIE_CAPTION
            ' DCIE keeps its own caption but shows the same tooltip text as PUE.
            lblDCIE.ToolTip = lblPUE.ToolTip

            ' The icons copy the label tooltips and use the shared ToolTipController1, so hovering
            ' the icon or the label shows the same content.
            pctPUE.ToolTipController = ToolTipController1
            pctPUE.ToolTipTitle = lblPUE.ToolTipTitle
            pctPUE.ToolTip = lblPUE.ToolTip
            pctPUE.ToolTipIconType = lblPUE.ToolTipIconType

            pctDCIE.ToolTipController = ToolTipController1
            pctDCIE.ToolTipTitle = lblDCIE.ToolTipTitle
            pctDCIE.ToolTip = lblDCIE.ToolTip
            pctDCIE.ToolTipIconType = lblDCIE.ToolTipIconType

            grpPUE_DCIE.Visible = True

            ' Ends the scroll area 2 px above the group. With group Top 500 and scroll Top 100,
            ' the height is 398. The clamp keeps the height from going negative when the group
            ' sits above the scroll area.
            iHeightActual = grpPUE_DCIE.Top - 2
            iHeightActual = iHeightActual - scrMED_Mediciones.Top
            If iHeightActual < 0 Then iHeightActual = 0
            scrMED_Mediciones.Height = iHeightActual

            ' scrGRP_Mediciones is kept in the same rectangle as scrMED_Mediciones in both
            ' branches.
            scrGRP_Mediciones.Bounds = scrMED_Mediciones.Bounds
        Else
            grpPUE_DCIE.Visible = False

            ' With the group hidden, the scroll area reaches the group's bottom edge. With Top
            ' 500, Height 60 and scroll Top 100, the height is 460.
            iHeightActual = grpPUE_DCIE.Top + grpPUE_DCIE.Height
            iHeightActual = iHeightActual - scrMED_Mediciones.Top
            If iHeightActual < 0 Then iHeightActual = 0
            scrMED_Mediciones.Height = iHeightActual

            scrGRP_Mediciones.Bounds = scrMED_Mediciones.Bounds
        End If
    End Sub

    ''' <summary>
    ''' Handles bbiEspTrabajo_Copiar and copies an image of the active MDI child window.
    ''' </summary>
    Private Sub bbiGraficos_Copiar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiEspTrabajo_Copiar.ItemClick
        CopiarImagenDeVentanaActiva(Me.ActiveMdiChild)
    End Sub

    ''' <summary>
    ''' On each tick, once the dIAM_PROXIMO deadline has passed and the TCP client is connected, it
    ''' sends CL_IAM. A "LOG=NOK" reply triggers one re-login and one more CL_IAM call. The tick
    ''' also normalizes the layout selector.
    ''' </summary>
    Private Sub tmrIAM_Tick(sender As Object, e As System.EventArgs) Handles tmrIAM.Tick
        Dim sResp As String

        If Now > dIAM_PROXIMO Then
            If tcpCliente.Connected Then
                ' The deadline moves forward before the call, so a slow or throwing call still
                ' waits TMR_TiempoControlIAM seconds before the next try. While disconnected, the
                ' deadline is not moved, so the check repeats on every tick.
                dIAM_PROXIMO = Now.AddSeconds(TMR_TiempoControlIAM)

                Try
                    sResp = CL_IAM()
                    If sResp = "LOG=NOK" Then
                        If REALIZA_LOGIN(False) Then
                            ' The reply to the retry is not examined further.
                            sResp = CL_IAM()
                        End If
                    End If
                Catch ex As Exception
                    ' Failures are only logged, so the timer keeps running.
                    LOG_DEBUG("FALLO en CL_IAM: " & ex.Message)
                End Try
            End If
        End If

        ' A non-numeric or negative selector value is reset to 0. GuardarVista treats 0 as "save
        ' as a new layout".
        If IsNumeric(beiDisposiciones.EditValue) Then
            If CInt(beiDisposiciones.EditValue) < 0 Then
                Try
                    beiDisposiciones.EditValue = 0
                Catch ex As Exception

                End Try
            End If
        Else
            Try
                beiDisposiciones.EditValue = 0
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Opens the address through the shell, which normally launches the default browser.
    ''' </summary>
    Private Sub bbiVisitarIxmeTix(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiVisitarAsMonitor.ItemClick
        System.Diagnostics.Process.Start("http://www.vendor-site.example")
    End Sub

    ''' <summary>
    ''' Ribbon_VentanaMedidas and Ribbon_VentanaConsulta have empty bodies, so calling them does
    ''' nothing.
    ''' </summary>
    Public Sub Ribbon_VentanaMedidas()
    End Sub

    Public Sub Ribbon_VentanaConsulta()
    End Sub

    ''' <summary>
    ''' Returns a new table with the source's schema (Clone copies structure, not rows) filled with
    ''' copies of the rows matching the filter, in the given sort order. The source table is not
    ''' modified. An empty filter selects every row.
    ''' </summary>
    Public Function SelectDataTable(ByVal dt As DataTable, ByVal filter As String, ByVal sort As String) As DataTable
        Dim dtout As DataTable = dt.Clone
        Dim objRows() As DataRow = dt.Select(filter, sort)
        Dim objRow As DataRow
        For Each objRow In objRows
            dtout.ImportRow(objRow)
        Next
        Return dtout
    End Function

    ''' <summary>
    ''' Returns by reference the client ID from the client combo and the grouping ID and name from
    ''' the current SELECCION.
    ''' </summary>
    Public Sub PNL_AgrupacionYClienteSeleccionados(ByRef iIDCliente As Integer, ByRef iIDAgrupacion As Integer, ByRef sAgrupacion As String)
        iIDCliente = ObtenerDelComboClientes_ID()
        iIDAgrupacion = SELECCION("IDAgrupacion")
        sAgrupacion = SELECCION("NombreMedicion")
    End Sub
    Public Sub PNL_ClienteSeleccionado(ByRef iIDCliente As Integer)
        iIDCliente = ObtenerDelComboClientes_ID()
    End Sub
    Public Sub PNL_AgrupacionSeleccionada(ByRef iIDAgrupacion As Integer, ByRef sAgrupacion As String)
        iIDAgrupacion = SELECCION("IDAgrupacion")
        sAgrupacion = SELECCION("NombreMedicion")
    End Sub

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiAlertas_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAlertas.ItemClick
        AbrirFormDesdeRibbon("ALERT", My.Resources.GUI.FORMCAPTION_Alertas)
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    ''' <summary>
    ''' A single handler serves both the grouping and the general "consumption between dates" ribbon
    ''' items.
    ''' </summary>
    Private Sub bbiConsumoEntreFechas_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConsumoEntreFechas_Agrupacion.ItemClick, bbiConsumoEntreFechas.ItemClick
        AbrirFormDesdeRibbon("ENTREFECHAS", My.Resources.GUI.FORMCAPTION_ConsumoEntreFechas)
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

    ''' <summary>
    ''' Unlike the other CNS_ routines, this one does its own connection check and wait indicator,
    ''' because its ribbon handler calls it directly.
    ''' </summary>
    Private Sub CNS_ConsumoMensual()
        If fMainForm.EXISTE_CONEXION() = False Then
            Exit Sub
        End If

        WAIT_Show()
        Try

        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        ' With no grouping selected (ID 0 or less), nothing opens, and the Finally still closes
        ' the wait indicator.
        If iIDAgrupacion > 0 Then
            ' Key format is client:grouping;type. For client 12 and grouping 7, the key is
            ' "12:7;CONSMES".
            sCLAVE = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";" & "CONSMES"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_ConsumoMensual)
            GRA_ConsumoMensual(sCLAVE, iIDAgrupacion, sTituloMDI, Me)
        End If

        Finally
            WAIT_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern with the type "EVOLUCIONCONSUMO". Its caller does the connection check and wait
    ''' handling.
    ''' </summary>
    Private Sub CNS_EvolucionConsumos()
        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        If iIDAgrupacion > 0 Then
            sCLAVE = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";" & "EVOLUCIONCONSUMO"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EvolucionDeConsumo)

            GRA_EvolucionConsumo(sCLAVE, iIDAgrupacion, sTituloMDI, Me)

        End If
    End Sub
    ''' <summary>
    ''' Grouping-based like the routine above, with type "EVOLUCIONGND" and the
    ''' extraordinary-expense caption.
    ''' </summary>
    Private Sub CNS_EvolucionGND()
        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        If iIDAgrupacion > 0 Then
            sCLAVE = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";" & "EVOLUCIONGND"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EvolucionDelGastoExtraordinario)

            GRA_EvolucionGND(sCLAVE, iIDAgrupacion, sTituloMDI, Me)

        End If
    End Sub
    ''' <summary>
    ''' Grouping-based with type "TENDENCIACONSUMO"; the caller wraps it in the connection check and
    ''' wait indicator.
    ''' </summary>
    Private Sub CNS_TendenciaConsumo()
        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        If iIDAgrupacion > 0 Then
            sCLAVE = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";" & "TENDENCIACONSUMO"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_TendenciaDeConsumo)

            GRA_TendenciaConsumo(sCLAVE, iIDAgrupacion, sTituloMDI, Me)

        End If
    End Sub
    ''' <summary>
    ''' Client-level query with no grouping. For client 12, the key is "12;PUE", and the title adds
    ''' the client name in parentheses.
    ''' </summary>
    Private Sub CNS_PUE()
        Dim sCLAVE As String = ""
        Dim sCliente As String = "", sTituloMDI As String = ""
        Dim iIDCliente As Integer = 0
        Dim sTitulo As String

        PNL_ClienteSeleccionado(iIDCliente)

        If iIDCliente > 0 Then
            sCLAVE = iIDCliente.ToString & ";" & "PUE"
            sCliente = fMainForm.CLIENTE_SELECCIONADO
            sTitulo = My.Resources.GUI.FORMCAPTION_PUE & " (" & sCliente & ")"
            sTituloMDI = TituloMDI_Cliente(sTitulo)

            GRA_PUE(sCLAVE, iIDCliente, sTituloMDI, Me)

        End If
    End Sub

    ''' <summary>
    ''' Only a selected client is required. The grouping name still feeds the title, even if no
    ''' grouping is chosen. For client 12, the key is "12:CONSUMOPORPERIODOYDIA".
    ''' </summary>
    Private Sub CNS_ESP_ConsumosPorPeriodoYDia()
        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        If iIDCliente > 0 Then
            sCLAVE = iIDCliente.ToString & ":" & "CONSUMOPORPERIODOYDIA"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_ConsultaPorPeriodos)

            GRA_ConsumoPorPeriodoYDia(sCLAVE, iIDCliente, sTituloMDI, Me)

        End If
    End Sub
    ''' <summary>
    ''' Same client-only pattern with key "12:CONTADORFISCAL" for client 12. It reuses the
    ''' period-consultation caption.
    ''' </summary>
    Private Sub CNS_ESP_ContadorFiscal()
        Dim sCLAVE As String
        Dim sAgrupacion As String = "", sTituloMDI As String
        Dim iIDAgrupacion As Integer = 0, iIDCliente As Integer = 0

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        If iIDCliente > 0 Then
            sCLAVE = iIDCliente.ToString & ":" & "CONTADORFISCAL"
            sTituloMDI = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_ConsultaPorPeriodos)

            GRA_ContadorFiscal(sCLAVE, iIDCliente, sTituloMDI, Me)

        End If
    End Sub

    ''' <summary>
    ''' Returns before showing the wait indicator if there is no connection. The Finally closes the
    ''' indicator even when the query throws.
    ''' </summary>
    Private Sub bbiEvolucionGND_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiEvolucionGND.ItemClick

        If fMainForm.EXISTE_CONEXION() = False Then
            Exit Sub
        End If

        WAIT_Show()
        Try
            CNS_EvolucionGND()
        Finally
            WAIT_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same guard and wait pattern around the consumption-evolution query.
    ''' </summary>
    Private Sub bbiEvolucionConsumo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiEvolucionConsumo.ItemClick

        If fMainForm.EXISTE_CONEXION() = False Then
            Exit Sub
        End If

        WAIT_Show()
        Try
            CNS_EvolucionConsumos()
        Finally
            WAIT_Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same guard and wait pattern around the consumption-trend query.
    ''' </summary>
    Private Sub bbiTendenciaConsumo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiTendenciaConsumo.ItemClick

        If fMainForm.EXISTE_CONEXION() = False Then
            Exit Sub
        End If

        WAIT_Show()
        Try
            CNS_TendenciaConsumo()
        Finally
            WAIT_Close()
        End Try
    End Sub

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    ''' <summary>
    ''' The weekly quarter-hour windows pass an empty caption to AbrirFormDesdeRibbon.
    ''' </summary>
    Private Sub bbiQHSemanales_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiQHSemanales.ItemClick
        AbrirFormDesdeRibbon("QHSEMANAL", "")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiQHSemanal_PAP_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiQHSemanal_PAP.ItemClick
        AbrirFormDesdeRibbon("QHSEMANAL_RAP_PAP", "")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiQHSemanal_PRE_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiQHSemanal_PRE.ItemClick
        AbrirFormDesdeRibbon("QHSEMANAL_RAP_PRE", "")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiQHSemanal_PHI_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiQHSemanal_PHI.ItemClick
        AbrirFormDesdeRibbon("QHSEMANAL_RAP_PHI", "")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiAE_RPT_DesviacionesSemanales_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAE_RPT_DesviacionesSemanales.ItemClick
        AbrirFormDesdeRibbon("DESVIACION_X_AGRUPACION", "")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

    ''' <summary>
    ''' The connection check and wait handling for this command are inside CNS_ConsumoMensual.
    ''' </summary>
    Private Sub bbiConsumosMensual_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiConsumosMensual.ItemClick
        CNS_ConsumoMensual()
    End Sub

#Disable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.
    Private Sub bbiExtraccionDeDatos_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExtraccionDeDatos.ItemClick
        ' The caption is a literal string here, not a resource.
        AbrirFormDesdeRibbon("EXTRACCIONDEDATOS", "Extracción de datos")
    End Sub
#Enable Warning BC42358 ' Esta llamada no se detiene y se ejecuta en el hilo actual porque la llamada a 'AbrirFormDesdeRibbon' no se ha completado.

    Private Sub bbiOrgVentana_Guardar_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiOrgVentana_Guardar.ItemClick
        GuardarVista()
    End Sub

    ''' <summary>
    ''' Saves the current window layout. Selector value 0 asks for a name. A title matching an
    ''' existing row is overwritten after confirmation. Any other name creates a row with ID max+1,
    ''' which is saved, selected and marked as the last view. A positive value overwrites that ID
    ''' after confirmation. A negative or non-numeric value does nothing.
    ''' </summary>
    Public Sub GuardarVista()
        Dim iLastView As Integer = -1, sTituloLastView As String
        Dim dr As DataRow, sLastView As String
        Dim iIDDisposicion As Integer = 0
        Dim bCancelado As Boolean = False
        Dim iPestanyas As Integer
        Dim sRibbonMinimized As String, sViewFixed As String

        ' Looks up the selected row only to get its title for the overwrite confirmation. The
        ' title stays empty if the key is not found.
        Dim dv As DataRowView = TryCast(RepositoryVistas.GetDataSourceRowByKeyValue(beiDisposiciones.EditValue), DataRowView)

        sTituloLastView = ""
        If dv IsNot Nothing Then
            sTituloLastView = dv("Titulo")
        End If

        If IsNumeric(beiDisposiciones.EditValue) Then
            iLastView = beiDisposiciones.EditValue
        End If
        bCancelado = False
        iPestanyas = 0
        ' ViewGraphicsList stores 1 when grpAdministracion is visible, otherwise 0.
        If grpAdministracion.Visible Then iPestanyas = 1

        dr = Nothing
        Dim dt As DataTable = Nothing
        If iLastView >= 0 Then
            If iLastView = 0 Then
                dt = XML_dsDisposiciones.Tables("Disposiciones")
                ' A blank name cancels the save; InputBox also returns an empty string when the
                ' user cancels.
                sLastView = InputBox(My.Resources.UserMessages.INPUT_NuevaDisposicion_TXT, My.Resources.UserMessages.INPUT_NuevaDisposicion_TXT).Trim
                If sLastView = "" Then
                    bCancelado = True
                Else
                    ' Compares the trimmed stored title with the entered name exactly, including
                    ' case. The first match wins.
                    For Each dr In dt.Rows
                        If dr("Titulo").ToString.Trim = sLastView Then
                            iIDDisposicion = dr("IDDisposicion")
                            Exit For
                        End If
                    Next
                    If iIDDisposicion > 0 Then
                        Beep()
                        If XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_QUESTION_SustituirVistaPorNombre, MSG_Caption, _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            dr("ViewGraphicsList") = iPestanyas
                            sRibbonMinimized = IIf(RibbonControl.Minimized = True, "1", "0")
                            dr("RibbonMinimized") = sRibbonMinimized
                            XML_GuardaDisposicionVentanas(iIDDisposicion)
                            beiDisposiciones.EditValue = iIDDisposicion.ToString
                        Else
                            bCancelado = True
                        End If
                    Else
                        dr = dt.NewRow
                        ' The new ID is the maximum plus one. With IDs 1 and 3 the new ID is 4. On
                        ' an empty table Compute returns DBNull, which is treated as 0, so the
                        ' first ID is 1.
                        Dim oMaxID As Object = dt.Compute("MAX(IDDisposicion)", "")
                        iIDDisposicion = If(IsDBNull(oMaxID), 0, oMaxID)
                        dr("IDDisposicion") = iIDDisposicion + 1
                        dr("Titulo") = sLastView

                        dr("ViewGraphicsList") = iPestanyas
                        sRibbonMinimized = IIf(RibbonControl.Minimized = True, "1", "0")
                        dr("RibbonMinimized") = sRibbonMinimized

                        ' The row is added to the table before the window layout is saved under
                        ' its ID. Only this new-row branch marks the last view.
                        dt.Rows.Add(dr)
                        XML_GuardaDisposicionVentanas(iIDDisposicion + 1)
                        beiDisposiciones.EditValue = (iIDDisposicion + 1).ToString
                        EstablecerLastView(iIDDisposicion + 1)
                    End If
                End If
            Else
                Beep()
                If XtraMessageBox.Show(fMainForm, String.Format(My.Resources.UserMessages.MSG_QUESTION_SustituirVistaPorID, beiDisposiciones.EditValue, sTituloLastView), MSG_Caption, _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    dt = XML_dsDisposiciones.Tables("Disposiciones")
                    ' If no row has this ID, no fields change, but the layout is still saved under
                    ' the ID.
                    For Each dr In dt.Rows
                        If dr("IDDisposicion") = iLastView Then
                            dr("ViewGraphicsList") = iPestanyas 'ViewGraphicsList
                            sViewFixed = IIf(RibbonControl.Minimized = True, "1", "0")
                            dr("RibbonMinimized") = sViewFixed
                            Exit For
                        End If
                    Next
                    ' Declining this overwrite leaves bCancelado False, so no "not saved" message
                    ' appears on this path.
                    XML_GuardaDisposicionVentanas(iLastView)
                End If
            End If
        End If
        If bCancelado Then
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_VistaNoGuardada, MSG_Caption, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Marks only the rows with the given ID as "1" and all others as "0", then writes the whole
    ''' set. If the ID is absent, every row becomes "0". CargarLastView reads this mark.
    ''' </summary>
    Private Sub EstablecerLastView(iDisposicion As Integer)
        Dim dtDisposiciones As DataTable
        Dim drDisposiciones As DataRow

        dtDisposiciones = XML_dsDisposiciones.Tables("Disposiciones")
        For Each drDisposiciones In dtDisposiciones.Rows
            If drDisposiciones("IDDisposicion") = iDisposicion Then
                drDisposiciones("LastView") = "1"
            Else
                drDisposiciones("LastView") = "0"
            End If
        Next
        XML_GuardaDisposiciones_Completas()
    End Sub

    ''' <summary>
    ''' Only an editor button whose Tag is "CARGAR" loads a layout; other buttons are ignored.
    ''' </summary>
    Private Sub RepositoryVistas_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles RepositoryVistas.ButtonClick
        Dim oTag As Object

        oTag = e.Button.Tag
        If oTag = "CARGAR" Then
            CargarVistaSeleccionada()
        End If
    End Sub

    ''' <summary>
    ''' A non-numeric selection passes 0 to CargarVista.
    ''' </summary>
    Private Sub CargarVistaSeleccionada()
        Dim iIDDisposicion As Integer = 0

        If IsNumeric(beiDisposiciones.EditValue) Then
            iIDDisposicion = beiDisposiciones.EditValue
        End If
        CargarVista(iIDDisposicion)
    End Sub

    ''' <summary>
    ''' Loads the first row flagged LastView=1. If the table is missing, no row is flagged, or the
    ''' ID is not positive, nothing is loaded.
    ''' </summary>
    Private Sub CargarLastView()
        Dim dtDisposiciones As DataTable
        Dim drow() As DataRow
        Dim iIDDisposicion As Integer = 0

        dtDisposiciones = XML_dsDisposiciones.Tables("Disposiciones")
        If dtDisposiciones IsNot Nothing Then
            drow = dtDisposiciones.Select("LastView=1")
            If drow.Length > 0 Then
                iIDDisposicion = drow(0)("IDDisposicion")
            End If
        End If
        If iIDDisposicion > 0 Then
            CargarVista(iIDDisposicion)
        End If
    End Sub

End Class
