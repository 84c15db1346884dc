<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_VincularDispositivo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_VincularDispositivo))
        Me.grpDispositivos = New DevExpress.XtraEditors.GroupControl()
        Me.lblFechaDeVinculo = New DevExpress.XtraEditors.LabelControl()
        Me.dteFechaDeVinculo = New DevExpress.XtraEditors.DateEdit()
        Me.chkSuma = New DevExpress.XtraEditors.CheckEdit()
        Me.lbcDispositivos = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.btnEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnCerrar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtVincular = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDispositivos.SuspendLayout()
        CType(Me.dteFechaDeVinculo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaDeVinculo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSuma.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpDispositivos
        '
        Me.grpDispositivos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDispositivos.Controls.Add(Me.lblFechaDeVinculo)
        Me.grpDispositivos.Controls.Add(Me.dteFechaDeVinculo)
        Me.grpDispositivos.Controls.Add(Me.chkSuma)
        Me.grpDispositivos.Controls.Add(Me.lbcDispositivos)
        Me.grpDispositivos.Location = New System.Drawing.Point(12, 43)
        Me.grpDispositivos.Name = "grpDispositivos"
        Me.grpDispositivos.Size = New System.Drawing.Size(294, 254)
        Me.grpDispositivos.TabIndex = 1
        Me.grpDispositivos.Text = "Seleccione un Dispositivo"
        '
        'lblFechaDeVinculo
        '
        Me.lblFechaDeVinculo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFechaDeVinculo.Location = New System.Drawing.Point(7, 232)
        Me.lblFechaDeVinculo.Name = "lblFechaDeVinculo"
        Me.lblFechaDeVinculo.Size = New System.Drawing.Size(34, 13)
        Me.lblFechaDeVinculo.TabIndex = 2
        Me.lblFechaDeVinculo.Text = "Desde:"
        Me.lblFechaDeVinculo.Visible = False
        '
        'dteFechaDeVinculo
        '
        Me.dteFechaDeVinculo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dteFechaDeVinculo.EditValue = Nothing
        Me.dteFechaDeVinculo.Location = New System.Drawing.Point(60, 229)
        Me.dteFechaDeVinculo.Name = "dteFechaDeVinculo"
        Me.dteFechaDeVinculo.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteFechaDeVinculo.Properties.Mask.BeepOnError = True
        Me.dteFechaDeVinculo.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFechaDeVinculo.Size = New System.Drawing.Size(100, 20)
        Me.dteFechaDeVinculo.TabIndex = 3
        Me.dteFechaDeVinculo.Visible = False
        '
        'chkSuma
        '
        Me.chkSuma.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSuma.EditValue = True
        Me.chkSuma.Location = New System.Drawing.Point(5, 229)
        Me.chkSuma.Name = "chkSuma"
        Me.chkSuma.Properties.Caption = "El Dispositivo suma consumo en la Agrupación"
        Me.chkSuma.Size = New System.Drawing.Size(284, 19)
        Me.chkSuma.TabIndex = 1
        '
        'lbcDispositivos
        '
        Me.lbcDispositivos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbcDispositivos.DisplayMember = "Descripcion"
        Me.lbcDispositivos.Location = New System.Drawing.Point(5, 33)
        Me.lbcDispositivos.Name = "lbcDispositivos"
        Me.lbcDispositivos.Size = New System.Drawing.Size(284, 190)
        Me.lbcDispositivos.TabIndex = 0
        Me.lbcDispositivos.ValueMember = "IDDispositivo"
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(294, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Vincular Dispositivo"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.ImageIndex = 2
        Me.btnEditar.ImageList = Me.imcBotones
        Me.btnEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditar.Location = New System.Drawing.Point(269, 303)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(37, 23)
        Me.btnEditar.TabIndex = 4
        Me.btnEditar.ToolTip = "Editar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCerrar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCerrar.ImageIndex = 1
        Me.btnCerrar.ImageList = Me.imcBotones
        Me.btnCerrar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCerrar.Location = New System.Drawing.Point(269, 303)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(37, 23)
        Me.btnCerrar.TabIndex = 3
        Me.btnCerrar.ToolTip = "Cerrar"
        '
        'sbtVincular
        '
        Me.sbtVincular.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtVincular.ImageIndex = 0
        Me.sbtVincular.ImageList = Me.imcBotones
        Me.sbtVincular.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtVincular.Location = New System.Drawing.Point(226, 303)
        Me.sbtVincular.Name = "sbtVincular"
        Me.sbtVincular.Size = New System.Drawing.Size(37, 23)
        Me.sbtVincular.TabIndex = 2
        Me.sbtVincular.ToolTip = "Vincular"
        '
        'frmADMIN_VincularDispositivo
        '
        Me.CancelButton = Me.btnCerrar
        Me.ClientSize = New System.Drawing.Size(318, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.sbtVincular)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnEditar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpDispositivos)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 365)
        Me.Name = "frmADMIN_VincularDispositivo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuevo vínculo"
        CType(Me.grpDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDispositivos.ResumeLayout(False)
        Me.grpDispositivos.PerformLayout()
        CType(Me.dteFechaDeVinculo.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaDeVinculo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSuma.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpDispositivos As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCerrar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbcDispositivos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents sbtVincular As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkSuma As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents lblFechaDeVinculo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteFechaDeVinculo As DevExpress.XtraEditors.DateEdit
End Class
