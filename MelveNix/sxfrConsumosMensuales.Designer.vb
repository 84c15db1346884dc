<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrConsumosMensuales
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrConsumosMensuales))
        Me.lblMes = New DevExpress.XtraEditors.LabelControl()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.grdConsumos = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colEnergia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCoste = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKWH_Media = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCoste_Media = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMAX_PActiva = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.ripExceso = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMes
        '
        resources.ApplyResources(Me.lblMes, "lblMes")
        Me.lblMes.Name = "lblMes"
        '
        'btnAyuda
        '
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        Me.btnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAyuda.DefaultImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.DisabledImage = My.Resources.Resources.Ayuda_DISABLED
        Me.btnAyuda.DownImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.HoverImage = CType(resources.GetObject("btnAyuda.HoverImage"), System.Drawing.Image)
        Me.btnAyuda.Name = "btnAyuda"
        Me.ToolTipController1.SetSuperTip(Me.btnAyuda, CType(resources.GetObject("btnAyuda.SuperTip"), DevExpress.Utils.SuperToolTip))
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'fbMDI
        '
        resources.ApplyResources(Me.fbMDI, "fbMDI")
        Me.fbMDI.BackColor = System.Drawing.Color.Transparent
        Me.fbMDI.DefaultImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.DisabledImage = My.Resources.Resources.MoverMDI_DISABLED
        Me.fbMDI.DownImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.HoverImage = My.Resources.Resources.MoverMDI_ON
        Me.fbMDI.Name = "fbMDI"
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'grdConsumos
        '
        resources.ApplyResources(Me.grdConsumos, "grdConsumos")
        Me.grdConsumos.MainView = Me.grvVistaAlertas
        Me.grdConsumos.Name = "grdConsumos"
        Me.grdConsumos.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckbox, Me.ripExceso})
        Me.grdConsumos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAlertas})
        '
        'grvVistaAlertas
        '
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colFechaHora, Me.colEnergia, Me.colCoste, Me.colKWH_Media, Me.colCoste_Media, Me.colMAX_PActiva})
        Me.grvVistaAlertas.GridControl = Me.grdConsumos
        Me.grvVistaAlertas.Name = "grvVistaAlertas"
        Me.grvVistaAlertas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.Editable = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaAlertas.OptionsCustomization.AllowFilter = False
        Me.grvVistaAlertas.OptionsCustomization.AllowGroup = False
        Me.grvVistaAlertas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaAlertas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvVistaAlertas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvVistaAlertas.OptionsView.ColumnAutoWidth = False
        Me.grvVistaAlertas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAlertas.OptionsView.ShowFooter = True
        Me.grvVistaAlertas.OptionsView.ShowGroupPanel = False
        '
        'colFechaHora
        '
        resources.ApplyResources(Me.colFechaHora, "colFechaHora")
        Me.colFechaHora.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.colFechaHora.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFechaHora.FieldName = "FH"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.OptionsColumn.AllowMove = False
        Me.colFechaHora.OptionsColumn.FixedWidth = True
        '
        'colEnergia
        '
        resources.ApplyResources(Me.colEnergia, "colEnergia")
        Me.colEnergia.DisplayFormat.FormatString = "{0:#,##0.00 kWh}"
        Me.colEnergia.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colEnergia.FieldName = "Energia"
        Me.colEnergia.Name = "colEnergia"
        Me.colEnergia.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colEnergia.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colEnergia.Summary1"), resources.GetString("colEnergia.Summary2"))})
        '
        'colCoste
        '
        resources.ApplyResources(Me.colCoste, "colCoste")
        Me.colCoste.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.colCoste.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCoste.FieldName = "Coste"
        Me.colCoste.Name = "colCoste"
        Me.colCoste.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colCoste.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colCoste.Summary1"), resources.GetString("colCoste.Summary2"))})
        '
        'colKWH_Media
        '
        resources.ApplyResources(Me.colKWH_Media, "colKWH_Media")
        Me.colKWH_Media.DisplayFormat.FormatString = "{0:#,##0.00 kWh}"
        Me.colKWH_Media.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colKWH_Media.FieldName = "Energia_Media"
        Me.colKWH_Media.Name = "colKWH_Media"
        Me.colKWH_Media.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colKWH_Media.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colKWH_Media.Summary1"), resources.GetString("colKWH_Media.Summary2"))})
        '
        'colCoste_Media
        '
        resources.ApplyResources(Me.colCoste_Media, "colCoste_Media")
        Me.colCoste_Media.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.colCoste_Media.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colCoste_Media.FieldName = "Coste_Media"
        Me.colCoste_Media.Name = "colCoste_Media"
        Me.colCoste_Media.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colCoste_Media.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colCoste_Media.Summary1"), resources.GetString("colCoste_Media.Summary2"))})
        '
        'colMAX_PActiva
        '
        resources.ApplyResources(Me.colMAX_PActiva, "colMAX_PActiva")
        Me.colMAX_PActiva.DisplayFormat.FormatString = "{0:#,##0.00 kW}"
        Me.colMAX_PActiva.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMAX_PActiva.FieldName = "MAX_PActiva"
        Me.colMAX_PActiva.Name = "colMAX_PActiva"
        Me.colMAX_PActiva.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("colMAX_PActiva.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("colMAX_PActiva.Summary1"), resources.GetString("colMAX_PActiva.Summary2"))})
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'ripExceso
        '
        Me.ripExceso.Name = "ripExceso"
        Me.ripExceso.ReadOnly = True
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
        '
        'btnVistaPrevia
        '
        resources.ApplyResources(Me.btnVistaPrevia, "btnVistaPrevia")
        Me.btnVistaPrevia.Name = "btnVistaPrevia"
        '
        'speAño
        '
        resources.ApplyResources(Me.speAño, "speAño")
        Me.speAño.Name = "speAño"
        Me.speAño.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speAño.Properties.EditValueChangedFiringMode = DevExpress.XtraEditors.Controls.EditValueChangedFiringMode.Default
        Me.speAño.Properties.Mask.MaskType = CType(resources.GetObject("speAño.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.speAño.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.speAño.TabStop = False
        '
        'cmbMes
        '
        resources.ApplyResources(Me.cmbMes, "cmbMes")
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbMes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Name = "lblAño"
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Text, "lblAyuda_Text")
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Caption, "lblAyuda_Caption")
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        '
        'sxfrConsumosMensuales
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblAño)
        Me.Controls.Add(Me.cmbMes)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.grdConsumos)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblMes)
        Me.Controls.Add(Me.speAño)
        Me.Name = "sxfrConsumosMensuales"
        CType(Me.grdConsumos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdConsumos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaAlertas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colEnergia As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCoste As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFechaHora As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ricCheckbox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ripExceso As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colMAX_PActiva As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents colKWH_Media As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCoste_Media As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
