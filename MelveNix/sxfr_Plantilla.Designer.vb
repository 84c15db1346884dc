<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfr_Plantilla
    Inherits DevExpress.XtraEditors.XtraForm

    'DevExpress.XtraEditors.XtraForm reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfr_Plantilla))
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl
        Me.fbMDI = New CustomButtons.FadeButton
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl
        Me.btnAyuda = New CustomButtons.FadeButton
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.SuspendLayout()
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAyuda_Text.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblAyuda_Text.Location = New System.Drawing.Point(253, 31)
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        Me.lblAyuda_Text.Size = New System.Drawing.Size(44, 13)
        Me.lblAyuda_Text.TabIndex = 78
        Me.lblAyuda_Text.Text = "TextoTIP"
        Me.lblAyuda_Text.Visible = False
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAyuda_Caption.Appearance.ForeColor = System.Drawing.Color.RoyalBlue
        Me.lblAyuda_Caption.Location = New System.Drawing.Point(236, 12)
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        Me.lblAyuda_Caption.Size = New System.Drawing.Size(45, 13)
        Me.lblAyuda_Caption.TabIndex = 77
        Me.lblAyuda_Caption.Text = "Titulo TIP"
        Me.lblAyuda_Caption.Visible = False
        '
        'fbMDI
        '
        Me.fbMDI.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fbMDI.BackColor = System.Drawing.Color.Transparent
        Me.fbMDI.DefaultImage = Global.MelveNix.My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.DisabledImage = Global.MelveNix.My.Resources.Resources.MoverMDI_DISABLED
        Me.fbMDI.DownImage = Global.MelveNix.My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.HoverImage = Global.MelveNix.My.Resources.Resources.MoverMDI_ON
        Me.fbMDI.Location = New System.Drawing.Point(313, 7)
        Me.fbMDI.Name = "fbMDI"
        Me.fbMDI.Size = New System.Drawing.Size(46, 20)
        Me.fbMDI.TabIndex = 76
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCaption.Appearance.ForeColor = System.Drawing.Color.Goldenrod
        Me.lblCaption.Location = New System.Drawing.Point(12, 7)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(48, 19)
        Me.lblCaption.TabIndex = 75
        Me.lblCaption.Text = "Titulo"
        '
        'btnAyuda
        '
        Me.btnAyuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAyuda.DefaultImage = Global.MelveNix.My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.DisabledImage = Global.MelveNix.My.Resources.Resources.Ayuda_DISABLED
        Me.btnAyuda.DownImage = Global.MelveNix.My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.HoverImage = CType(resources.GetObject("btnAyuda.HoverImage"), System.Drawing.Image)
        Me.btnAyuda.Location = New System.Drawing.Point(365, 6)
        Me.btnAyuda.Name = "btnAyuda"
        Me.btnAyuda.Size = New System.Drawing.Size(20, 20)
        Me.btnAyuda.TabIndex = 74
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'sxfr_Plantilla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 274)
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Name = "sxfr_Plantilla"
        Me.Text = "Titulo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Protected WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Protected WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
    Protected WithEvents lblCaption As DevExpress.XtraEditors.LabelControl

End Class
