<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrAlertas
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrAlertas))
        Me.lblDesde = New DevExpress.XtraEditors.LabelControl()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.lblHasta = New DevExpress.XtraEditors.LabelControl()
        Me.dteHasta = New DevExpress.XtraEditors.DateEdit()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.grdAlertas = New DevExpress.XtraGrid.GridControl()
        Me.grvVistaAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDAlertaHistorico = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExceso = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colImagenExceso = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ripExceso = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.colMinutos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colValorAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.btnVerAlerta = New DevExpress.XtraEditors.SimpleButton()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDesde
        '
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Name = "lblDesde"
        '
        'dteDesde
        '
        resources.ApplyResources(Me.dteDesde, "dteDesde")
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteDesde.Properties.NullValuePrompt = resources.GetString("dteDesde.Properties.NullValuePrompt")
        Me.dteDesde.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dteDesde.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteDesde.Properties.VistaEditTime = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteDesde.Properties.VistaTimeProperties.NullValuePrompt = resources.GetString("dteDesde.Properties.VistaTimeProperties.NullValuePrompt")
        '
        'lblHasta
        '
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Name = "lblHasta"
        '
        'dteHasta
        '
        resources.ApplyResources(Me.dteHasta, "dteHasta")
        Me.dteHasta.Name = "dteHasta"
        Me.dteHasta.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteHasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteHasta.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteHasta.Properties.NullValuePrompt = resources.GetString("dteHasta.Properties.NullValuePrompt")
        Me.dteHasta.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.dteHasta.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteHasta.Properties.VistaEditTime = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteHasta.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteHasta.Properties.VistaTimeProperties.NullValuePrompt = resources.GetString("dteHasta.Properties.VistaTimeProperties.NullValuePrompt")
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
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("LabelControl1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'grdAlertas
        '
        resources.ApplyResources(Me.grdAlertas, "grdAlertas")
        Me.grdAlertas.MainView = Me.grvVistaAlertas
        Me.grdAlertas.Name = "grdAlertas"
        Me.grdAlertas.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckbox, Me.ripExceso})
        Me.grdAlertas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAlertas})
        '
        'grvVistaAlertas
        '
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDAlertaHistorico, Me.colIDAlerta, Me.colFechaHora, Me.colVariable, Me.colExceso, Me.colImagenExceso, Me.colMinutos, Me.colValorAlerta})
        Me.grvVistaAlertas.GridControl = Me.grdAlertas
        Me.grvVistaAlertas.Name = "grvVistaAlertas"
        Me.grvVistaAlertas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.Editable = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnMoving = False
        Me.grvVistaAlertas.OptionsCustomization.AllowColumnResizing = False
        Me.grvVistaAlertas.OptionsCustomization.AllowFilter = False
        Me.grvVistaAlertas.OptionsCustomization.AllowGroup = False
        Me.grvVistaAlertas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvVistaAlertas.OptionsCustomization.AllowRowSizing = True
        Me.grvVistaAlertas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvVistaAlertas.OptionsView.ShowGroupPanel = False
        Me.grvVistaAlertas.SortInfo.AddRange(New DevExpress.XtraGrid.Columns.GridColumnSortInfo() {New DevExpress.XtraGrid.Columns.GridColumnSortInfo(Me.colFechaHora, DevExpress.Data.ColumnSortOrder.Descending)})
        '
        'colIDAlertaHistorico
        '
        resources.ApplyResources(Me.colIDAlertaHistorico, "colIDAlertaHistorico")
        Me.colIDAlertaHistorico.FieldName = "IDAlertaHistorico"
        Me.colIDAlertaHistorico.Name = "colIDAlertaHistorico"
        '
        'colIDAlerta
        '
        resources.ApplyResources(Me.colIDAlerta, "colIDAlerta")
        Me.colIDAlerta.FieldName = "IDAlerta"
        Me.colIDAlerta.Name = "colIDAlerta"
        '
        'colFechaHora
        '
        resources.ApplyResources(Me.colFechaHora, "colFechaHora")
        Me.colFechaHora.DisplayFormat.FormatString = FMT_FECHA_Y_HORA_Y_SEGUNDO
        Me.colFechaHora.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
        Me.colFechaHora.FieldName = "FechaHora"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.OptionsColumn.AllowMove = False
        Me.colFechaHora.OptionsColumn.FixedWidth = True
        '
        'colVariable
        '
        resources.ApplyResources(Me.colVariable, "colVariable")
        Me.colVariable.FieldName = "Variable"
        Me.colVariable.Name = "colVariable"
        Me.colVariable.OptionsColumn.AllowMove = False
        '
        'colExceso
        '
        resources.ApplyResources(Me.colExceso, "colExceso")
        Me.colExceso.ColumnEdit = Me.ricCheckbox
        Me.colExceso.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colExceso.FieldName = "Exceso"
        Me.colExceso.Name = "colExceso"
        Me.colExceso.OptionsColumn.AllowMove = False
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'colImagenExceso
        '
        resources.ApplyResources(Me.colImagenExceso, "colImagenExceso")
        Me.colImagenExceso.ColumnEdit = Me.ripExceso
        Me.colImagenExceso.FieldName = "colImagenExceso"
        Me.colImagenExceso.Name = "colImagenExceso"
        Me.colImagenExceso.OptionsColumn.AllowEdit = False
        Me.colImagenExceso.OptionsColumn.AllowFocus = False
        Me.colImagenExceso.OptionsColumn.AllowMove = False
        Me.colImagenExceso.OptionsColumn.FixedWidth = True
        Me.colImagenExceso.OptionsColumn.ShowCaption = False
        Me.colImagenExceso.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'ripExceso
        '
        Me.ripExceso.Name = "ripExceso"
        Me.ripExceso.ReadOnly = True
        '
        'colMinutos
        '
        resources.ApplyResources(Me.colMinutos, "colMinutos")
        Me.colMinutos.DisplayFormat.FormatString = "N0"
        Me.colMinutos.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMinutos.FieldName = "Minutos"
        Me.colMinutos.Name = "colMinutos"
        '
        'colValorAlerta
        '
        Me.colValorAlerta.AppearanceCell.Options.UseTextOptions = True
        Me.colValorAlerta.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.colValorAlerta, "colValorAlerta")
        Me.colValorAlerta.FieldName = "ValorAlerta"
        Me.colValorAlerta.Name = "colValorAlerta"
        Me.colValorAlerta.OptionsColumn.AllowMove = False
        Me.colValorAlerta.OptionsColumn.FixedWidth = True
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
        'btnVerAlerta
        '
        resources.ApplyResources(Me.btnVerAlerta, "btnVerAlerta")
        Me.btnVerAlerta.Name = "btnVerAlerta"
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
        'sxfrAlertas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnVerAlerta)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.grdAlertas)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblHasta)
        Me.Controls.Add(Me.dteHasta)
        Me.Controls.Add(Me.lblDesde)
        Me.Controls.Add(Me.dteDesde)
        Me.Name = "sxfrAlertas"
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblHasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteHasta As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdAlertas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvVistaAlertas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDAlertaHistorico As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFechaHora As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExceso As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colValorAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ricCheckbox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents colImagenExceso As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ripExceso As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colMinutos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents btnVerAlerta As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
