Public Class frmADMIN_VincularDispositivo

#Region "CONSTRUCTORES"
    ''' <summary>
    '''  Esta forma muestra todos los Dispositivos desvinculados de un Cliente.
    '''  E inserta un vínculo con el Cliente.
    ''' </summary>
    Public Sub New(ByVal IDCliente As Integer,
                   ByVal VincularAAgrupacion As Boolean
                   )
        _IDCliente = IDCliente

        ' This call is required by the designer.
        InitializeComponent()


        ' The check box and the date share one spot, so only one is shown: the check box for
        ' groupings, the date otherwise.
        Me.chkSuma.Visible = VincularAAgrupacion
        Me.lblFechaDeVinculo.Visible = Not VincularAAgrupacion
        Me.dteFechaDeVinculo.Visible = Not VincularAAgrupacion

        _Fecha = Now.Date()

        Me.dteFechaDeVinculo.DateTime = _Fecha

    End Sub
#End Region
#Region "VARIABLES A AMBITO DE CLASE"
    ''' <summary>
    ''' Para saber si el dispositivo elegido esta OK.
    ''' </summary>
    Private _OK As Boolean = False
    ''' <summary>
    ''' Identificador del cliente.
    ''' </summary>

    Private _IDCliente As Integer = 0
    ''' <summary>
    ''' Identificador del dispositivo.
    ''' </summary>
    Private _IDDispositivo As Integer = 0


    ''' <summary>
    ''' Si el dispositivo va a sumar por encima de consumo
    ''' </summary>
    Private _Suma As Boolean = True


    ''' <summary>
    ''' Para almacenar la fecha de vínculo.
    ''' </summary>
    Private _Fecha As DateTime = Now.Date()


#End Region
#Region "PROPIEDADES"
    ''' <summary>
    ''' Para saber si el dispositivo recibido esta OK.
    ''' </summary>
    Public ReadOnly Property OK As Boolean
        Get
            Return _OK
        End Get
    End Property

    Public ReadOnly Property IDDispositivo As Integer
        Get
            Return _IDDispositivo
        End Get
    End Property

    Public ReadOnly Property Suma As Boolean
        Get
            Return _Suma
        End Get
    End Property

    Public ReadOnly Property Fecha() As DateTime
        Get
            ' Defaults to today even when the date field is hidden.
            Return _Fecha
        End Get
    End Property

#End Region
#Region "EVENTOS"
    Private Sub frmAdmin_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call PonSkinAdmin(Me, Me.LookAndFeel)
    End Sub
#End Region
#Region "FUNCIONES Y SUBRUTINAS"
    ''' <summary>
    ''' Para cargar todos los dispostivos de un cliente.
    ''' </summary>
    Public Sub CargarDispositivos(ByVal bIncluirConGrupoTarificacion As Boolean)

        ' With no client (0 or less) the list stays empty; the caller must call this after
        ' construction, since Load does not.
        If _IDCliente > 0 Then
            Me.lbcDispositivos.DataSource = COMM_GET_ESP_PideDispositivosPorCliente(_IDCliente, bIncluirConGrupoTarificacion)
        End If

    End Sub


    ''' <summary>
    ''' As CancelButton, Escape also ends here.
    ''' </summary>
    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        _OK = False
        _IDDispositivo = 0
        Me.Close()
    End Sub

    Private Sub lbcDispositivos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbcDispositivos.SelectedIndexChanged

        _IDDispositivo = CInt(Me.lbcDispositivos.SelectedValue)

    End Sub

    Private Sub chkSuma_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuma.CheckedChanged

        _Suma = Me.chkSuma.Checked

    End Sub

    ''' <summary>
    ''' Test users and test groupings leave without closing, so the dialog stays open and OK stays
    ''' False.
    ''' </summary>
    Private Sub sbtVincular_Click(sender As Object, e As EventArgs) Handles sbtVincular.Click

        If ES_USUARIO_DE_PRUEBAS() Then
            Exit Sub
        End If

        If ES_AGRUPACION_DE_PRUEBAS() Then
            Exit Sub
        End If

        ' Re-read here rather than trusting the selection handler; with no selection,
        ' CInt(Nothing) yields 0.
        _IDDispositivo = CInt(Me.lbcDispositivos.SelectedValue)
        _Suma = Me.chkSuma.Checked
        _OK = True
        Me.Close()
    End Sub


    Private Sub dteFechaDeVinculo_EditValueChanged(sender As Object, e As EventArgs) Handles dteFechaDeVinculo.EditValueChanged
        ' The time is dropped, so Fecha is always midnight.
        If Me.dteFechaDeVinculo.EditValue IsNot Nothing Then
            _Fecha = Me.dteFechaDeVinculo.DateTime.Date
        End If
    End Sub

#End Region

End Class
