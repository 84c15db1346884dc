<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_GruposDeTarificacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_GruposDeTarificacion))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.grdDispositivos = New DevExpress.XtraGrid.GridControl()
        Me.grvDispositivos = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sbtDIS_Agregar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtDIS_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.grpSeleccion = New DevExpress.XtraEditors.GroupControl()
        Me.lblCliente = New DevExpress.XtraEditors.LabelControl()
        Me.lueClientes = New DevExpress.XtraEditors.LookUpEdit()
        Me.sbtCLIENTE_ReporteDeTarifas = New DevExpress.XtraEditors.SimpleButton()
        Me.grdGruposTarificacion = New DevExpress.XtraGrid.GridControl()
        Me.grvGruposTarificacion = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sbtGRUPO_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtGRUPO_Agregar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblGruposTarificacion = New DevExpress.XtraEditors.LabelControl()
        Me.lblCliente_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblID = New DevExpress.XtraEditors.LabelControl()
        Me.lblID_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDispositivosAfectados = New DevExpress.XtraEditors.LabelControl()
        Me.sbtTAR_IrATarifa = New DevExpress.XtraEditors.SimpleButton()
        Me.grdTarifas = New DevExpress.XtraGrid.GridControl()
        Me.grvTarifas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.lblTarifas = New DevExpress.XtraEditors.LabelControl()
        Me.sbtTAR_Tarifa = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtTAR_Agregar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtTAR_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.lblNombre_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.txtNombre = New DevExpress.XtraEditors.TextEdit()
        Me.lblObservaciones = New DevExpress.XtraEditors.LabelControl()
        Me.txtObservaciones = New DevExpress.XtraEditors.MemoEdit()
        Me.lblSeModificanDispositivos = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSeleccion.SuspendLayout()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGruposTarificacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvGruposTarificacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtObservaciones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = CType(resources.GetObject("lblTitulo.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.Name = "lblTitulo"
        '
        'grdDispositivos
        '
        resources.ApplyResources(Me.grdDispositivos, "grdDispositivos")
        Me.grdDispositivos.MainView = Me.grvDispositivos
        Me.grdDispositivos.Name = "grdDispositivos"
        Me.grdDispositivos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvDispositivos})
        '
        'grvDispositivos
        '
        Me.grvDispositivos.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvDispositivos.GridControl = Me.grdDispositivos
        Me.grvDispositivos.Name = "grvDispositivos"
        Me.grvDispositivos.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDispositivos.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvDispositivos.OptionsBehavior.Editable = False
        Me.grvDispositivos.OptionsBehavior.[ReadOnly] = True
        Me.grvDispositivos.OptionsCustomization.AllowColumnMoving = False
        Me.grvDispositivos.OptionsCustomization.AllowFilter = False
        Me.grvDispositivos.OptionsCustomization.AllowGroup = False
        Me.grvDispositivos.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvDispositivos.OptionsLayout.Columns.AddNewColumns = False
        Me.grvDispositivos.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvDispositivos.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvDispositivos.OptionsView.ColumnAutoWidth = False
        Me.grvDispositivos.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvDispositivos.OptionsView.ShowGroupPanel = False
        Me.grvDispositivos.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'sbtDIS_Agregar
        '
        resources.ApplyResources(Me.sbtDIS_Agregar, "sbtDIS_Agregar")
        Me.sbtDIS_Agregar.ImageIndex = 1
        Me.sbtDIS_Agregar.ImageList = Me.imcBotones
        Me.sbtDIS_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDIS_Agregar.Name = "sbtDIS_Agregar"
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
        Me.imcBotones.Images.SetKeyName(10, "Impresora.png")
        '
        'sbtDIS_Eliminar
        '
        resources.ApplyResources(Me.sbtDIS_Eliminar, "sbtDIS_Eliminar")
        Me.sbtDIS_Eliminar.ImageIndex = 2
        Me.sbtDIS_Eliminar.ImageList = Me.imcBotones
        Me.sbtDIS_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDIS_Eliminar.Name = "sbtDIS_Eliminar"
        '
        'sbtEditar
        '
        resources.ApplyResources(Me.sbtEditar, "sbtEditar")
        Me.sbtEditar.ImageIndex = 0
        Me.sbtEditar.ImageList = Me.imcBotones
        Me.sbtEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtEditar.Name = "sbtEditar"
        '
        'sbtGuardar
        '
        resources.ApplyResources(Me.sbtGuardar, "sbtGuardar")
        Me.sbtGuardar.ImageIndex = 5
        Me.sbtGuardar.ImageList = Me.imcBotones
        Me.sbtGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGuardar.Name = "sbtGuardar"
        '
        'sbtCancelar
        '
        resources.ApplyResources(Me.sbtCancelar, "sbtCancelar")
        Me.sbtCancelar.ImageIndex = 6
        Me.sbtCancelar.ImageList = Me.imcBotones
        Me.sbtCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCancelar.Name = "sbtCancelar"
        '
        'grpSeleccion
        '
        resources.ApplyResources(Me.grpSeleccion, "grpSeleccion")
        Me.grpSeleccion.Controls.Add(Me.lblCliente)
        Me.grpSeleccion.Controls.Add(Me.lueClientes)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_ReporteDeTarifas)
        Me.grpSeleccion.Controls.Add(Me.grdGruposTarificacion)
        Me.grpSeleccion.Controls.Add(Me.sbtGRUPO_Eliminar)
        Me.grpSeleccion.Controls.Add(Me.sbtGRUPO_Agregar)
        Me.grpSeleccion.Controls.Add(Me.lblGruposTarificacion)
        Me.grpSeleccion.Controls.Add(Me.lblCliente_Caption)
        Me.grpSeleccion.Name = "grpSeleccion"
        '
        'lblCliente
        '
        resources.ApplyResources(Me.lblCliente, "lblCliente")
        Me.lblCliente.Name = "lblCliente"
        '
        'lueClientes
        '
        resources.ApplyResources(Me.lueClientes, "lueClientes")
        Me.lueClientes.Name = "lueClientes"
        Me.lueClientes.Properties.AllowMouseWheel = False
        Me.lueClientes.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lueClientes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueClientes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueClientes.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns"), resources.GetString("lueClientes.Properties.Columns1"), CType(resources.GetObject("lueClientes.Properties.Columns2"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueClientes.Properties.Columns4"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns6"), resources.GetString("lueClientes.Properties.Columns7")), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns8"), resources.GetString("lueClientes.Properties.Columns9"), CType(resources.GetObject("lueClientes.Properties.Columns10"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns11"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueClientes.Properties.Columns12"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns13"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueClientes.Properties.Columns14"), resources.GetString("lueClientes.Properties.Columns15"), CType(resources.GetObject("lueClientes.Properties.Columns16"), Integer), CType(resources.GetObject("lueClientes.Properties.Columns17"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueClientes.Properties.Columns18"), Boolean), CType(resources.GetObject("lueClientes.Properties.Columns19"), DevExpress.Utils.HorzAlignment))})
        Me.lueClientes.Properties.DisplayMember = "Cliente"
        Me.lueClientes.Properties.EditValueChangedDelay = 200
        Me.lueClientes.Properties.HotTrackItems = False
        Me.lueClientes.Properties.ShowFooter = False
        Me.lueClientes.Properties.ShowHeader = False
        Me.lueClientes.Properties.ValueMember = "IDCliente"
        '
        'sbtCLIENTE_ReporteDeTarifas
        '
        resources.ApplyResources(Me.sbtCLIENTE_ReporteDeTarifas, "sbtCLIENTE_ReporteDeTarifas")
        Me.sbtCLIENTE_ReporteDeTarifas.ImageIndex = 10
        Me.sbtCLIENTE_ReporteDeTarifas.ImageList = Me.imcBotones
        Me.sbtCLIENTE_ReporteDeTarifas.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_ReporteDeTarifas.Name = "sbtCLIENTE_ReporteDeTarifas"
        '
        'grdGruposTarificacion
        '
        resources.ApplyResources(Me.grdGruposTarificacion, "grdGruposTarificacion")
        Me.grdGruposTarificacion.MainView = Me.grvGruposTarificacion
        Me.grdGruposTarificacion.Name = "grdGruposTarificacion"
        Me.grdGruposTarificacion.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvGruposTarificacion})
        '
        'grvGruposTarificacion
        '
        Me.grvGruposTarificacion.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvGruposTarificacion.GridControl = Me.grdGruposTarificacion
        Me.grvGruposTarificacion.Name = "grvGruposTarificacion"
        Me.grvGruposTarificacion.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvGruposTarificacion.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvGruposTarificacion.OptionsCustomization.AllowColumnMoving = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowFilter = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowGroup = False
        Me.grvGruposTarificacion.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvGruposTarificacion.OptionsLayout.Columns.AddNewColumns = False
        Me.grvGruposTarificacion.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvGruposTarificacion.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvGruposTarificacion.OptionsView.ShowGroupPanel = False
        Me.grvGruposTarificacion.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'sbtGRUPO_Eliminar
        '
        resources.ApplyResources(Me.sbtGRUPO_Eliminar, "sbtGRUPO_Eliminar")
        Me.sbtGRUPO_Eliminar.ImageIndex = 2
        Me.sbtGRUPO_Eliminar.ImageList = Me.imcBotones
        Me.sbtGRUPO_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGRUPO_Eliminar.Name = "sbtGRUPO_Eliminar"
        '
        'sbtGRUPO_Agregar
        '
        resources.ApplyResources(Me.sbtGRUPO_Agregar, "sbtGRUPO_Agregar")
        Me.sbtGRUPO_Agregar.ImageIndex = 1
        Me.sbtGRUPO_Agregar.ImageList = Me.imcBotones
        Me.sbtGRUPO_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGRUPO_Agregar.Name = "sbtGRUPO_Agregar"
        '
        'lblGruposTarificacion
        '
        resources.ApplyResources(Me.lblGruposTarificacion, "lblGruposTarificacion")
        Me.lblGruposTarificacion.Name = "lblGruposTarificacion"
        '
        'lblCliente_Caption
        '
        resources.ApplyResources(Me.lblCliente_Caption, "lblCliente_Caption")
        Me.lblCliente_Caption.Name = "lblCliente_Caption"
        '
        'lblID
        '
        Me.lblID.Appearance.Font = CType(resources.GetObject("lblID.Appearance.Font"), System.Drawing.Font)
        Me.lblID.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.Name = "lblID"
        '
        'lblID_Caption
        '
        Me.lblID_Caption.Appearance.Font = CType(resources.GetObject("lblID_Caption.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblID_Caption, "lblID_Caption")
        Me.lblID_Caption.Name = "lblID_Caption"
        '
        'lblDispositivosAfectados
        '
        resources.ApplyResources(Me.lblDispositivosAfectados, "lblDispositivosAfectados")
        Me.lblDispositivosAfectados.Name = "lblDispositivosAfectados"
        '
        'sbtTAR_IrATarifa
        '
        resources.ApplyResources(Me.sbtTAR_IrATarifa, "sbtTAR_IrATarifa")
        Me.sbtTAR_IrATarifa.Name = "sbtTAR_IrATarifa"
        '
        'grdTarifas
        '
        resources.ApplyResources(Me.grdTarifas, "grdTarifas")
        Me.grdTarifas.MainView = Me.grvTarifas
        Me.grdTarifas.Name = "grdTarifas"
        Me.grdTarifas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvTarifas})
        '
        'grvTarifas
        '
        Me.grvTarifas.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvTarifas.GridControl = Me.grdTarifas
        Me.grvTarifas.Name = "grvTarifas"
        Me.grvTarifas.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvTarifas.OptionsBehavior.Editable = False
        Me.grvTarifas.OptionsBehavior.[ReadOnly] = True
        Me.grvTarifas.OptionsCustomization.AllowColumnMoving = False
        Me.grvTarifas.OptionsCustomization.AllowColumnResizing = False
        Me.grvTarifas.OptionsCustomization.AllowFilter = False
        Me.grvTarifas.OptionsCustomization.AllowGroup = False
        Me.grvTarifas.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvTarifas.OptionsHint.ShowColumnHeaderHints = False
        Me.grvTarifas.OptionsLayout.Columns.AddNewColumns = False
        Me.grvTarifas.OptionsLayout.Columns.RemoveOldColumns = False
        Me.grvTarifas.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvTarifas.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvTarifas.OptionsView.ShowGroupPanel = False
        Me.grvTarifas.OptionsView.ShowVerticalLines = DevExpress.Utils.DefaultBoolean.[False]
        '
        'lblTarifas
        '
        resources.ApplyResources(Me.lblTarifas, "lblTarifas")
        Me.lblTarifas.Name = "lblTarifas"
        '
        'sbtTAR_Tarifa
        '
        resources.ApplyResources(Me.sbtTAR_Tarifa, "sbtTAR_Tarifa")
        Me.sbtTAR_Tarifa.Name = "sbtTAR_Tarifa"
        '
        'sbtTAR_Agregar
        '
        resources.ApplyResources(Me.sbtTAR_Agregar, "sbtTAR_Agregar")
        Me.sbtTAR_Agregar.ImageIndex = 1
        Me.sbtTAR_Agregar.ImageList = Me.imcBotones
        Me.sbtTAR_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTAR_Agregar.Name = "sbtTAR_Agregar"
        '
        'sbtTAR_Eliminar
        '
        resources.ApplyResources(Me.sbtTAR_Eliminar, "sbtTAR_Eliminar")
        Me.sbtTAR_Eliminar.ImageIndex = 2
        Me.sbtTAR_Eliminar.ImageList = Me.imcBotones
        Me.sbtTAR_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtTAR_Eliminar.Name = "sbtTAR_Eliminar"
        '
        'lblNombre_Caption
        '
        resources.ApplyResources(Me.lblNombre_Caption, "lblNombre_Caption")
        Me.lblNombre_Caption.Name = "lblNombre_Caption"
        '
        'txtNombre
        '
        resources.ApplyResources(Me.txtNombre, "txtNombre")
        Me.txtNombre.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Properties.ReadOnly = True
        '
        'lblObservaciones
        '
        resources.ApplyResources(Me.lblObservaciones, "lblObservaciones")
        Me.lblObservaciones.Name = "lblObservaciones"
        '
        'txtObservaciones
        '
        resources.ApplyResources(Me.txtObservaciones, "txtObservaciones")
        Me.txtObservaciones.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtObservaciones.Name = "txtObservaciones"
        '
        'lblSeModificanDispositivos
        '
        resources.ApplyResources(Me.lblSeModificanDispositivos, "lblSeModificanDispositivos")
        Me.lblSeModificanDispositivos.Appearance.Font = CType(resources.GetObject("lblSeModificanDispositivos.Appearance.Font"), System.Drawing.Font)
        Me.lblSeModificanDispositivos.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblSeModificanDispositivos.Name = "lblSeModificanDispositivos"
        '
        'frmADMIN_GruposDeTarificacion
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblSeModificanDispositivos)
        Me.Controls.Add(Me.txtObservaciones)
        Me.Controls.Add(Me.lblObservaciones)
        Me.Controls.Add(Me.lblNombre_Caption)
        Me.Controls.Add(Me.txtNombre)
        Me.Controls.Add(Me.sbtTAR_Agregar)
        Me.Controls.Add(Me.sbtTAR_Eliminar)
        Me.Controls.Add(Me.sbtTAR_Tarifa)
        Me.Controls.Add(Me.lblTarifas)
        Me.Controls.Add(Me.lblDispositivosAfectados)
        Me.Controls.Add(Me.sbtTAR_IrATarifa)
        Me.Controls.Add(Me.grdTarifas)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblID_Caption)
        Me.Controls.Add(Me.grpSeleccion)
        Me.Controls.Add(Me.sbtEditar)
        Me.Controls.Add(Me.sbtGuardar)
        Me.Controls.Add(Me.grdDispositivos)
        Me.Controls.Add(Me.sbtDIS_Agregar)
        Me.Controls.Add(Me.sbtDIS_Eliminar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.sbtCancelar)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "frmADMIN_GruposDeTarificacion"
        CType(Me.grdDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSeleccion.ResumeLayout(False)
        Me.grpSeleccion.PerformLayout()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGruposTarificacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvGruposTarificacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvTarifas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtObservaciones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdDispositivos As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvDispositivos As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sbtDIS_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtDIS_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents sbtEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpSeleccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents sbtGRUPO_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGRUPO_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblGruposTarificacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCliente_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdGruposTarificacion As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvGruposTarificacion As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblID_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDispositivosAfectados As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtCLIENTE_ReporteDeTarifas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTAR_IrATarifa As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grdTarifas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvTarifas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lblTarifas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtTAR_Tarifa As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTAR_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtTAR_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblNombre_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblObservaciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtObservaciones As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lueClientes As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblSeModificanDispositivos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCliente As DevExpress.XtraEditors.LabelControl
End Class
