' Handles view (layout) and chart-window management for the main ribbon form. It deletes the
' selected saved layout from the in-memory XML dataset and persists the change, toggles the
' chart-selector panel, opens numbered floating monitor panels, closes every window that makes up
' the current view, and opens chart and data windows from ribbon commands keyed by client,
' grouping and type. Open windows are tracked in three shared collections plus the counters
' iPanelesMonitor and iContadorVentanas, which CerrarVista resets. AgrupacionCambiada and
' MedidorCambiado react to a new selection by setting TipoDeMedicion and rebuilding the link
' panels for the client's tier.
Option Strict Off
Option Explicit On

Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Container
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraPrinting
Imports System.Math
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Gestión de vistas (disposiciones): Eliminación de la Vista en curso"

    ''' <summary>
    ''' Deletes the layout whose ID is in beiDisposiciones, after the user confirms. It removes that
    ''' layout's row from "Disposiciones" and every row of it in "Ventanas", then saves the whole
    ''' XML structure. Only positive IDs can be deleted: the unsaved view "0" and non-numeric values
    ''' show an error instead.
    ''' </summary>
    Private Sub bbiOrgVentana_Eliminar_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiOrgVentana_Eliminar.ItemClick
        Dim i_IDDisposicion As Integer
        Dim rows_sel() As DataRow
        Dim dt_tempData As DataTable
        Dim simpleRow As DataRow
        Dim objRows As Object

        ' The -1 sentinel makes a non-numeric edit value fall into the error branch below.
        i_IDDisposicion = -1

        If IsNumeric(Me.beiDisposiciones.EditValue) Then
            i_IDDisposicion = Me.beiDisposiciones.EditValue
        End If

        ' For example, EditValue "0" yields 0 here and reaches the error message rather than the
        ' confirmation.
        If i_IDDisposicion > 0 Then
            Beep()

            ' Button2 (No) is the default, so pressing Enter does not delete anything.
            If XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_QUESTION_EliminarVista, MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes Then

                dt_tempData = XML_dsDisposiciones.Tables("Disposiciones")

                If Not dt_tempData Is Nothing Then
                    Dim i As Integer = 0

                    ' This loop only checks whether the layout being deleted is the one stored as
                    ' the last view. If it is, the last view is reset before its rows disappear,
                    ' and the loop stops at the first match.
                    For Each objRows In dt_tempData.Rows
                        If objRows("IDDisposicion") = i_IDDisposicion And objRows("LastView") = "1" Then
                            EstablecerLastView(0)
                            Exit For
                        End If
                    Next
                End If

                ' The filter is built from the integer ID, so ID 7 gives "IDDisposicion=7".
                rows_sel = dt_tempData.Select("IDDisposicion=" + i_IDDisposicion.ToString)

                If rows_sel.Length > 0 Then
                    ' Only the first matching layout row is removed here, while all matching
                    ' window rows are removed below.
                    simpleRow = rows_sel(0)
                    dt_tempData.Rows.Remove(simpleRow)

                    dt_tempData = XML_dsDisposiciones.Tables("Ventanas")


                    rows_sel = dt_tempData.Select("IDDisposicion=" + i_IDDisposicion.ToString)

                    ' Select returns an array of rows rather than a live view, so removing those
                    ' rows from the table while looping over the array does not disturb the loop.
                    For Each simpleRow In rows_sel
                        dt_tempData.Rows.Remove(simpleRow)
                    Next

                    ''Guarda la nueva estructura XML
                    XML_GuardaDisposiciones_Completas()



                    ' The deleted layout no longer exists, so the combo falls back to the unsaved
                    ' view.
                    Me.beiDisposiciones.EditValue = "0"
                End If
            End If
        Else
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoSePuedeEliminarVista, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub bbiOpcionesGenerales_MostrarSelectorGraficos_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiOpcionesGenerales_MostrarSelectorGraficos.ItemClick
        ' The panel's visibility follows the button's checked (Down) state, and the caption then
        ' switches between the hide and show texts.
        Me.grpAdministracion.Visible = Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Down

        If Me.grpAdministracion.Visible Then
            Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Caption = My.Resources.GUI.ITEMCAPTION_SelectorDeGraficos_Ocultar
        Else
            Me.bbiOpcionesGenerales_MostrarSelectorGraficos.Caption = My.Resources.GUI.ITEMCAPTION_SelectorDeGraficos_Mostrar
        End If
    End Sub

    Private Sub spcSplitter_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles spcSplitter.MouseDoubleClick
        ' Going through PerformClick keeps the button state, the panel visibility and the caption
        ' in step, instead of toggling the panel directly.
        Me.bbiOpcionesGenerales_MostrarSelectorGraficos.PerformClick()
    End Sub

    Private Sub beiDisposiciones_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles beiDisposiciones.EditValueChanged
        ' This keeps EditValue from ever being Nothing, so code such as the delete handler's
        ' IsNumeric check sees the unsaved view instead.
        If fMainForm.beiDisposiciones.EditValue Is Nothing Then
            fMainForm.beiDisposiciones.EditValue = "0"
        End If
    End Sub
#End Region

#Region "Panel Monitor"
    ''' <summary>
    ''' Each click opens a new monitor panel with the next number. For example, the third panel
    ''' since the last CerrarVista gets PanelNumber 3 and is stored under the key "3".
    ''' </summary>
    Private Sub bbiPanelMonitor_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPanelMonitor.ItemClick
        Dim xfrmNP As New xfrmPanelMonitor
        iPanelesMonitor += 1

        xfrmNP.PanelNumber = iPanelesMonitor

        ' Collection keys must be unique. The counter and the collection are only reset together
        ' in CerrarVista, so the numbering starts again at 1 only once the collection is empty.
        cllPanelesMonitor.Add(xfrmNP, CStr(iPanelesMonitor))
        xfrmNP.Show()
    End Sub

    Private Sub frmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        ' Every drag over the form reports a Move effect, whatever data it carries.
        e.Effect = DragDropEffects.Move
    End Sub
#End Region

#Region "Apertura y Cierre de Vistas"


    ''' <summary>
    ''' Restores the default cursor and raises monitor panels first, then MDI children, and the main
    ''' form last, so the main form ends on top.
    ''' </summary>
    Public Sub VentanasAlFrente()
        For Each xfrmPM As DevExpress.XtraEditors.XtraForm In cllPanelesMonitor
            xfrmPM.Cursor = Cursors.Default
            xfrmPM.BringToFront()
        Next

        For Each xfrmRX As DevExpress.XtraEditors.XtraForm In Me.MdiChildren
            xfrmRX.Cursor = Cursors.Default
            xfrmRX.BringToFront()
        Next

        Me.BringToFront()
    End Sub

    Private Sub bbiCerrarVista_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCerrarVista.ItemClick
        CerrarVista()
    End Sub


    ''' <summary>
    ''' Tears down the whole current view. It resets the layout combo, closes every form in the
    ''' three tracking collections and replaces each collection with a new empty one, resets the
    ''' panel counter, clears the stored last view and expands the ribbon.
    ''' </summary>
    Public Sub CerrarVista()
        'Se pone en el combo de Disposiciones el valor 0 (= Vista No Guardada)

        fMainForm.beiDisposiciones.EditValue = "0"

        For Each xfrmPM As xfrmPanelMonitor In cllPanelesMonitor
            xfrmPM.Close()
        Next

        ' The collection is replaced after the loop instead of emptied inside it, because removing
        ' items while enumerating would break the For Each.
        cllPanelesMonitor = New Collection
        iPanelesMonitor = 0

        'Cerrar Gráficos y sus datos (usr  tab)
        For Each xfrmX As DevExpress.XtraEditors.XtraForm In cllFormsAbiertos
            xfrmX.Close()
        Next

        cllFormsAbiertos = New Collection

        'Cerrar otros Forms No Vinculados (usr_uExtra)
        For Each xfrmX As DevExpress.XtraEditors.XtraForm In cllFormsAbiertos_OtrosNoVinculados
            xfrmX.Close()
        Next

        cllFormsAbiertos_OtrosNoVinculados = New Collection

        EstablecerLastView(0)
        RibbonControl.Minimized = False


    End Sub

    ''' <summary>
    ''' Fills the client, grouping ID and grouping name from the current panel selection, then calls
    ''' the full overload. If they stay at their 0 and empty defaults, the full overload opens
    ''' nothing.
    ''' </summary>
    Public Sub AbrirFormDesdeRibbon(ByVal sTipo As String, ByVal sTituloDeVentana As String)
        ' Without a connection the command quietly does nothing.
        If Not fMainForm.EXISTE_CONEXION() Then Exit Sub

        Dim iIDCliente, iIDAgrupacion As Integer
        Dim sAgrupacion As String

        iIDCliente = 0
        iIDAgrupacion = 0
        sAgrupacion = ""

        PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

        AbrirFormDesdeRibbon(iIDCliente, iIDAgrupacion, sAgrupacion, sTipo, sTituloDeVentana)
    End Sub

    ''' <summary>
    ''' Opens or reactivates a chart window. The type is trimmed and upper-cased, and a key
    ''' "client:grouping;TYPE" is built from it. If a form with that key is already tracked, it is
    ''' shown and brought forward; otherwise a wait dialog appears and the matching GRA_ routine
    ''' creates the window. Unrecognised types open nothing.
    ''' </summary>
    Public Sub AbrirFormDesdeRibbon(ByVal iIDCliente As Integer, ByVal iIDAgrupacion As Integer, ByVal sAgrupacion As String, ByVal sTipo As String, ByVal sTituloDeVentana As String)
        If Not fMainForm.EXISTE_CONEXION() Then Exit Sub

        Dim sTablaDispositivos, sEntidad As String

        sEntidad = ""
        sTablaDispositivos = "-"

        ' The counter grows on every call that passes the connection check, even when no window
        ' opens, and gives the weekly variants unique keys.
        iContadorVentanas += 1

        sTipo = sTipo.Trim.ToUpper

        ' Client ID, grouping ID and grouping name are all required; if any is missing, nothing
        ' happens.
        If iIDCliente > 0 And iIDAgrupacion > 0 And sAgrupacion <> "" Then

            If iIDCliente > 0 Then
                sTablaDispositivos = fMainForm.ClienteSeleccionado_Nombre()
            End If


            If iIDAgrupacion > 0 Then

                ' For example, client 12, grouping 5 and type " acum " give "12:5;ACUM".
                Dim sKey As String = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";" & sTipo
                Dim xfrmX As DevExpress.XtraEditors.XtraForm

                xfrmX = Nothing
                Dim bAbiertoYaUnaVentana As Boolean = False

                ' "UNIT" windows are looked up in cllFormsAbiertos, and every other type in
                ' cllFormsAbiertos_OtrosNoVinculados.
                If sTipo <> "UNIT" AndAlso cllFormsAbiertos_OtrosNoVinculados.Contains(sKey) Then
                    bAbiertoYaUnaVentana = True
                    xfrmX = cllFormsAbiertos_OtrosNoVinculados(sKey)
                ElseIf sTipo = "UNIT" AndAlso cllFormsAbiertos.Contains(sKey) Then
                    bAbiertoYaUnaVentana = True
                    xfrmX = cllFormsAbiertos(sKey)
                End If

                If bAbiertoYaUnaVentana Then
                    ' A failure while re-showing a stored form is logged with DBG_Excepcion and
                    ' not rethrown.
                    Try
                        xfrmX.Show()
                        xfrmX.BringToFront()
                    Catch ex As Exception
                        DBG_Excepcion(True, "frmMain", "AbrirFormDesdeRibbon", "1", "", ex.Message)
                    End Try
                Else
                    WAIT_Show()
                    ' The Finally block guarantees that WAIT_Close runs even when a GRA_ routine
                    ' throws, and the exception still reaches the caller.
                    Try
                    ' This is the default title from the grouping and the caller's title; several
                    ' cases below replace it with a fixed resource caption.
                    sEntidad = TituloMDI(sAgrupacion, sTituloDeVentana)

                    Select Case sTipo
                        Case "ALERTQH"
                            GRA_ALERTQH(sKey, iIDCliente, sTablaDispositivos, sEntidad, Me)

                        Case "ADMIN_ALERTQH"
                            GRA_ADMIN_ALERTASQH(sKey, cAppConfig.ID, sEntidad, Me, iIDCliente)

                        Case "ALERT"
                            'Globales admin
                            GRA_ALERT(sKey, iIDAgrupacion, sAgrupacion, sEntidad, Me)

                        Case "ACUM"
                            GRA_ACUM(sKey, iIDAgrupacion, sEntidad, Me)

                        Case "MYM"
                            ' Both MYM variants share one routine and differ only in the last
                            ' argument, "ELEC" or "2TR".
                            GRA_MYM(sKey, iIDAgrupacion, sEntidad, Me, "ELEC")

                        Case "MYM_2TR"
                            GRA_MYM(sKey, iIDAgrupacion, sEntidad, Me, "2TR")

                        Case "ENTREFECHAS"
                            GRA_ENTREFECHAS(sKey, iIDAgrupacion, sEntidad, Me)

                        Case "QHSEMANAL"
                            ' The weekly variants append "|" and the counter, so counter 8 gives
                            ' "12:5;QHS|8". Each open therefore gets a distinct key and repeated
                            ' opens create new windows, whereas other types receive the shared key
                            ' checked above.
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHS" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EnergiaActiva)

                            GRA_QHSEMANA(sKey, iIDAgrupacion, sEntidad, Me)


                        Case "QHSEMANAL_LB"
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHS_LB" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EnergiaActiva)

                            GRA_QHSEMANA_LB(sKey, iIDAgrupacion, sEntidad, Me)

                        Case "QHSEMANAL_PREDICCION"
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHS_PS" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_PrediccionSemanal)

                            GRA_QHSEMANA_PREDICCIONSEMANAL(sKey, iIDAgrupacion, sEntidad, Me)

                        Case "DETALLESPORAGRUPACION"
                            GRA_DetallesPorAgrupacion(sKey, iIDAgrupacion, sEntidad, sAgrupacion, Me)

                        Case "QHSEMANAL_RAP_PAP"
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHSAP" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EnergiaAparente)

                            ' The three RAP cases share GRA_QHSEMANA_RAP and differ only in key
                            ' tag, caption and TipoVariable.
                            GRA_QHSEMANA_RAP(sKey, iIDAgrupacion, sEntidad, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaAparente)

                        Case "QHSEMANAL_RAP_PRE"
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHSRE" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_EnergiaReactiva)

                            GRA_QHSEMANA_RAP(sKey, iIDAgrupacion, sEntidad, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.EnergiaReactiva)

                        Case "QHSEMANAL_RAP_PHI"
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";QHSPH" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_CosenoDePHI)

                            GRA_QHSEMANA_RAP(sKey, iIDAgrupacion, sEntidad, Me, sxfrQH_QH_RAP_Semanal.TipoVariable.CosenoPHI)

                        Case "DESVIACION_X_AGRUPACION"
                            ' This case passes the client ID rather than the grouping ID and uses
                            ' a client-level title.
                            sKey = iIDCliente.ToString & ":" & iIDAgrupacion.ToString & ";DESV" & "|" & iContadorVentanas.ToString
                            sEntidad = TituloMDI_Cliente(My.Resources.GUI.FORMCAPTION_DesviacionesPorAgrupacion)

                            GRA_DESVIACION_X_AGRUPACION(sKey, iIDCliente, sEntidad, Me)

                        Case "EXTRACCIONDEDATOS"
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_ExtraccionDeDatos)

                            GRA_EXTRACCIONDEDATOS(sKey, iIDAgrupacion, sEntidad, Me, iIDCliente, sAgrupacion)

                        Case "ASISTENTEMODELOS"
                            sEntidad = TituloMDI(sAgrupacion, My.Resources.GUI.FORMCAPTION_ConsumoEntreFechas)

                            GRA_ASISTENTEMODELOS(sKey, iIDAgrupacion, sEntidad, Me, iIDCliente, sAgrupacion)

                        Case "PRUEBAS"
                            GRA_PRUEBAS(sKey, iIDAgrupacion, sEntidad, Me, iIDCliente, sAgrupacion)

                    End Select

                    Finally
                        WAIT_Close()
                    End Try
                End If

            End If
        End If

    End Sub
#End Region

#Region "Funciones de cambio en selector (OnChange) y auxiliares"

    ''' <summary>
    ''' Reacts to a new grouping selection and marks the measurement as a grouping. Only when
    ''' RECARGAR_AGRUPACION is set does it save iLL_Top, clear the measurements panel and, for ELEC
    ''' rows, optionally reload yearly forecasts, set TipoDeMedicion with device 0 and the grouping
    ''' ID, hide the fiscal-meter button and rebuild links. The cursor reset at the end runs either
    ''' way.
    ''' </summary>
    Private Sub AgrupacionCambiada(ByVal bRecargaDatos As Boolean)
        TipoDeMedicion.QueEs = ENUM_AgrupacionOMedidor.Agrupacion

        If RECARGAR_AGRUPACION Then
            iLL_Top_PorAgrupacion = iLL_Top
            Me.Cursor = Cursors.WaitCursor

            If bRecargaDatos Then
                ' The totals show "-" until new data arrives, and DoEvents repaints the labels
                ' before the slower work starts.
                Me.lblGasto_NOProductivo.Text = "-"
                Me.lblGasto_Productivo.Text = "-"
                Me.lblGasto_TOTAL.Text = "-"

                Application.DoEvents()
            End If

            Me.scrGRP_Mediciones.Controls.Clear()
            Application.DoEvents()

            Dim row_sel As DataRowView
            row_sel = SELECCION

            If Not row_sel Is Nothing Then
                If row_sel("TipoLectura") = "ELEC" Then
                    If bRecargaDatos Then
                        CargaConsumosAnualesPrevistos()
                    End If

                    Dim iIDCliente As Integer
                    Dim iIDAgrupacion As Integer
                    Dim sAgrupacion As String

                    iIDCliente = 0
                    iIDAgrupacion = 0
                    sAgrupacion = ""

                    PNL_AgrupacionYClienteSeleccionados(iIDCliente, iIDAgrupacion, sAgrupacion)

                    ' Device 0 together with the grouping ID sets the measurement as
                    ' grouping-level; MedidorCambiado does the reverse.
                    TipoDeMedicion.Establecer(Me, 0, iIDAgrupacion, False)

                    Dim bEsContadorFiscal As Boolean = False


                    bbiContadorFiscal.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

                    If iIDCliente > 0 Then

                        Dim eTipoCliente As enTipoDeCliente = enTipoDeCliente.INI
                        Dim sTipoCliente_str As String = row_sel("TipoCliente")


                        ' Mapping example: " pro " gives PRO, "ADV" gives ADV, and anything else,
                        ' including empty, gives INI.
                        Select Case row_sel("TipoCliente").ToString.Trim.ToUpper
                            Case "PRO"
                                eTipoCliente = enTipoDeCliente.PRO
                            Case "ADV"
                                eTipoCliente = enTipoDeCliente.ADV
                            Case Else
                                eTipoCliente = enTipoDeCliente.INI
                        End Select

                        ' IsNothing on an enum value is False, so this condition holds and the
                        ' links are rebuilt whenever a client is selected.
                        If IsNothing(eTipoCliente) = False Then
                            LINKS_GRP_CrearLinks(eTipoCliente, False)
                        End If
                    End If
                End If
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reacts to a new meter selection and marks the measurement as a meter. It reads the device ID
    ''' from the selected row, takes the client from the client combo and maps the tier, defaulting
    ''' to INI when there is no client. For ELEC rows it optionally reloads forecasts, shows and
    ''' enables the fiscal-meter button only for fiscal meters, and sets TipoDeMedicion with the
    ''' device ID and grouping 0.
    ''' </summary>
    Private Sub MedidorCambiado(ByVal bRecargaDatos As Boolean)
        TipoDeMedicion.QueEs = ENUM_AgrupacionOMedidor.Medidor

        Me.Cursor = Cursors.WaitCursor
        Dim row_sel As DataRowView
        row_sel = SELECCION

        If Not row_sel Is Nothing Then
            Dim iDispositivo As Integer = row_sel("IDDispositivo")
            Dim sMedicion As String = row_sel("NombreMedicion")
            Dim iIDCliente As Integer

            iIDCliente = 0

            iIDCliente = ObtenerDelComboClientes_ID()
            Dim eTipoCliente As enTipoDeCliente = enTipoDeCliente.INI
            Dim sTipoCliente_str As String

            If iIDCliente > 0 Then
                sTipoCliente_str = row_sel("TipoCliente")

                Select Case row_sel("TipoCliente").ToString.Trim.ToUpper
                    Case "PRO"
                        eTipoCliente = enTipoDeCliente.PRO
                    Case "ADV"
                        eTipoCliente = enTipoDeCliente.ADV
                    Case Else
                        eTipoCliente = enTipoDeCliente.INI
                End Select
            End If

            ' The temperature query group is hidden on every meter change, whatever the reading
            ' type.
            rpggConsultaPorMedidorTemperatura.Visible = False

            If row_sel("TipoLectura") = "ELEC" Then
                If bRecargaDatos Then
                    CargaConsumosAnualesPrevistos()
                End If

                Dim bEsContadorFiscal As Boolean = False

                bEsContadorFiscal = ObtenerDelComboMedidores_EsContadorFiscal()

                If bEsContadorFiscal Then
                    bbiContadorFiscal.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    bbiContadorFiscal.Enabled = True
                Else
                    bbiContadorFiscal.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                End If


                TipoDeMedicion.Establecer(Me, iDispositivo, 0, False)
            End If

            ' As in AgrupacionCambiada, this condition holds, so meter links are rebuilt on every
            ' selection, here with True as the second argument.
            If IsNothing(eTipoCliente) = False Then
                LINKS_MED_CrearLinks(eTipoCliente, True)
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

#End Region
End Class
