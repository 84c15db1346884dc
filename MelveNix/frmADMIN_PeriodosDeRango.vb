''' <summary>
''' Shows the periods of one rate range in two grids and lets the user change one period's price.
''' The constructor stores the ids and the read-only flag before binding both grids, because the
''' loaders read those fields. Edit copies the focused price row into a hidden id label and a price
''' box. Save sends them to the database and then writes the new price into the same grid row.
''' EstadoBotones switches between view and edit mode, and Save and Cancel both return to view mode.
''' </summary>
Public Class frmADMIN_PeriodosDeRango

    Dim _IDRango As Integer = 0
    Dim _IDTarifa As Object = 0
    Dim dtPreciosDeRangos As New DataTable
    Dim _ReadOnly As Boolean = False

    Private Sub frmADMIN_PeriodosDeRango_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' In read-only mode only the edit button is disabled; otherwise the form opens in view mode
    ''' with the price grid focused.
    ''' </summary>
    Private Sub frmAdmin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PonSkinAdmin(Me, Me.LookAndFeel)
        If _ReadOnly Then
            sbtPrecios_Editar.Enabled = False
        Else
            EstadoBotones(False)
        End If
    End Sub

    Sub New(ByVal iIDTarifa As Integer, ByVal iIDRango As Integer, ByVal bReadOnly As Boolean)

        _IDTarifa = iIDTarifa
        _IDRango = iIDRango
        _ReadOnly = bReadOnly

        InitializeComponent()

        grdTAR_Periodos.DataSource = CargarDT_Periodos()
        grdTAR_Precios.DataSource = CargarDT_PreciosPorTarifa()

    End Sub

#Region "Periodos x Rango"

    Private Function CargarDT_PreciosPorTarifa() As DataTable

        Dim dtPrecios As New DataTable

        dtPrecios = New DataTable
        ' The guard checks the rate id, but the query itself is keyed by the range id; when the
        ' rate id is 0 or less, an empty table is bound.
        If _IDTarifa > 0 Then
            dtPrecios = GET_PeriodosPorRango_DatosYPrecios(_IDRango)
        End If
        Return dtPrecios

    End Function

    Private Function CargarDT_Periodos() As DataTable
        Dim dtRangos As New DataTable
        dtRangos = New DataTable
        ' A range id of 0 or less binds an empty table to the periods grid.
        If _IDRango > 0 Then
            dtRangos = GET_PeriodosPorRango_SinPrecio(_IDRango)
            Dim iIDPeriodo As Integer = 0
            If dtRangos IsNot Nothing AndAlso dtRangos.Rows.Count > 0 Then iIDPeriodo = CInt(dtRangos.Rows(0).Item("IDPeriodo"))
        End If
        Return dtRangos
    End Function

#End Region

#Region "Precios por Tarifa"

    Private Sub sbtPrecios_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPrecios_Editar.Click
        Dim iRow As Integer = grvTAR_Precios.FocusedRowHandle
        Dim iIDPeriodo_Precio As Integer = 0
        Dim sNombrePeriodo As String = "--"
        Dim dblPrecio As Double = 0
        ' Each read has its own Try, so a missing column or no focused row keeps that default (0,
        ' "--", 0) instead of stopping the edit.
        Try : iIDPeriodo_Precio = grvTAR_Precios.GetDataRow(iRow)("IDPeriodo_Precio") : Catch ex As Exception : End Try
        Try : sNombrePeriodo = grvTAR_Precios.GetDataRow(iRow)("NombrePeriodo") & ":" : Catch ex As Exception : End Try
        Try : dblPrecio = grvTAR_Precios.GetDataRow(iRow)("Precio") : Catch ex As Exception : End Try
        lblIDPeriodo_Precio.Text = iIDPeriodo_Precio
        lblPeriodo.Text = sNombrePeriodo
        txtPrecio.Text = dblPrecio
        EstadoBotones(True)
    End Sub

    Private Sub sbtPrecios_Guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPrecios_Guardar.Click
        If Precio_Guardar() Then
            EstadoBotones(False)
            txtPrecio.Text = ""
            lblIDPeriodo_Precio.Text = ""
        End If
    End Sub

    Private Sub sbtPrecios_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sbtPrecios_Cancelar.Click
        Precio_Cancelar()
        EstadoBotones(False)
        txtPrecio.Text = ""
        lblIDPeriodo_Precio.Text = ""
    End Sub

    ''' <summary>
    ''' The grid is disabled while editing, so the focused row cannot change before Save writes back
    ''' into it; the id label stays hidden in both modes.
    ''' </summary>
    Private Sub EstadoBotones(ByVal bEditando As Boolean)
        lblIDPeriodo_Precio.Visible = False
        sbtPrecios_Editar.Visible = Not bEditando
        sbtPrecios_Guardar.Visible = bEditando
        sbtPrecios_Cancelar.Visible = bEditando
        lblPeriodo.Visible = bEditando
        txtPrecio.Visible = bEditando
        grdTAR_Precios.Enabled = Not bEditando
        If bEditando Then txtPrecio.Focus() Else grdTAR_Precios.Focus()
    End Sub

    Private Function Precio_Guardar() As Boolean
        Dim bResultado As Boolean = True
        ' The id label and the entered price must both pass IsNumeric; an empty label fails, beeps
        ' and returns False, so the form stays in edit mode.
        If IsNumeric(lblIDPeriodo_Precio.Text) And IsNumeric(txtPrecio.Text) Then
            Dim dblPrecio As Double = 0
            ' If N2Local throws, the price sent is 0.
            Try : dblPrecio = N2Local(txtPrecio.Text) : Catch ex As Exception : End Try
            Dim iRes As Integer = mdlADMIN_Comunicaciones.EXEC_ActualizarPrecioEnPeriodo(lblIDPeriodo_Precio.Text, dblPrecio)
            ' Only a negative result counts as failure; zero or above updates the focused grid row
            ' locally without reloading the table.
            If iRes < 0 Then
                bResultado = False : Beep()
            Else
                Dim iRow As Integer = grvTAR_Precios.FocusedRowHandle
                Try : grvTAR_Precios.GetDataRow(iRow)("Precio") = dblPrecio : Catch ex As Exception : End Try
            End If
        Else
            bResultado = False : Beep()
        End If
        Return bResultado
    End Function

    Private Sub Precio_Cancelar()

    End Sub

#End Region

End Class
