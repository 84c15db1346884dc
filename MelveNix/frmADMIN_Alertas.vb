''' <summary>
''' Lets the user browse, create, edit and delete the alerts of one group, with each alert's
''' exception days and linked actions. Every read and write is a synchronous request built key by
''' key with AnexaAComunicacion and sent through COMM_GET_Envio_SINCRONO. Text replies are parsed
''' into DataTables or list items, and a write counts as done unless the reply is empty or contains
''' a NOK marker. Choosing an alert in lbcAlertas sets iIDAlerta and then loads its details,
''' exception days and actions in that order, and every later per-alert request sends that id.
''' Bloquear switches between a read mode, where the list and navigation buttons work, and an edit
''' mode, where the editors and Guardar/Cancelar work; iIDAlerta = 0 marks an alert that has not
''' been saved yet.
''' </summary>
Public Class frmADMIN_Alertas

    ''' <summary>
    ''' Client id, used only to open the action picker, which is built for this client.
    ''' </summary>
    Private iIDCliente As Integer = 0
    ''' <summary>
    ''' Group whose alerts are shown; sent when listing alerts and when saving one, and passed to
    ''' the history dialog.
    ''' </summary>
    Private iIDAgrupacion As Integer = 0

    ''' <summary>
    ''' Alert currently loaded in the editors. It is set from the list selection and reset to 0 by
    ''' Nuevo; 0 means a new alert, and every per-alert request sends this value.
    ''' </summary>
    Private iIDAlerta As Integer = 0
    ''' <summary>
    ''' Link id of the action row that last had focus in the grid, the one Eliminar acción removes.
    ''' It keeps its value until another row gets focus.
    ''' </summary>
    Private iIDAlerta_Accion As Integer = 0

    ''' <summary>
    ''' Text of the selected alert in the list, shown in the delete confirmation.
    ''' </summary>
    Private sAlerta As String = 0
    ''' <summary>
    ''' Description of the focused action row, shown in the unlink confirmation.
    ''' </summary>
    Private sAlerta_Accion As String = 0

    ''' <summary>
    ''' Locking comes before loading so that the button states GET_Alertas sets from the row count
    ''' are the ones that stay; Bloquear(True) alone would leave Eliminar enabled over an empty
    ''' list.
    ''' </summary>
    Private Sub frmClientes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, LookAndFeel)

        Call Bloquear(True)

        Call GET_Alertas()
    End Sub

    ''' <summary>
    ''' The ids are kept in fields for later requests; the two names only build the title, as
    ''' client, colon, group, and the group box starts with the group id.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer, ByVal Cliente As String, ByVal IDAgrupacion As Integer, ByVal Agrupacion As String)
        Me.iIDCliente = IDCliente
        Me.iIDAgrupacion = IDAgrupacion

        '  Este método es exigido por el Diseñador de Windows Forms.
        InitializeComponent()

        lblTitulo.Text = Cliente & ": " & Agrupacion

        txtIDAgrupacion.Text = CStr(iIDAgrupacion)

    End Sub

    ''' <summary>
    ''' Requests the group's alerts and binds them to lbcAlertas as IDAlerta/Descripcion rows. The
    ''' reply must start with the header; the data runs from the first "~" up to "ENDTABLE", and
    ''' each record is split on ";" into id and description. An empty reply or one without the
    ''' header leaves dt as Nothing, which unbinds the list.
    ''' </summary>
    Private Sub GET_Alertas()

        Dim dr As DataRow

        Dim dt As DataTable = Nothing
        Dim sComando As String = ""
        Dim sRespuesta As String = ""

        '012.   Petición de alertas para un cliente
        sComando = AnexaAComunicacion("ACTION", "AD_GET_ALERTS")
        sComando = AnexaAComunicacion(sComando, "GET_IDGROUP", iIDAgrupacion.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            Dim sCabecera As String = "TABLE=ALERTS;"

            If sRespuesta.Length >= sCabecera.Length Then
                If sRespuesta.Substring(0, sCabecera.Length) = sCabecera Then
                    Dim iInicio As Integer = sCabecera.Length
                    Dim iFin As Integer = sRespuesta.IndexOf("~"c)
                    Dim sDatos As String, aDatos As String()
                    Dim Separador As String

                    ' With no "~", iFin falls back to the position of ENDTABLE, so start and end
                    ' coincide below and an empty, typed table is built. Example: "~" at 14 and
                    ' ENDTABLE at 60 gives the 46 characters from index 14 to 59.
                    If iFin < 0 Then iFin = sRespuesta.IndexOf("ENDTABLE")
                    If iFin >= 0 Then
                        iInicio = iFin
                        iFin = sRespuesta.IndexOf("ENDTABLE")

                        dt = New DataTable()

                        If iInicio <> iFin Then

                            sDatos = sRespuesta.Substring(iInicio, iFin - iInicio)
                            ReDim aDatos(-1)

                            ' Each boundary between two records is replaced by one Chr(129)
                            ' character, so a single Split yields one string per record without
                            ' touching the ";" inside each record.
                            Dim Separador01 As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                            Separador = Chr(129)
                            Dim sRegistros As String = sDatos.Replace(Separador01, Separador)
                            ' Trims two characters from the front and three from the end of the
                            ' slice before splitting; the first record's id and the last record's
                            ' description depend on these exact offsets.
                            sRegistros = sRegistros.Substring(2)
                            sRegistros = sRegistros.Substring(0, sRegistros.Length - 3)
                            aDatos = sRegistros.Split(Separador)

                            If aDatos.Length > 0 Then
                                Dim aCampos As String()

                                ' A record that fails to convert, such as a non-numeric id or one
                                ' with fewer than two fields, ends the loop silently; rows added
                                ' before it stay in the table.
                                Try
                                    dt.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                                    dt.Columns.Add("Descripcion", Type.GetType("System.String"))

                                    For Each Item As String In aDatos
                                        aCampos = Item.Split(";")
                                        dr = dt.NewRow
                                        dr.Item("IDAlerta") = aCampos(0)
                                        dr.Item("Descripcion") = aCampos(1)
                                        dt.Rows.Add(dr)
                                    Next
                                Catch ex As Exception
                                End Try

                            End If
                        ElseIf iInicio = iFin Then
                            ' No records: the columns are still added so the list binds to an
                            ' empty table of the same shape.
                            dt.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                            dt.Columns.Add("Descripcion", Type.GetType("System.String"))
                        End If

                        ' Eliminar and Histórico follow whether the group has alerts; with none,
                        ' Editar is disabled too. On load these run after Bloquear, so their
                        ' states are the ones left.
                        If dt.Rows.Count > 0 Then
                            btnEliminar.Enabled = True
                            btnHistorico.Enabled = True
                        ElseIf dt.Rows.Count = 0 Then
                            btnEliminar.Enabled = False
                            sbtCLIENTE_Editar.Enabled = False
                            btnHistorico.Enabled = False
                        End If
                    End If
                End If
            End If
        End If

        ' dt is Nothing when the reply is empty or lacks the header, which leaves the list
        ' unbound.
        lbcAlertas.DataSource = dt

    End Sub

    ''' <summary>
    ''' Loads one alert through COMM_DameDT_De_Respuesta and copies its first row into the editors;
    ''' a reply with no row clears them through LimpiarCampos. If the reply does not start with
    ''' "TABLE=ALERT;" or has neither "~" nor "ENDTABLE", the editors keep what they showed.
    ''' </summary>
    Private Sub GET_Alerta(ByVal m_IDAlerta As Integer)

        '013.     Petición de alerta
        Dim dt As DataTable = Nothing
        Dim sComando As String = ""
        Dim sRespuesta As String = ""

        sComando = AnexaAComunicacion("ACTION", "AD_GET_ALERT")
        sComando = AnexaAComunicacion(sComando, "GET_IDALERT", m_IDAlerta)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.Length >= 13 Then
                If sRespuesta.Substring(0, 12) = "TABLE=ALERT;" Then

                    Dim iFin As Integer = sRespuesta.IndexOf("~"c)
                    If iFin < 0 Then iFin = sRespuesta.IndexOf("ENDTABLE")

                    If iFin >= 0 Then
                        Dim drAlerta As DataRow

                        dt = COMM_DameDT_De_Respuesta(sRespuesta, "ALERT", "", Nothing)

                        If dt Is Nothing OrElse dt.Rows.Count <= 0 Then
                            LimpiarCampos()
                        ElseIf dt.Rows.Count > 0 Then
                            drAlerta = dt.Rows(0)

                            txtIDAlerta.Text = drAlerta.Item("IDAlerta")
                            txtIDAgrupacion.Text = drAlerta.Item("IDAgrupacion")
                            txtDescripcion.Text = drAlerta.Item("Descripcion")
                            ' Only the date part is shown; any time part of the stored value is
                            ' dropped.
                            dtpFechaInicio.Text = CDate(drAlerta.Item("FechaInicio")).Date
                            dtpFechaFin.Text = CDate(drAlerta.Item("FechaFin")).Date

                            Dim sHora As String

                            ' A value such as 930 becomes "0000930", whose last four characters
                            ' "0930" give hour "09" and minute "30"; a value of 0 gives "00" and
                            ' "00".
                            sHora = "0000"
                            sHora &= drAlerta.Item("HoraInicio")
                            sHora = sHora.Substring(sHora.Length - 4, 4)
                            cmbHoraInicio.Text = sHora.Substring(0, 2)
                            cmbMinutoInicio.Text = sHora.Substring(2, 2)

                            sHora = "0000"
                            sHora &= drAlerta.Item("HoraFin")
                            sHora = sHora.Substring(sHora.Length - 4, 4)
                            cmbHoraFin.Text = sHora.Substring(0, 2)
                            cmbMinutoFin.Text = sHora.Substring(2, 2)

                            ' The L to D columns fill the checkboxes from Monday to Sunday, the
                            ' same letters SET_Alert_Detalles builds into SET_DIAS.
                            chkLunes.Checked = CBool(drAlerta.Item("L"))
                            chkMartes.Checked = CBool(drAlerta.Item("M"))
                            chkMiercoles.Checked = CBool(drAlerta.Item("X"))
                            chkJueves.Checked = CBool(drAlerta.Item("J"))
                            chkViernes.Checked = CBool(drAlerta.Item("V"))
                            chkSabado.Checked = CBool(drAlerta.Item("S"))
                            chkDomingo.Checked = CBool(drAlerta.Item("D"))

                            ' Maps the stored code to a combo position; SET_Alert_Detalles maps
                            ' positions back with the same table, so both lists and the combo
                            ' items must change together. A code not listed here leaves the
                            ' previous selection in place.
                            Select Case drAlerta.Item("Variable")
                                Case "PAC"
                                    cmbVariable.SelectedIndex = 0
                                Case "PAP"
                                    cmbVariable.SelectedIndex = 1
                                Case "PRE"
                                    cmbVariable.SelectedIndex = 2
                                Case "PHI"
                                    cmbVariable.SelectedIndex = 3
                                Case "CFA"
                                    cmbVariable.SelectedIndex = 4
                                Case "CFB"
                                    cmbVariable.SelectedIndex = 5
                                Case "CFC"
                                    cmbVariable.SelectedIndex = 6
                                Case "TFA"
                                    cmbVariable.SelectedIndex = 7
                                Case "TFB"
                                    cmbVariable.SelectedIndex = 8
                                Case "TFC"
                                    cmbVariable.SelectedIndex = 9
                            End Select

                            ' The server value is in seconds and the box shows minutes: 300
                            ' becomes 5, and 90 becomes 1.5 because "/" divides as floating point.
                            txtSegundos.Text = CInt(drAlerta.Item("Segundos")) / 60
                            txtCaducidadAlerta.Text = drAlerta.Item("MaximoMinutosDeAlerta")

                            ' Exceso True selects the second entry and False the first;
                            ' SET_Alert_Detalles sends the index back as SET_TIPOALERTA, so the
                            ' order of the cmbTipoAlerta items matters.
                            If CBool(drAlerta.Item("Exceso")) = True Then '--> Sentido.
                                cmbTipoAlerta.SelectedIndex = 1
                            Else
                                cmbTipoAlerta.SelectedIndex = 0
                            End If

                            txtValorAlerta.Text = drAlerta.Item("ValorAlerta")
                            txtEsperaEntreAlertas.Text = drAlerta.Item("EsperaEntreAlertas")
                            txtMensaje.Text = drAlerta.Item("Mensaje")

                            chkActivada.Checked = CBool(drAlerta.Item("Activada"))
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Requests the exception days of iIDAlerta and refills lstExcepciones with each record's first
    ''' field written in FMT_FECHA, skipping values that are not dates. The reply is cut into
    ''' records the same way as in GET_Alertas. The list is cleared only when the reply has the
    ''' header and a "~" or "ENDTABLE"; otherwise it keeps the days it already showed.
    ''' </summary>
    Private Function GET_DiasExcepcion() As Boolean

        '034.   Petición de días de excepción de una Alerta
        Dim sComando As String = ""
        Dim sRespuesta As String = ""

        sComando = AnexaAComunicacion("ACTION", "AD_GET_EXCEPTIONDAY")
        sComando = AnexaAComunicacion(sComando, "GET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.Length >= 19 Then
                If sRespuesta.Substring(0, 19) = "TABLE=EXCEPTIONDAY;" Then

                    Dim sCabecera As String
                    Dim iInicio As Integer, iFin As Integer
                    Dim sDatos As String, aDatos As String()
                    Dim Separador As String

                    sCabecera = "TABLE=EXCEPTIONDAY;"
                    iInicio = sCabecera.Length

                    iFin = sRespuesta.IndexOf("~"c)
                    If iFin < 0 Then iFin = sRespuesta.IndexOf("ENDTABLE")

                    If iFin >= 0 Then
                        iInicio = iFin
                        iFin = sRespuesta.IndexOf("ENDTABLE")

                        If iInicio <> iFin Then
                            sDatos = sRespuesta.Substring(iInicio, iFin - iInicio)
                            ReDim aDatos(-1)

                            Dim Separador01 As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                            Separador = Chr(129)
                            Dim sRegistros As String = sDatos.Replace(Separador01, Separador)
                            sRegistros = sRegistros.Substring(2)
                            sRegistros = sRegistros.Substring(0, sRegistros.Length - 3)
                            aDatos = sRegistros.Split(Separador)

                            lstExcepciones.Items.Clear()
                            If aDatos.Length > 0 Then
                                Dim aCampos As String()

                                ' A record that throws ends the loop; days already listed stay in
                                ' the list.
                                Try
                                    For Each Item As String In aDatos
                                        aCampos = Item.Split(";")
                                        If IsDate(aCampos(0)) Then
                                            lstExcepciones.Items.Add(CDate(aCampos(0)).ToString(FMT_FECHA))
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try


                            End If
                        ElseIf iInicio = iFin Then
                            ' No records: the list is simply emptied.
                            lstExcepciones.Items.Clear()
                        End If

                    End If

                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Requests the action links of iIDAlerta and binds a fresh table with five columns to
    ''' grdAcciones. The reply is cut into records as in GET_Alertas. With an empty reply, or a
    ''' header without "~" or "ENDTABLE", the bound table has no columns at all.
    ''' </summary>
    Private Sub GET_AccionesPorAlerta()

        '183.    Petición de las acciones activadas para una Alerta
        Dim dt As DataTable = Nothing
        Dim sComando As String = ""
        Dim sRespuesta As String = ""

        sComando = AnexaAComunicacion("ACTION", "AD_GET_ACTIONS_BY_ALERT")
        sComando = AnexaAComunicacion(sComando, "GET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        dt = New DataTable

        If sRespuesta.Length > 0 Then
            If sRespuesta.Length >= 23 AndAlso sRespuesta.Substring(0, 23) = "TABLE=ACTIONS_BY_ALERT;" Then

                Dim sCabecera As String
                Dim iInicio As Integer, iFin As Integer
                Dim sDatos As String, aDatos As String()
                Dim Separador As String

                sCabecera = "TABLE=ACTIONS_BY_ALERT;"
                iInicio = sCabecera.Length

                iFin = sRespuesta.IndexOf("~"c)
                If iFin < 0 Then iFin = sRespuesta.IndexOf("ENDTABLE")

                If iFin >= 0 Then
                    iInicio = iFin
                    iFin = sRespuesta.IndexOf("ENDTABLE")

                    If iInicio <> iFin Then
                        sDatos = sRespuesta.Substring(iInicio, iFin - iInicio)
                        ReDim aDatos(-1)

                        Dim Separador01 As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                        Separador = Chr(129)
                        Dim sRegistros As String = sDatos.Replace(Separador01, Separador)
                        sRegistros = sRegistros.Substring(2)
                        sRegistros = sRegistros.Substring(0, sRegistros.Length - 3)
                        aDatos = sRegistros.Split(Separador)

                        If aDatos.Length > 0 Then
                            Dim aCampos As String()
                            Dim dr As DataRow

                            ' A record with fewer than five fields or a non-numeric number ends
                            ' the loop; rows added before it stay.
                            Try

                                dt.Columns.Add("IDAlertaAccion", Type.GetType("System.Int32"))
                                dt.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                                dt.Columns.Add("IDAccion", Type.GetType("System.Int32"))
                                dt.Columns.Add("Descripcion", Type.GetType("System.String"))
                                dt.Columns.Add("MaximoPorDia", Type.GetType("System.Int32"))

                                For Each Item As String In aDatos
                                    aCampos = Item.Split(";")
                                    dr = dt.NewRow
                                    dr.Item("IDAlertaAccion") = aCampos(0)
                                    dr.Item("IDAlerta") = aCampos(1)
                                    dr.Item("IDAccion") = aCampos(2)
                                    dr.Item("Descripcion") = aCampos(3)
                                    dr.Item("MaximoPorDia") = aCampos(4)

                                    dt.Rows.Add(dr)
                                Next

                            Catch ex As Exception
                            End Try
                        End If
                    Else
                        ' No records: the same five columns are added so the grid keeps its layout
                        ' over an empty table.
                        dt.Columns.Add("IDAlertaAccion", Type.GetType("System.Int32"))
                        dt.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                        dt.Columns.Add("IDAccion", Type.GetType("System.Int32"))
                        dt.Columns.Add("Descripcion", Type.GetType("System.String"))
                        dt.Columns.Add("MaximoPorDia", Type.GetType("System.Int32"))
                    End If
                End If
            Else
                ' A reply without the expected header also gives an empty table of the same shape.
                dt.Columns.Add("IDAlertaAccion", Type.GetType("System.Int32"))
                dt.Columns.Add("IDAlerta", Type.GetType("System.Int32"))
                dt.Columns.Add("IDAccion", Type.GetType("System.Int32"))
                dt.Columns.Add("Descripcion", Type.GetType("System.String"))
                dt.Columns.Add("MaximoPorDia", Type.GetType("System.Int32"))
            End If
        End If

        grdAcciones.DataSource = dt

    End Sub

    ''' <summary>
    ''' Guardar saves first, then sends the pending exception days of a new alert, then reloads the
    ''' list only if the save succeeded. This and the other editing handlers return at once when
    ''' ES_USUARIO_DE_PRUEBAS or ES_AGRUPACION_DE_PRUEBAS is True.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles btnGuardar.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        ' The form is locked before the request, so on an empty reply it stays in read mode with
        ' the unsaved values still on screen.
        Call Bloquear(True)

        '031.   Guarda los detalles de una alerta
        Dim bGuardada As Boolean = SET_Alert_Detalles()

        ' For a new alert the exception days exist only in the list. They are sent here, before
        ' the list is reloaded (which loads another alert), one request per day, and the results
        ' are not checked.
        If iIDAlerta = 0 Then
            For Each Item As String In lstExcepciones.Items
                Call SET_Alertas_Dias_Añadir(CDate(Item).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
            Next
        End If

        ' Reloading the list can change its selection, which loads that alert through
        ' lbcAlertas_SelectedValueChanged.
        If bGuardada Then Call GET_Alertas()


    End Sub

    ''' <summary>
    ''' Cancelar discards edits by reloading the alert, its days and its actions from the server, or
    ''' by clearing the editors for a new alert, and ends in read mode.
    ''' </summary>
    Private Sub btnCancelar_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelar.Click

        Call Bloquear(True)
        If iIDAlerta > 0 Then

            Call GET_Alerta(iIDAlerta)
            Call GET_DiasExcepcion()
            Call GET_AccionesPorAlerta()
        Else
            Call LimpiarCampos()
        End If

        Call Bloquear(True)
    End Sub

    ''' <summary>
    ''' Unlocks the editors after the same checks; unlike sbtCLIENTE_Editar_Click it does not
    ''' require a loaded alert.
    ''' </summary>
    Private Sub btnEditar_Click(sender As System.Object, e As System.EventArgs)

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Call Bloquear(False)
    End Sub

    ''' <summary>
    ''' True is read mode: editors, exception and action controls disabled; list, Editar, Nuevo and
    ''' Eliminar enabled; Guardar and Cancelar disabled. False is the reverse. All five buttons are
    ''' made visible either way.
    ''' </summary>
    Private Sub Bloquear(ByVal bBloquear As Boolean)

        chkActivada.Enabled = Not bBloquear

        txtDescripcion.Enabled = Not bBloquear

        dtpFechaInicio.Enabled = Not bBloquear
        dtpFechaFin.Enabled = Not bBloquear

        cmbHoraInicio.Enabled = Not bBloquear
        cmbHoraFin.Enabled = Not bBloquear
        cmbMinutoInicio.Enabled = Not bBloquear
        cmbMinutoFin.Enabled = Not bBloquear

        chkLunes.Enabled = Not bBloquear
        chkMartes.Enabled = Not bBloquear
        chkMiercoles.Enabled = Not bBloquear
        chkJueves.Enabled = Not bBloquear
        chkViernes.Enabled = Not bBloquear
        chkSabado.Enabled = Not bBloquear
        chkDomingo.Enabled = Not bBloquear

        cmbVariable.Enabled = Not bBloquear

        cmbTipoAlerta.Enabled = Not bBloquear
        txtValorAlerta.Enabled = Not bBloquear
        txtSegundos.Enabled = Not bBloquear
        txtEsperaEntreAlertas.Enabled = Not bBloquear
        txtCaducidadAlerta.Enabled = Not bBloquear
        txtMensaje.Enabled = Not bBloquear

        dtpExcepcion.Enabled = Not bBloquear

        btnExcepcion_Añadir.Enabled = Not bBloquear
        btnExcepcion_Eliminar.Enabled = Not bBloquear
        lstExcepciones.Enabled = Not bBloquear

        grpAcciones.Enabled = Not bBloquear
        btnAccion_Añadir.Enabled = Not bBloquear
        btnAccion_Eliminar.Enabled = Not bBloquear

        sbtCLIENTE_Editar.Visible = True
        btnNuevo.Visible = True
        btnEliminar.Visible = True
        btnGuardar.Visible = True
        btnCancelar.Visible = True

        ' Nuevo and Eliminar copy Editar's state and Guardar and Cancelar take its opposite, so
        ' the two groups are never enabled together.
        sbtCLIENTE_Editar.Enabled = bBloquear
        btnNuevo.Enabled = sbtCLIENTE_Editar.Enabled
        ' Eliminar is enabled here even for an empty list; GET_Alertas disables it afterwards when
        ' there are no rows.
        btnEliminar.Enabled = sbtCLIENTE_Editar.Enabled
        btnGuardar.Enabled = Not sbtCLIENTE_Editar.Enabled
        btnCancelar.Enabled = Not sbtCLIENTE_Editar.Enabled

        ' The list is disabled while editing, so the selection, and with it iIDAlerta, cannot
        ' change under unsaved edits.
        lbcAlertas.Enabled = bBloquear
        grdAcciones.Enabled = Not bBloquear

    End Sub

    ''' <summary>
    ''' Empties every editor and unbinds the actions grid; used when an alert cannot be loaded, on
    ''' Cancelar for a new alert and after a delete. The group box is set to "0" as well.
    ''' </summary>
    Private Sub LimpiarCampos()
        txtIDAlerta.Text = "0"
        txtIDAgrupacion.Text = "0"

        chkActivada.Checked = False

        txtDescripcion.Text = ""

        dtpFechaInicio.Text = ""
        dtpFechaFin.Text = ""

        cmbHoraInicio.Text = ""
        cmbHoraFin.Text = ""
        cmbMinutoInicio.Text = ""
        cmbMinutoFin.Text = ""

        chkLunes.Checked = False
        chkMartes.Checked = False
        chkMiercoles.Checked = False
        chkJueves.Checked = False
        chkViernes.Checked = False
        chkSabado.Checked = False
        chkDomingo.Checked = False

        cmbVariable.SelectedIndex = -1

        cmbTipoAlerta.SelectedIndex = -1
        txtValorAlerta.Text = ""
        txtSegundos.Text = ""
        txtEsperaEntreAlertas.Text = ""
        txtCaducidadAlerta.Text = ""
        txtMensaje.Text = ""

        dtpExcepcion.Text = ""
        lstExcepciones.Items.Clear()

        grdAcciones.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Starting values for a new alert: today's dates, the whole day from 00:00 to 23:59, no
    ''' weekdays, the first variable and the second alert type.
    ''' </summary>
    Private Sub ValoresPorDefecto()
        txtIDAlerta.Text = "0"
        txtIDAgrupacion.Text = "0"

        chkActivada.Checked = False

        txtDescripcion.Text = ""

        dtpFechaInicio.Text = Now.ToShortDateString
        dtpFechaFin.Text = Now.ToShortDateString

        cmbHoraInicio.Text = "00"
        cmbHoraFin.Text = "23"
        cmbMinutoInicio.Text = "00"
        cmbMinutoFin.Text = "59"

        chkLunes.Checked = False
        chkMartes.Checked = False
        chkMiercoles.Checked = False
        chkJueves.Checked = False
        chkViernes.Checked = False
        chkSabado.Checked = False
        chkDomingo.Checked = False

        cmbVariable.SelectedIndex = 0

        cmbTipoAlerta.SelectedIndex = 1
        ' Written with a comma as decimal separator; SET_Alert_Detalles sends this text as it
        ' stands in SET_VALORALERTA.
        txtValorAlerta.Text = "0,000"
        txtSegundos.Text = "0"
        txtEsperaEntreAlertas.Text = "0"
        txtCaducidadAlerta.Text = "0"
        txtMensaje.Text = ""

        dtpExcepcion.Text = ""
        lstExcepciones.Items.Clear()

        grdAcciones.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Nuevo fills the defaults, marks the alert as new and opens the editors.
    ''' </summary>
    Private Sub btnNuevo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuevo.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Call ValoresPorDefecto()
        ' A new alert: Guardar then creates one instead of overwriting the one loaded from the list.
        iIDAlerta = 0

        Call Bloquear(False)
        ' Action links are sent with iIDAlerta, which is 0 until the alert is saved, so the
        ' actions group stays disabled for a new alert.
        grpAcciones.Enabled = False

    End Sub

    ''' <summary>
    ''' Deletes the loaded alert after confirmation; with none loaded (iIDAlerta 0) it only warns.
    ''' On success the editors are cleared and the list is reloaded.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminar.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        If iIDAlerta > 0 Then
            Beep()
            If DevExpress.XtraEditors.XtraMessageBox.Show("¿Desea eliminar la alerta '" & sAlerta & "'?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' On failure nothing changes on screen and no message is shown.
                If EXEC_Alert_Eliminar() Then
                    Call LimpiarCampos()
                    Call GET_Alertas()
                End If
            End If
        Else
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show("Seleccione una alerta", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Sends every editor value in one request, with iIDAlerta as SET_IDALERT (0 for a new alert).
    ''' Returns True when the reply is non-empty and has no "SET=NOK". On "SET=NOK" the stored
    ''' values are reloaded into the editors and the form is locked; an empty reply returns False
    ''' with the screen unchanged.
    ''' </summary>
    Private Function SET_Alert_Detalles() As Boolean

        '031.   Guarda los detalles de una alerta
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""

        Dim sDias As String

        sComando = AnexaAComunicacion("ACTION", "AD_SET_ALERT_DETAIL")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "SET_IDGROUP", iIDAgrupacion.ToString)
        sComando = AnexaAComunicacion(sComando, "SET_DESCRIP", txtDescripcion.Text)
        ' In a custom format, "/" is replaced by the culture's date separator, so the invariant
        ' culture keeps "/" in any culture.
        sComando = AnexaAComunicacion(sComando, "SET_DIAINICIO", CDate(dtpFechaInicio.Text).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        sComando = AnexaAComunicacion(sComando, "SET_DIAFIN", CDate(dtpFechaFin.Text).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        sComando = AnexaAComunicacion(sComando, "SET_HORAINICIO", cmbHoraInicio.Text)
        sComando = AnexaAComunicacion(sComando, "SET_HORAFIN", cmbHoraFin.Text)
        sComando = AnexaAComunicacion(sComando, "SET_MINUTOINICIO", cmbMinutoInicio.Text)
        sComando = AnexaAComunicacion(sComando, "SET_MINUTOFIN", cmbMinutoFin.Text)

        ' Checked days become letters in Monday-to-Sunday order: Monday and Friday give "LV", and
        ' no checked day gives an empty string.
        sDias = ""
        If chkLunes.Checked Then sDias &= "L"
        If chkMartes.Checked Then sDias &= "M"
        If chkMiercoles.Checked Then sDias &= "X"
        If chkJueves.Checked Then sDias &= "J"
        If chkViernes.Checked Then sDias &= "V"
        If chkSabado.Checked Then sDias &= "S"
        If chkDomingo.Checked Then sDias &= "D"

        sComando = AnexaAComunicacion(sComando, "SET_DIAS", sDias)

        Dim strVariable As String = ""

        ' Inverse of the mapping in GET_Alerta; with no selection (-1) an empty code is sent.
        Select Case cmbVariable.SelectedIndex
            Case 0
                strVariable = "PAC"
            Case 1
                strVariable = "PAP"
            Case 2
                strVariable = "PRE"
            Case 3
                strVariable = "PHI"
            Case 4
                strVariable = "CFA"
            Case 5
                strVariable = "CFB"
            Case 6
                strVariable = "CFC"
            Case 7
                strVariable = "TFA"
            Case 8
                strVariable = "TFB"
            Case 9
                strVariable = "TFC"
        End Select

        sComando = AnexaAComunicacion(sComando, "SET_VARIABLE", strVariable)
        ' The index itself is sent, 0 or 1, the same positions GET_Alerta derives from Exceso.
        sComando = AnexaAComunicacion(sComando, "SET_TIPOALERTA", cmbTipoAlerta.SelectedIndex)
        sComando = AnexaAComunicacion(sComando, "SET_VALORALERTA", txtValorAlerta.Text)
        ' Minutes typed here are sent as seconds, so 5 becomes 300. This is the inverse of the
        ' division in GET_Alerta. Empty or non-numeric text is sent as 0.
        sComando = AnexaAComunicacion(sComando, "SET_SEGUNDOS", If(IsNumeric(txtSegundos.Text), CInt(txtSegundos.Text) * 60, 0))
        sComando = AnexaAComunicacion(sComando, "SET_ESPERA", txtEsperaEntreAlertas.Text)
        sComando = AnexaAComunicacion(sComando, "SET_CADUCIDAD", txtCaducidadAlerta.Text)
        sComando = AnexaAComunicacion(sComando, "SET_MENSAJE", txtMensaje.Text)
        ' CInt of a Boolean gives -1 for True and 0 for False, so an active alert is sent as -1.
        sComando = AnexaAComunicacion(sComando, "SET_ACTIVADA", CInt(chkActivada.Checked))
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("SET=NOK") < 0 Then
                bResultado = True
            Else
                ' After a rejection the server's stored values replace the edits on screen.
                Call GET_Alerta(iIDAlerta)

                Call Bloquear(True)
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Removes iIDAlerta on the server; True unless the reply is empty or contains "EXEC=NOK".
    ''' </summary>
    Private Function EXEC_Alert_Eliminar() As Boolean

        '035.   Elimina una alerta
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""
        sComando = AnexaAComunicacion("ACTION", "AD_EXEC_ALERT_REMOVE")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("EXEC=NOK") < 0 Then
                bResultado = True
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Selects all the text when any of the four numeric boxes gains focus; SelectAll is called
    ''' late-bound on sender, so one handler serves all four.
    ''' </summary>
    Private Sub txtValorAlerta_Enter(sender As Object, e As System.EventArgs) Handles txtValorAlerta.Enter, txtSegundos.Enter, txtEsperaEntreAlertas.Enter, txtCaducidadAlerta.Enter
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' Adds the day in dtpExcepcion to the exception list. The list itself is not checked for
    ''' duplicates, so the same day can appear twice.
    ''' </summary>
    Private Sub btnExcepcion_Añadir_Click(sender As System.Object, e As System.EventArgs) Handles btnExcepcion_Añadir.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        ' For a saved alert, the day is stored on the server first and listed only if the text is
        ' a date and the call succeeds. For a new alert it is only listed, if it is a date, and
        ' Guardar sends it later in the same yyyy/MM/dd form.
        If iIDAlerta > 0 Then
            If IsDate(dtpExcepcion.Text) Then
                If SET_Alertas_Dias_Añadir(CDate(dtpExcepcion.Text).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture)) Then
                    lstExcepciones.Items.Add(dtpExcepcion.Text)
                End If
            End If
        ElseIf IsDate(dtpExcepcion.Text) Then
            lstExcepciones.Items.Add(dtpExcepcion.Text)
        End If


    End Sub

    ''' <summary>
    ''' Removes the selected day. For a saved alert the selection must parse as a date, which
    ''' SET_Alertas_Dias_Eliminar needs, and it leaves the list only after the server confirms; for
    ''' a new alert it only leaves the list.
    ''' </summary>
    Private Sub btnExcepcion_Eliminar_Click(sender As System.Object, e As System.EventArgs) Handles btnExcepcion_Eliminar.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        If iIDAlerta > 0 Then
            If IsDate(lstExcepciones.SelectedItem) Then
                If SET_Alertas_Dias_Eliminar() Then
                    lstExcepciones.Items.Remove(lstExcepciones.SelectedItem)
                End If
            End If
        Else
            lstExcepciones.Items.Remove(lstExcepciones.SelectedItem)
        End If

    End Sub

    ''' <summary>
    ''' Adds one exception day, given as yyyy/MM/dd, to iIDAlerta; True unless the reply is empty or
    ''' contains "SET=NOK".
    ''' </summary>
    Private Function SET_Alertas_Dias_Añadir(ByVal sDia As String)

        '036.   Añade un día de excepción a una alerta (o crea un día de excepción)
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""
        sComando = AnexaAComunicacion("ACTION", "AD_SET_ALERT_DAY_NEW")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "SET_DAY", sDia)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("SET=NOK") < 0 Then
                bResultado = True
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Deletes the day selected in lstExcepciones from iIDAlerta; the selection must parse as a
    ''' date, which btnExcepcion_Eliminar_Click checks before calling.
    ''' </summary>
    Private Function SET_Alertas_Dias_Eliminar()

        '037.   Elimina un Día de Excepción
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""
        sComando = AnexaAComunicacion("ACTION", "AD_EXEC_ALERT_DAY_REMOVE")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT", iIDAlerta.ToString)
        ' The list holds dates in FMT_FECHA or as typed; CDate reads them in the current culture
        ' and the invariant culture writes them back as yyyy/MM/dd.
        sComando = AnexaAComunicacion(sComando, "SET_DAY", CDate(lstExcepciones.SelectedItem).ToString("yyyy/MM/dd", System.Globalization.CultureInfo.InvariantCulture))
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("EXEC=NOK") < 0 Then
                bResultado = True
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Links the action IDAccion to iIDAlerta; True unless the reply is empty or contains
    ''' "SET=NOK".
    ''' </summary>
    Private Function SET_Alertas_Accion(ByVal IDAccion As Integer) As Boolean

        '184.    Alta de una nueva acción automática tras cumplirse una Alerta
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""
        sComando = AnexaAComunicacion("ACTION", "AD_SET_ALERT_ACTION_NEW")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT", iIDAlerta.ToString)
        sComando = AnexaAComunicacion(sComando, "SET_IDACTION", IDAccion.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("SET=NOK") < 0 Then
                bResultado = True
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Removes an action link by its own link id, not by the action id; True unless the reply is
    ''' empty or contains "EXEC=NOK".
    ''' </summary>
    Private Function EXEC_Alertas_Accion(ByVal IDAlerta_Accion As Integer) As Boolean

        '185.    Borrado de una acción automática tras cumplirse una Alerta.
        Dim bResultado As Boolean = False
        Dim sComando As String = ""
        Dim sRespuesta As String = ""
        sComando = AnexaAComunicacion("ACTION", "AD_EXEC_ALERT_ACTION_REMOVE")
        sComando = AnexaAComunicacion(sComando, "SET_IDALERT_ACTION", IDAlerta_Accion.ToString)
        sComando = AnexaAComunicacion(sComando, "COMMID", PROP_IDComunicacion.ToString)
        sRespuesta = COMM_GET_Envio_SINCRONO(sComando, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            If sRespuesta.IndexOf("EXEC=NOK") < 0 Then
                bResultado = True
            End If
        End If

        Return bResultado

    End Function

    ''' <summary>
    ''' Opens the action picker for this client; the chosen IDAccion is linked only on OK, and the
    ''' grid is reloaded only if the link succeeded.
    ''' </summary>
    Private Sub btnAccion_Añadir_Click(sender As System.Object, e As System.EventArgs) Handles btnAccion_Añadir.Click

        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Dim fAcciones As New frmADMIN_Alertas_Acciones(iIDCliente)

        fAcciones.ShowDialog()

        If fAcciones.DialogResult = Windows.Forms.DialogResult.OK Then
            If SET_Alertas_Accion(fAcciones.IDAccion) Then
                Call GET_AccionesPorAlerta()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlinks the focused action after confirmation. Both conditions are evaluated because "And"
    ''' does not short-circuit, and DataSource.Rows is late-bound, so the grid must be bound to a
    ''' DataTable when this runs.
    ''' </summary>
    Private Sub btnAccion_Eliminar_Click(sender As System.Object, e As System.EventArgs) Handles btnAccion_Eliminar.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        If grdAcciones.DataSource.Rows.Count > 0 And iIDAlerta_Accion > 0 Then
            Beep()
            If DevExpress.XtraEditors.XtraMessageBox.Show("¿Desea eliminar el vínculo '" & sAlerta_Accion & "'?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If EXEC_Alertas_Accion(iIDAlerta_Accion) Then
                    Call GET_AccionesPorAlerta()
                End If
            End If
        Else
            Beep()
            DevExpress.XtraEditors.XtraMessageBox.Show("Seleccione una acción", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Opens the history dialog for the group with the list's current data source, which is the
    ''' alerts table or Nothing.
    ''' </summary>
    Private Sub btnHistorico_Click(sender As System.Object, e As System.EventArgs) Handles btnHistorico.Click

        Dim fHistorico As New frmADMIN_Alertas_Historico(iIDAgrupacion, lbcAlertas.DataSource)

        fHistorico.ShowDialog()

    End Sub

    ''' <summary>
    ''' Editar unlocks only when an alert is loaded; with iIDAlerta 0 it does nothing.
    ''' </summary>
    Private Sub sbtCLIENTE_Editar_Click(sender As System.Object, e As System.EventArgs) Handles sbtCLIENTE_Editar.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        If iIDAlerta > 0 Then
            Call Bloquear(False)
        End If
    End Sub

    ''' <summary>
    ''' Loads the details, exception days and actions only when the selected id differs from
    ''' iIDAlerta, so reselecting the same alert does not reload it. A Nothing SelectedValue
    ''' compares as 0, so an empty list with no alert loaded skips the loads.
    ''' </summary>
    Private Sub lbcAlertas_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles lbcAlertas.SelectedValueChanged

        'El evento también se ejecuta para el control vacío!!!
        If iIDAlerta <> lbcAlertas.SelectedValue Then
            iIDAlerta = lbcAlertas.SelectedValue
            sAlerta = lbcAlertas.Text
            btnEliminar.Enabled = True

            Call GET_Alerta(iIDAlerta) '--> Obtiene los detalles de una Alerta.

            Call GET_DiasExcepcion() '--> Obtiene los días de excepción para una Alerta.

            Call GET_AccionesPorAlerta() '--> Obtiene las acciones activadas para una Alerta.
        End If
        ' Runs for every selection change, so any change of selection ends editing mode.
        Call Bloquear(True)
    End Sub

    ''' <summary>
    ''' Remembers the link id and description of the first selected row for
    ''' btnAccion_Eliminar_Click; with no selected row the previous values remain.
    ''' </summary>
    Private Sub grvAcciones_FocusedRowChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAcciones.FocusedRowChanged
        Dim GridFila() As Integer = grvAcciones.GetSelectedRows() 'permite una sola fila seleccionada

        If GridFila.Length > 0 Then
            iIDAlerta_Accion = grvAcciones.GetRowCellValue(GridFila(0), "IDAlertaAccion")
            sAlerta_Accion = grvAcciones.GetRowCellValue(GridFila(0), "Descripcion")
        End If
    End Sub
End Class
