Imports System.Windows.Forms
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraBars
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.UI
Imports DevExpress.XtraPrinting

Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class sxfrCONTADOR_FISCAL
    Inherits DevExpress.XtraEditors.XtraForm

    'XtraForm reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, so the designer container is only
        ' released on an explicit Dispose. components stays Nothing if no designer component
        ' needed a container.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes each component it holds, so non-control
            ' components registered there are released together with the form.
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the rest of the class bind to these controls. Assigning a
    ''' new instance to a field moves its handlers to that instance.
    ''' </summary>
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    ''' <summary>
    ''' ToolTipController is a component rather than a control. It shows tooltips for the editors
    ''' that point to it, so a change to its settings affects all of those editors at once.
    ''' </summary>
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDispositivo_Temporal As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A LookUpEdit's EditValue holds the key from its data source's value member, not the text
    ''' shown. Code that reads the selection must compare it against that key type, and it is
    ''' Nothing when no row is chosen.
    ''' </summary>
    Friend WithEvents cmbDispositivo_Temporal As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents sbtConsultar_Temporal As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' A tab control keeps the controls of hidden pages alive, so the fields for both pages stay
    ''' usable whichever tab is selected.
    ''' </summary>
    Friend WithEvents xtcTabs As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtpContadorFiscal As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblCFISC_Cierre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdCFISC_Cierre As DevExpress.XtraGrid.GridControl
    ''' <summary>
    ''' A GridView is the layout that draws rows inside a GridControl. Column, row and selection
    ''' events come from the view rather than the grid, which is why each view has its own
    ''' WithEvents field besides its grid.
    ''' </summary>
    Friend WithEvents grvCFISC_Cierre As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblCFISC_Curvas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdCFISC_Curvas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvCFISC_Curvas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblCFISC_Cierres As DevExpress.XtraEditors.LabelControl
    Friend WithEvents xtpCierreTemporal As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents cmbDispositivos_Fiscales As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblDispositivo_Fiscal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtGuardarRutaExportacion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblGuardarRutaExportacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtGuardarRutaExportacion As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' An ImageCollection stores images that buttons pick by index, so inserting or reordering
    ''' images changes which picture each of those buttons shows.
    ''' </summary>
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents sbtConsultar_FISCAL As DevExpress.XtraEditors.SimpleButton
    ''' <summary>
    ''' A RadioGroup reports the Value of its checked item through EditValue. Code comparing the
    ''' selection must use the same values the items were given, not their captions.
    ''' </summary>
    Friend WithEvents rgpPeriodoHorario As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents lbcCierres As DevExpress.XtraEditors.ListBoxControl
    ''' <summary>
    ''' A SplitContainerControl holds two panels, and controls docked in a panel resize when the
    ''' splitter moves.
    ''' </summary>
    Friend WithEvents spcFiscal As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents sbtExportarTodos As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtExportar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblHasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHasta_Caption As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' A DateEdit's EditValue becomes Nothing when the box is cleared, so reading it as a date
    ''' needs a check first.
    ''' </summary>
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    ''' <summary>
    ''' SpinEdit.Value is a Decimal, so using it as a count of days needs a conversion to an integer
    ''' type. A fractional entry is rounded or truncated depending on the conversion chosen.
    ''' </summary>
    Friend WithEvents speNumDias As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents lblDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNumDias As DevExpress.XtraEditors.LabelControl
    Friend WithEvents spcTemporal As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents grdTEMPORAL_Cierre As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTEMPORAL_Cierre As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblTEMPORAL_Cierre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdTEMPORAL_Curvas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTEMPORAL_Curvas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblTEMPORAL_Curvas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents rgpTEMPORAL_PeriodoHorario As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents rgpFormatoFichero As DevExpress.XtraEditors.RadioGroup
    ''' <summary>
    ''' CheckEdit.Checked gives the tick state as a Boolean.
    ''' </summary>
    Friend WithEvents chkXML_ExportarCurvas As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblID_FISCAL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID_Caption_FISCAL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID_TEMPORAL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID_Caption_TEMPORAL As DevExpress.XtraEditors.LabelControl
    ''' <summary>
    ''' The ñ in this name is a valid identifier character in Visual Basic. Handles clauses and any
    ''' other references must spell it exactly the same way.
    ''' </summary>
    Friend WithEvents sbtAñadirDispositivo_Temporal As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblVariosDispositivos_Temporal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCUPS_Temporal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCUPS_Caption_Temporal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCuenta_Temporal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCuenta_Caption_Temporal As DevExpress.XtraEditors.LabelControl

    'Cuando INICIANDO !!!



End Class
