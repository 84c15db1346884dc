<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_IndicesPUE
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_IndicesPUE))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.lblFLD_IDCliente = New DevExpress.XtraEditors.LabelControl()
        Me.lblFLD_IDPUE = New DevExpress.XtraEditors.LabelControl()
        Me.grdIndices = New DevExpress.XtraGrid.GridControl()
        Me.grvIndices = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDPUE = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDCliente = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNombrePUE = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDAgrupacion_General = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riAgrupaciones = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.colIDAgrupacion_Subconsumo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPorDefecto = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.riPorDefecto = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.lueFLD_IDAgrupacion_Subconsumo = New DevExpress.XtraEditors.LookUpEdit()
        Me.lueFLD_IDAgrupacion_General = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblFLD_IDAgrupacion_Subconsumo = New DevExpress.XtraEditors.LabelControl()
        Me.lblFLD_IDAgrupacion_General = New DevExpress.XtraEditors.LabelControl()
        Me.txtFLD_NombrePUE = New DevExpress.XtraEditors.TextEdit()
        Me.lblFLD_NombrePUE = New DevExpress.XtraEditors.LabelControl()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtPUE_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtPUE_Editar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtPUE_Nuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtPUE_Guardar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtPUE_Cancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblInformacion = New DevExpress.XtraEditors.LabelControl()
        Me.chkFLD_PorDefecto = New DevExpress.XtraEditors.CheckEdit()
        Me.lblFLD_PorDefecto = New DevExpress.XtraEditors.LabelControl()
        Me.txtDiasParaPUE = New DevExpress.XtraEditors.TextEdit()
        Me.sbtEditarDiasParaPUE = New DevExpress.XtraEditors.SimpleButton()
        Me.lblDiasParaPUE = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grdIndices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvIndices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riAgrupaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.riPorDefecto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueFLD_IDAgrupacion_Subconsumo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueFLD_IDAgrupacion_General.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFLD_NombrePUE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkFLD_PorDefecto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDiasParaPUE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.BackColor = CType(resources.GetObject("lblTitulo.Appearance.BackColor"), System.Drawing.Color)
        Me.lblTitulo.Appearance.Font = CType(resources.GetObject("lblTitulo.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.Name = "lblTitulo"
        '
        'lblFLD_IDCliente
        '
        Me.lblFLD_IDCliente.Appearance.Font = CType(resources.GetObject("lblFLD_IDCliente.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblFLD_IDCliente, "lblFLD_IDCliente")
        Me.lblFLD_IDCliente.Name = "lblFLD_IDCliente"
        '
        'lblFLD_IDPUE
        '
        Me.lblFLD_IDPUE.Appearance.Font = CType(resources.GetObject("lblFLD_IDPUE.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblFLD_IDPUE, "lblFLD_IDPUE")
        Me.lblFLD_IDPUE.Name = "lblFLD_IDPUE"
        '
        'grdIndices
        '
        resources.ApplyResources(Me.grdIndices, "grdIndices")
        Me.grdIndices.MainView = Me.grvIndices
        Me.grdIndices.Name = "grdIndices"
        Me.grdIndices.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.riAgrupaciones, Me.riPorDefecto})
        Me.grdIndices.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvIndices})
        '
        'grvIndices
        '
        Me.grvIndices.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDPUE, Me.colIDCliente, Me.colNombrePUE, Me.colIDAgrupacion_General, Me.colIDAgrupacion_Subconsumo, Me.colPorDefecto})
        Me.grvIndices.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvIndices.GridControl = Me.grdIndices
        Me.grvIndices.Name = "grvIndices"
        Me.grvIndices.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvIndices.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvIndices.OptionsBehavior.Editable = False
        Me.grvIndices.OptionsCustomization.AllowColumnMoving = False
        Me.grvIndices.OptionsCustomization.AllowColumnResizing = False
        Me.grvIndices.OptionsCustomization.AllowFilter = False
        Me.grvIndices.OptionsCustomization.AllowGroup = False
        Me.grvIndices.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvIndices.OptionsCustomization.AllowSort = False
        Me.grvIndices.OptionsHint.ShowColumnHeaderHints = False
        Me.grvIndices.OptionsLayout.Columns.AddNewColumns = False
        Me.grvIndices.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvIndices.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvIndices.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvIndices.OptionsView.ShowGroupPanel = False
        Me.grvIndices.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'colIDPUE
        '
        resources.ApplyResources(Me.colIDPUE, "colIDPUE")
        Me.colIDPUE.FieldName = "IDPUE"
        Me.colIDPUE.Name = "colIDPUE"
        '
        'colIDCliente
        '
        resources.ApplyResources(Me.colIDCliente, "colIDCliente")
        Me.colIDCliente.FieldName = "IDCliente"
        Me.colIDCliente.Name = "colIDCliente"
        '
        'colNombrePUE
        '
        resources.ApplyResources(Me.colNombrePUE, "colNombrePUE")
        Me.colNombrePUE.FieldName = "NombrePUE"
        Me.colNombrePUE.Name = "colNombrePUE"
        Me.colNombrePUE.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.colNombrePUE.OptionsColumn.AllowIncrementalSearch = False
        Me.colNombrePUE.OptionsColumn.AllowMove = False
        Me.colNombrePUE.OptionsColumn.AllowShowHide = False
        Me.colNombrePUE.OptionsColumn.AllowSize = False
        Me.colNombrePUE.OptionsColumn.ShowInCustomizationForm = False
        Me.colNombrePUE.OptionsColumn.ShowInExpressionEditor = False
        '
        'colIDAgrupacion_General
        '
        resources.ApplyResources(Me.colIDAgrupacion_General, "colIDAgrupacion_General")
        Me.colIDAgrupacion_General.ColumnEdit = Me.riAgrupaciones
        Me.colIDAgrupacion_General.FieldName = "IDAgrupacion_General"
        Me.colIDAgrupacion_General.Name = "colIDAgrupacion_General"
        '
        'riAgrupaciones
        '
        resources.ApplyResources(Me.riAgrupaciones, "riAgrupaciones")
        Me.riAgrupaciones.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("riAgrupaciones.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.riAgrupaciones.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("riAgrupaciones.Columns"), resources.GetString("riAgrupaciones.Columns1"), CType(resources.GetObject("riAgrupaciones.Columns2"), Integer), CType(resources.GetObject("riAgrupaciones.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("riAgrupaciones.Columns4"), Boolean), CType(resources.GetObject("riAgrupaciones.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("riAgrupaciones.Columns6"), resources.GetString("riAgrupaciones.Columns7"), CType(resources.GetObject("riAgrupaciones.Columns8"), Integer), CType(resources.GetObject("riAgrupaciones.Columns9"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("riAgrupaciones.Columns10"), Boolean), CType(resources.GetObject("riAgrupaciones.Columns11"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("riAgrupaciones.Columns12"), DevExpress.Data.ColumnSortOrder))})
        Me.riAgrupaciones.DisplayMember = "NombreAgrupacion"
        Me.riAgrupaciones.Name = "riAgrupaciones"
        Me.riAgrupaciones.ValueMember = "IDAgrupacion"
        '
        'colIDAgrupacion_Subconsumo
        '
        resources.ApplyResources(Me.colIDAgrupacion_Subconsumo, "colIDAgrupacion_Subconsumo")
        Me.colIDAgrupacion_Subconsumo.ColumnEdit = Me.riAgrupaciones
        Me.colIDAgrupacion_Subconsumo.FieldName = "IDAgrupacion_Subconsumo"
        Me.colIDAgrupacion_Subconsumo.Name = "colIDAgrupacion_Subconsumo"
        Me.colIDAgrupacion_Subconsumo.OptionsColumn.AllowMove = False
        Me.colIDAgrupacion_Subconsumo.OptionsColumn.AllowShowHide = False
        Me.colIDAgrupacion_Subconsumo.OptionsColumn.ShowInCustomizationForm = False
        '
        'colPorDefecto
        '
        resources.ApplyResources(Me.colPorDefecto, "colPorDefecto")
        Me.colPorDefecto.ColumnEdit = Me.riPorDefecto
        Me.colPorDefecto.FieldName = "PorDefecto"
        Me.colPorDefecto.MaxWidth = 80
        Me.colPorDefecto.MinWidth = 80
        Me.colPorDefecto.Name = "colPorDefecto"
        Me.colPorDefecto.OptionsColumn.FixedWidth = True
        '
        'riPorDefecto
        '
        resources.ApplyResources(Me.riPorDefecto, "riPorDefecto")
        Me.riPorDefecto.Name = "riPorDefecto"
        '
        'lueFLD_IDAgrupacion_Subconsumo
        '
        resources.ApplyResources(Me.lueFLD_IDAgrupacion_Subconsumo, "lueFLD_IDAgrupacion_Subconsumo")
        Me.lueFLD_IDAgrupacion_Subconsumo.Name = "lueFLD_IDAgrupacion_Subconsumo"
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns"), resources.GetString("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns1"), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns2"), Integer), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns4"), Boolean), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns6"), resources.GetString("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns7"), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns8"), Integer), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns9"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns10"), Boolean), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns11"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueFLD_IDAgrupacion_Subconsumo.Properties.Columns12"), DevExpress.Data.ColumnSortOrder))})
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.DisplayMember = "NombreAgrupacion"
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.ShowFooter = False
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.ShowHeader = False
        Me.lueFLD_IDAgrupacion_Subconsumo.Properties.ValueMember = "IDAgrupacion"
        '
        'lueFLD_IDAgrupacion_General
        '
        resources.ApplyResources(Me.lueFLD_IDAgrupacion_General, "lueFLD_IDAgrupacion_General")
        Me.lueFLD_IDAgrupacion_General.Name = "lueFLD_IDAgrupacion_General"
        Me.lueFLD_IDAgrupacion_General.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueFLD_IDAgrupacion_General.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueFLD_IDAgrupacion_General.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueFLD_IDAgrupacion_General.Properties.Columns"), resources.GetString("lueFLD_IDAgrupacion_General.Properties.Columns1"), CType(resources.GetObject("lueFLD_IDAgrupacion_General.Properties.Columns2"), Integer), CType(resources.GetObject("lueFLD_IDAgrupacion_General.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueFLD_IDAgrupacion_General.Properties.Columns4"), Boolean), CType(resources.GetObject("lueFLD_IDAgrupacion_General.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueFLD_IDAgrupacion_General.Properties.Columns6"), resources.GetString("lueFLD_IDAgrupacion_General.Properties.Columns7"))})
        Me.lueFLD_IDAgrupacion_General.Properties.DisplayMember = "NombreAgrupacion"
        Me.lueFLD_IDAgrupacion_General.Properties.ShowFooter = False
        Me.lueFLD_IDAgrupacion_General.Properties.ShowHeader = False
        Me.lueFLD_IDAgrupacion_General.Properties.ValueMember = "IDAgrupacion"
        '
        'lblFLD_IDAgrupacion_Subconsumo
        '
        resources.ApplyResources(Me.lblFLD_IDAgrupacion_Subconsumo, "lblFLD_IDAgrupacion_Subconsumo")
        Me.lblFLD_IDAgrupacion_Subconsumo.Name = "lblFLD_IDAgrupacion_Subconsumo"
        '
        'lblFLD_IDAgrupacion_General
        '
        resources.ApplyResources(Me.lblFLD_IDAgrupacion_General, "lblFLD_IDAgrupacion_General")
        Me.lblFLD_IDAgrupacion_General.Name = "lblFLD_IDAgrupacion_General"
        '
        'txtFLD_NombrePUE
        '
        resources.ApplyResources(Me.txtFLD_NombrePUE, "txtFLD_NombrePUE")
        Me.txtFLD_NombrePUE.Name = "txtFLD_NombrePUE"
        '
        'lblFLD_NombrePUE
        '
        resources.ApplyResources(Me.lblFLD_NombrePUE, "lblFLD_NombrePUE")
        Me.lblFLD_NombrePUE.Name = "lblFLD_NombrePUE"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(3, "Simbolo_MAS.png")
        Me.imcBotones.Images.SetKeyName(4, "Simbolo_MENOS.png")
        Me.imcBotones.Images.SetKeyName(5, "Close.png")
        '
        'sbtPUE_Eliminar
        '
        resources.ApplyResources(Me.sbtPUE_Eliminar, "sbtPUE_Eliminar")
        Me.sbtPUE_Eliminar.ImageIndex = 4
        Me.sbtPUE_Eliminar.ImageList = Me.imcBotones
        Me.sbtPUE_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtPUE_Eliminar.Name = "sbtPUE_Eliminar"
        '
        'sbtPUE_Editar
        '
        resources.ApplyResources(Me.sbtPUE_Editar, "sbtPUE_Editar")
        Me.sbtPUE_Editar.ImageIndex = 2
        Me.sbtPUE_Editar.ImageList = Me.imcBotones
        Me.sbtPUE_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtPUE_Editar.Name = "sbtPUE_Editar"
        '
        'sbtPUE_Nuevo
        '
        resources.ApplyResources(Me.sbtPUE_Nuevo, "sbtPUE_Nuevo")
        Me.sbtPUE_Nuevo.ImageIndex = 3
        Me.sbtPUE_Nuevo.ImageList = Me.imcBotones
        Me.sbtPUE_Nuevo.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtPUE_Nuevo.Name = "sbtPUE_Nuevo"
        '
        'sbtPUE_Guardar
        '
        resources.ApplyResources(Me.sbtPUE_Guardar, "sbtPUE_Guardar")
        Me.sbtPUE_Guardar.ImageIndex = 0
        Me.sbtPUE_Guardar.ImageList = Me.imcBotones
        Me.sbtPUE_Guardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtPUE_Guardar.Name = "sbtPUE_Guardar"
        '
        'sbtPUE_Cancelar
        '
        resources.ApplyResources(Me.sbtPUE_Cancelar, "sbtPUE_Cancelar")
        Me.sbtPUE_Cancelar.ImageIndex = 1
        Me.sbtPUE_Cancelar.ImageList = Me.imcBotones
        Me.sbtPUE_Cancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtPUE_Cancelar.Name = "sbtPUE_Cancelar"
        '
        'lblInformacion
        '
        resources.ApplyResources(Me.lblInformacion, "lblInformacion")
        Me.lblInformacion.Appearance.Font = CType(resources.GetObject("lblInformacion.Appearance.Font"), System.Drawing.Font)
        Me.lblInformacion.Name = "lblInformacion"
        '
        'chkFLD_PorDefecto
        '
        resources.ApplyResources(Me.chkFLD_PorDefecto, "chkFLD_PorDefecto")
        Me.chkFLD_PorDefecto.Name = "chkFLD_PorDefecto"
        Me.chkFLD_PorDefecto.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        '
        'lblFLD_PorDefecto
        '
        resources.ApplyResources(Me.lblFLD_PorDefecto, "lblFLD_PorDefecto")
        Me.lblFLD_PorDefecto.Name = "lblFLD_PorDefecto"
        '
        'txtDiasParaPUE
        '
        resources.ApplyResources(Me.txtDiasParaPUE, "txtDiasParaPUE")
        Me.txtDiasParaPUE.Name = "txtDiasParaPUE"
        Me.txtDiasParaPUE.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDiasParaPUE.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.txtDiasParaPUE.Properties.Mask.EditMask = resources.GetString("txtDiasParaPUE.Properties.Mask.EditMask")
        Me.txtDiasParaPUE.Properties.Mask.MaskType = CType(resources.GetObject("txtDiasParaPUE.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtDiasParaPUE.Properties.ReadOnly = True
        '
        'sbtEditarDiasParaPUE
        '
        resources.ApplyResources(Me.sbtEditarDiasParaPUE, "sbtEditarDiasParaPUE")
        Me.sbtEditarDiasParaPUE.ImageIndex = 2
        Me.sbtEditarDiasParaPUE.ImageList = Me.imcBotones
        Me.sbtEditarDiasParaPUE.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtEditarDiasParaPUE.Name = "sbtEditarDiasParaPUE"
        '
        'lblDiasParaPUE
        '
        resources.ApplyResources(Me.lblDiasParaPUE, "lblDiasParaPUE")
        Me.lblDiasParaPUE.Name = "lblDiasParaPUE"
        '
        'frmADMIN_IndicesPUE
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblDiasParaPUE)
        Me.Controls.Add(Me.sbtEditarDiasParaPUE)
        Me.Controls.Add(Me.txtDiasParaPUE)
        Me.Controls.Add(Me.lblFLD_PorDefecto)
        Me.Controls.Add(Me.chkFLD_PorDefecto)
        Me.Controls.Add(Me.lblInformacion)
        Me.Controls.Add(Me.sbtPUE_Cancelar)
        Me.Controls.Add(Me.sbtPUE_Guardar)
        Me.Controls.Add(Me.sbtPUE_Eliminar)
        Me.Controls.Add(Me.sbtPUE_Editar)
        Me.Controls.Add(Me.sbtPUE_Nuevo)
        Me.Controls.Add(Me.lueFLD_IDAgrupacion_Subconsumo)
        Me.Controls.Add(Me.lueFLD_IDAgrupacion_General)
        Me.Controls.Add(Me.lblFLD_IDAgrupacion_Subconsumo)
        Me.Controls.Add(Me.lblFLD_IDAgrupacion_General)
        Me.Controls.Add(Me.txtFLD_NombrePUE)
        Me.Controls.Add(Me.lblFLD_NombrePUE)
        Me.Controls.Add(Me.grdIndices)
        Me.Controls.Add(Me.lblFLD_IDCliente)
        Me.Controls.Add(Me.lblFLD_IDPUE)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "frmADMIN_IndicesPUE"
        CType(Me.grdIndices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvIndices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riAgrupaciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.riPorDefecto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueFLD_IDAgrupacion_Subconsumo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueFLD_IDAgrupacion_General.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFLD_NombrePUE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkFLD_PorDefecto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDiasParaPUE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFLD_IDCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFLD_IDPUE As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdIndices As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvIndices As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDPUE As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDCliente As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNombrePUE As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAgrupacion_General As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAgrupacion_Subconsumo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents lueFLD_IDAgrupacion_Subconsumo As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lueFLD_IDAgrupacion_General As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblFLD_IDAgrupacion_Subconsumo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFLD_IDAgrupacion_General As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtFLD_NombrePUE As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblFLD_NombrePUE As DevExpress.XtraEditors.LabelControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents sbtPUE_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPUE_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPUE_Nuevo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents riAgrupaciones As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents sbtPUE_Guardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPUE_Cancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblInformacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkFLD_PorDefecto As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblFLD_PorDefecto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents colPorDefecto As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents riPorDefecto As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents txtDiasParaPUE As DevExpress.XtraEditors.TextEdit
    Friend WithEvents sbtEditarDiasParaPUE As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblDiasParaPUE As DevExpress.XtraEditors.LabelControl
End Class
