<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sxfrSelectorDeClientes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrSelectorDeClientes))
        Me.lblCaption = New DevExpress.XtraEditors.LabelControl()
        Me.tree = New DevExpress.XtraTreeList.TreeList()
        Me.colIDDispositivo = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colDescripcion = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.sbtAceptar = New DevExpress.XtraEditors.SimpleButton()
        Me.sbtCancelar = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.tree, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCaption
        '
        Me.lblCaption.Appearance.Font = CType(resources.GetObject("lblCaption.Appearance.Font"), System.Drawing.Font)
        Me.lblCaption.Appearance.ForeColor = CType(resources.GetObject("lblCaption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblCaption, "lblCaption")
        Me.lblCaption.Name = "lblCaption"
        '
        'tree
        '
        resources.ApplyResources(Me.tree, "tree")
        Me.tree.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.colIDDispositivo, Me.colDescripcion})
        Me.tree.Name = "tree"
        Me.tree.OptionsBehavior.AllowCopyToClipboard = False
        Me.tree.OptionsBehavior.AllowRecursiveNodeChecking = True
        Me.tree.OptionsBehavior.AutoChangeParent = False
        Me.tree.OptionsBehavior.AutoNodeHeight = False
        Me.tree.OptionsBehavior.AutoPopulateColumns = False
        Me.tree.OptionsBehavior.AutoSelectAllInEditor = False
        Me.tree.OptionsBehavior.CloseEditorOnLostFocus = False
        Me.tree.OptionsBehavior.CopyToClipboardWithColumnHeaders = False
        Me.tree.OptionsBehavior.CopyToClipboardWithNodeHierarchy = False
        Me.tree.OptionsBehavior.Editable = False
        Me.tree.OptionsBehavior.ExpandNodeOnDrag = False
        Me.tree.OptionsBehavior.ImmediateEditor = False
        Me.tree.OptionsBehavior.KeepSelectedOnClick = False
        Me.tree.OptionsBehavior.MoveOnEdit = False
        Me.tree.OptionsBehavior.ResizeNodes = False
        Me.tree.OptionsBehavior.ShowToolTips = False
        Me.tree.OptionsBehavior.SmartMouseHover = False
        Me.tree.OptionsView.ExpandButtonCentered = False
        Me.tree.OptionsView.ShowCheckBoxes = True
        Me.tree.OptionsView.ShowFocusedFrame = False
        Me.tree.OptionsView.ShowIndentAsRowStyle = True
        Me.tree.OptionsView.ShowIndicator = False
        Me.tree.OptionsView.ShowRoot = False
        Me.tree.OptionsView.ShowVertLines = False
        '
        'colIDDispositivo
        '
        resources.ApplyResources(Me.colIDDispositivo, "colIDDispositivo")
        Me.colIDDispositivo.FieldName = "IDDispositivo"
        Me.colIDDispositivo.Name = "colIDDispositivo"
        '
        'colDescripcion
        '
        resources.ApplyResources(Me.colDescripcion, "colDescripcion")
        Me.colDescripcion.FieldName = "Descripcion"
        Me.colDescripcion.Name = "colDescripcion"
        '
        'sbtAceptar
        '
        resources.ApplyResources(Me.sbtAceptar, "sbtAceptar")
        Me.sbtAceptar.Name = "sbtAceptar"
        '
        'sbtCancelar
        '
        resources.ApplyResources(Me.sbtCancelar, "sbtCancelar")
        Me.sbtCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.sbtCancelar.Name = "sbtCancelar"
        '
        'sxfrSelectorDeClientes
        '
        Me.AcceptButton = Me.sbtAceptar
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.sbtCancelar
        Me.ControlBox = False
        Me.Controls.Add(Me.sbtCancelar)
        Me.Controls.Add(Me.sbtAceptar)
        Me.Controls.Add(Me.tree)
        Me.Controls.Add(Me.lblCaption)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sxfrSelectorDeClientes"
        Me.ShowInTaskbar = False
        CType(Me.tree, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCaption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tree As DevExpress.XtraTreeList.TreeList
    Friend WithEvents sbtAceptar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbtCancelar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents colIDDispositivo As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents colDescripcion As DevExpress.XtraTreeList.Columns.TreeListColumn
End Class
