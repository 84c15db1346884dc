<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_PeriodosDeRango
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
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_PeriodosDeRango))
Me.grpDatos = New DevExpress.XtraEditors.GroupControl()
Me.txtPrecio = New DevExpress.XtraEditors.TextEdit()
Me.lblPeriodo = New DevExpress.XtraEditors.LabelControl()
Me.lblPreciosPorPeriodo = New DevExpress.XtraEditors.LabelControl()
Me.sbtPrecios_Guardar = New DevExpress.XtraEditors.SimpleButton()
Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
Me.grdTAR_Precios = New DevExpress.XtraGrid.GridControl()
Me.grvTAR_Precios = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colPer_IDPeriodo_Precio = New DevExpress.XtraGrid.Columns.GridColumn()
Me.colNombrePeriodo = New DevExpress.XtraGrid.Columns.GridColumn()
Me.colPer_Precio = New DevExpress.XtraGrid.Columns.GridColumn()
Me.sbtPrecios_Editar = New DevExpress.XtraEditors.SimpleButton()
Me.grdTAR_Periodos = New DevExpress.XtraGrid.GridControl()
Me.grvTAR_Periodos = New DevExpress.XtraGrid.Views.Grid.GridView()
Me.colTAR_PER_IDRango_Periodo = New DevExpress.XtraGrid.Columns.GridColumn()
Me.colTAR_PER_Nombre = New DevExpress.XtraGrid.Columns.GridColumn()
Me.colTAR_PER_Desde = New DevExpress.XtraGrid.Columns.GridColumn()
Me.lblTAR_RND_PER_PeriodosHorarios = New DevExpress.XtraEditors.LabelControl()
Me.chkAplicarEnFestivos = New DevExpress.XtraEditors.CheckEdit()
Me.chkD = New DevExpress.XtraEditors.CheckEdit()
Me.chkS = New DevExpress.XtraEditors.CheckEdit()
Me.chkV = New DevExpress.XtraEditors.CheckEdit()
Me.chkJ = New DevExpress.XtraEditors.CheckEdit()
Me.chkX = New DevExpress.XtraEditors.CheckEdit()
Me.chkM = New DevExpress.XtraEditors.CheckEdit()
Me.chkL = New DevExpress.XtraEditors.CheckEdit()
Me.lblTAR_RND_Periodos = New DevExpress.XtraEditors.LabelControl()
Me.sbtPrecios_Cancelar = New DevExpress.XtraEditors.SimpleButton()
Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
Me.lblIDPeriodo_Precio = New DevExpress.XtraEditors.LabelControl()
CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).BeginInit()
Me.grpDatos.SuspendLayout()
CType(Me.txtPrecio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.grdTAR_Precios, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.grvTAR_Precios, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.grdTAR_Periodos, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.grvTAR_Periodos, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkAplicarEnFestivos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkV.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkX.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkM.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.chkL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'grpDatos
'
Me.grpDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
Me.grpDatos.Controls.Add(Me.txtPrecio)
Me.grpDatos.Controls.Add(Me.lblPeriodo)
Me.grpDatos.Controls.Add(Me.lblPreciosPorPeriodo)
Me.grpDatos.Controls.Add(Me.sbtPrecios_Guardar)
Me.grpDatos.Controls.Add(Me.grdTAR_Precios)
Me.grpDatos.Controls.Add(Me.sbtPrecios_Editar)
Me.grpDatos.Controls.Add(Me.grdTAR_Periodos)
Me.grpDatos.Controls.Add(Me.lblTAR_RND_PER_PeriodosHorarios)
Me.grpDatos.Controls.Add(Me.chkAplicarEnFestivos)
Me.grpDatos.Controls.Add(Me.chkD)
Me.grpDatos.Controls.Add(Me.chkS)
Me.grpDatos.Controls.Add(Me.chkV)
Me.grpDatos.Controls.Add(Me.chkJ)
Me.grpDatos.Controls.Add(Me.chkX)
Me.grpDatos.Controls.Add(Me.chkM)
Me.grpDatos.Controls.Add(Me.chkL)
Me.grpDatos.Controls.Add(Me.lblTAR_RND_Periodos)
Me.grpDatos.Controls.Add(Me.sbtPrecios_Cancelar)
Me.grpDatos.Location = New System.Drawing.Point(12, 43)
Me.grpDatos.Name = "grpDatos"
Me.grpDatos.Size = New System.Drawing.Size(664, 330)
Me.grpDatos.TabIndex = 1
Me.grpDatos.Text = "Datos"
'
'txtPrecio
'
Me.txtPrecio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.txtPrecio.EditValue = "0,00000000"
Me.txtPrecio.Location = New System.Drawing.Point(443, 297)
Me.txtPrecio.Name = "txtPrecio"
Me.txtPrecio.Properties.Appearance.Options.UseTextOptions = True
Me.txtPrecio.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
Me.txtPrecio.Properties.Mask.BeepOnError = True
Me.txtPrecio.Properties.Mask.EditMask = "n8"
Me.txtPrecio.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
Me.txtPrecio.Size = New System.Drawing.Size(86, 20)
Me.txtPrecio.TabIndex = 70
Me.txtPrecio.Visible = False
'
'lblPeriodo
'
Me.lblPeriodo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lblPeriodo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPeriodo.AutoEllipsis = True
Me.lblPeriodo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
Me.lblPeriodo.Location = New System.Drawing.Point(352, 300)
Me.lblPeriodo.Name = "lblPeriodo"
Me.lblPeriodo.Size = New System.Drawing.Size(85, 13)
Me.lblPeriodo.TabIndex = 69
Me.lblPeriodo.Text = "--"
Me.lblPeriodo.Visible = False
'
'lblPreciosPorPeriodo
'
Me.lblPreciosPorPeriodo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lblPreciosPorPeriodo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblPreciosPorPeriodo.Location = New System.Drawing.Point(351, 86)
Me.lblPreciosPorPeriodo.Name = "lblPreciosPorPeriodo"
Me.lblPreciosPorPeriodo.Size = New System.Drawing.Size(96, 13)
Me.lblPreciosPorPeriodo.TabIndex = 67
Me.lblPreciosPorPeriodo.Text = "Precios por Periodo:"
'
'sbtPrecios_Guardar
'
Me.sbtPrecios_Guardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.sbtPrecios_Guardar.ImageIndex = 5
Me.sbtPrecios_Guardar.ImageList = Me.imcBotones
Me.sbtPrecios_Guardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
Me.sbtPrecios_Guardar.Location = New System.Drawing.Point(565, 297)
Me.sbtPrecios_Guardar.Name = "sbtPrecios_Guardar"
Me.sbtPrecios_Guardar.Size = New System.Drawing.Size(37, 23)
Me.sbtPrecios_Guardar.TabIndex = 65
Me.sbtPrecios_Guardar.ToolTip = "Guardar"
Me.sbtPrecios_Guardar.Visible = False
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
Me.imcBotones.Images.SetKeyName(8, "Refresh.png")
Me.imcBotones.Images.SetKeyName(9, "Ojo.png")
Me.imcBotones.Images.SetKeyName(10, "Close.png")
'
'grdTAR_Precios
'
Me.grdTAR_Precios.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.grdTAR_Precios.Location = New System.Drawing.Point(351, 105)
Me.grdTAR_Precios.MainView = Me.grvTAR_Precios
Me.grdTAR_Precios.Name = "grdTAR_Precios"
Me.grdTAR_Precios.Size = New System.Drawing.Size(294, 186)
Me.grdTAR_Precios.TabIndex = 64
Me.grdTAR_Precios.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTAR_Precios})
'
'grvTAR_Precios
'
Me.grvTAR_Precios.Appearance.Empty.BackColor = System.Drawing.SystemColors.Info
Me.grvTAR_Precios.Appearance.Empty.Options.UseBackColor = True
Me.grvTAR_Precios.Appearance.FocusedRow.BackColor = System.Drawing.SystemColors.MenuHighlight
Me.grvTAR_Precios.Appearance.FocusedRow.ForeColor = System.Drawing.SystemColors.HighlightText
Me.grvTAR_Precios.Appearance.FocusedRow.Options.UseBackColor = True
Me.grvTAR_Precios.Appearance.FocusedRow.Options.UseForeColor = True
Me.grvTAR_Precios.Appearance.Preview.BackColor = System.Drawing.SystemColors.Info
Me.grvTAR_Precios.Appearance.Preview.ForeColor = System.Drawing.SystemColors.ControlDarkDark
Me.grvTAR_Precios.Appearance.Preview.Options.UseBackColor = True
Me.grvTAR_Precios.Appearance.Preview.Options.UseForeColor = True
Me.grvTAR_Precios.Appearance.Row.BackColor = System.Drawing.SystemColors.Info
Me.grvTAR_Precios.Appearance.Row.ForeColor = System.Drawing.SystemColors.InfoText
Me.grvTAR_Precios.Appearance.Row.Options.UseBackColor = True
Me.grvTAR_Precios.Appearance.Row.Options.UseForeColor = True
Me.grvTAR_Precios.Appearance.TopNewRow.BackColor = System.Drawing.SystemColors.Info
Me.grvTAR_Precios.Appearance.TopNewRow.Options.UseBackColor = True
Me.grvTAR_Precios.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colPer_IDPeriodo_Precio, Me.colNombrePeriodo, Me.colPer_Precio})
Me.grvTAR_Precios.GridControl = Me.grdTAR_Precios
Me.grvTAR_Precios.Name = "grvTAR_Precios"
Me.grvTAR_Precios.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
Me.grvTAR_Precios.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
Me.grvTAR_Precios.OptionsCustomization.AllowColumnMoving = False
Me.grvTAR_Precios.OptionsCustomization.AllowColumnResizing = False
Me.grvTAR_Precios.OptionsCustomization.AllowFilter = False
Me.grvTAR_Precios.OptionsCustomization.AllowGroup = False
Me.grvTAR_Precios.OptionsCustomization.AllowQuickHideColumns = False
Me.grvTAR_Precios.OptionsCustomization.AllowSort = False
Me.grvTAR_Precios.OptionsHint.ShowColumnHeaderHints = False
Me.grvTAR_Precios.OptionsLayout.Columns.AddNewColumns = False
Me.grvTAR_Precios.OptionsLayout.Columns.RemoveOldColumns = False
Me.grvTAR_Precios.OptionsSelection.EnableAppearanceFocusedCell = False
Me.grvTAR_Precios.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
Me.grvTAR_Precios.OptionsView.ShowGroupPanel = False
Me.grvTAR_Precios.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
'
'colPer_IDPeriodo_Precio
'
Me.colPer_IDPeriodo_Precio.Caption = "IDPeriodo_Precio"
Me.colPer_IDPeriodo_Precio.FieldName = "IDPeriodo_Precio"
Me.colPer_IDPeriodo_Precio.Name = "colPer_IDPeriodo_Precio"
'
'colNombrePeriodo
'
Me.colNombrePeriodo.Caption = "Periodo"
Me.colNombrePeriodo.FieldName = "NombrePeriodo"
Me.colNombrePeriodo.Name = "colNombrePeriodo"
Me.colNombrePeriodo.OptionsColumn.AllowEdit = False
Me.colNombrePeriodo.OptionsColumn.AllowFocus = False
Me.colNombrePeriodo.OptionsColumn.ReadOnly = True
Me.colNombrePeriodo.Visible = True
Me.colNombrePeriodo.VisibleIndex = 0
Me.colNombrePeriodo.Width = 202
'
'colPer_Precio
'
Me.colPer_Precio.Caption = "Precio"
Me.colPer_Precio.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
Me.colPer_Precio.FieldName = "Precio"
Me.colPer_Precio.Name = "colPer_Precio"
Me.colPer_Precio.OptionsColumn.AllowEdit = False
Me.colPer_Precio.OptionsColumn.AllowFocus = False
Me.colPer_Precio.OptionsColumn.ReadOnly = True
Me.colPer_Precio.Visible = True
Me.colPer_Precio.VisibleIndex = 1
'
'sbtPrecios_Editar
'
Me.sbtPrecios_Editar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.sbtPrecios_Editar.ImageIndex = 0
Me.sbtPrecios_Editar.ImageList = Me.imcBotones
Me.sbtPrecios_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
Me.sbtPrecios_Editar.Location = New System.Drawing.Point(608, 297)
Me.sbtPrecios_Editar.Name = "sbtPrecios_Editar"
Me.sbtPrecios_Editar.Size = New System.Drawing.Size(37, 23)
Me.sbtPrecios_Editar.TabIndex = 63
Me.sbtPrecios_Editar.ToolTip = "Editar"
'
'grdTAR_Periodos
'
Me.grdTAR_Periodos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.grdTAR_Periodos.Location = New System.Drawing.Point(21, 105)
Me.grdTAR_Periodos.MainView = Me.grvTAR_Periodos
Me.grdTAR_Periodos.Name = "grdTAR_Periodos"
Me.grdTAR_Periodos.Size = New System.Drawing.Size(294, 215)
Me.grdTAR_Periodos.TabIndex = 55
Me.grdTAR_Periodos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTAR_Periodos})
'
'grvTAR_Periodos
'
Me.grvTAR_Periodos.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colTAR_PER_IDRango_Periodo, Me.colTAR_PER_Nombre, Me.colTAR_PER_Desde})
Me.grvTAR_Periodos.GridControl = Me.grdTAR_Periodos
Me.grvTAR_Periodos.Name = "grvTAR_Periodos"
Me.grvTAR_Periodos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
Me.grvTAR_Periodos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
Me.grvTAR_Periodos.OptionsCustomization.AllowColumnMoving = False
Me.grvTAR_Periodos.OptionsCustomization.AllowColumnResizing = False
Me.grvTAR_Periodos.OptionsCustomization.AllowFilter = False
Me.grvTAR_Periodos.OptionsCustomization.AllowGroup = False
Me.grvTAR_Periodos.OptionsCustomization.AllowQuickHideColumns = False
Me.grvTAR_Periodos.OptionsCustomization.AllowSort = False
Me.grvTAR_Periodos.OptionsHint.ShowColumnHeaderHints = False
Me.grvTAR_Periodos.OptionsLayout.Columns.AddNewColumns = False
Me.grvTAR_Periodos.OptionsLayout.Columns.RemoveOldColumns = False
Me.grvTAR_Periodos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
Me.grvTAR_Periodos.OptionsView.ShowGroupPanel = False
Me.grvTAR_Periodos.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
'
'colTAR_PER_IDRango_Periodo
'
Me.colTAR_PER_IDRango_Periodo.Caption = "IDRango_Periodo"
Me.colTAR_PER_IDRango_Periodo.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
Me.colTAR_PER_IDRango_Periodo.FieldName = "IDRango_Periodo"
Me.colTAR_PER_IDRango_Periodo.Name = "colTAR_PER_IDRango_Periodo"
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowEdit = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowFocus = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowIncrementalSearch = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowMove = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowShowHide = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowSize = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.FixedWidth = True
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ReadOnly = True
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ShowCaption = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.ShowInCustomizationForm = False
Me.colTAR_PER_IDRango_Periodo.OptionsColumn.TabStop = False
Me.colTAR_PER_IDRango_Periodo.Width = 80
'
'colTAR_PER_Nombre
'
Me.colTAR_PER_Nombre.Caption = "Periodo"
Me.colTAR_PER_Nombre.FieldName = "NombrePeriodo"
Me.colTAR_PER_Nombre.Name = "colTAR_PER_Nombre"
Me.colTAR_PER_Nombre.OptionsColumn.AllowEdit = False
Me.colTAR_PER_Nombre.OptionsColumn.AllowFocus = False
Me.colTAR_PER_Nombre.OptionsColumn.ReadOnly = True
Me.colTAR_PER_Nombre.Visible = True
Me.colTAR_PER_Nombre.VisibleIndex = 0
Me.colTAR_PER_Nombre.Width = 202
'
'colTAR_PER_Desde
'
Me.colTAR_PER_Desde.Caption = "Inicio"
Me.colTAR_PER_Desde.DisplayFormat.FormatString = "HH:mm"
Me.colTAR_PER_Desde.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
Me.colTAR_PER_Desde.FieldName = "HoraDesde"
Me.colTAR_PER_Desde.Name = "colTAR_PER_Desde"
Me.colTAR_PER_Desde.OptionsColumn.AllowFocus = False
Me.colTAR_PER_Desde.OptionsColumn.FixedWidth = True
Me.colTAR_PER_Desde.OptionsColumn.ReadOnly = True
Me.colTAR_PER_Desde.Visible = True
Me.colTAR_PER_Desde.VisibleIndex = 1
Me.colTAR_PER_Desde.Width = 85
'
'lblTAR_RND_PER_PeriodosHorarios
'
Me.lblTAR_RND_PER_PeriodosHorarios.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTAR_RND_PER_PeriodosHorarios.Location = New System.Drawing.Point(21, 86)
Me.lblTAR_RND_PER_PeriodosHorarios.Name = "lblTAR_RND_PER_PeriodosHorarios"
Me.lblTAR_RND_PER_PeriodosHorarios.Size = New System.Drawing.Size(84, 13)
Me.lblTAR_RND_PER_PeriodosHorarios.TabIndex = 54
Me.lblTAR_RND_PER_PeriodosHorarios.Text = "Periodos Horarios"
'
'chkAplicarEnFestivos
'
Me.chkAplicarEnFestivos.Location = New System.Drawing.Point(523, 45)
Me.chkAplicarEnFestivos.Name = "chkAplicarEnFestivos"
Me.chkAplicarEnFestivos.Properties.AutoWidth = True
Me.chkAplicarEnFestivos.Properties.Caption = "Aplicar en festivos"
Me.chkAplicarEnFestivos.Properties.ReadOnly = True
Me.chkAplicarEnFestivos.Size = New System.Drawing.Size(110, 19)
Me.chkAplicarEnFestivos.TabIndex = 52
'
'chkD
'
Me.chkD.Location = New System.Drawing.Point(451, 45)
Me.chkD.Name = "chkD"
Me.chkD.Properties.AutoWidth = True
Me.chkD.Properties.Caption = "Domingo"
Me.chkD.Properties.ReadOnly = True
Me.chkD.Size = New System.Drawing.Size(63, 19)
Me.chkD.TabIndex = 51
'
'chkS
'
Me.chkS.Location = New System.Drawing.Point(379, 45)
Me.chkS.Name = "chkS"
Me.chkS.Properties.AutoWidth = True
Me.chkS.Properties.Caption = "Sábado"
Me.chkS.Properties.ReadOnly = True
Me.chkS.Size = New System.Drawing.Size(58, 19)
Me.chkS.TabIndex = 50
'
'chkV
'
Me.chkV.Location = New System.Drawing.Point(307, 45)
Me.chkV.Name = "chkV"
Me.chkV.Properties.AutoWidth = True
Me.chkV.Properties.Caption = "Viernes"
Me.chkV.Properties.ReadOnly = True
Me.chkV.Size = New System.Drawing.Size(57, 19)
Me.chkV.TabIndex = 49
'
'chkJ
'
Me.chkJ.Location = New System.Drawing.Point(235, 45)
Me.chkJ.Name = "chkJ"
Me.chkJ.Properties.AutoWidth = True
Me.chkJ.Properties.Caption = "Jueves"
Me.chkJ.Properties.ReadOnly = True
Me.chkJ.Size = New System.Drawing.Size(56, 19)
Me.chkJ.TabIndex = 48
'
'chkX
'
Me.chkX.Location = New System.Drawing.Point(163, 45)
Me.chkX.Name = "chkX"
Me.chkX.Properties.AutoWidth = True
Me.chkX.Properties.Caption = "Miércoles"
Me.chkX.Properties.ReadOnly = True
Me.chkX.Size = New System.Drawing.Size(66, 19)
Me.chkX.TabIndex = 47
'
'chkM
'
Me.chkM.Location = New System.Drawing.Point(91, 45)
Me.chkM.Name = "chkM"
Me.chkM.Properties.AutoWidth = True
Me.chkM.Properties.Caption = "Martes"
Me.chkM.Properties.ReadOnly = True
Me.chkM.Size = New System.Drawing.Size(55, 19)
Me.chkM.TabIndex = 46
'
'chkL
'
Me.chkL.Location = New System.Drawing.Point(19, 45)
Me.chkL.Name = "chkL"
Me.chkL.Properties.AutoWidth = True
Me.chkL.Properties.Caption = "Lunes"
Me.chkL.Properties.ReadOnly = True
Me.chkL.Size = New System.Drawing.Size(50, 19)
Me.chkL.TabIndex = 45
'
'lblTAR_RND_Periodos
'
Me.lblTAR_RND_Periodos.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
Me.lblTAR_RND_Periodos.Location = New System.Drawing.Point(12, 34)
Me.lblTAR_RND_Periodos.Name = "lblTAR_RND_Periodos"
Me.lblTAR_RND_Periodos.Size = New System.Drawing.Size(96, 13)
Me.lblTAR_RND_Periodos.TabIndex = 36
Me.lblTAR_RND_Periodos.Text = "Rango de fechas:"
'
'sbtPrecios_Cancelar
'
Me.sbtPrecios_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.sbtPrecios_Cancelar.ImageIndex = 6
Me.sbtPrecios_Cancelar.ImageList = Me.imcBotones
Me.sbtPrecios_Cancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
Me.sbtPrecios_Cancelar.Location = New System.Drawing.Point(608, 297)
Me.sbtPrecios_Cancelar.Name = "sbtPrecios_Cancelar"
Me.sbtPrecios_Cancelar.Size = New System.Drawing.Size(37, 23)
Me.sbtPrecios_Cancelar.TabIndex = 66
Me.sbtPrecios_Cancelar.ToolTip = "Guardar"
Me.sbtPrecios_Cancelar.Visible = False
'
'lblTitulo
'
Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblTitulo.AutoEllipsis = True
Me.lblTitulo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
Me.lblTitulo.Name = "lblTitulo"
Me.lblTitulo.Size = New System.Drawing.Size(664, 25)
Me.lblTitulo.TabIndex = 0
Me.lblTitulo.Text = "Periodos del Rango de Fechas"
'
'lblIDPeriodo_Precio
'
Me.lblIDPeriodo_Precio.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lblIDPeriodo_Precio.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.lblIDPeriodo_Precio.Location = New System.Drawing.Point(489, 19)
Me.lblIDPeriodo_Precio.Name = "lblIDPeriodo_Precio"
Me.lblIDPeriodo_Precio.Size = New System.Drawing.Size(82, 13)
Me.lblIDPeriodo_Precio.TabIndex = 71
Me.lblIDPeriodo_Precio.Text = "IDPeriodo_Precio"
Me.lblIDPeriodo_Precio.Visible = False
'
'frmADMIN_PeriodosDeRango
'
Me.ClientSize = New System.Drawing.Size(688, 385)
Me.Controls.Add(Me.lblIDPeriodo_Precio)
Me.Controls.Add(Me.lblTitulo)
Me.Controls.Add(Me.grpDatos)
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.KeyPreview = True
Me.LookAndFeel.SkinName = "Sharp Plus"
Me.LookAndFeel.UseDefaultLookAndFeel = False
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.MinimumSize = New System.Drawing.Size(694, 413)
Me.Name = "frmADMIN_PeriodosDeRango"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Periodos"
CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).EndInit()
Me.grpDatos.ResumeLayout(False)
Me.grpDatos.PerformLayout()
CType(Me.txtPrecio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.grdTAR_Precios, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.grvTAR_Precios, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.grdTAR_Periodos, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.grvTAR_Periodos, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkAplicarEnFestivos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkV.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkX.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkM.Properties, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.chkL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents grpDatos As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTAR_RND_Periodos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkAplicarEnFestivos As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkD As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkS As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkV As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkJ As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkX As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkM As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkL As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblTAR_RND_PER_PeriodosHorarios As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdTAR_Periodos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTAR_Periodos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colTAR_PER_IDRango_Periodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTAR_PER_Nombre As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTAR_PER_Desde As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents sbtPrecios_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdTAR_Precios As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTAR_Precios As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colNombrePeriodo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPer_IDPeriodo_Precio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colPer_Precio As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents sbtPrecios_Guardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtPrecios_Cancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents txtPrecio As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPeriodo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPreciosPorPeriodo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIDPeriodo_Precio As DevExpress.XtraEditors.LabelControl
End Class
