''' <summary>
''' Shows a dialog tree of fiscal devices grouped by client, lets the user tick devices, and returns
''' the ticked ones as a table. On load, CargaDatos builds a flat key/parent table that the tree
''' turns into root, client and device levels. Devices listed in DispositivosAEliminar are then
''' pruned, along with any client left with no devices, and the client given to the constructor is
''' pre-checked. The caller must set DispositivosAEliminar before the form loads, and reads
''' DameDispositivosSeleccionados after Aceptar or Cancelar hides the form.
''' </summary>
Public Class sxfrSelectorDeClientes

    ''' <summary>
    ''' Client whose node is checked on load; 0 means no pre-selection.
    ''' </summary>
    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Device IDs to hide from the tree; it is only read in Load, so later changes have no effect.
    ''' </summary>
    Private _cllDispositivosAEliminar As Collection = New Collection

    Public Sub New(ByVal IDCliente As Integer)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()


        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        If IDCliente > 0 Then
            ' Zero or negative IDs leave the field at 0, so Load skips the pre-check.
            m_IDCliente = IDCliente
        End If
    End Sub

    Property DispositivosAEliminar As Collection
        Get
            Return _cllDispositivosAEliminar
        End Get
        Set(value As Collection)
            _cllDispositivosAEliminar = value
        End Set
    End Property

    Public Sub EliminarDispositivos(ByRef cllDispositivosAEliminar As Collection)
        ' Each element is unboxed as Integer, so the collection must hold only device IDs.
        For Each iIDDispostivo As Integer In cllDispositivosAEliminar
            EliminarDispositivos(iIDDispostivo)
        Next
    End Sub

    Public Sub EliminarDispositivos(ByVal iIDDispositivo As Integer)
        'busco en toda la colleccion de dispositivos en duvuersos clientes
        ' y los quito de la Coleccion

        Dim resultado As Collection

        Dim oNodoEncontrado As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing

        Try
            ' Tree keys are the strings from dtClientes, so the integer ID is converted before the
            ' lookup. A failed lookup is swallowed, and the empty-client sweep below still runs.
            oNodoEncontrado = tree.FindNodeByKeyID(iIDDispositivo.ToString)
            If Not oNodoEncontrado Is Nothing Then
                tree.DeleteNode(oNodoEncontrado)
            End If
        Catch ex As Exception
            'No hubiese sido encontrado arg.
        End Try

        resultado = New Collection
        Dim oNodo As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim oNodoCl As DevExpress.XtraTreeList.Nodes.TreeListNode
        ' tree.Nodes holds the single "all devices" root, so oNodoCl is that root and oNodo walks
        ' its client nodes. A client whose devices were all removed has no children and is
        ' collected. For example, if client cl5 had devices 12 and 13, removing 12 keeps cl5, and
        ' removing 13 then deletes it.
        For Each oNodoCl In tree.Nodes
            For Each oNodo In oNodoCl.Nodes
                If Not oNodo.HasChildren Then
                    resultado.Add(oNodo, oNodo.Id.ToString)
                End If
            Next
        Next

        'hago una colección de dispositivos para remover desp.
        For Each oNodo In resultado
            ' Deleting happens in a second loop so that the node list being enumerated above is
            ' not changed mid-iteration.
            tree.DeleteNode(oNodo)
        Next

    End Sub


    Private Sub CargaDatos()
        Dim iIDCliente As Integer = 0

        Try
            Me.tree.Columns.Clear()
            ' The key and parent field names must match the columns of dtClientes built below for
            ' the tree to nest rows.
            Me.tree.KeyFieldName = "IDDispositivo"
            Me.tree.ParentFieldName = "ParentID"


            Dim newColm As New DevExpress.XtraTreeList.Columns.TreeListColumn
            newColm = Me.tree.Columns.Add()
            Me.tree.Columns(0).Name = "colIDDispositivo"
            Me.tree.Columns(0).Visible = False
            Me.tree.Columns(0).FieldName = "IDDispositivo"
            Me.tree.Columns(0).Caption = ""
            System.Windows.Forms.Application.DoEvents()

            newColm = Me.tree.Columns.Add()
            Me.tree.Columns(1).Name = "colDescripcion"
            Me.tree.Columns(1).Visible = True
            Me.tree.Columns(1).FieldName = "Descripcion"
            Me.tree.Columns(1).Caption = ""
            System.Windows.Forms.Application.DoEvents()
            ' Sorting by Cliente and then IDCliente keeps each client's devices contiguous, so a
            ' single pass can emit one header row per client.
            Dim dataView As DataView = _
                    New DataView(dtAgrupacionesAutorizadas, "Fiscal=True", "Cliente ASC, IDCliente ASC, Dispositivo ASC", _
                                 DataViewRowState.CurrentRows)

            Dim dtClientes As DataTable = New DataTable
            Dim column As DataColumn
            column = New DataColumn("IDDispositivo", GetType(System.String))
            dtClientes.Columns.Add(column)
            column = New DataColumn("ParentID", GetType(System.String))
            dtClientes.Columns.Add(column)
            column = New DataColumn("Descripcion", GetType(System.String))
            dtClientes.Columns.Add(column)

            Dim IDClienteEnCurso As Integer = 0
            Dim sPrimerDeCliente As String = "0"
            Dim dr As DataRow

            'armamos primero un item "* (todos los dispositivos)"
            dr = dtClientes.NewRow
            dr("IDDispositivo") = "0"
            ' No row has key "-1", so this row sits above every client row.
            dr("ParentID") = -1
            dr("Descripcion") = "* (Todos los dispositivos)"
            dtClientes.Rows.Add(dr)

            'aramamos una pseudo jerarquia implicita en el campo Cliente
            ' agrupando bien los dispositivos relacionados a cada IDCliente

            Dim drRows As DataRow
            For Each drRows In dataView.ToTable.Rows
                ' A header row is emitted only when IDCliente changes from the previous row. Its
                ' key "cl" plus the ID cannot collide with numeric device keys and becomes the
                ' parent of the device rows that follow.
                If drRows("IDCliente") <> IDClienteEnCurso Then
                    dr = dtClientes.NewRow
                    IDClienteEnCurso = drRows("IDCliente")
                    sPrimerDeCliente = "cl" & IDClienteEnCurso.ToString
                    dr("IDDispositivo") = sPrimerDeCliente
                    dr("ParentID") = "0"
                    dr("Descripcion") = drRows("Cliente")
                    dtClientes.Rows.Add(dr)
                End If
                dr = dtClientes.NewRow
                dr("IDDispositivo") = drRows("IDDispositivo")
                dr("ParentID") = sPrimerDeCliente
                dr("Descripcion") = drRows("Dispositivo")
                dtClientes.Rows.Add(dr)
            Next

            Me.tree.DataSource = dtClientes

        Catch ex As Exception
            DBG_Excepcion(True, "sxfrSelectorDeCliente.vb", "CargaDatos", "TRY Final", "", ex.Message)
        End Try
    End Sub


    Private Sub sxfrSelectorDeClientes_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CargaDatos()
        ' Pruning runs after CargaDatos has filled the tree, so the property must already be set
        ' when the form loads.
        If Not _cllDispositivosAEliminar Is Nothing AndAlso _cllDispositivosAEliminar.Count > 0 Then
            EliminarDispositivos(_cllDispositivosAEliminar)
        End If
        If tree.Nodes.Count > 0 Then

            Try
                tree.Nodes(0).Expanded = True
                If m_IDCliente > 0 Then
                    Dim oNodoEnc As DevExpress.XtraTreeList.Nodes.TreeListNode = Nothing
                    Try
                        ' CheckAll ticks the client's device nodes, which
                        ' DameDispositivosSeleccionados later reads.
                        oNodoEnc = tree.FindNodeByKeyID("cl" & m_IDCliente.ToString)
                        If Not oNodoEnc Is Nothing Then
                            oNodoEnc.CheckAll()
                        End If

                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    Public Function DameDispositivosSeleccionados() As DataTable
        Dim cllDispositivos As New DataTable
        Dim column As DataColumn
        column = New DataColumn("IDDispositivo", GetType(System.Int32))
        cllDispositivos.Columns.Add(column)
        column = New DataColumn("Descripcion", GetType(System.String))
        cllDispositivos.Columns.Add(column)
        Dim dr As DataRow
        ' Walks root, then clients, then devices; only third-level nodes are read, so the root and
        ' client header rows are never returned. Client check states are ignored.
        For Each ondoCliente As DevExpress.XtraTreeList.Nodes.TreeListNode In tree.Nodes
            For Each ondoDisp As DevExpress.XtraTreeList.Nodes.TreeListNode In ondoCliente.Nodes
                If ondoDisp.HasChildren Then
                    For Each ondoDisp2 As DevExpress.XtraTreeList.Nodes.TreeListNode In ondoDisp.Nodes
                        ' IsNumeric excludes any node whose key is not a device ID, such as the
                        ' "cl" client keys.
                        If ondoDisp2.Checked AndAlso IsNumeric(ondoDisp2.GetValue(tree.Columns("IDDispositivo"))) Then
                            dr = cllDispositivos.NewRow()
                            dr("IDDispositivo") = CInt(ondoDisp2.Item(tree.Columns("IDDispositivo")))
                            dr("Descripcion") = ondoDisp2.Item(tree.Columns("Descripcion"))
                            cllDispositivos.Rows.Add(dr)
                        End If
                    Next
                End If
            Next
        Next

        ' Returns an empty table with both columns when nothing is checked.
        Return cllDispositivos
    End Function

    Private Sub sbtAceptar_Click(sender As System.Object, e As System.EventArgs) Handles sbtAceptar.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' Hiding keeps the tree and its check states, so the caller can still call
        ' DameDispositivosSeleccionados.
        Me.Hide()
    End Sub

    Private Sub sbtCancelar_Click(sender As System.Object, e As System.EventArgs) Handles sbtCancelar.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Hide()
    End Sub

    Private Sub tree_AfterCheckNode(sender As Object, e As DevExpress.XtraTreeList.NodeEventArgs) Handles tree.AfterCheckNode
        ' Paired with BeforeCheckNode: re-enables the form once the check has been applied.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True
    End Sub

    Private Sub tree_BeforeCheckNode(sender As Object, e As DevExpress.XtraTreeList.CheckNodeEventArgs) Handles tree.BeforeCheckNode
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Blocks input while a check is being applied, for example when a client's children are
        ' ticked with it.
        Me.Enabled = False
    End Sub

End Class
