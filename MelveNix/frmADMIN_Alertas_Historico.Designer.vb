<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Alertas_Historico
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Alertas_Historico))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.grpFiltro = New DevExpress.XtraEditors.GroupControl()
        Me.btnAplicarFiltro = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblDia_Hasta = New DevExpress.XtraEditors.LabelControl()
        Me.dtpFechaFin = New DevExpress.XtraEditors.DateEdit()
        Me.lblDia_Desde = New DevExpress.XtraEditors.LabelControl()
        Me.dtpFechaInicio = New DevExpress.XtraEditors.DateEdit()
        Me.cmbAlertas = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.rdbFiltrarAlerta = New System.Windows.Forms.RadioButton()
        Me.rdbMostrarTodos = New System.Windows.Forms.RadioButton()
        Me.lblAlertas = New DevExpress.XtraEditors.LabelControl()
        Me.lblAcciones = New DevExpress.XtraEditors.LabelControl()
        Me.grdAlertas = New DevExpress.XtraGrid.GridControl()
        Me.grvAlertas = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDAlertaHistorico = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colFechaHora = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colVariable = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colExceso = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colValorAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.grdAcciones = New DevExpress.XtraGrid.GridControl()
        Me.grvAcciones = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colDescripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colCorreos = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTelefonos = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.grpFiltro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFiltro.SuspendLayout()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaFin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAlertas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(170, 18)
        Me.lblTitulo.TabIndex = 8
        Me.lblTitulo.Text = "Histórico de Alertas"
        '
        'grpFiltro
        '
        Me.grpFiltro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFiltro.Controls.Add(Me.btnAplicarFiltro)
        Me.grpFiltro.Controls.Add(Me.lblDia_Hasta)
        Me.grpFiltro.Controls.Add(Me.dtpFechaFin)
        Me.grpFiltro.Controls.Add(Me.lblDia_Desde)
        Me.grpFiltro.Controls.Add(Me.dtpFechaInicio)
        Me.grpFiltro.Location = New System.Drawing.Point(12, 38)
        Me.grpFiltro.Name = "grpFiltro"
        Me.grpFiltro.Size = New System.Drawing.Size(478, 55)
        Me.grpFiltro.TabIndex = 13
        Me.grpFiltro.Text = "Filtro"
        '
        'btnAplicarFiltro
        '
        Me.btnAplicarFiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAplicarFiltro.ImageIndex = 0
        Me.btnAplicarFiltro.ImageList = Me.imcBotones
        Me.btnAplicarFiltro.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnAplicarFiltro.Location = New System.Drawing.Point(436, 26)
        Me.btnAplicarFiltro.Name = "btnAplicarFiltro"
        Me.btnAplicarFiltro.Size = New System.Drawing.Size(37, 23)
        Me.btnAplicarFiltro.TabIndex = 14
        Me.btnAplicarFiltro.ToolTip = "Aplicar filtro"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Filter.png")
        '
        'lblDia_Hasta
        '
        Me.lblDia_Hasta.Location = New System.Drawing.Point(241, 32)
        Me.lblDia_Hasta.Name = "lblDia_Hasta"
        Me.lblDia_Hasta.Size = New System.Drawing.Size(38, 13)
        Me.lblDia_Hasta.TabIndex = 11
        Me.lblDia_Hasta.Text = "Y el día:"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.EditValue = Nothing
        Me.dtpFechaFin.Location = New System.Drawing.Point(299, 28)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaFin.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaFin.Size = New System.Drawing.Size(131, 20)
        Me.dtpFechaFin.TabIndex = 12
        '
        'lblDia_Desde
        '
        Me.lblDia_Desde.Location = New System.Drawing.Point(8, 32)
        Me.lblDia_Desde.Name = "lblDia_Desde"
        Me.lblDia_Desde.Size = New System.Drawing.Size(58, 13)
        Me.lblDia_Desde.TabIndex = 9
        Me.lblDia_Desde.Text = "Entre el día:"
        '
        'dtpFechaInicio
        '
        Me.dtpFechaInicio.EditValue = Nothing
        Me.dtpFechaInicio.Location = New System.Drawing.Point(99, 28)
        Me.dtpFechaInicio.Name = "dtpFechaInicio"
        Me.dtpFechaInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaInicio.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaInicio.Size = New System.Drawing.Size(131, 20)
        Me.dtpFechaInicio.TabIndex = 10
        '
        'cmbAlertas
        '
        Me.cmbAlertas.Enabled = False
        Me.cmbAlertas.Location = New System.Drawing.Point(333, 13)
        Me.cmbAlertas.Name = "cmbAlertas"
        Me.cmbAlertas.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbAlertas.Properties.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbAlertas.Size = New System.Drawing.Size(212, 20)
        Me.cmbAlertas.TabIndex = 14
        Me.cmbAlertas.Visible = False
        '
        'rdbFiltrarAlerta
        '
        Me.rdbFiltrarAlerta.AutoSize = True
        Me.rdbFiltrarAlerta.Location = New System.Drawing.Point(254, 15)
        Me.rdbFiltrarAlerta.Name = "rdbFiltrarAlerta"
        Me.rdbFiltrarAlerta.Size = New System.Drawing.Size(76, 17)
        Me.rdbFiltrarAlerta.TabIndex = 17
        Me.rdbFiltrarAlerta.Text = "Filtrar por:"
        Me.rdbFiltrarAlerta.UseVisualStyleBackColor = True
        Me.rdbFiltrarAlerta.Visible = False
        '
        'rdbMostrarTodos
        '
        Me.rdbMostrarTodos.AutoSize = True
        Me.rdbMostrarTodos.Checked = True
        Me.rdbMostrarTodos.Location = New System.Drawing.Point(253, 2)
        Me.rdbMostrarTodos.Name = "rdbMostrarTodos"
        Me.rdbMostrarTodos.Size = New System.Drawing.Size(92, 17)
        Me.rdbMostrarTodos.TabIndex = 16
        Me.rdbMostrarTodos.TabStop = True
        Me.rdbMostrarTodos.Text = "Mostrar todas"
        Me.rdbMostrarTodos.UseVisualStyleBackColor = True
        Me.rdbMostrarTodos.Visible = False
        '
        'lblAlertas
        '
        Me.lblAlertas.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblAlertas.Location = New System.Drawing.Point(12, 99)
        Me.lblAlertas.Name = "lblAlertas"
        Me.lblAlertas.Size = New System.Drawing.Size(48, 16)
        Me.lblAlertas.TabIndex = 63
        Me.lblAlertas.Text = "Alertas"
        '
        'lblAcciones
        '
        Me.lblAcciones.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblAcciones.Location = New System.Drawing.Point(12, 287)
        Me.lblAcciones.Name = "lblAcciones"
        Me.lblAcciones.Size = New System.Drawing.Size(58, 16)
        Me.lblAcciones.TabIndex = 64
        Me.lblAcciones.Text = "Acciones"
        '
        'grdAlertas
        '
        Me.grdAlertas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAlertas.Location = New System.Drawing.Point(12, 121)
        Me.grdAlertas.MainView = Me.grvAlertas
        Me.grdAlertas.Name = "grdAlertas"
        Me.grdAlertas.Size = New System.Drawing.Size(478, 160)
        Me.grdAlertas.TabIndex = 65
        Me.grdAlertas.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAlertas})
        '
        'grvAlertas
        '
        Me.grvAlertas.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDAlertaHistorico, Me.colIDAlerta, Me.colFechaHora, Me.colVariable, Me.colExceso, Me.colValorAlerta})
        Me.grvAlertas.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvAlertas.GridControl = Me.grdAlertas
        Me.grvAlertas.Name = "grvAlertas"
        Me.grvAlertas.OptionsBehavior.Editable = False
        Me.grvAlertas.OptionsCustomization.AllowFilter = False
        Me.grvAlertas.OptionsCustomization.AllowGroup = False
        Me.grvAlertas.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvAlertas.OptionsView.ShowGroupPanel = False
        '
        'colIDAlertaHistorico
        '
        Me.colIDAlertaHistorico.FieldName = "IDAlertaHistorico"
        Me.colIDAlertaHistorico.Name = "colIDAlertaHistorico"
        '
        'colIDAlerta
        '
        Me.colIDAlerta.FieldName = "IDAlerta"
        Me.colIDAlerta.Name = "colIDAlerta"
        '
        'colFechaHora
        '
        Me.colFechaHora.Caption = "Fecha"
        Me.colFechaHora.FieldName = "FechaHora"
        Me.colFechaHora.Name = "colFechaHora"
        Me.colFechaHora.OptionsColumn.AllowSize = False
        Me.colFechaHora.OptionsColumn.FixedWidth = True
        Me.colFechaHora.Visible = True
        Me.colFechaHora.VisibleIndex = 0
        Me.colFechaHora.Width = 120
        '
        'colVariable
        '
        Me.colVariable.Caption = "Variable"
        Me.colVariable.FieldName = "Variable"
        Me.colVariable.Name = "colVariable"
        Me.colVariable.Visible = True
        Me.colVariable.VisibleIndex = 1
        Me.colVariable.Width = 296
        '
        'colExceso
        '
        Me.colExceso.Caption = "Superior"
        Me.colExceso.FieldName = "Exceso"
        Me.colExceso.Name = "colExceso"
        Me.colExceso.OptionsColumn.FixedWidth = True
        Me.colExceso.Visible = True
        Me.colExceso.VisibleIndex = 2
        '
        'colValorAlerta
        '
        Me.colValorAlerta.Caption = "Valor"
        Me.colValorAlerta.FieldName = "ValorAlerta"
        Me.colValorAlerta.Name = "colValorAlerta"
        Me.colValorAlerta.OptionsColumn.FixedWidth = True
        Me.colValorAlerta.Visible = True
        Me.colValorAlerta.VisibleIndex = 3
        Me.colValorAlerta.Width = 120
        '
        'grdAcciones
        '
        Me.grdAcciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAcciones.Location = New System.Drawing.Point(12, 309)
        Me.grdAcciones.MainView = Me.grvAcciones
        Me.grdAcciones.Name = "grdAcciones"
        Me.grdAcciones.Size = New System.Drawing.Size(478, 92)
        Me.grdAcciones.TabIndex = 66
        Me.grdAcciones.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAcciones})
        '
        'grvAcciones
        '
        Me.grvAcciones.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colDescripcion, Me.colCorreos, Me.colTelefonos})
        Me.grvAcciones.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvAcciones.GridControl = Me.grdAcciones
        Me.grvAcciones.Name = "grvAcciones"
        Me.grvAcciones.OptionsBehavior.Editable = False
        Me.grvAcciones.OptionsCustomization.AllowFilter = False
        Me.grvAcciones.OptionsCustomization.AllowGroup = False
        Me.grvAcciones.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvAcciones.OptionsView.ShowGroupPanel = False
        '
        'colDescripcion
        '
        Me.colDescripcion.Caption = "Descripción"
        Me.colDescripcion.FieldName = "Descripcion"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.OptionsColumn.FixedWidth = True
        Me.colDescripcion.Visible = True
        Me.colDescripcion.VisibleIndex = 0
        Me.colDescripcion.Width = 185
        '
        'colCorreos
        '
        Me.colCorreos.Caption = "Correos"
        Me.colCorreos.FieldName = "Correos"
        Me.colCorreos.Name = "colCorreos"
        Me.colCorreos.Visible = True
        Me.colCorreos.VisibleIndex = 1
        Me.colCorreos.Width = 131
        '
        'colTelefonos
        '
        Me.colTelefonos.Caption = "Teléfonos"
        Me.colTelefonos.FieldName = "Telefonos"
        Me.colTelefonos.Name = "colTelefonos"
        Me.colTelefonos.OptionsColumn.FixedWidth = True
        Me.colTelefonos.Visible = True
        Me.colTelefonos.VisibleIndex = 2
        Me.colTelefonos.Width = 185
        '
        'frmADMIN_Alertas_Historico
        '
        Me.ClientSize = New System.Drawing.Size(502, 413)
        Me.Controls.Add(Me.cmbAlertas)
        Me.Controls.Add(Me.rdbFiltrarAlerta)
        Me.Controls.Add(Me.grdAcciones)
        Me.Controls.Add(Me.rdbMostrarTodos)
        Me.Controls.Add(Me.grdAlertas)
        Me.Controls.Add(Me.lblAcciones)
        Me.Controls.Add(Me.lblAlertas)
        Me.Controls.Add(Me.grpFiltro)
        Me.Controls.Add(Me.lblTitulo)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(512, 438)
        Me.Name = "frmADMIN_Alertas_Historico"
        Me.Text = "Histórico"
        CType(Me.grpFiltro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFiltro.ResumeLayout(False)
        Me.grpFiltro.PerformLayout()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaFin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAlertas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpFiltro As DevExpress.XtraEditors.GroupControl
    Friend WithEvents btnAplicarFiltro As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblDia_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpFechaFin As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDia_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpFechaInicio As DevExpress.XtraEditors.DateEdit
    Friend WithEvents rdbFiltrarAlerta As System.Windows.Forms.RadioButton
    Friend WithEvents rdbMostrarTodos As System.Windows.Forms.RadioButton
    Friend WithEvents cmbAlertas As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblAlertas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAcciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grdAlertas As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvAlertas As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDAlertaHistorico As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colFechaHora As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colVariable As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colExceso As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colValorAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents grdAcciones As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvAcciones As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colDescripcion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colCorreos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTelefonos As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
