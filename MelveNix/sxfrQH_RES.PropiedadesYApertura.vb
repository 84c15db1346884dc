' Backs a chart form that shows per-day data for one client, whose identifier comes from the
' window key. Properties store the key, a panel number, a grouping id and the band table, which is
' stored sorted. On load the form labels and empties its chart series, sets the currency and date
' formats, collapses the lower panel and resets the range selector. It then adds a hidden
' selection strip to the X axis, loads related devices and starts the one-second timer. Closing
' the form removes its key from the shared open-forms collection.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraCharts
Imports Dart.PowerTCP.Sockets
Imports DevExpress.XtraGrid.Views.Grid
Imports System.Math
Imports Newtonsoft.Json

Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

    Private WithEvents ChartControl As DevExpress.XtraCharts.ChartControl

#Region "Declaraciones"

#Region "Métodos Privados Cuerpo"

    Public Property PanelNumber() As Integer
    Public Property IDAgrupacion() As Integer

#End Region

#Region "Propiedades de Cuerpo"
    Public Property Caption() As String
        Get
            Return Text
        End Get
        Set(ByVal Value As String)
            Text = Value
        End Set
    End Property
    ''' <summary>
    ''' The band table is stored sorted by Nivel_Hasta, ascending.
    ''' </summary>
    Public Property Franjas() As DataTable
        Get
            Return _Franjas
        End Get
        Set(ByVal Value As DataTable)
            If Value IsNot Nothing Then
                ' Select with an empty filter returns every row, ordered by Nivel_Hasta.
                Dim Filas As DataRow() = Value.Select("", "Nivel_Hasta")
                ' Clone copies only the schema, so the sorted rows are imported into a new table
                ' and the caller's table is left unchanged; Nothing is stored as is.
                Dim Ax As DataTable = Value.Clone
                For Each f As DataRow In Filas
                    Ax.ImportRow(f)
                Next
                Value = Ax
            End If
            _Franjas = Value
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
#End Region

#Region "Otro"
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub
    Public Sub CerrarVentana()
        ' And does not short-circuit, so Contains is evaluated even for an empty key; an empty or
        ' unregistered key leaves the collection untouched.
        If m_Key <> "" And cllFormsAbiertos_OtrosNoVinculados.Contains(m_Key) Then
            cllFormsAbiertos_OtrosNoVinculados.Remove(m_Key)
        End If
    End Sub

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
        PonToolFadeButton(ToolTipController1, fbInformacion, lblInfo_Caption.Text, lblInfo_Text.Text)
        dcConsumoEuros.DisplayFormat.FormatString = "{0:" & fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        dcGND.DisplayFormat.FormatString = "{0:" & fMainForm.DIVISA_SELECCIONADA.FormatoYSimbolo & "}"
        ChartControl.Titles(0).Text = lblTitulo1.Text
        ChartControl.Titles(1).Text = lblTitulo2.Text
        ChartControl.Titles(2).Text = lblTitulo3.Text
        ChartControl.Series.Item("Exceso").LegendText = lblSerie2.Text
        ' Any exception here is swallowed so loading continues if the Real or Modelo series can't
        ' be reached; Exceso and the Unidades series have no such guard.
        Try
            ChartControl.Series.Item("Real").LegendText = lblSerie3.Text
        Catch ex As Exception

        End Try
        Try
            ChartControl.Series.Item("Modelo").LegendText = lblSerie4.Text
        Catch ex As Exception

        End Try
        ChartControl.Series.Item("Exceso").Points.Clear()
        Try
            ChartControl.Series.Item("Real").Points.Clear()
        Catch ex As Exception

        End Try
        Try
            ChartControl.Series.Item("Modelo").Points.Clear()
        Catch ex As Exception

        End Try


        dteFecha.Properties.DisplayFormat.FormatString = My.Resources.UserMessages.FMT_FECHA
        dteFecha.Properties.EditFormat.FormatString = dteFecha.Properties.DisplayFormat.FormatString
        ' The client id is derived from m_Key, so Key must be set before the form loads.
        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)
        splitFondo.Collapsed = True
        ' The button's checked state mirrors the panel, which starts collapsed, so it starts
        ' unchecked.
        cbtGND.Checked = Not splitFondo.Collapsed

        rtcHoras.EditValue = New DevExpress.XtraEditors.Repository.TrackBarRange(0, 95)
        lblSeleccion.Text = ""
        lblSeleccion2.Text = ""
        RecolocaSelectorHoras()
        ChartControl.Location = New Point(4, 3)

        VaciarDatos()

        Dim InicioSeccion As Date
        Dim FinSeccion As Date

        StrVertical_Centro = New Strip
        ' BeginInit and EndInit group the limit, colour and name changes into one update.
        StrVertical_Centro.BeginInit()
        InicioSeccion = dteFecha.DateTime.Date.AddMinutes(0)
        ' Adding 1425 minutes puts the strip's end at 23:45 of the selected date.
        FinSeccion = dteFecha.DateTime.Date.AddMinutes(1425)
        StrVertical_Centro.MinLimit.AxisValue = InicioSeccion
        StrVertical_Centro.MaxLimit.AxisValue = FinSeccion
        ' An alpha of 70 makes the strip semi-transparent over the series.
        StrVertical_Centro.Color = Color.FromArgb(70, 65, 105, 225)
        StrVertical_Centro.ShowInLegend = False
        StrVertical_Centro.Name = "Seleccion"
        StrVertical_Centro.EndInit()

        Dim xyd As XYDiagram = ChartControl.Diagram
        ' The strip starts hidden and is added to the X axis so it can be shown later.
        StrVertical_Centro.Visible = False
        xyd.AxisX.Strips.Add(StrVertical_Centro)
        ChartControl.Series("Unidades_Barra").Points.Clear()
        ChartControl.Series("Unidades_Linea").Points.Clear()
        LOAD_ObtenerDispositivosRelacionados()
        ' The timer is enabled only after related devices are loaded.
        tmr1Segundo.Enabled = True
    End Sub

#End Region


#End Region


End Class
