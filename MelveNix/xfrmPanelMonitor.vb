''' <summary>
''' MDI container that acts as a numbered monitor panel. Forms dropped onto it become its MDI
''' children and are tagged with its PanelNumber. On resize, it re-maximizes the maximized forms in
''' two global form collections whose PanelNumber matches its own. On close, it removes its own key
''' from the global panel collection. Toolbar items rename the panel's caption and copy an image of
''' the active child.
''' </summary>
Public Class xfrmPanelMonitor
    Private _PanelNumber As Integer = 1
    Public Property PanelNumber() As Integer
        Get
            Return _PanelNumber
        End Get
        Set(ByVal value As Integer)
            _PanelNumber = value
        End Set
    End Property
    Private Sub xfrmPanelMonitor_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Dim frm As DevExpress.XtraEditors.XtraForm = DirectCast(e.Data.GetData(GetType(DevExpress.XtraEditors.XtraForm)), DevExpress.XtraEditors.XtraForm)
        Dim s As String
        ' Every format in the drag data is tried. Any format whose data casts to XtraForm is
        ' adopted, and cast failures are silently skipped by the empty Catch.
        For Each s In e.Data.GetFormats()
            Try
                frm = DirectCast(e.Data.GetData(s), DevExpress.XtraEditors.XtraForm)
                If Not frm Is Nothing Then
                    'Calcula la posición a partir de la ubicación actual del cursor del mouse.
                    Dim panelAncho As Integer = 80
                    Dim panelAlto As Integer = 28
                    ' The drop point is in screen coordinates and is shifted to the panel's area.
                    ' For example, e.X=500, Left=100 and frm.Width=300 give 500-(100+220)=180.
                    Dim xPosition As Integer = e.X - (Me.Left + (frm.Width - panelAncho))
                    Dim yPosition As Integer = e.Y - (Me.Top + panelAlto)


                    Dim pt As System.Drawing.Point
                    Dim Espacio As Integer = 14
                    Dim AlturaMarco As Integer = SystemInformation.FrameBorderSize.Height
                    Dim GrosorMarco As Integer = SystemInformation.FrameBorderSize.Width
                    xPosition = xPosition - (GrosorMarco + Espacio)
                    ' Removes the border, the caption, a further 28 pixels and the 14-pixel
                    ' spacing. Results below zero are then clamped to 0, so the form never lands
                    ' left of or above the client area.
                    yPosition = yPosition - (AlturaMarco + SystemInformation.CaptionHeight + 28 + Espacio)
                    If xPosition < 0 Then xPosition = 0
                    If yPosition < 0 Then yPosition = 0
                    pt = New System.Drawing.Point(xPosition, yPosition)

                    'me lo pego...
                    CObj(frm).PanelNumber = _PanelNumber
                    ' The late-bound assignment above tags the form with this panel's number.
                    ' RedimensionaSubPanel later compares that number to decide which forms this
                    ' panel resizes.
                    frm.MdiParent = Me
                    frm.Location = pt
                    frm.Activate()

                    'Siempre define el mismo parent
                    frm.MdiParent = Me
                    frm.Location = pt
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    Private Sub xfrmPanelMonitor_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Move is allowed for any data. The drop handler decides what is actually accepted.
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub xfrmPanelMonitor_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Entries are keyed by the panel number as a string. A failed removal, such as a missing
        ' key, is ignored.
        Try
            'Remueve el panel de la lista global de paneles.
            cllPanelesMonitor.Remove(_PanelNumber.ToString())
        Catch ex As Exception
        End Try

    End Sub
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        _PanelNumber = 1
    End Sub
    Private Sub xfrmPanelMonitor_Resize(sender As Object, e As System.EventArgs) Handles MyBase.Resize
        'Redimensiona cada form abierto.
        Static bRedimensionando As Boolean = False
        ' Toggling a child's window state can raise this handler again. The static flag makes
        ' those nested calls do nothing until both loops finish and reset it.
        If Not bRedimensionando Then
            'Para cada form abierto...
            For Each oForm In cllFormsAbiertos
                RedimensionaSubPanel(oForm, bRedimensionando)
            Next
            For Each oForm In cllFormsAbiertos_OtrosNoVinculados
                RedimensionaSubPanel(oForm, bRedimensionando)
            Next
            bRedimensionando = False
        End If
    End Sub
    Private Sub RedimensionaSubPanel(ByRef oForm As Object, ByRef bRedimensionando As Boolean)
        ' Only forms tagged with this panel's number and currently maximized are switched to
        ' Normal and back to Maximized. This makes them refit the new client size.
        If oForm.PanelNumber = _PanelNumber Then
            If DirectCast(oForm, DevExpress.XtraEditors.XtraForm).WindowState = FormWindowState.Maximized Then
                bRedimensionando = True
                DirectCast(oForm, DevExpress.XtraEditors.XtraForm).WindowState = FormWindowState.Normal
                DirectCast(oForm, DevExpress.XtraEditors.XtraForm).WindowState = FormWindowState.Maximized
            End If
        End If
    End Sub
    Private Sub bbiEstablecerNombrePanel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiEstablecerNombrePanel.ItemClick
        Dim sNombrePanel As String = InputBox(My.Resources.UserMessages.INPUT_NuevoPanel_TXT, My.Resources.UserMessages.INPUT_NuevoPanel_CAPTION).Trim()
        ' An empty or whitespace-only entry, including a cancelled dialog, leaves the caption
        ' unchanged.
        If sNombrePanel <> "" Then
            Me.Text = CONST_InicioPanel & " " & sNombrePanel
        End If
    End Sub
    Private Sub bbiCopiarVentana_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiCopiarVentana.ItemClick
        CopiarImagenDeVentanaActiva(MyBase.ActiveMdiChild)
    End Sub
End Class
