' Declares one part of a partial DevExpress XtraForm class: its controls and the form-level state
' that the class's other parts share. The WithEvents fields hold a tab control with two pages, two
' grids and their columns, seven check boxes, date and lookup editors, a range track bar, image
' and style helpers, and buttons. Two DataTables, a Visual Basic Collection and two chart
' ConstantLine objects are declared here without values, so other parts of the class must assign
' them before use. Dispose releases the component container and then hands off to the base form.
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraCharts

Imports DevExpress.XtraEditors.Repository

Imports Newtonsoft
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmADMIN_Modelo
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True, which means the call came through
        ' Dispose and not from the finalizer. The Nothing check covers the case where components
        ' was never assigned.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' there is no container to dispose.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so assigning a new control to one of these fields moves
    ''' its Handles-clause event handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtDescripcion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescripcion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAgrupacion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFechas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblModeloPara As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkD As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkS As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkV As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkJ As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkX As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkM As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkL As DevExpress.XtraEditors.CheckEdit
    ''' <summary>
    ''' Each grid column is kept as its own field, so code can refer to a column object directly
    ''' instead of looking it up by field name.
    ''' </summary>
    Friend WithEvents grdFechas As DevExpress.XtraGrid.GridControl
    Friend WithEvents colIDModelo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFEC_Desde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFEC_Hasta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents xtcTABS As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabDatosModelo As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents tabModelo As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents sbtFechas_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtFechas_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpFechas As DevExpress.XtraEditors.GroupControl
    Friend WithEvents dteFEC_Hasta As DevExpress.XtraEditors.DateEdit
    Friend WithEvents sbtFEC_Cancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtFEC_Aceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblFEC_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteFEC_Desde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblFEC_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtRangoHoras_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtHORA_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdRangoHoras As DevExpress.XtraGrid.GridControl
    Friend WithEvents colHORA_Desde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHORA_Hasta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHORA_IDNivel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHORA_Nivel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHORA_Productivo As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A repository item defines an in-place editor. One instance can serve as the editor for any
    ''' grid column it is assigned to.
    ''' </summary>
    Friend WithEvents repCheckEdit As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents lblHORA_Nivel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkHORA_Productivo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents grpHORA_NuevoRango As DevExpress.XtraEditors.GroupControl
    Friend WithEvents cmbHORA_Nivel As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblNivelPorDefecto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueNivelPorDefecto As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents colHORA_Color As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colHORA_KWHasta As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' A RangeTrackBarControl holds a pair of values, a minimum and a maximum thumb, instead of a
    ''' single value.
    ''' </summary>
    Friend WithEvents rtcHoras As DevExpress.XtraEditors.RangeTrackBarControl
    Friend WithEvents lblAgrupacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents pnlIzda As DevExpress.XtraEditors.PanelControl
    Friend WithEvents pnlDcha As DevExpress.XtraEditors.PanelControl
    Friend WithEvents chkVerNiveles As DevExpress.XtraEditors.CheckButton
    Friend WithEvents StyleController1 As DevExpress.XtraEditors.StyleController
    Friend WithEvents pctNoProductivo As System.Windows.Forms.PictureBox
    Friend WithEvents lblNoProductivo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl

#Region "Declaraciones"

    ''' <summary>
    ''' A plain Dim at class level is Private. Both tables are Nothing until another part of the
    ''' class assigns them.
    ''' </summary>
    Dim _TablaFechas As DataTable
    Dim _TablaHoras As DataTable

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection is one-based and can store items under string keys. It
    ''' starts as Nothing here.
    ''' </summary>
    Dim cllQH As Microsoft.VisualBasic.Collection

    ''' <summary>
    ''' An XtraCharts ConstantLine draws a line at a fixed axis value on a chart. Both fields start
    ''' as Nothing.
    ''' </summary>
    Dim cl_Seleccion1 As ConstantLine
    Dim cl_Seleccion2 As ConstantLine

#End Region


End Class
