' Maintains the notification actions of one client: each action has a description, a list of SMS
' phones with a title and message, and a list of email addresses with a subject and message. On
' load the action list for the client is fetched from the server and the form enters browse mode.
' Choosing an action in the list fetches its detail into the edit boxes. Nuevo and Editar unlock
' the edit group, and Guardar or Cancelar lock it again. Saving and deleting change the server
' first and then the DataTable behind the list, so the list is never reloaded. The form-wide state
' is the client id given to the constructor and a flag that stops list changes made in code from
' triggering a reload.
Imports DevExpress.XtraEditors

Public Class frmADMIN_Acciones
    ''' <summary>
    ''' Set once by the constructor and sent with every list request; the empty-detail branch also
    ''' copies it back into txtIDCliente.
    ''' </summary>
    Private iIDCliente As Integer = 0
    ''' <summary>
    ''' True only while Guardar rebuilds the list's DataTable, so SelectedValueChanged does not
    ''' fetch from the server in the middle of that work.
    ''' </summary>
    Private ELIMINANDO_REGISTRO As Boolean = False
    Private Sub frmClientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, LookAndFeel)

        '' CARGA DATOS
        SERVER_GET_Acciones()
        ' Browse mode: the list is usable and the edit group is disabled until Nuevo or Editar is
        ' pressed.
        Bloquear(True)
    End Sub
    ''' <summary>
    ''' Sends the edited action and returns the id the server reports, or 0 on any other reply. The
    ''' reply is trimmed and must start with "IDACCION=", which is 9 characters long, so
    ''' Substring(9) is the id: "IDACCION=42" gives 42, and "ERROR" gives 0.
    ''' </summary>
    Private Function SERVER_SET_Accion() As Integer
        Dim Res As Integer = 0
        Dim Paq As String = ""
        Dim sRespuesta As String = ""
        ' A non-numeric id box is sent as 0.
        Dim idAccion As Integer = IIf(IsNumeric(txtIDAccion.Text) = True, CInt(txtIDAccion.Text), 0)
        Dim idCliente As Integer = If(IsNumeric(txtIDCliente.Text) = True, CInt(txtIDCliente.Text), 0)
        Dim Descripcion As String = txtDescripcion.Text
        ' The list boxes are sent as comma-joined strings, the same format SERVER_GET_Accion
        ' splits when it loads an action.
        Dim SMS_Destino As String = CreaTXT_desde_lista(lstSMS_Telefonos)
        Dim SMS_Titulo As String = txtSMS_Titulo.Text
        Dim SMS_Mensaje As String = txtSMS_Msg.Text
        Dim EMAIL_Destino As String = CreaTXT_desde_lista(lstEMAIL_Correos)
        Dim EMAIL_ASUNTO As String
        Dim EMAIL_Msg As String

        EMAIL_ASUNTO = txtEMAIL_Asunto.Text
        EMAIL_Msg = txtEMAIL_Msg.Text

        Paq = ADMIN_SET_Accion(idAccion, idCliente, Descripcion, SMS_Destino, SMS_Titulo, SMS_Mensaje, EMAIL_Destino, EMAIL_ASUNTO, EMAIL_Msg)
        sRespuesta = COMM_GET_Envio_SINCRONO(Paq, OPC_EsperaComunicacion)
        sRespuesta = sRespuesta.Trim

        If (sRespuesta.IndexOf("IDACCION=") = 0) AndAlso IsNumeric(sRespuesta.Substring(9)) Then
            Res = CInt(sRespuesta.Substring(9))
        End If

        Return Res
    End Function
    ' Crea cadena con los elementos de una lista separados por comas
    Public Function CreaTXT_desde_lista(ByRef Lista As DevExpress.XtraEditors.ListBoxControl) As String
        ' Joins the items in list order: items "600" and "700" give "600,700", and an empty list
        ' gives "". Each item is read as a String.
        Dim Res As String = ""
        Dim Elem As String
        For Each Elem In Lista.Items
            ' The comma goes before every item except the first, so the result has no leading or
            ' trailing comma.
            If Res <> "" Then
                Res += ","
            End If
            Res += Elem
        Next
        Return Res
    End Function
    ''' <summary>
    ''' Switches between browse mode (True) and edit mode (False). It also resets a blank or
    ''' non-numeric id box to "0" first, because the Editar rule below compares against that exact
    ''' text.
    ''' </summary>
    Private Sub Bloquear(ByVal bBloqueado As Boolean)
        txtIDAccion.Text = txtIDAccion.Text.Trim
        If (IsNumeric(txtIDAccion.Text) = False) Then
            txtIDAccion.Text = "0"
        End If

        lbcAcciones.Enabled = bBloqueado
        grpDatosAccion.Enabled = Not bBloqueado
        btnNuevo.Enabled = bBloqueado
        btnEliminar.Enabled = bBloqueado
        btnCancelar.Enabled = Not bBloqueado
        btnGuardar.Enabled = Not bBloqueado


        ' Editar is enabled only in browse mode and only for a saved action: with id "0" it stays
        ' disabled even when bBloqueado is True.
        btnEditar.Enabled = IIf(txtIDAccion.Text = "0", False, bBloqueado)

    End Sub
    ''' <summary>
    ''' Fetches the client's actions and binds them to the list as an IDAccion/Descripcion table. A
    ''' reply that does not start with "TABLE=ACTIONS;" leaves Res as Nothing, so the list is
    ''' unbound.
    ''' </summary>
    Private Sub SERVER_GET_Acciones()
        Dim Res As System.Data.DataTable = Nothing
        Dim Paq As String = ""
        Dim sRespuesta As String = ""
        Paq = STRING_GET_Acciones(iIDCliente)
        sRespuesta = COMM_GET_Envio_SINCRONO(Paq, OPC_EsperaComunicacion)
        If sRespuesta.Length > 0 AndAlso sRespuesta.Length >= 14 AndAlso sRespuesta.Substring(0, 14) = "TABLE=ACTIONS;" Then
            Dim ParamList As String()
            Dim x_inicio As Integer = 13
            Dim x_fin As Integer = sRespuesta.IndexOf("~"c)
            ' With no "~" the end marker is used instead. Then x_inicio equals x_fin below and the
            ' list gets an empty table that still has both columns.
            If x_fin < 0 Then x_fin = sRespuesta.IndexOf("ENDTABLE")
            If x_fin >= 0 Then
                x_inicio = x_fin
                x_fin = sRespuesta.IndexOf("ENDTABLE")
                Res = New System.Data.DataTable
                If x_inicio <> x_fin Then
                    Dim TablaRes = sRespuesta.Substring(x_inicio, x_fin - x_inicio)
                    ParamList = {}
                    Dim sCeldas As String
                    Dim sRegistros As String
                    ' The combined end-of-record/start-of-record marker becomes one separator
                    ' character, so the records can be split with a single-character Split.
                    Dim delimitador_celdas As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                    ' The split relies on this character never appearing in cell text.
                    Dim delimitador_por_comas As String = Chr(129)

                    sRegistros = TablaRes.Replace(delimitador_celdas, delimitador_por_comas)
                    ' Removes the "~" and the character after it from the front, and the last 3
                    ' characters from the end. What remains is the records separated by the
                    ' Chr(129) character.
                    sRegistros = sRegistros.Substring(2)
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - 3)

                    ParamList = sRegistros.Split(CChar(delimitador_por_comas))
                    If ParamList.Length > 0 Then
                        Dim Dato As String()
                        Dim Fila As System.Data.DataRow

                        Try
                            Res.Columns.Add("IDAccion", System.Type.GetType("System.Int32"))
                            Res.Columns.Add("Descripcion", System.Type.GetType("System.String"))

                            ' Each record is split on ";" and only its first two cells are used. A
                            ' record that fails conversion ends the loop with a message, keeping the
                            ' rows added before it.
                            For Each sCeldas In ParamList
                                Dato = sCeldas.Split(CChar(";"))
                                Fila = Res.NewRow
                                ' Dato(0) is text placed in an Int32 column. The DataTable
                                ' converts it, and text that is not a number raises the error
                                ' shown below.
                                Fila("IDAccion") = Dato(0)
                                Fila("Descripcion") = Dato(1)
                                Res.Rows.Add(Fila)
                            Next
                        Catch ex As Exception
                            XtraMessageBox.Show(ex.Message, "Atención", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If
                ElseIf x_inicio = x_fin Then
                    Res.Columns.Add("IDAccion", System.Type.GetType("System.Int32"))
                    Res.Columns.Add("Descripcion", System.Type.GetType("System.String"))
                End If
                If dtDEVICES.Rows.Count >= 0 Then
                End If
            End If
        End If
        ' Binding replaces whatever the list showed before, including rows added by Guardar.
        lbcAcciones.DataSource = Res
    End Sub
    ''' <summary>
    ''' Loads one action into the edit boxes. It reads the column names between the "TABLE=ACTION;"
    ''' header (13 characters) and "~", and DividePaquete pairs them with each record's cells into a
    ''' Hashtable keyed by the names read below.
    ''' </summary>
    Private Function SERVER_GET_Accion(ByVal IDAccion As Integer) As Boolean
        Dim Res As Boolean
        Dim Paq As String = ""
        Dim sRespuesta As String = ""
        Paq = STRING_GET_Accion(IDAccion)
        sRespuesta = COMM_GET_Envio_SINCRONO(Paq, OPC_EsperaComunicacion)
        If sRespuesta.Length > 0 AndAlso sRespuesta.Length >= 13 AndAlso sRespuesta.Substring(0, 13) = "TABLE=ACTION;" Then
            Dim ParamList As String()
            Dim x_inicio As Integer = 13
            Dim x_fin As Integer = sRespuesta.IndexOf("~"c)
            If x_fin < 0 Then x_fin = sRespuesta.IndexOf("ENDTABLE")
            If x_fin >= 0 Then
                ' The length subtracts one extra character, so the character just before "~" is
                ' left out. With "~" at 40 this is Substring(13, 26), which covers characters 13
                ' to 38.
                Dim Columnas = sRespuesta.Substring(x_inicio, x_fin - (x_inicio + 1))
                x_inicio = x_fin
                x_fin = sRespuesta.IndexOf("ENDTABLE")
                If x_inicio <> x_fin Then
                    Dim TablaRes = sRespuesta.Substring(x_inicio, x_fin - x_inicio)
                    ParamList = {}
                    Dim sCeldas As String
                    Dim sRegistros As String
                    Dim delimitador_celdas As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                    Dim delimitador_comas_simples As String = Chr(129)

                    sRegistros = TablaRes.Replace(delimitador_celdas, delimitador_comas_simples)
                    sRegistros = sRegistros.Substring(2)
                    sRegistros = sRegistros.Substring(0, sRegistros.Length - 3)

                    ParamList = sRegistros.Split(CChar(delimitador_comas_simples))
                    If ParamList.Length > 0 Then
                        Dim Dato As System.Collections.Hashtable
                        Dim Dato_sms_telefonos As String()
                        Dim Dato_sms_telefono As String
                        Dim Dato_email_correos As String()
                        Dim Dato_email_correo As String

                        Try

                            ' If the reply holds more than one record, each record overwrites the
                            ' boxes and the last one is what stays shown.
                            For Each sCeldas In ParamList
                                Dato = DividePaquete(sCeldas, Columnas)
                                ' txtIDCliente is not changed here; it keeps the value set by the
                                ' constructor.
                                txtIDAccion.Text = Dato.Item("IDACCION").ToString
                                txtDescripcion.Text = Dato.Item("DESCRIPCION").ToString

                                txtSMS_Telefono.Text = ""
                                lstSMS_Telefonos.Items.Clear()
                                ' An empty SMS_DESTINO splits into one empty string, which is
                                ' added to the list as a blank item.
                                Dato_sms_telefonos = Dato.Item("SMS_DESTINO").ToString.Split(CChar(","))

                                For Each Dato_sms_telefono In Dato_sms_telefonos
                                    lstSMS_Telefonos.Items.Add(Dato_sms_telefono)
                                Next

                                txtSMS_Titulo.Text = Dato.Item("SMS_TITULO").ToString
                                txtSMS_Msg.Text = Dato.Item("SMS_MENSAJE").ToString

                                txtEMAIL_EMail.Text = ""
                                lstEMAIL_Correos.Items.Clear()
                                ' Same handling as the phones: the comma-joined addresses are
                                ' split back into list items.
                                Dato_email_correos = Dato.Item("EMAIL_DESTINO").ToString.Split(CChar(","))

                                For Each Dato_email_correo In Dato_email_correos
                                    lstEMAIL_Correos.Items.Add(Dato_email_correo)
                                Next

                                txtEMAIL_Asunto.Text = Dato.Item("EMAIL_ASUNTO").ToString
                                txtEMAIL_Msg.Text = Dato.Item("EMAIL_MENSAJE").ToString
                            Next
                        Catch ex As Exception
                        End Try
                    End If
                ElseIf x_inicio = x_fin Then
                    ' An empty detail clears the id, description and both lists, but leaves the
                    ' SMS title, SMS message, email subject and email message as they were.
                    txtIDAccion.Text = ""
                    txtIDCliente.Text = iIDCliente.ToString
                    txtDescripcion.Text = ""

                    txtSMS_Telefono.Text = ""
                    lstSMS_Telefonos.Items.Clear()

                    txtEMAIL_EMail.Text = ""
                    lstEMAIL_Correos.Items.Clear()
                End If
            End If
        End If
        Return Res
    End Function
    ''' <summary>
    ''' Takes the client whose actions are edited and the name shown in the header.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer, ByVal Cliente As String)

        If IDCliente <= 0 Then
            ' Close does not stop the constructor; the code below still runs.
            Me.Close()
        End If
        iIDCliente = IDCliente

        ' Llamada necesaria para el Diseñador de Windows Forms
        InitializeComponent()

        lblCliente.Text = Cliente
        ' This box is where SERVER_SET_Accion reads the client id from.
        txtIDCliente.Text = IDCliente.ToString
    End Sub

    Private Sub btnTelefono_Añadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS_Telefono_Añadir.Click
        Dim Elemento As String = txtSMS_Telefono.Text
        ' All spaces are removed, so " 600 123 " is stored as "600123", and this cleaned text is
        ' what the duplicate check uses.
        Elemento = Elemento.Replace(" ", "")
        If Elemento <> "" And lstSMS_Telefonos.Items.Contains(Elemento) = False Then
            lstSMS_Telefonos.Items.Add(Elemento)
            txtSMS_Telefono.Text = ""
        Else
            Beep()
        End If
        ' Focus goes back to the input box so several entries can be typed one after another.
        txtSMS_Telefono.Focus()
    End Sub

    Private Sub btnTelefono_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSMS_Telefono_Eliminar.Click
        If lstSMS_Telefonos.Items.Count > 0 Then
            ' Removes the selected phone; if nothing is selected nothing is removed.
            lstSMS_Telefonos.Items.Remove(lstSMS_Telefonos.SelectedItem)
        End If
    End Sub

    Private Sub btnCorreo_Añadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEMAIL_Correo_Añadir.Click
        Dim Elemento As String = txtEMAIL_EMail.Text
        ' Same rules as for phones: spaces are removed, and empty or repeated addresses are
        ' rejected with a beep.
        Elemento = Elemento.Replace(" ", "")
        If Elemento <> "" And lstEMAIL_Correos.Items.Contains(Elemento) = False Then
            lstEMAIL_Correos.Items.Add(Elemento)
            txtEMAIL_EMail.Text = ""
        Else
            Beep()
        End If
        txtEMAIL_EMail.Focus()
    End Sub
    Private Sub btnCorreo_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEMAIL_Correo_Eliminar.Click
        If lstEMAIL_Correos.Items.Count > 0 Then
            lstEMAIL_Correos.Items.Remove(lstEMAIL_Correos.SelectedItem)
        End If
    End Sub

    Private Sub lbcAcciones_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbcAcciones.SelectedValueChanged
        If ELIMINANDO_REGISTRO = False Then   '' En eliminación de registro, no recargamos el ID que está a punto de eliminarse
            ' A Nothing SelectedValue converts to 0, and that still sends a request.
            SERVER_GET_Accion(CInt(lbcAcciones.SelectedValue))
        End If
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        ' For test users and test groups the button does nothing and shows no message.
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Dim iResultado As Integer
        txtDescripcion.Text = txtDescripcion.Text.Trim
        Dim NombreAccion As String = txtDescripcion.Text
        txtIDAccion.Text = txtIDAccion.Text.Trim

        If IsNumeric(txtIDAccion.Text) = False Then
            txtIDAccion.Text = "0"
        End If

        ' Control de errores
        If NombreAccion = "" Then
            Beep()
            XtraMessageBox.Show("Debe especificar una descripción válida para la acción", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' At least one SMS phone or one email address is required.
        If lstEMAIL_Correos.Items.Count = 0 And lstSMS_Telefonos.Items.Count = 0 Then
            Beep()
            XtraMessageBox.Show("No existe ninguna acción relacionada. Especifique algún teléfono para el envío de SMS o alguna dirección de correo electrónico", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' When the server returns 0 nothing below runs: the form stays in edit mode and shows no
        ' message.
        iResultado = SERVER_SET_Accion()

        ''
        '' Chequeamos que el sql se haya ejecutado correctamente en componentes
        ''
        If iResultado > 0 Then

            ELIMINANDO_REGISTRO = True

            Dim DtModel As System.Data.DataTable = lbcAcciones.DataSource

            ' This check must come before the id box is overwritten with iResultado: an id above 0
            ' means an edit, so the old row is removed before the new one is added.
            If CInt(txtIDAccion.Text) > 0 Then
                ' Eliminamos el registro previo (edición):
                Try
                    ' The row is removed by list position, which assumes the list shows the
                    ' table's rows in their order. Failures are ignored.
                    DtModel.Rows.RemoveAt(lbcAcciones.SelectedIndex)

                Catch ex As Exception
                End Try
            End If

            txtIDAccion.Text = iResultado.ToString

            ' Añade un nuevo registro en el origen de datos:
            Dim haVaciaModel As Boolean = False

            ' Without a usable table (for example after a failed list load) a new two-column table
            ' is built, so the new row can still be shown.
            If DtModel Is Nothing Then
                haVaciaModel = True
            Else
                If DtModel.Columns.Count = 0 Then
                    haVaciaModel = True
                End If
            End If

            If haVaciaModel = True Then
                DtModel = New System.Data.DataTable
                Dim Col As System.Data.DataColumn
                Col = New System.Data.DataColumn("IDAccion", GetType(Integer))
                DtModel.Columns.Add(Col)
                Col = New System.Data.DataColumn("Descripcion", GetType(String))
                DtModel.Columns.Add(Col)
            End If

            Dim DrModel = DtModel.NewRow
            DrModel("IDAccion") = iResultado
            DrModel("Descripcion") = NombreAccion
            ' The saved action goes to the end of the table, so an edited action moves to the
            ' bottom of the list.
            DtModel.Rows.Add(DrModel)
            lbcAcciones.DataSource = DtModel
            lbcAcciones.Refresh()
            ' Selecting the new id while the flag is True does not reload; the boxes already hold
            ' the saved values.
            lbcAcciones.SelectedValue = iResultado

            ELIMINANDO_REGISTRO = False

            Bloquear(True)
        End If
    End Sub
    ''' <summary>
    ''' The id and client boxes are not cleared; each caller sets the id itself.
    ''' </summary>
    Private Sub LimpiarValores()
        txtDescripcion.Text = ""
        txtSMS_Telefono.Text = ""
        txtSMS_Titulo.Text = ""
        txtSMS_Msg.Text = ""
        lstSMS_Telefonos.Items.Clear()
        txtEMAIL_EMail.Text = ""
        txtEMAIL_Asunto.Text = ""
        txtEMAIL_Msg.Text = ""
        lstEMAIL_Correos.Items.Clear()
    End Sub
    Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        txtIDAccion.Text = txtIDAccion.Text.Trim
        If (IsNumeric(txtIDAccion.Text) = False) Then
            txtIDAccion.Text = "0"
        End If

        Dim iIdAccion As Integer = CInt(txtIDAccion.Text)
        Dim bResultado As Boolean
        Dim iRespuesta As System.Windows.Forms.DialogResult
        If iIdAccion > 0 Then
            Beep()
            ' The question shows the selected action's display text from the list.
            iRespuesta = XtraMessageBox.Show("¿Desea eliminar la acción '" & lbcAcciones.Text & "'?", "Atención", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iRespuesta = Windows.Forms.DialogResult.Yes Then
                bResultado = EXEC_Accion_Eliminar(iIdAccion)
                If bResultado = True Then
                    ' Borramos los valores del registro actual:
                    LimpiarValores()

                    ' Eliminamos la accion pulsada del control list (por lbcAcciones.SelectedIndex):
                    Dim DtModel As System.Data.DataTable = lbcAcciones.DataSource
                    Try
                        ' The flag is not set here, so if removing the row changes the list
                        ' selection, the handler reacts as usual.
                        DtModel.Rows.RemoveAt(lbcAcciones.SelectedIndex)
                    Catch ex As Exception
                    End Try

                End If
            End If
        End If
    End Sub
    Private Sub btnNuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevo.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        LimpiarValores()
        ' Id "0" marks an unsaved new action: Guardar creates it, Cancelar only clears the boxes,
        ' and Editar stays disabled.
        txtIDAccion.Text = "0"
        Bloquear(False)
        txtDescripcion.Focus()
    End Sub

    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditar.Click
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        Dim idAccion As Integer = 0

        txtIDAccion.Text = txtIDAccion.Text.Trim
        If IsNumeric(txtIDAccion.Text) Then
            idAccion = CInt(txtIDAccion.Text)
        Else
            txtIDAccion.Text = "0"
        End If
        ' Only a saved action (id above 0) can enter edit mode.
        If idAccion > 0 Then
            Bloquear(False)
            txtDescripcion.Focus()
        End If
    End Sub
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click

        ' Only "0" counts as a new action. Any other id is reloaded from the server, which throws
        ' away the unsaved edits.
        If txtIDAccion.Text = "0" Then
            ' Estado inicial:
            LimpiarValores()
        Else
            ' Recargamos el registro actual:
            SERVER_GET_Accion(CInt(txtIDAccion.Text))
        End If

        Bloquear(True)
    End Sub
End Class
