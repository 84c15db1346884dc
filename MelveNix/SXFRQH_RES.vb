' Defines the designer half of a DevExpress form that shows quarter-hour consumption data, holding
' its controls and the state its other code works with. Dispose releases the designer's component
' container and then the base form. The WithEvents fields hold timers, a PowerTCP socket, a grid
' with its columns, a range track bar, labels and buttons. The private fields hold running totals,
' DataTables and 96-slot arrays that the rest of the class fills in and reads.
Imports DevExpress.XtraEditors
Imports System.Threading

Imports System.Net 'Para CookieContainer
Imports System.Net.Sockets
Imports System.Security.Cryptography

Imports Newtonsoft


Imports Dart.PowerTCP.Sockets.SocketDelegates 'Tcp 

Imports MisElementos
Imports MisElementos.MisObjetosComunes

Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Layout
Imports DevExpress.XtraCharts.Designer

Imports DevExpress.XtraReports.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call (disposing True), and only if
        ' the designer created one, because components can be Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path, so the form's own resources are released even when
        ' there is no container or the call comes from finalization.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tmr1Segundo As System.Windows.Forms.Timer
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    ''' <summary>
    ''' WithEvents lets procedures elsewhere in the class attach to this socket's events through
    ''' Handles clauses; it stays Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents tcpQH As Dart.PowerTCP.Sockets.Tcp
    ''' <summary>
    ''' Like the other timers here, this one raises Tick only after it is enabled, and handlers
    ''' attach through Handles clauses.
    ''' </summary>
    Friend WithEvents tmrRepedirQH As System.Windows.Forms.Timer
    Friend WithEvents tmrPosicionarGrafico As System.Windows.Forms.Timer
    Friend WithEvents chkConsumo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkModelo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dteFecha As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents lblFecha As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdGND As DevExpress.XtraGrid.GridControl
    Friend WithEvents gvGND As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dcTipo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents dcConsumoKWH As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents dcConsumoEuros As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents dcGND As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblGND_EntreHoras_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblGND_EntreHoras_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblGND_EntreHoras As DevExpress.XtraEditors.LabelControl
    Friend WithEvents splitFondo As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents cbtGND As DevExpress.XtraEditors.CheckButton
    Friend WithEvents txtGND_Hasta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtGND_Desde As DevExpress.XtraEditors.TextEdit
    Friend WithEvents rtcHoras As DevExpress.XtraEditors.RangeTrackBarControl
    Friend WithEvents tmrRedimensionado As System.Windows.Forms.Timer
    Friend WithEvents lblSeleccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents StyleController1 As DevExpress.XtraEditors.StyleController
    Friend WithEvents lblSlider_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSlider_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ttcGastosXNivel As DevExpress.Utils.ToolTipController
    Friend WithEvents fbInformacion As CustomButtons.FadeButton
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblSerie2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSerie3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblInfo_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblInfo_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkNiveles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblRelacionarCon As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueRelacionarCon As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblSeleccion2 As DevExpress.XtraEditors.LabelControl

#Region " Código generado por el Diseñador de Windows Forms "

    Dim m_IDCliente As Integer
    Dim m_Key As String
    Dim bPrimerSegundo As Boolean 'Se usa para saber que no se ha cargado Demanda y Consumo, y hay que hacerlo

    Dim dTotEnergy As Double 'Total Energia de las Franjas cargadas

    Dim dTotCost As Double 'Total Coste de las Franjas cargadas
    Dim dTotCO2 As Double 'Total CO2 de las Franjas cargadas
    Dim bCargarQH As Boolean 'Se mira si ya se ha hecho una primera carga de QH
    Dim dMaximo_Grafico As Double

    ''' <summary>
    ''' Class-level Dim fields are Private and start as Nothing, so code that reads these tables
    ''' must run after they have been assigned.
    ''' </summary>
    Dim _Franjas As DataTable
    Dim dtQH As DataTable
    Dim dtGND As DataTable
    Dim dtModeloDia As DataTable
    Dim dtDR_Medidas As DataTable

    ''' <summary>
    ''' A single DataColumn field shared by the whole form, so each assignment replaces the previous
    ''' reference.
    ''' </summary>
    Dim dc As DataColumn
    ''' <summary>
    ''' Starts at 0.0 until it is assigned, so any cost that uses it before then comes out as zero.
    ''' </summary>
    Dim dCosteKWH As Double

    Dim sTipSeleccion As String
    ''' <summary>
    ''' Both bounds start at 0, so until they are set the range they describe is empty.
    ''' </summary>
    Dim iMinimoGraficoQH As Integer
    Dim iMaximoGraficoQH As Integer

    ''' <summary>
    ''' Starts as False and acts as a flag while the quarter-hour chart is being rebuilt.
    ''' </summary>
    Dim bActualizandoGraficoQH As Boolean
    Dim bPRIMER_CAMBIO_DIA As Boolean
    ''' <summary>
    ''' The field initializer sets 140 when the form is constructed, before any event handler can
    ''' read it.
    ''' </summary>
    Dim iSplit As Integer = 140

    ''' <summary>
    ''' One element per quarter-hour of the day (0 to 95).
    ''' </summary>
    Dim dKW(95) As Double 'Vector para sumar el consumo por horas
    ''' <summary>
    ''' Uses the same 96 slots as dKW, so index i lines up with quarter-hour i. For example, index
    ''' 37 starts 37 × 15 = 555 minutes into the day, at 09:15.
    ''' </summary>
    Dim cColores(95) As Color

    Dim dtModelo As DataTable

    ''' <summary>
    ''' These resource strings are read once at construction, so they use the UI culture in effect
    ''' when the form is created. A later culture change does not update them.
    ''' </summary>
    Dim sNombreConsumoSinDefinir As String = My.Resources.UserMessages.DATA_QH_NombreDeConsumoSinDefinir
    Dim sTituloHorasConsumo As String = My.Resources.UserMessages.DATA_QH_TituloHorasDeConsumo
    Dim sTCS_Horas As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Horas
    Dim sTCS_KWDelModelo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_kWDelModelo
    Dim sTCS_PotenciaMediaEfectiva As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_PotenciaMediaEfectiva
    Dim sTCS_Consumo As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_Consumo
    Dim sTCS_CO2 As String = My.Resources.UserMessages.DATA_QH_TituloChartParaSeleccion_CO2
    ''' <summary>
    ''' An XtraCharts Strip reference that stays Nothing until it is created and added to a chart.
    ''' </summary>
    Dim StrVertical_Centro As Strip
    Dim bAñadiendoQH As Boolean
    Dim sConsumoXModelo As String

    'Definir dos objetos de linea para la funcionalidad de selección
    Dim cl_Seleccion1 As ConstantLine
    Dim cl_Seleccion2 As ConstantLine

    ''' <summary>
    ''' Point is a value type, so this starts at (0, 0) rather than Nothing.
    ''' </summary>
    Dim COORDENADAS_MOUSE As Point

#End Region
End Class
