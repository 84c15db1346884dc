''' <summary>
''' Shows the energy consumption of one of a client's devices over a period that starts on a chosen
''' date and runs for a chosen number of days. The Load handler sets default dates and fills the
''' device list while bINICIANDO is true, then clears the flag and runs Consultar. Consultar fetches
''' a per-day-and-period detail table, a per-period summary and a monthly history, and binds the
''' first two to grids. For zone BAJACALIFORNIASUR it also builds a ctlOtrosConcepto_BCS control
''' from the summary and a day-by-period cost table. Group rows of the detail grid are custom drawn,
''' with each group summary placed under its own column.
''' </summary>
Public Class sxfrConsumo_PorDispositivoYPeriodo
    ''' <summary>
    ''' Sequencing flag, true until Load finishes. ObtenerClientes does its work only while it is
    ''' true and Consultar only once it is false, so the device list is always filled before the
    ''' first query.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    ''' <summary>
    ''' Detail rows per day and period, replaced on each query and bound to grdConsumos. It is read
    ''' again to build the day-by-period cost table.
    ''' </summary>
    Private dtConsumos As New DataTable

    ''' <summary>
    ''' Holds one row per period name with sums, maximum, price and cost. It is refreshed only when
    ''' the detail query returns rows, so otherwise it keeps the previous query's contents while
    ''' grdResumen is left unbound.
    ''' </summary>
    Private dtResumen As New DataTable

    ''' <summary>
    ''' Monthly history up to the end date, refreshed under the same condition as dtResumen and
    ''' handed to the zone control.
    ''' </summary>
    Private dtConsumoPorMeses As New DataTable

    ''' <summary>
    ''' Client whose devices are listed. The Load handler replaces it with the value taken from
    ''' m_Key.
    ''' </summary>
    Private m_IDCliente As Integer = 0

    ''' <summary>
    ''' Key under which this form is registered in cllFormsAbiertos_OtrosNoVinculados. If it is left
    ''' empty, the form is never removed from that collection on close.
    ''' </summary>
    Private m_Key As String = ""

    Private iLimiteMesesAlerta As Integer = 1

    Public Property PanelNumber() As Integer = 0

    ''' <summary>
    ''' Kept up to date by PonHasta for the end-date label. Consultar recomputes its own dates from
    ''' the controls and does not read these fields.
    ''' </summary>
    Private dDESDE As Date = Now.Date
    Private dHASTA As Date = Now.Date

    ''' <summary>
    ''' A zero or negative IDCliente leaves m_IDCliente at 0. Load overwrites it in any case.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer)
        Call InitializeComponent()
        If IDCliente > 0 Then m_IDCliente = IDCliente
    End Sub
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property
    ''' <summary>
    ''' Unregisters the form only when it has a key and that key is still in the collection, so a
    ''' missing key does not raise an error.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub
    ''' <summary>
    ''' Fills the device combo for m_IDCliente, only during start-up and only when the main form
    ''' reports a connection. A Nothing response leaves the combo's previous source. Selecting row 0
    ''' gives the first Consultar a device to query.
    ''' </summary>
    Private Sub ObtenerClientes()
        If bINICIANDO = True Then
            If fMainForm.EXISTE_CONEXION = False Then
                Exit Sub
            Else
                Me.Cursor = Cursors.WaitCursor
                Dim DT_RESPUESTA As DataTable = COMM_GET_ESP_PideDispositivosPorCliente(m_IDCliente, True)
                If Not DT_RESPUESTA Is Nothing Then
                    cmbDispositivo.Properties.DataSource = DT_RESPUESTA
                    If DT_RESPUESTA.Rows.Count > 0 Then cmbDispositivo.ItemIndex = 0
                End If
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called from the device combo's change handler, but it does nothing: the detail grid is only
    ''' refreshed by Consultar.
    ''' </summary>
    Private Sub CargarDatosDispositivo(ByVal iIDDispositivo As Integer)
        'no hace falta pq ya esta cargado el grid principal
    End Sub
    ''' <summary>
    ''' Runs the query for the selected device and period. It does nothing while starting up or when
    ''' there is no connection, and it warns when no device is selected.
    ''' </summary>
    Private Sub Consultar()
        If bINICIANDO = False Then
            If fMainForm.EXISTE_CONEXION = False Then
                Exit Sub
            Else
                ' Forces a reconnection before any of the queries below.
                Call FUERZA_RECONEXION()
                ' Currency formats are reapplied on every query, so a change to
                ' FMT_FormatString_Moneda shows up on the next query.
                colCoste.DisplayFormat.FormatString = FMT_FormatString_Moneda
                colCoste.SummaryItem.DisplayFormat = FMT_FormatString_Moneda
                grvConsumos.GroupSummary("COSTE").DisplayFormat = FMT_FormatString_Moneda

                colRES_Coste.DisplayFormat.FormatString = FMT_FormatString_Moneda
                colRES_Coste.SummaryItem.DisplayFormat = FMT_FormatString_Moneda
                colRES_Precio.DisplayFormat.FormatString = FMT_FormatString_Moneda_4DEC
                colRES_Precio.SummaryItem.DisplayFormat = FMT_FormatString_Moneda_4DEC

                Dim iIDDISPOSITIVO As Integer = 0
                Dim sZONA As String
                ' With no selected row, the indexer throws. The exception is swallowed, the ID
                ' stays 0, and control falls to the warning branch.
                Try
                    iIDDISPOSITIVO = cmbDispositivo.GetSelectedDataRow()("IDDispositivo")
                Catch ex As Exception
                End Try
                ' The zone defaults to NACIONAL when there is no row or no Zona column. It is
                ' uppercased so the Select Case below matches whatever casing the data uses.
                Try
                    sZONA = cmbDispositivo.GetSelectedDataRow()("Zona").ToString.ToUpper
                Catch ex As Exception
                    sZONA = "NACIONAL"
                End Try
                If iIDDISPOSITIVO > 0 Then
                    Me.Cursor = Cursors.WaitCursor

                    ' Removes the previous zone control first, so it never lingers after a query
                    ' for a different device or zone.
                    pnlOtrosConceptos.Controls.Clear()

                    ' The end date is the start date plus the day count minus one. For example, 1
                    ' March with 7 days gives 7 March, and 1 day gives the same date twice.
                    Dim dtDESDE, dtHASTA As DateTime
                    dtDESDE = dteDesde.DateTime.Date
                    dtHASTA = dtDESDE
                    If speNumDias.Value > 1 Then
                        dtHASTA = dtHASTA.AddDays(speNumDias.Value - 1)
                    End If
                    ' Both grids are unbound before the new tables are fetched.
                    grdConsumos.DataSource = Nothing
                    grdResumen.DataSource = Nothing

                    dtConsumos = New DataTable
                    dtConsumos = COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodoYDia(iIDDISPOSITIVO, dtDESDE, dtHASTA)
                    grdConsumos.DataSource = dtConsumos

                    ' The summary and monthly history are fetched only when detail rows exist.
                    ' With no detail, grdResumen stays unbound.
                    If Not dtConsumos Is Nothing AndAlso dtConsumos.Rows.Count > 0 Then
                        dtResumen = COMM_GET_ESP_ConsumoPorDispositivo_PorPeriodo(iIDDISPOSITIVO, dtDESDE, dtHASTA)
                        grdResumen.DataSource = dtResumen

                        dtConsumoPorMeses = COMM_GET_ESP_ConsumoPorDispositivo_PorMeses(iIDDISPOSITIVO, dtHASTA)


                    End If

                    Dim dt As DataTable = Nothing
                    Dim rTemp() As DataRow
                    ' Only BAJACALIFORNIASUR builds the extra concepts panel. NACIONAL and any
                    ' other zone leave the panel empty.
                    Select Case sZONA
                        Case "NACIONAL"
                        Case "BAJACALIFORNIASUR"
                            Try
                                ' grdConsumos.DataSource is Nothing when the detail query returned
                                ' Nothing. Every failure inside this block is swallowed by the
                                ' surrounding Try, and then no panel is shown.
                                If Not grdConsumos.DataSource Is Nothing Then
                                    Dim o_CN As New ctlOtrosConcepto_BCS
                                    'y rellenarle con los datos necesarios...
                                    Dim EB_CONSUMO, EB_PRECIO, EB_IMPORTE As Double
                                    Dim EI_CONSUMO, EI_PRECIO, EI_IMPORTE As Double
                                    Dim EP_CONSUMO, EP_PRECIO, EP_IMPORTE As Double
                                    Dim DBMax, DIMax, DPMAX As Double
                                    Dim PHI As Double
                                    Dim FRM, FRI, FRB, CO2 As Double
                                    EB_CONSUMO = 0
                                    EB_PRECIO = 0
                                    EB_IMPORTE = 0

                                    EI_CONSUMO = 0
                                    EI_PRECIO = 0
                                    EI_IMPORTE = 0

                                    EP_CONSUMO = 0
                                    EP_PRECIO = 0
                                    EP_IMPORTE = 0

                                    DBMax = 0
                                    DIMax = 0
                                    DPMAX = 0

                                    FRM = 0
                                    FRI = 0
                                    FRB = 0

                                    PHI = 0
                                    CO2 = 0
                                    ' Fixed values passed unchanged to the control's FRI and FRB
                                    ' properties.
                                    FRI = 0.195
                                    FRB = 0.097

                                    ' When the detail had no rows, grdResumen is unbound and dt is
                                    ' Nothing. The Select below then throws and the outer Try
                                    ' skips the panel.
                                    dt = grdResumen.DataSource
                                    ' Takes the first summary row for each period name. A period
                                    ' with no row leaves its consumption, price, cost and maximum
                                    ' at zero.
                                    rTemp = dt.Select("NombrePeriodo='Base'")
                                    If rTemp.Length > 0 Then
                                        EB_CONSUMO = rTemp(0)("SUM_EnergiaQH")
                                        EB_PRECIO = rTemp(0)("Precio")
                                        EB_IMPORTE = rTemp(0)("Coste")
                                        DBMax = rTemp(0)("MAX_EnergiaQH")
                                    End If
                                    rTemp = dt.Select("NombrePeriodo='Intermedia'")
                                    If rTemp.Length > 0 Then
                                        EI_CONSUMO = rTemp(0)("SUM_EnergiaQH")
                                        EI_PRECIO = rTemp(0)("Precio")
                                        EI_IMPORTE = rTemp(0)("Coste")
                                        DIMax = rTemp(0)("MAX_EnergiaQH")
                                    End If
                                    rTemp = dt.Select("NombrePeriodo='Punta'")
                                    If rTemp.Length > 0 Then
                                        EP_CONSUMO = rTemp(0)("SUM_EnergiaQH")
                                        EP_PRECIO = rTemp(0)("Precio")
                                        EP_IMPORTE = rTemp(0)("Coste")
                                        DPMAX = rTemp(0)("MAX_EnergiaQH")
                                    End If
                                    '-------------------EN INTER-------------
                                    rTemp = dt.Select("NombrePeriodo='Intermedia'", "MAX_EnergiaQH DESC")
                                    If rTemp.Length > 0 Then
                                        DIMax = rTemp(0)("MAX_EnergiaQH")
                                    End If
                                    ' The descending sort means the largest MAX_EnergiaQH wins
                                    ' when several summary rows share a period name, overriding
                                    ' the first-row value read above.
                                    rTemp = dt.Select("NombrePeriodo='Punta'", "MAX_EnergiaQH DESC")
                                    If rTemp.Length > 0 Then
                                        DPMAX = rTemp(0)("MAX_EnergiaQH")
                                    End If
                                    ' Compute aggregates over all summary rows: PHI is the mean of
                                    ' the AVG_CosPHI values and CO2 is the total of the CO2
                                    ' column.
                                    PHI = dt.Compute("AVG(AVG_CosPHI)", String.Empty)
                                    CO2 = dt.Compute("SUM(CO2)", String.Empty)


                                    o_CN.INSTALACION = cmbDispositivo.Text
                                    o_CN.Desde = dtDESDE
                                    o_CN.Hasta = dtHASTA

                                    o_CN.EnergiaBase_Consumo = EB_CONSUMO
                                    o_CN.EnergiaBase_Precio = EB_PRECIO
                                    o_CN.EnergiaBase_Importe = EB_IMPORTE

                                    o_CN.EnergiaIntermedio_Consumo = EI_CONSUMO
                                    o_CN.EnergiaIntermedio_Precio = EI_PRECIO
                                    o_CN.EnergiaIntermedio_Importe = EI_IMPORTE

                                    o_CN.EnergiaPunta_Consumo = EP_CONSUMO
                                    o_CN.EnergiaPunta_Precio = EP_PRECIO
                                    o_CN.EnergiaPunta_Importe = EP_IMPORTE

                                    o_CN.DB = DBMax
                                    o_CN.DI = DIMax
                                    o_CN.DP = DPMAX

                                    o_CN.FRI = FRI
                                    o_CN.FRB = FRB

                                    o_CN.PHI = PHI
                                    o_CN.CO2 = CO2

                                    'Generar tabla de detalle dia*periodo

                                    Dim cllPeriodos As New Collection
                                    Dim oPer As clsPeriodo
                                    Dim rResumen As DataRow
                                    ' Builds the period collection keyed by name, in summary
                                    ' order. A duplicate name makes Collection.Add throw, which
                                    ' aborts the panel through the outer Try.
                                    For Each rResumen In dtResumen.Rows
                                        oPer = New clsPeriodo
                                        oPer.NombrePeriodo = rResumen("NombrePeriodo")
                                        oPer.Color = rResumen("Color")

                                        cllPeriodos.Add(oPer, oPer.NombrePeriodo)
                                    Next

                                    ' Pivot table with one row per date and one Double column per
                                    ' period. For periods Base, Intermedia and Punta, the columns
                                    ' are Fecha, GastoEn_Base, GastoEn_Intermedia and
                                    ' GastoEn_Punta.
                                    Dim dtDiaYPeriodo As New DataTable("tDiaYPeriodo")
                                    Dim dc As DataColumn = Nothing
                                    dc = New DataColumn("Fecha", GetType(DateTime))
                                    dtDiaYPeriodo.Columns.Add(dc)

                                    For Each oPer In cllPeriodos
                                        dc = New DataColumn("GastoEn_" & oPer.NombrePeriodo, GetType(Double))
                                        dtDiaYPeriodo.Columns.Add(dc)
                                    Next


                                    Dim rNewDiaYPeriodo As DataRow
                                    Dim bNewDiaYPeriodo As Boolean
                                    Dim dFecha As Date
                                    Dim rEXISTE() As DataRow
                                    Dim sWHERE As String
                                    Dim sColumnaGasto As String

                                    ' Each detail row writes its Coste into its date's row, under
                                    ' its period's column. A second detail row with the same date
                                    ' and period overwrites the value rather than adding to it. A
                                    ' period not present in the summary has no column, so the
                                    ' write throws and the whole panel is skipped.
                                    For Each rResumen In dtConsumos.Rows
                                        bNewDiaYPeriodo = False
                                        Try
                                            dFecha = rResumen("Fecha")
                                        Catch ex As Exception
                                            dFecha = Nothing
                                        End Try
                                        If Not IsNothing(dFecha) Then
                                            'comprobr si ya existe ese dia...
                                            sWHERE = "Fecha=#" & dFecha.ToString("yyyy-MM-dd") & "#"
                                            rEXISTE = dtDiaYPeriodo.Select(sWHERE)
                                            If rEXISTE.Length <= 0 Then
                                                bNewDiaYPeriodo = True
                                                rNewDiaYPeriodo = dtDiaYPeriodo.NewRow()
                                            Else
                                                rNewDiaYPeriodo = rEXISTE(0)
                                            End If

                                            sColumnaGasto = "GastoEn_" & rResumen("NombrePeriodo").ToString
                                            rNewDiaYPeriodo(sColumnaGasto) = rResumen("Coste")

                                            ' A new row is added to the table only once, after its
                                            ' first cost and its date are set. Later periods of
                                            ' the same day then update it in place.
                                            If bNewDiaYPeriodo = True Then
                                                rNewDiaYPeriodo("Fecha") = dFecha
                                                dtDiaYPeriodo.Rows.Add(rNewDiaYPeriodo)
                                            End If


                                        End If

                                    Next

                                    ' The tables and periods must be assigned before Calcula runs.
                                    ' The control is then added to the panel and docked to fill
                                    ' it.
                                    o_CN.DT_ConsumosPorDiaYPeriodo = dtDiaYPeriodo
                                    o_CN.DT_ConsumoHistoricoAnual = dtConsumoPorMeses

                                    o_CN.Periodos = cllPeriodos
                                    o_CN.Calcula()
                                    pnlOtrosConceptos.Controls.Add(o_CN)
                                    o_CN.Dock = DockStyle.Fill

                                End If
                            Catch ex As Exception
                            End Try
                        Case Else
                    End Select

                    Me.Cursor = Cursors.Default
                Else
                    ' Reached when no device ID could be read from the combo.
                    Beep()
                    DevExpress.XtraEditors.XtraMessageBox.Show("No se ha seleccionado un dispositivo para consultar sus datos", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        End If
    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation lets the main form update its ribbon for this window.
        Call fMainForm.Ribbon_VentanaConsulta()
    End Sub
    Private Sub sxfrConsumo_PorDispositivoYPeriodo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The order matters. Setting dteDesde fires its change handler, which caps speNumDias by
        ' the month length before the default of 7 is set. Devices must be loaded while bINICIANDO
        ' is still true, and only after clearing it can Consultar run.
        Call PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        Call PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)
        dteDesde.EditValue = DamePrimeroOUltimo_DeMes(Now, True)
        speNumDias.Value = 7
        Call ObtenerClientes()

        bINICIANDO = False

        Call Consultar()
    End Sub
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a drag of the whole form with the Move effect.
        DoDragDrop(Me, DragDropEffects.Move)
    End Sub
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' The casts expect the super tip to hold a title item first and a text item second, and
        ' then show them as a hint.
        Dim oToolTip As DevExpress.Utils.SuperToolTip = Me.ToolTipController1.GetSuperTip(Me.btnAyuda)
        Dim oToolTipTitle As DevExpress.Utils.ToolTipTitleItem = DirectCast(oToolTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim oToolTipItem As DevExpress.Utils.ToolTipItem = DirectCast(oToolTip.Items(1), DevExpress.Utils.ToolTipItem)
        Me.ToolTipController1.ShowHint(oToolTipItem.Text, oToolTipTitle.Text)
    End Sub
    Private Sub cmbMes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Sends focus to the detail grid.
        grdConsumos.Focus()
    End Sub
    Private Sub speNumDias_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles speNumDias.GotFocus
        ' Focus is passed to the detail grid as soon as the day-count editor receives it.
        grdConsumos.Focus()
    End Sub
    Public Property IDCliente As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property
    Private Sub sxfrConsumo_PorDispositivoYPeriodo_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The caption colour comes from the main form's title link, except under the two named
        ' skins, where it is forced to black or white.
        Dim cMyColor, cMyColor_TEXT As Color
        cMyColor = fMainForm.lnkTituloColor.ForeColor
        If SKIN_ACTUAL = "Office 2010 Black" Then
            cMyColor = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            cMyColor = Color.White
        End If
        cMyColor_TEXT = fMainForm.lblTextoColor.ForeColor
        lblCaption.ForeColor = cMyColor
    End Sub
    Private Sub sbtConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtConsultar.Click
        Consultar()
    End Sub
    Private Sub dteDesde_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dteDesde.EditValueChanged
        ' Caps the day count at the length of the chosen month, e.g. 29 for February 2024, then
        ' refreshes the end-date label.
        speNumDias.Properties.MaxValue = DameDiasDelMes(dteDesde.DateTime.Year, dteDesde.DateTime.Month)

        PonHasta()

    End Sub
    Private Sub speNumDias_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speNumDias.EditValueChanged
        PonHasta()

    End Sub
    ''' <summary>
    ''' Recomputes dDESDE and dHASTA from the controls and shows the end date. For example, a start
    ''' of 10 May with 5 days shows 14 May.
    ''' </summary>
    Private Sub PonHasta()
        dDESDE = dteDesde.DateTime.Date
        If speNumDias.Value = 1 Then
            dHASTA = dDESDE
        Else
            dHASTA = dDESDE.AddDays(speNumDias.Value - 1)
        End If
        lblHasta.Text = dHASTA.Date
    End Sub
#Region "Agrupacion por SemanaDelAño en una linea en el grid principal"
    Private Sub grvConsumos_CustomDrawGroupRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs) Handles grvConsumos.CustomDrawGroupRow
        ' When the view has no group summaries, the default drawing is used. Otherwise the row
        ' background, group text and summaries are drawn here, and Handled suppresses the grid's
        ' own painting.
        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim items As System.Collections.ArrayList = ExtractSummaryItems(view)
        If items.Count = 0 Then Return
        DrawBackground(e, view)
        DrawSummaryValues(e, view, items)
        e.Handled = True
    End Sub
    Private Function ExtractSummaryItems(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView) As System.Collections.ArrayList
        ' Keeps only group summary items that have a summary type, so columns without a summary
        ' draw nothing.
        Dim items As New System.Collections.ArrayList()
        Dim item As DevExpress.XtraGrid.GridSummaryItem
        For Each item In view.GroupSummary
            If TypeOf item Is DevExpress.XtraGrid.GridGroupSummaryItem AndAlso item.SummaryType <> DevExpress.Data.SummaryItemType.None Then
                items.Add(item)
            End If
        Next item
        Return items
    End Function
    Private Sub DrawBackground(ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs, ByVal view As DevExpress.XtraGrid.Views.Grid.GridView)
        ' Replaces the group text with "Caption: value", using the display text of the group's
        ' first data row for the column at this group level.
        Dim painter As DevExpress.XtraGrid.Drawing.GridGroupRowPainter = TryCast(e.Painter, DevExpress.XtraGrid.Drawing.GridGroupRowPainter)
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo = TryCast(e.Info, DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo)
        Dim groupLevel As Integer = view.GetRowLevel(e.RowHandle)
        Dim dataSourceRowIndex As Integer = view.GetDataRowHandleByGroupRowHandle(e.RowHandle)
        info.GroupText = String.Format("{0}: {1}", view.GroupedColumns(groupLevel).Caption, view.GetRowCellDisplayText(dataSourceRowIndex, view.GroupedColumns(groupLevel)))
        e.Appearance.DrawBackground(e.Cache, info.Bounds)
        painter.ElementsPainter.GroupRow.DrawObject(info)
    End Sub
    Private Sub DrawSummaryValues(ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs, ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal items As System.Collections.ArrayList)
        ' Each summary value is drawn within the horizontal bounds of its own column. A summary
        ' whose column is not currently laid out has empty bounds and is skipped.
        Dim values As System.Collections.Hashtable = view.GetGroupSummaryValues(e.RowHandle)
        Dim item As DevExpress.XtraGrid.GridGroupSummaryItem
        For Each item In items
            Dim R As Rectangle = GetColumnBounds(view, item)
            If R.IsEmpty Then
                Continue For
            End If
            Dim text As String = item.GetDisplayText(values(item), False)
            R = CalcSummaryRect(text, e, view.Columns(item.FieldName))
            e.Appearance.DrawString(e.Cache, text, R)
        Next item
    End Sub
    Private Function GetColumnBounds(ByVal view As DevExpress.XtraGrid.Views.Grid.GridView, ByVal item As DevExpress.XtraGrid.GridGroupSummaryItem) As Rectangle
        Dim column As DevExpress.XtraGrid.Columns.GridColumn = view.Columns(item.FieldName)
        Return GetColumnBounds(column)
    End Function
    ''' <summary>
    ''' ColumnsInfo returns Nothing for a column that is not displayed, and callers treat the empty
    ''' rectangle as "do not draw".
    ''' </summary>
    Private Function GetColumnBounds(ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As Rectangle
        Dim viewInfo As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo = column.View.GetViewInfo()
        Dim columnInfo As DevExpress.XtraGrid.Drawing.GridColumnInfoArgs = viewInfo.ColumnsInfo(column)
        If columnInfo IsNot Nothing Then Return columnInfo.Bounds
        Return Rectangle.Empty
    End Function
    Private Function CalcSummaryRect(ByVal text As String, ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs, ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As Rectangle
        ' Measures the text plus one pixel, right-aligns it inside the column, takes its vertical
        ' extent from the row less two pixels, then trims it against the group text.
        Dim w As Integer = Convert.ToInt32(DevExpress.Utils.Text.TextUtils.GetStringSize(e.Graphics, text, e.Appearance.Font).Width) + 1
        Dim result As Rectangle = GetColumnBounds(column)
        result = FixLeftEdge(w, result)
        result.Width = result.Width
        result.Y = e.Bounds.Y
        result.Height = e.Bounds.Height - 2
        Return PreventSummaryTextOverlapping(e, result)
    End Function
    ''' <summary>
    ''' Right-aligns text inside the column while keeping its right edge. For example, a column at X
    ''' 50 and 100 wide with text 30 wide gives delta 68, X 118 and width 32, so the right edge
    ''' stays at 150.
    ''' </summary>
    Private Function FixLeftEdge(ByVal width As Integer, ByVal result As Rectangle) As Rectangle
        Dim delta As Integer = result.Width - width - 2
        If delta > 0 Then
            result.X += delta
            result.Width -= delta
        End If
        Return result
    End Function
    Private Function PreventSummaryTextOverlapping(ByVal e As DevExpress.XtraGrid.Views.Base.RowObjectCustomDrawEventArgs, ByVal rect As Rectangle) As Rectangle
        Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridGroupRowInfo = e.Info
        ' The group text starts 10 pixels to the right of the expand button. If it ends inside the
        ' summary rectangle, the rectangle's left edge moves to that end point. For example, text
        ' ending at 200 against a rectangle from 180 to 250 gives X 200 and width 50. Text ending
        ' past 250 gives width 0, so nothing is drawn.
        Dim startX As Integer = info.ButtonBounds.Right + 10
        Dim textWidth As Integer = DevExpress.Utils.Text.TextUtils.GetStringSize(e.Graphics, info.GroupText, e.Appearance.Font).Width
        Dim textRect As New Rectangle(startX, 0, textWidth, e.Info.Bounds.Height)
        If textRect.Right <= rect.X Then Return rect
        If textRect.Right > rect.Right Then
            rect.Width = 0
        Else
            rect.Width -= (textRect.Right - rect.X)
            rect.X = textRect.Right
        End If
        Return rect
    End Function
#End Region
    Private Sub cmbDispositivo_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDispositivo.EditValueChanged
        Dim iIDDispositivo As Integer = 0
        Dim dt As DataTable = Nothing
        Try
            ' If the source is not a DataTable, the cast failure is replaced by an empty table,
            ' and nothing further happens.
            dt = DirectCast(cmbDispositivo.Properties.DataSource, DataTable)
        Catch ex As Exception
            dt = New DataTable
        End Try
        If dt.Rows.Count > 0 Then
            ' Reads the ID only when an item is selected. The detail grid still changes only when
            ' Consultar is run.
            If cmbDispositivo.ItemIndex >= 0 Then
                Dim drv As DataRowView
                drv = cmbDispositivo.GetSelectedDataRow
                iIDDispositivo = drv("IDDispositivo")

                Call CargarDatosDispositivo(iIDDispositivo)
            End If
        End If
    End Sub
End Class
