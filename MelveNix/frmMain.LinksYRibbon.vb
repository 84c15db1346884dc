' Builds the measurement link panels on the main ribbon form and handles its ribbon buttons,
' export actions, branding logos and skin choice. LINKS_MED_CrearLinks and LINKS_GRP_CrearLinks
' clear one of two scroll panels, show it, hide the other, and then fill it through the AñadirLink
' helpers before ll_ColorIconos recolors the icons. Shared form state ties the pieces together:
' the login type fields limit which links appear, MODULOS_PARA_EL_CLIENTE decides whether the
' export buttons are enabled, and cAppConfig is saved to sFicheroXMLConfig whenever the branding
' or the skin changes. The export buttons are enabled when an MDI child is activated and disabled
' again by a one-shot timer once no children remain.
Imports System.Windows.Forms
Imports System.Data
Imports DevExpress.XtraEditors

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    ''' <summary>
    ''' Fills scrMED_Mediciones with links for the selected meter. The effective client type is
    ''' capped by the login type, and the result decides whether extra links are hidden and whether
    ''' links other than daily energy stay disabled. Because eTipoDeCliente is ByRef, any lowering
    ''' done here is also seen by the caller's variable. Exceptions are swallowed, so a failure
    ''' part-way leaves the panel with whatever links were already added.
    ''' </summary>
    Private Sub LINKS_MED_CrearLinks(ByRef eTipoDeCliente As enTipoDeCliente, ByVal bLinksActivos As Boolean)

        If IsNothing(eTipoDeCliente) Then Exit Sub
        Try

            ' The panel is emptied first, so calling this twice does not stack duplicate links.
            scrMED_Mediciones.Controls.Clear()

            scrMED_Mediciones.Visible = True
            scrGRP_Mediciones.Visible = False

            Dim bOCULTAR As Boolean = False

            ' Normalises the shared login type in place, so later comparisons against "ADV" and
            ' "PRO" ignore case and surrounding spaces.
            LOGIN_TipoUsuario = LOGIN_TipoUsuario.Trim.ToUpper
            ' An empty login type leaves the requested client type unchanged; any value other than
            ' ADV or PRO maps to INI.
            If LOGIN_TipoUsuario <> "" Then
                Dim eTipoDeClienteDelUsuario As enTipoDeCliente = enTipoDeCliente.INI

                Select Case LOGIN_TipoUsuario
                    Case "ADV"
                        eTipoDeClienteDelUsuario = enTipoDeCliente.ADV
                    Case "PRO"
                        eTipoDeClienteDelUsuario = enTipoDeCliente.PRO
                End Select

                ' Keeps whichever of the two types has the lower enum value, so the login can only
                ' reduce what the caller asked for and never raise it.
                If eTipoDeClienteDelUsuario < eTipoDeCliente Then eTipoDeCliente = eTipoDeClienteDelUsuario
            End If

            ' Extra links are hidden for FREE clients, and for INI clients only when
            ' LOGIN_ColumnasExtra_Invisibles is set.
            If eTipoDeCliente = enTipoDeCliente.INI Then
                If LOGIN_ColumnasExtra_Invisibles Then
                    bOCULTAR = True
                End If
            Else
                If eTipoDeCliente = enTipoDeCliente.FREE Then
                    bOCULTAR = True
                End If
            End If

            ' Resets iLL_Top_PorAgrupacion from iLL_Top before any AñadirLink call in this method.
            iLL_Top_PorAgrupacion = iLL_Top

            ' A fiscal meter gets only the daily energy link plus the meter's basic data, and the
            ' normal measurement links are skipped entirely.
            If ObtenerDelComboMedidores_EsContadorFiscal() Then
                'MODO FISCAL

                'Crea un link genérico G_GCD
                AñadirLink_Separador()
                'NOTA: no va a chequear nada, solo creará el link G_GCD para que lo pueda coger el CHECK de modo diario
                If VerGeneracion() Then
                    'Energia Generada Electrica en el periodo
                    AñadirLink_MED("G_GCD", My.Resources.GUI.MAINLINK_EnergiaGeneradaDiaria, True)
                Else
                    'Energia Consumidad Electrica en el periodo
                    AñadirLink_MED("G_GCD", My.Resources.GUI.MAINLINK_EnergiaConsumidaDiaria, True)
                End If


                'BASIC DATA OF DEVICE
                Dim modFISCAL_Data As modFISCAL_BasicDataOfDevice = WebAPI_FISCAL_BasicDataOfDevice(ObtenerIDAgrupacionDelCombo())
                ' When the web API returns no basic data, the fiscal panel keeps only the
                ' separator and the daily energy link.
                If modFISCAL_Data IsNot Nothing Then
                    'var
                    Dim iPOTENCIAS_Numero As Integer = 6
                    Dim sCUPS As String = ""
                    Dim dPOTENCIAS_Valor_P1 As Double = 0
                    Dim dPOTENCIAS_Valor_P2 As Double = 0
                    Dim dPOTENCIAS_Valor_P3 As Double = 0
                    Dim dPOTENCIAS_Valor_P4 As Double = 0
                    Dim dPOTENCIAS_Valor_P5 As Double = 0
                    Dim dPOTENCIAS_Valor_P6 As Double = 0

                    'data
                    sCUPS = modFISCAL_Data.CUPS

                    dPOTENCIAS_Valor_P1 = modFISCAL_Data.PotenciaContratada_P1
                    ' Negative contracted power is clamped to zero, for example -5 becomes 0, so
                    ' it counts as not specified in the period count below.
                    dPOTENCIAS_Valor_P1 = IIf(dPOTENCIAS_Valor_P1 < 0, 0, dPOTENCIAS_Valor_P1)

                    dPOTENCIAS_Valor_P2 = modFISCAL_Data.PotenciaContratada_P2
                    dPOTENCIAS_Valor_P2 = IIf(dPOTENCIAS_Valor_P2 < 0, 0, dPOTENCIAS_Valor_P2)

                    dPOTENCIAS_Valor_P3 = modFISCAL_Data.PotenciaContratada_P3
                    dPOTENCIAS_Valor_P3 = IIf(dPOTENCIAS_Valor_P3 < 0, 0, dPOTENCIAS_Valor_P3)

                    dPOTENCIAS_Valor_P4 = modFISCAL_Data.PotenciaContratada_P4
                    dPOTENCIAS_Valor_P4 = IIf(dPOTENCIAS_Valor_P4 < 0, 0, dPOTENCIAS_Valor_P4)

                    dPOTENCIAS_Valor_P5 = modFISCAL_Data.PotenciaContratada_P5
                    dPOTENCIAS_Valor_P5 = IIf(dPOTENCIAS_Valor_P5 < 0, 0, dPOTENCIAS_Valor_P5)

                    dPOTENCIAS_Valor_P6 = modFISCAL_Data.PotenciaContratada_P6
                    dPOTENCIAS_Valor_P6 = IIf(dPOTENCIAS_Valor_P6 < 0, 0, dPOTENCIAS_Valor_P6)

                    ' Picks how many power periods to show from the highest period that has a
                    ' positive value. Any positive value in P4–P6 gives 6. Otherwise P3 > 0 gives
                    ' 3, then P2 gives 2 and P1 gives 1. For example P1=0, P2=15, P3..P6=0 gives
                    ' 2, so P1 is shown as 0 alongside P2.
                    If dPOTENCIAS_Valor_P4 > 0 Or dPOTENCIAS_Valor_P5 > 0 Or dPOTENCIAS_Valor_P6 > 0 Then
                        'P6
                        iPOTENCIAS_Numero = 6
                    Else
                        'P3 P2 P1
                        If dPOTENCIAS_Valor_P3 > 0 Then
                            iPOTENCIAS_Numero = 3
                        Else
                            If dPOTENCIAS_Valor_P2 > 0 Then
                                iPOTENCIAS_Numero = 2
                            Else
                                If dPOTENCIAS_Valor_P1 > 0 Then
                                    iPOTENCIAS_Numero = 1
                                Else
                                    iPOTENCIAS_Numero = 0
                                End If

                            End If

                        End If

                    End If

                    ' Two separators put space between the daily energy link and the meter data
                    ' block.
                    AñadirLink_Separador()
                    AñadirLink_Separador()
                    AñadirLabel_MED("<B>", "Datos del contador:", False)
                    AñadirLabel_MED("", "CUPS: " & sCUPS, False)
                    AñadirLink_Separador()

                    Dim sPOTENCIAS_P1 As String = ""
                    Dim sPOTENCIAS_P2 As String = ""
                    Dim sPOTENCIAS_P3 As String = ""
                    Dim sPOTENCIAS_P4 As String = ""
                    Dim sPOTENCIAS_P5 As String = ""
                    Dim sPOTENCIAS_P6 As String = ""
                    Dim sFMT As String = "Pot. Contratada {0}: "

                    ' Each line joins the period label with the number formatted by
                    ' FMT_FormatString_Numero, for example "Pot. Contratada P1: " followed by the
                    ' formatted value.
                    sPOTENCIAS_P1 = String.Format(sFMT, "P1") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P1)
                    sPOTENCIAS_P2 = String.Format(sFMT, "P2") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P2)
                    sPOTENCIAS_P3 = String.Format(sFMT, "P3") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P3)
                    sPOTENCIAS_P4 = String.Format(sFMT, "P4") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P4)
                    sPOTENCIAS_P5 = String.Format(sFMT, "P5") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P5)
                    sPOTENCIAS_P6 = String.Format(sFMT, "P6") + String.Format(FMT_FormatString_Numero, dPOTENCIAS_Valor_P6)

                    ' A count of 0 means every period is zero or negative, so a warning label is
                    ' shown instead of any values.
                    If iPOTENCIAS_Numero = 0 Then
                        AñadirLabel_MED("", "¡No se han especificado las POTENCIAS CONTRATADAS por periodo!", False)

                    ElseIf iPOTENCIAS_Numero = 1 Then
                        AñadirLabel_MED("", sPOTENCIAS_P1, False)

                    ElseIf iPOTENCIAS_Numero = 2 Then
                        AñadirLabel_MED("", sPOTENCIAS_P1, False)
                        AñadirLabel_MED("", sPOTENCIAS_P2, False)

                    ElseIf iPOTENCIAS_Numero = 3 Then
                        AñadirLabel_MED("", sPOTENCIAS_P1, False)
                        AñadirLabel_MED("", sPOTENCIAS_P2, False)
                        AñadirLabel_MED("", sPOTENCIAS_P3, False)

                    ElseIf iPOTENCIAS_Numero = 6 Then
                        AñadirLabel_MED("", sPOTENCIAS_P1, False)
                        AñadirLabel_MED("", sPOTENCIAS_P2, False)
                        AñadirLabel_MED("", sPOTENCIAS_P3, False)
                        AñadirLabel_MED("", sPOTENCIAS_P4, False)
                        AñadirLabel_MED("", sPOTENCIAS_P5, False)
                        AñadirLabel_MED("", sPOTENCIAS_P6, False)

                    End If

                End If 'fin del CONTROL de si hay BASIC DATA o no

            Else
                'MODO NORMAL

                'Links de la parte central de la derecha: gráficas por medidores
                If Not bOCULTAR Then AñadirLink_MED("MED", My.Resources.GUI.MAINLINK_Mediciones, bLinksActivos)

                'Informe de consumo instantáneo en € que consume el cliente
                If Not bOCULTAR Then AñadirLink_MED("GI", String.Format(My.Resources.GUI.MAINLINK_GastoInstantaneo, FMT_MonedaHora), bLinksActivos)

                ' The daily energy link is added even when bOCULTAR is set, and it is always
                ' created active regardless of bLinksActivos. Its caption depends on whether
                ' generation or consumption is being viewed.
                If VerGeneracion() Then
                    'Energia Generada Electrica en el periodo
                    AñadirLink_MED("G_GCD", My.Resources.GUI.MAINLINK_EnergiaGeneradaDiaria, True)
                Else
                    'Energia Consumidad Electrica en el periodo
                    AñadirLink_MED("G_GCD", My.Resources.GUI.MAINLINK_EnergiaConsumidaDiaria, True)
                End If

                ' The separators are also skipped when hiding, so a hidden panel does not end up
                ' with empty gaps.
                If Not bOCULTAR Then AñadirLink_Separador()
                'Potencia ACTIVA
                If Not bOCULTAR Then AñadirLink_MED("PAC", My.Resources.GUI.MAINLINK_PotenciaActiva, bLinksActivos)
                'Potencia APARENTE
                If Not bOCULTAR Then AñadirLink_MED("PAP", My.Resources.GUI.MAINLINK_PotenciaAparente, bLinksActivos)
                'Potencia REACTIVA
                If Not bOCULTAR Then AñadirLink_MED("PRE", My.Resources.GUI.MAINLINK_PotenciaReactiva, bLinksActivos)
                'FDP
                If Not bOCULTAR Then AñadirLink_MED("PHI", My.Resources.GUI.MAINLINK_CosenoDePHI, bLinksActivos)

                If Not bOCULTAR Then AñadirLink_Separador()
                'CORRIENTES por fase
                If Not bOCULTAR Then AñadirLink_MED("C3F", My.Resources.GUI.MAINLINK_CorrientesPorFase, bLinksActivos)
                'TENSIONES por fase
                If Not bOCULTAR Then AñadirLink_MED("T3F", My.Resources.GUI.MAINLINK_TensionesPorFase, bLinksActivos)
                'POTENCIAS por fase
                If Not bOCULTAR Then AñadirLink_MED("P3F", My.Resources.GUI.MAINLINK_PotenciasPorFase, bLinksActivos)
            End If


            ' The enable pass runs only when links are active and nothing is hidden. INI clients
            ' keep every hyperlink disabled except the daily energy ones, and all other types
            ' enable every hyperlink.
            If bLinksActivos Then
                If Not bOCULTAR Then
                    'Estilo basico
                    Dim bESBASICO_INICIO As Boolean = (eTipoDeCliente = enTipoDeCliente.INI)

                    For Each ctl As Control In scrMED_Mediciones.Controls
                        ' Controls are matched by type name, so labels and separators added to the
                        ' same panel are left untouched.
                        If TypeName(ctl) = "HyperLinkEdit" Then
                            ' Tag is compared as a string through late binding. "GCD" is accepted
                            ' as well as the "G_GCD" tag created above.
                            If ctl.Tag = "GCD" Or ctl.Tag = "G_GCD" Then
                                ctl.Enabled = True
                            Else
                                ctl.Enabled = Not bESBASICO_INICIO
                            End If
                        End If
                    Next
                End If

            End If

            'si hay skin especial, colorea
            ll_ColorIconos()

            ' Records which client these links were built for.
            LINKS_CreadosParaID = Me.IDCLIENTE_SELECCIONADO

            scrMED_Mediciones.Refresh()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the grouping panel, which only ever gets the daily energy link. The panel is cleared
    ''' and swapped in before the client type check, so it is shown empty when that check fails.
    ''' </summary>
    Private Sub LINKS_GRP_CrearLinks(ByRef eTipoDeCliente As enTipoDeCliente, ByVal bLinksActivos As Boolean)
        scrGRP_Mediciones.Controls.Clear()

        scrMED_Mediciones.Visible = False
        scrGRP_Mediciones.Visible = True

        If Not IsNothing(eTipoDeCliente) Then

            iLL_Top_PorAgrupacion = iLL_Top

            If VerGeneracion() Then
                'Energia Generada Electrica en el periodo
                AñadirLink_GRP("G_GCD", My.Resources.GUI.MAINLINK_EnergiaGeneradaDiaria, True)
            Else
                'Energia Consumidad Electrica en el periodo
                AñadirLink_GRP("G_GCD", My.Resources.GUI.MAINLINK_EnergiaConsumidaDiaria, True)
            End If

            ll_ColorIconos()
        End If
        scrGRP_Mediciones.Refresh()

    End Sub

    ''' <summary>
    ''' Shows or hides ribbon groups by the client type taken from the login. The value passed in is
    ''' copied and then replaced by that login type, so it has no effect on the outcome.
    ''' </summary>
    Private Sub LINKS_CambiaTipoDeCliente(ByRef eTipoDeCliente As enTipoDeCliente)
        Dim eMODO As enTipoDeCliente = mdlGeneral.DameTipoUsuario_DelLogin() 'modoSTRUCTURA2
        Dim eTipoActual As enTipoDeCliente = eTipoDeCliente
        eTipoActual = eMODO


        ' Both groups are made visible first, so each call starts from a known state before the
        ' type decides what to hide.
        rpgConsultaDatos.Visible = True 'si esta contratado
        rpgAE_AnalisisEnergetico.Visible = True

        Select Case True
            ' FREE and INI hide the energy analysis group. BASIC and ADV fall through with nothing
            ' to do and leave it visible, as does any other type.
            Case eTipoActual = enTipoDeCliente.FREE Or eTipoActual = enTipoDeCliente.INI 'modoEstructura2.OCULTAR_TODO
                rpgAE_AnalisisEnergetico.Visible = False
            Case eTipoActual = enTipoDeCliente.BASIC Or eTipoActual = enTipoDeCliente.ADV

        End Select
    End Sub


    ''' <summary>
    ''' Opens the monthly accumulated view, identified to AbrirFormDesdeRibbon by the "ACUM" code.
    ''' </summary>
    Private Sub bbiAcumulado_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiAcumulado.ItemClick
        AbrirFormDesdeRibbon("ACUM", My.Resources.GUI.FORMCAPTION_AcumuladoMensual)
    End Sub
    Private Sub bbiMinYMax_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiMinYMax.ItemClick
        AbrirFormDesdeRibbon("MYM", My.Resources.GUI.FORMCAPTION_MinimosYMaximos)
    End Sub

    ''' <summary>
    ''' Shows the forecast yearly consumption of the selected device for the current calendar year
    ''' in three labels: productive, non-productive and total. The labels are written only when a
    ''' client, a device and a serial number are all selected; otherwise they keep their previous
    ''' text.
    ''' </summary>
    Private Sub CargaConsumosAnualesPrevistos()
        Dim iIDCliente As Integer = 0
        Dim idDispositivo As Integer = 0
        Dim sNumeroDeSerie As String = ""
        ' The three locals are passed in to be filled with the current panel selection, and their
        ' starting values of 0 and "" stand for nothing selected.
        PNL_AgrupacionYClienteSeleccionados(iIDCliente, idDispositivo, sNumeroDeSerie)

        If iIDCliente > 0 Then

            If idDispositivo > 0 Then
                If sNumeroDeSerie <> "" Then
                    If idDispositivo > 0 Then
                        'seguro tiene Agrupacion
                        Dim dGastoProductivo As Double = 0
                        Dim dGastoNOProductivo As Double = 0
                        Dim dGastoTotal As Double = 0

                        Dim dKWhProductivo As Double = 0
                        Dim dKWhNOProductivo As Double = 0
                        Dim dKWhTotal As Double = 0
                        Dim dValorExtra As Double = 0

                        ' "-" is what a label shows when its value is exactly zero.
                        Dim sTextoGastoProductivo As String = "-"
                        Dim sTextoGastoNOProductivo As String = "-"
                        Dim sTextoGastoTotal As String = "-"

                        ' Fills the six figures and the extra value for the device and the current
                        ' year.
                        COMM_GET_PideConsumoAnualPrevisto(idDispositivo, Date.Now.Year, _
                                                          dGastoProductivo, dKWhProductivo, _
                                                          dGastoNOProductivo, dKWhNOProductivo, _
                                                          dGastoTotal, dKWhTotal, dValorExtra)

                        Dim sMULTIPLICADOR As String
                        ' With euros enabled the money amounts are shown; otherwise the kWh
                        ' amounts are scaled and shown with a unit.
                        If OPC_INI_MostrarEuros Then
                            If dGastoProductivo <> 0 Then sTextoGastoProductivo = String.Format(FMT_FormatString_Moneda, dGastoProductivo)
                            If dGastoNOProductivo <> 0 Then sTextoGastoNOProductivo = String.Format(FMT_FormatString_Moneda, dGastoNOProductivo)
                            If dGastoTotal <> 0 Then sTextoGastoTotal = String.Format(FMT_FormatString_Moneda, dGastoTotal)

                        Else

                            ' Values above 2000 move up one unit by dividing by 1000, at most
                            ' twice. For example 2,500,000 kWh becomes 2500 MWh, which is still
                            ' above 2000, so it becomes 2.5 GWh. Exactly 2000 stays as 2000 kWh,
                            ' and negative values are never scaled.
                            sMULTIPLICADOR = " kWh"
                            If dKWhProductivo <> 0 Then
                                If dKWhProductivo > 2000 Then
                                    sMULTIPLICADOR = " MWh"
                                    dKWhProductivo = dKWhProductivo / 1000
                                    If dKWhProductivo > 2000 Then
                                        sMULTIPLICADOR = " GWh"
                                        dKWhProductivo = dKWhProductivo / 1000
                                    End If
                                End If
                                sTextoGastoProductivo = String.Format(FMT_FormatString_Numero_2DEC, dKWhProductivo) & sMULTIPLICADOR
                            End If


                            ' The unit text is reset for each figure, so one figure's scaling does
                            ' not carry over to the next.
                            sMULTIPLICADOR = " kWh"
                            If dKWhNOProductivo <> 0 Then
                                If dKWhNOProductivo > 2000 Then
                                    sMULTIPLICADOR = " MWh"
                                    dKWhNOProductivo = dKWhNOProductivo / 1000
                                    If dKWhNOProductivo > 2000 Then
                                        sMULTIPLICADOR = " GWh"
                                        dKWhNOProductivo = dKWhNOProductivo / 1000
                                    End If
                                End If
                                sTextoGastoNOProductivo = String.Format(FMT_FormatString_Numero_2DEC, dKWhNOProductivo) & sMULTIPLICADOR
                            End If

                            sMULTIPLICADOR = " kWh"
                            If dKWhTotal <> 0 Then
                                If dKWhTotal > 2000 Then
                                    sMULTIPLICADOR = " MWh"
                                    dKWhTotal = dKWhTotal / 1000
                                    If dKWhTotal > 2000 Then
                                        sMULTIPLICADOR = " GWh"
                                        dKWhTotal = dKWhTotal / 1000
                                    End If
                                End If
                                sTextoGastoTotal = String.Format(FMT_FormatString_Numero_2DEC, dKWhTotal) & sMULTIPLICADOR
                            End If

                        End If

                        lblGasto_Productivo.Text = sTextoGastoProductivo
                        lblGasto_NOProductivo.Text = sTextoGastoNOProductivo
                        lblGasto_TOTAL.Text = sTextoGastoTotal

                    End If
                End If
            End If
        End If
    End Sub



    ''' <summary>
    ''' Opens the distributor caption as a web address with the system's default handler, doing
    ''' nothing when the caption is blank.
    ''' </summary>
    Private Sub bsiDISTRIB_Linea1_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bsiDISTRIB_Linea1.ItemClick
        'si el caption tiene un http abre el navegador
        Dim sLINK As String = bsiDISTRIB_Linea1.Caption.Trim
        If sLINK <> "" Then
            If sLINK.Length > 7 Then
                If sLINK.Substring(0, 7).Trim.ToUpper <> "HTTP://" AndAlso sLINK.Substring(0, 8).ToUpper <> "HTTPS://" Then
                    sLINK = "http://" & sLINK
                End If
            Else
                sLINK = "http://" & sLINK
            End If
            Process.Start(sLINK)
        End If
    End Sub

    Private Sub bbiReiniciarComunicación_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiReiniciarComunicación.ItemClick
        ' Restarting communication repeats the login with False as its argument.
        REALIZA_LOGIN(False)
    End Sub

    ''' <summary>
    ''' Tries to start communication up to three times and stops at the first success. Only when all
    ''' three attempts fail is a beep and the invalid ID or password message shown. The final state
    ''' is returned.
    ''' </summary>
    Public Function MAIN_ReiniciaComunicacion() As Boolean
        'Reiniciar COM port

        Dim iVeces As Integer = 0
        Dim bEstado As Boolean = False
        Do While iVeces < 3 And bEstado = False
            bEstado = MAIN_IniciaComunicacion()
            iVeces += 1
        Loop

        If bEstado Then

        Else
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_ERROR_IDNombreOClaveInvalidos, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return bEstado
    End Function

    ''' <summary>
    ''' Reloads the client and meter lists while keeping the current selections. The selected IDs
    ''' are read before the reload, and nothing is changed unless GET_Dev_and_Groups returns True
    ''' and the new table has at least one row.
    ''' </summary>
    Public Sub RecargaClientesYAgrupaciones()

        Dim idCliSelec As Integer = fMainForm.ObtenerDelComboClientes_ID
        Dim idAgruSelec As Integer = fMainForm.ObtenerIDAgrupacionDelCombo

        Dim bEXCEL As Boolean = GET_Dev_and_Groups()
        If bEXCEL Then

            Dim dtClientes As DataTable = CType(MAIN_Sub_RecargaClientesYAgrupaciones(), DataTable)

            If Not (dtClientes Is Nothing) Then
                If dtClientes.Rows.Count > 0 Then
                    'añade clientes
                    lueClientes.Properties.DataSource = dtClientes
                    ' Restores the previous client by its ID value. RECARGAR_AGRUPACION stays
                    ' False while ClienteCambiado runs, and is set back to True only after the
                    ' meter selection has been restored.
                    lueClientes.EditValue = idCliSelec
                    RECARGAR_AGRUPACION = False

                    ClienteCambiado()

                    ' The meter selection is restored before AgrupacionCambiada(True), and the
                    ' list is rebound to dtMedidoresYAgrupaciones only after that call.
                    lstMedidores.SelectedValue = idAgruSelec
                    RECARGAR_AGRUPACION = True
                    AgrupacionCambiada(True)

                    lstMedidores.DataSource = dtMedidoresYAgrupaciones

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the small and report logo paths from the application path, the branding ID and the
    ''' "sm.png" or "rpt.png" suffix. Each file that is not on disk is requested from the server,
    ''' then both files are loaded into images. A file that is still missing, or that fails to load,
    ''' leaves its image as Nothing.
    ''' </summary>
    Public Sub BRANDING_ObtenerLogos()
        'asigna los nombres de fichero
        sLOGO_Small = sRutaApp & cAppConfig.IDBranding.ToString & "sm.png"
        sLOGO_Report = sRutaApp & cAppConfig.IDBranding.ToString & "rpt.png"

        If Not My.Computer.FileSystem.FileExists(sLOGO_Small) Then
            COMM_GET_PideLOGOS("SM")
        End If

        If Not My.Computer.FileSystem.FileExists(sLOGO_Report) Then
            COMM_GET_PideLOGOS("RPT")
        End If

        ' From here on an empty path means no logo.
        sLOGO_Small = sLOGO_Small.Trim
        sLOGO_Report = sLOGO_Report.Trim

        'controles
        imgLOGO_Small = Nothing
        If sLOGO_Small <> "" Then
            If Not My.Computer.FileSystem.FileExists(sLOGO_Small) Then
                sLOGO_Small = ""
            Else
                Try
                    ' Image.FromFile keeps the file open for as long as the image exists, so the
                    ' logo file cannot be replaced while it is in use.
                    imgLOGO_Small = Image.FromFile(sLOGO_Small)
                Catch ex As Exception

                End Try
            End If
        End If

        ' The last-branding setting is saved whether or not the small logo was found; it becomes
        ' empty when the file is missing.
        cAppConfig.UltimoBranding = sLOGO_Small
        cAppConfig.Save(sFicheroXMLConfig, cAppConfig)

        imgLOGO_Report = Nothing
        If Not My.Computer.FileSystem.FileExists(sLOGO_Report) Then
            sLOGO_Report = ""
            imgLOGO_Report = Nothing
        Else
            Try
                imgLOGO_Report = Image.FromFile(sLOGO_Report)
            Catch ex As Exception

            End Try
        End If

    End Sub
#Region "RIBBON ACCIONES"

    Private Sub bbtAcercaDe_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtAcercaDe.ItemClick
        MuestraAcercaDe()
    End Sub

    ''' <summary>
    ''' Every caption button on the logo groups opens the same About box as the About button.
    ''' </summary>
    Private Sub rpgLOGO_Auxiliares_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_Auxiliares.CaptionButtonClick
        MuestraAcercaDe()
    End Sub
    Private Sub rpgLOGO_ConsultaDatos_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_ConsultaDatos.CaptionButtonClick
        MuestraAcercaDe()
    End Sub
    Private Sub rpgLOGO_EspacioTrabajo_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_EspacioTrabajo.CaptionButtonClick
        MuestraAcercaDe()
    End Sub


    Private Sub rpgLOGO_AnalisisEnergeticoProfesional_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_AnalisisEnergeticoProfesional.CaptionButtonClick
        MuestraAcercaDe()
    End Sub

    Private Sub rpgLOGO_Modulos_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_Modulos.CaptionButtonClick
        MuestraAcercaDe()
    End Sub

    ''' <summary>
    ''' Updates the export buttons for the MDI child that has just been activated. A failure to read
    ''' the child's name, such as when no child is active, leaves the name empty so the form is
    ''' still checked.
    ''' </summary>
    Private Sub frmMain_MdiChildActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.MdiChildActivate
        'RECONOCER FORMULARIO ACTIVADO

        Dim sFormName As String = ""
        Try
            sFormName = Me.ActiveMdiChild.Name
        Catch ex As Exception

        End Try

        ' Administration forms are skipped, so activating them leaves the export buttons as they
        ' were.
        If sFormName.Contains("frmADMIN_") = False Then
            Dim iIDCliente As Integer = 0

            Try
                ' IDCliente is read through late binding. A child without that member throws, and
                ' the exception is swallowed, so the buttons are left unchanged.
                iIDCliente = CObj(Me.ActiveMdiChild).IDCliente
                If iIDCliente > 0 Then
                    ActivadoMDI(iIDCliente)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Enables all five export buttons when any of the client's module rows has IDMODULO "EXCEL",
    ''' and disables them otherwise. A client ID of zero or below changes nothing.
    ''' </summary>
    Public Sub ActivadoMDI(ByVal iIDCliente As Integer)
        If iIDCliente > 0 Then
            bbiExportarAExcel.Enabled = False
            For Each dRow As DataRow In MODULOS_PARA_EL_CLIENTE.Rows
                Dim Col As Object = dRow("IDMODULO")

                If Col = "EXCEL" Then
                    'nota: modulo requiere EXCEL
                    bbiExportarAExcel.Enabled = True
                    Exit For
                End If
            Next

            ' Word, PDF, HTML and TXT export follow the Excel button, so one module row controls
            ' all five.
            bbiExportarAWord.Enabled = bbiExportarAExcel.Enabled
            bbiExportarAPDF.Enabled = bbiExportarAExcel.Enabled
            bbiExportarAHTML.Enabled = bbiExportarAExcel.Enabled
            bbiExportarATXT.Enabled = bbiExportarAExcel.Enabled
        End If
    End Sub


    ''' <summary>
    ''' Focus starts the timer, which acts once and then switches itself off.
    ''' </summary>
    Private Sub frmMain_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        tmrControlDeMDIsAbiertos.Enabled = True
    End Sub
    Private Sub tmrControlDeMDIsAbiertos_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrControlDeMDIsAbiertos.Tick
        tmrControlDeMDIsAbiertos.Enabled = False

        ' With no MDI children open, every export button is disabled. When children are still
        ' open, the buttons are left as ActivadoMDI set them.
        Dim iNumeroMDI As Integer = Me.MdiChildren.Length

        If iNumeroMDI <= 0 Then
            bbiExportarAExcel.Enabled = False

            bbiExportarAWord.Enabled = bbiExportarAExcel.Enabled
            bbiExportarAPDF.Enabled = bbiExportarAExcel.Enabled
            bbiExportarAHTML.Enabled = bbiExportarAExcel.Enabled
            bbiExportarATXT.Enabled = bbiExportarAExcel.Enabled
        End If
    End Sub


#Region "EXPORTAR_OPCION"

    ''' <summary>
    ''' Sizes each export grid column to fit its content.
    ''' </summary>
    Public Sub Exportar_AnchoColumnas()
        For iC1 As Integer = 0 To grvExportar.Columns.Count - 1
            grvExportar.Columns(iC1).BestFit()
        Next iC1
    End Sub

    Private Sub bbiExportarAExcel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportarAExcel.ItemClick
        ExportarA("EXCEL")
    End Sub

    Private Sub bbiExportarATXT_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportarATXT.ItemClick
        ExportarA("TXT")
    End Sub

    Private Sub bbiExportarAPDF_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportarAPDF.ItemClick
        ExportarA("PDF")
    End Sub

    Private Sub bbiExportarAWord_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportarAWord.ItemClick
        ExportarA("DOC")
    End Sub

    Private Sub bbiExportarAHTML_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiExportarAHTML.ItemClick
        ExportarA("HTML")
    End Sub
    ''' <summary>
    ''' The active MDI child is passed as it is, together with the format code ("EXCEL", "TXT",
    ''' "PDF", "DOC" or "HTML").
    ''' </summary>
    Private Sub ExportarA(ByVal sTipo As String)
        Dim FORMULARIO_DEL_ACTIVADO As System.Windows.Forms.Form = Me.ActiveMdiChild
        mdlModulosContratables_Exportacion.ExportarGrid(FORMULARIO_DEL_ACTIVADO, sTipo)
    End Sub
    Private Sub Repinta()
        ' Skips repainting while the application is closing. Layout and size changes both come
        ' through here.
        If bCerrandoAplicacion Then Exit Sub
        Me.Refresh()
    End Sub
    Private Sub frmMain_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Repinta()
    End Sub
    Private Sub frmMain_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Repinta()
    End Sub

#End Region

#Region "Mantenimiento"

    Private Sub bbtnADMIN_GestionUsuarios_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_GestionUsuarios.ItemClick
        If LOGIN_EsAdmin Then

        End If
    End Sub
    ''' <summary>
    ''' Opens the administrator properties form only for admins and only when it is not already
    ''' visible. GET_Admin loads the configured ID after the form is shown.
    ''' </summary>
    Private Sub bbtnADMIN_PropiedadesAdministrador_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_PropiedadesAdministrador.ItemClick
        If LOGIN_EsAdmin Then
            If frmADMIN_Admin.Visible = False Then
                frmADMIN_Admin.MdiParent = Me
                frmADMIN_Admin.Show()
                frmADMIN_Admin.GET_Admin(cAppConfig.ID)
            End If
        End If
    End Sub

    Private Sub bbtnADMIN_GestionClientes_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_GestionClientes.ItemClick
        If LOGIN_EsAdmin Then

        End If
    End Sub
    ''' <summary>
    ''' Opens the devices form for admins, once, as a child of this form. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub bbtnADMIN_Dispositivos_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_Dispositivos.ItemClick
        Try
            If LOGIN_EsAdmin Then
                'Si es Admin lo fuerza a que este en la parte configuración del sistema
                If frmADMIN_Dispositivos.Visible = False Then
                    frmADMIN_Dispositivos.MdiParent = Me
                    frmADMIN_Dispositivos.Show()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same pattern as the devices form, applied to the groupings form.
    ''' </summary>
    Private Sub bbtnADMIN_Agrupaciones_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbtnADMIN_Agrupaciones.ItemClick
        Try
            If LOGIN_EsAdmin Then
                If frmADMIN_AGRUPACIONES.Visible = False Then
                    frmADMIN_AGRUPACIONES.MdiParent = Me
                    frmADMIN_AGRUPACIONES.Show()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub rpgLOGO_Administrador_CaptionButtonClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.RibbonPageGroupEventArgs) Handles rpgLOGO_Administrador.CaptionButtonClick
        MuestraAcercaDe()
    End Sub
#End Region

#End Region

    Private Sub skinGalleryBarItem_GalleryItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs) Handles skinGalleryBarItem.GalleryItemClick
        ' The gallery item's Tag holds the skin name, which is used for the logo image, stored in
        ' the configuration file and in SKIN_ACTUAL.
        Dim sCaption As String = e.Item.Tag

        PonImagenDeLogotipo(sCaption)

        'guarda XML
        cAppConfig.Skin = sCaption
        cAppConfig.Save(sFicheroXMLConfig, cAppConfig)

        SKIN_ACTUAL = sCaption

        ' Colors are reapplied only after SKIN_ACTUAL has been updated.
        ll_PonColores()
    End Sub
End Class
