' Provides a wizard form for defining or editing an energy alert for one customer. Load fills the
' lookups from a shared module cache of web API tables, fetching each table only when it is still
' Nothing. If a customer ID was given, Load preselects and locks that customer, and if
' DatosAsistenteQH was set before Load it also copies an existing definition into the controls.
' Choosing a customer loads its meter groups, and choosing an alert type shows either a
' single-group picker or a list of groups to compare, plus fields specific to that type. Moving
' forward through the wizard runs per-page checks that cancel the step and beep when required
' input is missing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports DevExpress.XtraEditors
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Controls
Imports MelveNix.PeticionesRESTAPI

Public Class frmADMIN_AlertasQH_Wizard

    ' Variables a nivel de formulario y accesibles desde propiedades
    Private _datosAsistenteQH As modENERGYALERTS_PP_AlertDefinition = Nothing
    Private bINICIANDO As Boolean = True
    ''' <summary>
    ''' Only ever handed out as a copy through ObtenerDatatableDeDatos.
    ''' </summary>
    Private dtAlertasQH As New DataTable
    Private m_IDUsuario As Integer = 0
    Private m_IDCliente As Integer = 0
    Private m_Key As String = ""
    ''' <summary>
    ''' Stored and returned as set; nothing in this form reads it.
    ''' </summary>
    Private _PanelNumber As Integer = 0

#Region "FUNCIONES INDEPENDIENTES A TODOS LOS FORMULARIOS"

    Public Property PanelNumber As Integer
        Get
            Return _PanelNumber
        End Get
        Set(value As Integer)
            _PanelNumber = value
        End Set
    End Property

    ''' <summary>
    ''' A non-positive ID leaves the field at 0, which Load treats as no preselected customer, so
    ''' the customer lookup stays editable.
    ''' </summary>
    Public Sub New(ByVal iIDUsuario As Integer, ByVal iIDCliente As Integer)

        ' Se requiere para el Diseñador de Windows Forms
        InitializeComponent()
        ' Agrega cualquier inicialización después de la llamada a InitializeComponent().

        'Se guarda el código del usuario que accede
        If iIDUsuario > 0 Then
            m_IDUsuario = iIDUsuario
        End If

        'Se guarda el código del cliente que necesita ajustar sus opciones
        'de SMS o mail
        If iIDCliente > 0 Then
            m_IDCliente = iIDCliente
        End If

    End Sub

    Public Property Caption As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a copy, so a caller who changes the result does not change the form's own table. If
    ''' the table is Nothing, the caller still gets an empty table, and either way the table is
    ''' named after the window caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos As Object
        Get
            Dim dtDevolver As New DataTable
            If Not dtAlertasQH Is Nothing Then
                dtDevolver = dtAlertasQH.Copy
            End If
            dtDevolver.TableName = Me.Caption
            Return dtDevolver
        End Get
    End Property

    Public Property Key As String
        Get
            Return m_Key
        End Get
        Set(value As String)
            m_Key = value
        End Set
    End Property

    ''' <summary>
    ''' Destruye todos los objetos creados. Se lanza con el evento FormClosed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' The key is the entry this form holds in the shared collection of open forms. With VB's
        ' non-short-circuit And, Contains is called even when the key is empty.
        If Not m_Key = "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            'Lo eliminamos de la colección de formularios abiertos
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If

    End Sub

    ''' <summary>
    ''' Activación del formulario. SE pasan los botones de la cinta de opciones
    ''' al estado correcto para ese formulario
    ''' </summary>
    Private Sub Form_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        '*************************************************************************
        'Hay que situar los botones de la cinta de opciones correspondientes
        'al tipo de formulario
        fMainForm.Ribbon_VentanaConsulta()
        '*************************************************************************
    End Sub

    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Starts a move drag-and-drop operation that carries the form itself as its data.
        DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Order matters here. The lookups need their data sources before any row can be located, and
    ''' setting lueCliente.ItemIndex raises its EditValueChanged event, which loads the groups that
    ''' the edit block then searches.
    ''' </summary>
    Private Sub frmADMIN_AlertasQH_Wizard_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        '**************************************************************'
        ' COMBOBOX Y LOOKUPS CON REPOSITORIOS                          |'
        '**************************************************************'
        ' Clientes
        CargaClientes()

        ' Tipos de alerta
        CargaTiposAlerta()

        ' TIPOS DE VARIABLES
        CargaVariables()

        ' Desviación
        cmbDesviacion.SelectedIndex = 0

        '**************************************************************'

        If m_IDCliente > 0 Then
            ' GetDataSourceRowIndex returns -1 when the customer is not in the cached list. In
            ' that case nothing is selected, but the lookup is still made read-only.
            Dim iRow As Integer = lueCliente.Properties.GetDataSourceRowIndex(lueCliente.Properties.Columns("CustomerID"), m_IDCliente)
            If iRow >= 0 Then lueCliente.ItemIndex = iRow
            lueCliente.Properties.ReadOnly = True
            lueCliente.BackColor = System.Drawing.SystemColors.Info
        End If

        '*****************************************************************************
        '  RECEPCIÓN DE VALORES PARA MODIFICACIÓN
        If Not _datosAsistenteQH Is Nothing Then
            With _datosAsistenteQH
                Dim iRow As Integer
                ' Selecting the stored alert type raises lueTipoAlerta_EditValueChanged. That
                ' handler shows either the single-group or the comparison controls and the fields
                ' for that type before the values below are filled in.
                iRow = lueTipoAlerta.Properties.GetDataSourceRowIndex(lueTipoAlerta.Properties.Columns("AlertType"), .AlertType)
                If iRow >= 0 Then lueTipoAlerta.ItemIndex = iRow
                iRow = lueAgrupaciones.Properties.GetDataSourceRowIndex(lueAgrupaciones.Properties.Columns("GroupID"), .GroupID)
                If iRow >= 0 Then lueAgrupaciones.ItemIndex = iRow

                'SOLO AQUI HAY RECEPCIÓN DE VALORES
                grdAgrupacionesEnComparativa.DataSource = _datosAsistenteQH.Groups

                txtNombre.Text = .AlertName
                txtNombreSMS.Text = .AlertName_SMS
                txtDescripcion.Text = .AlertDescription
                txtDescripcionSMS.Text = .AlertDescription_SMS

                iRow = lueVariable.Properties.GetDataSourceRowIndex(lueVariable.Properties.Columns("Variable"), .Variable)
                If iRow >= 0 Then lueVariable.ItemIndex = iRow
                ' Index 0 of cmbDesviacion stands for Upper = True and index 1 for False, the same
                ' mapping used by the default set earlier in Load.
                cmbDesviacion.SelectedIndex = IIf(.Upper = True, 0, 1)
                ' The "n0" format gives thousands separators and no decimals. For example, 1234.6
                ' shows as "1,235" under an en-US culture.
                txtValor.Text = .AlertValue.ToString("n0")

                speRegistrosContinuos.Text = .MinimumContinuousQH.ToString
                speDiaInicioMes.Text = .MonthStartDay.ToString
                wizAlertasQH.Text = String.Format("Editando '{0}'", .AlertName)

            End With
        End If
        '*****************************************************************************


        lblParaAcumuladosMensuales.Top = lblRegistrosContinuos_Caption.Top
        ' Moves the month-start controls onto the rows used by the continuous-record controls.
        ' lueTipoAlerta_EditValueChanged never shows both sets at once, so they can share one
        ' place on the page.
        lblDiaInicioMes_Caption.Top = lblRegistrosContinuos.Top
        speDiaInicioMes.Top = speRegistrosContinuos.Top

        'Lanzamos un timer de 1ms para hacer toda la carga tras la creación del formulario
        tmr1ms.Enabled = True

    End Sub

    Property IDCliente As Integer
        Get
            Return m_IDCliente
        End Get
        Set(value As Integer)
            m_IDCliente = value
        End Set
    End Property

    Private Sub wizAlertasQH_SelectedPageChanged(sender As Object, e As DevExpress.XtraWizard.WizardPageChangedEventArgs) Handles wizAlertasQH.SelectedPageChanged

        '*************************************************************************
        '*************************************************************************
        Select Case e.Page.Name.ToString
            Case Is = "Wizard_P1_Inicio"
            Case Is = "Wizard_P2_Origen"
            Case Is = "Wizard_P3_Identificacion"
            Case Is = "Wizard_P4_Variable"
            Case Is = "Wizard_END"

        End Select
        '*************************************************************************
        '*************************************************************************

    End Sub

#End Region

    ''' <summary>
    ''' The customer table lives in a shared module field and is fetched only when that field is
    ''' Nothing, so later forms reuse it. If the request returns Nothing, the lookup keeps no source
    ''' and the next call tries again.
    ''' </summary>
    Private Sub CargaClientes()
        If mdlWebAPI_PeticionesIniciales.dtWEBAPI_CustomersAllowed Is Nothing Then
            mdlWebAPI_PeticionesIniciales.dtWEBAPI_CustomersAllowed = WebAPI.WebAPI_CustomersAllowed
        End If

        If Not IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_CustomersAllowed) Then
            lueCliente.Properties.DataSource = mdlWebAPI_PeticionesIniciales.dtWEBAPI_CustomersAllowed
        End If
    End Sub

    ''' <summary>
    ''' Holds the groups of the customer selected last. It is replaced on every customer change and
    ''' serves both group lookups.
    ''' </summary>
    Dim m_dtWEBAPI_GroupsOfMeters As DataTable

    ''' <summary>
    ''' Both group lookups share the fetched table. The comparison grid always gets a new, empty
    ''' GroupID/GroupName table, so any groups picked for a previous customer are dropped.
    ''' </summary>
    Private Sub CargaAgrupaciones(iIDCliente As Integer)
        m_dtWEBAPI_GroupsOfMeters = WebAPI.WebAPI_GroupsOfMeters(iIDCliente)

        If Not IsNothing(m_dtWEBAPI_GroupsOfMeters) Then
            lueAgrupaciones.Properties.DataSource = m_dtWEBAPI_GroupsOfMeters
            lueAgrupacionesParaComparativa.Properties.DataSource = m_dtWEBAPI_GroupsOfMeters

            Dim dtTablaTemporalParaComparativas As New DataTable
            Dim dcTTPC As DataColumn
            ' GroupID is typed Int32 so that the "GroupID=n" filter used when adding a group
            ' compares numbers.
            dcTTPC = New DataColumn("GroupID", GetType(System.Int32))
            dtTablaTemporalParaComparativas.Columns.Add(dcTTPC)
            dcTTPC = New DataColumn("GroupName", GetType(System.String))
            dtTablaTemporalParaComparativas.Columns.Add(dcTTPC)
            grdAgrupacionesEnComparativa.DataSource = dtTablaTemporalParaComparativas
        End If
    End Sub

    ''' <summary>
    ''' Uses the same fetch-once pattern as CargaClientes, with its own shared field for alert
    ''' types.
    ''' </summary>
    Private Sub CargaTiposAlerta()
        If IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_AlertTypes) Then
            mdlWebAPI_PeticionesIniciales.dtWEBAPI_AlertTypes = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_AlertTypes
        End If

        If Not IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_AlertTypes) Then
            lueTipoAlerta.Properties.DataSource = mdlWebAPI_PeticionesIniciales.dtWEBAPI_AlertTypes
        End If
    End Sub

    ''' <summary>
    ''' Uses the same fetch-once pattern for the variable list, which feeds lueVariable.
    ''' </summary>
    Private Sub CargaVariables()
        If IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_Variables) Then
            mdlWebAPI_PeticionesIniciales.dtWEBAPI_Variables = WebAPI_AlertasQH.WebAPI_ENERGYALERTS_Variables
        End If

        If Not IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_Variables) Then
            lueVariable.Properties.DataSource = mdlWebAPI_PeticionesIniciales.dtWEBAPI_Variables
        End If
    End Sub

    Private Sub CargaDatos_Origen()
        CargaClientes()
    End Sub

    ''' <summary>
    ''' 0 (and any value other than 1 or 2) leaves everything hidden. 1 shows the single-group
    ''' picker and makes txtValor take a whole number ("n0"). 2 shows the comparison list with its
    ''' add and remove buttons and makes txtValor a percentage ("P0").
    ''' </summary>
    Private Sub AgrupacionOComparativa(iTipo As Integer)
        '0 Nada
        '1 Agrupacion
        '2 Comparativa
        'Por defecto ocultamos todos los valores
        lblWZ2_Origen.Visible = False
        lueAgrupaciones.Visible = False
        lblWZ2_ConjuntoAgrupaciones.Visible = False
        grdAgrupacionesEnComparativa.Visible = False
        lblOrigenParaComparativa.Visible = False
        lueAgrupacionesParaComparativa.Visible = False
        sbtWZ2_AñadirOrigen.Visible = False
        sbtWZ2_EliminarOrigen.Visible = False

        Select Case iTipo
            Case 1
                lblWZ2_Origen.Visible = True
                lueAgrupaciones.Visible = True
                txtValor.Properties.Mask.EditMask = "n0"

            Case 2
                lblWZ2_ConjuntoAgrupaciones.Visible = True
                grdAgrupacionesEnComparativa.Visible = True
                lblOrigenParaComparativa.Visible = True
                lueAgrupacionesParaComparativa.Visible = True
                sbtWZ2_AñadirOrigen.Visible = True
                sbtWZ2_EliminarOrigen.Visible = True
                txtValor.Properties.Mask.EditMask = "P0"

        End Select

    End Sub

    ''' <summary>
    ''' When the lookup is cleared, GetSelectedDataRow gives Nothing and the method exits, so the
    ''' groups of the previous customer stay loaded.
    ''' </summary>
    Private Sub lueCliente_EditValueChanged(sender As Object, e As EventArgs) Handles lueCliente.EditValueChanged
        Dim drvDatosTipoCliente As DataRowView = CType(lueCliente.GetSelectedDataRow, DataRowView)
        If drvDatosTipoCliente Is Nothing Then Exit Sub
        Dim iIDCliente As Integer = CType(drvDatosTipoCliente.Item("CustomerID"), Integer)
        CargaAgrupaciones(iIDCliente)
    End Sub

    ''' <summary>
    ''' Every type-specific control is hidden first, so switching alert type never leaves fields
    ''' from the previous type on screen.
    ''' </summary>
    Private Sub lueTipoAlerta_EditValueChanged(sender As Object, e As EventArgs) Handles lueTipoAlerta.EditValueChanged
        Dim iIDCliente As Integer = -1
        Dim drvTA As DataRowView = CType(lueTipoAlerta.GetSelectedDataRow, DataRowView)
        Dim bComparativa As Boolean

        lblParaAcumuladosMensuales.Visible = False
        lblDiaInicioMes_Caption.Visible = False
        speDiaInicioMes.Visible = False
        lblRegistrosContinuos.Visible = False
        lblRegistrosContinuos_Caption.Visible = False
        speRegistrosContinuos.Visible = False
        lblMinutos.Visible = False

        If drvTA Is Nothing Then
            AgrupacionOComparativa(0)
            Exit Sub
        Else
            bComparativa = CBool(drvTA.Item("ComparativeAlert"))
            ' For example, ComparativeAlert = True gives mode 2, with the group list and a
            ' percentage value; False gives mode 1.
            AgrupacionOComparativa(IIf(bComparativa = True, 2, 1))
        End If

        ' With Option Strict Off, these comparisons of an Object against a String are late-bound.
        ' Month-based types show the month start day, "QH" shows the continuous-record count and
        ' its minutes label, and any other type shows neither.
        If drvTA.Item("AlertTypeName") = "ACCUM_MONTH" Or drvTA.Item("AlertTypeName") = "MONTHLY_COMPARATIVE" Then
            lblParaAcumuladosMensuales.Visible = True
            lblDiaInicioMes_Caption.Visible = True
            speDiaInicioMes.Visible = True
        ElseIf drvTA.Item("AlertTypeName") = "QH" Then
            lblRegistrosContinuos.Visible = True
            lblRegistrosContinuos_Caption.Visible = True
            speRegistrosContinuos.Visible = True
            lblMinutos.Visible = True
        End If

        lblDescripcionAlerta.Text = drvTA.Item("Description")
    End Sub

    Private Sub sbtWZ2_AñadirOrigen_Click(sender As Object, e As EventArgs) Handles sbtWZ2_AñadirOrigen.Click
        ' An empty lookup converts to 0 with Option Strict Off, so the check below then adds
        ' nothing.
        Dim iGroupID As Integer = CType(lueAgrupacionesParaComparativa.EditValue, Integer)
        Dim sGroupName As String = lueAgrupacionesParaComparativa.Text

        Try
            If iGroupID > 0 Then
                ' If the grid's source is not a DataTable, the cast throws and the empty Catch
                ' ignores it, so the click does nothing.
                Dim dtTemp As DataTable = CType(grdAgrupacionesEnComparativa.DataSource, DataTable)
                If Not dtTemp.Columns.Contains("GroupName") Then
                    XtraMessageBox.Show("No se puede encontrar la columna 'GroupName'. Origen 'sbtWZ2_AñadirOrigen_Click'", MSG_Caption, MessageBoxButtons.OK)
                Else
                    ' Adding a group that is already listed changes nothing, but the lookup is
                    ' cleared in both cases, ready for the next pick.
                    Dim drBuscar() As DataRow = dtTemp.Select("GroupID=" & iGroupID.ToString)
                    If drBuscar.Length = 0 Then
                        'No existe, lo insertamos
                        Dim drNueva As DataRow = dtTemp.NewRow
                        drNueva.Item("GroupID") = iGroupID
                        drNueva.Item("GroupName") = sGroupName
                        dtTemp.Rows.Add(drNueva)
                    End If
                    lueAgrupacionesParaComparativa.EditValue = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub speRegistrosContinuos_EditValueChanged(sender As Object, e As EventArgs) Handles speRegistrosContinuos.EditValueChanged
        ' Each quarter-hour record counts as 15 minutes, so 4 continuous records put 60 into the
        ' {0} slot of the template label's text.
        lblMinutos.Text = String.Format(lblMinutos_Plantilla.Text, Me.speRegistrosContinuos.Value * 15)
    End Sub

#Region "*** PAGINAS DEL ASISTENTE ***"

    ''' <summary>
    ''' Entrada o salida de pasos en el wizard. Grabaciones temporales,
    ''' comprobaciones y demás.
    ''' </summary>
    Private Sub wizAlertasQH_SelectedPageChanging(sender As Object, e As DevExpress.XtraWizard.WizardPageChangingEventArgs) Handles wizAlertasQH.SelectedPageChanging
        Dim bEsValido As Boolean = False

        '*************************************************************************
        '*************************************************************************
        If e.Direction = DevExpress.XtraWizard.Direction.Forward Then
            '**************************************************************************
            '||||||||||||| SENTIDO AVANCE __ < __ PÁGINAS __ > ||||||||||||||||||||||||
            '__________________________________________________________________________
            Select Case e.Page.Name.ToString
                ' Cases are chosen by e.Page's name, and only forward moves are checked, so going
                ' back never runs these checks.
                Case Is = "Wizard_P1_Inicio"
                    '________________________________-
                    ' ABANDONANDO PÁGINA ASISTENTE 1__|
                    '________________________________-


                Case Is = "Wizard_P3_Identificacion"
                    '_______________________________-
                    ' ABANDONANDO PÁGINA ASISTENTE 3__|
                    '_______________________________-


                Case Is = "Wizard_P2_Origen"
                    '________________________________-
                    ' ABANDONANDO PÁGINA ASISTENTE 2__|
                    '________________________________-
                    '
                    txtNombre.Text = txtNombre.Text.Trim
                    ' Trimming is written back into the controls, so the stored text has no outer
                    ' spaces and a name of only spaces counts as empty.
                    txtNombreSMS.Text = txtNombreSMS.Text.Trim
                    txtDescripcion.Text = txtDescripcion.Text.Trim
                    txtDescripcionSMS.Text = txtDescripcionSMS.Text.Trim

                    ' Name is checked before description, so when both are empty the focus goes to
                    ' the name. Setting e.Cancel keeps the wizard from changing page.
                    If txtNombre.Text = "" Then
                        e.Cancel = True
                        txtNombre.Focus()
                    ElseIf txtDescripcion.Text = "" Then
                        e.Cancel = True
                        txtDescripcion.Focus()
                    End If

                    If e.Cancel = True Then Beep()

                Case Is = "Wizard_P4_Variable"
                    '________________________________-
                    ' ABANDONANDO PÁGINA ASISTENTE 4__|
                    '________________________________-
                    '
                    If IsNothing(lueCliente.EditValue) Then
                        e.Cancel = True
                        lueCliente.Focus()
                    ElseIf IsNothing(lueTipoAlerta.EditValue) Then
                        e.Cancel = True
                        lueTipoAlerta.Focus()
                    ElseIf lueAgrupaciones.Visible Then
                        If lueAgrupaciones.EditValue Is Nothing Then
                            e.Cancel = True
                            lueAgrupaciones.Focus()
                        End If
                    Else 'grdAgrupacionesEnComparativa
                        ' OrElse skips the cast when there is no source. A comparison needs at
                        ' least two groups, so a list of one group cancels the step.
                        If grdAgrupacionesEnComparativa.DataSource Is Nothing _
                        OrElse CType(grdAgrupacionesEnComparativa.DataSource, DataTable).Rows.Count < 2 Then
                            e.Cancel = True
                            lueAgrupacionesParaComparativa.Focus()
                        End If


                    End If

                    If e.Cancel = True Then Beep()

                Case Is = "Wizard_END"
                    '________________________________-
                    ' ABANDONANDO PÁGINA ASISTENTE 4__|
                    '________________________________-
                    '
                    Dim sValor As String

                    'Comprobación de que no se puede finalizar si no hay valor. Confirmación que el 
                    'valor de contador es realmente un dato numérico
                    sValor = txtValor.Text.Trim
                    ' A variable must be chosen, and the trimmed value must be non-empty and pass
                    ' IsNumeric before the wizard can finish.
                    If IsNothing(lueVariable.EditValue) Then
                        e.Cancel = True
                        lueVariable.Focus()
                    ElseIf sValor = "" OrElse Not IsNumeric(sValor) Then
                        e.Cancel = True
                        txtValor.Focus()
                    End If

                    If e.Cancel = True Then Beep()


            End Select
            '*************************************************************************
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Read only by Load, so it has to be set before the form is shown for the edit values to
    ''' appear.
    ''' </summary>
    Public Property DatosAsistenteQH As modENERGYALERTS_PP_AlertDefinition
        Get
            Return _datosAsistenteQH
        End Get
        Set(value As modENERGYALERTS_PP_AlertDefinition)
            _datosAsistenteQH = value
        End Set
    End Property

    Private Sub tmr1ms_Tick(sender As Object, e As EventArgs) Handles tmr1ms.Tick
        ' Disabled first so the tick runs only once. It fills the shared all-groups cache after
        ' Load has finished, when it is still Nothing.
        tmr1ms.Enabled = False
        If IsNothing(mdlWebAPI_PeticionesIniciales.dtWEBAPI_AllGroupsOfMetersAllowed) Then
            mdlWebAPI_PeticionesIniciales.dtWEBAPI_AllGroupsOfMetersAllowed = WebAPI.WebAPI_AllGroupsOfMetersAllowed()
        End If

    End Sub

    Private Sub wizAlertasQH_Click(sender As Object, e As EventArgs) Handles wizAlertasQH.Click

    End Sub

    ''' <summary>
    ''' Removes the rows selected in the comparison grid from its bound table. Any exception only
    ''' produces a beep.
    ''' </summary>
    Private Sub sbtWZ2_EliminarOrigen_Click(sender As Object, e As EventArgs) Handles sbtWZ2_EliminarOrigen.Click
        Try
            grvAgrupacionesEnComparativa.DeleteSelectedRows()
        Catch ex As Exception
            Beep()
        End Try

    End Sub
End Class
