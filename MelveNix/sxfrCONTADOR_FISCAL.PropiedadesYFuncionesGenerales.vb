Imports DevExpress.XtraEditors.Controls

Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

#Region "FISCAL"

#End Region

#Region "TEMPORAL"

#End Region

    ''' <summary>
    ''' While this is True, ObtenerClientes is allowed to load the combos and both DameIDDispositivo
    ''' functions return -1 without touching the connection.
    ''' </summary>
    Private bINICIANDO As Boolean = True

    Private m_IDCliente As Integer = 0
    Private m_Key As String = ""

#Region "Form propiedades y eventos"
    Public Sub New(ByVal IDCliente As Integer)
        InitializeComponent()

        '   m_IDCliente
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

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '   Controlar si el formulario pertenece a la lista de formularios activos.
        '       Si pertenece, lo eliminamos, para que en la siguiente ocasión 
        '       que abramos este formulario se pueda "activar" si sigue abierto.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If

    End Sub

#End Region

#Region "Decalaraciones"

    Dim _IDDispositivo As Integer = 0
    Dim _IDDispositivo_Temporal As Integer = 0
    ''' <summary>
    ''' Now.Date is taken once, when the form is built, with the time part cut off, so both dates
    ''' start as today at midnight.
    ''' </summary>
    Dim dDESDE As Date = Now.Date
    Dim dHASTA As Date = Now.Date
    Dim ACTUALIZAR_COMBO_DISPOSITIVO As Boolean = False

    Dim cllDispositivos_CONTADOROFICIAL_TEMPORAL As New Collection
    ''' <summary>
    ''' True while BTN_ExportarTodos runs. Its new folder gathers the rows of every meter of a day in
    ''' that day's P1 file, so the exports then keep a file of that name instead of deleting it.
    ''' </summary>
    Dim bExportandoTodos As Boolean = False

#End Region

#Region "Funciones generales"

    Private PERIODICIDAD_ShowMsg As Boolean = True

    Private Sub ObtenerClientes()

        ' Runs only during start-up; any later call returns without reloading the device lists.
        If Not bINICIANDO Then Return

        ' With no connection the combos stay unbound and the cursor is never changed.
        If Not fMainForm.EXISTE_CONEXION Then Return

        Me.Cursor = Cursors.WaitCursor
        '   Obtenemos el listado de clientes.
        '   rellenamos el datasource del combobox
        Dim dt As DataTable = Nothing
        dt = COMM_GET_ESP_PideDispositivosPorCliente_FISCALES(m_IDCliente)

        '   PINTAMOS EN EL COMBO
        If dt IsNot Nothing Then
            '   En el repository
            cmbDispositivos_Fiscales.Properties.DataSource = dt
            ' DoEvents lets pending messages run here, so event handlers can fire before the next
            ' combo is bound.
            Application.DoEvents()

            '   CONTADOR FISCAL TEMPORAL
            cmbDispositivo_Temporal.Properties.DataSource = dt
            Application.DoEvents()

            ' With an empty table no item is selected, and the ID functions below then return -1.
            If dt.Rows.Count > 0 Then
                cmbDispositivos_Fiscales.ItemIndex = 0
                cmbDispositivo_Temporal.ItemIndex = 0
            End If

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns -1 while the form is starting or when no device row can be read, 0 when there is no
    ''' connection, and the selected IDDispositivo otherwise, so callers can tell these cases apart.
    ''' </summary>
    Private Function DameIDDispositivo_Y_Conexion() As Integer
        Dim IDDispositivo As Integer = -1

        If bINICIANDO Then Return IDDispositivo
        If Not fMainForm.EXISTE_CONEXION() Then Return 0

        ' Called only after the connection check passes and never during start-up.
        FUERZA_RECONEXION()

        ' Any failure reading the selected row, including no selection, is swallowed and leaves
        ' the result at -1.
        Try
            Dim fila_actual As Object = cmbDispositivos_Fiscales.GetSelectedDataRow
            IDDispositivo = fila_actual("IDDispositivo")
        Catch ex As Exception
        End Try

        Return IDDispositivo
    End Function

    ''' <summary>
    ''' Same rules and return values as DameIDDispositivo_Y_Conexion, but reads the device chosen in
    ''' the temporary-closing combo.
    ''' </summary>
    Private Function DameIDDispositivo_Y_Conexion_Temporal() As Integer
        Dim IDDispositivo As Integer = -1

        If bINICIANDO Then Return IDDispositivo
        If Not fMainForm.EXISTE_CONEXION() Then Return 0

        FUERZA_RECONEXION()

        Try
            Dim fila_actual As Object = cmbDispositivo_Temporal.GetSelectedDataRow
            IDDispositivo = fila_actual("IDDispositivo")
        Catch ex As Exception
        End Try

        Return IDDispositivo
    End Function

#End Region

End Class
