' Designer half of a DevExpress form that declares a period grid with name, start and price
' columns, caption labels for periods and holidays, a year combo box with its label, and a help
' caption with its text. Disposal releases the designer's component container before the base form
' cleans up.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports Dart.PowerTCP
Imports System.Windows.Forms


Imports System.Drawing

Imports DevExpress.XtraCharts


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sxfrDetallesDeAgrupacion
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when called from Dispose rather than from a
        ' finalizer, and the container stays Nothing when the designer added no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form must run in both cases so that its own window resources are freed.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These are grid columns despite the grd prefix, which grdTAR_Periodos uses for a grid
    ''' control.
    ''' </summary>
    Friend WithEvents grdRNG_D As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdRNG_Festivos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblTAR_Periodos_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTAR_Festivos_Caption As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' The colTAR_PER columns below share this grid's TAR_PER naming.
    ''' </summary>
    Friend WithEvents grdTAR_Periodos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTAR_Periodos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTAR_PER_IDRango_Periodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTAR_PER_Nombre As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTAR_PER_Desde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTAR_PER_Precio As DevExpress.XtraGrid.Columns.GridColumn
    ''' <summary>
    ''' Repository items let grid columns edit values as in-place check boxes.
    ''' </summary>
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents RepositoryItemCheckEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents lblListaAños As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbListaAños As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl

#Region "Variables privadas de clase"


#End Region

#Region "Variables de DataTables para la carga de datos"

#End Region

#Region "Variable globales de lectura de datos del detalle"

#End Region

End Class
