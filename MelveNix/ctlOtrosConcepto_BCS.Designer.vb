<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlOtrosConcepto_BCS
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim SimpleDiagram3D1 As DevExpress.XtraCharts.SimpleDiagram3D = New DevExpress.XtraCharts.SimpleDiagram3D()
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series()
        Dim Pie3DSeriesLabel1 As DevExpress.XtraCharts.Pie3DSeriesLabel = New DevExpress.XtraCharts.Pie3DSeriesLabel()
        Dim SeriesPoint1 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("Base", New Object() {10.0R}, 0)
        Dim SeriesPoint2 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("Intermedia", New Object() {8.0R}, 1)
        Dim SeriesPoint3 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint("Punta", New Object() {12.0R}, 3)
        Dim Pie3DSeriesView1 As DevExpress.XtraCharts.Pie3DSeriesView = New DevExpress.XtraCharts.Pie3DSeriesView()
        Dim Pie3DSeriesLabel2 As DevExpress.XtraCharts.Pie3DSeriesLabel = New DevExpress.XtraCharts.Pie3DSeriesLabel()
        Dim Pie3DSeriesView2 As DevExpress.XtraCharts.Pie3DSeriesView = New DevExpress.XtraCharts.Pie3DSeriesView()
        Me.lblDF_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.xScroll = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.sbtVerFactura = New DevExpress.XtraEditors.SimpleButton()
        Me.lblIVA = New DevExpress.XtraEditors.LabelControl()
        Me.lblIVA_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRA_IVA = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRA_FactorDePotencia = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRA_DF = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRA_Energia = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRA_TOTAL = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.lblDP = New DevExpress.XtraEditors.LabelControl()
        Me.lblDP_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDI = New DevExpress.XtraEditors.LabelControl()
        Me.lblDI_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDB = New DevExpress.XtraEditors.LabelControl()
        Me.lblDB_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDPI = New DevExpress.XtraEditors.LabelControl()
        Me.lblDPI_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRB = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRB_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRI = New DevExpress.XtraEditors.LabelControl()
        Me.lblFRI_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblFormulaDF_Real = New DevExpress.XtraEditors.LabelControl()
        Me.lblFormulaDF = New DevExpress.XtraEditors.LabelControl()
        Me.lblFormulaDF_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblBonificacion = New DevExpress.XtraEditors.LabelControl()
        Me.lblBonificacion_Caption = New DevExpress.XtraEditors.LabelControl()
        Me.lblDF = New DevExpress.XtraEditors.LabelControl()
        Me.chartPeriodos = New DevExpress.XtraCharts.ChartControl()
        Me.xScroll.SuspendLayout()
        CType(Me.chartPeriodos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SimpleDiagram3D1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Pie3DSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDF_Caption
        '
        Me.lblDF_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDF_Caption.Location = New System.Drawing.Point(4, 0)
        Me.lblDF_Caption.Name = "lblDF_Caption"
        Me.lblDF_Caption.Size = New System.Drawing.Size(101, 13)
        Me.lblDF_Caption.TabIndex = 0
        Me.lblDF_Caption.Text = "Demanda facturable:"
        '
        'xScroll
        '
        Me.xScroll.Controls.Add(Me.chartPeriodos)
        Me.xScroll.Controls.Add(Me.sbtVerFactura)
        Me.xScroll.Controls.Add(Me.lblIVA)
        Me.xScroll.Controls.Add(Me.lblIVA_Caption)
        Me.xScroll.Controls.Add(Me.lblFRA_IVA)
        Me.xScroll.Controls.Add(Me.lblFRA_FactorDePotencia)
        Me.xScroll.Controls.Add(Me.lblFRA_DF)
        Me.xScroll.Controls.Add(Me.lblFRA_Energia)
        Me.xScroll.Controls.Add(Me.lblFRA_TOTAL)
        Me.xScroll.Controls.Add(Me.LabelControl5)
        Me.xScroll.Controls.Add(Me.LabelControl4)
        Me.xScroll.Controls.Add(Me.LabelControl3)
        Me.xScroll.Controls.Add(Me.LabelControl2)
        Me.xScroll.Controls.Add(Me.LabelControl1)
        Me.xScroll.Controls.Add(Me.lblDP)
        Me.xScroll.Controls.Add(Me.lblDP_Caption)
        Me.xScroll.Controls.Add(Me.lblDI)
        Me.xScroll.Controls.Add(Me.lblDI_Caption)
        Me.xScroll.Controls.Add(Me.lblDB)
        Me.xScroll.Controls.Add(Me.lblDB_Caption)
        Me.xScroll.Controls.Add(Me.lblDPI)
        Me.xScroll.Controls.Add(Me.lblDPI_Caption)
        Me.xScroll.Controls.Add(Me.lblFRB)
        Me.xScroll.Controls.Add(Me.lblFRB_Caption)
        Me.xScroll.Controls.Add(Me.lblFRI)
        Me.xScroll.Controls.Add(Me.lblFRI_Caption)
        Me.xScroll.Controls.Add(Me.lblFormulaDF_Real)
        Me.xScroll.Controls.Add(Me.lblFormulaDF)
        Me.xScroll.Controls.Add(Me.lblFormulaDF_Caption)
        Me.xScroll.Controls.Add(Me.lblBonificacion)
        Me.xScroll.Controls.Add(Me.lblBonificacion_Caption)
        Me.xScroll.Controls.Add(Me.lblDF)
        Me.xScroll.Controls.Add(Me.lblDF_Caption)
        Me.xScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xScroll.Location = New System.Drawing.Point(0, 0)
        Me.xScroll.Name = "xScroll"
        Me.xScroll.Size = New System.Drawing.Size(730, 181)
        Me.xScroll.TabIndex = 1
        '
        'sbtVerFactura
        '
        Me.sbtVerFactura.Location = New System.Drawing.Point(644, 149)
        Me.sbtVerFactura.Name = "sbtVerFactura"
        Me.sbtVerFactura.Size = New System.Drawing.Size(75, 23)
        Me.sbtVerFactura.TabIndex = 36
        Me.sbtVerFactura.Text = "Ver factura"
        '
        'lblIVA
        '
        Me.lblIVA.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIVA.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblIVA.Location = New System.Drawing.Point(45, 42)
        Me.lblIVA.Name = "lblIVA"
        Me.lblIVA.Size = New System.Drawing.Size(31, 13)
        Me.lblIVA.TabIndex = 35
        Me.lblIVA.Text = "0,000"
        '
        'lblIVA_Caption
        '
        Me.lblIVA_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIVA_Caption.Location = New System.Drawing.Point(4, 42)
        Me.lblIVA_Caption.Name = "lblIVA_Caption"
        Me.lblIVA_Caption.Size = New System.Drawing.Size(35, 13)
        Me.lblIVA_Caption.TabIndex = 34
        Me.lblIVA_Caption.Text = "% IVA:"
        '
        'lblFRA_IVA
        '
        Me.lblFRA_IVA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFRA_IVA.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRA_IVA.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFRA_IVA.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRA_IVA.Location = New System.Drawing.Point(643, 104)
        Me.lblFRA_IVA.Name = "lblFRA_IVA"
        Me.lblFRA_IVA.Size = New System.Drawing.Size(76, 13)
        Me.lblFRA_IVA.TabIndex = 33
        Me.lblFRA_IVA.Text = "-"
        '
        'lblFRA_FactorDePotencia
        '
        Me.lblFRA_FactorDePotencia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFRA_FactorDePotencia.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRA_FactorDePotencia.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFRA_FactorDePotencia.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRA_FactorDePotencia.Location = New System.Drawing.Point(643, 85)
        Me.lblFRA_FactorDePotencia.Name = "lblFRA_FactorDePotencia"
        Me.lblFRA_FactorDePotencia.Size = New System.Drawing.Size(76, 13)
        Me.lblFRA_FactorDePotencia.TabIndex = 32
        Me.lblFRA_FactorDePotencia.Text = "-"
        '
        'lblFRA_DF
        '
        Me.lblFRA_DF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFRA_DF.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRA_DF.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFRA_DF.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRA_DF.Location = New System.Drawing.Point(643, 66)
        Me.lblFRA_DF.Name = "lblFRA_DF"
        Me.lblFRA_DF.Size = New System.Drawing.Size(76, 13)
        Me.lblFRA_DF.TabIndex = 31
        Me.lblFRA_DF.Text = "-"
        '
        'lblFRA_Energia
        '
        Me.lblFRA_Energia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFRA_Energia.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRA_Energia.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFRA_Energia.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRA_Energia.Location = New System.Drawing.Point(643, 47)
        Me.lblFRA_Energia.Name = "lblFRA_Energia"
        Me.lblFRA_Energia.Size = New System.Drawing.Size(76, 13)
        Me.lblFRA_Energia.TabIndex = 30
        Me.lblFRA_Energia.Text = "-"
        '
        'lblFRA_TOTAL
        '
        Me.lblFRA_TOTAL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFRA_TOTAL.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRA_TOTAL.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFRA_TOTAL.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRA_TOTAL.Location = New System.Drawing.Point(643, 127)
        Me.lblFRA_TOTAL.Name = "lblFRA_TOTAL"
        Me.lblFRA_TOTAL.Size = New System.Drawing.Size(76, 16)
        Me.lblFRA_TOTAL.TabIndex = 29
        Me.lblFRA_TOTAL.Text = "-"
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl5.Location = New System.Drawing.Point(528, 104)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(21, 13)
        Me.LabelControl5.TabIndex = 28
        Me.LabelControl5.Text = "IVA:"
        '
        'LabelControl4
        '
        Me.LabelControl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl4.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl4.Location = New System.Drawing.Point(528, 85)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(73, 13)
        Me.LabelControl4.TabIndex = 27
        Me.LabelControl4.Text = "F. de potencia:"
        '
        'LabelControl3
        '
        Me.LabelControl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl3.Location = New System.Drawing.Point(528, 66)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(81, 13)
        Me.LabelControl3.TabIndex = 26
        Me.LabelControl3.Text = "Dem. facturable:"
        '
        'LabelControl2
        '
        Me.LabelControl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl2.Location = New System.Drawing.Point(528, 47)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(40, 13)
        Me.LabelControl2.TabIndex = 25
        Me.LabelControl2.Text = "Energía:"
        '
        'LabelControl1
        '
        Me.LabelControl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Location = New System.Drawing.Point(528, 127)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(63, 16)
        Me.LabelControl1.TabIndex = 24
        Me.LabelControl1.Text = "FACTURA:"
        '
        'lblDP
        '
        Me.lblDP.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDP.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDP.Location = New System.Drawing.Point(632, 0)
        Me.lblDP.Name = "lblDP"
        Me.lblDP.Size = New System.Drawing.Size(87, 12)
        Me.lblDP.TabIndex = 23
        Me.lblDP.Text = "0,000"
        '
        'lblDP_Caption
        '
        Me.lblDP_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDP_Caption.Location = New System.Drawing.Point(605, 0)
        Me.lblDP_Caption.Name = "lblDP_Caption"
        Me.lblDP_Caption.Size = New System.Drawing.Size(17, 12)
        Me.lblDP_Caption.TabIndex = 22
        Me.lblDP_Caption.Text = "DP:"
        '
        'lblDI
        '
        Me.lblDI.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDI.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDI.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDI.Location = New System.Drawing.Point(512, 0)
        Me.lblDI.Name = "lblDI"
        Me.lblDI.Size = New System.Drawing.Size(87, 12)
        Me.lblDI.TabIndex = 21
        Me.lblDI.Text = "0,000"
        '
        'lblDI_Caption
        '
        Me.lblDI_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDI_Caption.Location = New System.Drawing.Point(485, 0)
        Me.lblDI_Caption.Name = "lblDI_Caption"
        Me.lblDI_Caption.Size = New System.Drawing.Size(14, 12)
        Me.lblDI_Caption.TabIndex = 20
        Me.lblDI_Caption.Text = "DI:"
        '
        'lblDB
        '
        Me.lblDB.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDB.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDB.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDB.Location = New System.Drawing.Point(392, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(87, 12)
        Me.lblDB.TabIndex = 19
        Me.lblDB.Text = "0,000"
        '
        'lblDB_Caption
        '
        Me.lblDB_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDB_Caption.Location = New System.Drawing.Point(365, 0)
        Me.lblDB_Caption.Name = "lblDB_Caption"
        Me.lblDB_Caption.Size = New System.Drawing.Size(17, 12)
        Me.lblDB_Caption.TabIndex = 18
        Me.lblDB_Caption.Text = "DB:"
        '
        'lblDPI
        '
        Me.lblDPI.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDPI.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDPI.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDPI.Location = New System.Drawing.Point(392, 15)
        Me.lblDPI.Name = "lblDPI"
        Me.lblDPI.Size = New System.Drawing.Size(87, 12)
        Me.lblDPI.TabIndex = 17
        Me.lblDPI.Text = "0,000"
        '
        'lblDPI_Caption
        '
        Me.lblDPI_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDPI_Caption.Location = New System.Drawing.Point(365, 15)
        Me.lblDPI_Caption.Name = "lblDPI_Caption"
        Me.lblDPI_Caption.Size = New System.Drawing.Size(20, 12)
        Me.lblDPI_Caption.TabIndex = 16
        Me.lblDPI_Caption.Text = "DPI:"
        '
        'lblFRB
        '
        Me.lblFRB.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRB.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblFRB.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRB.Location = New System.Drawing.Point(632, 15)
        Me.lblFRB.Name = "lblFRB"
        Me.lblFRB.Size = New System.Drawing.Size(87, 12)
        Me.lblFRB.TabIndex = 15
        Me.lblFRB.Text = "0,000"
        '
        'lblFRB_Caption
        '
        Me.lblFRB_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRB_Caption.Location = New System.Drawing.Point(605, 15)
        Me.lblFRB_Caption.Name = "lblFRB_Caption"
        Me.lblFRB_Caption.Size = New System.Drawing.Size(23, 12)
        Me.lblFRB_Caption.TabIndex = 14
        Me.lblFRB_Caption.Text = "FRB:"
        '
        'lblFRI
        '
        Me.lblFRI.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRI.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblFRI.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblFRI.Location = New System.Drawing.Point(512, 15)
        Me.lblFRI.Name = "lblFRI"
        Me.lblFRI.Size = New System.Drawing.Size(87, 12)
        Me.lblFRI.TabIndex = 13
        Me.lblFRI.Text = "0,000"
        '
        'lblFRI_Caption
        '
        Me.lblFRI_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFRI_Caption.Location = New System.Drawing.Point(485, 15)
        Me.lblFRI_Caption.Name = "lblFRI_Caption"
        Me.lblFRI_Caption.Size = New System.Drawing.Size(20, 12)
        Me.lblFRI_Caption.TabIndex = 12
        Me.lblFRI_Caption.Text = "FRI:"
        '
        'lblFormulaDF_Real
        '
        Me.lblFormulaDF_Real.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFormulaDF_Real.Appearance.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaDF_Real.Location = New System.Drawing.Point(77, 161)
        Me.lblFormulaDF_Real.Name = "lblFormulaDF_Real"
        Me.lblFormulaDF_Real.Size = New System.Drawing.Size(324, 11)
        Me.lblFormulaDF_Real.TabIndex = 11
        Me.lblFormulaDF_Real.Text = "DF = DP + (FRI x max( DI - DP, 0 ) )+ (FRB x max( DB - DPI, 0))"
        '
        'lblFormulaDF
        '
        Me.lblFormulaDF.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFormulaDF.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaDF.Location = New System.Drawing.Point(77, 146)
        Me.lblFormulaDF.Name = "lblFormulaDF"
        Me.lblFormulaDF.Size = New System.Drawing.Size(258, 12)
        Me.lblFormulaDF.TabIndex = 10
        Me.lblFormulaDF.Text = "DF = DP + (FRI x max( DI - DP, 0 ) )+ (FRB x max( DB - DPI, 0))"
        '
        'lblFormulaDF_Caption
        '
        Me.lblFormulaDF_Caption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFormulaDF_Caption.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormulaDF_Caption.Location = New System.Drawing.Point(4, 146)
        Me.lblFormulaDF_Caption.Name = "lblFormulaDF_Caption"
        Me.lblFormulaDF_Caption.Size = New System.Drawing.Size(52, 12)
        Me.lblFormulaDF_Caption.TabIndex = 9
        Me.lblFormulaDF_Caption.Text = "Fórmula DF:"
        '
        'lblBonificacion
        '
        Me.lblBonificacion.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBonificacion.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblBonificacion.Location = New System.Drawing.Point(246, 21)
        Me.lblBonificacion.Name = "lblBonificacion"
        Me.lblBonificacion.Size = New System.Drawing.Size(31, 13)
        Me.lblBonificacion.TabIndex = 8
        Me.lblBonificacion.Text = "0,000"
        '
        'lblBonificacion_Caption
        '
        Me.lblBonificacion_Caption.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBonificacion_Caption.Location = New System.Drawing.Point(4, 21)
        Me.lblBonificacion_Caption.Name = "lblBonificacion_Caption"
        Me.lblBonificacion_Caption.Size = New System.Drawing.Size(234, 13)
        Me.lblBonificacion_Caption.TabIndex = 7
        Me.lblBonificacion_Caption.Text = "Bonificación/Penalización por Factor de potencia:"
        '
        'lblDF
        '
        Me.lblDF.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDF.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lblDF.Location = New System.Drawing.Point(114, 0)
        Me.lblDF.Name = "lblDF"
        Me.lblDF.Size = New System.Drawing.Size(31, 13)
        Me.lblDF.TabIndex = 6
        Me.lblDF.Text = "0,000"
        '
        'chartPeriodos
        '
        Me.chartPeriodos.BorderOptions.Visible = False
        SimpleDiagram3D1.RotationAngleX = 341
        SimpleDiagram3D1.RotationAngleY = 339
        SimpleDiagram3D1.RotationOrder = DevExpress.XtraCharts.RotationOrder.XYZ
        SimpleDiagram3D1.RotationType = DevExpress.XtraCharts.RotationType.UseAngles
        SimpleDiagram3D1.VerticalScrollPercent = -3.0R
        SimpleDiagram3D1.ZoomPercent = 95
        Me.chartPeriodos.Diagram = SimpleDiagram3D1
        Me.chartPeriodos.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Left
        Me.chartPeriodos.Legend.Antialiasing = True
        Me.chartPeriodos.Legend.Border.Visible = False
        Me.chartPeriodos.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
        Me.chartPeriodos.Legend.EquallySpacedItems = False
        Me.chartPeriodos.Legend.Font = New System.Drawing.Font("Arial Narrow", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chartPeriodos.Legend.HorizontalIndent = 10
        Me.chartPeriodos.Legend.Margins.Left = 0
        Me.chartPeriodos.Legend.Margins.Top = 0
        Me.chartPeriodos.Legend.TextOffset = 1
        Me.chartPeriodos.Location = New System.Drawing.Point(-430, -396)
        Me.chartPeriodos.Name = "chartPeriodos"
        Pie3DSeriesLabel1.LineVisible = True
        Series1.Label = Pie3DSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        Series1.Name = "Periodos"
        Series1.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint1, SeriesPoint2, SeriesPoint3})
        Series1.View = Pie3DSeriesView1
        Me.chartPeriodos.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1}
        Pie3DSeriesLabel2.LineVisible = True
        Me.chartPeriodos.SeriesTemplate.Label = Pie3DSeriesLabel2
        Me.chartPeriodos.SeriesTemplate.View = Pie3DSeriesView2
        Me.chartPeriodos.Size = New System.Drawing.Size(469, 423)
        Me.chartPeriodos.TabIndex = 37
        Me.chartPeriodos.Visible = False
        '
        'ctlOtrosConcepto_BCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.xScroll)
        Me.Name = "ctlOtrosConcepto_BCS"
        Me.Size = New System.Drawing.Size(730, 181)
        Me.xScroll.ResumeLayout(False)
        Me.xScroll.PerformLayout()
        CType(SimpleDiagram3D1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Pie3DSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chartPeriodos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblDF_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents xScroll As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents lblBonificacion_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBonificacion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDF As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFormulaDF_Real As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFormulaDF As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFormulaDF_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDPI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDPI_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRB_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRI_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDP As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDP_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDI As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDI_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDB As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblDB_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRA_IVA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRA_FactorDePotencia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRA_DF As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRA_Energia As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFRA_TOTAL As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIVA As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblIVA_Caption As DevExpress.XtraEditors.LabelControl
    Friend WithEvents sbtVerFactura As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chartPeriodos As DevExpress.XtraCharts.ChartControl

End Class
