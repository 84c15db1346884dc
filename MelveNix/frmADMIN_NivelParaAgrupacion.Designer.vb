<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_NivelParaAgrupacion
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_NivelParaAgrupacion))
        Me.grpDatos = New DevExpress.XtraEditors.GroupControl
        Me.lblNIV_Muestra = New DevExpress.XtraEditors.LabelControl
        Me.pnlNIV_Muestra = New DevExpress.XtraEditors.PanelControl
        Me.txtNIV_Descripcion = New DevExpress.XtraEditors.TextEdit
        Me.lblNIV_Descripcion = New DevExpress.XtraEditors.LabelControl
        Me.ceNIV_Color = New DevExpress.XtraEditors.ColorEdit
        Me.lblNIV_Color = New DevExpress.XtraEditors.LabelControl
        Me.txtNIV_NivelHasta = New DevExpress.XtraEditors.TextEdit
        Me.lblNIV_NivelHasta = New DevExpress.XtraEditors.LabelControl
        Me.sbtNIV_Aceptar = New DevExpress.XtraEditors.SimpleButton
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl
        Me.btnEditar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtNIV_Cancelar = New DevExpress.XtraEditors.SimpleButton
        CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDatos.SuspendLayout()
        CType(Me.pnlNIV_Muestra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNIV_Descripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ceNIV_Color.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNIV_NivelHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDatos
        '
        Me.grpDatos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpDatos.Controls.Add(Me.lblNIV_Muestra)
        Me.grpDatos.Controls.Add(Me.pnlNIV_Muestra)
        Me.grpDatos.Controls.Add(Me.txtNIV_Descripcion)
        Me.grpDatos.Controls.Add(Me.lblNIV_Descripcion)
        Me.grpDatos.Controls.Add(Me.ceNIV_Color)
        Me.grpDatos.Controls.Add(Me.lblNIV_Color)
        Me.grpDatos.Controls.Add(Me.txtNIV_NivelHasta)
        Me.grpDatos.Controls.Add(Me.lblNIV_NivelHasta)
        Me.grpDatos.Location = New System.Drawing.Point(12, 43)
        Me.grpDatos.Name = "grpDatos"
        Me.grpDatos.Size = New System.Drawing.Size(299, 233)
        Me.grpDatos.TabIndex = 1
        Me.grpDatos.Text = "Datos"
        '
        'lblNIV_Muestra
        '
        Me.lblNIV_Muestra.Location = New System.Drawing.Point(22, 144)
        Me.lblNIV_Muestra.Name = "lblNIV_Muestra"
        Me.lblNIV_Muestra.Size = New System.Drawing.Size(43, 13)
        Me.lblNIV_Muestra.TabIndex = 67
        Me.lblNIV_Muestra.Text = "Muestra:"
        '
        'pnlNIV_Muestra
        '
        Me.pnlNIV_Muestra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlNIV_Muestra.Appearance.BackColor = System.Drawing.Color.White
        Me.pnlNIV_Muestra.Appearance.BackColor2 = System.Drawing.Color.White
        Me.pnlNIV_Muestra.Appearance.BorderColor = System.Drawing.Color.Black
        Me.pnlNIV_Muestra.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.pnlNIV_Muestra.Appearance.Options.UseBackColor = True
        Me.pnlNIV_Muestra.Appearance.Options.UseBorderColor = True
        Me.pnlNIV_Muestra.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnlNIV_Muestra.Location = New System.Drawing.Point(22, 162)
        Me.pnlNIV_Muestra.Name = "pnlNIV_Muestra"
        Me.pnlNIV_Muestra.Size = New System.Drawing.Size(253, 55)
        Me.pnlNIV_Muestra.TabIndex = 66
        '
        'txtNIV_Descripcion
        '
        Me.txtNIV_Descripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNIV_Descripcion.Location = New System.Drawing.Point(22, 108)
        Me.txtNIV_Descripcion.Name = "txtNIV_Descripcion"
        Me.txtNIV_Descripcion.Size = New System.Drawing.Size(257, 20)
        Me.txtNIV_Descripcion.TabIndex = 65
        '
        'lblNIV_Descripcion
        '
        Me.lblNIV_Descripcion.Location = New System.Drawing.Point(22, 89)
        Me.lblNIV_Descripcion.Name = "lblNIV_Descripcion"
        Me.lblNIV_Descripcion.Size = New System.Drawing.Size(58, 13)
        Me.lblNIV_Descripcion.TabIndex = 64
        Me.lblNIV_Descripcion.Text = "Descripción:"
        '
        'ceNIV_Color
        '
        Me.ceNIV_Color.EditValue = System.Drawing.Color.Empty
        Me.ceNIV_Color.Location = New System.Drawing.Point(150, 52)
        Me.ceNIV_Color.Name = "ceNIV_Color"
        Me.ceNIV_Color.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ceNIV_Color.Properties.CustomColors = New System.Drawing.Color() {System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(47, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(240, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(172, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(140, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(213, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(249, Byte), Integer)), System.Drawing.Color.White, System.Drawing.Color.FromArgb(CType(CType(145, Byte), Integer), CType(CType(145, Byte), Integer), CType(CType(145, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer)), System.Drawing.Color.Black, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty, System.Drawing.Color.Empty}
        Me.ceNIV_Color.Properties.ShowSystemColors = False
        Me.ceNIV_Color.Properties.ShowWebColors = False
        Me.ceNIV_Color.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.Standard
        Me.ceNIV_Color.Size = New System.Drawing.Size(125, 20)
        Me.ceNIV_Color.TabIndex = 63
        '
        'lblNIV_Color
        '
        Me.lblNIV_Color.Location = New System.Drawing.Point(150, 34)
        Me.lblNIV_Color.Name = "lblNIV_Color"
        Me.lblNIV_Color.Size = New System.Drawing.Size(29, 13)
        Me.lblNIV_Color.TabIndex = 62
        Me.lblNIV_Color.Text = "Color:"
        '
        'txtNIV_NivelHasta
        '
        Me.txtNIV_NivelHasta.Location = New System.Drawing.Point(22, 52)
        Me.txtNIV_NivelHasta.Name = "txtNIV_NivelHasta"
        Me.txtNIV_NivelHasta.Properties.Mask.BeepOnError = True
        Me.txtNIV_NivelHasta.Properties.Mask.EditMask = "n3"
        Me.txtNIV_NivelHasta.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtNIV_NivelHasta.Properties.Mask.SaveLiteral = False
        Me.txtNIV_NivelHasta.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtNIV_NivelHasta.Size = New System.Drawing.Size(100, 20)
        Me.txtNIV_NivelHasta.TabIndex = 3
        '
        'lblNIV_NivelHasta
        '
        Me.lblNIV_NivelHasta.Location = New System.Drawing.Point(22, 34)
        Me.lblNIV_NivelHasta.Name = "lblNIV_NivelHasta"
        Me.lblNIV_NivelHasta.Size = New System.Drawing.Size(27, 13)
        Me.lblNIV_NivelHasta.TabIndex = 2
        Me.lblNIV_NivelHasta.Text = "Nivel:"
        '
        'sbtNIV_Aceptar
        '
        Me.sbtNIV_Aceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtNIV_Aceptar.ImageIndex = 0
        Me.sbtNIV_Aceptar.ImageList = Me.imcBotones
        Me.sbtNIV_Aceptar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtNIV_Aceptar.Location = New System.Drawing.Point(231, 282)
        Me.sbtNIV_Aceptar.Name = "sbtNIV_Aceptar"
        Me.sbtNIV_Aceptar.Size = New System.Drawing.Size(37, 23)
        Me.sbtNIV_Aceptar.TabIndex = 59
        Me.sbtNIV_Aceptar.ToolTip = "Aceptar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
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
        Me.lblTitulo.Size = New System.Drawing.Size(299, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Crear o editar Nivel"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.ImageIndex = 2
        Me.btnEditar.ImageList = Me.imcBotones
        Me.btnEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditar.Location = New System.Drawing.Point(274, 282)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(37, 23)
        Me.btnEditar.TabIndex = 3
        Me.btnEditar.ToolTip = "Editar"
        '
        'sbtNIV_Cancelar
        '
        Me.sbtNIV_Cancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtNIV_Cancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.sbtNIV_Cancelar.ImageIndex = 1
        Me.sbtNIV_Cancelar.ImageList = Me.imcBotones
        Me.sbtNIV_Cancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtNIV_Cancelar.Location = New System.Drawing.Point(274, 282)
        Me.sbtNIV_Cancelar.Name = "sbtNIV_Cancelar"
        Me.sbtNIV_Cancelar.Size = New System.Drawing.Size(37, 23)
        Me.sbtNIV_Cancelar.TabIndex = 4
        Me.sbtNIV_Cancelar.ToolTip = "Cancelar"
        '
        'frmADMIN_NivelParaAgrupacion
        '
        Me.AcceptButton = Me.sbtNIV_Aceptar
        Me.CancelButton = Me.sbtNIV_Cancelar
        Me.ClientSize = New System.Drawing.Size(319, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.sbtNIV_Cancelar)
        Me.Controls.Add(Me.btnEditar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpDatos)
        Me.Controls.Add(Me.sbtNIV_Aceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(325, 345)
        Me.Name = "frmADMIN_NivelParaAgrupacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Niveles por Agrupación"
        CType(Me.grpDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDatos.ResumeLayout(False)
        Me.grpDatos.PerformLayout()
        CType(Me.pnlNIV_Muestra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNIV_Descripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ceNIV_Color.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNIV_NivelHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpDatos As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtNIV_Cancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtNIV_Aceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtNIV_NivelHasta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNIV_NivelHasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNIV_Color As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ceNIV_Color As DevExpress.XtraEditors.ColorEdit
    Friend WithEvents txtNIV_Descripcion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblNIV_Descripcion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNIV_Muestra As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pnlNIV_Muestra As DevExpress.XtraEditors.PanelControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
