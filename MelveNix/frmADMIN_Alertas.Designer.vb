<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Alertas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Alertas))
        Me.grpAlerta = New DevExpress.XtraEditors.GroupControl()
        Me.chkActivada = New DevExpress.XtraEditors.CheckEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.txtCaducidadAlerta = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.lblEspera_Segundos = New DevExpress.XtraEditors.LabelControl()
        Me.lblDurante_Segundos = New DevExpress.XtraEditors.LabelControl()
        Me.lblDefinicionAlerta = New DevExpress.XtraEditors.LabelControl()
        Me.lblCuando = New DevExpress.XtraEditors.LabelControl()
        Me.lblDomingo = New DevExpress.XtraEditors.LabelControl()
        Me.lblSabado = New DevExpress.XtraEditors.LabelControl()
        Me.lblViernes = New DevExpress.XtraEditors.LabelControl()
        Me.lblJueves = New DevExpress.XtraEditors.LabelControl()
        Me.lblMiercoles = New DevExpress.XtraEditors.LabelControl()
        Me.lblMartes = New DevExpress.XtraEditors.LabelControl()
        Me.lblLunes = New DevExpress.XtraEditors.LabelControl()
        Me.lblDiasAlerta = New DevExpress.XtraEditors.LabelControl()
        Me.lblHora_Hasta = New DevExpress.XtraEditors.LabelControl()
        Me.lblHora_Desde = New DevExpress.XtraEditors.LabelControl()
        Me.txtMensaje = New DevExpress.XtraEditors.TextEdit()
        Me.lblMensaje = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMinutoFin = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblHora_Hasta_Minuto = New DevExpress.XtraEditors.LabelControl()
        Me.cmbMinutoInicio = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblHora_Desde_Minuto = New DevExpress.XtraEditors.LabelControl()
        Me.dtpExcepcion = New DevExpress.XtraEditors.DateEdit()
        Me.btnExcepcion_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.btnExcepcion_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.lstExcepciones = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblExcepto = New DevExpress.XtraEditors.LabelControl()
        Me.cmbHoraFin = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtValorAlerta = New DevExpress.XtraEditors.TextEdit()
        Me.lblValor = New DevExpress.XtraEditors.LabelControl()
        Me.cmbTipoAlerta = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblTipo = New DevExpress.XtraEditors.LabelControl()
        Me.lblHora_Hasta_Hora = New DevExpress.XtraEditors.LabelControl()
        Me.cmbHoraInicio = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblHora_Desde_Hora = New DevExpress.XtraEditors.LabelControl()
        Me.chkDomingo = New DevExpress.XtraEditors.CheckEdit()
        Me.chkSabado = New DevExpress.XtraEditors.CheckEdit()
        Me.chkViernes = New DevExpress.XtraEditors.CheckEdit()
        Me.chkJueves = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMiercoles = New DevExpress.XtraEditors.CheckEdit()
        Me.chkMartes = New DevExpress.XtraEditors.CheckEdit()
        Me.chkLunes = New DevExpress.XtraEditors.CheckEdit()
        Me.lblDia_Hasta = New DevExpress.XtraEditors.LabelControl()
        Me.dtpFechaFin = New DevExpress.XtraEditors.DateEdit()
        Me.lblDia_Desde = New DevExpress.XtraEditors.LabelControl()
        Me.dtpFechaInicio = New DevExpress.XtraEditors.DateEdit()
        Me.cmbVariable = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtEsperaEntreAlertas = New DevExpress.XtraEditors.TextEdit()
        Me.lblEspera = New DevExpress.XtraEditors.LabelControl()
        Me.txtSegundos = New DevExpress.XtraEditors.TextEdit()
        Me.lblDurante = New DevExpress.XtraEditors.LabelControl()
        Me.lblVariable = New DevExpress.XtraEditors.LabelControl()
        Me.txtDescripcion = New DevExpress.XtraEditors.TextEdit()
        Me.lblDescripcion = New DevExpress.XtraEditors.LabelControl()
        Me.txtIDAgrupacion = New DevExpress.XtraEditors.TextEdit()
        Me.lblIDAgrupacion = New DevExpress.XtraEditors.LabelControl()
        Me.txtIDAlerta = New DevExpress.XtraEditors.TextEdit()
        Me.lblIDAlerta = New DevExpress.XtraEditors.LabelControl()
        Me.grpAcciones = New DevExpress.XtraEditors.GroupControl()
        Me.grdAcciones = New DevExpress.XtraGrid.GridControl()
        Me.grvAcciones = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colIDAlertaAccion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDAlerta = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colIDAccion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colDescripcion = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colMaximoPorDia = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.btnAccion_Eliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnAccion_Añadir = New DevExpress.XtraEditors.SimpleButton()
        Me.lblAlertas = New DevExpress.XtraEditors.LabelControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.btnGuardar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnCancelar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnNuevo = New DevExpress.XtraEditors.SimpleButton()
        Me.btnEliminar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnHistorico = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtCLIENTE_Editar = New DevExpress.XtraEditors.SimpleButton()
        Me.lbcAlertas = New DevExpress.XtraEditors.ListBoxControl()
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlerta.SuspendLayout()
        CType(Me.chkActivada.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCaducidadAlerta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMensaje.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMinutoFin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbMinutoInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpExcepcion.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpExcepcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lstExcepciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHoraFin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtValorAlerta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTipoAlerta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHoraInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDomingo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSabado.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkViernes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkJueves.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMiercoles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMartes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLunes.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaFin.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbVariable.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEsperaEntreAlertas.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSegundos.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIDAgrupacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtIDAlerta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAcciones.SuspendLayout()
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbcAlertas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAlerta
        '
        Me.grpAlerta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAlerta.Controls.Add(Me.chkActivada)
        Me.grpAlerta.Controls.Add(Me.LabelControl2)
        Me.grpAlerta.Controls.Add(Me.txtCaducidadAlerta)
        Me.grpAlerta.Controls.Add(Me.LabelControl3)
        Me.grpAlerta.Controls.Add(Me.lblEspera_Segundos)
        Me.grpAlerta.Controls.Add(Me.lblDurante_Segundos)
        Me.grpAlerta.Controls.Add(Me.lblDefinicionAlerta)
        Me.grpAlerta.Controls.Add(Me.lblCuando)
        Me.grpAlerta.Controls.Add(Me.lblDomingo)
        Me.grpAlerta.Controls.Add(Me.lblSabado)
        Me.grpAlerta.Controls.Add(Me.lblViernes)
        Me.grpAlerta.Controls.Add(Me.lblJueves)
        Me.grpAlerta.Controls.Add(Me.lblMiercoles)
        Me.grpAlerta.Controls.Add(Me.lblMartes)
        Me.grpAlerta.Controls.Add(Me.lblLunes)
        Me.grpAlerta.Controls.Add(Me.lblDiasAlerta)
        Me.grpAlerta.Controls.Add(Me.lblHora_Hasta)
        Me.grpAlerta.Controls.Add(Me.lblHora_Desde)
        Me.grpAlerta.Controls.Add(Me.txtMensaje)
        Me.grpAlerta.Controls.Add(Me.lblMensaje)
        Me.grpAlerta.Controls.Add(Me.cmbMinutoFin)
        Me.grpAlerta.Controls.Add(Me.lblHora_Hasta_Minuto)
        Me.grpAlerta.Controls.Add(Me.cmbMinutoInicio)
        Me.grpAlerta.Controls.Add(Me.lblHora_Desde_Minuto)
        Me.grpAlerta.Controls.Add(Me.dtpExcepcion)
        Me.grpAlerta.Controls.Add(Me.btnExcepcion_Eliminar)
        Me.grpAlerta.Controls.Add(Me.btnExcepcion_Añadir)
        Me.grpAlerta.Controls.Add(Me.lstExcepciones)
        Me.grpAlerta.Controls.Add(Me.lblExcepto)
        Me.grpAlerta.Controls.Add(Me.cmbHoraFin)
        Me.grpAlerta.Controls.Add(Me.txtValorAlerta)
        Me.grpAlerta.Controls.Add(Me.lblValor)
        Me.grpAlerta.Controls.Add(Me.cmbTipoAlerta)
        Me.grpAlerta.Controls.Add(Me.lblTipo)
        Me.grpAlerta.Controls.Add(Me.lblHora_Hasta_Hora)
        Me.grpAlerta.Controls.Add(Me.cmbHoraInicio)
        Me.grpAlerta.Controls.Add(Me.lblHora_Desde_Hora)
        Me.grpAlerta.Controls.Add(Me.chkDomingo)
        Me.grpAlerta.Controls.Add(Me.chkSabado)
        Me.grpAlerta.Controls.Add(Me.chkViernes)
        Me.grpAlerta.Controls.Add(Me.chkJueves)
        Me.grpAlerta.Controls.Add(Me.chkMiercoles)
        Me.grpAlerta.Controls.Add(Me.chkMartes)
        Me.grpAlerta.Controls.Add(Me.chkLunes)
        Me.grpAlerta.Controls.Add(Me.lblDia_Hasta)
        Me.grpAlerta.Controls.Add(Me.dtpFechaFin)
        Me.grpAlerta.Controls.Add(Me.lblDia_Desde)
        Me.grpAlerta.Controls.Add(Me.dtpFechaInicio)
        Me.grpAlerta.Controls.Add(Me.cmbVariable)
        Me.grpAlerta.Controls.Add(Me.txtEsperaEntreAlertas)
        Me.grpAlerta.Controls.Add(Me.lblEspera)
        Me.grpAlerta.Controls.Add(Me.txtSegundos)
        Me.grpAlerta.Controls.Add(Me.lblDurante)
        Me.grpAlerta.Controls.Add(Me.lblVariable)
        Me.grpAlerta.Controls.Add(Me.txtDescripcion)
        Me.grpAlerta.Controls.Add(Me.lblDescripcion)
        Me.grpAlerta.Location = New System.Drawing.Point(185, 56)
        Me.grpAlerta.Name = "grpAlerta"
        Me.grpAlerta.Size = New System.Drawing.Size(558, 363)
        Me.grpAlerta.TabIndex = 6
        Me.grpAlerta.Text = "Alerta"
        '
        'chkActivada
        '
        Me.chkActivada.Location = New System.Drawing.Point(8, 26)
        Me.chkActivada.Name = "chkActivada"
        Me.chkActivada.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.chkActivada.Properties.Appearance.Options.UseFont = True
        Me.chkActivada.Properties.Caption = "Alerta activada:"
        Me.chkActivada.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkActivada.Size = New System.Drawing.Size(124, 19)
        Me.chkActivada.TabIndex = 0
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.LabelControl2.Location = New System.Drawing.Point(232, 320)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(32, 11)
        Me.LabelControl2.TabIndex = 49
        Me.LabelControl2.Text = "minutos"
        '
        'txtCaducidadAlerta
        '
        Me.txtCaducidadAlerta.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtCaducidadAlerta.Location = New System.Drawing.Point(185, 315)
        Me.txtCaducidadAlerta.Name = "txtCaducidadAlerta"
        Me.txtCaducidadAlerta.Properties.Mask.EditMask = "n0"
        Me.txtCaducidadAlerta.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtCaducidadAlerta.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtCaducidadAlerta.Properties.ValidateOnEnterKey = True
        Me.txtCaducidadAlerta.Size = New System.Drawing.Size(41, 20)
        Me.txtCaducidadAlerta.TabIndex = 48
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(185, 298)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(100, 13)
        Me.LabelControl3.TabIndex = 45
        Me.LabelControl3.Text = "Caducidad de alerta:"
        '
        'lblEspera_Segundos
        '
        Me.lblEspera_Segundos.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.lblEspera_Segundos.Location = New System.Drawing.Point(72, 320)
        Me.lblEspera_Segundos.Name = "lblEspera_Segundos"
        Me.lblEspera_Segundos.Size = New System.Drawing.Size(38, 11)
        Me.lblEspera_Segundos.TabIndex = 47
        Me.lblEspera_Segundos.Text = "segundos"
        '
        'lblDurante_Segundos
        '
        Me.lblDurante_Segundos.Appearance.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.lblDurante_Segundos.Location = New System.Drawing.Point(232, 281)
        Me.lblDurante_Segundos.Name = "lblDurante_Segundos"
        Me.lblDurante_Segundos.Size = New System.Drawing.Size(32, 11)
        Me.lblDurante_Segundos.TabIndex = 43
        Me.lblDurante_Segundos.Text = "minutos"
        '
        'lblDefinicionAlerta
        '
        Me.lblDefinicionAlerta.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefinicionAlerta.Location = New System.Drawing.Point(10, 212)
        Me.lblDefinicionAlerta.Name = "lblDefinicionAlerta"
        Me.lblDefinicionAlerta.Size = New System.Drawing.Size(127, 16)
        Me.lblDefinicionAlerta.TabIndex = 34
        Me.lblDefinicionAlerta.Text = "Definición de Alerta"
        '
        'lblCuando
        '
        Me.lblCuando.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCuando.Location = New System.Drawing.Point(10, 84)
        Me.lblCuando.Name = "lblCuando"
        Me.lblCuando.Size = New System.Drawing.Size(95, 16)
        Me.lblCuando.TabIndex = 4
        Me.lblCuando.Text = "Cuándo ocurre"
        '
        'lblDomingo
        '
        Me.lblDomingo.Location = New System.Drawing.Point(387, 181)
        Me.lblDomingo.Name = "lblDomingo"
        Me.lblDomingo.Size = New System.Drawing.Size(13, 13)
        Me.lblDomingo.TabIndex = 26
        Me.lblDomingo.Text = "Do"
        '
        'lblSabado
        '
        Me.lblSabado.Location = New System.Drawing.Point(342, 181)
        Me.lblSabado.Name = "lblSabado"
        Me.lblSabado.Size = New System.Drawing.Size(12, 13)
        Me.lblSabado.TabIndex = 25
        Me.lblSabado.Text = "Sa"
        '
        'lblViernes
        '
        Me.lblViernes.Location = New System.Drawing.Point(297, 181)
        Me.lblViernes.Name = "lblViernes"
        Me.lblViernes.Size = New System.Drawing.Size(8, 13)
        Me.lblViernes.TabIndex = 24
        Me.lblViernes.Text = "Vi"
        '
        'lblJueves
        '
        Me.lblJueves.Location = New System.Drawing.Point(255, 181)
        Me.lblJueves.Name = "lblJueves"
        Me.lblJueves.Size = New System.Drawing.Size(11, 13)
        Me.lblJueves.TabIndex = 23
        Me.lblJueves.Text = "Ju"
        '
        'lblMiercoles
        '
        Me.lblMiercoles.Location = New System.Drawing.Point(207, 181)
        Me.lblMiercoles.Name = "lblMiercoles"
        Me.lblMiercoles.Size = New System.Drawing.Size(10, 13)
        Me.lblMiercoles.TabIndex = 22
        Me.lblMiercoles.Text = "Mi"
        '
        'lblMartes
        '
        Me.lblMartes.Location = New System.Drawing.Point(162, 181)
        Me.lblMartes.Name = "lblMartes"
        Me.lblMartes.Size = New System.Drawing.Size(14, 13)
        Me.lblMartes.TabIndex = 21
        Me.lblMartes.Text = "Ma"
        '
        'lblLunes
        '
        Me.lblLunes.Location = New System.Drawing.Point(117, 181)
        Me.lblLunes.Name = "lblLunes"
        Me.lblLunes.Size = New System.Drawing.Size(11, 13)
        Me.lblLunes.TabIndex = 20
        Me.lblLunes.Text = "Lu"
        '
        'lblDiasAlerta
        '
        Me.lblDiasAlerta.Location = New System.Drawing.Point(25, 181)
        Me.lblDiasAlerta.Name = "lblDiasAlerta"
        Me.lblDiasAlerta.Size = New System.Drawing.Size(53, 13)
        Me.lblDiasAlerta.TabIndex = 19
        Me.lblDiasAlerta.Text = "Los días ..."
        '
        'lblHora_Hasta
        '
        Me.lblHora_Hasta.Location = New System.Drawing.Point(25, 155)
        Me.lblHora_Hasta.Name = "lblHora_Hasta"
        Me.lblHora_Hasta.Size = New System.Drawing.Size(43, 13)
        Me.lblHora_Hasta.TabIndex = 14
        Me.lblHora_Hasta.Text = "Hasta ..."
        '
        'lblHora_Desde
        '
        Me.lblHora_Desde.Location = New System.Drawing.Point(25, 129)
        Me.lblHora_Desde.Name = "lblHora_Desde"
        Me.lblHora_Desde.Size = New System.Drawing.Size(45, 13)
        Me.lblHora_Desde.TabIndex = 9
        Me.lblHora_Desde.Text = "Desde ..."
        '
        'txtMensaje
        '
        Me.txtMensaje.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtMensaje.Location = New System.Drawing.Point(114, 338)
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Properties.Mask.EditMask = "d €/KWh"
        Me.txtMensaje.Size = New System.Drawing.Size(291, 20)
        Me.txtMensaje.TabIndex = 51
        '
        'lblMensaje
        '
        Me.lblMensaje.Location = New System.Drawing.Point(23, 341)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(44, 13)
        Me.lblMensaje.TabIndex = 50
        Me.lblMensaje.Text = "Mensaje:"
        '
        'cmbMinutoFin
        '
        Me.cmbMinutoFin.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbMinutoFin.Location = New System.Drawing.Point(297, 154)
        Me.cmbMinutoFin.Name = "cmbMinutoFin"
        Me.cmbMinutoFin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMinutoFin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMinutoFin.Properties.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmbMinutoFin.Properties.MaxLength = 2
        Me.cmbMinutoFin.Properties.NullText = "00"
        Me.cmbMinutoFin.Size = New System.Drawing.Size(110, 20)
        Me.cmbMinutoFin.TabIndex = 18
        '
        'lblHora_Hasta_Minuto
        '
        Me.lblHora_Hasta_Minuto.Location = New System.Drawing.Point(239, 155)
        Me.lblHora_Hasta_Minuto.Name = "lblHora_Hasta_Minuto"
        Me.lblHora_Hasta_Minuto.Size = New System.Drawing.Size(36, 13)
        Me.lblHora_Hasta_Minuto.TabIndex = 17
        Me.lblHora_Hasta_Minuto.Text = "Minuto:"
        '
        'cmbMinutoInicio
        '
        Me.cmbMinutoInicio.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbMinutoInicio.Location = New System.Drawing.Point(297, 127)
        Me.cmbMinutoInicio.Name = "cmbMinutoInicio"
        Me.cmbMinutoInicio.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbMinutoInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbMinutoInicio.Properties.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59"})
        Me.cmbMinutoInicio.Properties.MaxLength = 2
        Me.cmbMinutoInicio.Properties.NullText = "00"
        Me.cmbMinutoInicio.Size = New System.Drawing.Size(110, 20)
        Me.cmbMinutoInicio.TabIndex = 13
        '
        'lblHora_Desde_Minuto
        '
        Me.lblHora_Desde_Minuto.Location = New System.Drawing.Point(239, 129)
        Me.lblHora_Desde_Minuto.Name = "lblHora_Desde_Minuto"
        Me.lblHora_Desde_Minuto.Size = New System.Drawing.Size(36, 13)
        Me.lblHora_Desde_Minuto.TabIndex = 12
        Me.lblHora_Desde_Minuto.Text = "Minuto:"
        '
        'dtpExcepcion
        '
        Me.dtpExcepcion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpExcepcion.EditValue = Nothing
        Me.dtpExcepcion.Location = New System.Drawing.Point(434, 75)
        Me.dtpExcepcion.Name = "dtpExcepcion"
        Me.dtpExcepcion.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpExcepcion.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpExcepcion.Size = New System.Drawing.Size(112, 20)
        Me.dtpExcepcion.TabIndex = 52
        '
        'btnExcepcion_Eliminar
        '
        Me.btnExcepcion_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcepcion_Eliminar.ImageIndex = 2
        Me.btnExcepcion_Eliminar.ImageList = Me.imcBotones
        Me.btnExcepcion_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnExcepcion_Eliminar.Location = New System.Drawing.Point(509, 97)
        Me.btnExcepcion_Eliminar.Name = "btnExcepcion_Eliminar"
        Me.btnExcepcion_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnExcepcion_Eliminar.TabIndex = 54
        Me.btnExcepcion_Eliminar.ToolTip = "Eliminar"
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
        Me.imcBotones.Images.SetKeyName(8, "Alerta-OK.png")
        '
        'btnExcepcion_Añadir
        '
        Me.btnExcepcion_Añadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcepcion_Añadir.ImageIndex = 1
        Me.btnExcepcion_Añadir.ImageList = Me.imcBotones
        Me.btnExcepcion_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnExcepcion_Añadir.Location = New System.Drawing.Point(466, 97)
        Me.btnExcepcion_Añadir.Name = "btnExcepcion_Añadir"
        Me.btnExcepcion_Añadir.Size = New System.Drawing.Size(37, 23)
        Me.btnExcepcion_Añadir.TabIndex = 53
        Me.btnExcepcion_Añadir.ToolTip = "Añadir"
        '
        'lstExcepciones
        '
        Me.lstExcepciones.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstExcepciones.Location = New System.Drawing.Point(434, 125)
        Me.lstExcepciones.Name = "lstExcepciones"
        Me.lstExcepciones.Size = New System.Drawing.Size(112, 233)
        Me.lstExcepciones.TabIndex = 55
        '
        'lblExcepto
        '
        Me.lblExcepto.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExcepto.Enabled = False
        Me.lblExcepto.Location = New System.Drawing.Point(434, 57)
        Me.lblExcepto.Name = "lblExcepto"
        Me.lblExcepto.Size = New System.Drawing.Size(108, 16)
        Me.lblExcepto.TabIndex = 1
        Me.lblExcepto.Text = "Excepto los días:"
        '
        'cmbHoraFin
        '
        Me.cmbHoraFin.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbHoraFin.Location = New System.Drawing.Point(116, 154)
        Me.cmbHoraFin.Name = "cmbHoraFin"
        Me.cmbHoraFin.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbHoraFin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbHoraFin.Properties.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbHoraFin.Properties.MaxLength = 2
        Me.cmbHoraFin.Properties.NullText = "00"
        Me.cmbHoraFin.Size = New System.Drawing.Size(110, 20)
        Me.cmbHoraFin.TabIndex = 16
        '
        'txtValorAlerta
        '
        Me.txtValorAlerta.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtValorAlerta.Location = New System.Drawing.Point(126, 276)
        Me.txtValorAlerta.Name = "txtValorAlerta"
        Me.txtValorAlerta.Properties.Mask.EditMask = "n3"
        Me.txtValorAlerta.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtValorAlerta.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtValorAlerta.Properties.ValidateOnEnterKey = True
        Me.txtValorAlerta.Size = New System.Drawing.Size(53, 20)
        Me.txtValorAlerta.TabIndex = 41
        '
        'lblValor
        '
        Me.lblValor.Location = New System.Drawing.Point(126, 259)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(28, 13)
        Me.lblValor.TabIndex = 38
        Me.lblValor.Text = "Valor:"
        '
        'cmbTipoAlerta
        '
        Me.cmbTipoAlerta.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbTipoAlerta.Location = New System.Drawing.Point(25, 276)
        Me.cmbTipoAlerta.Name = "cmbTipoAlerta"
        Me.cmbTipoAlerta.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbTipoAlerta.Properties.Items.AddRange(New Object() {"Inferior a", "Superior a"})
        Me.cmbTipoAlerta.Size = New System.Drawing.Size(93, 20)
        Me.cmbTipoAlerta.TabIndex = 40
        '
        'lblTipo
        '
        Me.lblTipo.Location = New System.Drawing.Point(25, 259)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(24, 13)
        Me.lblTipo.TabIndex = 37
        Me.lblTipo.Text = "Tipo:"
        '
        'lblHora_Hasta_Hora
        '
        Me.lblHora_Hasta_Hora.Location = New System.Drawing.Point(76, 156)
        Me.lblHora_Hasta_Hora.Name = "lblHora_Hasta_Hora"
        Me.lblHora_Hasta_Hora.Size = New System.Drawing.Size(27, 13)
        Me.lblHora_Hasta_Hora.TabIndex = 15
        Me.lblHora_Hasta_Hora.Text = "Hora:"
        '
        'cmbHoraInicio
        '
        Me.cmbHoraInicio.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbHoraInicio.Location = New System.Drawing.Point(116, 127)
        Me.cmbHoraInicio.Name = "cmbHoraInicio"
        Me.cmbHoraInicio.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.cmbHoraInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbHoraInicio.Properties.CaseSensitiveSearch = True
        Me.cmbHoraInicio.Properties.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23"})
        Me.cmbHoraInicio.Properties.MaxLength = 2
        Me.cmbHoraInicio.Properties.NullText = "00"
        Me.cmbHoraInicio.Size = New System.Drawing.Size(110, 20)
        Me.cmbHoraInicio.TabIndex = 11
        '
        'lblHora_Desde_Hora
        '
        Me.lblHora_Desde_Hora.Location = New System.Drawing.Point(76, 129)
        Me.lblHora_Desde_Hora.Name = "lblHora_Desde_Hora"
        Me.lblHora_Desde_Hora.Size = New System.Drawing.Size(27, 13)
        Me.lblHora_Desde_Hora.TabIndex = 10
        Me.lblHora_Desde_Hora.Text = "Hora:"
        '
        'chkDomingo
        '
        Me.chkDomingo.Location = New System.Drawing.Point(386, 191)
        Me.chkDomingo.Name = "chkDomingo"
        Me.chkDomingo.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkDomingo.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkDomingo.Size = New System.Drawing.Size(18, 19)
        Me.chkDomingo.TabIndex = 33
        '
        'chkSabado
        '
        Me.chkSabado.Location = New System.Drawing.Point(341, 191)
        Me.chkSabado.Name = "chkSabado"
        Me.chkSabado.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkSabado.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkSabado.Size = New System.Drawing.Size(18, 19)
        Me.chkSabado.TabIndex = 32
        '
        'chkViernes
        '
        Me.chkViernes.Location = New System.Drawing.Point(296, 191)
        Me.chkViernes.Name = "chkViernes"
        Me.chkViernes.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkViernes.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkViernes.Size = New System.Drawing.Size(18, 19)
        Me.chkViernes.TabIndex = 31
        '
        'chkJueves
        '
        Me.chkJueves.Location = New System.Drawing.Point(251, 191)
        Me.chkJueves.Name = "chkJueves"
        Me.chkJueves.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkJueves.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkJueves.Size = New System.Drawing.Size(18, 19)
        Me.chkJueves.TabIndex = 30
        '
        'chkMiercoles
        '
        Me.chkMiercoles.Location = New System.Drawing.Point(206, 191)
        Me.chkMiercoles.Name = "chkMiercoles"
        Me.chkMiercoles.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMiercoles.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkMiercoles.Size = New System.Drawing.Size(18, 19)
        Me.chkMiercoles.TabIndex = 29
        '
        'chkMartes
        '
        Me.chkMartes.Location = New System.Drawing.Point(161, 191)
        Me.chkMartes.Name = "chkMartes"
        Me.chkMartes.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkMartes.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkMartes.Size = New System.Drawing.Size(18, 19)
        Me.chkMartes.TabIndex = 28
        '
        'chkLunes
        '
        Me.chkLunes.Location = New System.Drawing.Point(116, 191)
        Me.chkLunes.Name = "chkLunes"
        Me.chkLunes.Properties.Caption = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.chkLunes.Properties.GlyphAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.chkLunes.Size = New System.Drawing.Size(18, 19)
        Me.chkLunes.TabIndex = 27
        '
        'lblDia_Hasta
        '
        Me.lblDia_Hasta.Location = New System.Drawing.Point(239, 103)
        Me.lblDia_Hasta.Name = "lblDia_Hasta"
        Me.lblDia_Hasta.Size = New System.Drawing.Size(38, 13)
        Me.lblDia_Hasta.TabIndex = 7
        Me.lblDia_Hasta.Text = "Y el día:"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.EditValue = Nothing
        Me.dtpFechaFin.Location = New System.Drawing.Point(297, 101)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaFin.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaFin.Size = New System.Drawing.Size(110, 20)
        Me.dtpFechaFin.TabIndex = 8
        '
        'lblDia_Desde
        '
        Me.lblDia_Desde.Location = New System.Drawing.Point(25, 103)
        Me.lblDia_Desde.Name = "lblDia_Desde"
        Me.lblDia_Desde.Size = New System.Drawing.Size(58, 13)
        Me.lblDia_Desde.TabIndex = 5
        Me.lblDia_Desde.Text = "Entre el día:"
        '
        'dtpFechaInicio
        '
        Me.dtpFechaInicio.EditValue = Nothing
        Me.dtpFechaInicio.Location = New System.Drawing.Point(116, 101)
        Me.dtpFechaInicio.Name = "dtpFechaInicio"
        Me.dtpFechaInicio.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtpFechaInicio.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.dtpFechaInicio.Size = New System.Drawing.Size(110, 20)
        Me.dtpFechaInicio.TabIndex = 6
        '
        'cmbVariable
        '
        Me.cmbVariable.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.cmbVariable.Location = New System.Drawing.Point(116, 230)
        Me.cmbVariable.Name = "cmbVariable"
        Me.cmbVariable.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbVariable.Properties.Items.AddRange(New Object() {"Potencia Activa [KW]", "Potencia Aparente [KVA]", "Potencia Reactiva [KVAR]", "Coseno de PHI", "Corriente Fase A [Amperios]", "Corriente Fase B [Amperios]", "Corriente Fase C [Amperios]", "Tensión Fase A [Voltios]", "Tensión Fase B [Voltios]", "Tensión Fase C [Voltios]"})
        Me.cmbVariable.Size = New System.Drawing.Size(291, 20)
        Me.cmbVariable.TabIndex = 36
        '
        'txtEsperaEntreAlertas
        '
        Me.txtEsperaEntreAlertas.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtEsperaEntreAlertas.Location = New System.Drawing.Point(25, 315)
        Me.txtEsperaEntreAlertas.Name = "txtEsperaEntreAlertas"
        Me.txtEsperaEntreAlertas.Properties.Mask.EditMask = "n0"
        Me.txtEsperaEntreAlertas.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtEsperaEntreAlertas.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtEsperaEntreAlertas.Properties.ValidateOnEnterKey = True
        Me.txtEsperaEntreAlertas.Size = New System.Drawing.Size(41, 20)
        Me.txtEsperaEntreAlertas.TabIndex = 46
        '
        'lblEspera
        '
        Me.lblEspera.Location = New System.Drawing.Point(25, 298)
        Me.lblEspera.Name = "lblEspera"
        Me.lblEspera.Size = New System.Drawing.Size(102, 13)
        Me.lblEspera.TabIndex = 44
        Me.lblEspera.Text = "Espera entre alertas:"
        '
        'txtSegundos
        '
        Me.txtSegundos.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtSegundos.Location = New System.Drawing.Point(185, 276)
        Me.txtSegundos.Name = "txtSegundos"
        Me.txtSegundos.Properties.Mask.EditMask = "n0"
        Me.txtSegundos.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.txtSegundos.Properties.Mask.UseMaskAsDisplayFormat = True
        Me.txtSegundos.Properties.ValidateOnEnterKey = True
        Me.txtSegundos.Size = New System.Drawing.Size(41, 20)
        Me.txtSegundos.TabIndex = 42
        '
        'lblDurante
        '
        Me.lblDurante.Location = New System.Drawing.Point(185, 259)
        Me.lblDurante.Name = "lblDurante"
        Me.lblDurante.Size = New System.Drawing.Size(43, 13)
        Me.lblDurante.TabIndex = 39
        Me.lblDurante.Text = "Durante:"
        '
        'lblVariable
        '
        Me.lblVariable.Location = New System.Drawing.Point(25, 233)
        Me.lblVariable.Name = "lblVariable"
        Me.lblVariable.Size = New System.Drawing.Size(42, 13)
        Me.lblVariable.TabIndex = 35
        Me.lblVariable.Text = "Variable:"
        '
        'txtDescripcion
        '
        Me.txtDescripcion.EditValue = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.txtDescripcion.Location = New System.Drawing.Point(116, 60)
        Me.txtDescripcion.Name = "txtDescripcion"
        Me.txtDescripcion.Properties.Mask.EditMask = "d €/KWh"
        Me.txtDescripcion.Size = New System.Drawing.Size(291, 20)
        Me.txtDescripcion.TabIndex = 3
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.Location = New System.Drawing.Point(10, 60)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(79, 16)
        Me.lblDescripcion.TabIndex = 2
        Me.lblDescripcion.Text = "Descripción:"
        '
        'txtIDAgrupacion
        '
        Me.txtIDAgrupacion.EditValue = "0"
        Me.txtIDAgrupacion.Location = New System.Drawing.Point(552, 9)
        Me.txtIDAgrupacion.Name = "txtIDAgrupacion"
        Me.txtIDAgrupacion.Properties.Mask.EditMask = "d €/KWh"
        Me.txtIDAgrupacion.Properties.ReadOnly = True
        Me.txtIDAgrupacion.Size = New System.Drawing.Size(110, 20)
        Me.txtIDAgrupacion.TabIndex = 3
        Me.txtIDAgrupacion.TabStop = False
        Me.txtIDAgrupacion.Visible = False
        '
        'lblIDAgrupacion
        '
        Me.lblIDAgrupacion.Location = New System.Drawing.Point(461, 12)
        Me.lblIDAgrupacion.Name = "lblIDAgrupacion"
        Me.lblIDAgrupacion.Size = New System.Drawing.Size(69, 13)
        Me.lblIDAgrupacion.TabIndex = 2
        Me.lblIDAgrupacion.Text = "IDAgrupacion:"
        Me.lblIDAgrupacion.Visible = False
        '
        'txtIDAlerta
        '
        Me.txtIDAlerta.EditValue = "0"
        Me.txtIDAlerta.Location = New System.Drawing.Point(345, 9)
        Me.txtIDAlerta.Name = "txtIDAlerta"
        Me.txtIDAlerta.Properties.Mask.EditMask = "d €/KWh"
        Me.txtIDAlerta.Properties.ReadOnly = True
        Me.txtIDAlerta.Size = New System.Drawing.Size(110, 20)
        Me.txtIDAlerta.TabIndex = 1
        Me.txtIDAlerta.TabStop = False
        Me.txtIDAlerta.Visible = False
        '
        'lblIDAlerta
        '
        Me.lblIDAlerta.Location = New System.Drawing.Point(254, 12)
        Me.lblIDAlerta.Name = "lblIDAlerta"
        Me.lblIDAlerta.Size = New System.Drawing.Size(44, 13)
        Me.lblIDAlerta.TabIndex = 0
        Me.lblIDAlerta.Text = "IDAlerta:"
        Me.lblIDAlerta.Visible = False
        '
        'grpAcciones
        '
        Me.grpAcciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAcciones.Controls.Add(Me.grdAcciones)
        Me.grpAcciones.Controls.Add(Me.btnAccion_Eliminar)
        Me.grpAcciones.Controls.Add(Me.btnAccion_Añadir)
        Me.grpAcciones.Location = New System.Drawing.Point(185, 425)
        Me.grpAcciones.Name = "grpAcciones"
        Me.grpAcciones.Size = New System.Drawing.Size(558, 128)
        Me.grpAcciones.TabIndex = 8
        Me.grpAcciones.Text = "Acciones"
        Me.grpAcciones.UseDisabledStatePainter = False
        '
        'grdAcciones
        '
        Me.grdAcciones.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAcciones.Location = New System.Drawing.Point(5, 26)
        Me.grdAcciones.MainView = Me.grvAcciones
        Me.grdAcciones.Name = "grdAcciones"
        Me.grdAcciones.Size = New System.Drawing.Size(509, 93)
        Me.grdAcciones.TabIndex = 5
        Me.grdAcciones.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvAcciones})
        '
        'grvAcciones
        '
        Me.grvAcciones.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colIDAlertaAccion, Me.colIDAlerta, Me.colIDAccion, Me.colDescripcion, Me.colMaximoPorDia})
        Me.grvAcciones.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.grvAcciones.GridControl = Me.grdAcciones
        Me.grvAcciones.Name = "grvAcciones"
        Me.grvAcciones.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAcciones.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.grvAcciones.OptionsBehavior.ReadOnly = True
        Me.grvAcciones.OptionsCustomization.AllowColumnMoving = False
        Me.grvAcciones.OptionsCustomization.AllowColumnResizing = False
        Me.grvAcciones.OptionsCustomization.AllowFilter = False
        Me.grvAcciones.OptionsCustomization.AllowGroup = False
        Me.grvAcciones.OptionsCustomization.AllowQuickHideColumns = False
        Me.grvAcciones.OptionsCustomization.AllowRowSizing = True
        Me.grvAcciones.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.grvAcciones.OptionsView.ShowGroupPanel = False
        Me.grvAcciones.OptionsView.ShowIndicator = False
        '
        'colIDAlertaAccion
        '
        Me.colIDAlertaAccion.Caption = "IDAlertaAccion"
        Me.colIDAlertaAccion.FieldName = "IDAlertaAccion"
        Me.colIDAlertaAccion.Name = "colIDAlertaAccion"
        '
        'colIDAlerta
        '
        Me.colIDAlerta.Caption = "IDAlerta"
        Me.colIDAlerta.FieldName = "IDAlerta"
        Me.colIDAlerta.Name = "colIDAlerta"
        '
        'colIDAccion
        '
        Me.colIDAccion.Caption = "IDAccion"
        Me.colIDAccion.FieldName = "IDAccion"
        Me.colIDAccion.Name = "colIDAccion"
        '
        'colDescripcion
        '
        Me.colDescripcion.Caption = "Descripción"
        Me.colDescripcion.FieldName = "Descripcion"
        Me.colDescripcion.Name = "colDescripcion"
        Me.colDescripcion.OptionsColumn.AllowEdit = False
        Me.colDescripcion.OptionsColumn.AllowMove = False
        Me.colDescripcion.Visible = True
        Me.colDescripcion.VisibleIndex = 0
        Me.colDescripcion.Width = 322
        '
        'colMaximoPorDia
        '
        Me.colMaximoPorDia.Caption = "Máx/Día"
        Me.colMaximoPorDia.FieldName = "MaximoPorDia"
        Me.colMaximoPorDia.Name = "colMaximoPorDia"
        Me.colMaximoPorDia.OptionsColumn.AllowEdit = False
        Me.colMaximoPorDia.OptionsColumn.AllowMove = False
        Me.colMaximoPorDia.OptionsColumn.FixedWidth = True
        Me.colMaximoPorDia.Visible = True
        Me.colMaximoPorDia.VisibleIndex = 1
        '
        'btnAccion_Eliminar
        '
        Me.btnAccion_Eliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccion_Eliminar.ImageIndex = 2
        Me.btnAccion_Eliminar.ImageList = Me.imcBotones
        Me.btnAccion_Eliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnAccion_Eliminar.Location = New System.Drawing.Point(516, 55)
        Me.btnAccion_Eliminar.Name = "btnAccion_Eliminar"
        Me.btnAccion_Eliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnAccion_Eliminar.TabIndex = 4
        Me.btnAccion_Eliminar.ToolTip = "Eliminar"
        '
        'btnAccion_Añadir
        '
        Me.btnAccion_Añadir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAccion_Añadir.ImageIndex = 1
        Me.btnAccion_Añadir.ImageList = Me.imcBotones
        Me.btnAccion_Añadir.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnAccion_Añadir.Location = New System.Drawing.Point(516, 26)
        Me.btnAccion_Añadir.Name = "btnAccion_Añadir"
        Me.btnAccion_Añadir.Size = New System.Drawing.Size(37, 23)
        Me.btnAccion_Añadir.TabIndex = 3
        Me.btnAccion_Añadir.ToolTip = "Agregar"
        '
        'lblAlertas
        '
        Me.lblAlertas.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlertas.Location = New System.Drawing.Point(14, 40)
        Me.lblAlertas.Name = "lblAlertas"
        Me.lblAlertas.Size = New System.Drawing.Size(34, 13)
        Me.lblAlertas.TabIndex = 5
        Me.lblAlertas.Text = "Alertas"
        '
        'lblTitulo
        '
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 12)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(170, 18)
        Me.lblTitulo.TabIndex = 4
        Me.lblTitulo.Text = "Cliente: Agrupacion"
        '
        'btnGuardar
        '
        Me.btnGuardar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGuardar.ImageIndex = 5
        Me.btnGuardar.ImageList = Me.imcBotones
        Me.btnGuardar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnGuardar.Location = New System.Drawing.Point(663, 559)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(37, 23)
        Me.btnGuardar.TabIndex = 12
        Me.btnGuardar.ToolTip = "Guardar"
        '
        'btnCancelar
        '
        Me.btnCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelar.ImageIndex = 6
        Me.btnCancelar.ImageList = Me.imcBotones
        Me.btnCancelar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnCancelar.Location = New System.Drawing.Point(620, 559)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(37, 23)
        Me.btnCancelar.TabIndex = 11
        Me.btnCancelar.ToolTip = "Cancelar"
        '
        'btnNuevo
        '
        Me.btnNuevo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNuevo.ImageIndex = 1
        Me.btnNuevo.ImageList = Me.imcBotones
        Me.btnNuevo.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnNuevo.Location = New System.Drawing.Point(577, 559)
        Me.btnNuevo.Name = "btnNuevo"
        Me.btnNuevo.Size = New System.Drawing.Size(37, 23)
        Me.btnNuevo.TabIndex = 10
        Me.btnNuevo.ToolTip = "Agregar"
        '
        'btnEliminar
        '
        Me.btnEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEliminar.Enabled = False
        Me.btnEliminar.ImageIndex = 2
        Me.btnEliminar.ImageList = Me.imcBotones
        Me.btnEliminar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnEliminar.Location = New System.Drawing.Point(534, 559)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(37, 23)
        Me.btnEliminar.TabIndex = 9
        Me.btnEliminar.ToolTip = "Eliminar"
        '
        'btnHistorico
        '
        Me.btnHistorico.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHistorico.ImageIndex = 7
        Me.btnHistorico.ImageList = Me.imcBotones
        Me.btnHistorico.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.btnHistorico.Location = New System.Drawing.Point(706, 12)
        Me.btnHistorico.Name = "btnHistorico"
        Me.btnHistorico.Size = New System.Drawing.Size(37, 23)
        Me.btnHistorico.TabIndex = 14
        Me.btnHistorico.ToolTip = "Histórico"
        '
        'sbtCLIENTE_Editar
        '
        Me.sbtCLIENTE_Editar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sbtCLIENTE_Editar.ImageIndex = 0
        Me.sbtCLIENTE_Editar.ImageList = Me.imcBotones
        Me.sbtCLIENTE_Editar.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.sbtCLIENTE_Editar.Location = New System.Drawing.Point(706, 559)
        Me.sbtCLIENTE_Editar.Name = "sbtCLIENTE_Editar"
        Me.sbtCLIENTE_Editar.Size = New System.Drawing.Size(37, 23)
        Me.sbtCLIENTE_Editar.TabIndex = 5
        Me.sbtCLIENTE_Editar.ToolTip = "Editar"
        '
        'lbcAlertas
        '
        Me.lbcAlertas.DisplayMember = "Descripcion"
        Me.lbcAlertas.Location = New System.Drawing.Point(12, 59)
        Me.lbcAlertas.Name = "lbcAlertas"
        Me.lbcAlertas.Size = New System.Drawing.Size(167, 494)
        Me.lbcAlertas.TabIndex = 15
        Me.lbcAlertas.ValueMember = "IDAlerta"
        '
        'frmADMIN_Alertas
        '
        Me.ClientSize = New System.Drawing.Size(755, 594)
        Me.Controls.Add(Me.lbcAlertas)
        Me.Controls.Add(Me.sbtCLIENTE_Editar)
        Me.Controls.Add(Me.btnHistorico)
        Me.Controls.Add(Me.btnNuevo)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.lblAlertas)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpAcciones)
        Me.Controls.Add(Me.grpAlerta)
        Me.Controls.Add(Me.txtIDAgrupacion)
        Me.Controls.Add(Me.lblIDAlerta)
        Me.Controls.Add(Me.txtIDAlerta)
        Me.Controls.Add(Me.lblIDAgrupacion)
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MinimumSize = New System.Drawing.Size(763, 585)
        Me.Name = "frmADMIN_Alertas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alertas"
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlerta.ResumeLayout(False)
        Me.grpAlerta.PerformLayout()
        CType(Me.chkActivada.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCaducidadAlerta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMensaje.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMinutoFin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbMinutoInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpExcepcion.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpExcepcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lstExcepciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHoraFin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtValorAlerta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTipoAlerta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHoraInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDomingo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSabado.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkViernes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkJueves.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMiercoles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMartes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLunes.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaFin.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaFin.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtpFechaInicio.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbVariable.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEsperaEntreAlertas.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSegundos.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescripcion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIDAgrupacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtIDAlerta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAcciones.ResumeLayout(False)
        CType(Me.grdAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvAcciones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbcAlertas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAlerta As DevExpress.XtraEditors.GroupControl
    Friend WithEvents grpAcciones As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtEsperaEntreAlertas As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblEspera As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSegundos As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDurante As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVariable As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDescripcion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblDescripcion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtIDAgrupacion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblIDAgrupacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtIDAlerta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblIDAlerta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbVariable As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkDomingo As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkSabado As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkViernes As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkJueves As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMiercoles As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkMartes As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkLunes As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents lblDia_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpFechaFin As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblDia_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtpFechaInicio As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbHoraFin As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents txtValorAlerta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblValor As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbTipoAlerta As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblTipo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHora_Hasta_Hora As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbHoraInicio As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblHora_Desde_Hora As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblExcepto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnExcepcion_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExcepcion_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lstExcepciones As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents dtpExcepcion As DevExpress.XtraEditors.DateEdit
    Friend WithEvents cmbMinutoFin As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblHora_Hasta_Minuto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cmbMinutoInicio As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents lblHora_Desde_Minuto As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtMensaje As DevExpress.XtraEditors.TextEdit
    Friend WithEvents lblMensaje As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblAlertas As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHora_Desde As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblHora_Hasta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDiasAlerta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDomingo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSabado As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblViernes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMiercoles As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblMartes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblLunes As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblCuando As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblJueves As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDefinicionAlerta As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDurante_Segundos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblEspera_Segundos As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnGuardar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnNuevo As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnEliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAccion_Añadir As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnAccion_Eliminar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtCaducidadAlerta As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents chkActivada As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnHistorico As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCLIENTE_Editar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
    Friend WithEvents lbcAlertas As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents grdAcciones As DevExpress.XtraGrid.GridControl
    Friend WithEvents grvAcciones As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colIDAlertaAccion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAlerta As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colIDAccion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDescripcion As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colMaximoPorDia As DevExpress.XtraGrid.Columns.GridColumn
End Class
