<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class usrADMIN_SelectorAgrupacionYDispositivo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(usrADMIN_SelectorAgrupacionYDispositivo))
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblAgrupaciones = New DevExpress.XtraEditors.LabelControl
        Me.lblClente = New DevExpress.XtraEditors.LabelControl
        Me.sbtGROUP_Editar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtGROUP_Eliminar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtGROUP_Agregar = New DevExpress.XtraEditors.SimpleButton
        Me.grpSeleccion = New DevExpress.XtraEditors.GroupControl
        Me.lueClientes = New DevExpress.XtraEditors.LookUpEdit
        Me.sbtGROUP_Alertas = New DevExpress.XtraEditors.SimpleButton
        Me.sbtCLIENTE_Acciones = New DevExpress.XtraEditors.SimpleButton
        Me.sbtCLIENTE_Editar = New DevExpress.XtraEditors.SimpleButton
        Me.lbcDispositivos = New DevExpress.XtraEditors.ListBoxControl
        Me.lbcAgrupaciones = New DevExpress.XtraEditors.ListBoxControl
        Me.sbtDISP_Eliminar = New DevExpress.XtraEditors.SimpleButton
        Me.sbtDISP_Agregar = New DevExpress.XtraEditors.SimpleButton
        Me.lblDispositivos = New DevExpress.XtraEditors.LabelControl
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSeleccion.SuspendLayout()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcDispositivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcAgrupaciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'lblAgrupaciones
        '
        Me.lblAgrupaciones.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgrupaciones.Location = New System.Drawing.Point(5, 112)
        Me.lblAgrupaciones.Name = "lblAgrupaciones"
        Me.lblAgrupaciones.Size = New System.Drawing.Size(69, 13)
        Me.lblAgrupaciones.TabIndex = 4
        Me.lblAgrupaciones.Text = "Agrupaciones:"
        '
        'lblClente
        '
        Me.lblClente.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClente.Location = New System.Drawing.Point(5, 23)
        Me.lblClente.Name = "lblClente"
        Me.lblClente.Size = New System.Drawing.Size(37, 13)
        Me.lblClente.TabIndex = 0
        Me.lblClente.Text = "Cliente:"
        '
        'sbtGROUP_Editar
        '
        Me.sbtGROUP_Editar.ImageIndex = 0
        Me.sbtGROUP_Editar.ImageList = Me.imcBotones
        Me.sbtGROUP_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGROUP_Editar.Location = New System.Drawing.Point(5, 255)
        Me.sbtGROUP_Editar.Name = "sbtGROUP_Editar"
        Me.sbtGROUP_Editar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGROUP_Editar.TabIndex = 6
        Me.sbtGROUP_Editar.ToolTip = "Editar"
        '
        'sbtGROUP_Eliminar
        '
        Me.sbtGROUP_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtGROUP_Eliminar.ImageIndex = 2
        Me.sbtGROUP_Eliminar.ImageList = Me.imcBotones
        Me.sbtGROUP_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGROUP_Eliminar.Location = New System.Drawing.Point(154, 255)
        Me.sbtGROUP_Eliminar.Name = "sbtGROUP_Eliminar"
        Me.sbtGROUP_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGROUP_Eliminar.TabIndex = 9
        Me.sbtGROUP_Eliminar.ToolTip = "Eliminar"
        '
        'sbtGROUP_Agregar
        '
        Me.sbtGROUP_Agregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtGROUP_Agregar.ImageIndex = 1
        Me.sbtGROUP_Agregar.ImageList = Me.imcBotones
        Me.sbtGROUP_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGROUP_Agregar.Location = New System.Drawing.Point(111, 255)
        Me.sbtGROUP_Agregar.Name = "sbtGROUP_Agregar"
        Me.sbtGROUP_Agregar.Size = New System.Drawing.Size(37, 23)
        Me.sbtGROUP_Agregar.TabIndex = 8
        Me.sbtGROUP_Agregar.ToolTip = "Agregar"
        '
        'grpSeleccion
        '
        Me.grpSeleccion.Controls.Add(Me.lueClientes)
        Me.grpSeleccion.Controls.Add(Me.sbtGROUP_Alertas)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_Acciones)
        Me.grpSeleccion.Controls.Add(Me.sbtCLIENTE_Editar)
        Me.grpSeleccion.Controls.Add(Me.lbcDispositivos)
        Me.grpSeleccion.Controls.Add(Me.lbcAgrupaciones)
        Me.grpSeleccion.Controls.Add(Me.sbtDISP_Eliminar)
        Me.grpSeleccion.Controls.Add(Me.sbtDISP_Agregar)
        Me.grpSeleccion.Controls.Add(Me.lblDispositivos)
        Me.grpSeleccion.Controls.Add(Me.sbtGROUP_Editar)
        Me.grpSeleccion.Controls.Add(Me.sbtGROUP_Eliminar)
        Me.grpSeleccion.Controls.Add(Me.sbtGROUP_Agregar)
        Me.grpSeleccion.Controls.Add(Me.lblAgrupaciones)
        Me.grpSeleccion.Controls.Add(Me.lblClente)
        Me.grpSeleccion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpSeleccion.Location = New System.Drawing.Point(0, 0)
        Me.grpSeleccion.Name = "grpSeleccion"
        Me.grpSeleccion.Size = New System.Drawing.Size(195, 407)
        Me.grpSeleccion.TabIndex = 0
        Me.grpSeleccion.Text = "-  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -  -" & _
            "  -  -  "
        '
        'lueClientes
        '
        Me.lueClientes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lueClientes.Location = New System.Drawing.Point(5, 42)
        Me.lueClientes.Name = "lueClientes"
        Me.lueClientes.Properties.AllowMouseWheel = False
        Me.lueClientes.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFit
        Me.lueClientes.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lueClientes.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("IDCliente", "ID de Cliente", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Cliente", "Cliente"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("TipoDeCliente", "Tipo de Cliente", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.Default), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Divisa_ID", "ID de Divisa", 20, DevExpress.Utils.FormatType.Numeric, My.Resources.GUI.GUI_TIP_PUE_TEXT, False, DevExpress.Utils.HorzAlignment.Default)})
        Me.lueClientes.Properties.DisplayMember = "Cliente"
        Me.lueClientes.Properties.EditValueChangedDelay = 200
        Me.lueClientes.Properties.HotTrackItems = False
        Me.lueClientes.Properties.ShowFooter = False
        Me.lueClientes.Properties.ShowHeader = False
        Me.lueClientes.Properties.ValueMember = "IDCliente"
        Me.lueClientes.Size = New System.Drawing.Size(184, 20)
        Me.lueClientes.TabIndex = 1
        '
        'sbtGROUP_Alertas
        '
        Me.sbtGROUP_Alertas.ImageIndex = 4
        Me.sbtGROUP_Alertas.ImageList = Me.imcBotones
        Me.sbtGROUP_Alertas.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtGROUP_Alertas.Location = New System.Drawing.Point(48, 255)
        Me.sbtGROUP_Alertas.Name = "sbtGROUP_Alertas"
        Me.sbtGROUP_Alertas.Size = New System.Drawing.Size(37, 23)
        Me.sbtGROUP_Alertas.TabIndex = 7
        Me.sbtGROUP_Alertas.ToolTip = "Alertas"
        '
        'sbtCLIENTE_Acciones
        '
        Me.sbtCLIENTE_Acciones.ImageIndex = 3
        Me.sbtCLIENTE_Acciones.ImageList = Me.imcBotones
        Me.sbtCLIENTE_Acciones.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_Acciones.Location = New System.Drawing.Point(48, 70)
        Me.sbtCLIENTE_Acciones.Name = "sbtCLIENTE_Acciones"
        Me.sbtCLIENTE_Acciones.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_Acciones.TabIndex = 3
        Me.sbtCLIENTE_Acciones.ToolTip = "Acciones"
        '
        'sbtCLIENTE_Editar
        '
        Me.sbtCLIENTE_Editar.Enabled = False
        Me.sbtCLIENTE_Editar.ImageIndex = 0
        Me.sbtCLIENTE_Editar.ImageList = Me.imcBotones
        Me.sbtCLIENTE_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCLIENTE_Editar.Location = New System.Drawing.Point(5, 70)
        Me.sbtCLIENTE_Editar.Name = "sbtCLIENTE_Editar"
        Me.sbtCLIENTE_Editar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_Editar.TabIndex = 2
        Me.sbtCLIENTE_Editar.ToolTip = "Editar"
        '
        'lbcDispositivos
        '
        Me.lbcDispositivos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbcDispositivos.DisplayMember = "Descripcion"
        Me.lbcDispositivos.Location = New System.Drawing.Point(5, 317)
        Me.lbcDispositivos.Name = "lbcDispositivos"
        Me.lbcDispositivos.Size = New System.Drawing.Size(184, 56)
        Me.lbcDispositivos.TabIndex = 11
        Me.lbcDispositivos.ValueMember = "IDDispositivo"
        '
        'lbcAgrupaciones
        '
        Me.lbcAgrupaciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbcAgrupaciones.DisplayMember = "Agrupacion"
        Me.lbcAgrupaciones.Location = New System.Drawing.Point(5, 131)
        Me.lbcAgrupaciones.Name = "lbcAgrupaciones"
        Me.lbcAgrupaciones.Size = New System.Drawing.Size(184, 118)
        Me.lbcAgrupaciones.TabIndex = 5
        Me.lbcAgrupaciones.UseDisabledStatePainter = False
        Me.lbcAgrupaciones.ValueMember = "IDAgrupacion"
        '
        'sbtDISP_Eliminar
        '
        Me.sbtDISP_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtDISP_Eliminar.ImageIndex = 2
        Me.sbtDISP_Eliminar.ImageList = Me.imcBotones
        Me.sbtDISP_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDISP_Eliminar.Location = New System.Drawing.Point(154, 379)
        Me.sbtDISP_Eliminar.Name = "sbtDISP_Eliminar"
        Me.sbtDISP_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.sbtDISP_Eliminar.TabIndex = 13
        Me.sbtDISP_Eliminar.ToolTip = "Eliminar"
        '
        'sbtDISP_Agregar
        '
        Me.sbtDISP_Agregar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtDISP_Agregar.ImageIndex = 1
        Me.sbtDISP_Agregar.ImageList = Me.imcBotones
        Me.sbtDISP_Agregar.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtDISP_Agregar.Location = New System.Drawing.Point(111, 379)
        Me.sbtDISP_Agregar.Name = "sbtDISP_Agregar"
        Me.sbtDISP_Agregar.Size = New System.Drawing.Size(37, 23)
        Me.sbtDISP_Agregar.TabIndex = 12
        Me.sbtDISP_Agregar.ToolTip = "Agregar"
        '
        'lblDispositivos
        '
        Me.lblDispositivos.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDispositivos.Location = New System.Drawing.Point(5, 298)
        Me.lblDispositivos.Name = "lblDispositivos"
        Me.lblDispositivos.Size = New System.Drawing.Size(60, 13)
        Me.lblDispositivos.TabIndex = 10
        Me.lblDispositivos.Text = "Dispositivos:"
        '
        'usrADMIN_SelectorAgrupacionYDispositivo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpSeleccion)
        Me.Name = "usrADMIN_SelectorAgrupacionYDispositivo"
        Me.Size = New System.Drawing.Size(195, 407)
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpSeleccion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSeleccion.ResumeLayout(False)
        Me.grpSeleccion.PerformLayout()
        CType(Me.lueClientes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcDispositivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcAgrupaciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAgrupaciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblClente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtGROUP_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGROUP_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGROUP_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents grpSeleccion As DevExpress.XtraEditors.GroupControl
    Friend WithEvents sbtDISP_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtDISP_Agregar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblDispositivos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbcAgrupaciones As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents lbcDispositivos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents sbtCLIENTE_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCLIENTE_Acciones As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtGROUP_Alertas As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lueClientes As DevExpress.XtraEditors.LookUpEdit

End Class
