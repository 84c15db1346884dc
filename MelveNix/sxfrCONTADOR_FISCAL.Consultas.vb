' Queries one meter device's data and shows it in grids, either as closures and load curves over a
' chosen run of days or as the load curves of one selected fiscal closure. For the date range, the
' click handler gets the device id and opens a wait window, then Consultar_Temporal clears the
' grids and calls Consultar_Temporal_ObtenerDatos. That method calls
' GET_CFISC_Dispositivo_DesdeHasta first for the closure and then for the curves, passing along
' the closure's billing-start date. For fiscal closures, a change in the device combo stores
' _IDDispositivo and reloads the closure list, gated by the ACTUALIZAR_COMBO_DISPOSITIVO flag.
' Load sets the defaults and clears bINICIANDO last.
#Region "Imports"

Imports System.Xml

Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.DXErrorProvider
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Columns

#End Region 'Imports

Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Declaraciones"

    ' Clientes

    ' Cuadros con las cada uno de les opciones

#End Region 'Declaraciones

#Region "TEMPORAL"

    ''' <summary>
    ''' Returns True for any positive device id and gives its tables back through the two ByRef
    ''' arguments. A zero or negative id shows an error and returns False, leaving both arguments
    ''' untouched.
    ''' </summary>
    Private Function Consultar_Temporal_ObtenerDatos(ByVal iIDDispositivo As Integer, ByRef dtCierre As DataTable, ByRef dtCurvas As DataTable) As Boolean
        Consultar_Temporal_ObtenerDatos = False
        If iIDDispositivo > 0 Then
            Dim bQH As Boolean
            Dim dDesdeDia As Date
            Dim dHastaDia As Date
            Dim iNumDias As Integer
            Dim dINICIO As Date
            Dim cTipoCurva As String
            Dim cINICIO As String

            ' D=Desde
            dDesdeDia = dteDesde.DateTime.Date

            ' The spinner counts days including the first one, so it becomes an offset of one
            ' less: 7 gives 6, and 1 gives 0, which makes Desde and Hasta the same day. Values
            ' below 1 are clamped to a zero offset.
            iNumDias = CType(speNumDias.Value - 1, Integer)
            If iNumDias < 0 Then
                iNumDias = 0
            End If

            ' Hasta is a whole date that is part of the range, not an exclusive end.
            dHastaDia = dDesdeDia.AddDays(iNumDias)

            bQH = False


            ' S/ si es H. ó Q.H.
            Me.Cursor = Cursors.WaitCursor
            ' Only the exact value "QH" selects quarter-hour data. Any other value of the radio
            ' group means hourly.
            If rgpTEMPORAL_PeriodoHorario.EditValue = "QH" Then
                bQH = True
            End If
            ' The closure query is made first because its first row supplies the billing start
            ' that the curve query needs.
            dtCierre = GET_CFISC_Dispositivo_DesdeHasta(iIDDispositivo, dDesdeDia, dHastaDia, "CIERRE", "")

            ' Localizo el valor de INICIO del principio del mes
            If Not dtCierre Is Nothing Then
                ' This is the fallback when there are no rows or INICIOFACTURACION is not a date.
                ' In that case the curve query receives the formatted minimum date rather than an
                ' empty string.
                dINICIO = #1/1/0001#

                If Not dtCierre Is Nothing AndAlso dtCierre.Rows.Count <> 0 _
                    AndAlso IsDate(dtCierre.Rows(0)("INICIOFACTURACION")) Then
                    dINICIO = dtCierre.Rows(0)("INICIOFACTURACION")
                End If

                ' CURVAS
                cTipoCurva = "CURVAS"
                ' "QH" selects "CURVAS", and any other value selects "CURVAS_H".
                If Not bQH Then
                    cTipoCurva = "CURVAS_H"
                End If


                cINICIO = ""
                If Not IsNothing(dINICIO) Then
                    ' The start is passed as text in year-month-day form.
                    cINICIO = dINICIO.ToString("yyyy-MM-dd")
                End If

                ' PARA CIERRE 3CX y lo demás el 209
                dtCurvas = GET_CFISC_Dispositivo_DesdeHasta(iIDDispositivo, dDesdeDia, dHastaDia, cTipoCurva, cINICIO)

                ' The cursor is reset here only on this path. Consultar_Temporal resets it again
                ' afterwards in every case.
                Me.Cursor = Cursors.Default

            End If

            ' This returns True for any positive id, even when the closure query gave Nothing. In
            ' that case dtCurvas keeps the Nothing the caller passed in.
            Consultar_Temporal_ObtenerDatos = True
        Else
            ' Closes the wait window that the click handler opened, before the error box is shown.
            WAIT_Close()
            Beep()
            XtraMessageBox.Show("No se ha seleccionado un dispositivo para consultar sus datos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function

    Private Sub Consultar_Temporal(ByVal iIDDispositivo As Integer)
        If iIDDispositivo > 0 Then
            Dim bQH As Boolean
            Dim dtCierre As DataTable
            Dim dtCurvas As DataTable

            Me.Cursor = Cursors.WaitCursor


            ' S/ si es H. ó Q.H.
            bQH = False
            If rgpTEMPORAL_PeriodoHorario.EditValue = "QH" Then
                bQH = True
            End If

            ' Both grids are emptied first, so a query that returns nothing leaves no data from an
            ' earlier device on screen.
            grdTEMPORAL_Cierre.DataSource = Nothing
            grdTEMPORAL_Curvas.DataSource = Nothing

            ' Solo puede tener UN DISPOSITIVO PARA DESCARGAR
            DispositivoUnico(True)

            sbtAñadirDispositivo_Temporal.Enabled = True


            dtCierre = New DataTable
            ' dtCurvas starts as Nothing so that the curve grid is bound only when the curve query
            ' actually ran. The new dtCierre is replaced by whatever the query returns.
            dtCurvas = Nothing

            ' Lo consulto de la BBDD en la tablas de CierreCFiscal CierresHoria I <> '#'
            If Consultar_Temporal_ObtenerDatos(iIDDispositivo, dtCierre, dtCurvas) Then
                grdTEMPORAL_Cierre.DataSource = dtCierre
                If Not IsNothing(dtCierre) Then
                    If dtCierre.Rows.Count > 0 Then
                        ' FECHALECTURA is hidden directly. The next two columns are hidden inside
                        ' Try blocks, so a result that lacks them leaves the grid as it is instead
                        ' of raising.
                        grvTEMPORAL_Cierre.Columns.Item("FECHALECTURA").Visible = False
                        Try
                            grvTEMPORAL_Cierre.Columns.Item("INICIOFACTURACION").Visible = False
                        Catch ex As Exception

                        End Try
                        Try
                            grvTEMPORAL_Cierre.Columns.Item("CODPARTICIPANTE").Visible = False
                        Catch ex As Exception

                        End Try

                        grvTEMPORAL_Cierre.BestFitColumns()

                    End If
                End If
                ' Lets the closure grid paint before the curve grid is bound.
                Application.DoEvents()

                If Not dtCurvas Is Nothing Then
                    grdTEMPORAL_Curvas.DataSource = dtCurvas
                    ' CUPS is hidden only when curves exist, since a Nothing table has no columns.
                    grvTEMPORAL_Curvas.Columns.Item("CUPS").Visible = False
                    grvTEMPORAL_Curvas.BestFitColumns()
                End If

                ' Botón para exportar
                sbtExportarTodos.Enabled = True

                Application.DoEvents()

            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub

#End Region 'TEMPORAL

#Region "FISCALES"

    Private Sub Consultar_Fiscales(ByVal iIDDispositivo As Integer)
        Const cBD_cierres_fiscales As String = "CIERRE_FISCAL"
        Const cBD_curvas As String = "CURVAS"
        Const cBD_curvas_h As String = "CURVAS_H"

        If iIDDispositivo > 0 Then
            Dim dIDFISCAL As Date

            Dim bQH As Boolean
            Dim dtCierre As DataTable
            Dim dt As DataTable
            Dim cCurvas As String

            ' The date of the closure chosen in the list is used as both the start and the end of
            ' the closure query.
            dIDFISCAL = CierreSeleccionado()

            bQH = False

            '0 = Todos
            If iIDDispositivo >= 0 Then

                Me.Cursor = Cursors.WaitCursor

                ' S/ si es H. ó Q.H.
                If rgpPeriodoHorario.EditValue = "QH" Then
                    bQH = True
                End If

                ' CIERRES ( ¿Horas /Quince minutos? ) POR EL PERIODO
                ' Consultar el cierre

                grdCFISC_Cierre.DataSource = Nothing
                grdCFISC_Curvas.DataSource = Nothing

                dtCierre = Nothing
                ' The closure table is read from CIERRE_FISCAL for that single date. An empty
                ' string is passed as the last argument here, unlike the temporal curve query.
                dtCierre = GET_CFISC_Dispositivo_DesdeHasta(iIDDispositivo, dIDFISCAL, dIDFISCAL, cBD_cierres_fiscales, "")
                If Not dtCierre Is Nothing Then
                    grdCFISC_Cierre.DataSource = dtCierre
                    grvCFISC_Cierre.Columns.Item("FECHALECTURA").Visible = False
                    Try
                        grvCFISC_Cierre.Columns.Item("INICIOFACTURACION").Visible = False
                    Catch ex As Exception

                    End Try
                    Try
                        grvCFISC_Cierre.Columns.Item("CODPARTICIPANTE").Visible = False
                    Catch ex As Exception

                    End Try

                    grvCFISC_Cierre.BestFitColumns()

                    ' Curves are loaded only when the closure has at least one row. Its first row
                    ' supplies the period.
                    If dtCierre.Rows.Count > 0 Then
                        Dim dFInicio As Date
                        Dim dFin As Date
                        ' Cargamos las curvas de carga
                        dFInicio = dtCierre.Rows(0).Item("FECHAINICIO")
                        dFin = dtCierre.Rows(0).Item("FECHAFIN")
                        ' FECHAFIN is pulled back one day when it lies after FECHAINICIO. For
                        ' example, a closure from the first of one month to the first of the next
                        ' gives curves up to the last day of the first month. A closure whose
                        ' start equals its end is used unchanged.
                        If dFin > dFInicio Then
                            dFin = dFin.AddDays(-1)
                        End If

                        ' PARA CIERRE 3CX y lo demás el 209
                        cCurvas = cBD_curvas
                        If Not bQH Then
                            cCurvas = cBD_curvas_h
                        End If

                        ' The curve grid is bound even when this returns Nothing, which clears it.
                        dt = GET_CFISC_Dispositivo_DesdeHasta(iIDDispositivo, dFInicio, dFin, cCurvas, "")

                        grdCFISC_Curvas.DataSource = dt
                        If Not dt Is Nothing Then
                            grvCFISC_Curvas.Columns.Item("CUPS").Visible = False
                            grvCFISC_Curvas.BestFitColumns()
                        End If

                    End If

                End If
                Me.Cursor = Cursors.Default
            ElseIf iIDDispositivo = 0 Then
                WAIT_Close()
                Beep()
                XtraMessageBox.Show("No se ha seleccionado un dispositivo para consultar sus datos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

#End Region 'FISCALES

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Instauro el RIBBON de CONSULTAS
        fMainForm.Ribbon_VentanaConsulta()

    End Sub

    Private Sub sxfrCONTADOR_FISCAL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Poner el ToolTip al panel para moverlo
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)

        ' toolTip de ayuda
        PonToolFadeButton(ToolTipController1, btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)


        ' The client id is derived from m_Key, replacing any value set earlier through IDCliente.
        Me.m_IDCliente = ObtenerIDClienteDelKEY(Me.m_Key)

        ' The range starts from the value that DamePrimeroOUltimo_DeMes gives for the current time
        ' with True, and covers seven days by default. PonHasta runs after both values are set.
        dteDesde.EditValue = DamePrimeroOUltimo_DeMes(Now, True)
        speNumDias.Value = 7

        PonHasta()

        ' Setting the flag to True before the clients load lets the device combo's change handler
        ' react to the values filled in.
        Me.ACTUALIZAR_COMBO_DISPOSITIVO = True
        ObtenerClientes()

        ' RUTA DE EXPORTACIÓN
        Me.txtGuardarRutaExportacion.Text = cAppConfig.RutaCierres
        ' P1 export turns off the XML curve option, and XML export turns it on. The checkbox value
        ' still comes from the configuration either way.
        If cAppConfig.EXPORT_P1 Then
            Me.rgpFormatoFichero.EditValue = "P1"
            Me.chkXML_ExportarCurvas.Enabled = False
        Else
            Me.rgpFormatoFichero.EditValue = "XML"
            Me.chkXML_ExportarCurvas.Enabled = True
        End If

        Me.chkXML_ExportarCurvas.Checked = cAppConfig.EXPORT_XMLExportarCurvas


        ' Cleared last, so any code that checks bINICIANDO sees the form as still loading until
        ' every default above is in place.
        bINICIANDO = False

    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on the fbMDI panel starts a move drag that carries the whole form.
        DoDragDrop(Me, DragDropEffects.Move)
    End Sub


    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects the super tooltip built in Load through PonToolFadeButton, with its title at
        ' item 0 and its text at item 1. Any other layout fails the casts.
        Dim sTip As SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim item As ToolTipItem
        Dim si As ToolTipTitleItem = DirectCast(sTip.Items(0), ToolTipTitleItem)
        item = DirectCast(sTip.Items(1), ToolTipItem)
        ToolTipController1.ShowHint(item.Text, si.Text)
    End Sub


    Public Property IDCliente() As Integer
        Get
            Return Me.m_IDCliente
        End Get
        Set(ByVal value As Integer)
            Me.m_IDCliente = value
        End Set
    End Property

    Private Sub sxfrFORM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Valor por defecto
        Dim color_linea_titulo As Color
        Dim color_titulo As Color = fMainForm.lnkTituloColor.ForeColor

        ' Two named skins override the title colour taken from the main form.
        If mdlGUI.SKIN_ACTUAL = "Office 2010 Black" Then
            color_titulo = Color.Black
        ElseIf mdlGUI.SKIN_ACTUAL = "Pumpkin" Then
            color_titulo = Color.White
        End If

        color_linea_titulo = fMainForm.lblTextoColor.ForeColor

        'Linea del título

        lblCaption.ForeColor = color_titulo


    End Sub

    Private Sub sbtConsultar_Temporal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtConsultar_Temporal.Click
        Dim iIDDispositivo As Integer
        ' The id is read before the wait window opens and is used as it is, even if it is zero.
        iIDDispositivo = DameIDDispositivo_Y_Conexion_Temporal()

        WAIT_Show("Cargando CIERRES y CURVAS")

        Consultar_Temporal(iIDDispositivo)

        ' cuento los dispositivos seleccionados
        cllDispositivos_CONTADOROFICIAL_TEMPORAL = New Collection()
        ' The collection is rebuilt with only this device, keyed by its id as text, which matches
        ' the count label being set to 1.
        cllDispositivos_CONTADOROFICIAL_TEMPORAL.Add(iIDDispositivo, iIDDispositivo.ToString, Nothing, Nothing)

        ' Pongo el número
        lblCuenta_Temporal.Text = "1"

        WAIT_Close()


    End Sub

    Private Sub cmbDispositivos_Fiscales_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDispositivos_Fiscales.EditValueChanged
        ' Como no quiero autorrellenar ni que lo indentifique, lo hago a mano
        ComboModificado_Fiscales()

    End Sub

    Private Sub ComboModificado_Fiscales()
        ' When a caller has set the flag to False, this event does nothing. The flag is then set
        ' back to True at the end, so exactly one change is skipped.
        If Me.ACTUALIZAR_COMBO_DISPOSITIVO Then
            Dim dtCodigos As DataTable = Nothing

            Try
                ' Verifico que se ha puesto en modo AUTO, pues cambio en el FilterCriteria
                dtCodigos = DirectCast(cmbDispositivos_Fiscales.Properties.DataSource, DataTable)
            Catch ex As Exception
                dtCodigos = New DataTable()
            End Try

            If dtCodigos.Rows.Count > 0 Then
                If cmbDispositivos_Fiscales.ItemIndex >= 0 Then
                    Dim DR As DataRowView

                    DR = cmbDispositivos_Fiscales.GetSelectedDataRow()
                    Try
                        ' If the row has no IDDispositivo field, the error is ignored and the
                        ' previous _IDDispositivo is kept and shown.
                        Me._IDDispositivo = DR("IDDispositivo")
                    Catch ex As Exception

                    End Try
                    Me.lblID_FISCAL.Text = Me._IDDispositivo.ToString

                    ' Borrar mis datos
                    grdCFISC_Cierre.DataSource = Nothing
                    grdCFISC_Curvas.DataSource = Nothing
                    ' The grids are cleared before the closure list reloads, so curves from the
                    ' old device are not shown alongside closures of the new one.
                    ObtenerCierresFiscales()

                End If
            Else
                Me.lblID_FISCAL.Text = "---"
            End If
        End If
        Me.ACTUALIZAR_COMBO_DISPOSITIVO = True
    End Sub

End Class
