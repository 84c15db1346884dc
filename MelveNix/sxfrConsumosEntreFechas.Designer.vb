<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrConsumosEntreFechas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrConsumosEntreFechas))
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFechaInicio = New DevExpress.XtraEditors.LabelControl()
        Me.dteFechaInicio = New DevExpress.XtraEditors.DateEdit()
        Me.lblFechaFinalizacion = New DevExpress.XtraEditors.LabelControl()
        Me.dteFechaFin = New DevExpress.XtraEditors.DateEdit()
        Me.lblConsumo = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_Importe_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_Importe = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_KW_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_KW = New DevExpress.XtraEditors.LabelControl()
        Me.lblFechas = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_KWMedio_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_ImporteMedio_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_KWMedio = New DevExpress.XtraEditors.LabelControl()
        Me.lblConsumo_ImporteMedio = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.dteFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFechaFin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'btnAyuda
        '
        resources.ApplyResources(Me.btnAyuda, "btnAyuda")
        Me.btnAyuda.BackColor = System.Drawing.Color.Transparent
        Me.btnAyuda.DefaultImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.DisabledImage = My.Resources.Resources.Ayuda_DISABLED
        Me.btnAyuda.DownImage = My.Resources.Resources.Ayuda_OFF
        Me.btnAyuda.HoverImage = CType(resources.GetObject("btnAyuda.HoverImage"), System.Drawing.Image)
        Me.btnAyuda.Name = "btnAyuda"
        '
        'fbMDI
        '
        resources.ApplyResources(Me.fbMDI, "fbMDI")
        Me.fbMDI.BackColor = System.Drawing.Color.Transparent
        Me.fbMDI.DefaultImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.DisabledImage = My.Resources.Resources.MoverMDI_DISABLED
        Me.fbMDI.DownImage = My.Resources.Resources.MoverMDI_OFF
        Me.fbMDI.HoverImage = My.Resources.Resources.MoverMDI_ON
        Me.fbMDI.Name = "fbMDI"
        '
        'lblCaption
        '
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblTitle.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblTitle.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblCaption.Name = "lblCaption"
        '
        'lblFechaInicio
        '
        resources.ApplyResources(Me.lblFechaInicio, "lblFechaInicio")
        Me.lblFechaInicio.Name = "lblFechaInicio"
        '
        'dteFechaInicio
        '
        resources.ApplyResources(Me.dteFechaInicio, "dteFechaInicio")
        Me.dteFechaInicio.Name = "dteFechaInicio"
        Me.dteFechaInicio.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFechaInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFechaInicio.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteFechaInicio.Properties.NullValuePrompt = resources.GetString("dteFechaInicio.Properties.NullValuePrompt")
        Me.dteFechaInicio.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFechaInicio.Properties.VistaTimeProperties.NullValuePrompt = resources.GetString("dteFechaInicio.Properties.VistaTimeProperties.NullValuePrompt")
        '
        'lblFechaFinalizacion
        '
        resources.ApplyResources(Me.lblFechaFinalizacion, "lblFechaFinalizacion")
        Me.lblFechaFinalizacion.Name = "lblFechaFinalizacion"
        '
        'dteFechaFin
        '
        resources.ApplyResources(Me.dteFechaFin, "dteFechaFin")
        Me.dteFechaFin.Name = "dteFechaFin"
        Me.dteFechaFin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFechaFin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFechaFin.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteFechaFin.Properties.NullValuePrompt = resources.GetString("dteFechaFin.Properties.NullValuePrompt")
        Me.dteFechaFin.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dteFechaFin.Properties.VistaTimeProperties.NullValuePrompt = resources.GetString("dteFechaFin.Properties.VistaTimeProperties.NullValuePrompt")
        '
        'lblConsumo
        '
        resources.ApplyResources(Me.lblConsumo, "lblConsumo")
        Me.lblConsumo.Appearance.ForeColor = CType(resources.GetObject("lblConsumo.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblConsumo.Name = "lblConsumo"
        '
        'lblConsumo_Importe_Caption
        '
        resources.ApplyResources(Me.lblConsumo_Importe_Caption, "lblConsumo_Importe_Caption")
        Me.lblConsumo_Importe_Caption.Name = "lblConsumo_Importe_Caption"
        '
        'lblConsumo_Importe
        '
        resources.ApplyResources(Me.lblConsumo_Importe, "lblConsumo_Importe")
        Me.lblConsumo_Importe.Appearance.Font = CType(resources.GetObject("lblConsumo_Importe.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_Importe.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblConsumo_Importe.Name = "lblConsumo_Importe"
        '
        'lblConsumo_KW_Caption
        '
        resources.ApplyResources(Me.lblConsumo_KW_Caption, "lblConsumo_KW_Caption")
        Me.lblConsumo_KW_Caption.Name = "lblConsumo_KW_Caption"
        '
        'lblConsumo_KW
        '
        resources.ApplyResources(Me.lblConsumo_KW, "lblConsumo_KW")
        Me.lblConsumo_KW.Appearance.Font = CType(resources.GetObject("lblConsumo_KW.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_KW.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblConsumo_KW.Name = "lblConsumo_KW"
        '
        'lblFechas
        '
        resources.ApplyResources(Me.lblFechas, "lblFechas")
        Me.lblFechas.Appearance.ForeColor = CType(resources.GetObject("LabelControl1.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblFechas.Name = "lblFechas"
        '
        'lblConsumo_KWMedio_Caption
        '
        resources.ApplyResources(Me.lblConsumo_KWMedio_Caption, "lblConsumo_KWMedio_Caption")
        Me.lblConsumo_KWMedio_Caption.Appearance.Font = CType(resources.GetObject("lblConsumo_KWMedio_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_KWMedio_Caption.Name = "lblConsumo_KWMedio_Caption"
        '
        'lblConsumo_ImporteMedio_Caption
        '
        resources.ApplyResources(Me.lblConsumo_ImporteMedio_Caption, "lblConsumo_ImporteMedio_Caption")
        Me.lblConsumo_ImporteMedio_Caption.Appearance.Font = CType(resources.GetObject("lblConsumo_ImporteMedio_Caption.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_ImporteMedio_Caption.Name = "lblConsumo_ImporteMedio_Caption"
        '
        'lblConsumo_KWMedio
        '
        resources.ApplyResources(Me.lblConsumo_KWMedio, "lblConsumo_KWMedio")
        Me.lblConsumo_KWMedio.Appearance.Font = CType(resources.GetObject("lblConsumo_KWMedio.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_KWMedio.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblConsumo_KWMedio.Name = "lblConsumo_KWMedio"
        '
        'lblConsumo_ImporteMedio
        '
        resources.ApplyResources(Me.lblConsumo_ImporteMedio, "lblConsumo_ImporteMedio")
        Me.lblConsumo_ImporteMedio.Appearance.Font = CType(resources.GetObject("lblConsumo_ImporteMedio.Appearance.Font"), System.Drawing.Font)
        Me.lblConsumo_ImporteMedio.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblConsumo_ImporteMedio.Name = "lblConsumo_ImporteMedio"
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Text, "lblAyuda_Text")
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Caption, "lblAyuda_Caption")
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        '
        'sxfrConsumosEntreFechas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.lblConsumo_KWMedio_Caption)
        Me.Controls.Add(Me.lblConsumo_ImporteMedio_Caption)
        Me.Controls.Add(Me.lblConsumo_KWMedio)
        Me.Controls.Add(Me.lblConsumo_ImporteMedio)
        Me.Controls.Add(Me.lblFechas)
        Me.Controls.Add(Me.lblConsumo_KW_Caption)
        Me.Controls.Add(Me.lblConsumo_Importe_Caption)
        Me.Controls.Add(Me.lblConsumo)
        Me.Controls.Add(Me.dteFechaFin)
        Me.Controls.Add(Me.lblFechaFinalizacion)
        Me.Controls.Add(Me.dteFechaInicio)
        Me.Controls.Add(Me.lblFechaInicio)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.lblConsumo_KW)
        Me.Controls.Add(Me.lblConsumo_Importe)
        Me.Name = "sxfrConsumosEntreFechas"
        CType(Me.dteFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFechaFin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFechaInicio As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteFechaInicio As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblFechaFinalizacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteFechaFin As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblConsumo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_Importe_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_Importe As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_KW_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_KW As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFechas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_KWMedio_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_ImporteMedio_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_KWMedio As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblConsumo_ImporteMedio As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
