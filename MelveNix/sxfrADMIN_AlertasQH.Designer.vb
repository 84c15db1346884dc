<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrADMIN_AlertasQH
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrADMIN_AlertasQH))
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.grdDefinicionAlertas = New DevExpress.XtraGrid.GridControl()
        Me.grvDefinicionAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomerID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCustomer = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroupID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colGroup = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertName_SMS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertDescription = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertDescription_SMS = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertType = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertTypeName = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_m_TipoAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colComparativeAlert = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ricCheckbox = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.colUpper = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colUpper_IMG = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ripExceso = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.cos_m_Nivel = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colAlertValue = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMinimumContinuousQH = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMinimumContinuousMinutes = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.col_m_Minutos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMonthStartDay = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colLastCheck = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTimeEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.RepositoryItemTimeEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTimeEdit()
        Me.RepositoryItemDateEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtDefinicion_Editar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtDefinicion_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtDefinicion_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtAcciones = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grdDefinicionAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDefinicionAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTimeEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'grdDefinicionAlertas
        '
        resources.ApplyResources(Me.grdDefinicionAlertas, "grdDefinicionAlertas")
        Me.grdDefinicionAlertas.LookAndFeel.SkinName = "Seven"
        Me.grdDefinicionAlertas.MainView = Me.grvDefinicionAlertas
        Me.grdDefinicionAlertas.Name = "grdDefinicionAlertas"
        Me.grdDefinicionAlertas.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.ricCheckbox, Me.ripExceso, Me.RepositoryItemTimeEdit1, Me.RepositoryItemTimeEdit2, Me.RepositoryItemDateEdit1})
        Me.grdDefinicionAlertas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDefinicionAlertas})
        '
        'grvDefinicionAlertas
        '
        Me.grvDefinicionAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colID, Me.colCustomerID, Me.colCustomer, Me.colGroupID, Me.colGroup, Me.colAlertName, Me.colAlertName_SMS, Me.colAlertDescription, Me.colAlertDescription_SMS, Me.colVariable, Me.colAlertType, Me.colAlertTypeName, Me.col_m_TipoAlerta, Me.colComparativeAlert, Me.colUpper, Me.colUpper_IMG, Me.cos_m_Nivel, Me.colAlertValue, Me.colMinimumContinuousQH, Me.colMinimumContinuousMinutes, Me.col_m_Minutos, Me.colMonthStartDay, Me.colLastCheck})
        Me.grvDefinicionAlertas.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvDefinicionAlertas.GridControl = Me.grdDefinicionAlertas
        Me.grvDefinicionAlertas.Name = "grvDefinicionAlertas"
        Me.grvDefinicionAlertas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDefinicionAlertas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDefinicionAlertas.OptionsBehavior.Editable = False
        Me.grvDefinicionAlertas.OptionsBehavior.ReadOnly = True
        Me.grvDefinicionAlertas.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvDefinicionAlertas.OptionsSelection.UseIndicatorForSelection = False
        Me.grvDefinicionAlertas.OptionsView.ShowGroupPanel = False
        Me.grvDefinicionAlertas.OptionsView.ShowHorizontalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDefinicionAlertas.OptionsView.ShowIndicator = False
        Me.grvDefinicionAlertas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDefinicionAlertas.PaintStyleName = "Skin"
        Me.grvDefinicionAlertas.RowHeight = 30
        Me.grvDefinicionAlertas.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedCell
        '
        'colID
        '
        resources.ApplyResources(Me.colID, "colID")
        Me.colID.FieldName = "ID"
        Me.colID.Name = "colID"
        '
        'colCustomerID
        '
        resources.ApplyResources(Me.colCustomerID, "colCustomerID")
        Me.colCustomerID.FieldName = "CustomerID"
        Me.colCustomerID.Name = "colCustomerID"
        '
        'colCustomer
        '
        resources.ApplyResources(Me.colCustomer, "colCustomer")
        Me.colCustomer.FieldName = "CustomerName"
        Me.colCustomer.Name = "colCustomer"
        Me.colCustomer.OptionsColumn.AllowSize = False
        Me.colCustomer.OptionsColumn.FixedWidth = True
        '
        'colGroupID
        '
        resources.ApplyResources(Me.colGroupID, "colGroupID")
        Me.colGroupID.FieldName = "GroupID"
        Me.colGroupID.Name = "colGroupID"
        '
        'colGroup
        '
        resources.ApplyResources(Me.colGroup, "colGroup")
        Me.colGroup.FieldName = "GroupName"
        Me.colGroup.Name = "colGroup"
        Me.colGroup.OptionsColumn.AllowSize = False
        Me.colGroup.OptionsColumn.FixedWidth = True
        '
        'colAlertName
        '
        resources.ApplyResources(Me.colAlertName, "colAlertName")
        Me.colAlertName.FieldName = "AlertName"
        Me.colAlertName.Name = "colAlertName"
        '
        'colAlertName_SMS
        '
        resources.ApplyResources(Me.colAlertName_SMS, "colAlertName_SMS")
        Me.colAlertName_SMS.FieldName = "AlertName_SMS"
        Me.colAlertName_SMS.Name = "colAlertName_SMS"
        '
        'colAlertDescription
        '
        resources.ApplyResources(Me.colAlertDescription, "colAlertDescription")
        Me.colAlertDescription.FieldName = "AlertDescription"
        Me.colAlertDescription.Name = "colAlertDescription"
        '
        'colAlertDescription_SMS
        '
        resources.ApplyResources(Me.colAlertDescription_SMS, "colAlertDescription_SMS")
        Me.colAlertDescription_SMS.FieldName = "AlertDescription_SMS"
        Me.colAlertDescription_SMS.Name = "colAlertDescription_SMS"
        '
        'colVariable
        '
        resources.ApplyResources(Me.colVariable, "colVariable")
        Me.colVariable.FieldName = "Variable"
        Me.colVariable.Name = "colVariable"
        Me.colVariable.OptionsColumn.AllowSize = False
        Me.colVariable.OptionsColumn.FixedWidth = True
        '
        'colAlertType
        '
        resources.ApplyResources(Me.colAlertType, "colAlertType")
        Me.colAlertType.FieldName = "AlertType"
        Me.colAlertType.Name = "colAlertType"
        '
        'colAlertTypeName
        '
        resources.ApplyResources(Me.colAlertTypeName, "colAlertTypeName")
        Me.colAlertTypeName.FieldName = "AlertTypeName"
        Me.colAlertTypeName.Name = "colAlertTypeName"
        '
        'col_m_TipoAlerta
        '
        resources.ApplyResources(Me.col_m_TipoAlerta, "col_m_TipoAlerta")
        Me.col_m_TipoAlerta.FieldName = "m_TipoAlerta"
        Me.col_m_TipoAlerta.Name = "col_m_TipoAlerta"
        '
        'colComparativeAlert
        '
        resources.ApplyResources(Me.colComparativeAlert, "colComparativeAlert")
        Me.colComparativeAlert.ColumnEdit = Me.ricCheckbox
        Me.colComparativeAlert.FieldName = "ComparativeAlert"
        Me.colComparativeAlert.Name = "colComparativeAlert"
        '
        'ricCheckbox
        '
        resources.ApplyResources(Me.ricCheckbox, "ricCheckbox")
        Me.ricCheckbox.Name = "ricCheckbox"
        '
        'colUpper
        '
        resources.ApplyResources(Me.colUpper, "colUpper")
        Me.colUpper.FieldName = "Upper"
        Me.colUpper.Name = "colUpper"
        '
        'colUpper_IMG
        '
        Me.colUpper_IMG.AppearanceCell.Options.UseTextOptions = True
        Me.colUpper_IMG.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colUpper_IMG.AppearanceHeader.Options.UseTextOptions = True
        Me.colUpper_IMG.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        resources.ApplyResources(Me.colUpper_IMG, "colUpper_IMG")
        Me.colUpper_IMG.ColumnEdit = Me.ripExceso
        Me.colUpper_IMG.FieldName = "colUpper_IMG"
        Me.colUpper_IMG.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.colUpper_IMG.Name = "colUpper_IMG"
        Me.colUpper_IMG.OptionsColumn.AllowSize = False
        Me.colUpper_IMG.OptionsColumn.FixedWidth = True
        Me.colUpper_IMG.OptionsFilter.AllowAutoFilter = False
        Me.colUpper_IMG.OptionsFilter.AllowFilter = False
        Me.colUpper_IMG.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        '
        'ripExceso
        '
        Me.ripExceso.Name = "ripExceso"
        Me.ripExceso.ReadOnly = True
        '
        'cos_m_Nivel
        '
        Me.cos_m_Nivel.AppearanceCell.Options.UseTextOptions = True
        Me.cos_m_Nivel.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.cos_m_Nivel.AppearanceHeader.Options.UseTextOptions = True
        Me.cos_m_Nivel.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.cos_m_Nivel, "cos_m_Nivel")
        Me.cos_m_Nivel.FieldName = "m_Nivel"
        Me.cos_m_Nivel.Name = "cos_m_Nivel"
        Me.cos_m_Nivel.OptionsColumn.AllowSize = False
        Me.cos_m_Nivel.OptionsColumn.FixedWidth = True
        '
        'colAlertValue
        '
        resources.ApplyResources(Me.colAlertValue, "colAlertValue")
        Me.colAlertValue.DisplayFormat.FormatString = "#,##0.00"
        Me.colAlertValue.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colAlertValue.FieldName = "AlertValue"
        Me.colAlertValue.Name = "colAlertValue"
        Me.colAlertValue.OptionsColumn.AllowSize = False
        Me.colAlertValue.OptionsColumn.FixedWidth = True
        '
        'colMinimumContinuousQH
        '
        resources.ApplyResources(Me.colMinimumContinuousQH, "colMinimumContinuousQH")
        Me.colMinimumContinuousQH.FieldName = "MinimumContinuousQH"
        Me.colMinimumContinuousQH.Name = "colMinimumContinuousQH"
        '
        'colMinimumContinuousMinutes
        '
        resources.ApplyResources(Me.colMinimumContinuousMinutes, "colMinimumContinuousMinutes")
        Me.colMinimumContinuousMinutes.DisplayFormat.FormatString = "#,##0"
        Me.colMinimumContinuousMinutes.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colMinimumContinuousMinutes.FieldName = "MinimumContinuousMinutes"
        Me.colMinimumContinuousMinutes.Name = "colMinimumContinuousMinutes"
        Me.colMinimumContinuousMinutes.OptionsColumn.AllowSize = False
        Me.colMinimumContinuousMinutes.OptionsColumn.FixedWidth = True
        '
        'col_m_Minutos
        '
        Me.col_m_Minutos.AppearanceCell.Options.UseTextOptions = True
        Me.col_m_Minutos.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.col_m_Minutos.AppearanceHeader.Options.UseTextOptions = True
        Me.col_m_Minutos.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.col_m_Minutos, "col_m_Minutos")
        Me.col_m_Minutos.FieldName = "m_Minutos"
        Me.col_m_Minutos.Name = "col_m_Minutos"
        Me.col_m_Minutos.OptionsColumn.AllowSize = False
        Me.col_m_Minutos.OptionsColumn.FixedWidth = True
        '
        'colMonthStartDay
        '
        resources.ApplyResources(Me.colMonthStartDay, "colMonthStartDay")
        Me.colMonthStartDay.FieldName = "MonthStartDay"
        Me.colMonthStartDay.Name = "colMonthStartDay"
        '
        'colLastCheck
        '
        resources.ApplyResources(Me.colLastCheck, "colLastCheck")
        Me.colLastCheck.FieldName = "LastCheck"
        Me.colLastCheck.Name = "colLastCheck"
        '
        'RepositoryItemTimeEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTimeEdit1, "RepositoryItemTimeEdit1")
        Me.RepositoryItemTimeEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemTimeEdit1.Name = "RepositoryItemTimeEdit1"
        '
        'RepositoryItemTimeEdit2
        '
        resources.ApplyResources(Me.RepositoryItemTimeEdit2, "RepositoryItemTimeEdit2")
        Me.RepositoryItemTimeEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemTimeEdit2.Name = "RepositoryItemTimeEdit2"
        '
        'RepositoryItemDateEdit1
        '
        resources.ApplyResources(Me.RepositoryItemDateEdit1, "RepositoryItemDateEdit1")
        Me.RepositoryItemDateEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemDateEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        Me.RepositoryItemDateEdit1.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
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
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(1, "Simbolo_MAS.png")
        Me.imcBotones.Images.SetKeyName(2, "Simbolo_MENOS.png")
        Me.imcBotones.Images.SetKeyName(3, "Acciones-OK.png")
        Me.imcBotones.Images.SetKeyName(4, "Alerta-OK.png")
        Me.imcBotones.Images.SetKeyName(5, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(6, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(7, "Calendario.png")
        Me.imcBotones.Images.SetKeyName(8, "52-Acciones.png")
        '
        'sbtDefinicion_Editar
        '
        resources.ApplyResources(Me.sbtDefinicion_Editar, "sbtDefinicion_Editar")
        Me.sbtDefinicion_Editar.Appearance.BackColor = CType(resources.GetObject("sbtDefinicion_Editar.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtDefinicion_Editar.Appearance.Options.UseBackColor = True
        Me.sbtDefinicion_Editar.ImageIndex = 0
        Me.sbtDefinicion_Editar.ImageList = Me.imcBotones
        Me.sbtDefinicion_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDefinicion_Editar.Name = "sbtDefinicion_Editar"
        '
        'sbtDefinicion_Añadir
        '
        resources.ApplyResources(Me.sbtDefinicion_Añadir, "sbtDefinicion_Añadir")
        Me.sbtDefinicion_Añadir.Appearance.BackColor = CType(resources.GetObject("sbtDefinicion_Añadir.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtDefinicion_Añadir.Appearance.Options.UseBackColor = True
        Me.sbtDefinicion_Añadir.ImageIndex = 1
        Me.sbtDefinicion_Añadir.ImageList = Me.imcBotones
        Me.sbtDefinicion_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDefinicion_Añadir.Name = "sbtDefinicion_Añadir"
        '
        'sbtDefinicion_Eliminar
        '
        resources.ApplyResources(Me.sbtDefinicion_Eliminar, "sbtDefinicion_Eliminar")
        Me.sbtDefinicion_Eliminar.Appearance.BackColor = CType(resources.GetObject("sbtDefinicion_Eliminar.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtDefinicion_Eliminar.Appearance.Options.UseBackColor = True
        Me.sbtDefinicion_Eliminar.ImageIndex = 2
        Me.sbtDefinicion_Eliminar.ImageList = Me.imcBotones
        Me.sbtDefinicion_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDefinicion_Eliminar.Name = "sbtDefinicion_Eliminar"
        '
        'sbtAcciones
        '
        resources.ApplyResources(Me.sbtAcciones, "sbtAcciones")
        Me.sbtAcciones.Appearance.BackColor = CType(resources.GetObject("sbtAcciones.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtAcciones.Appearance.Options.UseBackColor = True
        Me.sbtAcciones.ImageIndex = 8
        Me.sbtAcciones.ImageList = Me.imcBotones
        Me.sbtAcciones.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.sbtAcciones.Name = "sbtAcciones"
        '
        'sxfrADMIN_AlertasQH
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.sbtAcciones)
        Me.Controls.Add(Me.sbtDefinicion_Editar)
        Me.Controls.Add(Me.sbtDefinicion_Añadir)
        Me.Controls.Add(Me.sbtDefinicion_Eliminar)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.grdDefinicionAlertas)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Name = "sxfrADMIN_AlertasQH"
        CType(Me.grdDefinicionAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDefinicionAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ricCheckbox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ripExceso, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTimeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTimeEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdDefinicionAlertas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvDefinicionAlertas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ricCheckbox As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents ripExceso As DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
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
    Friend WithEvents sbtDefinicion_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents sbtDefinicion_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtDefinicion_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCustomerID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGroupID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertName_SMS As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertDescription As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertDescription_SMS As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colAlertType As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colComparativeAlert As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMinimumContinuousQH As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMinimumContinuousMinutes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMonthStartDay As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colLastCheck As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_m_Minutos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents cos_m_Nivel As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents col_m_TipoAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents sbtAcciones As DevExpress.XtraEditors.SimpleButton
End Class
