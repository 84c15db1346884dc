' A data-extraction window that lets the user pick a month, a year and a set of measurement
' groups, then asks the server for detailed quarter-hour or hourly rows and shows them in a
' DevExpress grid. The query button builds a variable list and validates the date. It then
' requests the month in four-day blocks through COMM_GET_PideTABLA, turns each block's DIA and QH
' columns into real date columns, and appends the block to the grid's table. The grid's DataSource
' is the shared state: the first good block creates it, later blocks are imported into it, and
' ObtenerDatatableDeDatos hands out a captioned copy of it. Key must be set before the form loads,
' because Load derives the client ID from it, and closing the form removes that key from the
' open-forms collection.
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports System.Windows.Forms

Public Class sxfrExtraccionDeDatos

#Region "Declaraciones"
    ''' <summary>
    ''' Identifies this window in cllFormsAbiertos_OtrosNoVinculados and is the source of the client
    ''' ID at load. While it is empty, CerrarVentana removes nothing.
    ''' </summary>
    Private m_Key As String = ""
    Public Property PanelNumber() As Integer = 0
    ''' <summary>
    ''' Load overwrites this with the ID derived from m_Key, so a value assigned through IDCliente
    ''' before the form loads does not survive.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Sent as the "ID" parameter on every block request of a query.
    ''' </summary>
    Private _IDAgrupacion As Integer = 0
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Backed by the form's Text, so the window title and ObtenerDatatableDeDatos' TableName always
    ''' match.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

#End Region

#Region "Form_FormClosed"
    ''' <summary>
    ''' Unregisters the window's key so that the open-forms collection no longer lists it after
    ''' closing.
    ''' </summary>
    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Eliminar el key
        CerrarVentana()
    End Sub
#End Region

#Region "Form_Activated"
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, so the main form's ribbon is reconfigured whenever the user
        ' switches back to this window.
        Call fMainForm.Ribbon_VentanaConsulta()
    End Sub
#End Region

#Region "Mover el MDI"
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Starts a drag with the form itself as the payload and Move as the only allowed effect,
        ' so a drop target receives the form instance.
        DoDragDrop(Me, DragDropEffects.Move)
    End Sub
#End Region

#Region "Mostrar ayuda"
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim st As SuperToolTip
        Dim stiCaption As ToolTipTitleItem
        Dim stiText As ToolTipItem

        ' Expects the button's super tip to hold a title item at index 0 and a text item at index
        ' 1; any other layout makes the casts below fail with InvalidCastException.
        st = ToolTipController1.GetSuperTip(btnAyuda)
        stiCaption = CType(st.Items(0), ToolTipTitleItem)
        stiText = CType(st.Items(1), ToolTipItem)

        ' ShowHint takes the text first and the title second, which is why the items are read
        ' separately rather than the super tip being shown directly.
        ToolTipController1.ShowHint(stiText.Text, stiCaption.Text)
    End Sub
#End Region

#Region "CerrarVentana"
    Public Sub CerrarVentana()
        '/*** Eliminar key ***/- tabla FORMS
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
    End Sub
#End Region

    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            _IDAgrupacion = value
        End Set
    End Property

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

#Region "SeleccionarTodos"
    ''' <summary>
    ''' AC and PHASE are forced on whatever the flag is. Unchecking chkALL therefore leaves AC and
    ''' PHASE checked and clears the other six boxes.
    ''' </summary>
    Private Sub SeleccionarTodo(ByVal bTodo As Boolean)
        chkAC.Checked = True
        chkAP.Checked = bTodo
        chkRE.Checked = bTodo
        chkPHI.Checked = bTodo
        chkCOST.Checked = bTodo
        chkCO2.Checked = bTodo
        chkVOLT.Checked = bTodo
        chkAMP.Checked = bTodo
        chkPHASE.Checked = True
    End Sub
#End Region

#Region "chkALL_CheckedChanged"
    Private Sub chkALL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkALL.CheckedChanged
        ' Every change to chkALL, including the programmatic uncheck in
        ' AgrupaEnergiaActivaHoraria, re-applies the selection above.
        SeleccionarTodo(chkALL.Checked)
    End Sub
#End Region

    Private Sub sxfrExtraccionDeDatos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dFechaDeHoy As Date

        ' Defaults the filters to today: the month list is zero-based, so March gives
        ' SelectedIndex 2, and the year box gets the current year.
        dFechaDeHoy = Now.Date
        cmbMes.SelectedIndex = dFechaDeHoy.Month - 1
        speAño.Text = dFechaDeHoy.Year

        ' Key must already be assigned when the form loads, or the client ID is derived from an
        ' empty key.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)
    End Sub

    ''' <summary>
    ''' Returns an empty table when no query has filled the grid. Otherwise it returns a copy of the
    ''' grid's table, so the grid's own columns and rows stay untouched. The grid's DataSource is
    ''' used late-bound, on the assumption that it is a DataTable, as sbtConsultar_Click sets it.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            'Este datatable se le pasará a las ventanas que incluyen gráficas para que puedan representarlas
            'Si se le hace un Copy(), no lo podemos pasar por parámetros, por eso lo devolvemos y a la ventana que llama, se le aplica un Copy

            Dim dtDatos As DataTable
            Dim dcColumna As DataColumn
            Dim GridColumn As DevExpress.XtraGrid.Columns.GridColumn

            dtDatos = New DataTable
            If grdDatos.DataSource IsNot Nothing Then
                dtDatos = grdDatos.DataSource.Copy

                'Aquí modificaremos SOLO el nombre de las columnas, en base a los títulos del Grid
                'Estas columnas seguiran dentro del datatable original. No queremos modificar el grid ahora
                For Each dcColumna In dtDatos.Columns
                    ' Columns the grid does not show keep their default caption, which is the
                    ' column name itself.
                    GridColumn = GridView1.Columns.ColumnByFieldName(dcColumna.ColumnName)
                    If GridColumn Is Nothing = False Then
                        dcColumna.Caption = GridColumn.Caption
                    End If
                Next dcColumna
            End If

            ' Named after the window title even when the table is empty, so callers always get a
            ' named table.
            dtDatos.TableName = Caption

            Return dtDatos
        End Get
    End Property

    ''' <summary>
    ''' Validates the selection, then loads the month block by block. If a block fails after data is
    ''' already on screen, the run stops but the rows loaded so far stay visible.
    ''' </summary>
    Private Sub sbtConsultar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtConsultar.Click
#Region "Declaraciones"
        Dim iAñoI, iMes As Integer
        Dim iNumDias As Integer
        Dim sVar As String
        Dim icllParam As Hashtable
        Dim sHeads As String
        Dim dtDatos As DataTable
        Dim i, iQH As Integer
        Dim dcColumna As DataColumn
        Dim dFecha As Date
        Dim sFecha As String
        Dim drRow, drRow2 As DataRow

        Dim bFlagEnergiaHoraria As Boolean
#End Region

#Region "Conectados?"
        ' Without a connection the handler leaves before touching any control, so the previous
        ' grid contents remain.
        If fMainForm.EXISTE_CONEXION = False Then Exit Sub
#End Region

#Region "Comprobaciones iniciales"
        dtDatos = Nothing
        sVar = ""
        iMes = 0
        iAñoI = 0

        ' "*" asks for every variable. It is used either when chkALL is on or when all nine
        ' individual boxes happen to be checked.
        If chkALL.Checked = True Then
            sVar = "*"
        Else
            If chkAC.Checked = True And chkAP.Checked = True And chkRE.Checked = True And chkPHI.Checked = True And chkVOLT.Checked = True _
            And chkAMP.Checked = True And chkCOST.Checked = True And chkCO2.Checked = True And chkPHASE.Checked Then
                sVar = "*"
            Else
                ' Otherwise the codes are joined with commas in this fixed order: AC and VOLT
                ' checked gives "AC,VOLT". If no box is checked, sVar stays empty and no query
                ' runs.
                If chkAC.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "AC"
                End If
                If chkAP.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "AP"
                End If
                If chkRE.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "RE"
                End If
                If chkPHI.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "PHI"
                End If
                If chkVOLT.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "VOLT"
                End If
                If chkAMP.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "AMP"
                End If
                If chkCOST.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "COST"
                End If
                If chkCO2.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "CO2"
                End If
                If chkPHASE.Checked = True Then
                    If sVar <> "" Then sVar = sVar & ","
                    sVar = sVar & "PHASE"
                End If
            End If
        End If
        ' A non-numeric year leaves 0. Any year outside 2000 to 2100 is also reset to 0 so that it
        ' fails the check below.
        If IsNumeric(speAño.Text) Then iAñoI = speAño.Text
        If iAñoI < 2000 Or iAñoI > 2100 Then iAñoI = 0

        ' SelectedIndex -1 means no month is chosen and leaves iMes at 0. Indexes 0 to 11 map to
        ' months 1 to 12, and anything past 12 is rejected.
        If cmbMes.SelectedIndex >= 0 Then
            iMes = cmbMes.SelectedIndex + 1
            If iMes > 12 Then iMes = 0
        End If
#End Region

#Region "Consulta"
        ' When the year, the month or the variable list is invalid, the whole block is skipped and
        ' the code only re-enables the controls.
        If iAñoI >= 2000 And iMes > 0 And iMes <= 12 And sVar <> "" Then

            ' The result is both the last day requested and the progress bar's maximum.
            iNumDias = DameDiasDelMes(iAñoI, iMes)

            Call WAIT_Show()

            ' The two-argument overload also resets the progress bar to 0 with this maximum and
            ' shows it.
            HabilitaControles(False, iNumDias)

            ' Clearing the old grid columns lets the new table generate its own columns, which may
            ' differ when another variable set is chosen.
            If grdDatos.DataSource IsNot Nothing Then
                GridView1.Columns.Clear()
            End If
            grdDatos.DataSource = Nothing

            sHeads = ""

            ' Read once, so every block of this run uses the same date layout and GROUPBYHOUR
            ' setting.
            bFlagEnergiaHoraria = chkSoloEnergiaHoraria.Checked

            ' Days are requested four at a time, clamped to the month's end. A 31-day month gives
            ' 1-4, 5-8, … 25-28 and 29-31, which is eight requests.
            i = 1
            While i <= iNumDias
                iQH = i + 3
                If iQH > iNumDias Then iQH = iNumDias

#Region "Parámetros"
                icllParam = New Hashtable
                ' Empty on the first request; later requests resend the value captured after that
                ' first call.
                icllParam.Add("HEADS", sHeads)
                icllParam.Add("ID", _IDAgrupacion.ToString)
                icllParam.Add("VAR", sVar)
                icllParam.Add("MONTH", iMes.ToString)
                icllParam.Add("YEAR", iAñoI.ToString)
                icllParam.Add("FROM", i.ToString)
                icllParam.Add("TO", iQH.ToString)
                ' The key is added only in hourly mode, so the server sees no GROUPBYHOUR entry at
                ' all for quarter-hour requests.
                If bFlagEnergiaHoraria Then
                    icllParam.Add("GROUPBYHOUR", "TRUE")
                End If
#End Region

                dtDatos = COMM_GET_PideTABLA("QH_DETAILED", icllParam)

                ' Advances the bar to the last day of the block just requested, so it reaches the
                ' maximum on the final block.
                pgbProgreso.Position = iQH

                ' After the first call this reads back whatever the HEADS entry of the shared
                ' Hashtable holds. If COMM_GET_PideTABLA leaves the entry unchanged, it remains
                ' empty.
                If i = 1 Then sHeads = CStr(icllParam("HEADS"))
                ' A null result with data already shown ends the loop. A null result before any
                ' data arrives just moves on to the next block.
                If dtDatos Is Nothing = True And grdDatos.DataSource Is Nothing = False Then
                    'Si se produce un error en una iteracción, y ya tenemos datos en pantalla, abandonaremos el proceso, pero mostraremos los datos obtenidos hasta el momento 
                    Exit While
                Else
                    If dtDatos Is Nothing = False Then

                        'Para pintar la grid, organizar los datos y pasar las columnas "Hasta" y "Fecha y hora" para que no haya duplicados
                        'queremos generarnos estas columnas, para pintarlas. La columna "QH" la usamos para calcular el horario asociado
                        dcColumna = New DataColumn("FechaYHora", GetType(Date))
                        dtDatos.Columns.Add(dcColumna)
                        dcColumna = New DataColumn("Hasta", GetType(Date))
                        dtDatos.Columns.Add(dcColumna)

                        For Each drRow In dtDatos.Rows
                            ' Rows whose DIA or QH is not numeric, or whose DIA falls outside the
                            ' month, keep DBNull in both date columns but are still shown.
                            If IsNumeric(drRow("DIA")) And IsNumeric(drRow("QH")) Then
                                If drRow("DIA") > 0 And drRow("DIA") <= DameDiasDelMes(iAñoI, iMes) Then
                                    ' Builds a yyyy/MM/dd string, for example "2024/03/05", and
                                    ' relies on VB's implicit string-to-Date conversion to get
                                    ' midnight of that day.
                                    sFecha = iAñoI.ToString("0000") & "/" & iMes.ToString("00") & "/" & CInt(drRow("DIA")).ToString("00")
                                    dFecha = sFecha
                                    If bFlagEnergiaHoraria = False Then
                                        'Marcas de 15 minutos
                                        'Para pintar la progresión por horas en 15 minutos, nos interesa poner la fecha asociada a la QH
                                        dFecha = dFecha.AddMinutes(drRow("QH") * 15)
                                        drRow("Hasta") = dFecha
                                        drRow("FechaYHora") = dFecha.AddMinutes(-15)
                                    Else
                                        'Horas
                                        'Progresión mediante la activa H
                                        'La fecha y hora será la que tenga la columna QH, es horario. La columna Hasta(Fecha y hora, contra la que se ha solicitado la MBD) será una hora más.
                                        dFecha = dFecha.AddHours(drRow("QH"))
                                        drRow("FechaYHora") = dFecha
                                        drRow("Hasta") = dFecha.AddHours(1)
                                        'Puesto que ya tenemos la fecha exacta, no regresamos al horario 0 al cambiar de dia
                                    End If
                                End If
                            End If
                        Next drRow

                        ' Every returned table must contain DIA and QH, or Remove throws. Dropping
                        ' them leaves the two date columns as the only time information in the
                        ' grid.
                        dtDatos.Columns.Remove("DIA")
                        dtDatos.Columns.Remove("QH")

                        'Sacamos las filas del datatable de resultados
                        If grdDatos.DataSource Is Nothing = True Then
                            grdDatos.DataSource = dtDatos.Copy
                            Call TitulosAlGrid()
                        Else
                            'Hay que mover los datos del datatable dtDatos a grdDatos.DataSource
                            'En el mismo orden que hay en ambos datatables
                            For Each drRow2 In dtDatos.Rows
                                grdDatos.DataSource.ImportRow(drRow2)
                            Next drRow2
                        End If
                    End If
                End If
                ' Steps by four to match the window size computed above.
                i = i + 4
            End While

            ' Closed only inside the valid-query branch, the only place where the wait screen was
            ' shown.
            Call WAIT_Close()
        End If
        ' Runs whether or not a query was made: it re-enables the controls and hides the progress
        ' bar.
        Call HabilitaControles(True)
#End Region
    End Sub

    ''' <summary>
    ''' Every grid column is first made visible at width 100, then adjusted by its upper-cased field
    ''' name. Names that are not listed keep the field name as caption and width 100. FECHAYHORA and
    ''' HASTA are moved to the first two positions and given date/time and time formats from the
    ''' resources.
    ''' </summary>
    Private Sub TitulosAlGrid()
        Dim dcColumna As DevExpress.XtraGrid.Columns.GridColumn

        'Cambiamos el título de las columnas
        For Each dcColumna In GridView1.Columns

            dcColumna.Visible = True
            dcColumna.Width = 100
            Select Case dcColumna.FieldName.ToString.ToUpper
                Case "ENERGIA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Energía
                    dcColumna.Width = 90
                Case "FECHAYHORA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_FechaYHora
                    dcColumna.Width = 110
                    dcColumna.VisibleIndex = 0
                    dcColumna.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    dcColumna.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_FECHA_HORA
                Case "HASTA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Hasta
                    dcColumna.Width = 50
                    dcColumna.VisibleIndex = 1
                    dcColumna.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
                    dcColumna.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_HORA
                Case "MAX_PACTIVA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_PActiva
                Case "MIN_PACTIVA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_PActiva
                Case "MAX_ACTIVAFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ActivaFaseA
                Case "MIN_ACTIVAFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ActivaFaseA
                Case "MAX_ACTIVAFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ActivaFaseB
                Case "MIN_ACTIVAFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ActivaFaseB
                Case "MAX_ACTIVAFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ActivaFaseC
                Case "MIN_ACTIVAFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ActivaFaseC
                Case "EREACTIVA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_EReactiva
                Case "MAX_PREACTIVA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_PReactiva
                Case "MIN_PREACTIVA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_PReactiva
                Case "MAX_REACTIVAFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ReactivaFaseA
                Case "MIN_REACTIVAFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ReactivaFaseA
                Case "MAX_REACTIVAFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ReactivaFaseB
                Case "MIN_REACTIVAFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ReactivaFaseB
                Case "MAX_REACTIVAFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_ReactivaFaseC
                Case "MIN_REACTIVAFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_ReactivaFaseC
                Case "EAPARENTE"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_EAparente
                Case "MAX_PAPARENTE"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_PAparente
                Case "MIN_PAPARENTE"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_PAparente
                Case "MAX_APARENTEFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_AparenteFaseA
                Case "MIN_APARENTEFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_AparenteFaseA
                Case "MAX_APARENTEFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_AparenteFaseB
                Case "MIN_APARENTEFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_AparenteFaseB
                Case "MAX_APARENTEFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_AparenteFaseC
                Case "MIN_APARENTEFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_AparenteFaseC
                Case "MAX_TENSIONFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_TensionFaseA
                    dcColumna.Width = 100
                Case "MIN_TENSIONFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_TensionFaseA
                    dcColumna.Width = 100
                Case "MAX_TENSIONFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_TensionFaseB
                    dcColumna.Width = 100
                Case "MIN_TENSIONFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_TensionFaseB
                    dcColumna.Width = 100
                Case "MAX_TENSIONFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_TensionFaseC
                    dcColumna.Width = 100
                Case "MIN_TENSIONFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_TensionFaseC
                    dcColumna.Width = 100
                Case "MAX_CORRIENTEFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_CorrienteFaseA
                    dcColumna.Width = 110
                Case "MIN_CORRIENTEFASEA"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_CorrienteFaseA
                    dcColumna.Width = 110
                Case "MAX_CORRIENTEFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_CorrienteFaseB
                    dcColumna.Width = 110
                Case "MIN_CORRIENTEFASEB"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_CorrienteFaseB
                    dcColumna.Width = 110
                Case "MAX_CORRIENTEFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_CorrienteFaseC
                    dcColumna.Width = 110
                Case "MIN_CORRIENTEFASEC"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_CorrienteFaseC
                    dcColumna.Width = 110
                Case "COSPHI"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_CosPHI
                    dcColumna.Width = 70
                Case "MAX_PHI"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Max_PHI
                    dcColumna.Width = 85
                Case "MIN_PHI"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Min_PHI
                    dcColumna.Width = 85
                Case "COSTE"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_Coste
                    dcColumna.Width = 70
                    dcColumna.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    ' Cost is formatted as a number with the application's currency format string.
                    dcColumna.DisplayFormat.FormatString = FMT_FormatString_Moneda
                Case "CO2"
                    dcColumna.Caption = My.Resources.UserMessages.DATA_EXTRACT_COL_CO2
                    dcColumna.Width = 70
                    'Puede ser que no existan los resultados siempre
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Sets Enabled on every control of the tab page except the grid and the progress bar.
    ''' AgrupaEnergiaActivaHoraria then runs, so the checkbox enabled states end up as that method
    ''' sets them.
    ''' </summary>
    Private Sub HabilitaControles(ByVal bEnabled As Boolean)
        Dim gcControl As Windows.Forms.Control

        For Each gcControl In xtpgCuartohorarios.Controls
            If gcControl.Name <> "grdDatos" And gcControl.Name <> "pgbProgreso" Then gcControl.Enabled = bEnabled
        Next

        Call AgrupaEnergiaActivaHoraria()

        ' Always hidden here; the two-argument overload shows it again when disabling.
        pgbProgreso.Visible = False
    End Sub

    ''' <summary>
    ''' When disabling, the progress range is set to 0..iDiaMaximo and its position reset. The bar
    ''' is visible only while controls are disabled.
    ''' </summary>
    Private Sub HabilitaControles(ByVal bEnabled As Boolean, ByVal iDiaMaximo As Integer)

        Call HabilitaControles(bEnabled)

        If bEnabled = False Then
            pgbProgreso.Properties.Maximum = iDiaMaximo
            pgbProgreso.Position = 0
        End If

        pgbProgreso.Visible = Not bEnabled
    End Sub

    ''' <summary>
    ''' The caption label takes the main form's title-link colour, forced to black or white for two
    ''' named skins.
    ''' </summary>
    Private Sub sxfrExtraccionDeDatos_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim sngColor As Color
        Dim sngColorForm As Color

        sngColorForm = fMainForm.lnkTituloColor.ForeColor
        If SKIN_ACTUAL = "Office 2010 Black" Then sngColorForm = Color.Black
        If SKIN_ACTUAL = "Pumpkin" Then sngColorForm = Color.White


        sngColor = fMainForm.lblTextoColor.ForeColor

        lblCaption.ForeColor = sngColorForm

    End Sub

    ''' <summary>
    ''' Hourly mode allows only AC: every other box is cleared and locked. chkALL is unchecked
    ''' first; if it was checked, its handler sets PHASE back on, which the next lines then clear.
    ''' Leaving hourly mode re-enables the boxes but does not restore their earlier check states.
    ''' </summary>
    Private Sub AgrupaEnergiaActivaHoraria()

        If chkSoloEnergiaHoraria.Checked Then
            chkALL.Checked = False
            chkALL.Enabled = False
            chkPHASE.Checked = False
            chkPHASE.Enabled = False
            lblPHASE_Info.Enabled = False
            chkAC.Checked = True
            chkAC.Enabled = False
            chkAP.Checked = False
            chkAP.Enabled = False
            chkRE.Checked = False
            chkRE.Enabled = False
            chkPHI.Checked = False
            chkPHI.Enabled = False
            chkVOLT.Checked = False
            chkVOLT.Enabled = False
            chkAMP.Checked = False
            chkAMP.Enabled = False
            chkCOST.Checked = False
            chkCOST.Enabled = False
            chkCO2.Checked = False
            chkCO2.Enabled = False
        Else
            chkALL.Enabled = True
            chkPHASE.Enabled = True
            lblPHASE_Info.Enabled = True
            chkAC.Enabled = True
            chkAP.Enabled = True
            chkRE.Enabled = True
            chkPHI.Enabled = True
            chkVOLT.Enabled = True
            chkAMP.Enabled = True
            chkCOST.Enabled = True
            chkCO2.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Applies or lifts the hourly-mode lock as soon as the box changes, not only when a query
    ''' runs.
    ''' </summary>
    Private Sub chkSoloEnergiaHoraria_CheckedChanged(sender As Object, e As EventArgs) Handles chkSoloEnergiaHoraria.CheckedChanged
        Call AgrupaEnergiaActivaHoraria()
    End Sub
End Class
