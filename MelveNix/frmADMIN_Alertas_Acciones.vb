''' <summary>
''' Shows the actions of the client passed to the constructor: it sends one synchronous request,
''' parses the text reply into a three-column DataTable bound to the grid, and exposes the chosen
''' action through IDAccion once the dialog closes. The constructor stores the client ID and builds
''' the controls before the request runs, because the request sends that ID and fills the grid. Each
''' grid focus change updates the selected ID. Cancel resets it to zero, while the add button closes
''' and keeps the last focused ID.
''' </summary>
Public Class frmADMIN_Alertas_Acciones

    Dim iIDCliente As Integer = 0
    Dim m_IDAccion As Integer = 0

    ''' <summary>
    ''' The caller reads this after closing; zero means cancelled, or that no focus change ever set
    ''' a value.
    ''' </summary>
    Public ReadOnly Property IDAccion As Integer
        Get
            Return m_IDAccion
        End Get
    End Property

    Private Sub frmAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PonSkinAdmin(Me, Me.LookAndFeel)
    End Sub

    ''' <summary>
    ''' The order matters: the ID must be stored before the request that sends it, and
    ''' InitializeComponent must run before the grid is given data.
    ''' </summary>
    Sub New(ByVal IDCliente As Integer)
        MyBase.New()
        iIDCliente = IDCliente
        InitializeComponent()
        Call GET_NO_Acciones_Por_Cliente()
    End Sub

    ''' <summary>
    ''' The reply must start with "TABLE=ACTIONS_BY_CLIENT", then carry a table name up to the first
    ''' "~" (or "ENDTABLE"), then records up to "ENDTABLE". If any check fails, the grid is bound to
    ''' Nothing.
    ''' </summary>
    Private Sub GET_NO_Acciones_Por_Cliente()
        Dim dtNO_Acciones As DataTable = Nothing
        Dim sConsulta As String = ""
        Dim sRESPUESTA As String = ""

        sConsulta = AnexaAComunicacion("ACTION", "AD_GET_ACTIONS_BY_CLIENT")
        sConsulta = AnexaAComunicacion(sConsulta, "GET_IDCLIENT", iIDCliente)
        sConsulta = AnexaAComunicacion(sConsulta, "COMMID", PROP_IDComunicacion.ToString)

        sRESPUESTA = COMM_GET_Envio_SINCRONO(sConsulta, OPC_EsperaComunicacion)

        If sRESPUESTA.Length > 0 Then
            Dim e_TablaAParsear_NOMBRE As String = "TABLE=ACTIONS_BY_CLIENT"

            ' The marker is 23 characters long, so 24 requires at least one character after it.
            If sRESPUESTA.Length >= 24 Then
                If sRESPUESTA.IndexOf(e_TablaAParsear_NOMBRE) = 0 Then
                    Dim IdxTabIni As Integer
                    Dim IdxTabFin As Integer

                    Dim iIdxComienzoTabla As Integer = e_TablaAParsear_NOMBRE.Length

                    IdxTabIni = sRESPUESTA.IndexOf("~"c)
                    If IdxTabIni < 0 Then
                        IdxTabIni = sRESPUESTA.IndexOf("ENDTABLE")
                    End If

                    If IdxTabIni >= 0 Then
                        ' Skips one character after the marker and one before the "~". With the
                        ' marker ending at index 23 and "~" at 30, this takes indexes 24 to 28.
                        Dim sNOMBRE_TABLA As String = sRESPUESTA.Substring(iIdxComienzoTabla + 1, IdxTabIni - (iIdxComienzoTabla + 2))

                        iIdxComienzoTabla = IdxTabIni
                        IdxTabFin = sRESPUESTA.IndexOf("ENDTABLE")

                        ' creamos la tabla de los datos    
                        dtNO_Acciones = New DataTable

                        ' The two indexes are equal only when no "~" was found and "ENDTABLE"
                        ' served as the start, meaning there are no records.
                        If iIdxComienzoTabla <> IdxTabFin Then
                            Dim sRegistros As String = sRESPUESTA.Substring(iIdxComienzoTabla, (IdxTabFin - iIdxComienzoTabla))
                            Dim sRegistrosArray() As String = {}

                            Dim sFinInicioRegistro As String = ";" & MYSQL_FinRegistro & ";" & MYSQL_InicioRegistro & ";"
                            Dim sSeparador As String = Chr(129)                      ' OJO caracteres raros

                            ' Each record boundary becomes the single character Chr(129), so one
                            ' Split yields one string per record.
                            Dim FilasTodas As String = sRegistros.Replace(sFinInicioRegistro, sSeparador)
                            ' quitamos el primer identificador de incio y ';'
                            FilasTodas = FilasTodas.Substring(2)
                            ' Drops the last three characters so the final record is cut like the
                            ' others.
                            FilasTodas = FilasTodas.Substring(0, FilasTodas.Length - 3)

                            sRegistrosArray = FilasTodas.Split(CChar(sSeparador))

                            ' sacamos las filas
                            Dim drFila_ As DataRow
                            Dim DatosRegistro As Hashtable
                            If sRegistrosArray.Length > 0 Then
                                Try
                                    ' PASO 1                 Creamos las columnas de la tabla
                                    dtNO_Acciones.Columns.Add("IDAccion", Type.GetType("System.Int32"))
                                    dtNO_Acciones.Columns.Add("IDCliente", Type.GetType("System.Int32"))
                                    dtNO_Acciones.Columns.Add("Descripcion", Type.GetType("System.String"))

                                    ' PASO 2                 Creamos las filas , recorriendo los registros(por ejemplo devueltos por el SP)
                                    For Each registro In sRegistrosArray        ' cada registro del SP corresponde una fila
                                        ' The fields come back in a Hashtable keyed by upper-case
                                        ' names, read together with the parsed table name.
                                        DatosRegistro = DividePaquete(registro, sNOMBRE_TABLA)
                                        drFila_ = dtNO_Acciones.NewRow

                                        drFila_("IDAccion") = DatosRegistro("IDACCION")
                                        drFila_("IDCliente") = DatosRegistro("IDCLIENTE")
                                        drFila_("Descripcion") = DatosRegistro("DESCRIPCION")

                                        ' una vez completa la fila la añadimos a la colección de filas
                                        dtNO_Acciones.Rows.Add(drFila_)
                                    Next
                                Catch ex As Exception
                                    ' Rows added before the error stay in the table and are still
                                    ' bound below.
                                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                                End Try
                            End If
                        ElseIf iIdxComienzoTabla = IdxTabFin Then
                            ' An empty result still gets the same columns, so the grid shows its
                            ' layout with no rows.
                            dtNO_Acciones.Columns.Add("IDAccion", Type.GetType("System.Int32"))
                            dtNO_Acciones.Columns.Add("IDCliente", Type.GetType("System.Int32"))
                            dtNO_Acciones.Columns.Add("Descripcion", Type.GetType("System.String"))
                        End If
                    End If
                End If

            End If
        End If

        grdAcciones.DataSource = dtNO_Acciones
    End Sub

    Private Sub btnAñadir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAñadir.Click
        ' Closes without touching m_IDAccion, so the caller gets the last focused action.
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        m_IDAccion = 0
        Me.Close()
    End Sub

    Private Sub grvAcciones_FocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAcciones.FocusedRowChanged
        ' Runs on every focus change, so the stored ID follows whichever row is current.
        m_IDAccion = grvAcciones.GetFocusedRowCellValue("IDAccion")
    End Sub

End Class
