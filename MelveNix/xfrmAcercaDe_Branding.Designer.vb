<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xfrmAcercaDe_Branding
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xfrmAcercaDe_Branding))
        Me.lblVersion = New DevExpress.XtraEditors.LabelControl()
        Me.pnlPie = New System.Windows.Forms.Panel()
        Me.hypLinea2 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.lblLinea3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblLinea1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblCopyRight = New DevExpress.XtraEditors.LabelControl()
        Me.HyperLinkEdit1 = New DevExpress.XtraEditors.HyperLinkEdit()
        Me.pctCerrar = New DevExpress.XtraEditors.PictureEdit()
        Me.pctLogo = New DevExpress.XtraEditors.PictureEdit()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlPie.SuspendLayout()
        CType(Me.hypLinea2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctCerrar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctLogo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblVersion.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Appearance.ForeColor = System.Drawing.Color.White
        Me.lblVersion.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblVersion.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblVersion.Location = New System.Drawing.Point(405, 66)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(151, 13)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "BClient V"
        '
        'pnlPie
        '
        Me.pnlPie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlPie.BackColor = System.Drawing.Color.White
        Me.pnlPie.Controls.Add(Me.hypLinea2)
        Me.pnlPie.Controls.Add(Me.lblLinea3)
        Me.pnlPie.Controls.Add(Me.lblLinea1)
        Me.pnlPie.Controls.Add(Me.lblCopyRight)
        Me.pnlPie.Controls.Add(Me.lblVersion)
        Me.pnlPie.Controls.Add(Me.HyperLinkEdit1)
        Me.pnlPie.Location = New System.Drawing.Point(0, 267)
        Me.pnlPie.Name = "pnlPie"
        Me.pnlPie.Size = New System.Drawing.Size(559, 80)
        Me.pnlPie.TabIndex = 8
        '
        'hypLinea2
        '
        Me.hypLinea2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.hypLinea2.EditValue = "-"
        Me.hypLinea2.Location = New System.Drawing.Point(18, 23)
        Me.hypLinea2.Name = "hypLinea2"
        Me.hypLinea2.Properties.AllowFocused = False
        Me.hypLinea2.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.hypLinea2.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hypLinea2.Properties.Appearance.ForeColor = System.Drawing.Color.Black
        Me.hypLinea2.Properties.Appearance.Options.UseBackColor = True
        Me.hypLinea2.Properties.Appearance.Options.UseFont = True
        Me.hypLinea2.Properties.Appearance.Options.UseForeColor = True
        Me.hypLinea2.Properties.Appearance.Options.UseTextOptions = True
        Me.hypLinea2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.hypLinea2.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.hypLinea2.Size = New System.Drawing.Size(534, 18)
        Me.hypLinea2.TabIndex = 15
        '
        'lblLinea3
        '
        Me.lblLinea3.Location = New System.Drawing.Point(19, 43)
        Me.lblLinea3.Name = "lblLinea3"
        Me.lblLinea3.Size = New System.Drawing.Size(4, 13)
        Me.lblLinea3.TabIndex = 14
        Me.lblLinea3.Text = "-"
        '
        'lblLinea1
        '
        Me.lblLinea1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinea1.Location = New System.Drawing.Point(19, 6)
        Me.lblLinea1.Name = "lblLinea1"
        Me.lblLinea1.Size = New System.Drawing.Size(6, 16)
        Me.lblLinea1.TabIndex = 12
        Me.lblLinea1.Text = "-"
        '
        'lblCopyRight
        '
        Me.lblCopyRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCopyRight.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblCopyRight.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.Appearance.ForeColor = System.Drawing.Color.White
        Me.lblCopyRight.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblCopyRight.Location = New System.Drawing.Point(3, 67)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.Size = New System.Drawing.Size(143, 11)
        Me.lblCopyRight.TabIndex = 11
        Me.lblCopyRight.Text = "© 2011 melvoZa, S.L."
        '
        'HyperLinkEdit1
        '
        Me.HyperLinkEdit1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HyperLinkEdit1.EditValue = "http://www.producto.example"
        Me.HyperLinkEdit1.Location = New System.Drawing.Point(-1, 65)
        Me.HyperLinkEdit1.Name = "HyperLinkEdit1"
        Me.HyperLinkEdit1.Properties.AllowFocused = False
        Me.HyperLinkEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(47, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.HyperLinkEdit1.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HyperLinkEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.HyperLinkEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.HyperLinkEdit1.Properties.Appearance.Options.UseFont = True
        Me.HyperLinkEdit1.Properties.Appearance.Options.UseForeColor = True
        Me.HyperLinkEdit1.Properties.Appearance.Options.UseTextOptions = True
        Me.HyperLinkEdit1.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HyperLinkEdit1.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.HyperLinkEdit1.Size = New System.Drawing.Size(561, 16)
        Me.HyperLinkEdit1.TabIndex = 17
        '
        'pctCerrar
        '
        Me.pctCerrar.EditValue = resources.GetObject("pctCerrar.EditValue")
        Me.pctCerrar.Location = New System.Drawing.Point(562, 0)
        Me.pctCerrar.Name = "pctCerrar"
        Me.pctCerrar.Properties.AllowFocused = False
        Me.pctCerrar.Properties.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pctCerrar.Properties.Appearance.Options.UseBackColor = True
        Me.pctCerrar.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctCerrar.Size = New System.Drawing.Size(18, 19)
        Me.pctCerrar.TabIndex = 10
        '
        'pctLogo
        '
        Me.pctLogo.EditValue = resources.GetObject("pctLogo.EditValue")
        Me.pctLogo.Location = New System.Drawing.Point(0, 0)
        Me.pctLogo.Name = "pctLogo"
        Me.pctLogo.Properties.AllowFocused = False
        Me.pctLogo.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.pctLogo.Properties.Appearance.Options.UseBackColor = True
        Me.pctLogo.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pctLogo.Properties.SizeMode = DevExpress.XtraEditors.Controls.PictureSizeMode.Zoom
        Me.pctLogo.Size = New System.Drawing.Size(559, 267)
        Me.pctLogo.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.pctLogo)
        Me.Panel1.Controls.Add(Me.pnlPie)
        Me.Panel1.Location = New System.Drawing.Point(0, 16)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(561, 349)
        Me.Panel1.TabIndex = 12
        '
        'xfrmAcercaDe_Branding
        '
        Me.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.Appearance.ForeColor = System.Drawing.Color.Black
        Me.Appearance.Options.UseBackColor = True
        Me.Appearance.Options.UseForeColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 365)
        Me.ControlBox = False
        Me.Controls.Add(Me.pctCerrar)
        Me.Controls.Add(Me.Panel1)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "xfrmAcercaDe_Branding"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(165, Byte), Integer), CType(CType(165, Byte), Integer), CType(CType(165, Byte), Integer))
        Me.pnlPie.ResumeLayout(False)
        Me.pnlPie.PerformLayout()
        CType(Me.hypLinea2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HyperLinkEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctCerrar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctLogo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblVersion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlPie As System.Windows.Forms.Panel
    Friend WithEvents lblLinea3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLinea1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents hypLinea2 As DevExpress.XtraEditors.HyperLinkEdit
    Friend WithEvents pctCerrar As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents pctLogo As DevExpress.XtraEditors.PictureEdit
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblCopyRight As DevExpress.XtraEditors.LabelControl
    Friend WithEvents HyperLinkEdit1 As DevExpress.XtraEditors.HyperLinkEdit
End Class
