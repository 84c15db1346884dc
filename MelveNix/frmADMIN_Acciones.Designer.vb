<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Acciones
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Acciones))
        Me.lblCliente = New DevExpress.XtraEditors.LabelControl()
        Me.grpDatosAccion = New DevExpress.XtraEditors.GroupControl()
        Me.grpEMAIL = New DevExpress.XtraEditors.GroupControl()
        Me.lblEMAIL_Msg = New DevExpress.XtraEditors.LabelControl()
        Me.txtEMAIL_Asunto = New DevExpress.XtraEditors.TextEdit()
        Me.lblEMAIL_Asunto = New DevExpress.XtraEditors.LabelControl()
        Me.txtEMAIL_Msg = New DevExpress.XtraEditors.MemoEdit()
        Me.lblEMAIL_EMail = New DevExpress.XtraEditors.LabelControl()
        Me.txtEMAIL_EMail = New DevExpress.XtraEditors.TextEdit()
        Me.btnEMAIL_Correo_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnEMAIL_Correo_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.lstEMAIL_Correos = New DevExpress.XtraEditors.ListBoxControl()
        Me.grpSMS = New DevExpress.XtraEditors.GroupControl()
        Me.lbSMS_Msg = New DevExpress.XtraEditors.LabelControl()
        Me.txtSMS_Titulo = New DevExpress.XtraEditors.TextEdit()
        Me.lblSMS_Titulo = New DevExpress.XtraEditors.LabelControl()
        Me.txtSMS_Telefono = New DevExpress.XtraEditors.TextEdit()
        Me.lstSMS_Telefonos = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblSMS_Telefonos = New DevExpress.XtraEditors.LabelControl()
        Me.btnSMS_Telefono_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSMS_Telefono_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.txtSMS_Msg = New DevExpress.XtraEditors.MemoEdit()
        Me.lblDescripcion = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescripcion = New DevExpress.XtraEditors.TextEdit()
        Me.txtIDCliente = New DevExpress.XtraEditors.TextEdit()
        Me.lblIDCliente = New DevExpress.XtraEditors.LabelControl()
        Me.txtIDAccion = New DevExpress.XtraEditors.TextEdit()
        Me.lblIDAccion = New DevExpress.XtraEditors.LabelControl()
        Me.lblAcciones = New DevExpress.XtraEditors.LabelControl()
        Me.lbcAcciones = New DevExpress.XtraEditors.ListBoxControl()
        Me.btnGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEditar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.grpDatosAccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDatosAccion.SuspendLayout()
        CType(Me.grpEMAIL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEMAIL.SuspendLayout()
        CType(Me.txtEMAIL_Asunto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEMAIL_Msg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEMAIL_EMail.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstEMAIL_Correos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSMS.SuspendLayout()
        CType(Me.txtSMS_Titulo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSMS_Telefono.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstSMS_Telefonos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSMS_Msg.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIDCliente.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIDAccion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCliente
        '
        Me.lblCliente.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.Enabled = False
        Me.lblCliente.Location = New System.Drawing.Point(12, 12)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(60, 18)
        Me.lblCliente.TabIndex = 2
        Me.lblCliente.Text = "Cliente"
        '
        'grpDatosAccion
        '
        Me.grpDatosAccion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDatosAccion.Controls.Add(Me.grpEMAIL)
        Me.grpDatosAccion.Controls.Add(Me.grpSMS)
        Me.grpDatosAccion.Controls.Add(Me.lblDescripcion)
        Me.grpDatosAccion.Controls.Add(Me.txtDescripcion)
        Me.grpDatosAccion.Location = New System.Drawing.Point(162, 66)
        Me.grpDatosAccion.Name = "grpDatosAccion"
        Me.grpDatosAccion.Size = New System.Drawing.Size(597, 310)
        Me.grpDatosAccion.TabIndex = 7
        Me.grpDatosAccion.Text = "Datos Acción"
        '
        'grpEMAIL
        '
        Me.grpEMAIL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpEMAIL.CaptionLocation = DevExpress.Utils.Locations.Left
        Me.grpEMAIL.Controls.Add(Me.lblEMAIL_Msg)
        Me.grpEMAIL.Controls.Add(Me.txtEMAIL_Asunto)
        Me.grpEMAIL.Controls.Add(Me.lblEMAIL_Asunto)
        Me.grpEMAIL.Controls.Add(Me.txtEMAIL_Msg)
        Me.grpEMAIL.Controls.Add(Me.lblEMAIL_EMail)
        Me.grpEMAIL.Controls.Add(Me.txtEMAIL_EMail)
        Me.grpEMAIL.Controls.Add(Me.btnEMAIL_Correo_Eliminar)
        Me.grpEMAIL.Controls.Add(Me.btnEMAIL_Correo_Añadir)
        Me.grpEMAIL.Controls.Add(Me.lstEMAIL_Correos)
        Me.grpEMAIL.Location = New System.Drawing.Point(5, 170)
        Me.grpEMAIL.Name = "grpEMAIL"
        Me.grpEMAIL.Size = New System.Drawing.Size(582, 139)
        Me.grpEMAIL.TabIndex = 3
        Me.grpEMAIL.Text = "Correo electrónico"
        '
        'lblEMAIL_Msg
        '
        Me.lblEMAIL_Msg.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMAIL_Msg.Location = New System.Drawing.Point(338, 34)
        Me.lblEMAIL_Msg.Name = "lblEMAIL_Msg"
        Me.lblEMAIL_Msg.Size = New System.Drawing.Size(54, 14)
        Me.lblEMAIL_Msg.TabIndex = 7
        Me.lblEMAIL_Msg.Text = "Mensaje:"
        '
        'txtEMAIL_Asunto
        '
        Me.txtEMAIL_Asunto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMAIL_Asunto.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtEMAIL_Asunto.Location = New System.Drawing.Point(410, 5)
        Me.txtEMAIL_Asunto.Name = "txtEMAIL_Asunto"
        Me.txtEMAIL_Asunto.Properties.Mask.EditMask = "d €/KWh"
        Me.txtEMAIL_Asunto.Size = New System.Drawing.Size(172, 20)
        Me.txtEMAIL_Asunto.TabIndex = 6
        '
        'lblEMAIL_Asunto
        '
        Me.lblEMAIL_Asunto.AccessibleDescription = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.lblEMAIL_Asunto.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMAIL_Asunto.Location = New System.Drawing.Point(338, 9)
        Me.lblEMAIL_Asunto.Name = "lblEMAIL_Asunto"
        Me.lblEMAIL_Asunto.Size = New System.Drawing.Size(49, 14)
        Me.lblEMAIL_Asunto.TabIndex = 5
        Me.lblEMAIL_Asunto.Text = "Asunto:"
        '
        'txtEMAIL_Msg
        '
        Me.txtEMAIL_Msg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEMAIL_Msg.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtEMAIL_Msg.Location = New System.Drawing.Point(410, 32)
        Me.txtEMAIL_Msg.Name = "txtEMAIL_Msg"
        Me.txtEMAIL_Msg.Size = New System.Drawing.Size(172, 102)
        Me.txtEMAIL_Msg.TabIndex = 8
        Me.txtEMAIL_Msg.TabStop = False
        '
        'lblEMAIL_EMail
        '
        Me.lblEMAIL_EMail.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEMAIL_EMail.Location = New System.Drawing.Point(38, 7)
        Me.lblEMAIL_EMail.Name = "lblEMAIL_EMail"
        Me.lblEMAIL_EMail.Size = New System.Drawing.Size(40, 14)
        Me.lblEMAIL_EMail.TabIndex = 0
        Me.lblEMAIL_EMail.Text = "E-mail:"
        '
        'txtEMAIL_EMail
        '
        Me.txtEMAIL_EMail.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtEMAIL_EMail.Location = New System.Drawing.Point(90, 5)
        Me.txtEMAIL_EMail.Name = "txtEMAIL_EMail"
        Me.txtEMAIL_EMail.Properties.Mask.EditMask = "d €/KWh"
        Me.txtEMAIL_EMail.Size = New System.Drawing.Size(136, 20)
        Me.txtEMAIL_EMail.TabIndex = 1
        '
        'btnEMAIL_Correo_Eliminar
        '
        Me.btnEMAIL_Correo_Eliminar.ImageIndex = 2
        Me.btnEMAIL_Correo_Eliminar.ImageList = Me.imcBotones
        Me.btnEMAIL_Correo_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEMAIL_Correo_Eliminar.Location = New System.Drawing.Point(275, 3)
        Me.btnEMAIL_Correo_Eliminar.Name = "btnEMAIL_Correo_Eliminar"
        Me.btnEMAIL_Correo_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnEMAIL_Correo_Eliminar.TabIndex = 3
        Me.btnEMAIL_Correo_Eliminar.ToolTip = "Eliminar"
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
        'btnEMAIL_Correo_Añadir
        '
        Me.btnEMAIL_Correo_Añadir.ImageIndex = 1
        Me.btnEMAIL_Correo_Añadir.ImageList = Me.imcBotones
        Me.btnEMAIL_Correo_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEMAIL_Correo_Añadir.Location = New System.Drawing.Point(232, 3)
        Me.btnEMAIL_Correo_Añadir.Name = "btnEMAIL_Correo_Añadir"
        Me.btnEMAIL_Correo_Añadir.Size = New System.Drawing.Size(37, 23)
        Me.btnEMAIL_Correo_Añadir.TabIndex = 2
        Me.btnEMAIL_Correo_Añadir.ToolTip = "Añadir"
        '
        'lstEMAIL_Correos
        '
        Me.lstEMAIL_Correos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstEMAIL_Correos.Location = New System.Drawing.Point(90, 33)
        Me.lstEMAIL_Correos.Name = "lstEMAIL_Correos"
        Me.lstEMAIL_Correos.Size = New System.Drawing.Size(222, 101)
        Me.lstEMAIL_Correos.TabIndex = 4
        '
        'grpSMS
        '
        Me.grpSMS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSMS.CaptionLocation = DevExpress.Utils.Locations.Left
        Me.grpSMS.Controls.Add(Me.lbSMS_Msg)
        Me.grpSMS.Controls.Add(Me.txtSMS_Titulo)
        Me.grpSMS.Controls.Add(Me.lblSMS_Titulo)
        Me.grpSMS.Controls.Add(Me.txtSMS_Telefono)
        Me.grpSMS.Controls.Add(Me.lstSMS_Telefonos)
        Me.grpSMS.Controls.Add(Me.lblSMS_Telefonos)
        Me.grpSMS.Controls.Add(Me.btnSMS_Telefono_Añadir)
        Me.grpSMS.Controls.Add(Me.btnSMS_Telefono_Eliminar)
        Me.grpSMS.Controls.Add(Me.txtSMS_Msg)
        Me.grpSMS.Enabled = False
        Me.grpSMS.Location = New System.Drawing.Point(5, 52)
        Me.grpSMS.Name = "grpSMS"
        Me.grpSMS.Size = New System.Drawing.Size(587, 112)
        Me.grpSMS.TabIndex = 2
        Me.grpSMS.Text = "SMS"
        '
        'lbSMS_Msg
        '
        Me.lbSMS_Msg.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbSMS_Msg.Location = New System.Drawing.Point(338, 34)
        Me.lbSMS_Msg.Name = "lbSMS_Msg"
        Me.lbSMS_Msg.Size = New System.Drawing.Size(54, 14)
        Me.lbSMS_Msg.TabIndex = 7
        Me.lbSMS_Msg.Text = "Mensaje:"
        '
        'txtSMS_Titulo
        '
        Me.txtSMS_Titulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSMS_Titulo.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtSMS_Titulo.Location = New System.Drawing.Point(410, 5)
        Me.txtSMS_Titulo.Name = "txtSMS_Titulo"
        Me.txtSMS_Titulo.Properties.Mask.EditMask = "d €/KWh"
        Me.txtSMS_Titulo.Size = New System.Drawing.Size(172, 20)
        Me.txtSMS_Titulo.TabIndex = 6
        '
        'lblSMS_Titulo
        '
        Me.lblSMS_Titulo.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMS_Titulo.Location = New System.Drawing.Point(338, 9)
        Me.lblSMS_Titulo.Name = "lblSMS_Titulo"
        Me.lblSMS_Titulo.Size = New System.Drawing.Size(39, 14)
        Me.lblSMS_Titulo.TabIndex = 5
        Me.lblSMS_Titulo.Text = "Título:"
        '
        'txtSMS_Telefono
        '
        Me.txtSMS_Telefono.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtSMS_Telefono.Location = New System.Drawing.Point(90, 5)
        Me.txtSMS_Telefono.Name = "txtSMS_Telefono"
        Me.txtSMS_Telefono.Properties.Mask.EditMask = "d €/KWh"
        Me.txtSMS_Telefono.Size = New System.Drawing.Size(136, 20)
        Me.txtSMS_Telefono.TabIndex = 1
        '
        'lstSMS_Telefonos
        '
        Me.lstSMS_Telefonos.Location = New System.Drawing.Point(90, 32)
        Me.lstSMS_Telefonos.Name = "lstSMS_Telefonos"
        Me.lstSMS_Telefonos.Size = New System.Drawing.Size(222, 75)
        Me.lstSMS_Telefonos.TabIndex = 4
        '
        'lblSMS_Telefonos
        '
        Me.lblSMS_Telefonos.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSMS_Telefonos.Location = New System.Drawing.Point(38, 7)
        Me.lblSMS_Telefonos.Name = "lblSMS_Telefonos"
        Me.lblSMS_Telefonos.Size = New System.Drawing.Size(25, 14)
        Me.lblSMS_Telefonos.TabIndex = 0
        Me.lblSMS_Telefonos.Text = "Tel.:"
        '
        'btnSMS_Telefono_Añadir
        '
        Me.btnSMS_Telefono_Añadir.ImageIndex = 1
        Me.btnSMS_Telefono_Añadir.ImageList = Me.imcBotones
        Me.btnSMS_Telefono_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnSMS_Telefono_Añadir.Location = New System.Drawing.Point(232, 3)
        Me.btnSMS_Telefono_Añadir.Name = "btnSMS_Telefono_Añadir"
        Me.btnSMS_Telefono_Añadir.Size = New System.Drawing.Size(37, 23)
        Me.btnSMS_Telefono_Añadir.TabIndex = 2
        Me.btnSMS_Telefono_Añadir.ToolTip = "Añadir"
        '
        'btnSMS_Telefono_Eliminar
        '
        Me.btnSMS_Telefono_Eliminar.ImageIndex = 2
        Me.btnSMS_Telefono_Eliminar.ImageList = Me.imcBotones
        Me.btnSMS_Telefono_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnSMS_Telefono_Eliminar.Location = New System.Drawing.Point(275, 3)
        Me.btnSMS_Telefono_Eliminar.Name = "btnSMS_Telefono_Eliminar"
        Me.btnSMS_Telefono_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnSMS_Telefono_Eliminar.TabIndex = 3
        Me.btnSMS_Telefono_Eliminar.ToolTip = "Eliminar"
        '
        'txtSMS_Msg
        '
        Me.txtSMS_Msg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSMS_Msg.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtSMS_Msg.Location = New System.Drawing.Point(410, 32)
        Me.txtSMS_Msg.Name = "txtSMS_Msg"
        Me.txtSMS_Msg.Size = New System.Drawing.Size(172, 75)
        Me.txtSMS_Msg.TabIndex = 8
        Me.txtSMS_Msg.TabStop = False
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 30)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(79, 16)
        Me.lblDescripcion.TabIndex = 0
        Me.lblDescripcion.Text = "Descripción:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescripcion.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDescripcion.Location = New System.Drawing.Point(95, 26)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Properties.Mask.EditMask = "d €/KWh"
        Me.txtDescripcion.Size = New System.Drawing.Size(497, 20)
        Me.txtDescripcion.TabIndex = 1
        '
        'txtIDCliente
        '
        Me.txtIDCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIDCliente.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtIDCliente.Location = New System.Drawing.Point(645, 32)
        Me.txtIDCliente.Name = "txtIDCliente"
        Me.txtIDCliente.Properties.Mask.EditMask = "d €/KWh"
        Me.txtIDCliente.Properties.ReadOnly = True
        Me.txtIDCliente.Size = New System.Drawing.Size(110, 20)
        Me.txtIDCliente.TabIndex = 4
        Me.txtIDCliente.Visible = False
        '
        'lblIDCliente
        '
        Me.lblIDCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIDCliente.Location = New System.Drawing.Point(554, 35)
        Me.lblIDCliente.Name = "lblIDCliente"
        Me.lblIDCliente.Size = New System.Drawing.Size(48, 13)
        Me.lblIDCliente.TabIndex = 3
        Me.lblIDCliente.Text = "IDCliente:"
        Me.lblIDCliente.Visible = False
        '
        'txtIDAccion
        '
        Me.txtIDAccion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIDAccion.EditValue = Global.MelveNix.My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtIDAccion.Location = New System.Drawing.Point(645, 6)
        Me.txtIDAccion.Name = "txtIDAccion"
        Me.txtIDAccion.Properties.Mask.EditMask = "d €/KWh"
        Me.txtIDAccion.Properties.ReadOnly = True
        Me.txtIDAccion.Size = New System.Drawing.Size(110, 20)
        Me.txtIDAccion.TabIndex = 1
        Me.txtIDAccion.Visible = False
        '
        'lblIDAccion
        '
        Me.lblIDAccion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblIDAccion.Location = New System.Drawing.Point(554, 9)
        Me.lblIDAccion.Name = "lblIDAccion"
        Me.lblIDAccion.Size = New System.Drawing.Size(46, 13)
        Me.lblIDAccion.TabIndex = 0
        Me.lblIDAccion.Text = "IDAccion:"
        Me.lblIDAccion.Visible = False
        '
        'lblAcciones
        '
        Me.lblAcciones.Location = New System.Drawing.Point(13, 50)
        Me.lblAcciones.Name = "lblAcciones"
        Me.lblAcciones.Size = New System.Drawing.Size(42, 13)
        Me.lblAcciones.TabIndex = 5
        Me.lblAcciones.Text = "Acciones"
        '
        'lbcAcciones
        '
        Me.lbcAcciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbcAcciones.DisplayMember = "Descripcion"
        Me.lbcAcciones.Location = New System.Drawing.Point(13, 66)
        Me.lbcAcciones.Name = "lbcAcciones"
        Me.lbcAcciones.Size = New System.Drawing.Size(143, 310)
        Me.lbcAcciones.TabIndex = 6
        Me.lbcAcciones.ValueMember = "IDAccion"
        '
        'btnGuardar
        '
        Me.btnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardar.ImageIndex = 5
        Me.btnGuardar.ImageList = Me.imcBotones
        Me.btnGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnGuardar.Location = New System.Drawing.Point(679, 382)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(37, 23)
        Me.btnGuardar.TabIndex = 11
        Me.btnGuardar.ToolTip = "Guardar"
        '
        'btnNuevo
        '
        Me.btnNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNuevo.ImageIndex = 1
        Me.btnNuevo.ImageList = Me.imcBotones
        Me.btnNuevo.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnNuevo.Location = New System.Drawing.Point(593, 382)
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(37, 23)
        Me.btnNuevo.TabIndex = 9
        Me.btnNuevo.ToolTip = "Agregar"
        '
        'btnEliminar
        '
        Me.btnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.ImageIndex = 2
        Me.btnEliminar.ImageList = Me.imcBotones
        Me.btnEliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEliminar.Location = New System.Drawing.Point(550, 382)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnEliminar.TabIndex = 8
        Me.btnEliminar.ToolTip = "Eliminar"
        '
        'btnEditar
        '
        Me.btnEditar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditar.ImageIndex = 0
        Me.btnEditar.ImageList = Me.imcBotones
        Me.btnEditar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnEditar.Location = New System.Drawing.Point(722, 382)
        Me.btnEditar.Name = "btnEditar"
        Me.btnEditar.Size = New System.Drawing.Size(37, 23)
        Me.btnEditar.TabIndex = 12
        Me.btnEditar.ToolTip = "Editar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ImageIndex = 6
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.btnCancelar.Location = New System.Drawing.Point(636, 382)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 10
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'frmADMIN_Acciones
        '
        Me.ClientSize = New System.Drawing.Size(771, 416)
        Me.Controls.Add(Me.btnEditar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnNuevo)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.lbcAcciones)
        Me.Controls.Add(Me.lblAcciones)
        Me.Controls.Add(Me.grpDatosAccion)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.lblIDAccion)
        Me.Controls.Add(Me.txtIDAccion)
        Me.Controls.Add(Me.lblIDCliente)
        Me.Controls.Add(Me.txtIDCliente)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(468, 423)
        Me.Name = "frmADMIN_Acciones"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Acciones"
        CType(Me.grpDatosAccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDatosAccion.ResumeLayout(False)
        Me.grpDatosAccion.PerformLayout()
        CType(Me.grpEMAIL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEMAIL.ResumeLayout(False)
        Me.grpEMAIL.PerformLayout()
        CType(Me.txtEMAIL_Asunto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEMAIL_Msg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEMAIL_EMail.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstEMAIL_Correos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSMS.ResumeLayout(False)
        Me.grpSMS.PerformLayout()
        CType(Me.txtSMS_Titulo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSMS_Telefono.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstSMS_Telefonos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSMS_Msg.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIDCliente.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIDAccion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpDatosAccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtDescripcion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtIDCliente As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblIDCliente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtIDAccion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblIDAccion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lstSMS_Telefonos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents btnEMAIL_Correo_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEMAIL_Correo_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSMS_Telefono_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSMS_Telefono_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents txtSMS_Telefono As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lstEMAIL_Correos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents txtEMAIL_EMail As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblAcciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEMAIL_EMail As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSMS_Telefonos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDescripcion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbcAcciones As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents btnGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents btnNuevo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpSMS As DevExpress.XtraEditors.GroupControl
    Friend WithEvents grpEMAIL As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtSMS_Titulo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblSMS_Titulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEMAIL_Msg As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtEMAIL_Asunto As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblEMAIL_Asunto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtEMAIL_Msg As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lbSMS_Msg As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSMS_Msg As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents btnEditar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
End Class
