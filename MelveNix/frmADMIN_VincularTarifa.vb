''' <summary>
''' Dialog that lists a client's tariffs and lets the user pick one and a link date. The caller
''' builds it with the client ID, calls CargarTarifas to fill the grid, then shows it. Focusing a
''' row stores its IDRATE, and the date editor keeps _Fecha current. Vincular sets OK to True and
''' closes the form, unless a test user or test group is active. Afterwards the caller reads OK,
''' IDTarifa and Fecha.
''' </summary>
Public Class frmADMIN_VincularTarifa

    Private Sub frmAdmin_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call PonSkinAdmin(Me, Me.LookAndFeel)
        Me.BringToFront()
    End Sub

    Private _OK As Boolean = False
    Private _IDCliente As Integer = 0
    ''' <summary>
    ''' Stays 0 until a grid row gains focus, so OK can be True while IDTarifa is still 0.
    ''' </summary>
    Private _IDTarifa As Integer = 0
    Private _Fecha As Date = Now.Date

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' InitializeComponent must run before the date editor can be filled. The client ID is stored
    ''' before it, and the date is set after it.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer)
        _IDCliente = IDCliente
        InitializeComponent()

        _Fecha = Now.Date
        Me.dteFechaDeVinculo.DateTime = _Fecha
    End Sub

    ''' <summary>
    ''' The constructor does not load tariffs, so the caller must call this. Nothing loads when the
    ''' client ID is 0 or negative.
    ''' </summary>
    Public Sub CargarTarifas()
        If _IDCliente > 0 Then
            Dim rTarifas As DataTable = ADMIN_COMM_GET_TarifasPorCliente(_IDCliente, False)
            ' The grid is bound even when the query returns Nothing; the column setup below runs
            ' only for a real table.
            grdTarifas.DataSource = rTarifas
            If Not rTarifas Is Nothing Then


                If rTarifas.Columns.Contains("IDRATE") Then
                    Me.grvTarifas.Columns.Item("IDRATE").Visible = True
                End If
                Me.grvTarifas.Columns.Item("IDRATE").Width = 10

                Me.grvTarifas.Columns.Item("IDRATE").OptionsColumn.FixedWidth = False
                Me.grvTarifas.Columns.Item("IDRATE").Caption = "ID. Tarifa"

                If rTarifas.Columns.Contains("ZONE") Then
                    Me.grvTarifas.Columns.Item("ZONE").Visible = False
                End If
                If rTarifas.Columns.Contains("WINTERSUMMER") Then
                    Me.grvTarifas.Columns.Item("WINTERSUMMER").Visible = False
                End If
                If rTarifas.Columns.Contains("TEMPLATE") Then
                    Me.grvTarifas.Columns.Item("TEMPLATE").Visible = False
                End If

                Me.grvTarifas.Columns.Item("NAME").OptionsColumn.FixedWidth = False
                Me.grvTarifas.Columns.Item("DEVICES").OptionsColumn.FixedWidth = False

                Me.grvTarifas.Columns.Item("NAME").Caption = "Nombre"
                Me.grvTarifas.Columns.Item("DEVICES").Caption = "Dispositivos"
                Me.grvTarifas.Columns.Item("DEVICES").Width = 80

                ''lo dejamos no editable
                Me.grvTarifas.OptionsBehavior.Editable = False

                ''definimos la selección de filas
                Me.grvTarifas.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.RowSelect
                Me.grvTarifas.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
                Me.grvTarifas.OptionsSelection.EnableAppearanceFocusedRow = True

                Me.grvTarifas.OptionsSelection.EnableAppearanceFocusedCell = False

                ' Runs after the widths set above, so it may recalculate those columns.
                Me.grvTarifas.BestFitColumns()
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Resets both values so the caller sees no choice was made.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As System.Object, e As System.EventArgs) Handles btnCerrar.Click
        _OK = False
        _IDTarifa = 0
        Me.Close()
    End Sub

    Private Sub sbtVincular_Click(sender As System.Object, e As System.EventArgs) Handles sbtVincular.Click
        ' When either test check is true, the form stays open and OK stays False.
        If Not ES_USUARIO_DE_PRUEBAS() Then
            If Not ES_AGRUPACION_DE_PRUEBAS() Then
                _OK = True
                Me.Close()
            End If
        End If
    End Sub

    Public ReadOnly Property OK() As Boolean
        Get
            Return _OK
        End Get
    End Property

    Public ReadOnly Property IDTarifa() As Integer
        Get
            Return _IDTarifa
        End Get
    End Property

    Public ReadOnly Property Fecha() As Date
        Get
            Return _Fecha
        End Get
    End Property

    Private Sub dteFechaDeVinculo_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dteFechaDeVinculo.EditValueChanged
        ' Ignores a cleared editor, so _Fecha keeps its last valid date.
        If dteFechaDeVinculo.EditValue IsNot Nothing Then
            _Fecha = dteFechaDeVinculo.DateTime.Date
        End If
    End Sub

    Private Sub grdTarifas_Click(sender As System.Object, e As System.EventArgs) Handles grdTarifas.Click

    End Sub

    Private Sub grvTarifas_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTarifas.FocusedRowChanged
        ' Takes the IDRATE of the focused row and refreshes the date only while a row is selected.
        If grvTarifas.SelectedRowsCount > 0 Then
            _IDTarifa = grvTarifas.GetFocusedDataRow.Item("IDRATE")
            If dteFechaDeVinculo.EditValue IsNot Nothing Then
                _Fecha = dteFechaDeVinculo.DateTime.Date
            End If
        End If
    End Sub
End Class
