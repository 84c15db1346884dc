Imports DevExpress.XtraEditors

''' <summary>
''' Espera modal que Dispositivo_Pedir muestra antes de abrir una ventana de medidas en vivo: pide al
''' servidor la vinculación del dispositivo (UENABLE_DEV, por el canal permanente) y espera hasta Count
''' segundos a que ProcesaPaquete la confirme (VinculadoOK, con el LINK= o las primeras medidas).
''' Resultado queda en OK si se confirmó y Abort si se agotó el tiempo.
''' </summary>
Public Class WAIT_InicializandoVinculacion
    Inherits DevExpress.XtraEditors.XtraForm

    Public Property IDDispositivo As Integer = 0
    Public Property COMMID As Integer = 0
    Public Property Count As Integer = 0
    Public Property Resultado As DialogResult = DialogResult.Abort

    Private WithEvents lblMensaje As LabelControl
    Private WithEvents pbcEspera As ProgressBarControl
    Private WithEvents tmrEspera As Timer

    Private dLimite As Date
    Private oVinculacion As clsPidiendoMedidas_Vinculaciones

    Public Sub New()
        lblMensaje = New LabelControl With {.Location = New Point(12, 12), .Size = New Size(316, 20), .Text = "Iniciando la vinculación con el dispositivo..."}
        pbcEspera = New ProgressBarControl With {.Location = New Point(12, 40), .Size = New Size(316, 18)}
        tmrEspera = New Timer With {.Interval = 200}
        Controls.AddRange(New Control() {lblMensaje, pbcEspera})
        ClientSize = New Size(340, 70)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        Text = sBRANDING_AppName
    End Sub

    ''' <summary>
    ''' El dispositivo queda como pedido (cllPidiendo_Medidores) y con su vinculación pendiente; la
    ''' petición sale por el canal permanente, en el que el servidor empuja la confirmación.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim sKey As String = IDDispositivo.ToString

        Resultado = DialogResult.Abort
        lblMensaje.Text = "Iniciando la vinculación con el dispositivo " & sKey & "..."
        pbcEspera.Properties.Maximum = Math.Max(1, Count)
        pbcEspera.Position = 0

        If Not cllPidiendo_Medidores.Contains(sKey) Then cllPidiendo_Medidores.Add(IDDispositivo, sKey)
        If cllPidiendo_Medidas_Vinculaciones.Contains(sKey) Then cllPidiendo_Medidas_Vinculaciones.Remove(sKey)
        oVinculacion = New clsPidiendoMedidas_Vinculaciones With {.IDDispositivo = IDDispositivo}
        cllPidiendo_Medidas_Vinculaciones.Add(oVinculacion, sKey)

        dLimite = Now.AddSeconds(Count)
        Try
            fMainForm.Send(GET_PedirDispositivo(IDDispositivo, COMMID, Count, Now))
        Catch ex As Exception
            DBG_Excepcion(True, "WAIT_InicializandoVinculacion", "Form_Shown", "UENABLE_DEV", sKey, ex.Message)
        End Try
        tmrEspera.Start()
    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrEspera.Tick
        If oVinculacion.VinculadoOK Then
            Terminar(DialogResult.OK)
        ElseIf Now >= dLimite OrElse Not fMainForm.tcpCliente.Connected Then
            Terminar(DialogResult.Abort)
        Else
            pbcEspera.Position = Count - CInt(Math.Ceiling((dLimite - Now).TotalSeconds))
        End If
    End Sub

    ''' <summary>Sin vinculación, la petición pendiente se retira para que no se sondee después.</summary>
    Private Sub Terminar(ByVal dr As DialogResult)
        tmrEspera.Stop()
        Resultado = dr
        If dr <> DialogResult.OK AndAlso cllPidiendo_Medidas_Vinculaciones.Contains(IDDispositivo.ToString) Then
            cllPidiendo_Medidas_Vinculaciones.Remove(IDDispositivo.ToString)
        End If
        DialogResult = dr
    End Sub

End Class
