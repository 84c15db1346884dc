<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xfrLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xfrLogin))
        Me.lblID = New DevExpress.XtraEditors.LabelControl()
        Me.txtID = New DevExpress.XtraEditors.TextEdit()
        Me.lblUsuario = New DevExpress.XtraEditors.LabelControl()
        Me.txtUsuario = New DevExpress.XtraEditors.TextEdit()
        Me.lblContraseña = New DevExpress.XtraEditors.LabelControl()
        Me.txtContraseña = New DevExpress.XtraEditors.TextEdit()
        Me.btnValidar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.txtPort = New DevExpress.XtraEditors.TextEdit()
        Me.lblPort = New DevExpress.XtraEditors.LabelControl()
        Me.txtServer = New DevExpress.XtraEditors.TextEdit()
        Me.lblServer = New DevExpress.XtraEditors.LabelControl()
        Me.lblVersion = New DevExpress.XtraEditors.LabelControl()
        Me.chkGuardarClave = New DevExpress.XtraEditors.CheckEdit()
        Me.pctIcono = New System.Windows.Forms.PictureBox()
        Me.pctLogo_Branding = New DevExpress.XtraEditors.PictureEdit()
        Me.lblIdioma = New DevExpress.XtraEditors.LabelControl()
        Me.cmbIdioma = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblGuardarClave = New DevExpress.XtraEditors.LabelControl()
        Me.pnlDatosLogin = New DevExpress.XtraEditors.PanelControl()
        Me.btnPrueba = New DevExpress.XtraEditors.SimpleButton()
        Me.lblInicioAutomatico = New DevExpress.XtraEditors.LabelControl()
        Me.chkInicioAutomatico = New DevExpress.XtraEditors.CheckEdit()
        Me.pctImagenParaBN = New System.Windows.Forms.PictureBox()
        Me.pctLogoParaBN = New DevExpress.XtraEditors.PictureEdit()
        Me.tmrAutoLogin = New System.Windows.Forms.Timer(Me.components)
        Me.pctLogoParaColor = New DevExpress.XtraEditors.PictureEdit()
        Me.pctImagenParaColor = New System.Windows.Forms.PictureBox()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUsuario.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContraseña.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtServer.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkGuardarClave.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctIcono, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLogo_Branding.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbIdioma.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlDatosLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDatosLogin.SuspendLayout()
        CType(Me.chkInicioAutomatico.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctImagenParaBN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLogoParaBN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLogoParaColor.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctImagenParaColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblID
        '
        resources.ApplyResources(Me.lblID, "lblID")
        Me.lblID.Name = "lblID"
        '
        'txtID
        '
        resources.ApplyResources(Me.txtID, "txtID")
        Me.txtID.Name = "txtID"
        '
        'lblUsuario
        '
        resources.ApplyResources(Me.lblUsuario, "lblUsuario")
        Me.lblUsuario.Name = "lblUsuario"
        '
        'txtUsuario
        '
        resources.ApplyResources(Me.txtUsuario, "txtUsuario")
        Me.txtUsuario.Name = "txtUsuario"
        '
        'lblContraseña
        '
        resources.ApplyResources(Me.lblContraseña, "lblContraseña")
        Me.lblContraseña.Name = "lblContraseña"
        '
        'txtContraseña
        '
        resources.ApplyResources(Me.txtContraseña, "txtContraseña")
        Me.txtContraseña.Name = "txtContraseña"
        Me.txtContraseña.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'btnValidar
        '
        resources.ApplyResources(Me.btnValidar, "btnValidar")
        Me.btnValidar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnValidar.Name = "btnValidar"
        '
        'btnCancelar
        '
        resources.ApplyResources(Me.btnCancelar, "btnCancelar")
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.Name = "btnCancelar"
        '
        'txtPort
        '
        resources.ApplyResources(Me.txtPort, "txtPort")
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Properties.Appearance.BackColor = CType(resources.GetObject("txtPort.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtPort.Properties.Appearance.Options.UseBackColor = True
        '
        'lblPort
        '
        resources.ApplyResources(Me.lblPort, "lblPort")
        Me.lblPort.Name = "lblPort"
        '
        'txtServer
        '
        resources.ApplyResources(Me.txtServer, "txtServer")
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Properties.Appearance.BackColor = CType(resources.GetObject("txtServer.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.txtServer.Properties.Appearance.Options.UseBackColor = True
        '
        'lblServer
        '
        resources.ApplyResources(Me.lblServer, "lblServer")
        Me.lblServer.Name = "lblServer"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Appearance.Font = CType(resources.GetObject("lblVersion.Appearance.Font"), System.Drawing.Font)
        Me.lblVersion.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVersion.Name = "lblVersion"
        '
        'chkGuardarClave
        '
        resources.ApplyResources(Me.chkGuardarClave, "chkGuardarClave")
        Me.chkGuardarClave.Name = "chkGuardarClave"
        Me.chkGuardarClave.Properties.Appearance.Font = CType(resources.GetObject("chkGuardarClave.Properties.Appearance.Font"), System.Drawing.Font)
        Me.chkGuardarClave.Properties.Appearance.Options.UseFont = True
        Me.chkGuardarClave.Properties.AutoWidth = True
        Me.chkGuardarClave.Properties.Caption = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkGuardarClave.Properties.GlyphAlignment = CType(resources.GetObject("chkGuardarClave.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        '
        'pctIcono
        '
        Me.pctIcono.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.pctIcono, "pctIcono")
        Me.pctIcono.Name = "pctIcono"
        Me.pctIcono.TabStop = False
        '
        'pctLogo_Branding
        '
        resources.ApplyResources(Me.pctLogo_Branding, "pctLogo_Branding")
        Me.pctLogo_Branding.Name = "pctLogo_Branding"
        Me.pctLogo_Branding.Properties.AllowFocused = False
        Me.pctLogo_Branding.Properties.Appearance.BackColor = CType(resources.GetObject("pctLogo_Branding.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctLogo_Branding.Properties.Appearance.Options.UseBackColor = True
        Me.pctLogo_Branding.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctLogo_Branding.Properties.PictureAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.pctLogo_Branding.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'lblIdioma
        '
        resources.ApplyResources(Me.lblIdioma, "lblIdioma")
        Me.lblIdioma.Name = "lblIdioma"
        '
        'cmbIdioma
        '
        resources.ApplyResources(Me.cmbIdioma, "cmbIdioma")
        Me.cmbIdioma.Name = "cmbIdioma"
        Me.cmbIdioma.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("cmbIdioma.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.cmbIdioma.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbIdioma.Properties.Columns"), resources.GetString("cmbIdioma.Properties.Columns1"), CType(resources.GetObject("cmbIdioma.Properties.Columns2"), Integer), CType(resources.GetObject("cmbIdioma.Properties.Columns3"), DevExpress.Utils.FormatType), Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("cmbIdioma.Properties.Columns4"), Boolean), CType(resources.GetObject("cmbIdioma.Properties.Columns5"), DevExpress.Utils.HorzAlignment)), New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("cmbIdioma.Properties.Columns6"), resources.GetString("cmbIdioma.Properties.Columns7"))})
        Me.cmbIdioma.Properties.DisplayMember = "Description"
        Me.cmbIdioma.Properties.NullText = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbIdioma.Properties.PopupSizeable = False
        Me.cmbIdioma.Properties.ShowFooter = False
        Me.cmbIdioma.Properties.ShowHeader = False
        Me.cmbIdioma.Properties.ValueMember = "ID"
        '
        'lblGuardarClave
        '
        Me.lblGuardarClave.Appearance.Font = CType(resources.GetObject("lblGuardarClave.Appearance.Font"), System.Drawing.Font)
        Me.lblGuardarClave.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        resources.ApplyResources(Me.lblGuardarClave, "lblGuardarClave")
        Me.lblGuardarClave.Name = "lblGuardarClave"
        '
        'pnlDatosLogin
        '
        Me.pnlDatosLogin.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlDatosLogin.Controls.Add(Me.btnPrueba)
        Me.pnlDatosLogin.Controls.Add(Me.chkGuardarClave)
        Me.pnlDatosLogin.Controls.Add(Me.lblIdioma)
        Me.pnlDatosLogin.Controls.Add(Me.btnCancelar)
        Me.pnlDatosLogin.Controls.Add(Me.btnValidar)
        Me.pnlDatosLogin.Controls.Add(Me.txtContraseña)
        Me.pnlDatosLogin.Controls.Add(Me.lblContraseña)
        Me.pnlDatosLogin.Controls.Add(Me.txtUsuario)
        Me.pnlDatosLogin.Controls.Add(Me.lblUsuario)
        Me.pnlDatosLogin.Controls.Add(Me.txtID)
        Me.pnlDatosLogin.Controls.Add(Me.lblID)
        Me.pnlDatosLogin.Controls.Add(Me.txtPort)
        Me.pnlDatosLogin.Controls.Add(Me.lblPort)
        Me.pnlDatosLogin.Controls.Add(Me.txtServer)
        Me.pnlDatosLogin.Controls.Add(Me.lblServer)
        Me.pnlDatosLogin.Controls.Add(Me.cmbIdioma)
        Me.pnlDatosLogin.Controls.Add(Me.lblGuardarClave)
        Me.pnlDatosLogin.Controls.Add(Me.lblInicioAutomatico)
        Me.pnlDatosLogin.Controls.Add(Me.chkInicioAutomatico)
        resources.ApplyResources(Me.pnlDatosLogin, "pnlDatosLogin")
        Me.pnlDatosLogin.Name = "pnlDatosLogin"
        '
        'btnPrueba
        '
        resources.ApplyResources(Me.btnPrueba, "btnPrueba")
        Me.btnPrueba.Name = "btnPrueba"
        '
        'lblInicioAutomatico
        '
        Me.lblInicioAutomatico.Appearance.Font = CType(resources.GetObject("lblInicioAutomatico.Appearance.Font"), System.Drawing.Font)
        Me.lblInicioAutomatico.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.lblInicioAutomatico, "lblInicioAutomatico")
        Me.lblInicioAutomatico.Name = "lblInicioAutomatico"
        '
        'chkInicioAutomatico
        '
        resources.ApplyResources(Me.chkInicioAutomatico, "chkInicioAutomatico")
        Me.chkInicioAutomatico.Name = "chkInicioAutomatico"
        Me.chkInicioAutomatico.Properties.Appearance.Font = CType(resources.GetObject("chkInicioAutomatico.Properties.Appearance.Font"), System.Drawing.Font)
        Me.chkInicioAutomatico.Properties.Appearance.Options.UseFont = True
        Me.chkInicioAutomatico.Properties.Appearance.Options.UseTextOptions = True
        Me.chkInicioAutomatico.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkInicioAutomatico.Properties.AutoWidth = True
        Me.chkInicioAutomatico.Properties.Caption = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkInicioAutomatico.Properties.GlyphAlignment = CType(resources.GetObject("chkInicioAutomatico.Properties.GlyphAlignment"), DevExpress.Utils.HorzAlignment)
        '
        'pctImagenParaBN
        '
        Me.pctImagenParaBN.BackColor = System.Drawing.Color.LightGray
        Me.pctImagenParaBN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pctImagenParaBN, "pctImagenParaBN")
        Me.pctImagenParaBN.Name = "pctImagenParaBN"
        Me.pctImagenParaBN.TabStop = False
        '
        'pctLogoParaBN
        '
        resources.ApplyResources(Me.pctLogoParaBN, "pctLogoParaBN")
        Me.pctLogoParaBN.Name = "pctLogoParaBN"
        Me.pctLogoParaBN.Properties.AllowFocused = False
        Me.pctLogoParaBN.Properties.Appearance.BackColor = CType(resources.GetObject("pctLogoParaBN.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctLogoParaBN.Properties.Appearance.Options.UseBackColor = True
        Me.pctLogoParaBN.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.pctLogoParaBN.Properties.PictureAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.pctLogoParaBN.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'tmrAutoLogin
        '
        Me.tmrAutoLogin.Interval = 1
        '
        'pctLogoParaColor
        '
        resources.ApplyResources(Me.pctLogoParaColor, "pctLogoParaColor")
        Me.pctLogoParaColor.Name = "pctLogoParaColor"
        Me.pctLogoParaColor.Properties.AllowFocused = False
        Me.pctLogoParaColor.Properties.Appearance.BackColor = CType(resources.GetObject("pctLogoParaColor.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.pctLogoParaColor.Properties.Appearance.Options.UseBackColor = True
        Me.pctLogoParaColor.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.pctLogoParaColor.Properties.PictureAlignment = System.Drawing.ContentAlignment.BottomLeft
        Me.pctLogoParaColor.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        '
        'pctImagenParaColor
        '
        Me.pctImagenParaColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pctImagenParaColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.pctImagenParaColor, "pctImagenParaColor")
        Me.pctImagenParaColor.Name = "pctImagenParaColor"
        Me.pctImagenParaColor.TabStop = False
        '
        'xfrLogin
        '
        Me.AcceptButton = Me.btnValidar
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnCancelar
        Me.Controls.Add(Me.pctImagenParaBN)
        Me.Controls.Add(Me.pctLogoParaBN)
        Me.Controls.Add(Me.pnlDatosLogin)
        Me.Controls.Add(Me.pctLogo_Branding)
        Me.Controls.Add(Me.pctIcono)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pctLogoParaColor)
        Me.Controls.Add(Me.pctImagenParaColor)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.LookAndFeel.SkinName = "iMaginary"
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "xfrLogin"
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUsuario.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtContraseña.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtServer.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkGuardarClave.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctIcono, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLogo_Branding.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbIdioma.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlDatosLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDatosLogin.ResumeLayout(False)
        Me.pnlDatosLogin.PerformLayout()
        CType(Me.chkInicioAutomatico.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctImagenParaBN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLogoParaBN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLogoParaColor.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctImagenParaColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblID As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblUsuario As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtUsuario As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblContraseña As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtContraseña As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnValidar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtPort As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblPort As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtServer As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblServer As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pctIcono As System.Windows.Forms.PictureBox
    Friend WithEvents lblVersion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkGuardarClave As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents pctLogo_Branding As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents lblIdioma As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbIdioma As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblGuardarClave As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlDatosLogin As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblInicioAutomatico As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkInicioAutomatico As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents pctImagenParaBN As System.Windows.Forms.PictureBox
    Friend WithEvents pctLogoParaBN As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents tmrAutoLogin As System.Windows.Forms.Timer
    Friend WithEvents pctLogoParaColor As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents pctImagenParaColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnPrueba As DevExpress.XtraEditors.SimpleButton

End Class
