' Partial DevExpress form class holding the designer controls for a grid of tariff groups, with
' its columns, labels and split container, plus per-instance state for a client, grouping, device
' and zone. The constructor builds the controls through InitializeComponent, and Dispose releases
' the designer's component container before calling the base form's Dispose.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmADMIN_Dispositivos
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents sbtTAR_IrAGrupo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdGruposTarificacion As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvGruposTarificacion As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGRP_IDGT As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGRP_FechaAplicacion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGRP_NombreGrupo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblTarifas_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAgrupacion_ID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAgrupacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sccTarifas As DevExpress.XtraEditors.SplitContainerControl

    ' DECLARACIÓN DE VARIABLES
    Private iIDCliente As Integer
    Private iIDAgrupacion As Integer
    Private sAgrupacion As String
    Private iIDDispositivo As Integer
    Private sDispositivo As String
    Private sZona As String
    Private GRUPO_TARIFICACION_POR_DEFECTO As Integer = 0

    Private sError_NoCreado As String = "No se pueden establecer parámetros hasta que el dispositivo no se haya creado"
    Private sError_NoValido As String = "El valor indicado no es válido"
    Private sError_NoActualizado As String = "No ha sido posible actualizar el valor"
    Private sError_ParametroNoSeleccionado As String = "Debe seleccionar un parámetro"

    Public sPeticion As String = ""
    ''' <summary>
    ''' The stopwatch is created with the form but not started here.
    ''' </summary>
    Private sw As New Stopwatch

    ''' <summary>
    ''' Both are public so calling code can set them; the form starts with no table and with
    ''' reloading flagged.
    ''' </summary>
    Public PROP_Festivos As DataTable = Nothing
    Public PROP_RecargarFestivos As Boolean = True

    ''' <summary>
    ''' InitializeComponent must run first so the WithEvents control fields are assigned before any
    ''' other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on an explicit dispose, and it can be Nothing
        ' when the designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base dispose runs in both cases, including a finalizer call where disposing is
        ' False.
        MyBase.Dispose(disposing)
    End Sub

End Class
