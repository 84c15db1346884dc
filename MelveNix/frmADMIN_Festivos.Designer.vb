<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADMIN_Festivos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADMIN_Festivos))
        Me.grpAlerta = New DevExpress.XtraEditors.GroupControl()
        Me.lbcTAR_Festivos = New DevExpress.XtraEditors.ListBoxControl()
        Me.lblTitulo = New DevExpress.XtraEditors.LabelControl()
        Me.imcBotones = New DevExpress.Utils.ImageCollection(Me.components)
        Me.lblFestivosPara = New DevExpress.XtraEditors.LabelControl()
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAlerta.SuspendLayout()
        CType(Me.lbcTAR_Festivos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAlerta
        '
        Me.grpAlerta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grpAlerta.Controls.Add(Me.lbcTAR_Festivos)
        Me.grpAlerta.Location = New System.Drawing.Point(12, 65)
        Me.grpAlerta.Name = "grpAlerta"
        Me.grpAlerta.Size = New System.Drawing.Size(270, 260)
        Me.grpAlerta.TabIndex = 1
        Me.grpAlerta.Text = "Datos"
        '
        'lbcTAR_Festivos
        '
        Me.lbcTAR_Festivos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lbcTAR_Festivos.ColumnWidth = 80
        Me.lbcTAR_Festivos.DisplayMember = "FechaAMostrar"
        Me.lbcTAR_Festivos.Location = New System.Drawing.Point(5, 32)
        Me.lbcTAR_Festivos.MultiColumn = True
        Me.lbcTAR_Festivos.Name = "lbcTAR_Festivos"
        Me.lbcTAR_Festivos.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.lbcTAR_Festivos.Size = New System.Drawing.Size(260, 223)
        Me.lbcTAR_Festivos.TabIndex = 26
        Me.lbcTAR_Festivos.ValueMember = "FechaFestivo"
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.Appearance.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.AutoEllipsis = True
        Me.lblTitulo.AutoSizeMode = CType(1, DevExpress.XtraEditors.LabelAutoSizeMode)
        Me.lblTitulo.Location = New System.Drawing.Point(12, 33)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(270, 25)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "..."
        '
        'imcBotones
        '
        Me.imcBotones.ImageStream = CType(resources.GetObject("imcBotones.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.imcBotones.Images.SetKeyName(0, "Lapiz_BN.png")
        Me.imcBotones.Images.SetKeyName(1, "Close.png")
        '
        'lblFestivosPara
        '
        Me.lblFestivosPara.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFestivosPara.Location = New System.Drawing.Point(12, 12)
        Me.lblFestivosPara.Name = "lblFestivosPara"
        Me.lblFestivosPara.Size = New System.Drawing.Size(75, 15)
        Me.lblFestivosPara.TabIndex = 5
        Me.lblFestivosPara.Text = "Festivos para:"
        '
        'frmADMIN_Festivos
        '
        Me.ClientSize = New System.Drawing.Size(294, 337)
        Me.Controls.Add(Me.lblFestivosPara)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grpAlerta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.LookAndFeel.SkinName = "Sharp Plus"
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 365)
        Me.Name = "frmADMIN_Festivos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Festivos"
        CType(Me.grpAlerta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAlerta.ResumeLayout(False)
        CType(Me.lbcTAR_Festivos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imcBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAlerta As DevExpress.XtraEditors.GroupControl
    Friend WithEvents lblTitulo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFestivosPara As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lbcTAR_Festivos As DevExpress.XtraEditors.ListBoxControl
    Friend WithEvents imcBotones As DevExpress.Utils.ImageCollection
End Class
