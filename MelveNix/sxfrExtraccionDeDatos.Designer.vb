<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrExtraccionDeDatos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrExtraccionDeDatos))
        Me.xtcTab = New DevExpress.XtraTab.XtraTabControl()
        Me.xtpgCuartohorarios = New DevExpress.XtraTab.XtraTabPage()
        Me.pgbProgreso = New DevExpress.XtraEditors.ProgressBarControl()
        Me.lblAño = New DevExpress.XtraEditors.LabelControl()
        Me.speAño = New DevExpress.XtraEditors.SpinEdit()
        Me.lblMes_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.grdDatos = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.sbtConsultar = New DevExpress.XtraEditors.SimpleButton()
        Me.chkCO2 = New DevExpress.XtraEditors.CheckButton()
        Me.chkCOST = New DevExpress.XtraEditors.CheckButton()
        Me.chkAMP = New DevExpress.XtraEditors.CheckButton()
        Me.chkVOLT = New DevExpress.XtraEditors.CheckButton()
        Me.chkPHI = New DevExpress.XtraEditors.CheckButton()
        Me.chkRE = New DevExpress.XtraEditors.CheckButton()
        Me.chkAP = New DevExpress.XtraEditors.CheckButton()
        Me.chkALL = New DevExpress.XtraEditors.CheckEdit()
        Me.lblPHASE_Info = New DevExpress.XtraEditors.LabelControl()
        Me.chkPHASE = New DevExpress.XtraEditors.CheckEdit()
        Me.chkAC = New DevExpress.XtraEditors.CheckButton()
        Me.cmbMes = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.chkSoloEnergiaHoraria = New DevExpress.XtraEditors.CheckEdit()
        Me.xtpgMedidas = New DevExpress.XtraTab.XtraTabPage()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        CType(Me.xtcTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xtcTab.SuspendLayout()
        Me.xtpgCuartohorarios.SuspendLayout()
        CType(Me.pgbProgreso.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkALL.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPHASE.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSoloEnergiaHoraria.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'xtcTab
        '
        resources.ApplyResources(Me.xtcTab, "xtcTab")
        Me.xtcTab.Name = "xtcTab"
        Me.xtcTab.SelectedTabPage = Me.xtpgCuartohorarios
        Me.xtcTab.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.xtpgCuartohorarios, Me.xtpgMedidas})
        '
        'xtpgCuartohorarios
        '
        Me.xtpgCuartohorarios.Controls.Add(Me.pgbProgreso)
        Me.xtpgCuartohorarios.Controls.Add(Me.lblAño)
        Me.xtpgCuartohorarios.Controls.Add(Me.speAño)
        Me.xtpgCuartohorarios.Controls.Add(Me.lblMes_Caption)
        Me.xtpgCuartohorarios.Controls.Add(Me.grdDatos)
        Me.xtpgCuartohorarios.Controls.Add(Me.sbtConsultar)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkCO2)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkCOST)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkAMP)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkVOLT)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkPHI)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkRE)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkAP)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkALL)
        Me.xtpgCuartohorarios.Controls.Add(Me.lblPHASE_Info)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkPHASE)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkAC)
        Me.xtpgCuartohorarios.Controls.Add(Me.cmbMes)
        Me.xtpgCuartohorarios.Controls.Add(Me.chkSoloEnergiaHoraria)
        Me.xtpgCuartohorarios.Name = "xtpgCuartohorarios"
        resources.ApplyResources(Me.xtpgCuartohorarios, "xtpgCuartohorarios")
        '
        'pgbProgreso
        '
        resources.ApplyResources(Me.pgbProgreso, "pgbProgreso")
        Me.pgbProgreso.Name = "pgbProgreso"
        Me.pgbProgreso.Properties.Maximum = 31
        Me.pgbProgreso.Properties.ShowTitle = True
        Me.pgbProgreso.Properties.Step = 1
        '
        'lblAño
        '
        resources.ApplyResources(Me.lblAño, "lblAño")
        Me.lblAño.Name = "lblAño"
        '
        'speAño
        '
        resources.ApplyResources(Me.speAño, "speAño")
        Me.speAño.Name = "speAño"
        Me.speAño.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.speAño.Properties.MaxValue = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.speAño.Properties.MinValue = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.speAño.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'lblMes_Caption
        '
        resources.ApplyResources(Me.lblMes_Caption, "lblMes_Caption")
        Me.lblMes_Caption.Name = "lblMes_Caption"
        '
        'grdDatos
        '
        resources.ApplyResources(Me.grdDatos, "grdDatos")
        Me.grdDatos.MainView = Me.GridView1
        Me.grdDatos.Name = "grdDatos"
        Me.grdDatos.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.grdDatos
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsFilter.AllowFilterEditor = False
        Me.GridView1.OptionsView.ColumnAutoWidth = False
        Me.GridView1.OptionsView.EnableAppearanceEvenRow = True
        Me.GridView1.OptionsView.EnableAppearanceOddRow = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'sbtConsultar
        '
        resources.ApplyResources(Me.sbtConsultar, "sbtConsultar")
        Me.sbtConsultar.Name = "sbtConsultar"
        '
        'chkCO2
        '
        resources.ApplyResources(Me.chkCO2, "chkCO2")
        Me.chkCO2.Name = "chkCO2"
        '
        'chkCOST
        '
        resources.ApplyResources(Me.chkCOST, "chkCOST")
        Me.chkCOST.Name = "chkCOST"
        '
        'chkAMP
        '
        resources.ApplyResources(Me.chkAMP, "chkAMP")
        Me.chkAMP.Name = "chkAMP"
        '
        'chkVOLT
        '
        resources.ApplyResources(Me.chkVOLT, "chkVOLT")
        Me.chkVOLT.Name = "chkVOLT"
        '
        'chkPHI
        '
        resources.ApplyResources(Me.chkPHI, "chkPHI")
        Me.chkPHI.Name = "chkPHI"
        '
        'chkRE
        '
        resources.ApplyResources(Me.chkRE, "chkRE")
        Me.chkRE.Name = "chkRE"
        '
        'chkAP
        '
        resources.ApplyResources(Me.chkAP, "chkAP")
        Me.chkAP.Name = "chkAP"
        '
        'chkALL
        '
        resources.ApplyResources(Me.chkALL, "chkALL")
        Me.chkALL.Name = "chkALL"
        Me.chkALL.Properties.Caption = resources.GetString("chkALL.Properties.Caption")
        '
        'lblPHASE_Info
        '
        resources.ApplyResources(Me.lblPHASE_Info, "lblPHASE_Info")
        Me.lblPHASE_Info.Appearance.Font = CType(resources.GetObject("lblPHASE_Info.Appearance.Font"), System.Drawing.Font)
        Me.lblPHASE_Info.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblPHASE_Info.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblPHASE_Info.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblPHASE_Info.Name = "lblPHASE_Info"
        '
        'chkPHASE
        '
        resources.ApplyResources(Me.chkPHASE, "chkPHASE")
        Me.chkPHASE.Name = "chkPHASE"
        Me.chkPHASE.Properties.Appearance.Options.UseTextOptions = True
        Me.chkPHASE.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkPHASE.Properties.Caption = resources.GetString("chkPHASE.Properties.Caption")
        Me.chkPHASE.Properties.GlyphAlignment = CType(resources.GetObject("chkPHASE.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        '
        'chkAC
        '
        Me.chkAC.Checked = True
        resources.ApplyResources(Me.chkAC, "chkAC")
        Me.chkAC.Name = "chkAC"
        '
        'cmbMes
        '
        resources.ApplyResources(Me.cmbMes, "cmbMes")
        Me.cmbMes.Name = "cmbMes"
        Me.cmbMes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbMes.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbMes.Properties.Items.AddRange(New Object() {resources.GetString("cmbMes.Properties.Items"), resources.GetString("cmbMes.Properties.Items1"), resources.GetString("cmbMes.Properties.Items2"), resources.GetString("cmbMes.Properties.Items3"), resources.GetString("cmbMes.Properties.Items4"), resources.GetString("cmbMes.Properties.Items5"), resources.GetString("cmbMes.Properties.Items6"), resources.GetString("cmbMes.Properties.Items7"), resources.GetString("cmbMes.Properties.Items8"), resources.GetString("cmbMes.Properties.Items9"), resources.GetString("cmbMes.Properties.Items10"), resources.GetString("cmbMes.Properties.Items11")})
        Me.cmbMes.Properties.NullText = resources.GetString("cmbMes.Properties.NullText")
        Me.cmbMes.Properties.PopupSizeable = True
        Me.cmbMes.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'chkSoloEnergiaHoraria
        '
        resources.ApplyResources(Me.chkSoloEnergiaHoraria, "chkSoloEnergiaHoraria")
        Me.chkSoloEnergiaHoraria.Name = "chkSoloEnergiaHoraria"
        Me.chkSoloEnergiaHoraria.Properties.Caption = resources.GetString("chkSoloEnergiaHoraria.Properties.Caption")
        '
        'xtpgMedidas
        '
        Me.xtpgMedidas.Name = "xtpgMedidas"
        Me.xtpgMedidas.PageEnabled = False
        resources.ApplyResources(Me.xtpgMedidas, "xtpgMedidas")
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
        'sxfrExtraccionDeDatos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.xtcTab)
        Me.Name = "sxfrExtraccionDeDatos"
        CType(Me.xtcTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xtcTab.ResumeLayout(False)
        Me.xtpgCuartohorarios.ResumeLayout(False)
        Me.xtpgCuartohorarios.PerformLayout()
        CType(Me.pgbProgreso.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.speAño.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDatos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkALL.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPHASE.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSoloEnergiaHoraria.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents xtcTab As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents xtpgCuartohorarios As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents xtpgMedidas As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents chkALL As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblPHASE_Info As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkPHASE As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkAC As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkAP As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkPHI As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkRE As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkCO2 As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkCOST As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkAMP As DevExpress.XtraEditors.CheckButton
    Friend WithEvents chkVOLT As DevExpress.XtraEditors.CheckButton
    Friend WithEvents grdDatos As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents sbtConsultar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblMes_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMes As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblAño As DevExpress.XtraEditors.LabelControl
    Friend WithEvents speAño As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents pgbProgreso As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents chkSoloEnergiaHoraria As DevExpress.XtraEditors.CheckEdit
End Class
