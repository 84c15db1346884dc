<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Admin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Admin))
        Me.grpAlerta = New DevExpress.XtraEditors.GroupControl()
        Me.txtClaveNueva = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtClaveAnterior = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescripción = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtClaveRepetida = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.txtID = New DevExpress.XtraEditors.TextEdit()
        Me.txtAdministrador = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescripcion = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.btnEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnGuardar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlerta.SuspendLayout()
        CType(Me.txtClaveNueva.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClaveAnterior.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescripción.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtClaveRepetida.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdministrador.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAlerta
        '
        Me.grpAlerta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpAlerta.Controls.Add(Me.txtClaveNueva)
        Me.grpAlerta.Controls.Add(Me.LabelControl5)
        Me.grpAlerta.Controls.Add(Me.txtClaveAnterior)
        Me.grpAlerta.Controls.Add(Me.LabelControl4)
        Me.grpAlerta.Controls.Add(Me.txtDescripción)
        Me.grpAlerta.Controls.Add(Me.LabelControl3)
        Me.grpAlerta.Controls.Add(Me.txtClaveRepetida)
        Me.grpAlerta.Controls.Add(Me.LabelControl2)
        Me.grpAlerta.Controls.Add(Me.LabelControl1)
        Me.grpAlerta.Controls.Add(Me.txtID)
        Me.grpAlerta.Controls.Add(Me.txtAdministrador)
        Me.grpAlerta.Controls.Add(Me.lblDescripcion)
        Me.grpAlerta.Location = New System.Drawing.Point(12, 42)
        Me.grpAlerta.Name = "grpAlerta"
        Me.grpAlerta.Size = New System.Drawing.Size(404, 201)
        Me.grpAlerta.TabIndex = 1
        Me.grpAlerta.Text = "Datos"
        '
        'txtClaveNueva
        '
        Me.txtClaveNueva.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClaveNueva.Enabled = False
        Me.txtClaveNueva.Location = New System.Drawing.Point(102, 114)
        Me.txtClaveNueva.Name = "txtClaveNueva"
        Me.txtClaveNueva.Properties.Mask.EditMask = "[a-zA-Z0-9]+"
        Me.txtClaveNueva.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtClaveNueva.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveNueva.Size = New System.Drawing.Size(289, 20)
        Me.txtClaveNueva.TabIndex = 7
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Location = New System.Drawing.Point(17, 115)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(69, 15)
        Me.LabelControl5.TabIndex = 6
        Me.LabelControl5.Text = "Nueva clave:"
        '
        'txtClaveAnterior
        '
        Me.txtClaveAnterior.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClaveAnterior.Enabled = False
        Me.txtClaveAnterior.Location = New System.Drawing.Point(102, 88)
        Me.txtClaveAnterior.Name = "txtClaveAnterior"
        Me.txtClaveAnterior.Properties.Mask.EditMask = "d €/KWh"
        Me.txtClaveAnterior.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveAnterior.Size = New System.Drawing.Size(289, 20)
        Me.txtClaveAnterior.TabIndex = 5
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Location = New System.Drawing.Point(17, 89)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(78, 15)
        Me.LabelControl4.TabIndex = 4
        Me.LabelControl4.Text = "Clave anterior:"
        '
        'txtDescripción
        '
        Me.txtDescripción.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescripción.Enabled = False
        Me.txtDescripción.Location = New System.Drawing.Point(102, 166)
        Me.txtDescripción.Name = "txtDescripción"
        Me.txtDescripción.Properties.Mask.EditMask = "d €/KWh"
        Me.txtDescripción.Size = New System.Drawing.Size(289, 20)
        Me.txtDescripción.TabIndex = 11
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Location = New System.Drawing.Point(17, 167)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(68, 15)
        Me.LabelControl3.TabIndex = 10
        Me.LabelControl3.Text = "Descripción:"
        '
        'txtClaveRepetida
        '
        Me.txtClaveRepetida.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtClaveRepetida.Enabled = False
        Me.txtClaveRepetida.Location = New System.Drawing.Point(102, 140)
        Me.txtClaveRepetida.Name = "txtClaveRepetida"
        Me.txtClaveRepetida.Properties.Mask.EditMask = "[a-zA-Z0-9]+"
        Me.txtClaveRepetida.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.RegEx
        Me.txtClaveRepetida.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtClaveRepetida.Size = New System.Drawing.Size(289, 20)
        Me.txtClaveRepetida.TabIndex = 9
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Location = New System.Drawing.Point(17, 141)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(74, 15)
        Me.LabelControl2.TabIndex = 8
        Me.LabelControl2.Text = "Repetir clave:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(17, 37)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(15, 15)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "ID:"
        '
        'txtID
        '
        Me.txtID.Enabled = False
        Me.txtID.Location = New System.Drawing.Point(102, 32)
        Me.txtID.Name = "txtID"
        Me.txtID.Properties.Mask.EditMask = "d €/KWh"
        Me.txtID.Size = New System.Drawing.Size(71, 20)
        Me.txtID.TabIndex = 1
        '
        'txtAdministrador
        '
        Me.txtAdministrador.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAdministrador.Enabled = False
        Me.txtAdministrador.Location = New System.Drawing.Point(102, 62)
        Me.txtAdministrador.Name = "txtAdministrador"
        Me.txtAdministrador.Properties.Mask.EditMask = "d €/KWh"
        Me.txtAdministrador.Size = New System.Drawing.Size(289, 20)
        Me.txtAdministrador.TabIndex = 3
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.Location = New System.Drawing.Point(17, 63)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(79, 15)
        Me.lblDescripcion.TabIndex = 2
        Me.lblDescripcion.Text = "Administrador:"
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(269, 18)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Propiedades del Administrador"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.ImageIndex = 2
        Me.btnEditar.ImageList = Me.imcBotones
        Me.btnEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditar.Location = New System.Drawing.Point(379, 249)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(37, 23)
        Me.btnEditar.TabIndex = 3
        Me.btnEditar.ToolTip = "Editar"
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Guardar.png")
        Me.imcBotones.Images.SetKeyName(1, "Cancelar-Eliminar-bn.png")
        Me.imcBotones.Images.SetKeyName(2, "Lapiz_BN.png")
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancelar.ImageIndex = 1
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCancelar.Location = New System.Drawing.Point(379, 249)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 2
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'btnGuardar
        '
        Me.btnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardar.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnGuardar.ImageIndex = 0
        Me.btnGuardar.ImageList = Me.imcBotones
        Me.btnGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnGuardar.Location = New System.Drawing.Point(336, 249)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(37, 23)
        Me.btnGuardar.TabIndex = 4
        Me.btnGuardar.ToolTip = "Guardar"
        '
        'frmADMIN_Admin
        '
        Me.AcceptButton = Me.btnGuardar
        Me.CancelButton = Me.btnCancelar
        Me.ClientSize = New System.Drawing.Size(422, 278)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnEditar)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpAlerta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(432, 310)
        Me.Name = "frmADMIN_Admin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Administrador"
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlerta.ResumeLayout(False)
        Me.grpAlerta.PerformLayout()
        CType(Me.txtClaveNueva.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClaveAnterior.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescripción.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtClaveRepetida.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAdministrador.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAlerta As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtAdministrador As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescripcion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtID As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtDescripción As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtClaveRepetida As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtClaveNueva As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtClaveAnterior As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
