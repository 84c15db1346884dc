<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_AlertasQH_Wizard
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_AlertasQH_Wizard))
        Me.imlGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.wizAlertasQH = New DevExpress.XtraWizard.WizardControl
        Me.Wizard_P1_Inicio = New DevExpress.XtraWizard.WelcomeWizardPage
        Me.pnlWZ1_Fondo = New DevExpress.XtraEditors.PanelControl
        Me.lblWZ1_Explicacion = New DevExpress.XtraEditors.LabelControl
        Me.lblSiguiente = New DevExpress.XtraEditors.LabelControl
        Me.Wizard_P2_Origen = New DevExpress.XtraWizard.WizardPage
        Me.lblDescripcionAlerta = New DevExpress.XtraEditors.LabelControl
        Me.lblOrigenParaComparativa = New DevExpress.XtraEditors.LabelControl
        Me.lueAgrupacionesParaComparativa = New DevExpress.XtraEditors.LookUpEdit
        Me.sbtWZ2_AñadirOrigen = New DevExpress.XtraEditors.SimpleButton
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lueAgrupaciones = New DevExpress.XtraEditors.LookUpEdit
        Me.sbtWZ2_EliminarOrigen = New DevExpress.XtraEditors.SimpleButton
        Me.lueTipoAlerta = New DevExpress.XtraEditors.LookUpEdit
        Me.lblTipoAlerta_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblWZ2_Explicacion = New DevExpress.XtraEditors.LabelControl
        Me.lblWZ2_Origen = New DevExpress.XtraEditors.LabelControl
        Me.lueCliente = New DevExpress.XtraEditors.LookUpEdit
        Me.lblCliente_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblWZ2_ConjuntoAgrupaciones = New DevExpress.XtraEditors.LabelControl
        Me.grdAgrupacionesEnComparativa = New DevExpress.XtraGrid.GridControl
        Me.grvAgrupacionesEnComparativa = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.colGroupID = New DevExpress.XtraGrid.Columns.GridColumn
        Me.colGroupName = New DevExpress.XtraGrid.Columns.GridColumn
        Me.pctOrigen = New DevExpress.XtraEditors.PictureEdit
        Me.Wizard_END = New DevExpress.XtraWizard.CompletionWizardPage
        Me.pnlWZEND_Fondo = New DevExpress.XtraEditors.PanelControl
        Me.lblWZEND_Explicacion = New DevExpress.XtraEditors.LabelControl
        Me.Wizard_P3_Identificacion = New DevExpress.XtraWizard.WizardPage
        Me.pctWZ3_Identificacion = New DevExpress.XtraEditors.PictureEdit
        Me.txtDescripcionSMS = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.txtDescripcion = New DevExpress.XtraEditors.MemoEdit
        Me.lblDescripcionSMS_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblDescripcion_Caption = New DevExpress.XtraEditors.LabelControl
        Me.txtNombreSMS = New DevExpress.XtraEditors.TextEdit
        Me.lblNombreSMS_Caption = New DevExpress.XtraEditors.LabelControl
        Me.txtNombre = New DevExpress.XtraEditors.TextEdit
        Me.lblNombre_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblDiferente1 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.Wizard_P4_Variable = New DevExpress.XtraWizard.WizardPage
        Me.lblMinutos_Plantilla = New DevExpress.XtraEditors.LabelControl
        Me.lblMinutos = New DevExpress.XtraEditors.LabelControl
        Me.lblWZ4_Explicacion = New DevExpress.XtraEditors.LabelControl
        Me.lblRegistrosContinuos = New DevExpress.XtraEditors.LabelControl
        Me.lblParaAcumuladosMensuales = New DevExpress.XtraEditors.LabelControl
        Me.lueVariable = New DevExpress.XtraEditors.LookUpEdit
        Me.lblVariable_Caption = New DevExpress.XtraEditors.LabelControl
        Me.speDiaInicioMes = New DevExpress.XtraEditors.SpinEdit
        Me.lblDiaInicioMes_Caption = New DevExpress.XtraEditors.LabelControl
        Me.speRegistrosContinuos = New DevExpress.XtraEditors.SpinEdit
        Me.lblRegistrosContinuos_Caption = New DevExpress.XtraEditors.LabelControl
        Me.txtValor = New DevExpress.XtraEditors.TextEdit
        Me.lblValor_Caption = New DevExpress.XtraEditors.LabelControl
        Me.cmbDesviacion = New DevExpress.XtraEditors.ComboBoxEdit
        Me.lblDesviacion_Caption = New DevExpress.XtraEditors.LabelControl
        Me.pctWZ4_Variable = New DevExpress.XtraEditors.PictureEdit
        Me.tmr1ms = New System.Windows.Forms.Timer(Me.components)
        CType(Me.wizAlertasQH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.wizAlertasQH.SuspendLayout()
        Me.Wizard_P1_Inicio.SuspendLayout()
        CType(Me.pnlWZ1_Fondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWZ1_Fondo.SuspendLayout()
        Me.Wizard_P2_Origen.SuspendLayout()
        CType(Me.lueAgrupacionesParaComparativa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueAgrupaciones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueTipoAlerta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdAgrupacionesEnComparativa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAgrupacionesEnComparativa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctOrigen.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Wizard_END.SuspendLayout()
        CType(Me.pnlWZEND_Fondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWZEND_Fondo.SuspendLayout()
        Me.Wizard_P3_Identificacion.SuspendLayout()
        CType(Me.pctWZ3_Identificacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescripcionSMS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNombreSMS.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Wizard_P4_Variable.SuspendLayout()
        CType(Me.lueVariable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speDiaInicioMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speRegistrosContinuos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDesviacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctWZ4_Variable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlGrid
        '
        Me.imlGrid.ImageStream = CType(resources.GetObject("imlGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGrid.Images.SetKeyName(0, "Flecha abajo.ico")
        Me.imlGrid.Images.SetKeyName(1, "Flecha arriba.ico")
        '
        'wizAlertasQH
        '
        Me.wizAlertasQH.Appearance.AeroWizardTitle.Font = CType(resources.GetObject("wizAlertasQH.Appearance.AeroWizardTitle.Font"), System.Drawing.Font)
        Me.wizAlertasQH.Appearance.AeroWizardTitle.Options.UseFont = True
        Me.wizAlertasQH.Appearance.AeroWizardTitle.Options.UseTextOptions = True
        Me.wizAlertasQH.Appearance.AeroWizardTitle.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisPath
        Me.wizAlertasQH.Controls.Add(Me.Wizard_P1_Inicio)
        Me.wizAlertasQH.Controls.Add(Me.Wizard_P2_Origen)
        Me.wizAlertasQH.Controls.Add(Me.Wizard_END)
        Me.wizAlertasQH.Controls.Add(Me.Wizard_P3_Identificacion)
        Me.wizAlertasQH.Controls.Add(Me.Wizard_P4_Variable)
        resources.ApplyResources(Me.wizAlertasQH, "wizAlertasQH")
        Me.wizAlertasQH.Name = "wizAlertasQH"
        Me.wizAlertasQH.Pages.AddRange(New DevExpress.XtraWizard.BaseWizardPage() {Me.Wizard_P1_Inicio, Me.Wizard_P3_Identificacion, Me.Wizard_P2_Origen, Me.Wizard_P4_Variable, Me.Wizard_END})
        Me.wizAlertasQH.WizardStyle = DevExpress.XtraWizard.WizardStyle.WizardAero
        '
        'Wizard_P1_Inicio
        '
        Me.Wizard_P1_Inicio.Controls.Add(Me.pnlWZ1_Fondo)
        Me.Wizard_P1_Inicio.Name = "Wizard_P1_Inicio"
        resources.ApplyResources(Me.Wizard_P1_Inicio, "Wizard_P1_Inicio")
        '
        'pnlWZ1_Fondo
        '
        resources.ApplyResources(Me.pnlWZ1_Fondo, "pnlWZ1_Fondo")
        Me.pnlWZ1_Fondo.Appearance.BackColor = CType(resources.GetObject("pnlWZ1_Fondo.Appearance.BackColor"), System.Drawing.Color)
        Me.pnlWZ1_Fondo.Appearance.Options.UseBackColor = True
        Me.pnlWZ1_Fondo.ContentImage = CType(resources.GetObject("pnlWZ1_Fondo.ContentImage"), System.Drawing.Image)
        Me.pnlWZ1_Fondo.ContentImageAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.pnlWZ1_Fondo.Controls.Add(Me.lblWZ1_Explicacion)
        Me.pnlWZ1_Fondo.Controls.Add(Me.lblSiguiente)
        Me.pnlWZ1_Fondo.Name = "pnlWZ1_Fondo"
        '
        'lblWZ1_Explicacion
        '
        resources.ApplyResources(Me.lblWZ1_Explicacion, "lblWZ1_Explicacion")
        Me.lblWZ1_Explicacion.Appearance.Font = CType(resources.GetObject("lblWZ1_Explicacion.Appearance.Font"), System.Drawing.Font)
        Me.lblWZ1_Explicacion.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblWZ1_Explicacion.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblWZ1_Explicacion.Name = "lblWZ1_Explicacion"
        '
        'lblSiguiente
        '
        resources.ApplyResources(Me.lblSiguiente, "lblSiguiente")
        Me.lblSiguiente.Appearance.BackColor = CType(resources.GetObject("lblSiguiente.Appearance.BackColor"), System.Drawing.Color)
        Me.lblSiguiente.Appearance.Font = CType(resources.GetObject("lblSiguiente.Appearance.Font"), System.Drawing.Font)
        Me.lblSiguiente.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblSiguiente.Name = "lblSiguiente"
        '
        'Wizard_P2_Origen
        '
        Me.Wizard_P2_Origen.Controls.Add(Me.lblDescripcionAlerta)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblOrigenParaComparativa)
        Me.Wizard_P2_Origen.Controls.Add(Me.lueAgrupacionesParaComparativa)
        Me.Wizard_P2_Origen.Controls.Add(Me.sbtWZ2_AñadirOrigen)
        Me.Wizard_P2_Origen.Controls.Add(Me.lueAgrupaciones)
        Me.Wizard_P2_Origen.Controls.Add(Me.sbtWZ2_EliminarOrigen)
        Me.Wizard_P2_Origen.Controls.Add(Me.lueTipoAlerta)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblTipoAlerta_Caption)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblWZ2_Explicacion)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblWZ2_Origen)
        Me.Wizard_P2_Origen.Controls.Add(Me.lueCliente)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblCliente_Caption)
        Me.Wizard_P2_Origen.Controls.Add(Me.lblWZ2_ConjuntoAgrupaciones)
        Me.Wizard_P2_Origen.Controls.Add(Me.grdAgrupacionesEnComparativa)
        Me.Wizard_P2_Origen.Controls.Add(Me.pctOrigen)
        Me.Wizard_P2_Origen.Name = "Wizard_P2_Origen"
        resources.ApplyResources(Me.Wizard_P2_Origen, "Wizard_P2_Origen")
        '
        'lblDescripcionAlerta
        '
        resources.ApplyResources(Me.lblDescripcionAlerta, "lblDescripcionAlerta")
        Me.lblDescripcionAlerta.Appearance.BackColor = CType(resources.GetObject("lblDescripcionAlerta.Appearance.BackColor"), System.Drawing.Color)
        Me.lblDescripcionAlerta.Appearance.Font = CType(resources.GetObject("lblDescripcionAlerta.Appearance.Font"), System.Drawing.Font)
        Me.lblDescripcionAlerta.Appearance.ForeColor = CType(resources.GetObject("lblDescripcionAlerta.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblDescripcionAlerta.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblDescripcionAlerta.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblDescripcionAlerta.Name = "lblDescripcionAlerta"
        '
        'lblOrigenParaComparativa
        '
        resources.ApplyResources(Me.lblOrigenParaComparativa, "lblOrigenParaComparativa")
        Me.lblOrigenParaComparativa.Appearance.ForeColor = CType(resources.GetObject("lblOrigenParaComparativa.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblOrigenParaComparativa.Name = "lblOrigenParaComparativa"
        '
        'lueAgrupacionesParaComparativa
        '
        resources.ApplyResources(Me.lueAgrupacionesParaComparativa, "lueAgrupacionesParaComparativa")
        Me.lueAgrupacionesParaComparativa.EnterMoveNextControl = True
        Me.lueAgrupacionesParaComparativa.Name = "lueAgrupacionesParaComparativa"
        Me.lueAgrupacionesParaComparativa.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lueAgrupacionesParaComparativa.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueAgrupacionesParaComparativa.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueAgrupacionesParaComparativa.Properties.Columns"), resources.GetString("lueAgrupacionesParaComparativa.Properties.Columns1"), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns2"), Integer), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns4"), Boolean), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns5"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns6"), DevExpress.Data.ColumnSortOrder)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueAgrupacionesParaComparativa.Properties.Columns7"), resources.GetString("lueAgrupacionesParaComparativa.Properties.Columns8"), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns9"), Integer), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns10"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns11"), Boolean), CType(resources.GetObject("lueAgrupacionesParaComparativa.Properties.Columns12"), DevExpress.Utils.HorzAlignment))})
        Me.lueAgrupacionesParaComparativa.Properties.DisplayMember = "GroupName"
        Me.lueAgrupacionesParaComparativa.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueAgrupacionesParaComparativa.Properties.PopupSizeable = False
        Me.lueAgrupacionesParaComparativa.Properties.ShowFooter = False
        Me.lueAgrupacionesParaComparativa.Properties.ShowHeader = False
        Me.lueAgrupacionesParaComparativa.Properties.ValueMember = "GroupID"
        '
        'sbtWZ2_AñadirOrigen
        '
        resources.ApplyResources(Me.sbtWZ2_AñadirOrigen, "sbtWZ2_AñadirOrigen")
        Me.sbtWZ2_AñadirOrigen.Appearance.BackColor = CType(resources.GetObject("sbtWZ2_AñadirOrigen.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtWZ2_AñadirOrigen.Appearance.Options.UseBackColor = True
        Me.sbtWZ2_AñadirOrigen.ImageIndex = 1
        Me.sbtWZ2_AñadirOrigen.ImageList = Me.imcBotones
        Me.sbtWZ2_AñadirOrigen.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtWZ2_AñadirOrigen.Name = "sbtWZ2_AñadirOrigen"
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
        '
        'lueAgrupaciones
        '
        resources.ApplyResources(Me.lueAgrupaciones, "lueAgrupaciones")
        Me.lueAgrupaciones.EnterMoveNextControl = True
        Me.lueAgrupaciones.Name = "lueAgrupaciones"
        Me.lueAgrupaciones.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lueAgrupaciones.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueAgrupaciones.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueAgrupaciones.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueAgrupaciones.Properties.Columns"), resources.GetString("lueAgrupaciones.Properties.Columns1"), CType(resources.GetObject("lueAgrupaciones.Properties.Columns2"), Integer), CType(resources.GetObject("lueAgrupaciones.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueAgrupaciones.Properties.Columns4"), Boolean), CType(resources.GetObject("lueAgrupaciones.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueAgrupaciones.Properties.Columns6"), resources.GetString("lueAgrupaciones.Properties.Columns7"), CType(resources.GetObject("lueAgrupaciones.Properties.Columns8"), Integer), CType(resources.GetObject("lueAgrupaciones.Properties.Columns9"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueAgrupaciones.Properties.Columns10"), Boolean), CType(resources.GetObject("lueAgrupaciones.Properties.Columns11"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueAgrupaciones.Properties.Columns12"), DevExpress.Data.ColumnSortOrder))})
        Me.lueAgrupaciones.Properties.DisplayMember = "GroupName"
        Me.lueAgrupaciones.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueAgrupaciones.Properties.PopupSizeable = False
        Me.lueAgrupaciones.Properties.ShowFooter = False
        Me.lueAgrupaciones.Properties.ShowHeader = False
        Me.lueAgrupaciones.Properties.ValueMember = "GroupID"
        '
        'sbtWZ2_EliminarOrigen
        '
        resources.ApplyResources(Me.sbtWZ2_EliminarOrigen, "sbtWZ2_EliminarOrigen")
        Me.sbtWZ2_EliminarOrigen.Appearance.BackColor = CType(resources.GetObject("sbtWZ2_EliminarOrigen.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtWZ2_EliminarOrigen.Appearance.Options.UseBackColor = True
        Me.sbtWZ2_EliminarOrigen.ImageIndex = 2
        Me.sbtWZ2_EliminarOrigen.ImageList = Me.imcBotones
        Me.sbtWZ2_EliminarOrigen.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtWZ2_EliminarOrigen.Name = "sbtWZ2_EliminarOrigen"
        '
        'lueTipoAlerta
        '
        resources.ApplyResources(Me.lueTipoAlerta, "lueTipoAlerta")
        Me.lueTipoAlerta.EnterMoveNextControl = True
        Me.lueTipoAlerta.Name = "lueTipoAlerta"
        Me.lueTipoAlerta.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lueTipoAlerta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueTipoAlerta.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueTipoAlerta.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueTipoAlerta.Properties.Columns"), resources.GetString("lueTipoAlerta.Properties.Columns1"), CType(resources.GetObject("lueTipoAlerta.Properties.Columns2"), Integer), CType(resources.GetObject("lueTipoAlerta.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueTipoAlerta.Properties.Columns4"), Boolean), CType(resources.GetObject("lueTipoAlerta.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueTipoAlerta.Properties.Columns6"), resources.GetString("lueTipoAlerta.Properties.Columns7"), CType(resources.GetObject("lueTipoAlerta.Properties.Columns8"), Integer), CType(resources.GetObject("lueTipoAlerta.Properties.Columns9"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueTipoAlerta.Properties.Columns10"), Boolean), CType(resources.GetObject("lueTipoAlerta.Properties.Columns11"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueTipoAlerta.Properties.Columns12"), DevExpress.Data.ColumnSortOrder)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueTipoAlerta.Properties.Columns13"), resources.GetString("lueTipoAlerta.Properties.Columns14")), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueTipoAlerta.Properties.Columns15"), resources.GetString("lueTipoAlerta.Properties.Columns16"), CType(resources.GetObject("lueTipoAlerta.Properties.Columns17"), Integer), CType(resources.GetObject("lueTipoAlerta.Properties.Columns18"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueTipoAlerta.Properties.Columns19"), Boolean), CType(resources.GetObject("lueTipoAlerta.Properties.Columns20"), DevExpress.Utils.HorzAlignment))})
        Me.lueTipoAlerta.Properties.DisplayMember = "Name"
        Me.lueTipoAlerta.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueTipoAlerta.Properties.PopupSizeable = False
        Me.lueTipoAlerta.Properties.ShowFooter = False
        Me.lueTipoAlerta.Properties.ShowHeader = False
        Me.lueTipoAlerta.Properties.ValueMember = "AlertType"
        '
        'lblTipoAlerta_Caption
        '
        Me.lblTipoAlerta_Caption.Appearance.ForeColor = CType(resources.GetObject("lblTipoAlerta_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTipoAlerta_Caption, "lblTipoAlerta_Caption")
        Me.lblTipoAlerta_Caption.Name = "lblTipoAlerta_Caption"
        '
        'lblWZ2_Explicacion
        '
        Me.lblWZ2_Explicacion.Appearance.Font = CType(resources.GetObject("lblWZ2_Explicacion.Appearance.Font"), System.Drawing.Font)
        Me.lblWZ2_Explicacion.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblWZ2_Explicacion.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.lblWZ2_Explicacion, "lblWZ2_Explicacion")
        Me.lblWZ2_Explicacion.Name = "lblWZ2_Explicacion"
        '
        'lblWZ2_Origen
        '
        Me.lblWZ2_Origen.Appearance.ForeColor = CType(resources.GetObject("lblWZ2_Origen.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblWZ2_Origen, "lblWZ2_Origen")
        Me.lblWZ2_Origen.Name = "lblWZ2_Origen"
        '
        'lueCliente
        '
        resources.ApplyResources(Me.lueCliente, "lueCliente")
        Me.lueCliente.EnterMoveNextControl = True
        Me.lueCliente.Name = "lueCliente"
        Me.lueCliente.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lueCliente.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueCliente.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueCliente.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueCliente.Properties.Columns"), resources.GetString("lueCliente.Properties.Columns1"), CType(resources.GetObject("lueCliente.Properties.Columns2"), Integer), CType(resources.GetObject("lueCliente.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueCliente.Properties.Columns4"), Boolean), CType(resources.GetObject("lueCliente.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueCliente.Properties.Columns6"), resources.GetString("lueCliente.Properties.Columns7"), CType(resources.GetObject("lueCliente.Properties.Columns8"), Integer), CType(resources.GetObject("lueCliente.Properties.Columns9"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueCliente.Properties.Columns10"), Boolean), CType(resources.GetObject("lueCliente.Properties.Columns11"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueCliente.Properties.Columns12"), DevExpress.Data.ColumnSortOrder))})
        Me.lueCliente.Properties.DisplayMember = "CustomerName"
        Me.lueCliente.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueCliente.Properties.PopupSizeable = False
        Me.lueCliente.Properties.ShowFooter = False
        Me.lueCliente.Properties.ShowHeader = False
        Me.lueCliente.Properties.ValueMember = "CustomerID"
        '
        'lblCliente_Caption
        '
        Me.lblCliente_Caption.Appearance.ForeColor = CType(resources.GetObject("lblCliente_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCliente_Caption, "lblCliente_Caption")
        Me.lblCliente_Caption.Name = "lblCliente_Caption"
        '
        'lblWZ2_ConjuntoAgrupaciones
        '
        Me.lblWZ2_ConjuntoAgrupaciones.Appearance.ForeColor = CType(resources.GetObject("lblWZ2_ConjuntoAgrupaciones.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblWZ2_ConjuntoAgrupaciones, "lblWZ2_ConjuntoAgrupaciones")
        Me.lblWZ2_ConjuntoAgrupaciones.Name = "lblWZ2_ConjuntoAgrupaciones"
        '
        'grdAgrupacionesEnComparativa
        '
        resources.ApplyResources(Me.grdAgrupacionesEnComparativa, "grdAgrupacionesEnComparativa")
        Me.grdAgrupacionesEnComparativa.MainView = Me.grvAgrupacionesEnComparativa
        Me.grdAgrupacionesEnComparativa.Name = "grdAgrupacionesEnComparativa"
        Me.grdAgrupacionesEnComparativa.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAgrupacionesEnComparativa})
        '
        'grvAgrupacionesEnComparativa
        '
        Me.grvAgrupacionesEnComparativa.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colGroupID, Me.colGroupName})
        Me.grvAgrupacionesEnComparativa.GridControl = Me.grdAgrupacionesEnComparativa
        Me.grvAgrupacionesEnComparativa.Name = "grvAgrupacionesEnComparativa"
        Me.grvAgrupacionesEnComparativa.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAgrupacionesEnComparativa.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAgrupacionesEnComparativa.OptionsBehavior.Editable = False
        Me.grvAgrupacionesEnComparativa.OptionsBehavior.[ReadOnly] = True
        Me.grvAgrupacionesEnComparativa.OptionsCustomization.AllowColumnMoving = False
        Me.grvAgrupacionesEnComparativa.OptionsCustomization.AllowFilter = False
        Me.grvAgrupacionesEnComparativa.OptionsCustomization.AllowGroup = False
        Me.grvAgrupacionesEnComparativa.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvAgrupacionesEnComparativa.OptionsSelection.EnableAppearanceHideSelection = False
        Me.grvAgrupacionesEnComparativa.OptionsView.ShowColumnHeaders = False
        Me.grvAgrupacionesEnComparativa.OptionsView.ShowGroupPanel = False
        Me.grvAgrupacionesEnComparativa.OptionsView.ShowIndicator = False
        '
        'colGroupID
        '
        resources.ApplyResources(Me.colGroupID, "colGroupID")
        Me.colGroupID.FieldName = "GroupID"
        Me.colGroupID.Name = "colGroupID"
        '
        'colGroupName
        '
        resources.ApplyResources(Me.colGroupName, "colGroupName")
        Me.colGroupName.FieldName = "GroupName"
        Me.colGroupName.Name = "colGroupName"
        '
        'pctOrigen
        '
        resources.ApplyResources(Me.pctOrigen, "pctOrigen")
        Me.pctOrigen.Name = "pctOrigen"
        Me.pctOrigen.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        '
        'Wizard_END
        '
        Me.Wizard_END.Controls.Add(Me.pnlWZEND_Fondo)
        Me.Wizard_END.Name = "Wizard_END"
        resources.ApplyResources(Me.Wizard_END, "Wizard_END")
        '
        'pnlWZEND_Fondo
        '
        resources.ApplyResources(Me.pnlWZEND_Fondo, "pnlWZEND_Fondo")
        Me.pnlWZEND_Fondo.Appearance.BackColor = CType(resources.GetObject("pnlWZEND_Fondo.Appearance.BackColor"), System.Drawing.Color)
        Me.pnlWZEND_Fondo.Appearance.Options.UseBackColor = True
        Me.pnlWZEND_Fondo.ContentImage = CType(resources.GetObject("pnlWZEND_Fondo.ContentImage"), System.Drawing.Image)
        Me.pnlWZEND_Fondo.ContentImageAlignment = System.Drawing.ContentAlignment.BottomRight
        Me.pnlWZEND_Fondo.Controls.Add(Me.lblWZEND_Explicacion)
        Me.pnlWZEND_Fondo.Name = "pnlWZEND_Fondo"
        '
        'lblWZEND_Explicacion
        '
        Me.lblWZEND_Explicacion.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblWZEND_Explicacion.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.lblWZEND_Explicacion, "lblWZEND_Explicacion")
        Me.lblWZEND_Explicacion.Name = "lblWZEND_Explicacion"
        '
        'Wizard_P3_Identificacion
        '
        Me.Wizard_P3_Identificacion.Controls.Add(Me.pctWZ3_Identificacion)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.txtDescripcionSMS)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.LabelControl2)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.txtDescripcion)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.lblDescripcionSMS_Caption)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.lblDescripcion_Caption)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.txtNombreSMS)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.lblNombreSMS_Caption)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.txtNombre)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.lblNombre_Caption)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.lblDiferente1)
        Me.Wizard_P3_Identificacion.Controls.Add(Me.LabelControl1)
        Me.Wizard_P3_Identificacion.Name = "Wizard_P3_Identificacion"
        resources.ApplyResources(Me.Wizard_P3_Identificacion, "Wizard_P3_Identificacion")
        '
        'pctWZ3_Identificacion
        '
        resources.ApplyResources(Me.pctWZ3_Identificacion, "pctWZ3_Identificacion")
        Me.pctWZ3_Identificacion.Name = "pctWZ3_Identificacion"
        Me.pctWZ3_Identificacion.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctWZ3_Identificacion.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'txtDescripcionSMS
        '
        resources.ApplyResources(Me.txtDescripcionSMS, "txtDescripcionSMS")
        Me.txtDescripcionSMS.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDescripcionSMS.EnterMoveNextControl = True
        Me.txtDescripcionSMS.Name = "txtDescripcionSMS"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = CType(resources.GetObject("LabelControl2.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LabelControl2.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        resources.ApplyResources(Me.txtDescripcion, "txtDescripcion")
        Me.txtDescripcion.Name = "txtDescripcion"
        '
        'lblDescripcionSMS_Caption
        '
        Me.lblDescripcionSMS_Caption.Appearance.ForeColor = CType(resources.GetObject("lblDescripcionSMS_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblDescripcionSMS_Caption, "lblDescripcionSMS_Caption")
        Me.lblDescripcionSMS_Caption.Name = "lblDescripcionSMS_Caption"
        '
        'lblDescripcion_Caption
        '
        Me.lblDescripcion_Caption.Appearance.ForeColor = CType(resources.GetObject("lblDescripcion_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblDescripcion_Caption, "lblDescripcion_Caption")
        Me.lblDescripcion_Caption.Name = "lblDescripcion_Caption"
        '
        'txtNombreSMS
        '
        resources.ApplyResources(Me.txtNombreSMS, "txtNombreSMS")
        Me.txtNombreSMS.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtNombreSMS.EnterMoveNextControl = True
        Me.txtNombreSMS.Name = "txtNombreSMS"
        '
        'lblNombreSMS_Caption
        '
        Me.lblNombreSMS_Caption.Appearance.ForeColor = CType(resources.GetObject("lblNombreSMS_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblNombreSMS_Caption, "lblNombreSMS_Caption")
        Me.lblNombreSMS_Caption.Name = "lblNombreSMS_Caption"
        '
        'txtNombre
        '
        resources.ApplyResources(Me.txtNombre, "txtNombre")
        Me.txtNombre.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtNombre.EnterMoveNextControl = True
        Me.txtNombre.Name = "txtNombre"
        '
        'lblNombre_Caption
        '
        Me.lblNombre_Caption.Appearance.ForeColor = CType(resources.GetObject("lblNombre_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblNombre_Caption, "lblNombre_Caption")
        Me.lblNombre_Caption.Name = "lblNombre_Caption"
        '
        'lblDiferente1
        '
        resources.ApplyResources(Me.lblDiferente1, "lblDiferente1")
        Me.lblDiferente1.Appearance.Font = CType(resources.GetObject("lblDiferente1.Appearance.Font"), System.Drawing.Font)
        Me.lblDiferente1.Appearance.ForeColor = CType(resources.GetObject("lblDiferente1.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblDiferente1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDiferente1.Name = "lblDiferente1"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        Me.LabelControl1.Appearance.ForeColor = CType(resources.GetObject("LabelControl1.Appearance.ForeColor"), System.Drawing.Color)
        Me.LabelControl1.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.LabelControl1.Name = "LabelControl1"
        '
        'Wizard_P4_Variable
        '
        Me.Wizard_P4_Variable.Controls.Add(Me.lblMinutos_Plantilla)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblMinutos)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblWZ4_Explicacion)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblRegistrosContinuos)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblParaAcumuladosMensuales)
        Me.Wizard_P4_Variable.Controls.Add(Me.lueVariable)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblVariable_Caption)
        Me.Wizard_P4_Variable.Controls.Add(Me.speDiaInicioMes)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblDiaInicioMes_Caption)
        Me.Wizard_P4_Variable.Controls.Add(Me.speRegistrosContinuos)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblRegistrosContinuos_Caption)
        Me.Wizard_P4_Variable.Controls.Add(Me.txtValor)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblValor_Caption)
        Me.Wizard_P4_Variable.Controls.Add(Me.cmbDesviacion)
        Me.Wizard_P4_Variable.Controls.Add(Me.lblDesviacion_Caption)
        Me.Wizard_P4_Variable.Controls.Add(Me.pctWZ4_Variable)
        Me.Wizard_P4_Variable.Name = "Wizard_P4_Variable"
        resources.ApplyResources(Me.Wizard_P4_Variable, "Wizard_P4_Variable")
        '
        'lblMinutos_Plantilla
        '
        Me.lblMinutos_Plantilla.Appearance.Font = CType(resources.GetObject("lblMinutos_Plantilla.Appearance.Font"), System.Drawing.Font)
        Me.lblMinutos_Plantilla.Appearance.ForeColor = CType(resources.GetObject("lblMinutos_Plantilla.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblMinutos_Plantilla, "lblMinutos_Plantilla")
        Me.lblMinutos_Plantilla.Name = "lblMinutos_Plantilla"
        '
        'lblMinutos
        '
        Me.lblMinutos.Appearance.Font = CType(resources.GetObject("lblMinutos.Appearance.Font"), System.Drawing.Font)
        Me.lblMinutos.Appearance.ForeColor = CType(resources.GetObject("lblMinutos.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblMinutos, "lblMinutos")
        Me.lblMinutos.Name = "lblMinutos"
        '
        'lblWZ4_Explicacion
        '
        Me.lblWZ4_Explicacion.Appearance.Font = CType(resources.GetObject("lblWZ4_Explicacion.Appearance.Font"), System.Drawing.Font)
        Me.lblWZ4_Explicacion.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblWZ4_Explicacion.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        resources.ApplyResources(Me.lblWZ4_Explicacion, "lblWZ4_Explicacion")
        Me.lblWZ4_Explicacion.Name = "lblWZ4_Explicacion"
        '
        'lblRegistrosContinuos
        '
        Me.lblRegistrosContinuos.Appearance.ForeColor = CType(resources.GetObject("lblRegistrosContinuos.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblRegistrosContinuos, "lblRegistrosContinuos")
        Me.lblRegistrosContinuos.Name = "lblRegistrosContinuos"
        '
        'lblParaAcumuladosMensuales
        '
        Me.lblParaAcumuladosMensuales.Appearance.Font = CType(resources.GetObject("lblParaAcumuladosMensuales.Appearance.Font"), System.Drawing.Font)
        Me.lblParaAcumuladosMensuales.Appearance.ForeColor = CType(resources.GetObject("lblParaAcumuladosMensuales.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblParaAcumuladosMensuales, "lblParaAcumuladosMensuales")
        Me.lblParaAcumuladosMensuales.Name = "lblParaAcumuladosMensuales"
        '
        'lueVariable
        '
        resources.ApplyResources(Me.lueVariable, "lueVariable")
        Me.lueVariable.Name = "lueVariable"
        Me.lueVariable.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.lueVariable.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueVariable.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueVariable.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueVariable.Properties.Columns"), resources.GetString("lueVariable.Properties.Columns1"), CType(resources.GetObject("lueVariable.Properties.Columns2"), Integer), CType(resources.GetObject("lueVariable.Properties.Columns3"), DevExpress.Utils.FormatType), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("lueVariable.Properties.Columns4"), Boolean), CType(resources.GetObject("lueVariable.Properties.Columns5"), DevExpress.Utils.HorzAlignment), CType(resources.GetObject("lueVariable.Properties.Columns6"), DevExpress.Data.ColumnSortOrder))})
        Me.lueVariable.Properties.DisplayMember = "Variable"
        Me.lueVariable.Properties.NullText = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lueVariable.Properties.PopupSizeable = False
        Me.lueVariable.Properties.ShowFooter = False
        Me.lueVariable.Properties.ShowHeader = False
        Me.lueVariable.Properties.ValueMember = "Variable"
        '
        'lblVariable_Caption
        '
        Me.lblVariable_Caption.Appearance.ForeColor = CType(resources.GetObject("lblVariable_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblVariable_Caption, "lblVariable_Caption")
        Me.lblVariable_Caption.Name = "lblVariable_Caption"
        '
        'speDiaInicioMes
        '
        resources.ApplyResources(Me.speDiaInicioMes, "speDiaInicioMes")
        Me.speDiaInicioMes.Name = "speDiaInicioMes"
        Me.speDiaInicioMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.speDiaInicioMes.Properties.DisplayFormat.FormatString = "d"
        Me.speDiaInicioMes.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.speDiaInicioMes.Properties.Mask.EditMask = resources.GetString("speDiaInicioMes.Properties.Mask.EditMask")
        Me.speDiaInicioMes.Properties.MaxValue = New Decimal(New Integer() {31, 0, 0, 0})
        Me.speDiaInicioMes.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblDiaInicioMes_Caption
        '
        Me.lblDiaInicioMes_Caption.Appearance.ForeColor = CType(resources.GetObject("lblDiaInicioMes_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblDiaInicioMes_Caption, "lblDiaInicioMes_Caption")
        Me.lblDiaInicioMes_Caption.Name = "lblDiaInicioMes_Caption"
        '
        'speRegistrosContinuos
        '
        resources.ApplyResources(Me.speRegistrosContinuos, "speRegistrosContinuos")
        Me.speRegistrosContinuos.Name = "speRegistrosContinuos"
        Me.speRegistrosContinuos.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton})
        Me.speRegistrosContinuos.Properties.DisplayFormat.FormatString = "d"
        Me.speRegistrosContinuos.Properties.Mask.EditMask = resources.GetString("speRegistrosContinuos.Properties.Mask.EditMask")
        Me.speRegistrosContinuos.Properties.MaxValue = New Decimal(New Integer() {96, 0, 0, 0})
        Me.speRegistrosContinuos.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblRegistrosContinuos_Caption
        '
        Me.lblRegistrosContinuos_Caption.Appearance.ForeColor = CType(resources.GetObject("lblRegistrosContinuos_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblRegistrosContinuos_Caption, "lblRegistrosContinuos_Caption")
        Me.lblRegistrosContinuos_Caption.Name = "lblRegistrosContinuos_Caption"
        '
        'txtValor
        '
        resources.ApplyResources(Me.txtValor, "txtValor")
        Me.txtValor.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Properties.DisplayFormat.FormatString = "n2"
        Me.txtValor.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtValor.Properties.EditFormat.FormatString = "n2"
        Me.txtValor.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtValor.Properties.Mask.EditMask = resources.GetString("txtValor.Properties.Mask.EditMask")
        Me.txtValor.Properties.Mask.MaskType = CType(resources.GetObject("txtValor.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'lblValor_Caption
        '
        resources.ApplyResources(Me.lblValor_Caption, "lblValor_Caption")
        Me.lblValor_Caption.Appearance.ForeColor = CType(resources.GetObject("lblValor_Caption.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblValor_Caption.Name = "lblValor_Caption"
        '
        'cmbDesviacion
        '
        resources.ApplyResources(Me.cmbDesviacion, "cmbDesviacion")
        Me.cmbDesviacion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbDesviacion.Name = "cmbDesviacion"
        Me.cmbDesviacion.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbDesviacion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbDesviacion.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbDesviacion.Properties.Items.AddRange(New Object() {resources.GetString("cmbDesviacion.Properties.Items"), resources.GetString("cmbDesviacion.Properties.Items1")})
        Me.cmbDesviacion.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'lblDesviacion_Caption
        '
        resources.ApplyResources(Me.lblDesviacion_Caption, "lblDesviacion_Caption")
        Me.lblDesviacion_Caption.Appearance.ForeColor = CType(resources.GetObject("lblDesviacion_Caption.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblDesviacion_Caption.Name = "lblDesviacion_Caption"
        '
        'pctWZ4_Variable
        '
        resources.ApplyResources(Me.pctWZ4_Variable, "pctWZ4_Variable")
        Me.pctWZ4_Variable.Name = "pctWZ4_Variable"
        Me.pctWZ4_Variable.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctWZ4_Variable.Properties.PictureAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.pctWZ4_Variable.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'tmr1ms
        '
        Me.tmr1ms.Interval = 1
        '
        'frmADMIN_AlertasQH_Wizard
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.wizAlertasQH)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmADMIN_AlertasQH_Wizard"
        CType(Me.wizAlertasQH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.wizAlertasQH.ResumeLayout(False)
        Me.Wizard_P1_Inicio.ResumeLayout(False)
        CType(Me.pnlWZ1_Fondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWZ1_Fondo.ResumeLayout(False)
        Me.Wizard_P2_Origen.ResumeLayout(False)
        Me.Wizard_P2_Origen.PerformLayout()
        CType(Me.lueAgrupacionesParaComparativa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueAgrupaciones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueTipoAlerta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdAgrupacionesEnComparativa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAgrupacionesEnComparativa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctOrigen.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Wizard_END.ResumeLayout(False)
        CType(Me.pnlWZEND_Fondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWZEND_Fondo.ResumeLayout(False)
        Me.Wizard_P3_Identificacion.ResumeLayout(False)
        Me.Wizard_P3_Identificacion.PerformLayout()
        CType(Me.pctWZ3_Identificacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescripcionSMS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNombreSMS.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Wizard_P4_Variable.ResumeLayout(False)
        Me.Wizard_P4_Variable.PerformLayout()
        CType(Me.lueVariable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speDiaInicioMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speRegistrosContinuos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDesviacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctWZ4_Variable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imlGrid As System.Windows.Forms.ImageList
    Private WithEvents wizAlertasQH As DevExpress.XtraWizard.WizardControl
    Friend WithEvents Wizard_P1_Inicio As DevExpress.XtraWizard.WelcomeWizardPage
    Private WithEvents lblSiguiente As DevExpress.XtraEditors.LabelControl
    Private WithEvents lblWZ1_Explicacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Wizard_P2_Origen As DevExpress.XtraWizard.WizardPage
    Friend WithEvents Wizard_END As DevExpress.XtraWizard.CompletionWizardPage
    Private WithEvents pnlWZ1_Fondo As DevExpress.XtraEditors.PanelControl
    Private WithEvents lblWZ2_Explicacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueCliente As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblCliente_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueTipoAlerta As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblTipoAlerta_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtWZ2_AñadirOrigen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lueAgrupaciones As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents sbtWZ2_EliminarOrigen As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblWZ2_Origen As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblWZ2_ConjuntoAgrupaciones As DevExpress.XtraEditors.LabelControl
    Private WithEvents pnlWZEND_Fondo As DevExpress.XtraEditors.PanelControl
    Private WithEvents lblWZEND_Explicacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblOrigenParaComparativa As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lueAgrupacionesParaComparativa As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents grvAgrupacionesEnComparativa As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colGroupID As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colGroupName As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Wizard_P3_Identificacion As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lblDescripcionSMS_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDescripcion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNombreSMS_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNombre_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDiferente1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Wizard_P4_Variable As DevExpress.XtraWizard.WizardPage
    Friend WithEvents lueVariable As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblVariable_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDiaInicioMes_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRegistrosContinuos_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValor_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDesviacion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblRegistrosContinuos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblParaAcumuladosMensuales As DevExpress.XtraEditors.LabelControl
    Private WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Private WithEvents lblWZ4_Explicacion As DevExpress.XtraEditors.LabelControl
    Private WithEvents pctOrigen As DevExpress.XtraEditors.PictureEdit
    Private WithEvents pctWZ3_Identificacion As DevExpress.XtraEditors.PictureEdit
    Private WithEvents pctWZ4_Variable As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents lblMinutos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMinutos_Plantilla As DevExpress.XtraEditors.LabelControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Private WithEvents tmr1ms As System.Windows.Forms.Timer
    Friend WithEvents txtDescripcion As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtNombreSMS As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents speDiaInicioMes As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents speRegistrosContinuos As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents txtValor As DevExpress.XtraEditors.TextEdit
    Friend WithEvents cmbDesviacion As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtDescripcionSMS As DevExpress.XtraEditors.TextEdit
    Friend WithEvents grdAgrupacionesEnComparativa As DevExpress.XtraGrid.GridControl
    Friend WithEvents lblDescripcionAlerta As DevExpress.XtraEditors.LabelControl

End Class
