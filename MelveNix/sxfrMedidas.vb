' Shows the most recent electrical measurement row for one grouping, identified by IDAgrupacion,
' and refreshes its labels on each tmrRefresco tick. The rows come from the shared collection
' cllPidiendo_Medidas, keyed by the grouping id as a string. The form is registered in
' cllFormsAbiertos under Key. Closing it removes that entry and calls Dispositivo_NoPedir with the
' grouping id. Key must be assigned before Load, because the client id is derived from it there,
' and ObtenerDatatableDeDatos hands callers a copy of the same shared table the timer reads.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Native

Imports MelveNix.clsDatosParaGCE


Public Class sxfrMedidas

#Region "VARIABLES GLOBALES DEL MODULO"
    ''' <summary>
    ''' Client id, 0 until Load derives it from m_Key through ObtenerIDClienteDelKEY; the IDCliente
    ''' property can overwrite it afterwards.
    ''' </summary>
    Private m_IDCliente As Integer = 0

#End Region

#Region "Variables PRIVADAS del formulario VENTANAS DE MEDIDAS MINIMAS"
    ''' <summary>
    ''' Key under which the form sits in cllFormsAbiertos; while it is empty, CerrarVentana does
    ''' nothing.
    ''' </summary>
    Private m_Key As String = ""
#End Region

#Region "Declaración TOOL-TIP"

    Private _PanelNumber As Integer = 0

    ''' <summary>
    ''' Grouping whose measurements are shown; at 0 or below, the timer shows a fresh
    ''' clsDatosParaGCE and ObtenerDatatableDeDatos returns an empty table.
    ''' </summary>
    Private _IDAgrupacion As Integer = 0

    Private sTip_Caption As String = My.Resources.UserMessages.DATA_TIP_Descripcion
    Private sTip As String = My.Resources.UserMessages.DATA_TIP_MedidasParaAgrupacion

    ''' <summary>
    ''' Writes the resource caption and text into the super tip already attached to btnAyuda; it
    ''' expects that tip to hold a title item at index 0 and a plain item at index 1, and it runs
    ''' again each time the docking changes.
    ''' </summary>
    Private Sub EstableceTIP()
        Dim superTip As SuperToolTip
        Dim tpLabel As ToolTipTitleItem
        Dim tpImage As ToolTipItem

        ' Manage the control's appearance
        superTip = ToolTipController1.GetSuperTip(btnAyuda)
        tpLabel = superTip.Items(0)
        tpImage = superTip.Items(1)

        tpLabel.Text = sTip_Caption
        tpImage.Text = sTip

    End Sub

    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Public Property IDAgrupacion() As Integer
        Get
            Return _IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            _IDAgrupacion = value
        End Set
    End Property

    Private Sub sxfrMedidas_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DockChanged
        EstableceTIP()
    End Sub

#End Region

#Region "Eventos de la ventana"

    ''---------------------------------------------------------------------------------------
    ''Cierre de la ventana
    ''---------------------------------------------------------------------------------------
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Eliminar el registro del formulario de la colección
        Call CerrarVentana()
    End Sub

    ''---------------------------------------------------------------------------------------
    '' CerrarVentana
    ''---------------------------------------------------------------------------------------
    ''
    ''---------------------------------------------------------------------------------------
    Public Sub CerrarVentana()
        ' The Contains check means a second call, for example an explicit CerrarVentana followed
        ' by FormClosed, finds no entry, so the entry is removed and Dispositivo_NoPedir is called
        ' only once; with And, both sides are evaluated even when the key is empty.
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)
            Call Dispositivo_NoPedir(_IDAgrupacion)
        End If
    End Sub

#End Region

#Region "Control de refresco de datos e intervalo de tiempo OBJ_IDAgrupacion para capturar la informacion de las medidas"

    ''' <summary>
    ''' Each tick rebuilds the display from the last row of the grouping's table. When the grouping,
    ''' the table or its rows are missing, every label is formatted from a new, unfilled
    ''' clsDatosParaGCE instead.
    ''' </summary>
    Private Sub tmrRefresco_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresco.Tick
        Dim DatosAMostrar As New clsDatosParaGCE
        Dim dtMedidas As DataTable = Nothing
        Dim drMedidas As DataRow = Nothing

        If _IDAgrupacion > 0 Then
            If cllPidiendo_Medidas.Contains(_IDAgrupacion.ToString) Then
                dtMedidas = cllPidiendo_Medidas(_IDAgrupacion.ToString)

                If Not dtMedidas Is Nothing Then
                    If dtMedidas.Rows.Count > 0 Then
                        ' Only the last row is used; with 3 rows, index 2 is read.
                        drMedidas = dtMedidas.Rows(dtMedidas.Rows.Count - 1)

                        If Not IsNothing(drMedidas) Then
                            'Asignación del objeto DatosAMostrar con los datos leidos del dataTable
                            DatosAMostrar = New clsDatosParaGCE

                            With DatosAMostrar
                                .FechaHora = drMedidas("FechaHoraReal")
                                .PotenciaContratada = DEV_PotenciaContratada(_IDAgrupacion)

                                'Coste
                                .Coste = drMedidas("Coste")

                                .PotenciaActiva = drMedidas("PActiva")
                                ' Cost per kWh is Coste divided by PActiva, rounded to 8 decimals
                                ' and shown later with 5; Coste 1.5 and PActiva 12 give 0.125.
                                ' With zero active power the division is skipped and the fresh
                                ' object's value is kept.
                                If .PotenciaActiva <> 0 Then .CosteKWH = Math.Round(.Coste / .PotenciaActiva, 8)
                                .PotenciaAparente = drMedidas("PAparente")
                                .PotenciaReactiva = drMedidas("PReactiva")
                                .CosenoPHI = drMedidas("PHI")
                                .CorrienteFaseA = drMedidas("CFA")
                                .CorrienteFaseB = drMedidas("CFB")
                                .CorrienteFaseC = drMedidas("CFC")
                                .TensionFaseA = drMedidas("TFA")
                                .TensionFaseB = drMedidas("TFB")
                                .TensionFaseC = drMedidas("TFC")
                                .PotenciaFaseA = drMedidas("PFA")
                                .PotenciaFaseB = drMedidas("PFB")
                                .PotenciaFaseC = drMedidas("PFC")
                                .PotenciaMediaFases = drMedidas("PF")


                            End With
                        End If
                    End If
                End If
            End If
        End If

        'Mostrar datos
        Dim CosteKWH As Double = DatosAMostrar.CosteKWH
        Dim Coste As Double = DatosAMostrar.Coste

        ' Copies the 2-decimal format into a local, which is used only for the instantaneous cost
        ' label.
        Dim _stFMT_FormatoNumeroUSA_2DEC As String = FMT_FormatoNumeroUSA_2DEC
        Dim Texto_FechaHora As String = DatosAMostrar.FechaHora.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO)

        lblValue_FechaHora.Text = Texto_FechaHora

        lblValue_PotenciaMaxima.Text = String.Concat(DatosAMostrar.PotenciaContratada.ToString(FMT_FormatoNumeroUSA), " kW")

        lblValue_CosteKW.Text = String.Concat(CosteKWH.ToString(FMT_FormatoNumeroUSA_5DEC), " ", FMT_Moneda_Simbolo, "/kWh")
        lblValue_PotenciaActiva.Text = String.Concat(DatosAMostrar.PotenciaActiva.ToString(FMT_FormatoNumeroUSA_2DEC), " kW")
        lblValue_PotenciaAparente.Text = String.Concat(DatosAMostrar.PotenciaAparente.ToString(FMT_FormatoNumeroUSA_2DEC), " kVA")
        lblValue_PotenciaReactiva.Text = String.Concat(DatosAMostrar.PotenciaReactiva.ToString(FMT_FormatoNumeroUSA_2DEC), " kVAR")
        'CosenoPHI
        lblValue_CosenoPHI.Text = IIf(DatosAMostrar.CosenoPHI < 0, "-", String.Concat(DatosAMostrar.CosenoPHI.ToString(FMT_FormatoNumeroUSA_2DEC), ""))

        lblValue_CorrienteFaseA.Text = String.Concat(DatosAMostrar.CorrienteFaseA.ToString(FMT_FormatoNumeroUSA_2DEC), " A")
        lblValue_CorrienteFaseB.Text = String.Concat(DatosAMostrar.CorrienteFaseB.ToString(FMT_FormatoNumeroUSA_2DEC), " A")
        lblValue_CorrienteFaseC.Text = String.Concat(DatosAMostrar.CorrienteFaseC.ToString(FMT_FormatoNumeroUSA_2DEC), " A")

        lblValue_TensionFaseA.Text = String.Concat(DatosAMostrar.TensionFaseA.ToString(FMT_FormatoNumeroUSA), " V")
        lblValue_TensionFaseB.Text = String.Concat(DatosAMostrar.TensionFaseB.ToString(FMT_FormatoNumeroUSA), " V")
        lblValue_TensionFaseC.Text = String.Concat(DatosAMostrar.TensionFaseC.ToString(FMT_FormatoNumeroUSA), " V")

        lblValue_PotenciaFaseA.Text = String.Concat(DatosAMostrar.PotenciaFaseA.ToString(FMT_FormatoNumeroUSA_2DEC), " kW")
        lblValue_PotenciaFaseB.Text = String.Concat(DatosAMostrar.PotenciaFaseB.ToString(FMT_FormatoNumeroUSA_2DEC), " kW")
        lblValue_PotenciaFaseC.Text = String.Concat(DatosAMostrar.PotenciaFaseC.ToString(FMT_FormatoNumeroUSA_2DEC), " kW")

        lblValue_PotenciaMediaFase.Text = String.Concat(DatosAMostrar.PotenciaMediaFases.ToString(FMT_FormatoNumeroUSA_2DEC), " kW")

        ' Instantaneous cost is the row's Coste, not the per-kWh value, followed by the
        ' FMT_MonedaHora unit.
        lblValue_GastoInstantaneo.Text = String.Concat(Coste.ToString(_stFMT_FormatoNumeroUSA_2DEC), " ", FMT_MonedaHora)

    End Sub


    ''---------------------------------------------------------------------------------------
    '' ObtenerDatatableDeDatos()
    ''---------------------------------------------------------------------------------------
    '' Devuelve una copia del datatable de medidas almacenado en la colección para el id de agrupación
    '' del formulario. Si no hay datos devuelve un datatable vacío. El nombre de la tabla es el título de la ventana.
    ''---------------------------------------------------------------------------------------
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get
            'Definir un dataTable vacio que devolvera en cualquiera de los casos de entrada al método
            Dim dtrMedidas As New DataTable

            ' Returns a Copy, so callers can change or keep the table without touching the shared
            ' one the timer reads. Any exception while reading is logged through DBG_Excepcion,
            ' and the empty table is returned instead.
            If _IDAgrupacion > 0 Then
                If cllPidiendo_Medidas.Contains(_IDAgrupacion.ToString) Then
                    Dim LocDatatable As DataTable = Nothing

                    Try
                        LocDatatable = cllPidiendo_Medidas(_IDAgrupacion.ToString)
                        If Not LocDatatable Is Nothing Then
                            dtrMedidas = LocDatatable.Copy
                        End If

                    Catch ex As Exception
                        Call DBG_Excepcion(True, "sxfrMedidas",
                                           "ObtenerDatatableDeDatos",
                                           "1",
                                           "",
                                           ex.Message)
                    End Try
                End If
            End If

            ' The table is named after the window title in every case, including when it is empty.
            dtrMedidas.TableName = Me.Text

            Return dtrMedidas
        End Get

    End Property


#End Region


#Region "Key de identificacion del formulario y asociación con el resto del sistema"

    ''' <summary>
    ''' Must be set before Load runs, since Load derives IDCliente from it, and CerrarVentana uses
    ''' it to remove the form from cllFormsAbiertos.
    ''' </summary>
    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

#End Region

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Each activation asks the main form to switch its ribbon to the measurement-window
        ' layout.
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing the mouse on fbMDI starts a drag-and-drop with the form itself as data and Move
        ' as the allowed effect.
        Dim response As DragDropEffects = Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Shows the help hint from the super tip's two items, the body from index 1 and the title from
    ''' index 0, so it depends on the tip having been filled at Load or by EstableceTIP.
    ''' </summary>
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim superTip As SuperToolTip
        Dim tpLabel As ToolTipTitleItem
        Dim tpImage As ToolTipItem

        ' Manage the control's appearance
        superTip = ToolTipController1.GetSuperTip(btnAyuda)
        tpLabel = superTip.Items(0)
        tpImage = superTip.Items(1)

        Me.ToolTipController1.ShowHint(tpImage.Text, tpLabel.Text)
    End Sub

    Private Sub sxfrMedidas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Load attaches the tooltips: the multi-monitor panel tip on fbMDI, and the help tip on
        ' btnAyuda with its caption and text taken from the two label controls.
        Call PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        Call PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' Derived here, so a Key assigned after Load leaves m_IDCliente out of step until
        ' IDCliente is set directly.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)
    End Sub

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    Private Sub sxfrMedidas_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Section headings take the main form's title colour by default, except for two named
        ' skins, where a fixed black or white is used instead.
        Dim GroupColor As Color = fMainForm.lnkTituloColor.ForeColor

        If SKIN_ACTUAL = "Office 2010 Black" Then
            GroupColor = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            GroupColor = Color.White
        End If

        Dim ColorColor = fMainForm.lblTextoColor.ForeColor

        lblParametros.ForeColor = GroupColor
        lblMediciones.ForeColor = GroupColor

    End Sub

End Class
