' A user control for choosing a client, then one of that client's device groups, then one of that
' group's devices, with buttons to create, edit and delete groups and to link or unlink devices.
' Each choice feeds the next: a client change reloads the group list, a new group selection
' reloads the device list, and a new device selection updates the device name and zone. Each level
' raises its own ID-changed event. The public INICIANDO flag blocks the cascade and the ID setters
' until Load has copied the client list from the main form. dtGROUPS and dtDEVICES hold the tables
' currently bound to the two lists.
Imports DevExpress.XtraEditors

Public Class usrADMIN_SelectorAgrupacionYDispositivo

#Region " ============================ PROPIEDADES ============================ "

    ''' <summary>
    ''' Backing value for EditarAgrupaciones; the default True is pushed onto the buttons in Load.
    ''' </summary>
    Private _editarAgrupaciones As Boolean = True

#End Region

#Region " ============================ VARIABLES ============================ "

    Private iIDAgrupacionSeleccionado As Integer = 0
    ''' <summary>
    ''' Last device ID for which IDDispositivo_Changed was raised by a list selection;
    ''' ObtenerDatos_DeDispositivo compares against it so reselecting the same device does not raise
    ''' the event again.
    ''' </summary>
    Private iIDDispositivoSeleccionado As Integer = 0


#End Region

#Region " ============================ PROPIEDADES ============================ "

    ''' <summary>
    ''' Three events, one per level; each passes the newly current ID.
    ''' </summary>
    Public Delegate Sub IDCliente_ChangedEventHandler(ByVal IDCliente As Integer)
    Public Event IDCliente_Changed As IDCliente_ChangedEventHandler

    Public Delegate Sub IDAgrupacion_ChangedEventHandler(ByVal IDAgrupacion As Integer)
    Public Event IDAgrupacion_Changed As IDAgrupacion_ChangedEventHandler

    Public Delegate Sub IDDispositivo_ChangedEventHandler(ByVal IDDispositivo As Integer)
    Public Event IDDispositivo_Changed As IDDispositivo_ChangedEventHandler

    Private iIDCliente As Integer = 0
    Private sCliente As String = ""

    Private iIDAgrupacion As Integer = 0
    Private sAgrupacion As String = ""

    Private iIDDispositivo As Integer = 0
    Private sDispositivo As String = ""
    Private sZona As String = ""

    ''' <summary>
    ''' Set only while the edit handler rebinds the group list, so the rebinding does not start the
    ''' group cascade through lbcAgrupaciones_SelectedValueChanged.
    ''' </summary>
    Private bModificandoAgrupacion As Boolean = False


#End Region

#Region " ============================ VARIABLES ============================ "

    ''' <summary>
    ''' True until Load finishes outside the designer; while True, the Column_ID setters,
    ''' ClienteCambiado and ObtenerDatos_DeAgrupacion do nothing.
    ''' </summary>
    Public INICIANDO As Boolean = True
    Private CAMBIANDO_DISPOSITIVOS As Boolean = False

#End Region

#Region " ============================ MÉTODOS ============================ "

    ''' <summary>
    ''' Enables or disables the group and device editing buttons together. ConfigurarPermisosADV
    ''' later resets five of these buttons from the user type, so after a client change the user
    ''' type decides them; only sbtGROUP_Editar is controlled solely here.
    ''' </summary>
    Public Property EditarAgrupaciones As Boolean
        Get
            Return _editarAgrupaciones
        End Get
        Set(ByVal value As Boolean)
            _editarAgrupaciones = value
            sbtGROUP_Editar.Enabled = value
            sbtGROUP_Alertas.Enabled = value
            sbtGROUP_Agregar.Enabled = value
            sbtGROUP_Eliminar.Enabled = value

            sbtDISP_Agregar.Enabled = value
            sbtDISP_Eliminar.Enabled = value

        End Set
    End Property


#End Region

    ''' <summary>
    ''' Passes focus on to the group list.
    ''' </summary>
    Private Sub usrADMIN_SelectorAgrupacionYDispositivo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        lbcAgrupaciones.Focus()
    End Sub

    Private Sub usrADMIN_SelectorAgrupacionYDispositivo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not DesignMode Then

            'carga de datos 
            lueClientes.Properties.DataSource = fMainForm.lueClientes.Properties.DataSource
            ' The lookup shares the main form's data source and starts on the client already
            ' chosen there, but no groups are loaded until ClienteCambiado runs.
            lueClientes.EditValue = fMainForm.lueClientes.EditValue

            ' Assigning the property to itself runs the setter, which applies any value set before
            ' Load to the buttons.
            EditarAgrupaciones = _editarAgrupaciones  'Inicializando botones

            ' Cleared last, so the setters and the selection cascade only become active once the
            ' client data is in place.
            INICIANDO = False
        End If
    End Sub

    ''' <summary>
    ''' Only changes the lookup's value; iIDCliente, sCliente and the group list stay as they were
    ''' until ClienteCambiado or Column_IDCliente runs. The data source is assumed to be a
    ''' DataTable.
    ''' </summary>
    Public Sub SeleccionaPrimerCliente()
        'selecciono primer Cliente
        If CType(lueClientes.Properties.DataSource, DataTable).Rows.Count > 0 Then
            lueClientes.EditValue = CType(lueClientes.Properties.DataSource, DataTable).Rows(0).Item("IDCliente")
        End If
    End Sub

    ''' <summary>
    ''' Reads the name from the lookup's current row instead of sCliente, so it reflects the lookup
    ''' even before ClienteCambiado has stored the client; it returns "" when no positive ID is
    ''' selected.
    ''' </summary>
    Public ReadOnly Property Column_Cliente As String
        Get
            Dim s_column_cliente As String = ""

            If lueClientes.EditValue > 0 Then
                Dim drvCliente As DataRowView = lueClientes.GetSelectedDataRow

                If drvCliente IsNot Nothing Then
                    s_column_cliente = drvCliente.Item("Cliente")
                End If
            End If

            Return s_column_cliente
        End Get
    End Property

    Public ReadOnly Property Column_Agrupacion As String
        Get
            Return sAgrupacion
        End Get
    End Property


    Public ReadOnly Property Column_Dispositivo As String
        Get
            Return sDispositivo
        End Get
    End Property


    ''' <summary>
    ''' Values of zero or less, and any value set while INICIANDO is True, are ignored and leave the
    ''' current client unchanged.
    ''' </summary>
    Public Property Column_IDCliente As Integer
        Get
            Return iIDCliente
        End Get
        Set(ByVal value As Integer)
            If INICIANDO = False Then

                If value > 0 Then
                    iIDCliente = value
                    ' Assigning EditValue does not run ClienteCambiado, so the groups are reloaded and
                    ' IDCliente_Changed is raised below.
                    lueClientes.EditValue = iIDCliente

                    Dim drvCliente As DataRowView = lueClientes.GetSelectedDataRow

                    If drvCliente IsNot Nothing Then
                        sCliente = drvCliente.Item("Cliente")
                    End If

                    dtGROUPS = ADMIN_COMM_GET_Groups(iIDCliente)
                    lbcAgrupaciones.DataSource = dtGROUPS
                    RaiseEvent IDCliente_Changed(iIDCliente)
                End If

            End If


        End Set
    End Property


    ''' <summary>
    ''' Selecting the value in the list raises SelectedValueChanged, whose handler reloads the
    ''' devices and raises IDAgrupacion_Changed; zero, negative values and values set during
    ''' start-up are ignored.
    ''' </summary>
    Public Property Column_IDAgrupacion As Integer
        Get
            Return iIDAgrupacion
        End Get
        Set(ByVal value As Integer)
            If INICIANDO = False Then

                If value > 0 Then
                    iIDAgrupacion = value
                    lbcAgrupaciones.SelectedValue = iIDAgrupacion
                End If

            End If


        End Set
    End Property


    ''' <summary>
    ''' Selecting the value raises the device list's change handler, which refreshes the name and
    ''' zone and may raise IDDispositivo_Changed.
    ''' </summary>
    Public Property Column_IDDispositivo As Integer
        Get
            Return iIDDispositivo
        End Get
        Set(ByVal value As Integer)
            If INICIANDO = False Then

                If value > 0 Then
                    iIDDispositivo = value
                    lbcDispositivos.SelectedValue = iIDDispositivo
                End If

            End If


        End Set
    End Property


    ''' <summary>
    ''' Taken from the "Zona" column of the selected device row.
    ''' </summary>
    Public ReadOnly Property Column_Zona As String
        Get


            Return sZona
        End Get
    End Property

    Private Sub cmbClientes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reloads with no preselection, then makes the first device current and announces it. The Try
    ''' keeps iTemp at 0 if dtDEVICES cannot be read, so an empty or missing table raises no event.
    ''' sDispositivo and sZona are not updated here; they change only through the list's selection
    ''' handler.
    ''' </summary>
    Public Sub RecargarDatos_Dispositivos()

        RecargarDatos_Dispositivos(0)

        Dim iTemp As Integer = 0
        Try
            iTemp = dtDEVICES.Rows.Count()
        Catch ex As Exception
        End Try

        If iTemp > 0 Then
            iIDDispositivo = dtDEVICES.Rows(0).Item("IDDispositivo")

            RaiseEvent IDDispositivo_Changed(iIDDispositivo)
        End If

    End Sub

    ''' <summary>
    ''' Always reloads from iIDAgrupacion, so callers must set that field first; binding errors are
    ''' swallowed and the preselection is still attempted.
    ''' </summary>
    Public Sub RecargarDatos_Dispositivos(ByVal IDDispositivoSeleccionado As Integer)

        'recargando cmbo de Dispositivos
        dtDEVICES = ADMIN_COMM_GET_Dispositivos(iIDAgrupacion)
        Try
            lbcDispositivos.DataSource = dtDEVICES
        Catch ex As Exception
        End Try

        SeleccionaDispositivo(IDDispositivoSeleccionado)

    End Sub

    ''' <summary>
    ''' Finds the row position of the ID and selects that index, so it assumes the list shows rows
    ''' in table order. Example: rows with IDs 7, 12 and 30, asking for 12, leaves iCurrentRow at 1
    ''' and selects index 1. An ID that is absent, zero or negative leaves the selection unchanged.
    ''' </summary>
    Public Sub SeleccionaDispositivo(ByVal IDDispositivoSeleccionado As Integer)

        If IDDispositivoSeleccionado > 0 Then
            Dim iCurrentRow As Integer = -1
            Dim bSeleccionado As Boolean = False

            ' Como no es una dtGROUPS sino ListBos, No puedo buscar la IDAgrupacion con .seek, hay que buscarla linea por linea
            Dim objDataRowParaDispocitivo As DataRow

            For Each objDataRowParaDispocitivo In dtDEVICES.Rows
                iCurrentRow = iCurrentRow + 1
                If objDataRowParaDispocitivo.Item("IDDispositivo") = IDDispositivoSeleccionado Then
                    bSeleccionado = True
                    Exit For
                End If
            Next

            If bSeleccionado Then
                lbcDispositivos.SelectedIndex = iCurrentRow
            End If

        End If


    End Sub

    ''' <summary>
    ''' The explicit call makes sure the devices load even when the group was already selected and
    ''' so no change event fires.
    ''' </summary>
    Public Sub SeleccionaAgrupacion(ByVal IDAgrupacionSeleccionada As Integer)

        If IDAgrupacionSeleccionada > 0 Then
            lbcAgrupaciones.SelectedValue = IDAgrupacionSeleccionada
            ObtenerDatos_DeAgrupacion()
        End If

    End Sub

    ''' <summary>
    ''' iIDAgrupacion must be set before RecargarDatos_Dispositivos, which reads it. Because the
    ''' reload raises IDDispositivo_Changed for the first device, listeners see the device event
    ''' before IDAgrupacion_Changed.
    ''' </summary>
    Public Sub ObtenerDatos_DeAgrupacion()


        If INICIANDO = False And lbcAgrupaciones.SelectedValue IsNot Nothing Then

            iIDAgrupacion = lbcAgrupaciones.SelectedValue
            sAgrupacion = lbcAgrupaciones.Text

            RecargarDatos_Dispositivos()
            iIDAgrupacionSeleccionado = iIDAgrupacion
            RaiseEvent IDAgrupacion_Changed(iIDAgrupacion)

        End If

    End Sub

    ''' <summary>
    ''' The getter reports only the client lookup, while the setter applies to every control in
    ''' grpSeleccion and ignores any that throw.
    ''' </summary>
    Public Property MyEnabled As Boolean
        'ver enable de los controles de la selcción.

        Get
            Return lueClientes.Enabled
        End Get
        Set(ByVal value As Boolean)

            For Each c As Control In Me.grpSeleccion.Controls
                Try
                    c.Enabled = value
                Catch ex As Exception
                End Try
            Next

        End Set
    End Property


    ''' <summary>
    ''' The selected item is a row view, which is why the zone can be read by column name.
    ''' </summary>
    Private Sub ObtenerDatos_DeDispositivo()
        'obteniendo datos de los combos
        If lbcDispositivos.SelectedValue IsNot Nothing Then
            iIDDispositivo = lbcDispositivos.SelectedValue
            sDispositivo = lbcDispositivos.Text
            sZona = lbcDispositivos.SelectedItem("Zona")


            If iIDDispositivoSeleccionado <> iIDDispositivo Then
                iIDDispositivoSeleccionado = iIDDispositivo
                RaiseEvent IDDispositivo_Changed(iIDDispositivo)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Test users and test groups return silently. InputBox gives "" on cancel, so a cancelled or
    ''' blank name creates nothing; the group list is rebound only when the create call returns a
    ''' positive result.
    ''' </summary>
    Private Sub sbtGROUP_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGROUP_Agregar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        Dim sAgrupacion As String = InputBox("Inserte el nombre de la nueva Agrupación de Dispositivos para el Cliente seleccionado", "Nueva Agrupación").Trim()
        If sAgrupacion <> "" Then

            Dim iRes As Integer = EXEC_Agrupacion_Crear(iIDCliente, sAgrupacion)
            If iRes > 0 Then
                dtGROUPS = ADMIN_COMM_GET_Groups(iIDCliente)
                lbcAgrupaciones.DataSource = dtGROUPS

            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes iIDAgrupacion, the group made current by the last cascade, not the list's value read
    ''' at click time.
    ''' </summary>
    Private Sub sbtGROUP_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGROUP_Eliminar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        Beep()
        If XtraMessageBox.Show("¿Desea eliminar la agrupación de dispositivos seleccionada?", mdlMultiidioma.MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            If EXEC_Agrupacion_Eliminar(iIDAgrupacion) Then
                dtGROUPS = ADMIN_COMM_GET_Groups(iIDCliente)
                lbcAgrupaciones.DataSource = dtGROUPS
            End If

        End If
    End Sub

    ''' <summary>
    ''' The list's value is read before the dialog opens, so the same group can be reselected after
    ''' the list is rebound.
    ''' </summary>
    Private Sub sbtGROUP_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGROUP_Editar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        Dim iSelected As Integer = 0
        iSelected = lbcAgrupaciones.SelectedValue

        Dim fADMIN_FRM_DatosAgrupacion As New frmADMIN_DatosAgrupacion(iSelected)
        If fADMIN_FRM_DatosAgrupacion.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim dtGROUPS_TMP As DataTable
            dtGROUPS_TMP = ADMIN_COMM_GET_Groups(iIDCliente)
            ' The flag stops the rebinding from running the cascade. The reselection that follows
            ' runs it normally, reloading the devices for the edited group.
            bModificandoAgrupacion = True
            lbcAgrupaciones.DataSource = dtGROUPS_TMP
            bModificandoAgrupacion = False
            If iSelected > 0 Then
                lbcAgrupaciones.SelectedValue = iSelected
            End If
        End If
        ' Forms shown with ShowDialog are not disposed when closed, so this and the other dialog
        ' handlers dispose them explicitly.
        fADMIN_FRM_DatosAgrupacion.Dispose()

    End Sub

    Private Sub sbtDISP_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDISP_Agregar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        ' The dialog's selection and its Suma option are read only after it closes with OK, and
        ' are then passed to the link call for the current group.
        Dim fADMIN_FRM_VincularDispositivo As New frmADMIN_VincularDispositivo(iIDCliente, True)
        fADMIN_FRM_VincularDispositivo.CargarDispositivos(True)

        fADMIN_FRM_VincularDispositivo.ShowDialog()

        If fADMIN_FRM_VincularDispositivo.OK = True Then
            Dim iIDDispositivo_Seleccionado As Integer
            Dim bSuma As Boolean

            iIDDispositivo_Seleccionado = fADMIN_FRM_VincularDispositivo.IDDispositivo
            bSuma = fADMIN_FRM_VincularDispositivo.Suma

            If iIDDispositivo_Seleccionado > 0 Then

                Dim iRes As Integer = EXEC_VincularDispositivoAAgrupacion(iIDAgrupacion, iIDDispositivo_Seleccionado, bSuma)

                ' Only the device list is refreshed; nothing is preselected, so the new device is
                ' not made current automatically.
                If iRes > 0 Then
                    dtDEVICES = ADMIN_COMM_GET_Dispositivos(iIDAgrupacion)
                    lbcDispositivos.DataSource = dtDEVICES
                End If

            End If


        End If

        fADMIN_FRM_VincularDispositivo.Dispose()
    End Sub

    ''' <summary>
    ''' Unlinks iIDDispositivo, the device made current by the last selection or reload, from the
    ''' current group.
    ''' </summary>
    Private Sub sbtDISP_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtDISP_Eliminar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then Exit Sub

        Beep()
        If XtraMessageBox.Show("¿Desea eliminar el dispositivo seleccionado de la agrupación?", mdlMultiidioma.MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            If EXEC_DesvincularDispositivoDeAgrupacion(iIDAgrupacion, iIDDispositivo) Then
                dtDEVICES = ADMIN_COMM_GET_Dispositivos(iIDAgrupacion)
                lbcDispositivos.DataSource = dtDEVICES
            End If

        End If
    End Sub

    ''' <summary>
    ''' Skipped while the edit handler rebinds the list, so the cascade runs only once, on the
    ''' explicit reselection.
    ''' </summary>
    Private Sub lbcAgrupaciones_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbcAgrupaciones.SelectedValueChanged
        If bModificandoAgrupacion = False Then
            ObtenerDatos_DeAgrupacion()
        End If
    End Sub

    Private Sub lbcDispositivos_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbcDispositivos.SelectedValueChanged
        ObtenerDatos_DeDispositivo()
    End Sub

    ''' <summary>
    ''' Works on the client alone, whatever group is selected.
    ''' </summary>
    Private Sub sbtCLIENTE_Acciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCLIENTE_Acciones.Click
        '|| Se abre ventana para asociar acciones automaticas a 1 cliente con independencia de las agrupaciones.
        Dim fACCIONES As New frmADMIN_Acciones(iIDCliente, sCliente)
        fACCIONES.ShowDialog()
        fACCIONES.Dispose()
    End Sub

    ''' <summary>
    ''' Unlike the other editing actions, this one has no test-user check; it relies only on the
    ''' button's enabled state.
    ''' </summary>
    Private Sub sbtGROUP_Alertas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtGROUP_Alertas.Click

        Dim fADMIN_FRM_Alertas As New frmADMIN_Alertas(iIDCliente, sCliente, iIDAgrupacion, sAgrupacion)
        fADMIN_FRM_Alertas.ShowDialog()
        fADMIN_FRM_Alertas.Dispose()

    End Sub

    Private Sub sbtCLIENTE_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtCLIENTE_Editar.Click
        If mdlADMIN_General.ES_USUARIO_DE_PRUEBAS Then Exit Sub
        If mdlADMIN_General.ES_AGRUPACION_DE_PRUEBAS Then
        End If
    End Sub

    ''' <summary>
    ''' Closing the drop-down, Enter and losing focus all trigger ClienteCambiado, so one choice can
    ''' be handled more than once; each call reloads the groups and raises IDCliente_Changed even if
    ''' the client has not changed.
    ''' </summary>
    Private Sub lueClientes_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs) Handles lueClientes.Closed
        ClienteCambiado()

    End Sub

    Private Sub lueClientes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lueClientes.KeyDown
        If e.KeyCode = Keys.Enter Then
            ClienteCambiado()

        End If
    End Sub

    Private Sub lueClientes_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lueClientes.LostFocus
        ClienteCambiado()
    End Sub

    ''' <summary>
    ''' Stores the client from the lookup's current row, rebinds the groups, which cascades to the
    ''' devices, and raises IDCliente_Changed.
    ''' </summary>
    Public Sub ClienteCambiado()

        If INICIANDO = False Then
            'obtener datos del Cliente
            If lueClientes.GetSelectedDataRow IsNot Nothing Then
                'obteniendo datos de los combos
                Dim drvCliente As DataRowView = lueClientes.GetSelectedDataRow
                If drvCliente IsNot Nothing Then
                    iIDCliente = drvCliente.Item("IDCliente")
                    sCliente = drvCliente.Item("Cliente")

                    dtGROUPS = ADMIN_COMM_GET_Groups(iIDCliente)
                    lbcAgrupaciones.DataSource = dtGROUPS

                    RaiseEvent IDCliente_Changed(iIDCliente)

                End If

                If iIDCliente > 0 Then
                End If
            Else
                ' With no row selected, the ID is reset but the previous group list stays bound.
                iIDCliente = 0

            End If
        End If

        ' Runs on every call, even while INICIANDO is True.
        ConfigurarPermisosADV()

    End Sub

    ''' <summary>
    ''' All six buttons follow one test: for example, a LOGIN_TipoUsuario of "DISTRI" disables them
    ''' all, and only "PRO" enables them. This overrides EditarAgrupaciones for the buttons it
    ''' touches.
    ''' </summary>
    Private Sub ConfigurarPermisosADV()

        '|| Si el usuario es DISTRI, no tendrá permiso de edicion de Clientes, Agrupaciones o Dispositivos.
        sbtGROUP_Alertas.Enabled = (LOGIN_TipoUsuario = "PRO")

        sbtGROUP_Agregar.Enabled = sbtGROUP_Alertas.Enabled
        sbtGROUP_Eliminar.Enabled = sbtGROUP_Alertas.Enabled
        sbtDISP_Agregar.Enabled = sbtGROUP_Alertas.Enabled
        sbtDISP_Eliminar.Enabled = sbtGROUP_Alertas.Enabled
        sbtCLIENTE_Acciones.Enabled = sbtGROUP_Alertas.Enabled

    End Sub

End Class
