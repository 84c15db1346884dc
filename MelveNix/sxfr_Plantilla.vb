' Defines a form whose Key both identifies it among the open forms and can fill in client and
' grouping data. Setting Key stores it and may ask the main form for the selected client and
' grouping, then looks up the client name. On Load the form raises AfterNew, sets up tooltips,
' takes the client ID from the key and then runs FormLoad. Closing the form removes its key from
' the shared cllFormsAbiertos_OtrosNoVinculados collection. Activating it switches the main form's
' ribbon to the query-window layout.
Option Explicit On

Public Class sxfr_Plantilla

#Region "EVENTOS"
    ''' <summary>
    ''' Stays True until Form_Load has finished, including FormLoad.
    ''' </summary>
    Private bINICIANDO As Boolean = True

    ''' <summary>
    ''' Raised first thing in Load, before the tooltips are set up and before the client ID is read
    ''' from the key.
    ''' </summary>
    Public Event AfterNew()

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub
#End Region

#Region "PROPIEDADES"
    Dim m_IDCliente As Integer = 0
    Dim m_Cliente As String = ""

    Dim m_IDAgrupacion As Integer = 0
    Dim m_Agrupacion As String = ""

    Dim m_Key As String = ""

    Private _PanelNumber As Integer = 0
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
            Try
                Dim nPos As Integer = value.IndexOf(":")
                Dim nFinPos As Integer = value.IndexOf(";")

                ' Needs a ':' after the first character and a ';' at least two characters after
                ' it: "A:12;" gives 1 and 4, so it passes; "A:;" fails because 2 is not greater
                ' than 2; ":1;" fails because nPos is 0.
                If nPos > 0 And nFinPos > nPos + 1 Then
                    '-----------------------------------------------------
                    'ADAPTACION ID%:1334;FO-ID:12508;FO-COMENTARIO:!MANUAL!
                    '-----------------------------------------------------
                    fMainForm.PNL_AgrupacionYClienteSeleccionados(m_IDCliente, m_IDAgrupacion, m_Agrupacion)

                    ' The client name is looked up only for a positive ID, so with zero m_Cliente
                    ' keeps its previous value.
                    If m_IDCliente > 0 Then
                        m_Cliente = ObtenerClienteDesdeID(m_IDCliente)
                    End If
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal Value As Integer)
            m_IDCliente = Value
        End Set
    End Property

    Public ReadOnly Property IDAgrupacion() As Integer
        Get
            Return m_IDAgrupacion
        End Get
    End Property

    Public ReadOnly Property Agrupacion() As String
        Get
            Return m_Agrupacion
        End Get
    End Property
#End Region

#Region "FUNCIONES PRIVADAS"
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' An empty key is never removed, so forms opened without a key are not looked up in the
        ' collection.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaConsulta()
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RaiseEvent AfterNew()

        PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        ' Overwrites any IDCliente set earlier through the property or the Key setter.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        FormLoad()

        bINICIANDO = False
    End Sub
#End Region

#Region "FUNCIONES GUI"
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing the mouse on fbMDI starts dragging the whole form as a move.
        DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        Dim superTip1 As DevExpress.Utils.SuperToolTip
        superTip1 = ToolTipController1.GetSuperTip(btnAyuda)

        Dim ttiItem As DevExpress.Utils.ToolTipItem
        Dim tttTitle As DevExpress.Utils.ToolTipTitleItem
        ' The first super-tip item is read as the title and the second as the body text.
        tttTitle = superTip1.Items.Item(0)
        ttiItem = superTip1.Items.Item(1)
        ToolTipController1.ShowHint(ttiItem.Text, tttTitle.Text)
    End Sub

    Private Sub Form_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'COLORES TITULO
        Dim clTitulo As Color = COLOR_TITULO
        ' The two named skins override the default title colour.
        If SKIN_ACTUAL = "Office 2010 Black" Then
            clTitulo = Color.Black

        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            clTitulo = Color.White
        End If

        'COLORES TEXTO
        Dim clTexto As Color = COLOR_TEXTO

        Me.lblCaption.ForeColor = clTitulo
    End Sub

#End Region

#Region "FUNCIONES HERENCIA"
    ''' <summary>
    ''' Runs during Load after the client ID is set and while bINICIANDO is still True, and its body
    ''' is empty.
    ''' </summary>
    Private Sub FormLoad()

    End Sub
#End Region

End Class
