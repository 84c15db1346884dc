' Shows the consumption totals and averages for one grouping (m_IDAgrupacion) over a date range
' the user picks. Load sets the range to the whole current month, takes the client id from m_Key,
' clears the bINICIANDO flag and runs Consultar. After that, each change to either date editor
' runs Consultar again. Consultar orders the two dates, asks COMM_GET_PideConsumoEntreFechas for
' four figures and writes them to the labels, scaling the energy figures to larger units when they
' are big. Closing the form removes its key from cllFormsAbiertos_OtrosNoVinculados.
#Region " Options / Imports "

Option Explicit On
Option Strict On

#End Region

Public Class sxfrConsumosEntreFechas

#Region " Miembros "

    ''' <summary>
    ''' Stays True until Load has set both dates and the client id. While it is True, Consultar does
    ''' nothing, so date-change events raised while Load assigns the editors cannot run a query.
    ''' </summary>
    Private bINICIANDO As Boolean = True
    ''' <summary>
    ''' Lets the label alignment in the first Paint handler run only once.
    ''' </summary>
    Private bPRIMER_PAINT As Boolean = True

    Private m_IDCliente As Integer = 0
    Private m_IDAgrupacion As Integer = 0
    ''' <summary>
    ''' Names this form in cllFormsAbiertos_OtrosNoVinculados. Load also uses it to get the client
    ''' id.
    ''' </summary>
    Private m_Key As String = ""
    Private m_PanelNumber As Integer = 0

    Private sTip_Caption As String = My.Resources.UserMessages.DATA_TIP_Descripcion
    Private sTip As String = My.Resources.UserMessages.DATA_TIP_DetalleConsumoEntre2Fechas

#End Region

#Region " Propiedades Generales "

    ''' <summary>
    ''' Expects the tip on btnAyuda to hold a title item at index 0 and a text item at index 1. The
    ''' casts or the index lookups throw if the tip is built in any other way.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs) Handles btnAyuda.Click

        Dim mySuperTip As DevExpress.Utils.SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)

        Dim cabecera As DevExpress.Utils.ToolTipTitleItem = CType(mySuperTip.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim texto As DevExpress.Utils.ToolTipItem = CType(mySuperTip.Items(1), DevExpress.Utils.ToolTipItem)

        ToolTipController1.ShowHint(texto.Text, cabecera.Text)

    End Sub

    Public Property PanelNumber() As Integer
        Get
            Return m_PanelNumber
        End Get
        Set(ByVal value As Integer)
            m_PanelNumber = value
        End Set
    End Property

    Public Property IDAgrupacion() As Integer
        Get
            Return m_IDAgrupacion
        End Get
        Set(value As Integer)
            m_IDAgrupacion = value
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal Value As String)
            m_Key = Value
        End Set
    End Property

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    ''' <summary>
    ''' The Contains check makes repeat calls harmless. If the form closes after frmPrincipal has
    ''' already run this method, the second call finds no key and removes nothing.
    ''' </summary>
    Public Sub CerrarVentana()
        'Este proceso es llamado por el frmPrincipal durante su perdida de foco, en caso de estar marcado la opcion de "cerrar formularios al perder el foco"
        'y desde el FormClosed
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) = True Then cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
    End Sub

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub Form_Activated(sender As System.Object, e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Pressing on fbMDI starts a drag with the form itself as the data, so a drop target can
        ' receive and move the whole panel.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#End Region

#Region " Sub formularios "

#End Region

    Private Sub sxfrConsumosEntreFechas_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'Tooltips MDI
        mdlGUI.PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)

        'Abrimos boton Ayuda
        mdlGUI.PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        Dim dFechaActual As Date = Date.Now

        ' Time of day is dropped, so both dates are at midnight. In a 30-day month the range runs
        ' from day 1 to day 30 of the current month.
        dteFechaInicio.DateTime = New Date(dFechaActual.Year, dFechaActual.Month, 1)
        dteFechaFin.DateTime = New Date(dFechaActual.Year, dFechaActual.Month, Date.DaysInMonth(dFechaActual.Year, dFechaActual.Month))

        ' The client id is read before bINICIANDO is cleared, so the first query runs with the
        ' form fully set up.
        m_IDCliente = mdlFormulario.ObtenerIDClienteDelKEY(m_Key)
        '-------------------------

        bINICIANDO = False

        'Metemos informacion en la pantalla
        '-----------------------------------
        If OPC_INI_MostrarEuros = False Then
            ' With amounts turned off, the kWh rows move up into the space of the amount rows. The
            ' average row sits 31 pixels below the total row.
            lblConsumo_Importe_Caption.Visible = False
            lblConsumo_Importe.Visible = False
            lblConsumo_ImporteMedio_Caption.Visible = False
            lblConsumo_ImporteMedio.Visible = False

            lblConsumo_KW_Caption.Top = lblConsumo_Importe_Caption.Top
            lblConsumo_KW.Top = lblConsumo_Importe.Top

            lblConsumo_KWMedio_Caption.Top = lblConsumo_KW_Caption.Top + 31
            lblConsumo_KWMedio.Top = lblConsumo_KW.Top + 31
        End If

        Consultar()
        '----------------------------------
    End Sub

    ''' <summary>
    ''' Does nothing while bINICIANDO is True. Otherwise it shows the wait cursor for as long as the
    ''' query and formatting take.
    ''' </summary>
    Private Sub Consultar()

        If Not (bINICIANDO) Then

            Cursor = Cursors.WaitCursor

            'Normalmente poseo valores lógicos de fecha
            Dim dF1 As Date = dteFechaInicio.DateTime
            Dim dF2 As Date = dteFechaFin.DateTime

            ' Reversed dates are swapped and written back to the editors, so the screen shows the
            ' same range that was queried.
            If dF1 > dF2 Then
                Dim dAux As Date = dF1
                dF1 = dF2
                dF2 = dAux

                dteFechaInicio.DateTime = dF1
                dteFechaFin.DateTime = dF2
            End If

            '-------------------
            'Parametros de salida
            Dim xImporteSuperAcumulado As Double = 0
            Dim xKWSuperAcumulado As Double = 0
            Dim xImporteMedio As Double = 0
            Dim xKWMedio As Double = 0
            '-------------------

            COMM_GET_PideConsumoEntreFechas(m_IDAgrupacion, dF1, dF2, xImporteSuperAcumulado, xKWSuperAcumulado, xImporteMedio, xKWMedio)
            '--------------------

            'Visualizacion
            Dim sImporte As String = "-"
            Dim sKW As String = "-"
            Dim sImporteMedio As String = "-"
            Dim sKWMedio As String = "-"

            If xImporteSuperAcumulado <> 0 Then sImporte = String.Format(FMT_FormatString_Moneda, xImporteSuperAcumulado)

            If xKWSuperAcumulado <> 0 Then
                ' Scales totals above 15000 by 1000 once, and a second time if the result is still
                ' above 15000. For example, 20000 becomes 20.00 MWh and 25000000 becomes 25.00
                ' GWh. Values up to 15000, including negative ones, stay in kWh.
                If xKWSuperAcumulado > 15000 Then
                    xKWSuperAcumulado = xKWSuperAcumulado / 1000
                    sKW = xKWSuperAcumulado.ToString(FMT_FormatoNumeroUSA_2DEC) + " MWh"

                    If xKWSuperAcumulado > 15000 Then
                        xKWSuperAcumulado = xKWSuperAcumulado / 1000
                        sKW = xKWSuperAcumulado.ToString(FMT_FormatoNumeroUSA_2DEC) + " GWh"
                    End If
                Else
                    sKW = xKWSuperAcumulado.ToString(FMT_FormatoNumeroUSA_2DEC) + " kWh"
                End If
            End If

            If xImporteMedio <> 0 Then sImporteMedio = String.Format(FMT_FormatString_Moneda, xImporteMedio)
            ' The average is scaled with the same 15000 threshold and the same kWh, MWh and GWh
            ' steps as the total.
            If xKWMedio <> 0 Then
                If xKWMedio > 15000 Then
                    xKWMedio = xKWMedio / 1000
                    sKWMedio = xKWMedio.ToString(FMT_FormatoNumeroUSA_2DEC) + " MWh"

                    If xKWMedio > 15000 Then
                        xKWMedio = xKWMedio / 1000
                        sKWMedio = xKWMedio.ToString(FMT_FormatoNumeroUSA_2DEC) + " GWh"
                    End If
                Else
                    sKWMedio = xKWMedio.ToString(FMT_FormatoNumeroUSA_2DEC) + " kWh"
                End If
            End If


            lblConsumo_Importe.Text = sImporte
            lblConsumo_KW.Text = sKW
            lblConsumo_ImporteMedio.Text = sImporteMedio
            lblConsumo_KWMedio.Text = sKWMedio


            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' A change to either date re-runs the whole query with the current pair of dates.
    ''' </summary>
    Private Sub dteFechaFin_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dteFechaFin.EditValueChanged
        Consultar()
    End Sub

    Private Sub dteFechaInicio_EditValueChanged(sender As System.Object, e As System.EventArgs) Handles dteFechaInicio.EditValueChanged
        Consultar()
    End Sub

    Private Sub sxfrConsumosEntreFechas_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize

    End Sub

    Private Sub sxfrConsumosEntreFechas_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Lines up both average captions with the kWh caption on the first paint. Any exception is
        ' ignored, and the flag is still cleared, so this is never tried again.
        If bPRIMER_PAINT Then
            'DISPARADO EN EL LOAD
            'Diferentes acciones
            '--------------------------------

            Try
                lblConsumo_ImporteMedio_Caption.Left = lblConsumo_KW_Caption.Left
                lblConsumo_KWMedio_Caption.Left = lblConsumo_KW_Caption.Left
            Catch ex As Exception

            End Try

            bPRIMER_PAINT = False
        End If

    End Sub

    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on every paint, alongside the one-time handler above. It takes the text colour from
    ''' fMainForm and replaces it with black or white for the two named skins.
    ''' </summary>
    Private Sub Form_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Dim myColor_Fore As Color = fMainForm.lnkTituloColor.ForeColor
        If SKIN_ACTUAL = "Office 2010 Black" Then
            myColor_Fore = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            myColor_Fore = Color.White
        End If
        Dim myColor_Back As Color = fMainForm.lblTextoColor.ForeColor

        lblCaption.ForeColor = myColor_Fore
        lblFechas.ForeColor = myColor_Fore
        lblConsumo.ForeColor = myColor_Fore

    End Sub

End Class
