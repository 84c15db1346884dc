<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrADMIN_AsistenteModelos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrADMIN_AsistenteModelos))
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.lblMedicion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblMedicion = New DevExpress.XtraEditors.LabelControl()
        Me.sbtIrADetalles = New DevExpress.XtraEditors.SimpleButton()
        Me.grpDatosReferencia = New DevExpress.XtraEditors.GroupControl()
        Me.dteHasta = New DevExpress.XtraEditors.DateEdit()
        Me.lblHasta = New DevExpress.XtraEditors.LabelControl()
        Me.dteDesde = New DevExpress.XtraEditors.DateEdit()
        Me.lblDesde = New DevExpress.XtraEditors.LabelControl()
        Me.grpTipoSemana = New DevExpress.XtraEditors.GroupControl()
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.lblInfo_Fondo = New DevExpress.XtraEditors.LabelControl()
        Me.rdgTiposDias = New DevExpress.XtraEditors.RadioGroup()
        Me.sbtCrear = New DevExpress.XtraEditors.SimpleButton()
        Me.lblAplicarDesde = New DevExpress.XtraEditors.LabelControl()
        Me.dteAplicarDesde = New DevExpress.XtraEditors.DateEdit()
        Me.lblDescr_TipoSemana1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblDescr_TipoSemana2 = New DevExpress.XtraEditors.LabelControl()
        Me.lblDescr_TipoSemana3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grpDatosReferencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDatosReferencia.SuspendLayout()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpTipoSemana, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTipoSemana.SuspendLayout()
        CType(Me.rdgTiposDias.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteAplicarDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteAplicarDesde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = CType(resources.GetObject("lblTitulo.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblTitulo, "lblTitulo")
        Me.lblTitulo.Name = "lblTitulo"
        '
        'lblMedicion_Caption
        '
        Me.lblMedicion_Caption.Appearance.Font = CType(resources.GetObject("lblMedicion_Caption.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblMedicion_Caption, "lblMedicion_Caption")
        Me.lblMedicion_Caption.Name = "lblMedicion_Caption"
        '
        'lblMedicion
        '
        Me.lblMedicion.Appearance.Font = CType(resources.GetObject("lblMedicion.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.lblMedicion, "lblMedicion")
        Me.lblMedicion.Name = "lblMedicion"
        '
        'sbtIrADetalles
        '
        resources.ApplyResources(Me.sbtIrADetalles, "sbtIrADetalles")
        Me.sbtIrADetalles.Appearance.BackColor = CType(resources.GetObject("sbtIrADetalles.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtIrADetalles.Appearance.Options.UseBackColor = True
        Me.sbtIrADetalles.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtIrADetalles.Name = "sbtIrADetalles"
        '
        'grpDatosReferencia
        '
        resources.ApplyResources(Me.grpDatosReferencia, "grpDatosReferencia")
        Me.grpDatosReferencia.Controls.Add(Me.dteHasta)
        Me.grpDatosReferencia.Controls.Add(Me.lblHasta)
        Me.grpDatosReferencia.Controls.Add(Me.dteDesde)
        Me.grpDatosReferencia.Controls.Add(Me.lblDesde)
        Me.grpDatosReferencia.Name = "grpDatosReferencia"
        '
        'dteHasta
        '
        resources.ApplyResources(Me.dteHasta, "dteHasta")
        Me.dteHasta.Name = "dteHasta"
        Me.dteHasta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteHasta.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteHasta.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblHasta
        '
        resources.ApplyResources(Me.lblHasta, "lblHasta")
        Me.lblHasta.Name = "lblHasta"
        '
        'dteDesde
        '
        resources.ApplyResources(Me.dteDesde, "dteDesde")
        Me.dteDesde.Name = "dteDesde"
        Me.dteDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblDesde
        '
        resources.ApplyResources(Me.lblDesde, "lblDesde")
        Me.lblDesde.Name = "lblDesde"
        '
        'grpTipoSemana
        '
        resources.ApplyResources(Me.grpTipoSemana, "grpTipoSemana")
        Me.grpTipoSemana.Controls.Add(Me.lblInfo)
        Me.grpTipoSemana.Controls.Add(Me.lblInfo_Fondo)
        Me.grpTipoSemana.Controls.Add(Me.rdgTiposDias)
        Me.grpTipoSemana.Name = "grpTipoSemana"
        '
        'lblInfo
        '
        resources.ApplyResources(Me.lblInfo, "lblInfo")
        Me.lblInfo.Appearance.BackColor = CType(resources.GetObject("lblInfo.Appearance.BackColor"), System.Drawing.Color)
        Me.lblInfo.Appearance.Font = CType(resources.GetObject("lblInfo.Appearance.Font"), System.Drawing.Font)
        Me.lblInfo.Appearance.ForeColor = CType(resources.GetObject("lblInfo.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblInfo.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblInfo.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.lblInfo.Name = "lblInfo"
        '
        'lblInfo_Fondo
        '
        resources.ApplyResources(Me.lblInfo_Fondo, "lblInfo_Fondo")
        Me.lblInfo_Fondo.Appearance.BackColor = CType(resources.GetObject("lblInfo_Fondo.Appearance.BackColor"), System.Drawing.Color)
        Me.lblInfo_Fondo.Appearance.ForeColor = CType(resources.GetObject("lblInfo_Fondo.Appearance.ForeColor"), System.Drawing.Color)
        Me.lblInfo_Fondo.Name = "lblInfo_Fondo"
        '
        'rdgTiposDias
        '
        resources.ApplyResources(Me.rdgTiposDias, "rdgTiposDias")
        Me.rdgTiposDias.Name = "rdgTiposDias"
        Me.rdgTiposDias.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("rdgTiposDias.Properties.Items"), resources.GetString("rdgTiposDias.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("rdgTiposDias.Properties.Items2"), resources.GetString("rdgTiposDias.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(resources.GetObject("rdgTiposDias.Properties.Items4"), resources.GetString("rdgTiposDias.Properties.Items5"))})
        '
        'sbtCrear
        '
        resources.ApplyResources(Me.sbtCrear, "sbtCrear")
        Me.sbtCrear.Appearance.BackColor = CType(resources.GetObject("sbtCrear.Appearance.BackColor"), System.Drawing.Color)
        Me.sbtCrear.Appearance.Options.UseBackColor = True
        Me.sbtCrear.ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.sbtCrear.Name = "sbtCrear"
        '
        'lblAplicarDesde
        '
        resources.ApplyResources(Me.lblAplicarDesde, "lblAplicarDesde")
        Me.lblAplicarDesde.Name = "lblAplicarDesde"
        '
        'dteAplicarDesde
        '
        resources.ApplyResources(Me.dteAplicarDesde, "dteAplicarDesde")
        Me.dteAplicarDesde.Name = "dteAplicarDesde"
        Me.dteAplicarDesde.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteAplicarDesde.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.dteAplicarDesde.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblDescr_TipoSemana1
        '
        resources.ApplyResources(Me.lblDescr_TipoSemana1, "lblDescr_TipoSemana1")
        Me.lblDescr_TipoSemana1.Name = "lblDescr_TipoSemana1"
        '
        'lblDescr_TipoSemana2
        '
        resources.ApplyResources(Me.lblDescr_TipoSemana2, "lblDescr_TipoSemana2")
        Me.lblDescr_TipoSemana2.Name = "lblDescr_TipoSemana2"
        '
        'lblDescr_TipoSemana3
        '
        resources.ApplyResources(Me.lblDescr_TipoSemana3, "lblDescr_TipoSemana3")
        Me.lblDescr_TipoSemana3.Name = "lblDescr_TipoSemana3"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'frmADMIN_AsistenteModelos
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDescr_TipoSemana3)
        Me.Controls.Add(Me.lblDescr_TipoSemana2)
        Me.Controls.Add(Me.lblDescr_TipoSemana1)
        Me.Controls.Add(Me.dteAplicarDesde)
        Me.Controls.Add(Me.lblAplicarDesde)
        Me.Controls.Add(Me.sbtCrear)
        Me.Controls.Add(Me.grpTipoSemana)
        Me.Controls.Add(Me.grpDatosReferencia)
        Me.Controls.Add(Me.sbtIrADetalles)
        Me.Controls.Add(Me.lblMedicion)
        Me.Controls.Add(Me.lblMedicion_Caption)
        Me.Controls.Add(Me.lblTitulo)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.Name = "frmADMIN_AsistenteModelos"
        CType(Me.grpDatosReferencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDatosReferencia.ResumeLayout(False)
        Me.grpDatosReferencia.PerformLayout()
        CType(Me.dteHasta.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteHasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpTipoSemana, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTipoSemana.ResumeLayout(False)
        CType(Me.rdgTiposDias.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteAplicarDesde.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteAplicarDesde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMedicion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMedicion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtIrADetalles As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents grpDatosReferencia As DevExpress.XtraEditors.GroupControl
    Friend WithEvents dteHasta As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblHasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents grpTipoSemana As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblInfo_Fondo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents rdgTiposDias As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents sbtCrear As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblAplicarDesde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dteAplicarDesde As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDescr_TipoSemana1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDescr_TipoSemana2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDescr_TipoSemana3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
End Class
