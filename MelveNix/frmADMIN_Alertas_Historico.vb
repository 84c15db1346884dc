' Shows the alert history of one group in a grid and, for the focused alert entry, the history of
' its actions in a second grid. The constructor fills the alert combo. The filter button then
' sends a synchronous request, either for the whole group or for one alert within a date range.
' The text response is parsed into a DataTable that is bound to grdAlertas. Focusing a row sends a
' second request whose response is parsed the same way into grdAcciones. The group ID and the last
' loaded history ID are the only state kept between these calls.
Imports System.Windows.Forms


Public Class frmADMIN_Alertas_Historico
    'TABLE=ALERTS_HIST;IDALERTAHISTORICO=1;;IDALERTA=1;;FECHAHORA='2014-04-17 11:33:20';;VARIABLE='PAC';;EXCESO=1;;VALORALERTA='32.0022';ENDROW;TABLE_ALERTS_HIST~
    'TABLE=ALERTS_HIST;IDALERTAHISTORICO=1;IDALERTA=1;FECHAHORA='2014-04-17 11:36:53.23';VARIABLE='PAC';EXCESO=1;VALORALERTA='32.00';ENDROW;TABLE_ALERTS_HIST~

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Runs on form load and hands the form and its LookAndFeel to PonSkinAdmin.
    ''' </summary>
    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, LookAndFeel)
    End Sub
#End Region


    ''' <summary>
    ''' Group ID taken from the constructor; only the show-all request in btnAplicarFiltro_Click
    ''' reads it.
    ''' </summary>
    Private iIDAgrupacion As Integer = 0
    ''' <summary>
    ''' ID of the alert history row whose actions were last requested. It starts at 0, so a focused
    ''' row with ID 0 never triggers an actions request.
    ''' </summary>
    Private iIDAlertaHistorico As Integer = 0
    ''' <summary>
    ''' Establece los datos del histórico de alertas
    ''' </summary>
    ''' <param name="IDAgrupacion">Identificador del evento</param>
    ''' <param name="dtAlertas">Datatable con la información de las alertas disponibles</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal IDAgrupacion As Integer, ByVal dtAlertas As DataTable)
        ' Stored before InitializeComponent; the designer controls only exist after that call, so
        ' every control access must come after it.
        iIDAgrupacion = IDAgrupacion
        'Inicializa los componentes
        Me.InitializeComponent()

        ' With no alerts there is nothing to filter by, so the single-alert option and the combo
        ' are disabled and only the show-all query stays usable.
        If dtAlertas.Rows.Count > 0 Then

            ' Clears any items set at design time, so the combo holds only the rows of dtAlertas.
            Me.cmbAlertas.Properties.Items.Clear()
            For Each drwAlerta As DataRow In dtAlertas.Rows
                Dim iIDAlerta As Integer = 0
                Dim strDescripcion As String = ""

                iIDAlerta = drwAlerta("IDAlerta")
                strDescripcion = drwAlerta("Descripcion")

                ' Each item is "ID: Descripcion"; for example, ID 12 and "Sobrecarga" give "12:
                ' Sobrecarga". btnAplicarFiltro_Click recovers 12 from the text before the first
                ' colon, so this format and that parser must change together.
                Me.cmbAlertas.Properties.Items.Add(iIDAlerta.ToString + ": " + strDescripcion)
            Next
            Me.cmbAlertas.Refresh()

        Else
            Me.rdbFiltrarAlerta.Enabled = False
            Me.cmbAlertas.Enabled = False
        End If
        ' The start keeps the current time of day, seven days back, and the end is today at
        ' midnight. Only the date part is sent, so the request covers the dates from seven days
        ' ago to today.
        dtpFechaInicio.DateTime = Now.AddDays(-7)
        dtpFechaFin.DateTime = CDate(Now.ToShortDateString)
    End Sub
    ''' <summary>
    ''' Builds the show-all request for the group and the date range. It sends it and, if any text
    ''' comes back, passes it to ObtenerDataTable_Alertas, which rebinds grdAlertas.
    ''' </summary>
    Private Function GET_Alertas_Historico(ByVal iIDAgrupacion As Integer, ByVal dateInicio As Date, ByVal dateFin As Date) As Boolean
        Dim strComando As String = ""
        Dim strRespuesta As String = ""

        ' Each AnexaAComunicacion call takes the command built so far and appends one more key and
        ' value, starting from the ACTION key; the keys are what the receiver reads.
        strComando = AnexaAComunicacion("ACTION", "AD_GET_ALERTS_HISTORIC")
        strComando = AnexaAComunicacion(strComando, "GET_IDGROUP", iIDAgrupacion.ToString)
        ' Only the date part is sent, so the times on the pickers are ignored. In a custom format
        ' "/" is the culture's date separator, so the invariant culture keeps "/".
        strComando = AnexaAComunicacion(strComando, "GET_DATEINI", dateInicio.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        strComando = AnexaAComunicacion(strComando, "GET_DATEFIN", dateFin.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        strComando = AnexaAComunicacion(strComando, "COMMID", PROP_IDComunicacion.ToString)
        ' An empty response skips parsing, so grdAlertas keeps whatever it showed before.
        strRespuesta = COMM_GET_Envio_SINCRONO(strComando, OPC_EsperaComunicacion)

        'TABLE=ALERTS_HIST;IDALERTAHISTORICO=1;;IDALERTA=1;;FECHAHORA='2014-04-17 11:33:20';;VARIABLE='PAC';;EXCESO=1;;VALORALERTA='32.0022';ENDROW;TABLE_ALERTS_HIST~
        If strRespuesta.Length > 0 Then
            ' The parser only accepts a response that begins exactly with this text; any other
            ' start leaves grdAlertas bound to Nothing.
            Dim strTablaEsperada As String = "TABLE=ALERTS_HIST;"

            ObtenerDataTable_Alertas(strRespuesta, strTablaEsperada)
        End If
    End Function
#Region "Elementos Escalamiento"


    ''' <summary>
    ''' Same flow as GET_Alertas_Historico, but it asks for a single alert by its ID. The action
    ''' name, the ID key and the expected table prefix are different.
    ''' </summary>
    Private Function GET_Alerta_Historico(ByVal iIDAlerta As Integer, ByVal dateInicio As Date, ByVal dateFin As Date) As Boolean
        Dim strComando As String = ""
        Dim strRespuesta As String = ""

        strComando = AnexaAComunicacion("ACTION", "AD_GET_ALERT_HISTORIC")
        strComando = AnexaAComunicacion(strComando, "GET_IDALERT", iIDAlerta.ToString)
        strComando = AnexaAComunicacion(strComando, "GET_DATEINI", dateInicio.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        strComando = AnexaAComunicacion(strComando, "GET_DATEFIN", dateFin.ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        strComando = AnexaAComunicacion(strComando, "COMMID", PROP_IDComunicacion.ToString)
        strRespuesta = COMM_GET_Envio_SINCRONO(strComando, OPC_EsperaComunicacion)

        If strRespuesta.Length > 0 Then
            ' The prefix here is "ALERT_HIST" without the S; a response starting with
            ' "TABLE=ALERTS_HIST;" would not match and the grid would be cleared.
            Dim strTablaEsperada As String = "TABLE=ALERT_HIST;"

            ObtenerDataTable_Alertas(strRespuesta, strTablaEsperada)
        End If
    End Function


    ''' <summary>
    ''' Parses a text response into a DataTable and binds it to grdAlertas. The response is the
    ''' expected prefix, a table name ending at '~' (Chr(126)), then the rows up to "ENDTABLE". Each
    ''' row is cut into fields by DividePaquete, using the table name read from the header.
    ''' </summary>
    Private Sub ObtenerDataTable_Alertas(ByVal sRespuesta As String, ByVal sTablaEsperada As String)
        Dim dtDatos As DataTable = Nothing
        Dim iIniTabla As Integer = 0
        Dim iFinTabla As Integer = 0
        Dim sTabla As String

        ' If the response is shorter than the prefix or does not start with it, dtDatos stays
        ' Nothing and the final binding empties the grid.
        If sRespuesta.Length >= sTablaEsperada.Length Then
            If sRespuesta.Substring(0, sTablaEsperada.Length) = sTablaEsperada Then

                ' For "TABLE=ALERTS_HIST;" this is 18, the index of the first character after the
                ' prefix.
                iIniTabla = sTablaEsperada.Length
                'Calcula que tipo de estructura es y calcula el final de la tabla
                iFinTabla = sRespuesta.IndexOf(Chr(126))
                ' Falls back to "ENDTABLE" when there is no '~'. If neither marker exists,
                ' iFinTabla stays -1 and no table is built.
                If iFinTabla < 0 Then iFinTabla = sRespuesta.IndexOf("ENDTABLE")

                'Lee el nombre de la tabla 
                If iFinTabla >= 0 Then
                    ' The length stops one character short of the marker. For example, with the
                    ' prefix of length 18 and '~' at index 40, Substring(18, 21) takes indexes 18
                    ' to 38 and drops the character at 39.
                    sTabla = sRespuesta.Substring(iIniTabla, iFinTabla - (iIniTabla + 1))
                    ' From here on iIniTabla points at the '~', so the row data slice below starts
                    ' with that character.
                    iIniTabla = iFinTabla

                    'Obtiene la posicion de fin de tabla
                    iFinTabla = sRespuesta.IndexOf("ENDTABLE")

                    'Crea la tabla
                    dtDatos = New DataTable
                    'Crea estructura
                    If iIniTabla <> iFinTabla Then
                        Dim sDatos As String
                        ' When the '~' was found, the slice runs from the '~' up to, but not
                        ' including, "ENDTABLE".
                        sDatos = sRespuesta.Substring(iIniTabla, iFinTabla - iIniTabla)

                        Dim sPartes() As String = {}
                        ' This is the boundary between two rows. Replacing it with the single
                        ' character Chr(129) allows one Split call to cut the rows apart.
                        Dim sPartes2 As String = ";" + MYSQL_FinRegistro + ";" + MYSQL_InicioRegistro + ";"
                        Dim sNuevoSepara As String = Chr(129)
                        Dim sDatosMod As String

                        'Cambia los separadores de las filas para estandarizar la separacion
                        sDatosMod = sDatos.Replace(sPartes2, sNuevoSepara)
                        'Quita los extremos
                        sDatosMod = sDatosMod.Substring(2)
                        ' Drops two characters at the start, which begin with the '~', and three
                        ' at the end. What is left must begin at the first field of the first row
                        ' and end at the last field of the last row.
                        sDatosMod = sDatosMod.Substring(0, sDatosMod.Length - 3)

                        'Separa las filas 
                        sPartes = sDatosMod.Split(sNuevoSepara)

                        'Crea la nueva tabla
                        If sPartes.Length > 0 Then
                            ' Any exception from here on is swallowed. Rows added before the
                            ' failure stay in the table and are still bound to the grid.
                            Try
                                'Agrega las columnas externas
                                dtDatos.Columns.Add("IDAlertaHistorico", Type.GetType("System.Int32"))
                                ' This schema decides the column types the grid shows when rows
                                ' exist; each row field is checked before it is written into its
                                ' column.
                                dtDatos.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                                dtDatos.Columns.Add("FechaHora", Type.GetType("System.DateTime"))
                                dtDatos.Columns.Add("Variable", Type.GetType("System.String"))
                                dtDatos.Columns.Add("Exceso", Type.GetType("System.Boolean"))
                                dtDatos.Columns.Add("ValorAlerta", Type.GetType("System.String"))
                                'Agrega los datos
                                For Each sRegistro As String In sPartes
                                    Dim htRegistro As New Hashtable
                                    Dim drwFila As DataRow
                                    Dim strVariable As String = ""
                                    Dim bEstadoExceso As Boolean
                                    Dim strValorAlerta As String = ""

                                    'Divide el registro en los Campos y almacenarlo en una tabla hash
                                    htRegistro = DividePaquete(sRegistro, sTabla)

                                    ' Columns that get no value below stay DBNull in the row.
                                    drwFila = dtDatos.NewRow

                                    ' Only numeric text is stored, so a missing or malformed ID
                                    ' leaves the cell empty rather than raising an error and
                                    ' ending the loop.
                                    If htRegistro.ContainsKey("IDALERTAHISTORICO") _
                                    AndAlso IsNumeric(htRegistro("IDALERTAHISTORICO")) Then _
                                    drwFila("IDAlertaHistorico") = htRegistro("IDALERTAHISTORICO")

                                    If htRegistro.ContainsKey("IDALERTA") _
                                    AndAlso IsNumeric(htRegistro("IDALERTA")) Then _
                                    drwFila("IDAlerta") = htRegistro("IDALERTA")

                                    ' IsDate guards the DateTime column the same way; FECHAHORA
                                    ' values such as '2014-04-17 11:33:20' depend on how
                                    ' DividePaquete handles the quotes.
                                    If htRegistro.ContainsKey("FECHAHORA") _
                                    AndAlso IsDate(htRegistro("FECHAHORA")) Then _
                                    drwFila("FechaHora") = htRegistro("FECHAHORA")

                                    strVariable = ""
                                    If htRegistro.ContainsKey("VARIABLE") _
                                   Then strVariable = htRegistro("VARIABLE")

                                    ' Maps the variable code to a display label; for example,
                                    ' "PAC" becomes "Potencia Activa [KW]". A code not listed here
                                    ' leaves Variable empty.
                                    Select Case strVariable
                                        Case "PAC" : drwFila("Variable") = "Potencia Activa [KW]"
                                        Case "PAP" : drwFila("Variable") = "Potencia Aparente [KVA]"
                                        Case "PRE" : drwFila("Variable") = "Potencia Reactiva [KVAR]"
                                        Case "PHI" : drwFila("Variable") = "Coseno de PHI"
                                        Case "CFA" : drwFila("Variable") = "Corriente Fase A [Amperios]"
                                        Case "CFB" : drwFila("Variable") = "Corriente Fase B [Amperios]"
                                        Case "CFC" : drwFila("Variable") = "Corriente Fase C [Amperios]"
                                        Case "TFA" : drwFila("Variable") = "Tensión Fase A [Voltios]"
                                        Case "TFB" : drwFila("Variable") = "Tensión Fase B [Voltios]"
                                        Case "TFC" : drwFila("Variable") = "Tensión Fase C [Voltios]"
                                    End Select

                                    ' A missing or unconvertible EXCESO counts as an excess. For
                                    ' example, "0" gives False, while text that CBool rejects
                                    ' falls into the Catch and gives True.
                                    bEstadoExceso = True
                                    If htRegistro.ContainsKey("EXCESO") Then
                                        Try
                                            bEstadoExceso = CBool(htRegistro("EXCESO"))
                                        Catch ex As Exception
                                            bEstadoExceso = True
                                        End Try

                                    End If
                                    drwFila("Exceso") = bEstadoExceso

                                    strValorAlerta = ""
                                    If htRegistro.ContainsKey("VALORALERTA") _
                                    Then strValorAlerta = htRegistro("VALORALERTA").ToString.Trim

                                    ' The trimmed value goes through N2Local and is stored in the
                                    ' String column. An absent key passes an empty string.
                                    drwFila("ValorAlerta") = N2Local(strValorAlerta)

                                    dtDatos.Rows.Add(drwFila)
                                Next

                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' This branch is reached only when no '~' was found and iIniTabla already
                        ' sits on "ENDTABLE". It binds an empty table that has columns but no
                        ' rows.
                        If iIniTabla = iFinTabla Then
                            'En está parte crea las tablas que se utilizarán por si llega cualquier información
                            'Crea las columnas en las tablas
                            dtDatos.Columns.Add("IDAlertaHistorico", Type.GetType("System.Int32"))
                            dtDatos.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                            ' This empty schema declares FechaHora as String and ValorAlerta as
                            ' Double, which differ from the row-filled schema above.
                            dtDatos.Columns.Add("FechaHora", Type.GetType("System.String"))
                            dtDatos.Columns.Add("Variable", Type.GetType("System.String"))
                            dtDatos.Columns.Add("Exceso", Type.GetType("System.Boolean"))
                            dtDatos.Columns.Add("ValorAlerta", Type.GetType("System.Double"))
                        End If
                    End If

                    If dtDatos.Rows.Count > 0 Then
                    End If
                End If
            End If
        End If
        'Enlaza los datos recibidos al gridcontrol
        grdAlertas.DataSource = dtDatos
    End Sub

    ''' <summary>
    ''' Same parsing as ObtenerDataTable_Alertas, but with three text columns, and the result is
    ''' bound to grdAcciones. A response without the expected prefix leaves grdAcciones bound to
    ''' Nothing.
    ''' </summary>
    Private Sub ObtenerDataTable_Acciones(ByVal sRespuesta As String, ByVal sTablaEsperada As String)
        Dim dtDatos As DataTable = Nothing
        Dim iIniTabla As Integer = 0
        Dim iFinTabla As Integer = 0
        Dim sTabla As String

        If sRespuesta.Length >= sTablaEsperada.Length Then
            If sRespuesta.Substring(0, sTablaEsperada.Length) = sTablaEsperada Then

                iIniTabla = sTablaEsperada.Length
                'Calcula que tipo de estructura es y calcula el final de la tabla
                iFinTabla = sRespuesta.IndexOf(Chr(126))
                If iFinTabla < 0 Then iFinTabla = sRespuesta.IndexOf("ENDTABLE")

                'Lee el nombre de la tabla 
                If iFinTabla >= 0 Then
                    sTabla = sRespuesta.Substring(iIniTabla, iFinTabla - (iIniTabla + 1))
                    iIniTabla = iFinTabla

                    'Obtiene la posicion de fin de tabla
                    iFinTabla = sRespuesta.IndexOf("ENDTABLE")

                    'Crea la tabla
                    dtDatos = New DataTable
                    'Crea estructura
                    If iIniTabla <> iFinTabla Then
                        Dim sDatos As String
                        sDatos = sRespuesta.Substring(iIniTabla, iFinTabla - iIniTabla)

                        Dim sPartes() As String = {}
                        Dim sPartes2 As String = ";" + MYSQL_FinRegistro + ";" + MYSQL_InicioRegistro + ";"
                        Dim sNuevoSepara As String = Chr(129)
                        Dim sDatosMod As String

                        'Cambia los separadores de las filas para estandarizar la separacion
                        sDatosMod = sDatos.Replace(sPartes2, sNuevoSepara)
                        'Quita los extremos
                        sDatosMod = sDatosMod.Substring(2)
                        sDatosMod = sDatosMod.Substring(0, sDatosMod.Length - 3)

                        'Separa las filas 
                        sPartes = sDatosMod.Split(sNuevoSepara)

                        'Crea la nueva tabla
                        If sPartes.Length > 0 Then
                            Try
                                'Agrega las columnas externas
                                dtDatos.Columns.Add("Descripcion", Type.GetType("System.String"))
                                dtDatos.Columns.Add("Correos", Type.GetType("System.String"))
                                dtDatos.Columns.Add("Telefonos", Type.GetType("System.String"))
                                'Agrega los datos
                                For Each sRegistro As String In sPartes
                                    Dim htRegistro As New Hashtable
                                    Dim drwFila As DataRow

                                    'Divide el registro en los Campos y almacenarlo en una tabla hash
                                    htRegistro = DividePaquete(sRegistro, sTabla)

                                    drwFila = dtDatos.NewRow

                                    ' A field equal to MYSQL_Nulo is shown as an empty string; any
                                    ' other value, including a missing key, is copied from the
                                    ' hashtable as it is.
                                    If htRegistro.ContainsKey("DESCRIPCION") AndAlso htRegistro("DESCRIPCION") = MYSQL_Nulo Then
                                        drwFila("Descripcion") = ""
                                    Else
                                        drwFila("Descripcion") = htRegistro("DESCRIPCION")
                                    End If

                                    If htRegistro.ContainsKey("CORREOS") AndAlso htRegistro("CORREOS") = MYSQL_Nulo Then
                                        drwFila("Correos") = ""
                                    Else
                                        drwFila("Correos") = htRegistro("CORREOS")
                                    End If

                                    If htRegistro.ContainsKey("TELEFONOS") AndAlso htRegistro("TELEFONOS") = MYSQL_Nulo Then
                                        drwFila("Telefonos") = ""
                                    Else
                                        drwFila("Telefonos") = htRegistro("TELEFONOS")
                                    End If

                                    dtDatos.Rows.Add(drwFila)
                                Next

                            Catch ex As Exception

                            End Try
                        End If
                    Else
                        ' Reached only when there was no '~' and the slice start is already at
                        ' "ENDTABLE"; it binds an empty table with the same three columns.
                        If iIniTabla = iFinTabla Then
                            'En está parte crea las tablas que se utilizarán por si llega cualquier información
                            'Crea las columnas en las tablas

                            dtDatos.Columns.Add("Descripcion", Type.GetType("System.String"))
                            dtDatos.Columns.Add("Correos", Type.GetType("System.String"))
                            dtDatos.Columns.Add("Telefonos", Type.GetType("System.String"))
                        End If
                    End If

                    If dtDatos.Rows.Count > 0 Then
                    End If
                End If
            End If
        End If
        'Enlaza los datos recibidos al gridcontrol
        grdAcciones.DataSource = dtDatos
    End Sub

    ''' <summary>
    ''' Requests the actions recorded for one alert history entry and passes a non-empty reply to
    ''' ObtenerDataTable_Acciones. No date range is sent.
    ''' </summary>
    Private Function GET_Acciones_Historico(ByVal iIDAlertaHistorico As Integer) As Boolean
        Dim strComando As String = ""
        Dim strRespuesta As String = ""

        strComando = AnexaAComunicacion("ACTION", "AD_GET_ACTION_HISTORIC_BY_ALERT")
        strComando = AnexaAComunicacion(strComando, "GET_IDALERTHISTORIC", iIDAlertaHistorico.ToString)
        strComando = AnexaAComunicacion(strComando, "COMMID", PROP_IDComunicacion.ToString)
        strRespuesta = COMM_GET_Envio_SINCRONO(strComando, OPC_EsperaComunicacion)

        ' An empty response leaves grdAcciones showing the previous alert's actions.
        If strRespuesta.Length > 0 Then
            Dim strTablaEsperada As String = "TABLE=ACTION_HIST;"

            ObtenerDataTable_Acciones(strRespuesta, strTablaEsperada)
        End If
    End Function


#End Region

#Region "EVENTOS GENERALES"

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Chooses the request from the radio buttons. Filtering needs a selected alert; otherwise the
    ''' whole group is queried. Both use the picker dates.
    ''' </summary>
    Private Sub btnAplicarFiltro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAplicarFiltro.Click
        If rdbFiltrarAlerta.Checked Then
            If Me.cmbAlertas.SelectedItem <> Nothing Then
                Dim iIDAlerta As Integer = 0
                Dim strCadena As String

                ' Takes the text before the first colon of an item built in the constructor; for
                ' example, "12: Sobrecarga" yields "12" and then 12.
                strCadena = Me.cmbAlertas.SelectedItem.Substring(0, Me.cmbAlertas.SelectedItem.IndexOf(":"))
                iIDAlerta = CInt(strCadena)

                GET_Alerta_Historico(iIDAlerta, dtpFechaInicio.DateTime, dtpFechaFin.DateTime)
            Else
                ' With no alert selected, nothing is sent and the grids keep their data.
                Beep()
                DevExpress.XtraEditors.XtraMessageBox.Show("Seleccione una alerta", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            ' Uses the group ID stored by the constructor.
            GET_Alertas_Historico(iIDAgrupacion, dtpFechaInicio.DateTime, dtpFechaFin.DateTime)
        End If

    End Sub

    Private Sub radiobutton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbFiltrarAlerta.CheckedChanged, rdbMostrarTodos.CheckedChanged
        ' Both radio buttons share this handler. The filter option always mirrors the opposite of
        ' "show all", and the combo is usable only while filtering.
        Me.rdbFiltrarAlerta.Checked = Not (Me.rdbMostrarTodos.Checked)
        Me.cmbAlertas.Enabled = Me.rdbFiltrarAlerta.Checked
    End Sub

    Private Sub cmbAlertas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAlertas.KeyDown
        ' Marking every key event handled, here and in the next two handlers, stops typing from
        ' changing the combo text whose "ID:" prefix the filter button parses.
        e.Handled = True
    End Sub

    Private Sub cmbAlertas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbAlertas.KeyPress
        e.Handled = True
    End Sub

    Private Sub cmbAlertas_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAlertas.KeyUp
        e.Handled = True
    End Sub

    Private Sub grvAlertas_FocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAlertas.FocusedRowChanged
        ' Actions are requested only when the focused row's history ID differs from the last one
        ' loaded. For example, moving from ID 5 to ID 7 sends a request, but moving to another row
        ' with ID 7 does not.
        If iIDAlertaHistorico <> grvAlertas.GetFocusedRowCellValue("IDAlertaHistorico") Then
            iIDAlertaHistorico = grvAlertas.GetFocusedRowCellValue("IDAlertaHistorico")
            GET_Acciones_Historico(iIDAlertaHistorico)
        End If
    End Sub

End Class
