<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrAlertasQH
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrAlertasQH))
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
        Me.colDate = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.colFrom = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTimeEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.colTo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertTypeName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUpper = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUpper_IMG = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ripExceso = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.colAlertValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemTimeEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.btnVistaPrevia = New DevExpress.XtraEditors.SimpleButton()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTimeEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'grdAlertas
        '
        resources.ApplyResources(Me.grdAlertas, "grdAlertas")
        Me.grdAlertas.MainView = Me.grvVistaAlertas
        Me.grdAlertas.Name = "grdAlertas"
        Me.grdAlertas.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckbox, Me.ripExceso, Me.RepositoryItemTimeEdit1, Me.RepositoryItemTimeEdit2, Me.RepositoryItemDateEdit1})
        Me.grdAlertas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvVistaAlertas})
        '
        'grvVistaAlertas
        '
        Me.grvVistaAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDate, Me.colFrom, Me.colTo, Me.colCustomer, Me.colGroup, Me.colAlertTypeName, Me.colVariable, Me.colUpper, Me.colUpper_IMG, Me.colAlertValue})
        Me.grvVistaAlertas.GridControl = Me.grdAlertas
        Me.grvVistaAlertas.Name = "grvVistaAlertas"
        Me.grvVistaAlertas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvVistaAlertas.OptionsBehavior.Editable = False
        Me.grvVistaAlertas.OptionsCustomization.AllowRowSizing = True
        Me.grvVistaAlertas.OptionsView.ColumnAutoWidth = False
        Me.grvVistaAlertas.OptionsView.ShowAutoFilterRow = True
        '
        'colDate
        '
        resources.ApplyResources(Me.colDate, "colDate")
        Me.colDate.ColumnEdit = Me.RepositoryItemDateEdit1
        Me.colDate.DisplayFormat.FormatString = "d"
        Me.colDate.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.colDate.FieldName = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.OptionsFilter.FilterPopupMode = DevExpress.XtraGrid.Columns.FilterPopupMode.Date
        '
        'RepositoryItemDateEdit1
        '
        resources.ApplyResources(Me.RepositoryItemDateEdit1, "RepositoryItemDateEdit1")
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemDateEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'colFrom
        '
        resources.ApplyResources(Me.colFrom, "colFrom")
        Me.colFrom.ColumnEdit = Me.RepositoryItemTimeEdit1
        Me.colFrom.FieldName = "From"
        Me.colFrom.Name = "colFrom"
        '
        'RepositoryItemTimeEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTimeEdit1, "RepositoryItemTimeEdit1")
        Me.RepositoryItemTimeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemTimeEdit1.Name = "RepositoryItemTimeEdit1"
        '
        'colTo
        '
        resources.ApplyResources(Me.colTo, "colTo")
        Me.colTo.ColumnEdit = Me.RepositoryItemTimeEdit1
        Me.colTo.FieldName = "To"
        Me.colTo.Name = "colTo"
        '
        'colCustomer
        '
        resources.ApplyResources(Me.colCustomer, "colCustomer")
        Me.colCustomer.FieldName = "CustomerName"
        Me.colCustomer.Name = "colCustomer"
        '
        'colGroup
        '
        resources.ApplyResources(Me.colGroup, "colGroup")
        Me.colGroup.FieldName = "GroupName"
        Me.colGroup.Name = "colGroup"
        '
        'colAlertTypeName
        '
        resources.ApplyResources(Me.colAlertTypeName, "colAlertTypeName")
        Me.colAlertTypeName.FieldName = "AlertTypeName"
        Me.colAlertTypeName.Name = "colAlertTypeName"
        '
        'colVariable
        '
        resources.ApplyResources(Me.colVariable, "colVariable")
        Me.colVariable.FieldName = "Variable"
        Me.colVariable.Name = "colVariable"
        '
        'colUpper
        '
        resources.ApplyResources(Me.colUpper, "colUpper")
        Me.colUpper.FieldName = "Upper"
        Me.colUpper.Name = "colUpper"
        '
        'colUpper_IMG
        '
        resources.ApplyResources(Me.colUpper_IMG, "colUpper_IMG")
        Me.colUpper_IMG.ColumnEdit = Me.ripExceso
        Me.colUpper_IMG.FieldName = "colUpper_IMG"
        Me.colUpper_IMG.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colUpper_IMG.Name = "colUpper_IMG"
        Me.colUpper_IMG.OptionsFilter.AllowAutoFilter = False
        Me.colUpper_IMG.OptionsFilter.AllowFilter = False
        Me.colUpper_IMG.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'ripExceso
        '
        Me.ripExceso.Name = "ripExceso"
        Me.ripExceso.ReadOnly = True
        '
        'colAlertValue
        '
        resources.ApplyResources(Me.colAlertValue, "colAlertValue")
        Me.colAlertValue.DisplayFormat.FormatString = "d2"
        Me.colAlertValue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAlertValue.FieldName = "AlertValue"
        Me.colAlertValue.Name = "colAlertValue"
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'RepositoryItemTimeEdit2
        '
        resources.ApplyResources(Me.RepositoryItemTimeEdit2, "RepositoryItemTimeEdit2")
        Me.RepositoryItemTimeEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemTimeEdit2.Name = "RepositoryItemTimeEdit2"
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
        'sxfrAlertasQH
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnVistaPrevia)
        Me.Controls.Add(Me.grdAlertas)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblHasta)
        Me.Controls.Add(Me.dteHasta)
        Me.Controls.Add(Me.lblDesde)
        Me.Controls.Add(Me.dteDesde)
        Me.Name = "sxfrAlertasQH"
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvVistaAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTimeEdit2, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents ricCheckbox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ripExceso As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents btnVistaPrevia As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFrom As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomer As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGroup As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertTypeName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colUpper_IMG As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertValue As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemDateEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemTimeEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents RepositoryItemTimeEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit
    Friend WithEvents colUpper As DevExpress.XtraGrid.Columns.GridColumn
End Class
