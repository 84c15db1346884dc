#Region "IMPORTS"
Imports DevExpress.XtraBars

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports DevExpress.XtraEditors

Imports System.Runtime.InteropServices

Imports SCS
#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents bbiAsistenteModeloConsumo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tmrALIVE As System.Windows.Forms.Timer
    Friend WithEvents bbiADMIN_AlertasQH As DevExpress.XtraBars.BarButtonItem

#Region "CONTROL DE UN CLIENTE. ANTE CAMBIO DE CLIENTE"
    ''' <summary>
    ''' Dim at class level makes this Private to frmMain, unlike the Public tables below it.
    ''' </summary>
    Dim dtClientes As DataTable

    'Guardamos los índices de los medidores que se han seleccionado
    Public dtDispositivosPorCliente As DataTable
    'Guardamos los códigos de los medidores de determinada agrupación
    Public dtMedidoresYAgrupaciones As DataTable

    'INFORMACIÓN SELECCIONADA EN EL COMBOBOX ColeccionDispositivos.
    'En caso de elegir la fila AGRUPACIONES, se capturarán los datos de selección de PropertyGrid 
    'para fijar el código de la agrupación seleccionada
    'y_a__cada__medidor__que__conforma__esa__agrupación_se__le_fijará__como__padre__esta__agrupación.
    Public SELECCION As DataRowView

    'Sirve para saber si lo que tenemos seleccionado en nuestro treeview es una agrupación
    'de medidores o un medidor en concreto
    'De tal forma que si en frmMain.TreeView1_ControlDISPOSITIVOS_AfterSelect()
    'tenemos seleccionado que es una agrupación, entonces esta variable se pondrá a TRUE.
    'y FALSE cuando lo que tenemos seleccionado es un medidor.
    Public SELECCION_EsAgrupacion As Boolean

    ''' <summary>
    ''' Before a customer is chosen this is Nothing and IDCLIENTE_SELECCIONADO is 0. Both are
    ''' Public, so other forms may read them in that state.
    ''' </summary>
    Public CLIENTE_SELECCIONADO As String
    Public IDCLIENTE_SELECCIONADO As Integer
    ''' <summary>
    ''' An enum field starts at whichever member has the value 0 until it is assigned.
    ''' </summary>
    Dim TIPO_CLIENTE As mdlGeneral.enTipoDeCliente

    ''' <summary>
    ''' This is Nothing until a currency is assigned, so every reader must allow for that.
    ''' </summary>
    Public DIVISA_SELECCIONADA As clsDivisa
    Public IDPUE As Integer
#End Region

#Region "CONTROL DE LA POSICION DE UNA LL"
    'Cuando se añade medidores a la interfaz se recolocan automáticamente.
    'Sin embargo, cuando se mueve un medidor de posición, ha de quedárse-
    'guardado en el código la nueva posición y cargarla cuando se mues-
    'tren los datos.
    Dim iMEDIDOR_SELECCIONADO_Index As Integer
#End Region

#Region "CONTROL DE LA POSICION DE LOS LINK LABEL"
    Dim LINKS_CreadosParaID As Integer

    ''' <summary>
    ''' This starts as Nothing, not an empty string, so string calls made on it before the first
    ''' assignment fail.
    ''' </summary>
    Dim sQuickXML As String
#End Region

#Region "CONTROL DEL PAINT"
    Dim bPrimerPintado As Boolean
#End Region

#Region "CONTROL DEL IAM"

    ''' <summary>
    ''' A Date field starts at Date.MinValue, so any comparison against Now treats this moment as
    ''' already past until it is assigned.
    ''' </summary>
    Dim dIAM_PROXIMO As Date
    Dim iIAM_ESPERA_TMR As Integer

#End Region

#Region "CONTROL DEL CIERRE DE LA APLICACIÓN"
    Dim bCerrandoAplicacion As Boolean

#End Region

#Region "CONTROL DE LAS POSICIONES DE LAS LINK LABEL"
    Dim iLL_Top As Integer = 4
    Dim iLL_Top_PorAgrupacion As Integer
    Dim iLL_Left As Integer = 4
    ' As the designer's template label lblControlColor (4, 4; 200 x 17); nothing else sets them.
    Dim sLL_Tamaño As Size = New Size(200, 17)
    Dim iLL_EspaciadoNormal As Integer = 20
    Dim iLL_Separador As Integer = 10
#End Region

#Region "CONTROL SOBRE COMO CARGAR LA INFO EN EL TREEVIEW LATERAL"
    Dim RECARGAR_AGRUPACION As Boolean = True
    Dim bPintadoPorPrimeraVez As Boolean
#End Region

#Region "CONTROL SOBRE SI HA SIDO POR MEDIDOR O POR AGRUPACION HA SIDO SELECCIONADO LA MOSTRACIÓN DE DATOS"
    Public TipoDeMedicion As AgrupacionOMedidorSeleccionado
#End Region

#Region "CONTROL DE LA CONEXION CON EL SERVER /VARIABLES PUBLICAS/ PRIVADAS)"
    ''' <summary>
    ''' This is Nothing until allocated, and being Private it can only be sized and filled by code
    ''' in this class.
    ''' </summary>
    Private Buffer() As Byte
    ''' <summary>
    ''' GetTopWindow returns the child window at the top of the Z order of the window passed in.
    ''' Passed 0, it returns the topmost top-level window, and it returns 0 when there is no such
    ''' window. A Declare is implicitly Shared, so it can be called as frmMain.GetTopWindow without
    ''' an instance.
    ''' </summary>
    Public Declare Function GetTopWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' This also starts at Date.MinValue, with the same effect on comparisons made before the first
    ''' assignment.
    ''' </summary>
    Dim dHORA_RECONEXION As Date
#End Region
End Class
