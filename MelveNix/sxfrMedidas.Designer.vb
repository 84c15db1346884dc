<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrMedidas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrMedidas))
        Me.tmrRefresco = New System.Windows.Forms.Timer(Me.components)
        Me.lblCaption_FechaHora = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_FechaHora = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaActiva = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaActiva = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaAparente = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaAparente = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaReactiva = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaReactiva = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_CosenoPHI = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_CosenoPHIlblCaption_CosenoPHI = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_CorrienteFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_CorrienteFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_CorrienteFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_CorrienteFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_CorrienteFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_CorrienteFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_TensionFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_TensionFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_TensionFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_TensionFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_TensionFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_TensionFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_GastoInstantaneo = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_GastoInstantaneo = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaMaxima = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaMaxima = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_CosteKW = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_CosteKW = New DevExpress.XtraEditors.LabelControl()
        Me.lblParametros = New DevExpress.XtraEditors.LabelControl()
        Me.lblMediciones = New DevExpress.XtraEditors.LabelControl()
        Me.pctDatos = New System.Windows.Forms.PictureBox()
        Me.lblValue_PotenciaFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaFaseC = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaFaseB = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaFaseA = New DevExpress.XtraEditors.LabelControl()
        Me.lblValue_PotenciaMediaFase = New DevExpress.XtraEditors.LabelControl()
        Me.lblCaption_PotenciaMediaFases = New DevExpress.XtraEditors.LabelControl()
        Me.fbMDI = New CustomButtons.FadeButton()
        Me.btnAyuda = New CustomButtons.FadeButton()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl()
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl()
        CType(Me.pctDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tmrRefresco
        '
        Me.tmrRefresco.Enabled = True
        Me.tmrRefresco.Interval = 1000
        '
        'lblCaption_FechaHora
        '
        resources.ApplyResources(Me.lblCaption_FechaHora, "lblCaption_FechaHora")
        Me.lblCaption_FechaHora.Appearance.Font = CType(resources.GetObject("lblCaption_FechaHora.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_FechaHora.Name = "lblCaption_FechaHora"
        '
        'lblValue_FechaHora
        '
        resources.ApplyResources(Me.lblValue_FechaHora, "lblValue_FechaHora")
        Me.lblValue_FechaHora.Appearance.Font = CType(resources.GetObject("lblValue_FechaHora.Appearance.Font"), System.Drawing.Font)
        Me.lblValue_FechaHora.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_FechaHora.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblValue_FechaHora.Name = "lblValue_FechaHora"
        '
        'lblValue_PotenciaActiva
        '
        resources.ApplyResources(Me.lblValue_PotenciaActiva, "lblValue_PotenciaActiva")
        Me.lblValue_PotenciaActiva.Appearance.Font = CType(resources.GetObject("lblValue_PotenciaActiva.Appearance.Font"), System.Drawing.Font)
        Me.lblValue_PotenciaActiva.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaActiva.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblValue_PotenciaActiva.Name = "lblValue_PotenciaActiva"
        '
        'lblCaption_PotenciaActiva
        '
        resources.ApplyResources(Me.lblCaption_PotenciaActiva, "lblCaption_PotenciaActiva")
        Me.lblCaption_PotenciaActiva.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaActiva.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaActiva.Name = "lblCaption_PotenciaActiva"
        '
        'lblValue_PotenciaAparente
        '
        resources.ApplyResources(Me.lblValue_PotenciaAparente, "lblValue_PotenciaAparente")
        Me.lblValue_PotenciaAparente.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaAparente.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaAparente.Name = "lblValue_PotenciaAparente"
        '
        'lblCaption_PotenciaAparente
        '
        resources.ApplyResources(Me.lblCaption_PotenciaAparente, "lblCaption_PotenciaAparente")
        Me.lblCaption_PotenciaAparente.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaAparente.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaAparente.Name = "lblCaption_PotenciaAparente"
        '
        'lblValue_PotenciaReactiva
        '
        resources.ApplyResources(Me.lblValue_PotenciaReactiva, "lblValue_PotenciaReactiva")
        Me.lblValue_PotenciaReactiva.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaReactiva.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaReactiva.Name = "lblValue_PotenciaReactiva"
        '
        'lblCaption_PotenciaReactiva
        '
        resources.ApplyResources(Me.lblCaption_PotenciaReactiva, "lblCaption_PotenciaReactiva")
        Me.lblCaption_PotenciaReactiva.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaReactiva.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaReactiva.Name = "lblCaption_PotenciaReactiva"
        '
        'lblValue_CosenoPHI
        '
        resources.ApplyResources(Me.lblValue_CosenoPHI, "lblValue_CosenoPHI")
        Me.lblValue_CosenoPHI.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_CosenoPHI.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_CosenoPHI.Name = "lblValue_CosenoPHI"
        '
        'lblCaption_CosenoPHIlblCaption_CosenoPHI
        '
        resources.ApplyResources(Me.lblCaption_CosenoPHIlblCaption_CosenoPHI, "lblCaption_CosenoPHIlblCaption_CosenoPHI")
        Me.lblCaption_CosenoPHIlblCaption_CosenoPHI.Appearance.Font = CType(resources.GetObject("lblCaption_CosenoPHIlblCaption_CosenoPHI.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_CosenoPHIlblCaption_CosenoPHI.Name = "lblCaption_CosenoPHIlblCaption_CosenoPHI"
        '
        'lblValue_CorrienteFaseA
        '
        resources.ApplyResources(Me.lblValue_CorrienteFaseA, "lblValue_CorrienteFaseA")
        Me.lblValue_CorrienteFaseA.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_CorrienteFaseA.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_CorrienteFaseA.Name = "lblValue_CorrienteFaseA"
        '
        'lblCaption_CorrienteFaseA
        '
        resources.ApplyResources(Me.lblCaption_CorrienteFaseA, "lblCaption_CorrienteFaseA")
        Me.lblCaption_CorrienteFaseA.Appearance.Font = CType(resources.GetObject("lblCaption_CorrienteFaseA.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_CorrienteFaseA.Name = "lblCaption_CorrienteFaseA"
        '
        'lblValue_CorrienteFaseB
        '
        resources.ApplyResources(Me.lblValue_CorrienteFaseB, "lblValue_CorrienteFaseB")
        Me.lblValue_CorrienteFaseB.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_CorrienteFaseB.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_CorrienteFaseB.Name = "lblValue_CorrienteFaseB"
        '
        'lblCaption_CorrienteFaseB
        '
        resources.ApplyResources(Me.lblCaption_CorrienteFaseB, "lblCaption_CorrienteFaseB")
        Me.lblCaption_CorrienteFaseB.Appearance.Font = CType(resources.GetObject("lblCaption_CorrienteFaseB.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_CorrienteFaseB.Name = "lblCaption_CorrienteFaseB"
        '
        'lblValue_CorrienteFaseC
        '
        resources.ApplyResources(Me.lblValue_CorrienteFaseC, "lblValue_CorrienteFaseC")
        Me.lblValue_CorrienteFaseC.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_CorrienteFaseC.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_CorrienteFaseC.Name = "lblValue_CorrienteFaseC"
        '
        'lblCaption_CorrienteFaseC
        '
        resources.ApplyResources(Me.lblCaption_CorrienteFaseC, "lblCaption_CorrienteFaseC")
        Me.lblCaption_CorrienteFaseC.Appearance.Font = CType(resources.GetObject("lblCaption_CorrienteFaseC.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_CorrienteFaseC.Name = "lblCaption_CorrienteFaseC"
        '
        'lblValue_TensionFaseA
        '
        resources.ApplyResources(Me.lblValue_TensionFaseA, "lblValue_TensionFaseA")
        Me.lblValue_TensionFaseA.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_TensionFaseA.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_TensionFaseA.Name = "lblValue_TensionFaseA"
        '
        'lblCaption_TensionFaseA
        '
        resources.ApplyResources(Me.lblCaption_TensionFaseA, "lblCaption_TensionFaseA")
        Me.lblCaption_TensionFaseA.Appearance.Font = CType(resources.GetObject("lblCaption_TensionFaseA.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_TensionFaseA.Name = "lblCaption_TensionFaseA"
        '
        'lblValue_TensionFaseB
        '
        resources.ApplyResources(Me.lblValue_TensionFaseB, "lblValue_TensionFaseB")
        Me.lblValue_TensionFaseB.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_TensionFaseB.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_TensionFaseB.Name = "lblValue_TensionFaseB"
        '
        'lblCaption_TensionFaseB
        '
        resources.ApplyResources(Me.lblCaption_TensionFaseB, "lblCaption_TensionFaseB")
        Me.lblCaption_TensionFaseB.Appearance.Font = CType(resources.GetObject("lblCaption_TensionFaseB.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_TensionFaseB.Name = "lblCaption_TensionFaseB"
        '
        'lblValue_TensionFaseC
        '
        resources.ApplyResources(Me.lblValue_TensionFaseC, "lblValue_TensionFaseC")
        Me.lblValue_TensionFaseC.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_TensionFaseC.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_TensionFaseC.Name = "lblValue_TensionFaseC"
        '
        'lblCaption_TensionFaseC
        '
        resources.ApplyResources(Me.lblCaption_TensionFaseC, "lblCaption_TensionFaseC")
        Me.lblCaption_TensionFaseC.Appearance.Font = CType(resources.GetObject("lblCaption_TensionFaseC.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_TensionFaseC.Name = "lblCaption_TensionFaseC"
        '
        'lblValue_GastoInstantaneo
        '
        resources.ApplyResources(Me.lblValue_GastoInstantaneo, "lblValue_GastoInstantaneo")
        Me.lblValue_GastoInstantaneo.Appearance.Font = CType(resources.GetObject("lblValue_GastoInstantaneo.Appearance.Font"), System.Drawing.Font)
        Me.lblValue_GastoInstantaneo.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_GastoInstantaneo.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.lblValue_GastoInstantaneo.Name = "lblValue_GastoInstantaneo"
        '
        'lblCaption_GastoInstantaneo
        '
        resources.ApplyResources(Me.lblCaption_GastoInstantaneo, "lblCaption_GastoInstantaneo")
        Me.lblCaption_GastoInstantaneo.Appearance.Font = CType(resources.GetObject("lblCaption_GastoInstantaneo.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_GastoInstantaneo.Name = "lblCaption_GastoInstantaneo"
        '
        'lblValue_PotenciaMaxima
        '
        resources.ApplyResources(Me.lblValue_PotenciaMaxima, "lblValue_PotenciaMaxima")
        Me.lblValue_PotenciaMaxima.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaMaxima.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaMaxima.Name = "lblValue_PotenciaMaxima"
        '
        'lblCaption_PotenciaMaxima
        '
        resources.ApplyResources(Me.lblCaption_PotenciaMaxima, "lblCaption_PotenciaMaxima")
        Me.lblCaption_PotenciaMaxima.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaMaxima.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaMaxima.Name = "lblCaption_PotenciaMaxima"
        '
        'lblValue_CosteKW
        '
        resources.ApplyResources(Me.lblValue_CosteKW, "lblValue_CosteKW")
        Me.lblValue_CosteKW.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_CosteKW.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_CosteKW.Name = "lblValue_CosteKW"
        '
        'lblCaption_CosteKW
        '
        resources.ApplyResources(Me.lblCaption_CosteKW, "lblCaption_CosteKW")
        Me.lblCaption_CosteKW.Appearance.Font = CType(resources.GetObject("lblCaption_CosteKW.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_CosteKW.Name = "lblCaption_CosteKW"
        '
        'lblParametros
        '
        resources.ApplyResources(Me.lblParametros, "lblParametros")
        Me.lblParametros.Appearance.Font = CType(resources.GetObject("lblParametros.Appearance.Font"), System.Drawing.Font)
        Me.lblParametros.Appearance.ForeColor = CType(resources.GetObject("lblParametros.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblParametros.Name = "lblParametros"
        '
        'lblMediciones
        '
        resources.ApplyResources(Me.lblMediciones, "lblMediciones")
        Me.lblMediciones.Appearance.Font = CType(resources.GetObject("lblMediciones.Appearance.Font"), System.Drawing.Font)
        Me.lblMediciones.Appearance.ForeColor = CType(resources.GetObject("lblMediciones.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblMediciones.Name = "lblMediciones"
        '
        'pctDatos
        '
        Me.pctDatos.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.pctDatos, "pctDatos")
        Me.pctDatos.Name = "pctDatos"
        Me.pctDatos.TabStop = False
        '
        'lblValue_PotenciaFaseC
        '
        resources.ApplyResources(Me.lblValue_PotenciaFaseC, "lblValue_PotenciaFaseC")
        Me.lblValue_PotenciaFaseC.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaFaseC.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaFaseC.Name = "lblValue_PotenciaFaseC"
        '
        'lblCaption_PotenciaFaseC
        '
        resources.ApplyResources(Me.lblCaption_PotenciaFaseC, "lblCaption_PotenciaFaseC")
        Me.lblCaption_PotenciaFaseC.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaFaseC.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaFaseC.Name = "lblCaption_PotenciaFaseC"
        '
        'lblValue_PotenciaFaseB
        '
        resources.ApplyResources(Me.lblValue_PotenciaFaseB, "lblValue_PotenciaFaseB")
        Me.lblValue_PotenciaFaseB.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaFaseB.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaFaseB.Name = "lblValue_PotenciaFaseB"
        '
        'lblCaption_PotenciaFaseB
        '
        resources.ApplyResources(Me.lblCaption_PotenciaFaseB, "lblCaption_PotenciaFaseB")
        Me.lblCaption_PotenciaFaseB.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaFaseB.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaFaseB.Name = "lblCaption_PotenciaFaseB"
        '
        'lblValue_PotenciaFaseA
        '
        resources.ApplyResources(Me.lblValue_PotenciaFaseA, "lblValue_PotenciaFaseA")
        Me.lblValue_PotenciaFaseA.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaFaseA.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaFaseA.Name = "lblValue_PotenciaFaseA"
        '
        'lblCaption_PotenciaFaseA
        '
        resources.ApplyResources(Me.lblCaption_PotenciaFaseA, "lblCaption_PotenciaFaseA")
        Me.lblCaption_PotenciaFaseA.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaFaseA.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaFaseA.Name = "lblCaption_PotenciaFaseA"
        '
        'lblValue_PotenciaMediaFase
        '
        resources.ApplyResources(Me.lblValue_PotenciaMediaFase, "lblValue_PotenciaMediaFase")
        Me.lblValue_PotenciaMediaFase.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblValue_PotenciaMediaFase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
        Me.lblValue_PotenciaMediaFase.Name = "lblValue_PotenciaMediaFase"
        '
        'lblCaption_PotenciaMediaFases
        '
        resources.ApplyResources(Me.lblCaption_PotenciaMediaFases, "lblCaption_PotenciaMediaFases")
        Me.lblCaption_PotenciaMediaFases.Appearance.Font = CType(resources.GetObject("lblCaption_PotenciaMediaFases.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption_PotenciaMediaFases.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblCaption_PotenciaMediaFases.Name = "lblCaption_PotenciaMediaFases"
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
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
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
        'sxfrMedidas
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblAyuda_Text)
        Me.Controls.Add(Me.lblAyuda_Caption)
        Me.Controls.Add(Me.btnAyuda)
        Me.Controls.Add(Me.fbMDI)
        Me.Controls.Add(Me.lblValue_PotenciaMediaFase)
        Me.Controls.Add(Me.lblCaption_PotenciaMediaFases)
        Me.Controls.Add(Me.lblValue_PotenciaFaseC)
        Me.Controls.Add(Me.lblCaption_PotenciaFaseC)
        Me.Controls.Add(Me.lblValue_PotenciaFaseB)
        Me.Controls.Add(Me.lblCaption_PotenciaFaseB)
        Me.Controls.Add(Me.lblValue_PotenciaFaseA)
        Me.Controls.Add(Me.lblCaption_PotenciaFaseA)
        Me.Controls.Add(Me.pctDatos)
        Me.Controls.Add(Me.lblMediciones)
        Me.Controls.Add(Me.lblParametros)
        Me.Controls.Add(Me.lblCaption_GastoInstantaneo)
        Me.Controls.Add(Me.lblCaption_PotenciaActiva)
        Me.Controls.Add(Me.lblValue_CosteKW)
        Me.Controls.Add(Me.lblCaption_CosteKW)
        Me.Controls.Add(Me.lblValue_PotenciaMaxima)
        Me.Controls.Add(Me.lblCaption_PotenciaMaxima)
        Me.Controls.Add(Me.lblValue_GastoInstantaneo)
        Me.Controls.Add(Me.lblValue_TensionFaseC)
        Me.Controls.Add(Me.lblCaption_TensionFaseC)
        Me.Controls.Add(Me.lblValue_TensionFaseB)
        Me.Controls.Add(Me.lblCaption_TensionFaseB)
        Me.Controls.Add(Me.lblValue_TensionFaseA)
        Me.Controls.Add(Me.lblCaption_TensionFaseA)
        Me.Controls.Add(Me.lblValue_CorrienteFaseC)
        Me.Controls.Add(Me.lblCaption_CorrienteFaseC)
        Me.Controls.Add(Me.lblValue_CorrienteFaseB)
        Me.Controls.Add(Me.lblCaption_CorrienteFaseB)
        Me.Controls.Add(Me.lblValue_CorrienteFaseA)
        Me.Controls.Add(Me.lblCaption_CorrienteFaseA)
        Me.Controls.Add(Me.lblValue_CosenoPHI)
        Me.Controls.Add(Me.lblCaption_CosenoPHIlblCaption_CosenoPHI)
        Me.Controls.Add(Me.lblValue_PotenciaReactiva)
        Me.Controls.Add(Me.lblCaption_PotenciaReactiva)
        Me.Controls.Add(Me.lblValue_PotenciaAparente)
        Me.Controls.Add(Me.lblCaption_PotenciaAparente)
        Me.Controls.Add(Me.lblValue_PotenciaActiva)
        Me.Controls.Add(Me.lblValue_FechaHora)
        Me.Controls.Add(Me.lblCaption_FechaHora)
        Me.Name = "sxfrMedidas"
        CType(Me.pctDatos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrRefresco As System.Windows.Forms.Timer
    Friend WithEvents lblCaption_FechaHora As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_FechaHora As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaActiva As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaActiva As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaAparente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaAparente As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaReactiva As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaReactiva As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_CosenoPHI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_CosenoPHIlblCaption_CosenoPHI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_CorrienteFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_CorrienteFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_CorrienteFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_CorrienteFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_CorrienteFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_CorrienteFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_TensionFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_TensionFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_TensionFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_TensionFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_TensionFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_TensionFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_GastoInstantaneo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_GastoInstantaneo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaMaxima As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaMaxima As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_CosteKW As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_CosteKW As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblParametros As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMediciones As DevExpress.XtraEditors.LabelControl
    Friend WithEvents pctDatos As System.Windows.Forms.PictureBox
    Friend WithEvents lblValue_PotenciaFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaFaseC As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaFaseB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaFaseA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblValue_PotenciaMediaFase As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCaption_PotenciaMediaFases As DevExpress.XtraEditors.LabelControl
    Friend WithEvents fbMDI As CustomButtons.FadeButton
    Friend WithEvents btnAyuda As CustomButtons.FadeButton
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents lblAyuda_Text As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAyuda_Caption As DevExpress.XtraEditors.LabelControl
End Class
