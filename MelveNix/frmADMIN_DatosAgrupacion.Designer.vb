<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_DatosAgrupacion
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_DatosAgrupacion))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.sbtGROUP_Guardar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.txtAgrupacion_Observaciones = New DevExpress.XtraEditors.MemoEdit()
        Me.txtAgrupacion_Descripcion = New DevExpress.XtraEditors.TextEdit()
        Me.lblObservaciones = New DevExpress.XtraEditors.LabelControl()
        Me.lblNombre = New DevExpress.XtraEditors.LabelControl()
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgrupacion_Observaciones.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAgrupacion_Descripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(202, 18)
        Me.lblTitulo.TabIndex = 2
        Me.lblTitulo.Text = "Datos de la Agrupación"
        '
        'sbtGROUP_Guardar
        '
        Me.sbtGROUP_Guardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sbtGROUP_Guardar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.sbtGROUP_Guardar.ImageIndex = 5
        Me.sbtGROUP_Guardar.ImageList = Me.imcBotones
        Me.sbtGROUP_Guardar.ImageLocation = CType(2, DevExpress.XtraEditors.ImageLocation)
        Me.sbtGROUP_Guardar.Location = New System.Drawing.Point(195, 227)
        Me.sbtGROUP_Guardar.Name = "sbtGROUP_Guardar"
        Me.sbtGROUP_Guardar.Size = New System.Drawing.Size(34, 23)
        Me.sbtGROUP_Guardar.TabIndex = 52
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
        '
        'txtAgrupacion_Observaciones
        '
        Me.txtAgrupacion_Observaciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAgrupacion_Observaciones.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtAgrupacion_Observaciones.Location = New System.Drawing.Point(12, 117)
        Me.txtAgrupacion_Observaciones.Name = "txtAgrupacion_Observaciones"
        Me.txtAgrupacion_Observaciones.Size = New System.Drawing.Size(260, 104)
        Me.txtAgrupacion_Observaciones.TabIndex = 51
        '
        'txtAgrupacion_Descripcion
        '
        Me.txtAgrupacion_Descripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAgrupacion_Descripcion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtAgrupacion_Descripcion.Location = New System.Drawing.Point(12, 72)
        Me.txtAgrupacion_Descripcion.Name = "txtAgrupacion_Descripcion"
        Me.txtAgrupacion_Descripcion.Size = New System.Drawing.Size(260, 20)
        Me.txtAgrupacion_Descripcion.TabIndex = 49
        '
        'lblObservaciones
        '
        Me.lblObservaciones.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblObservaciones.Location = New System.Drawing.Point(12, 99)
        Me.lblObservaciones.Name = "lblObservaciones"
        Me.lblObservaciones.Size = New System.Drawing.Size(75, 13)
        Me.lblObservaciones.TabIndex = 50
        Me.lblObservaciones.Text = "Observaciones:"
        '
        'lblNombre
        '
        Me.lblNombre.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre.Location = New System.Drawing.Point(12, 53)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(41, 13)
        Me.lblNombre.TabIndex = 48
        Me.lblNombre.Text = "Nombre:"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.ImageIndex = 6
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = CType(2, DevExpress.XtraEditors.ImageLocation)
        Me.btnCancelar.Location = New System.Drawing.Point(235, 227)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 53
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'frmADMIN_DatosAgrupacion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.sbtGROUP_Guardar)
        Me.Controls.Add(Me.txtAgrupacion_Observaciones)
        Me.Controls.Add(Me.txtAgrupacion_Descripcion)
        Me.Controls.Add(Me.lblObservaciones)
        Me.Controls.Add(Me.lblNombre)
        Me.Controls.Add(Me.lblTitulo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.Name = "frmADMIN_DatosAgrupacion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Agrupación"
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgrupacion_Observaciones.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAgrupacion_Descripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtGROUP_Guardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtAgrupacion_Observaciones As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txtAgrupacion_Descripcion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblObservaciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblNombre As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
