' Restores a saved screen layout ("view") from the layout dataset XML_dsDisposiciones, which holds
' three tables keyed by IDDisposicion. CargarVista first reads the Paneles rows: panel number 0
' gives the main window's bounds, and every other number becomes a freshly created
' xfrmPanelMonitor stored in cllPanelesMonitor under its number as text. It then reads the
' Disposiciones row to set ribbon and selector state. Finally it reads the Ventanas rows, closes
' the chart forms listed in cllFormsAbiertos and cllFormsAbiertos_OtrosNoVinculados, and builds
' one chart form per row through the mdlFormulario factories. Each chart is parented to its panel
' window or to this form, so panels must exist before the charts are loaded.
Imports DevExpress
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars.Ribbon
Imports MelveNix.mdlFormulario
Imports System.Threading
Imports DevExpress.Utils

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm


    ''' <summary>
    ''' Rebuilds the whole screen for view iIDVista: panel windows, main window bounds, ribbon state
    ''' and chart windows, in that order, then brings windows to the front.
    ''' </summary>
    Private Sub CargarVista(ByVal iIDVista As Integer)
        ' Zero or negative ids are rejected with a beep and a message, and nothing on screen
        ' changes; the cursor reset at the end still runs.
        If iIDVista <= 0 Then
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoSePuedeCargarVista, mdlMultiidioma.MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The wait cursor is set on fMainForm and is only restored by the reset at the end of
            ' the method, which every path reaches.
            fMainForm.Cursor = Cursors.WaitCursor

            Dim iViewGraphicsList As Integer

            Dim IDVista = iIDVista
            Dim odP As System.Data.DataTable = Nothing
            Dim odV As System.Data.DataTable = Nothing
            If XML_dsDisposiciones.Tables("Paneles") IsNot Nothing Then
                odP = XML_dsDisposiciones.Tables("Paneles")
                ' The filter is built as an expression such as IDDisposicion=7, so it returns
                ' every panel row saved for this view.
                Dim rowP() As DataRow = odP.Select("IDDisposicion=" & iIDVista.ToString)

                'CERRAR Y ELIMINAR todos los posibles paneles
                For Each Panel As xfrmPanelMonitor In cllPanelesMonitor
                    ' Every existing panel window is closed before any are rebuilt, so panels from
                    ' the previous view never survive into the new one.
                    Panel.Close()
                Next
                cllPanelesMonitor = New Collection
                ' From here on, iPanelesMonitor holds the highest PanelNumber read so far in this
                ' loop.
                iPanelesMonitor = 0

                Dim bMaximizarVentanaPrincipal As Boolean = True

                'GUARDAR LA POSICION DE LA VENTANA PRINCIPAL
                Dim [Top], Left, Width, Height As Integer
                ' These defaults leave Height at 0, so the main window is moved and resized only
                ' if a panel-0 row supplies a positive Width and Height.
                [Top] = 0 : Left = 800 : Width = 600 : Height = 0

                Dim iPanelNumber As Integer
                Dim iTop As Integer
                Dim iLeft As Integer
                Dim iWidth As Integer
                Dim iHeight As Integer

                For Each rowPMonitor As DataRow In rowP
                    ' Rows whose PanelNumber is not numeric are skipped entirely and create no
                    ' window.
                    If IsNumeric(rowPMonitor("PanelNumber")) Then

                        iPanelNumber = rowPMonitor("PanelNumber")
                        If iPanelNumber > iPanelesMonitor Then iPanelesMonitor = iPanelNumber

                        Dim sPanelName As String
                        ' Reading PanelName throws when the column is absent or the value cannot
                        ' become a String; the catch then supplies a fallback name chosen by panel
                        ' number.
                        Try
                            sPanelName = rowPMonitor("PanelName")
                        Catch ex As Exception
                            If iPanelNumber = 0 Then
                                sPanelName = "Princiapl"
                            Else
                                sPanelName = "Panel"
                            End If
                        End Try

                        ' Any stored value other than the text "0" counts as maximized.
                        Dim bMaximized As Boolean = (rowPMonitor("Maximized") <> "0")
                        iTop = rowPMonitor("Top")
                        iLeft = rowPMonitor("Left")
                        iWidth = rowPMonitor("Width")
                        iHeight = rowPMonitor("Height")


                        'SI ES EL PANEL PRINCIPAL
                        If iPanelesMonitor = 0 Then
                            If iIDVista > 0 Then
                                [Top] = iTop
                                Left = iLeft
                                Width = iWidth
                                Height = iHeight
                                ' The main window's maximized state is only recorded here and
                                ' applied after the loop, once all panels exist.
                                bMaximizarVentanaPrincipal = bMaximized
                            End If
                        Else 'CREAR PANELES DE MONITOR
                            Dim panelMonitor As New xfrmPanelMonitor
                            panelMonitor.Cursor = Cursors.WaitCursor
                            panelMonitor.PanelNumber = iPanelNumber
                            ' The panel is keyed by its number as text, for example "2". The chart
                            ' loop below looks it up with that same key to make it the chart's MDI
                            ' parent.
                            cllPanelesMonitor.Add(panelMonitor, iPanelNumber.ToString)
                            panelMonitor.Width = 0 'So Script won't execute during resize if graph >1
                            panelMonitor.Height = 0
                            ' The panel is shown before its caption and bounds are set, so they
                            ' are applied to a window that is already visible.
                            panelMonitor.Show()
                            panelMonitor.Text = CONST_InicioPanel & " " & sPanelName
                            panelMonitor.Top = iTop
                            panelMonitor.Left = iLeft
                            panelMonitor.Width = iWidth
                            panelMonitor.Height = iHeight
                            If bMaximized Then panelMonitor.WindowState = FormWindowState.Maximized
                            panelMonitor.Cursor = Cursors.Default

                            ' Lets the message queue run so each new panel is created and painted
                            ' before the next row is processed.
                            Application.DoEvents()
                        End If

                    End If

                Next

                ' With the defaults above, a view whose only panel rows are numbered above 0 keeps
                ' the main window where it is.
                If Width > 0 And Height > 0 Then
                    'MOVEMOS Y REDIMENSIONAMOS LA VENTANA PRINCIPAL EXISTENTE
                    Me.Top = [Top]
                    Me.Left = Left
                    Me.Width = Width
                    Me.Height = Height
                    Me.WindowState = FormWindowState.Normal
                    ' The final state comes from the Maximized value of the main panel row,
                    ' defaulting to maximized when that value was not read.
                    If bMaximizarVentanaPrincipal Then Me.WindowState = FormWindowState.Maximized Else Me.WindowState = FormWindowState.Normal
                End If

            End If

            ' This part runs even when the Paneles table is missing, so ribbon and chart state can
            ' be restored without any panel layout.
            If XML_dsDisposiciones.Tables("Ventanas") IsNot Nothing Then
                Dim bMinimizarRibbon As Boolean = False

                Dim dtDisposiciones As DataTable = XML_dsDisposiciones.Tables("Disposiciones")
                Dim r() As DataRow = dtDisposiciones.Select("IDDisposicion=" & iIDVista.ToString)
                ' When the view has no Disposiciones row, the administration group and selector
                ' button keep their current state, and the ribbon is un-minimized because
                ' bMinimizarRibbon stays False.
                If r.Length > 0 Then
                    iViewGraphicsList = r(0)("ViewGraphicsList")

                    Dim sMinimizado As String = "0"
                    Dim oMinimizado = r(0)("RibbonMinimized")
                    ' A null RibbonMinimized counts as "0". Any non-numeric or failing value is
                    ' swallowed by the catch, so the ribbon stays expanded.
                    If IsDBNull(oMinimizado) Then oMinimizado = "0"
                    Try
                        sMinimizado = oMinimizado
                        If IsNumeric(sMinimizado) Then
                            If CInt(sMinimizado) <> 0 Then bMinimizarRibbon = True
                        End If
                    Catch ex As Exception
                    End Try

                    ' The administration group is visible only when ViewGraphicsList is exactly 1.
                    ' The selector toggle button mirrors that visibility.
                    grpAdministracion.Visible = (iViewGraphicsList = 1)
                    bbiOpcionesGenerales_MostrarSelectorGraficos.Down = grpAdministracion.Visible

                End If

                RibbonControl.Minimized = bMinimizarRibbon

                ' The chosen view is handed to EstablecerLastView, and the selector's edit value
                ' is set as text to match the id.
                EstablecerLastView(IDVista)
                beiDisposiciones.EditValue = IDVista.ToString

                odV = XML_dsDisposiciones.Tables("Ventanas")
                ' Filters the saved windows with an expression such as IDDisposicion=7, passing an
                ' empty string as the last argument.
                Dim dtVentanas As DataTable = BD_SelectDataTable(odV, String.Format("IDDisposicion={0}", IDVista), "")

                ' With no saved windows, a message is shown and the charts already open are left
                ' in place, because the closing below happens only in the Else branch.
                If dtVentanas.Rows.Count <= 0 Then
                    Beep()
                    DevExpress.XtraEditors.XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_VistaSinGraficos, mdlMultiidioma.MSG_Caption, MessageBoxButtons.OK)
                Else

                    'Cerrar todos los posibles graficos abiertos
                    For Each frmGraficoCerrar As Form In cllFormsAbiertos
                        ' Both sets of open chart forms are closed, and each collection is
                        ' replaced with an empty one before the new charts are built.
                        frmGraficoCerrar.Close()
                    Next
                    cllFormsAbiertos = New Collection

                    For Each frmGraficoCerrar As Form In cllFormsAbiertos_OtrosNoVinculados
                        frmGraficoCerrar.Close()
                    Next
                    cllFormsAbiertos_OtrosNoVinculados = New Collection


                    ' Reset for each window row below, so one row's maximized flag never carries
                    ' over to the next.
                    Dim bMaximizarGrafico As Boolean = False
                    'Cargar los graficos desde la base de datos
                    For Each Ventana As DataRow In dtVentanas.Rows

                        Dim sIDPanelMonitor As String = CType(Ventana("IDAgrupacion"), String)
                        Dim iPanelNumber As Integer = CType(Ventana("PanelNumber"), Integer)

                        Dim iIDPanelMonitor As Integer = 0
                        ' A non-numeric IDAgrupacion becomes 0, and rows with a grouping id or
                        ' client id of 0 or less are skipped without creating a window.
                        If IsNumeric(sIDPanelMonitor) Then iIDPanelMonitor = CInt(sIDPanelMonitor)

                        If iIDPanelMonitor > 0 Then

                            Dim sIDCliente As String = CType(Ventana("IDCliente"), String)
                            Dim iIDCliente As Integer = 0
                            If IsNumeric(sIDCliente) Then iIDCliente = CInt(sIDCliente)

                            If iIDCliente > 0 Then

                                Dim sGrafico As String = Ventana("Grafico")
                                Dim iPos As Integer = sGrafico.IndexOf("|")
                                ' Only the text before the first "|" is kept. For example, "PAC|x"
                                ' becomes "PAC", while a value that starts with "|" is kept whole
                                ' because iPos is then 0.
                                If iPos > 0 Then sGrafico = sGrafico.Substring(0, iPos)
                                ' Builds the factory argument as client:grouping;chart. For
                                ' example, client 12, grouping 34 and chart PAC give "12:34;PAC".
                                Dim sVariables As String = iIDCliente.ToString & ":" & iIDPanelMonitor.ToString & ";" & sGrafico

                                Dim sTituloVentana As String = Ventana("Caption")

                                Dim sNombreDispsoitivo As String = ""
                                Dim sNombreCliente As String = ""
                                If cllAgrupacionesPorCliente.Count > 0 Then
                                    ' Takes the first grouping whose IDAgrupacion matches. When
                                    ' that grouping has no name, its device name is used instead,
                                    ' and its client name is also captured.
                                    For Each cAgrupacion As clsAgrupacionesPorCliente In cllAgrupacionesPorCliente
                                        If cAgrupacion.IDAgrupacion = iIDPanelMonitor Then
                                            sNombreDispsoitivo = cAgrupacion.NombreAgrupacion

                                            If sNombreDispsoitivo = "" Then
                                                'Nombre de la agrupacion sin nombre
                                                sNombreDispsoitivo = cAgrupacion.NombreDispositivo
                                            End If

                                            sNombreCliente = cAgrupacion.Cliente

                                            Exit For
                                        End If
                                    Next
                                End If


                                Dim frmHijo As XtraForm = Nothing
                                ' Chart codes are matched in upper case, so "pac" and "PAC" choose
                                ' the same factory. An unknown code leaves frmHijo as Nothing, and
                                ' the row is then ignored.
                                Select Case sGrafico.ToUpper

                                    Case "CONSMES"
                                        ' In each case, the saved Caption is replaced by a
                                        ' composed title only when both the device name and the
                                        ' client name were found.
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_ConsumoMensual, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_ConsumoMensual(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "ENTREFECHAS"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_ConsumoEntreFechas, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_ENTREFECHAS(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "DETALLESPORAGRUPACION"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_DetallesPorAgrupacion, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_DetallesPorAgrupacion(sVariables, iIDPanelMonitor, sTituloVentana, sNombreDispsoitivo, Me)
                                    Case "ALERT"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_Alertas, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_ALERT(sVariables, iIDPanelMonitor, sNombreDispsoitivo, sTituloVentana, Me)
                                    Case "ACUM"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_AcumuladoMensual, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_ACUM(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "MYM"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_MinimosYMaximos, sNombreCliente)
                                        ' MYM and MYM_2TR share one factory and differ only in the
                                        ' last argument, "ELEC" or "2TR".
                                        frmHijo = mdlFormulario.GRA_MYM(sVariables, iIDPanelMonitor, sTituloVentana, Me, "ELEC")
                                    Case "MYM_2TR"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_MinimosYMaximos, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_MYM(sVariables, iIDPanelMonitor, sTituloVentana, Me, "2TR")

                                    Case "MYM_D"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_MinimosYMaximos, sNombreCliente)
                                        ' MYM_D gets the current tick count appended after a "|",
                                        ' for example "12:34;MYM_D|" followed by the ticks.
                                        sVariables = sVariables & "|" & Now.Ticks.ToString
                                        frmHijo = mdlFormulario.GRA_MYM_D(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "MED"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_Mediciones, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_MED(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "PAC"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_PotenciaActiva, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_PAC(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "PRE"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_PotenciaReactiva, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_PRE(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "PAP"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_PotenciaAparente, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_PAP(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "PHI"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_CosenoDePHI, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_PHI(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "T3F"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_TensionesPorFase, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_T3F(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "C3F"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_CorrientesPorFase, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_C3F(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "P3F"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_PotenciasPorFase, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_P3F(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "GI"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_GastoInstantaneo, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_GI(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "G_GCD"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EnergiaConsumidaDiaria, sNombreCliente)
                                        ' Several chart codes append iContadorVentanas after a
                                        ' "|", for example "12:34;G_GCD|5" when the counter is 5.
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        frmHijo = mdlFormulario.GRA_G_GCD(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "EVOLUCIONCONSUMO"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EvolucionDeConsumo, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_EvolucionConsumo(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "EVOLUCIONGND"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EvolucionDelGastoExtraordinario, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_EvolucionGND(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "TENDENCIACONSUMO"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_TendenciaDeConsumo, sNombreCliente)
                                        frmHijo = mdlFormulario.GRA_TendenciaConsumo(sVariables, iIDPanelMonitor, sTituloVentana, Me)

                                    Case "QHS"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EnergiaActiva, sNombreCliente)
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        frmHijo = mdlFormulario.GRA_QHSEMANA(sVariables, iIDPanelMonitor, sTituloVentana, Me)
                                    Case "QHSAP"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EnergiaAparente, sNombreCliente)
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        ' The three QHS variants (QHSAP, QHSRE, QHSPH) call the
                                        ' same factory and differ only in the TipoVariable value
                                        ' passed.
                                        frmHijo = mdlFormulario.GRA_QHSEMANA_RAP(sVariables, iIDPanelMonitor, sTituloVentana, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaAparente)

                                    Case "QHSRE"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_EnergiaReactiva, sNombreCliente)
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        frmHijo = mdlFormulario.GRA_QHSEMANA_RAP(sVariables, iIDPanelMonitor, sTituloVentana, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaReactiva)
                                    Case "QHSPH"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.formCaption_CosenoDePHI, sNombreCliente)
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        frmHijo = mdlFormulario.GRA_QHSEMANA_RAP(sVariables, iIDPanelMonitor, sTituloVentana, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.CosenoPHI)
                                    Case "DESV"
                                        If sNombreDispsoitivo <> "" And sNombreCliente <> "" Then sTituloVentana = mdlFormulario.TituloMDI(sNombreDispsoitivo, My.Resources.gui.FORMCAPTION_DesviacionesPorAgrupacion, sNombreCliente)
                                        sVariables = sVariables + "|" + iContadorVentanas.ToString
                                        ' DESV is the only case that passes the client id, rather
                                        ' than the grouping id, as the second argument.
                                        frmHijo = mdlFormulario.GRA_DESVIACION_X_AGRUPACION(sVariables, iIDCliente, sTituloVentana, Me)
                                End Select


                                If frmHijo IsNot Nothing Then

                                    ' A chart saved with a panel number above 0 is attached to the
                                    ' panel window rebuilt earlier under that key.
                                    If iPanelNumber > 0 Then
                                        Try
                                            ' PanelNumber is set through a late-bound call. Any
                                            ' failure, such as a key with no matching panel (the
                                            ' Collection lookup throws), is swallowed, and the
                                            ' form keeps no MDI parent from this step.
                                            CObj(frmHijo).PanelNumber = iPanelNumber
                                            Dim oPanelMonitor = cllPanelesMonitor.Item(iPanelNumber.ToString)
                                            If oPanelMonitor IsNot Nothing Then frmHijo.MdiParent = oPanelMonitor
                                        Catch ex As Exception

                                        End Try
                                    Else
                                        Try
                                            ' Charts for panel 0 become MDI children of this main
                                            ' form. Any error while assigning the parent is
                                            ' ignored.
                                            frmHijo.MdiParent = Me
                                        Catch ex As Exception

                                        End Try
                                    End If


                                    bMaximizarGrafico = False
                                    ' A non-zero numeric Maximized value maximizes the chart, and
                                    ' any other value leaves it in the normal state.
                                    If IsNumeric(Ventana("Maximized")) Then
                                        If CInt(Ventana("Maximized")) <> 0 Then
                                            bMaximizarGrafico = True
                                        End If
                                    End If

                                    If bMaximizarGrafico = True Then
                                        frmHijo.WindowState = FormWindowState.Maximized
                                    Else
                                        frmHijo.WindowState = FormWindowState.Normal
                                        ' Saved bounds are applied only when all four values are
                                        ' numeric. Otherwise the form keeps whatever size and
                                        ' position its factory gave it.
                                        If IsNumeric(Ventana("Top")) And IsNumeric(Ventana("Left")) And IsNumeric(Ventana("Width")) And IsNumeric(Ventana("Height")) Then
                                            frmHijo.Top = Ventana("Top")
                                            frmHijo.Left = Ventana("Left")
                                            frmHijo.Width = Ventana("Width")
                                            frmHijo.Height = Ventana("Height")
                                        End If
                                    End If

                                End If

                            End If

                        End If

                    Next

                    'MAS INFORMACION PARA DETRMINAR LA POSICION DEL GRAFICO
                    ' http://www.codeproject.com/Articles/5540/A-proper-way-to-restore-MDI-child-window-position?fid=7313&select=4811763#xx4811763xx

                End If


            End If


            ' Runs whenever the id was valid, even if no panels or charts were loaded.
            VentanasAlFrente()

        End If


        ' Restores the cursor set at the start of the method, and also runs after the invalid-id
        ' message.
        fMainForm.Cursor = Cursors.Default
    End Sub


End Class
