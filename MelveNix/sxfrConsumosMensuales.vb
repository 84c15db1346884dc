' Shows one grouping's consumption for a chosen month and year in a grid, and can print it as a
' preview report. The load handler fills the month and year editors and then runs the first query.
' After that, changing either editor runs the query again. Consultar is the only method that fills
' dtConsumos; the grid, the report and ObtenerDatatableDeDatos all read that table. The bINICIANDO
' flag keeps queries from running until the load handler has finished setting up the editors.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI

Public Class sxfrConsumosMensuales

    ''' <summary>
    ''' Stays True until the end of the load handler, so setting the month and year editors there
    ''' cannot start a query early.
    ''' </summary>
    Private bINICIANDO As Boolean = True

    ''' <summary>
    ''' Holds the last query result; the grid shows it and ObtenerDatatableDeDatos copies it.
    ''' </summary>
    Private dtConsumos As New DataTable

    Private m_IDCliente As Integer = 0
    ''' <summary>
    ''' Stays 0 unless a positive grouping ID is given, through the constructor or the IDAgrupacion
    ''' setter.
    ''' </summary>
    Private m_IDAgrupacion As Integer = 0

    ''' <summary>
    ''' Key of this window in cllFormsAbiertos_OtrosNoVinculados; the load handler also reads it to
    ''' derive m_IDCliente, so it must be set before the form loads.
    ''' </summary>
    Private m_Key As String = ""
    Private m_Agrupacion As String = ""
    Private iLimiteMesesAlerta As Integer = 1

    Public Property PanelNumber As Integer = 0

    ''' <summary>
    ''' A non-positive ID leaves m_IDAgrupacion at 0, and the caption label takes the grouping name
    ''' through a resource format string.
    ''' </summary>
    Public Sub New(ByVal IdentificacionDeAgrupacion As Integer, _
                   ByVal NombreAgrupacion As String)

        '+ Inicializamos
        InitializeComponent()

        '+ Hay Entrada ?
        If IdentificacionDeAgrupacion > 0 Then
            Me.m_IDAgrupacion = IdentificacionDeAgrupacion
        End If

        '+ Rellenamos los controles
        Me.lblCaption.Text = System.String.Format(My.Resources.UserMessages.DATA_VARIOS_LABEL_Agrupacion, NombreAgrupacion)

    End Sub

    Public Property IDAgrupacion() As Integer
        Get
            Return m_IDAgrupacion
        End Get
        Set(ByVal value As Integer)
            ' Any value of 0 or below is stored as 0, so the stored ID is never negative (for
            ' example, -5 becomes 0).
            If value > 0 Then
                m_IDAgrupacion = value
            Else
                m_IDAgrupacion = 0
            End If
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

    Public Property Agrupacion() As String
        Get
            Return m_Agrupacion
        End Get
        Set(ByVal value As String)
            m_Agrupacion = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty table when there is no data, but it is still named after the window
    ''' caption. Columns dropped by Consultar are also absent from the copy.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos As Object
        Get
            '+ Creamos una copia de los datos del Datatable. Si borramos de grdDatos, inicializará de nuevo dsDatos
            '+ Y no podremos obtener la originaria.
            Dim dtDatos As New DataTable
            If Me.dtConsumos IsNot Nothing Then
                dtDatos = Me.dtConsumos.Copy
            End If
            dtDatos.TableName = Me.Caption
            Return dtDatos

        End Get
    End Property

    Public Property Key() As String
        Get
            Return m_Key
        End Get
        Set(ByVal value As String)
            m_Key = value
        End Set
    End Property

    '***********************************************************************
    '** Manejadores de Eventos
    '***********************************************************************
    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        '+ Eliminamos el formulario de la Colección de Forms Abiertos Múltiples [los Mensajes]
        If Not m_Key = "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    '***********************************************************************
    '** Consulta de Datos
    '***********************************************************************

    Private Sub Consultar()

        '* SI ESTÁ ACTIVO EL PROCESO DE INICIALIZACIÓN, SALIMOS
        If Me.bINICIANDO = True Then
            ' Also skipped when the main form reports no connection; in that case the grid keeps
            ' its previous data.
            Exit Sub
        End If
        '********************************************************************************************

        If fMainForm.EXISTE_CONEXION = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        ' SelectedIndex is zero-based, so index 0 (January) becomes month 1. The query always asks
        ' for the first day of the chosen month.
        Dim iMes As Integer = Me.cmbMes.SelectedIndex + 1
        Dim iAño As Integer = Me.speAño.Text
        Dim DiaPrimeroMes As New Date(iAño, iMes, 1)

        '+ Obtenemos los consumos del mes indicado
        dtConsumos = COMM_GET_PideConsumosMensuales(Me.m_IDAgrupacion, DiaPrimeroMes)

        '+ Visualización de MAX_PActiva
        Dim bEntrada As Boolean = False
        Dim bEntrada_Euros As Boolean = False
        ' Only looks at the column names of the query result; the grid column is shown only when
        ' the result carries MAX_PActiva.
        For Each dccColumna As DataColumn In dtConsumos.Columns
            If dccColumna.ColumnName = "MAX_PActiva" Then
                bEntrada = True
                Exit For
            End If
        Next
        Me.grvVistaAlertas.Columns("MAX_PActiva").Visible = bEntrada


        '+ Visualización de €€€
        If OPC_INI_MostrarEuros = False Then
            ' With the euro option off, the cost columns are removed from the data itself, not
            ' just hidden, so the report and the exported copy lack them too.
            If dtConsumos.Columns.Contains("Coste") Then
                dtConsumos.Columns.Remove("Coste")
            End If
            If dtConsumos.Columns.Contains("Coste_Media") Then
                dtConsumos.Columns.Remove("Coste_Media")
            End If
            Me.grvVistaAlertas.Columns("Coste").Visible = False
            Me.grvVistaAlertas.Columns("Coste_Media").Visible = False
        End If

        '+ Asignamos los datos al control
        Me.grdConsumos.DataSource = Me.dtConsumos

        '+ UI
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call fMainForm.Ribbon_VentanaConsulta()
    End Sub


    ''' <summary>
    ''' Needs a month name and a non-empty grid source before it builds the report; otherwise it
    ''' beeps and shows an information or warning message.
    ''' </summary>
    Private Sub btnVistaPrevia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVistaPrevia.Click
        '+ Obtenemos el mes
        Dim sMes As String
        sMes = cmbMes.Text
        If sMes = "" Then
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_CONSUMOSMENSUALES_SeleccioneMes, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        '+ Obtenemos el DT de los datos
        Dim dtDatos As DataTable = Me.grdConsumos.DataSource
        If Not dtDatos Is Nothing Then
            If dtDatos.Rows.Count = 0 Then
                Beep()
                XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Else
            Beep()
            XtraMessageBox.Show(fMainForm, My.Resources.UserMessages.MSG_TXT_NoDatosAMostrar, MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '+ Mayúscula Inicial
        Dim sAux As String = sMes.Substring(1)
        sMes = sMes.Substring(0, 1).ToUpper + sAux

        '+ Instanciamos el informe
        Dim RepMensual_Consumos As New rptConsumos
        '+ Calculamos el día del pico Máximo
        Dim dMaxPActiva As Double = 0
        Try
            ' If the column is missing or holds no values, Compute or the conversion throws; the
            ' empty Catch then leaves the peak at 0.
            dMaxPActiva = dtDatos.Compute("MAX(MAX_PActiva)", "")
        Catch ex As Exception

        End Try
        sAux = N2USA(dMaxPActiva.ToString)

        Dim sDiaPicoMax As String = ""
        Try
            '+ Hay Datos ?
            Dim drResult() As DataRow = dtDatos.Select("MAX_PActiva=" & sAux)
            If drResult.Length > 0 Then
                '+ Día
                Dim sDia As String = ""
                ' A non-date FH leaves the day empty, so the report's peak-day cell stays blank.
                If IsDate(drResult(0)("FH")) Then
                    ' The day of the month in two digits, as the report's day column shows it.
                    sDia = CDate(drResult(0)("FH")).ToString("dd")

                End If
                sDiaPicoMax = sDia
            End If
        Catch ex As Exception

        End Try

        '+ Carga de Datos
        With RepMensual_Consumos
            ' dtDatos and .DataSource are the same table, so every binding below reads the grid's
            ' rows.
            .DataSource = dtDatos
            .lblMes.Text = sMes
            .lblAgrupacion.Text = m_Agrupacion

            '+ Rellenamos la columna del día de mes

            .cellDia.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", dtDatos, "FH", "{0:dd}"))
            .cellkW.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Energia", "{0:n3}"))
            .cellCoste.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Coste", "{0:n2}"))
            .cellMediaKWH.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Energia_Media", "{0:n2}"))
            .cellMediaEuros.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Coste_Media", "{0:n2}"))
            .cellPicoMaximo.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "MAX_PActiva", "{0:n3}"))
            '+ Sumatorios
            .cellkW_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Energia", "{0:n3}"))
            .cellCoste_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Coste", "{0:n2}"))
            .cellMediaKWH_MED.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Energia_Media", "{0:n2}"))
            .cellMediaEuros_MED.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "Coste_Media", "{0:n2}"))
            .cellPicoMaximo_SUM.DataBindings.Add(New DevExpress.XtraReports.UI.XRBinding("Text", .DataSource, "MAX_PActiva", "{0:n3}"))

            '+ Asignamos el día
            .cellPicoMaximo_Dia.Text = sDiaPicoMax

        End With

        '+ Vista Previa
        RepMensual_Consumos.ShowRibbonPreviewDialog()

    End Sub

    ''' <summary>
    ''' Order matters here: tooltips and currency formats are set first, then the client ID is
    ''' derived from m_Key, then the editors are filled, and only then is the flag cleared and the
    ''' first query run.
    ''' </summary>
    Private Sub sxfrConsumosMensuales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '* ToolTips
        '**********
        PonToolTipPanelesMultimonitor(Me.ToolTipController1, Me.fbMDI)
        PonToolFadeButton(Me.ToolTipController1, Me.btnAyuda, Me.lblAyuda_Caption.Text, Me.lblAyuda_Text.Text)

        Me.colCoste.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo
        Me.colCoste_Media.DisplayFormat.FormatString = fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo

        Me.colCoste.SummaryItem.DisplayFormat = FMT_FormatString_Moneda
        Me.colCoste_Media.SummaryItem.DisplayFormat = FMT_FormatString_Moneda

        '* ID Cliente asociado al formulario [asociación con el datasource de Paneles]
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        '+ Cargamos los meses del año
        Me.cmbMes.Properties.Items.Clear()
        For iMes As Integer = 1 To 12
            ' Month names come from the current culture's "MMMM" format, using a fixed year. The
            ' combo index therefore runs from 0 for January to 11 for December.
            Dim DiaPrimeroMes As New Date(2000, iMes, 1)
            Dim sFecha As String
            sFecha = DiaPrimeroMes.ToString("MMMM")
            '+ Mayúscula Inicial
            sFecha = sFecha.Substring(0, 1).ToUpper + sFecha.Substring(1)

            '+ Al Combo
            Me.cmbMes.Properties.Items.Add(sFecha)
        Next

        '+ Mes actual, anterior
        Dim iMesAnterior As Integer = Now.Month - 1
        ' Because the index is zero-based, Now.Month - 1 selects the current month; in May, for
        ' example, index 4 is May.
        Me.cmbMes.SelectedIndex = iMesAnterior

        '+ Año en curso
        Dim iAño As Integer = Now.Year
        If iAño < 200 Then
            iAño = 2000
        ElseIf iAño > 2100 Then
            iAño = 2100
        End If
        ' Setting the text raises EditValueChanged, but bINICIANDO is still True, so that event
        ' does not query.
        Me.speAño.Text = iAño.ToString

        '+ Fin de la inicialización
        Me.bINICIANDO = False

        '+ Consultamos
        Call Consultar()
    End Sub

    '********************************************************************************************************+
    '*                             FUNCIONES ASOCIADAS AL FORMULARIO                                        *
    '* M.I.    Contiene M.I. para mover el formulario                                                       *
    '* M.I.    Contiene M.I. para visualizar el SuperToolTip                                                *
    '********************************************************************************************************+
    ' # MOVER EL FORMULARIO MEDIANTE DRAG&DROP
    Private Sub fbMDI_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        ' Starts a move drag with the whole form as data when the title bar is pressed.
        Me.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

    '* VENTANA DE AYUDA Asociada
    Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
        ' Expects the button's super tooltip to hold a title item at index 0 and a text item at
        ' index 1. Any other layout makes these casts or indexes fail.
        Dim toolSuper As SuperToolTip = Me.ToolTipController1.GetSuperTip(btnAyuda)

        Dim ToolTitle As ToolTipTitleItem = toolSuper.Items(0)
        Dim ToolItem As ToolTipItem = toolSuper.Items(1)

        Me.ToolTipController1.ShowHint(ToolItem.Text, ToolTitle.Text)

    End Sub


    Private Sub cmbMes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.GotFocus
        '+ Quitamos el Focus del Combo
        Me.grdConsumos.Focus()
    End Sub

    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        ' Each month change re-queries at once; during load the flag blocks it.
        Call Consultar()
    End Sub

    Private Sub speAño_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles speAño.EditValueChanged
        ' Each year edit re-queries with the current month, so the month and the year always
        ' travel together.
        Call Consultar()
    End Sub

    Private Sub speAño_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles speAño.GotFocus
        '+ Quitamos el Focus del Combo
        Me.grdConsumos.Focus()
    End Sub

    '** PROPIEDADES
    Public Property IDCliente() As Integer
        Get
            Return m_IDCliente
        End Get
        Set(ByVal value As Integer)
            m_IDCliente = value
        End Set
    End Property

    '+ Pintar
    Private Sub sxfrConsumosMensuales_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The caption normally takes the main form's title color; two named skins override it with
        ' black or white.
        Dim C As System.Drawing.Color = fMainForm.lnkTituloColor.ForeColor
        If SKIN_ACTUAL = "Office 2010 Black" Then
            C = Color.Black
        ElseIf SKIN_ACTUAL = "Pumpkin" Then
            C = Color.White
        End If

        '+ Asignamos el color al texto de los controles
        Dim CTexto As System.Drawing.Color = fMainForm.lblTextoColor.ForeColor
        Me.lblCaption.ForeColor = C
    End Sub

End Class
