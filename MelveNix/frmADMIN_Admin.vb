Imports DevExpress.XtraEditors

''' <summary>
''' Formulario que muestra las propiedades y permite cambiar la clave del administrador.
''' </summary>
Public Class frmADMIN_Admin
    Dim iIDAdmin As Integer = 0
    Dim sClaveAnterior As String = ""

    ''' <summary>
    ''' Evento que se dispara al cargar el formulario.
    ''' </summary>
    Private Sub frmAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Pone la skin
        PonSkinAdmin(Me, LookAndFeel)

        'Bloquea la edición de datos
        Call Bloquear(True)
    End Sub

    ''' <summary>
    ''' Constructor del formulario.
    ''' </summary>
    Public Sub New()
        Call InitializeComponent()
    End Sub

    ''' <summary>
    ''' Obtiene las propiedades del administrador.
    ''' </summary>
    ''' <param name="IDAdmin">Identificador del administrador.</param>
    Public Function GET_Admin(ByVal IDAdmin As Integer) As Boolean
        'Pasa variables de entrada a módulo de ámbito
        iIDAdmin = IDAdmin

        Dim bOK As Boolean
        Dim sPaquete As String = ""
        Dim sRespuesta As String = ""

        'Construye la cabecera del paquete
        sPaquete = AnexaAComunicacion("ACTION", "AD_GET_ADMIN_DETAIL")
        sPaquete = AnexaAComunicacion(sPaquete, "COMMID", PROP_IDComunicacion.ToString)

        'Manda señal sincrona
        sRespuesta = COMM_GET_Envio_SINCRONO(sPaquete, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            'Interpreta ACK / NACK
            If COMM_AccionACK(sRespuesta) = False Then
                Me.Close()
            Else
                'Continúa la recepción de la tabla de datos
                Dim iInicioNombreTabla As Integer
                Dim iInicioTabla As Integer
                Dim iFinTabla As Integer
                Dim sTabla As String

                Dim sLineasTabla() As String
                Dim sLinea() As String

                If sRespuesta.Length >= 19 Then
                    If sRespuesta.Substring(0, 19) = "TABLE=ADMIN_DETAIL;" Then
                        iInicioNombreTabla = 19
                        iInicioTabla = sRespuesta.IndexOf("~"c)

                        If iInicioTabla < 0 Then
                            iInicioTabla = sRespuesta.IndexOf("ENDTABLE")
                        End If

                        If iInicioTabla >= 0 Then
                            iInicioNombreTabla = iInicioTabla
                            iFinTabla = sRespuesta.IndexOf("ENDTABLE")
                            If iInicioNombreTabla <> iFinTabla Then
                                sTabla = sRespuesta.Substring(iInicioNombreTabla, iFinTabla - iInicioNombreTabla)

                                'Si hay datos, los extrae de la tabla
                                ReDim sLineasTabla(-1)
                                Dim sSeparador As String
                                Dim sMarca As String
                                Dim sDatos As String
                                sSeparador = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                                sMarca = Chr(129)
                                sDatos = sTabla.Replace(sSeparador, sMarca)
                                sDatos = sDatos.Substring(2)
                                sDatos = sDatos.Substring(0, sDatos.Length - 3)
                                sDatos = sDatos.Replace(MYSQL_Nulo, "")
                                sLineasTabla = sDatos.Split(sMarca)

                                If sLineasTabla.Length > 0 Then
                                    Dim sLinea2 As String
                                    Try
                                        For Each sLinea2 In sLineasTabla
                                            sLinea = sLinea2.Split(";")

                                            'Utilizar los datos..
                                            txtID.Text = iIDAdmin
                                            txtAdministrador.Text = sLinea(1)

                                            sClaveAnterior = DescifraXOR(sLinea(2), CONST_CLAVEENCRIPTACION)
                                            txtDescripción.Text = sLinea(3)

                                        Next
                                    Catch ex As Exception
                                        'Error
                                    End Try
                                End If
                            ElseIf iInicioNombreTabla = iFinTabla Then
                                txtID.Text = iIDAdmin
                                txtAdministrador.Text = ""
                                txtClaveRepetida.Text = ""
                                txtDescripción.Text = ""
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Guarda las propiedades del administrador.
    ''' </summary>
    ''' <param name="IDAdmin">Identificador del administrador.</param>
    Private Function SET_Admin(ByVal IDAdmin As Integer) As Boolean
        Dim bOK As Boolean = False
        Dim sPaquete As String = ""
        Dim sRespuesta As String = ""

        'Construye la cabecera del paquete
        sPaquete = AnexaAComunicacion("ACTION", "AD_SET_ADMIN_DETAIL")

        'Construye la definición de tabla
        sPaquete = AnexaAComunicacion(sPaquete, "SET_ADMINISTRADOR", txtAdministrador.Text)
        If txtClaveRepetida.Text <> "" Then
            sPaquete = AnexaAComunicacion(sPaquete, "SET_CLAVE", CifraXOR(txtClaveRepetida.Text, CONST_CLAVEENCRIPTACION))
        End If
        sPaquete = AnexaAComunicacion(sPaquete, "SET_DESCRIPCION", txtDescripción.Text)

        sPaquete = AnexaAComunicacion(sPaquete, "COMMID", PROP_IDComunicacion.ToString)

        'Manda señal sincrona
        sRespuesta = COMM_GET_Envio_SINCRONO(sPaquete, OPC_EsperaComunicacion)

        If sRespuesta.Length > 0 Then
            'Interpreta ACK / NACK
            If sRespuesta.IndexOf("LOG=NOK") < 0 Then
                bOK = True

                'Actualiza valores de configuracion
                cAppConfig.Usuario = txtAdministrador.Text
                If txtClaveRepetida.Text <> "" Then
                    cAppConfig.Clave = CifraXOR(txtClaveRepetida.Text, CONST_CLAVEENCRIPTACION)
                End If
                cAppConfig.Save(sFicheroXMLConfig, cAppConfig)

                Beep()
                XtraMessageBox.Show("Los datos del Usuario han sido modificados", "Atención", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.Close()
            Else
                Beep()
                XtraMessageBox.Show("No se han podido modificar los datos del Usuario", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)

                'Carga las propiedades del administrador
                Call GET_Admin(iIDAdmin)
            End If
        Else
            Beep()
            XtraMessageBox.Show("No se han podido modificar los datos del Usuario", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Return bOK
    End Function

    ''' <summary>
    ''' Bloquea la edición de los datos.
    ''' </summary>
    ''' <param name="bBloquear">Verdadero o Falso.</param>
    Private Sub Bloquear(ByVal bBloquear As Boolean)
        txtClaveAnterior.Enabled = Not bBloquear
        txtClaveNueva.Enabled = Not bBloquear
        txtClaveRepetida.Enabled = Not bBloquear
        txtDescripción.Enabled = Not bBloquear

        btnEditar.Visible = bBloquear
        btnCancelar.Visible = Not bBloquear
        btnGuardar.Visible = Not bBloquear
    End Sub

    ''' <summary>
    ''' Evento que se dispara al pulsar el botón Guardar.
    ''' </summary>
    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnGuardar.Click
        'Evita cambiar la clave en el usuario y agrupación de pruebas
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub
        If ES_AGRUPACION_DE_PRUEBAS() Then Exit Sub

        'Comprueba las claves anterior, nueva y repetida
        txtClaveAnterior.Text = txtClaveAnterior.Text.Trim()
        If txtClaveAnterior.Text <> "" Then
            If txtClaveAnterior.Text = sClaveAnterior Then
                If txtClaveNueva.Text = txtClaveRepetida.Text Then
                    If SET_Admin(iIDAdmin) Then Call Bloquear(True)
                Else
                    Beep()
                    XtraMessageBox.Show("La 'Nueva clave' y la 'Clave repetida' no coinciden", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtClaveNueva.Focus()
                End If
            Else
                Beep()
                XtraMessageBox.Show("La 'Clave anterior' no es correcta", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtClaveAnterior.Focus()
            End If
        Else
            'No hay clave a modificar..
            txtClaveRepetida.Text = ""

            If SET_Admin(iIDAdmin) Then Call Bloquear(True)
        End If
    End Sub

    ''' <summary>
    ''' Evento que se dispara al pulsar el botón Cancelar.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnCancelar.Click
        Call Bloquear(True)
        Call GET_Admin(iIDAdmin)
    End Sub

    ''' <summary>
    ''' Evento que se dispara al pulsar el botón Editar.
    ''' </summary>
    Private Sub btnEditar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnEditar.Click
        'Evita cambiar la clave en el usuario de pruebas
        If ES_USUARIO_DE_PRUEBAS() Then Exit Sub

        Call Bloquear(False)
    End Sub

End Class
