<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_SeleccionarPlantillaTarifas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_SeleccionarPlantillaTarifas))
        Me.grpAlerta = New DevExpress.XtraEditors.GroupControl()
        Me.lblNombre = New DevExpress.XtraEditors.LabelControl()
        Me.txtNombre = New DevExpress.XtraEditors.TextEdit()
        Me.lblFechaDesde = New DevExpress.XtraEditors.LabelControl()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.lbcTAR_Plantillas = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.sbtAceptar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlerta.SuspendLayout()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcTAR_Plantillas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAlerta
        '
        Me.grpAlerta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAlerta.Controls.Add(Me.lblNombre)
        Me.grpAlerta.Controls.Add(Me.txtNombre)
        Me.grpAlerta.Controls.Add(Me.lblFechaDesde)
        Me.grpAlerta.Controls.Add(Me.dteDesde)
        Me.grpAlerta.Controls.Add(Me.lbcTAR_Plantillas)
        Me.grpAlerta.Location = New System.Drawing.Point(12, 43)
        Me.grpAlerta.Name = "grpAlerta"
        Me.grpAlerta.Size = New System.Drawing.Size(364, 250)
        Me.grpAlerta.TabIndex = 1
        Me.grpAlerta.Text = "Seleccione una Tarifa de precios y fecha de asociación"
        '
        'lblNombre
        '
        Me.lblNombre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNombre.Location = New System.Drawing.Point(5, 198)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(41, 13)
        Me.lblNombre.TabIndex = 4
        Me.lblNombre.Text = "Nombre:"
        '
        'txtNombre
        '
        Me.txtNombre.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNombre.Location = New System.Drawing.Point(5, 214)
        Me.txtNombre.Name = "txtNombre"
        Me.txtNombre.Size = New System.Drawing.Size(238, 20)
        Me.txtNombre.TabIndex = 1
        '
        'lblFechaDesde
        '
        Me.lblFechaDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFechaDesde.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFechaDesde.Location = New System.Drawing.Point(249, 198)
        Me.lblFechaDesde.Name = "lblFechaDesde"
        Me.lblFechaDesde.Size = New System.Drawing.Size(110, 13)
        Me.lblFechaDesde.TabIndex = 2
        Me.lblFechaDesde.Text = "Asociar desde:"
        '
        'dteDesde
        '
        Me.dteDesde.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dteDesde.EditValue = Nothing
        Me.dteDesde.Location = New System.Drawing.Point(249, 214)
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteDesde.Size = New System.Drawing.Size(110, 20)
        Me.dteDesde.TabIndex = 2
        '
        'lbcTAR_Plantillas
        '
        Me.lbcTAR_Plantillas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbcTAR_Plantillas.ColumnWidth = 80
        Me.lbcTAR_Plantillas.DisplayMember = "NombreTarifa"
        Me.lbcTAR_Plantillas.Location = New System.Drawing.Point(5, 35)
        Me.lbcTAR_Plantillas.Name = "lbcTAR_Plantillas"
        Me.lbcTAR_Plantillas.Size = New System.Drawing.Size(354, 154)
        Me.lbcTAR_Plantillas.TabIndex = 0
        Me.lbcTAR_Plantillas.ValueMember = "IDTarifa"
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
        Me.lblTitulo.Size = New System.Drawing.Size(364, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Tarifa de precios"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.ImageIndex = 1
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCancelar.Location = New System.Drawing.Point(334, 299)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 4
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        '
        'sbtAceptar
        '
        Me.sbtAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtAceptar.ImageIndex = 0
        Me.sbtAceptar.ImageList = Me.imcBotones
        Me.sbtAceptar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtAceptar.Location = New System.Drawing.Point(291, 299)
        Me.sbtAceptar.Name = "sbtAceptar"
        Me.sbtAceptar.Size = New System.Drawing.Size(37, 23)
        Me.sbtAceptar.TabIndex = 3
        Me.sbtAceptar.ToolTip = "Aceptar"
        '
        'frmADMIN_SeleccionarPlantillaTarifas
        '
        Me.AcceptButton = Me.sbtAceptar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(378, 334)
        Me.ControlBox = False
        Me.Controls.Add(Me.sbtAceptar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpAlerta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(384, 362)
        Me.Name = "frmADMIN_SeleccionarPlantillaTarifas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nueva tarifa..."
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlerta.ResumeLayout(False)
        Me.grpAlerta.PerformLayout()
        CType(Me.txtNombre.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcTAR_Plantillas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAlerta As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lbcTAR_Plantillas As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents sbtAceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblFechaDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblNombre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtNombre As DevExpress.XtraEditors.TextEdit
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
