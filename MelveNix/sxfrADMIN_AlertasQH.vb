' Lists one customer's energy alert definitions in a grid, and lets the user add, edit and delete
' them through a modal wizard backed by a web API. On load, alert types are cached and the
' definitions are fetched, then AsignarNivelYMinutos adds display-only columns before the table is
' bound. Add and edit share one path: CargaTablasAuxiliares, then the wizard, then
' ObtenerDatosDelAsistente fills the shared cDatosAsistenteAlertaQH, which is sent with POST or
' PUT before the grid is refetched and rebound. Delete calls its own API and removes the grid row
' only on HTTP 200. The module-level lookup tables are fetched once and reused by later calls.
#Region " Importaciones "

Imports DevExpress
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting

Imports WebServAccess

Imports System.ComponentModel

#End Region

Public Class sxfrADMIN_AlertasQH

#Region " Constructor "
    ''' <summary>
    ''' Stays True from construction until the Load handler has finished loading data, and is set to
    ''' False as Load's last step.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    ''' <summary>
    ''' ObtenerDatatableDeDatos returns a copy of this table rather than the table itself.
    ''' </summary>
    Private dtAlertasQH As New DataTable
    ''' <summary>
    ''' Zero means no user was given, because the constructor only overwrites this field with a
    ''' positive argument.
    ''' </summary>
    Private m_IDUsuario As Integer = 0
    ''' <summary>
    ''' Same rule as m_IDUsuario: a zero or negative constructor argument leaves this at 0, and that
    ''' 0 is then passed to the definitions API.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Key under which the form is registered in cllFormsAbiertos_OtrosNoVinculados. An empty key
    ''' means FormClosed attempts no removal.
    ''' </summary>
    Private m_Key As String = ""


    Property PanelNumber As Integer = 0
    ''' <summary>
    ''' Holds the definition being added or edited and is shared between the CRUD handlers and
    ''' ObtenerDatosDelAsistente. That method sets it to Nothing on failure, which the callers test
    ''' in order to abort the save.
    ''' </summary>
    Private cDatosAsistenteAlertaQH As New modENERGYALERTS_PP_AlertDefinition
    Public Sub New(ByVal iIDUsuario As Integer, ByVal iIDCliente As Integer)

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Add cualquier inicialización después de la llamada a InitializeComponent().
        If iIDUsuario > 0 Then m_IDUsuario = iIDUsuario
        If iIDCliente > 0 Then m_IDCliente = iIDCliente

    End Sub
#End Region

#Region " Propiedades para el formulario modal "
    Public Property Caption() As String
        Get
            Caption = Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy, so edits made by the caller never reach the form's table. The copy is named
    ''' after the window caption. If dtAlertasQH is Nothing, an empty named table is returned
    ''' instead.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos() As Object
        Get
            Dim dt As New DataTable
            If Not dtAlertasQH Is Nothing Then
                dt = dtAlertasQH.Copy
            End If
            dt.TableName = Caption

            Return dt

        End Get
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

#Region " FORM: Eventos para las distintas ventanas (Form_FormClosed / Form_Activated) "
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Antes de salir del formulario, lo eliminamos de la colección de formularios abiertos
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Each time this window is activated, the main form's ribbon is switched to its
        ' query-window state.
        fMainForm.Ribbon_VentanaConsulta()

    End Sub
#End Region

#Region " Panel de la ventana (fbMDI_MouseDown) "
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown

        ' Dragging the title panel starts a Move drag-and-drop whose data is this form itself, so
        ' any drop target receives the whole window.
        Me.DoDragDrop(Me, DragDropEffects.Move)

    End Sub
#End Region

#Region " Ayuda de la ventana (btnAyuda_Click) "
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Reads the SuperToolTip that PonToolFadeButton attached during Load. Item 0 is taken as
        ' the title and item 1 as the body, so that tooltip must exist with at least two items.
        Dim ST As SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
        Dim ToolTTitle As ToolTipTitleItem = ST.Items(0)
        Dim ToolTBody As ToolTipItem = ST.Items(1)

        ToolTipController1.ShowHint(ToolTBody.Text, ToolTTitle.Text)
    End Sub
#End Region

#Region " Carga de la ventana (sxfrADMIN_AlertasQH_Load) "

    Private Sub sxfrADMIN_AlertasQH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Llamada a las diferentes tareas al cargar la ventana

        LOCALIZATION_Carga_MSG()
        ' The tooltips are set up before CargaDefinicionesAlerta, so the help button works even if
        ' loading the data fails.
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' ---------

        CargaDefinicionesAlerta()

        bINICIANDO = False
    End Sub
#End Region

#Region "Colores de la ventana (Form_Paint)"
    ''' <summary>
    ''' Changing this value affects the later refetches after add or edit, but not the grid already
    ''' loaded by Load.
    ''' </summary>
    Public Property IDCliente As Integer
        Get
            Return m_IDCliente
        End Get
        Set(value As Integer)
            m_IDCliente = value
        End Set
    End Property
    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The title colour is taken from the main form's link, then overridden for the two named
        ' skins, where that colour would presumably not show well.
        Dim ColorTituloForm As System.Drawing.Color = fMainForm.lnkTituloColor.ForeColor
        Dim ColorTextoForm As System.Drawing.Color

        If SKIN_ACTUAL = "Office 2010 Black" Then
            ColorTituloForm = System.Drawing.Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            ColorTituloForm = System.Drawing.Color.White
        End If

        ColorTextoForm = fMainForm.lblTextoColor.ForeColor

        lblCaption.ForeColor = ColorTituloForm

    End Sub
#End Region

#Region "Carga Tablas Auxiliares"
    ''' <summary>
    ''' Each loader calls the API only while its cached table is still Nothing, so repeated calls
    ''' before each wizard cost nothing after the first.
    ''' </summary>
    Private Sub CargaTablasAuxiliares()
        CargaClientes()
        CargaTiposAlerta()
        CargaVariables()
    End Sub
    Private Sub CargaClientes()
        If dtWEBAPI_CustomersAllowed Is Nothing Then
            dtWEBAPI_CustomersAllowed = WebAPI.WebAPI_CustomersAllowed
        End If
    End Sub
    Private Sub CargaAgrupaciones()
        If IsNothing(dtWEBAPI_AllGroupsOfMetersAllowed) Then
            dtWEBAPI_AllGroupsOfMetersAllowed = WebAPI.WebAPI_AllGroupsOfMetersAllowed
        End If
    End Sub
    Private Sub CargaTiposAlerta()
        If IsNothing(dtWEBAPI_AlertTypes) Then
            dtWEBAPI_AlertTypes = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_AlertTypes
        End If
    End Sub
    Private Sub CargaVariables()
        If IsNothing(dtWEBAPI_Variables) Then
            dtWEBAPI_Variables = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_Variables
        End If
    End Sub
    ''' <summary>
    ''' Alert types must be loaded before the definitions are processed, because
    ''' AsignarNivelYMinutos looks up display names in dtWEBAPI_AlertTypes.
    ''' </summary>
    Private Sub CargaDefinicionesAlerta()
        CargaTiposAlerta()
        Dim dt As DataTable

        dt = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_AlertDefinitions(m_IDCliente)

        AsignarNivelYMinutos(dt)

        grdDefinicionAlertas.DataSource = dt

    End Sub
#End Region

#Region "Añadimos datos calculados y auxiliares para mostrar, no si se envian a la API"

    'Añadimos datos calculados y auxiliares para mostrar, no si se envian a la API
    Private Sub AsignarNivelYMinutos(ByRef dt As DataTable)
        ' A Nothing table passes through unchanged, and the grid is then bound to Nothing.
        If Not dt Is Nothing Then
            ' Creamos las columnas si no existieran
            If Not dt.Columns.Contains("m_TipoAlerta") Then
                Dim dcAux As New DataColumn("m_TipoAlerta", GetType(String))
                dt.Columns.Add(dcAux)
            End If
            If Not dt.Columns.Contains("m_Nivel") Then
                Dim dcAux As New DataColumn("m_Nivel", GetType(String))
                dt.Columns.Add(dcAux)
            End If
            If Not dt.Columns.Contains("m_Minutos") Then
                Dim dcAux As New DataColumn("m_Minutos", GetType(String))
                dt.Columns.Add(dcAux)
            End If

            Dim sMinu As String
            Dim sNivel As String
            Dim sAyuda As String
            Dim drArr As DataRow()
            Dim TipoAlerta As String
            For Each dr As DataRow In dt.Rows
                TipoAlerta = dr.Item("AlertTypeName").ToString
                ' Single quotes are doubled for the Select filter syntax, so a name O'X is
                ' searched as 'O''X'.
                drArr = dtWEBAPI_AlertTypes.Select(String.Format("AlertTypeName='{0}'", TipoAlerta.Replace("'", "''")))
                ' Falls back to the raw AlertTypeName code when no type matches or when the
                ' matching Name is blank.
                If drArr.Length > 0 Then
                    sAyuda = drArr(0).Item("Name").ToString.Trim
                    If sAyuda <> "" Then
                        TipoAlerta = sAyuda
                    End If
                End If
                dr.Item("m_TipoAlerta") = TipoAlerta
                ' "n0" rounds to a whole number with culture group separators, for example 1234.6
                ' becomes "1,235" under en-US. The two comparative types then get " %" appended,
                ' so 15 becomes "15 %".
                sNivel = CDbl(dr.Item("AlertValue")).ToString("n0")
                If dr.Item("AlertTypeName") = "DAILY_COMPARATIVE" Or dr.Item("AlertTypeName") = "MONTHLY_COMPARATIVE" Then
                    sNivel = sNivel & " %"
                End If
                dr.Item("m_Nivel") = sNivel

                ' Minutes are shown only for QH alerts. Every other type shows "---" whatever
                ' MinimumContinuousMinutes holds.
                sMinu = CDbl(dr.Item("MinimumContinuousMinutes")).ToString("n0")
                If dr.Item("AlertTypeName") <> "QH" Then
                    sMinu = "---"
                End If

                dr.Item("m_minutos") = sMinu
            Next
        End If
    End Sub

#End Region

#Region "Botones CRUD de definicion de alertasQH"

#Region "Auxiliar, carga los datos del formulario en un objeto modENERGYALERTS_PP_AlertDefinition"
    Private Sub ObtenerDatosDelAsistente(ByRef fAsistente As frmADMIN_AlertasQH_Wizard)

        ' A fresh object is created on every call, so fields from an earlier add or edit never
        ' carry over.
        cDatosAsistenteAlertaQH = New modENERGYALERTS_PP_AlertDefinition
        Try
            With cDatosAsistenteAlertaQH
                Dim dt As New DataTable
                ' The wizard's grid table is copied, so removing GroupName below does not change
                ' what the wizard still displays.
                dt = DirectCast(fAsistente.grdAgrupacionesEnComparativa.DataSource, DataTable).Copy   'CASTING

                If dtGROUPS.Columns.Contains("GroupName") Then dt.Columns.Remove("GroupName")

                .CustomerID = fAsistente.lueCliente.EditValue
                .AlertType = fAsistente.lueTipoAlerta.EditValue

                .GroupID = fAsistente.lueAgrupaciones.EditValue
                .Groups = dt

                .AlertName = fAsistente.txtNombre.Text
                .AlertName_SMS = fAsistente.txtNombreSMS.Text
                .AlertDescription = fAsistente.txtDescripcion.Text
                .AlertDescription_SMS = fAsistente.txtDescripcionSMS.Text

                .Variable = fAsistente.lueVariable.EditValue
                ' Upper is True only when the first deviation option is selected.
                .Upper = (fAsistente.cmbDesviacion.SelectedIndex = 0)

                'Aseguramos que el punto decimal sea el regional de windows y el punto de miles la coma
                Dim sValor As String = "0" & fAsistente.txtValor.Text.Trim
                If sValor.Contains(".") Then
                    If sValor.LastIndexOf(".") > sValor.Length - 3 Then 'Si falta algun decimal, lo rellenamos
                        sValor = sValor & "0"
                    End If
                End If

                If sValor.Length >= 3 Then
                    If sValor.Substring((sValor.Length - 3), 1) = "." Then
                        sValor = N2Local(sValor)
                    End If
                End If

                .AlertValue = sValor

                ' The spin editors' Text strings are assigned directly and are converted by the
                ' model's property types.
                .MinimumContinuousQH = fAsistente.speRegistrosContinuos.Text
                .MonthStartDay = fAsistente.speDiaInicioMes.Text
            End With

        Catch excepts As Exception
            ' Clearing the object is the failure signal that the add and edit handlers check after
            ' calling this method.
            cDatosAsistenteAlertaQH = Nothing
            DBG_Excepcion(True, "sxfrADMIN_AlertasQH", "ObtenerDatosDelAsistente", "Click", , excepts.Message)
            XtraMessageBox.Show("Ha ocurrido un error en 'sxfrADMIN_AlertasQH.ObtenerDatosDelAsistente()': " & excepts.Message, MSG_Caption, MessageBoxButtons.OK)
        End Try

    End Sub

#End Region
    Private Sub sbtDefinicion_Añadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDefinicion_Añadir.Click

        Try
            ' AGREGAR REGISTRO SERVICIO

            'Llenamos arrays auxiliares sólo con los datos que no se han cargado todavia
            CargaTablasAuxiliares()

            'Creamos y mostramos la ventana del asistente con los datos necesarios
            Dim fNuevaAlertaSP As New frmADMIN_AlertasQH_Wizard(m_IDUsuario, m_IDCliente)

            ' Only OK continues, so cancelling the wizard leaves the server and the grid
            ' untouched.
            Dim DR As DialogResult = fNuevaAlertaSP.ShowDialog

            If DR = Windows.Forms.DialogResult.OK Then
                ' Obtenemos los datos
                ObtenerDatosDelAsistente(fNuevaAlertaSP)
                If cDatosAsistenteAlertaQH Is Nothing Then Exit Sub

                ' Grabamos
                Dim strRESULTADO As String = ""
                ' Whatever string the API returns, the grid is then reloaded from the server after
                ' a 300 ms wait, so it shows the stored state rather than the local object.
                strRESULTADO = WebAPI_AlertasQH.WebAPI_PP_ENERGYALERTS_AlertDefinitions(cDatosAsistenteAlertaQH, "POST")
                EsperaMS(300)

                'Regeneramos el grid
                Dim dt As DataTable
                dt = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_AlertDefinitions(m_IDCliente)
                AsignarNivelYMinutos(dt)
                grdDefinicionAlertas.DataSource = dt
            End If

        Catch excepts As Exception
            DBG_Excepcion(True, "sxfrADMIN_AlertasQH.vb", "sbtDefinicion_Añadir", "Click", , excepts.Message)
            XtraMessageBox.Show("Ha ocurrido un error en 'sxfrADMIN_AlertasQH.sbtDefinicion_Añadir.Click()': " & excepts.Message, MSG_Caption, MessageBoxButtons.OK)
        End Try

    End Sub
    Private Sub sbtDefinicion_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDefinicion_Editar.Click

        Try
            ' EDITAR REGISTRO SERVICIO

            'Obtenemos datos de la fila seleccionada del listado
            Dim filas As Integer() = grvDefinicionAlertas.GetSelectedRows()
            Dim fila As Integer = -1
            If filas.Length > 0 Then fila = filas(0)

            If fila >= 0 Then
                Cursor = Cursors.WaitCursor

                Dim dc As New modENERGYALERTS_PP_AlertDefinition
                Dim dr As DataRow = grvDefinicionAlertas.GetDataRow(fila)
                Dim esComparativa As Boolean = False
                Dim AlertID As Integer = dr("AlertID")
                Dim ex1, ex2 As Exception

                dc.AlertID = AlertID
                dc.CustomerID = dr("CustomerID")
                dc.AlertType = dr("AlertType")
                dc.GroupID = dr("GroupID")


                'Agrupaciones
                Try
                    esComparativa = dr("ComparativeAlert")
                    Dim dtGruposDeComparativa As New DataTable
                    ' Groups are fetched only for comparative alerts that have a positive ID. A
                    ' failed fetch, an empty result, or an error reading ComparativeAlert leaves
                    ' dc.Groups unset, and the edit continues with the non-comparative fields.
                    If AlertID > 0 And esComparativa Then
                        Try
                            dtGruposDeComparativa = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_GroupsByComparativeAlert(AlertID)
                        Catch ex1 ' Si falla al traer los grupos de la comparativa, entonces jamás se hicieron entrádas en PP_AlertGroup, y la notificación les salta por la alerta DAILY primaria
                            'No hacemos nada
                        End Try
                        If Not IsNothing(dtGruposDeComparativa) Then
                            If dtGruposDeComparativa.Rows.Count > 0 Then
                                dc.Groups = dtGruposDeComparativa
                            End If
                        End If
                    End If
                Catch ex2 ' Si fallase cualquiera de las dos comprobaciones, no es una comparativa, hacemos caso omiso del valor de esComparativa y rellenamos los datos no comparativa solamente
                    'No hacemos nada
                End Try

                dc.AlertName = dr("AlertName")
                dc.AlertName_SMS = dr("AlertName_SMS")
                dc.AlertDescription = dr("AlertDescription")
                dc.AlertDescription_SMS = dr("AlertDescription_SMS")
                dc.Variable = dr("Variable")
                dc.Upper = dr("Upper")
                dc.AlertValue = dr("AlertValue")
                dc.MinimumContinuousQH = dr("MinimumContinuousQH")
                dc.MonthStartDay = dr("MonthStartDay")

                ' The wizard opens only for a row with a positive CustomerID. Otherwise the user
                ' just hears a beep.
                If dc.CustomerID > 0 Then
                    cDatosAsistenteAlertaQH = dc

                    'Llenamos arrays auxiliares sólo con los datos que no se han cargado todavia
                    CargaTablasAuxiliares()

                    'Creamos y mostramos la ventana del asistente con los datos necesarios
                    Dim fNuevaAlertaSP As New frmADMIN_AlertasQH_Wizard(m_IDUsuario, m_IDCliente)
                    ' The prefilled definition is handed to the wizard so it opens showing the
                    ' row's current values.
                    fNuevaAlertaSP.DatosAsistenteQH = cDatosAsistenteAlertaQH
                    Dim Respuesta As DialogResult = fNuevaAlertaSP.ShowDialog

                    If Respuesta = Windows.Forms.DialogResult.OK Then
                        ' Obtenemos los datos
                        ObtenerDatosDelAsistente(fNuevaAlertaSP)
                        If cDatosAsistenteAlertaQH Is Nothing Then
                            Cursor = Cursors.Default
                            Exit Sub
                        End If
                        ' ObtenerDatosDelAsistente builds a new object without an AlertID, so the
                        ' ID is copied back to make the PUT target the existing record.
                        cDatosAsistenteAlertaQH.AlertID = dc.AlertID

                        ' Grabamos
                        Dim strRESULTADO As String = ""
                        strRESULTADO = WebAPI_AlertasQH.WebAPI_PP_ENERGYALERTS_AlertDefinitions(cDatosAsistenteAlertaQH, "PUT")
                        EsperaMS(300)

                        'Regeneramos el grid
                        Dim dt As DataTable
                        dt = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_AlertDefinitions(m_IDCliente)
                        AsignarNivelYMinutos(dt)
                        grdDefinicionAlertas.DataSource = dt
                    End If
                Else
                    Beep()
                End If

                dr = Nothing
                Cursor = Cursors.Default
            End If
        Catch excepts As Exception
            DBG_Excepcion(True, "sxfrADMIN_AlertasQH.vb", "sbtDefinicion_Añadir", "Click", , excepts.Message)
            ' The cursor is reset before the message box, because an exception may be thrown after
            ' the wait cursor was set.
            Cursor = Cursors.Default
            XtraMessageBox.Show("Ha ocurrido un error en 'sxfrADMIN_AlertasQH.sbtDefinicion_Editar.Click()': " & excepts.Message, MSG_Caption, MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub sbtDefinicion_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDefinicion_Eliminar.Click

        ' ELIMINAR REGISTRO SERVICIO
        'Obtenemos datos de la fila seleccionada del listado
        Dim filas As Integer() = grvDefinicionAlertas.GetSelectedRows()
        Dim fila As Integer = -1
        If filas.Length > 0 Then fila = filas(0)

        If fila >= 0 Then
            'Pedimos confirmacion
            Dim DR As DialogResult

            ' Selection follows the same first-selected-row rule as editing.
            Dim sMSG_ConfirmaEliminarLinea As String = My.Resources.UserMessages.MSG_CONSUMOSUNITARIOS_QUESTION_DeseaEliminarRegistro

            Try
                DR = XtraMessageBox.Show(sMSG_ConfirmaEliminarLinea, MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Catch excepts As Exception
                ' If showing the confirmation fails, the answer is treated as No and nothing is
                ' deleted.
                DR = Windows.Forms.DialogResult.No
            End Try

            If DR = Windows.Forms.DialogResult.Yes Then
                Cursor = Cursors.WaitCursor

                Dim dc As New modENERGYALERTS_PP_AlertDefinition
                Dim AlertID As Integer
                Dim CustomerID As Integer
                Dim lHTTPReturnCode As Integer
                Dim drFila As DataRow = grvDefinicionAlertas.GetDataRow(fila)

                CustomerID = drFila("CustomerID")

                AlertID = drFila("AlertID")

                lHTTPReturnCode = 0
                lHTTPReturnCode = WebAPI_AlertasQH.WebAPI_D_ENERGYALERTS_AlertDefinitions(CustomerID, AlertID)
                Cursor = Cursors.Default
                ' The row is removed locally only on 200, with no refetch. A 404 or any other code
                ' leaves the grid as it was and shows an error.
                Select Case lHTTPReturnCode
                    Case 200
                        grvDefinicionAlertas.DeleteRow(fila)
                    Case 404
                        XtraMessageBox.Show("No se ha encontrado el recurso, o no posee la autorización necesaria. No ha sido eliminado el registro", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Case Else
                        XtraMessageBox.Show("Ha ocurrido un error no especificado por el servidor", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select

                drFila = Nothing

            End If

        End If
        ' Resets the cursor on every path, including a declined confirmation or no selection.
        Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub grvDefinicionAlertas_CustomUnboundColumnData(sender As Object, e As DevExpress.XtraGrid.Views.Base.CustomColumnDataEventArgs) Handles grvDefinicionAlertas.CustomUnboundColumnData
        ' Fills the unbound image column from Upper. Image 0 appears only when Upper is explicitly
        ' False, while True, Nothing and DBNull all show image 1.
        If e.Column.FieldName.Equals("colUpper_IMG") And e.IsGetData Then
            Dim oValorCelda As Object = grvDefinicionAlertas.GetRowCellValue(e.ListSourceRowIndex, "Upper")

            Dim iIndiceImagen As Integer = 1
            If (Not IsDBNull(oValorCelda)) AndAlso oValorCelda IsNot Nothing AndAlso Not oValorCelda Then
                iIndiceImagen = 0
            End If

            e.Value = imlGrid.Images(iIndiceImagen)
        End If

    End Sub
#Region "Abrimos la edición del grupo al pulsar doble click sobre cualquier zona del grid"
    Private Sub grdDefinicionAlertas_DoubleClick(sender As System.Object, e As System.EventArgs) Handles grdDefinicionAlertas.DoubleClick
        ' Double-clicking anywhere on the grid reuses the edit button's handler, so the same
        ' selection rules apply.
        sbtDefinicion_Editar.PerformClick()
    End Sub
#End Region
#Region "ABRIR ACCIONES"
    Private Sub sbtAcciones_Click(sender As System.Object, e As System.EventArgs) Handles sbtAcciones.Click
        ' The actions form is opened modally for the customer currently selected in the main form,
        ' not for this form's m_IDCliente.
        Dim IDCLIENTE_SELECCIONADO As Integer = fMainForm.IDCLIENTE_SELECCIONADO
        Dim CLIENTE_SELECCIONADO As String = fMainForm.CLIENTE_SELECCIONADO

        'Se construye el formulario del mantenimiento de acciones
        Dim NewChild As New frmADMIN_Acciones(IDCLIENTE_SELECCIONADO, CLIENTE_SELECCIONADO)

        ' Se llama al formulario
        NewChild.ShowDialog()
    End Sub
#End Region
End Class
