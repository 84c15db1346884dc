Partial Class sxfrQH_RES
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sxfrQH_RES))
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
        Dim RectangleGradientFillOptions1 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim RectangleGradientFillOptions2 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim SecondaryAxisY1 As DevExpress.XtraCharts.SecondaryAxisY = New DevExpress.XtraCharts.SecondaryAxisY
        Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel1 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions1 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim SeriesPoint1 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 0, 0, 0), New Object() {CType(0.0R, Object), CType(10.0R, Object)})
        Dim SeriesPoint2 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 15, 0, 0), New Object() {CType(0.0R, Object), CType(10.0R, Object)})
        Dim SeriesPoint3 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint4 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 45, 0, 0), New Object() {CType(0.0R, Object), CType(17.0R, Object)})
        Dim SeriesPoint5 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 0, 0, 0), New Object() {CType(0.0R, Object), CType(23.0R, Object)})
        Dim SeriesPoint6 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint7 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint8 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint9 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint10 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint11 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint12 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint13 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint14 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint15 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint16 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint17 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint18 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint19 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint20 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint21 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint22 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint23 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint24 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint25 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint26 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 15, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint27 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 30, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint28 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint29 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint30 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint31 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint32 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 45, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint33 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 0, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint34 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 15, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint35 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 30, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint36 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 45, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint37 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 0, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint38 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 15, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint39 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 30, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint40 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 45, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint41 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint42 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint43 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint44 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint45 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint46 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint47 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint48 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint49 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint50 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint51 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint52 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint53 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint54 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint55 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint56 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint57 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint58 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint59 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint60 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint61 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint62 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint63 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint64 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint65 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint66 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint67 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint68 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint69 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint70 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint71 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint72 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint73 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint74 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint75 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint76 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint77 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint78 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint79 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint80 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint81 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint82 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 15, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint83 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 30, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint84 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint85 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint86 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint87 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint88 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint89 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint90 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint91 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint92 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint93 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint94 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint95 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint96 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim OverlappedRangeBarSeriesView1 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel2 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions2 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim SeriesPoint97 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 0, 0, 0), New Object() {CType(0.0R, Object), CType(8.0R, Object)})
        Dim SeriesPoint98 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 15, 0, 0), New Object() {CType(0.0R, Object), CType(12.0R, Object)})
        Dim SeriesPoint99 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object), CType(13.0R, Object)})
        Dim SeriesPoint100 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 45, 0, 0), New Object() {CType(0.0R, Object), CType(19.0R, Object)})
        Dim SeriesPoint101 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 0, 0, 0), New Object() {CType(0.0R, Object), CType(28.0R, Object)})
        Dim OverlappedRangeBarSeriesView2 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim RectangleGradientFillOptions3 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim Series3 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel3 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions3 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim SeriesPoint102 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 0, 0, 0), New Object() {CType(0.0R, Object), CType(8.0R, Object)})
        Dim SeriesPoint103 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 15, 0, 0), New Object() {CType(0.0R, Object), CType(12.0R, Object)})
        Dim SeriesPoint104 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object), CType(13.0R, Object)})
        Dim SeriesPoint105 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 45, 0, 0), New Object() {CType(0.0R, Object), CType(19.0R, Object)})
        Dim SeriesPoint106 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 0, 0, 0), New Object() {CType(0.0R, Object), CType(28.0R, Object)})
        Dim OverlappedRangeBarSeriesView3 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim RectangleGradientFillOptions4 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim Series4 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel4 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions4 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim SeriesPoint107 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 0, 0, 0), New Object() {CType(0.0R, Object), CType(8.0R, Object)})
        Dim SeriesPoint108 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 15, 0, 0), New Object() {CType(0.0R, Object), CType(12.0R, Object)})
        Dim SeriesPoint109 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object), CType(13.0R, Object)})
        Dim SeriesPoint110 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 45, 0, 0), New Object() {CType(0.0R, Object), CType(19.0R, Object)})
        Dim SeriesPoint111 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 0, 0, 0), New Object() {CType(0.0R, Object), CType(28.0R, Object)})
        Dim OverlappedRangeBarSeriesView4 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim RectangleGradientFillOptions5 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim Series5 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel5 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions5 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim SeriesPoint112 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 0, 0, 0), New Object() {CType(0.0R, Object), CType(10.0R, Object)})
        Dim SeriesPoint113 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 15, 0, 0), New Object() {CType(0.0R, Object), CType(10.0R, Object)})
        Dim SeriesPoint114 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint115 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 45, 0, 0), New Object() {CType(0.0R, Object), CType(17.0R, Object)})
        Dim SeriesPoint116 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 0, 0, 0), New Object() {CType(0.0R, Object), CType(23.0R, Object)})
        Dim SeriesPoint117 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint118 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint119 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 1, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint120 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint121 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint122 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint123 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint124 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint125 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint126 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint127 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 3, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint128 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint129 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint130 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint131 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 4, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint132 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint133 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint134 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint135 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 5, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint136 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint137 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 15, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint138 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 30, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint139 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 6, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint140 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint141 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint142 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint143 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 7, 45, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint144 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 0, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint145 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 15, 0, 0), New Object() {CType(0.0R, Object), CType(5.0R, Object)})
        Dim SeriesPoint146 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 30, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint147 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 8, 45, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint148 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 0, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint149 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 15, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint150 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 30, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint151 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 9, 45, 0, 0), New Object() {CType(0.0R, Object), CType(45.0R, Object)})
        Dim SeriesPoint152 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint153 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint154 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint155 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 10, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint156 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint157 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint158 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint159 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 11, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint160 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint161 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint162 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint163 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 12, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint164 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint165 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint166 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint167 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 13, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint168 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint169 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint170 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint171 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 14, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint172 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint173 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint174 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint175 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 15, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint176 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint177 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint178 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint179 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 16, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint180 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint181 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint182 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint183 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 17, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint184 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint185 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint186 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint187 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 18, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint188 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint189 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint190 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint191 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 19, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint192 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint193 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 15, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint194 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 30, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint195 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 20, 45, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint196 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 0, 0, 0), New Object() {CType(0.0R, Object), CType(25.0R, Object)})
        Dim SeriesPoint197 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint198 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint199 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 21, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint200 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint201 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint202 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint203 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 22, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint204 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 0, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint205 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 15, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint206 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 30, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim SeriesPoint207 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 23, 45, 0, 0), New Object() {CType(0.0R, Object), CType(15.0R, Object)})
        Dim OverlappedRangeBarSeriesView5 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim Series6 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim RangeBarSeriesLabel6 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions6 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim OverlappedRangeBarSeriesView6 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim RectangleGradientFillOptions6 As DevExpress.XtraCharts.RectangleGradientFillOptions = New DevExpress.XtraCharts.RectangleGradientFillOptions
        Dim Series7 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
        Dim PointOptions1 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim Series8 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel
        Dim PointOptions2 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim SeriesPoint208 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 0, 30, 0, 0), New Object() {CType(0.0R, Object)})
        Dim SeriesPoint209 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 15, 0, 0), New Object() {CType(1527.0R, Object)})
        Dim StepLineSeriesView1 As DevExpress.XtraCharts.StepLineSeriesView = New DevExpress.XtraCharts.StepLineSeriesView
        Dim Series9 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
        Dim SideBySideBarSeriesLabel2 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
        Dim PointOptions3 As DevExpress.XtraCharts.PointOptions = New DevExpress.XtraCharts.PointOptions
        Dim SeriesPoint210 As DevExpress.XtraCharts.SeriesPoint = New DevExpress.XtraCharts.SeriesPoint(New Date(2009, 1, 1, 2, 15, 0, 0), New Object() {CType(1527.0R, Object)})
        Dim SideBySideBarSeriesView1 As DevExpress.XtraCharts.SideBySideBarSeriesView = New DevExpress.XtraCharts.SideBySideBarSeriesView
        Dim RangeBarSeriesLabel7 As DevExpress.XtraCharts.RangeBarSeriesLabel = New DevExpress.XtraCharts.RangeBarSeriesLabel
        Dim RangeBarPointOptions7 As DevExpress.XtraCharts.RangeBarPointOptions = New DevExpress.XtraCharts.RangeBarPointOptions
        Dim OverlappedRangeBarSeriesView7 As DevExpress.XtraCharts.OverlappedRangeBarSeriesView = New DevExpress.XtraCharts.OverlappedRangeBarSeriesView
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject
        Me.splitFondo = New DevExpress.XtraEditors.SplitContainerControl
        Me.lblSeleccion = New DevExpress.XtraEditors.LabelControl
        Me.lblSeleccion2 = New DevExpress.XtraEditors.LabelControl
        Me.lblInfo_Text = New DevExpress.XtraEditors.LabelControl
        Me.lblInfo_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblAyuda_Text = New DevExpress.XtraEditors.LabelControl
        Me.lblSerie4 = New DevExpress.XtraEditors.LabelControl
        Me.lblAyuda_Caption = New DevExpress.XtraEditors.LabelControl
        Me.lblSerie2 = New DevExpress.XtraEditors.LabelControl
        Me.lblSerie3 = New DevExpress.XtraEditors.LabelControl
        Me.fbMDI = New CustomButtons.FadeButton
        Me.lblSerie1 = New DevExpress.XtraEditors.LabelControl
        Me.fbInformacion = New CustomButtons.FadeButton
        Me.lblTitulo3 = New DevExpress.XtraEditors.LabelControl
        Me.lblTitulo2 = New DevExpress.XtraEditors.LabelControl
        Me.btnAyuda = New CustomButtons.FadeButton
        Me.lblTitulo1 = New DevExpress.XtraEditors.LabelControl
        Me.lblSlider_Desde = New DevExpress.XtraEditors.LabelControl
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton
        Me.ChartControl = New DevExpress.XtraCharts.ChartControl
        Me.lblSlider_Hasta = New DevExpress.XtraEditors.LabelControl
        Me.rtcHoras = New DevExpress.XtraEditors.RangeTrackBarControl
        Me.StyleController1 = New DevExpress.XtraEditors.StyleController(Me.components)
        Me.lblRelacionarCon = New DevExpress.XtraEditors.LabelControl
        Me.txtGND_Hasta = New DevExpress.XtraEditors.TextEdit
        Me.lueRelacionarCon = New DevExpress.XtraEditors.LookUpEdit
        Me.txtGND_Desde = New DevExpress.XtraEditors.TextEdit
        Me.grdGND = New DevExpress.XtraGrid.GridControl
        Me.gvGND = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.dcTipo = New DevExpress.XtraGrid.Columns.GridColumn
        Me.dcConsumoKWH = New DevExpress.XtraGrid.Columns.GridColumn
        Me.dcConsumoEuros = New DevExpress.XtraGrid.Columns.GridColumn
        Me.dcGND = New DevExpress.XtraGrid.Columns.GridColumn
        Me.lblGND_EntreHoras = New DevExpress.XtraEditors.LabelControl
        Me.lblGND_EntreHoras_Hasta = New DevExpress.XtraEditors.LabelControl
        Me.lblGND_EntreHoras_Desde = New DevExpress.XtraEditors.LabelControl
        Me.tmr1Segundo = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.tcpQH = New Dart.PowerTCP.Sockets.Tcp(Me.components)
        Me.tmrRepedirQH = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPosicionarGrafico = New System.Windows.Forms.Timer(Me.components)
        Me.chkConsumo = New DevExpress.XtraEditors.CheckEdit
        Me.chkModelo = New DevExpress.XtraEditors.CheckEdit
        Me.dteFecha = New DevExpress.XtraEditors.DateEdit
        Me.lblFecha = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.cbtGND = New DevExpress.XtraEditors.CheckButton
        Me.tmrRedimensionado = New System.Windows.Forms.Timer(Me.components)
        Me.ttcGastosXNivel = New DevExpress.Utils.ToolTipController(Me.components)
        Me.chkNiveles = New DevExpress.XtraEditors.CheckEdit
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitFondo.SuspendLayout()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SecondaryAxisY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(StepLineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Series9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RangeBarSeriesLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(OverlappedRangeBarSeriesView7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtcHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rtcHoras.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGND_Hasta.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lueRelacionarCon.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtGND_Desde.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gvGND, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkConsumo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkModelo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkNiveles.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'splitFondo
        '
        resources.ApplyResources(Me.splitFondo, "splitFondo")
        Me.splitFondo.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.splitFondo.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.splitFondo.Horizontal = False
        Me.splitFondo.Name = "splitFondo"
        '
        'splitFondo.Panel1
        '
        Me.splitFondo.Panel1.Controls.Add(Me.lblSeleccion)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSeleccion2)
        Me.splitFondo.Panel1.Controls.Add(Me.lblInfo_Text)
        Me.splitFondo.Panel1.Controls.Add(Me.lblInfo_Caption)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Text)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie4)
        Me.splitFondo.Panel1.Controls.Add(Me.lblAyuda_Caption)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie2)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie3)
        Me.splitFondo.Panel1.Controls.Add(Me.fbMDI)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSerie1)
        Me.splitFondo.Panel1.Controls.Add(Me.fbInformacion)
        Me.splitFondo.Panel1.Controls.Add(Me.lblTitulo3)
        Me.splitFondo.Panel1.Controls.Add(Me.lblTitulo2)
        Me.splitFondo.Panel1.Controls.Add(Me.btnAyuda)
        Me.splitFondo.Panel1.Controls.Add(Me.lblTitulo1)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSlider_Desde)
        Me.splitFondo.Panel1.Controls.Add(Me.SimpleButton1)
        Me.splitFondo.Panel1.Controls.Add(Me.ChartControl)
        Me.splitFondo.Panel1.Controls.Add(Me.lblSlider_Hasta)
        Me.splitFondo.Panel1.Controls.Add(Me.rtcHoras)
        Me.splitFondo.Panel1.MinSize = 240
        resources.ApplyResources(Me.splitFondo.Panel1, "splitFondo.Panel1")
        '
        'splitFondo.Panel2
        '
        Me.splitFondo.Panel2.Controls.Add(Me.lblRelacionarCon)
        Me.splitFondo.Panel2.Controls.Add(Me.txtGND_Hasta)
        Me.splitFondo.Panel2.Controls.Add(Me.lueRelacionarCon)
        Me.splitFondo.Panel2.Controls.Add(Me.txtGND_Desde)
        Me.splitFondo.Panel2.Controls.Add(Me.grdGND)
        Me.splitFondo.Panel2.Controls.Add(Me.lblGND_EntreHoras)
        Me.splitFondo.Panel2.Controls.Add(Me.lblGND_EntreHoras_Hasta)
        Me.splitFondo.Panel2.Controls.Add(Me.lblGND_EntreHoras_Desde)
        Me.splitFondo.Panel2.MinSize = 120
        resources.ApplyResources(Me.splitFondo.Panel2, "splitFondo.Panel2")
        Me.splitFondo.SplitterPosition = 120
        '
        'lblSeleccion
        '
        Me.lblSeleccion.AllowHtmlString = True
        resources.ApplyResources(Me.lblSeleccion, "lblSeleccion")
        Me.lblSeleccion.Appearance.Font = CType(resources.GetObject("lblSeleccion.Appearance.Font"), System.Drawing.Font)
        Me.lblSeleccion.Name = "lblSeleccion"
        '
        'lblSeleccion2
        '
        Me.lblSeleccion2.AllowHtmlString = True
        resources.ApplyResources(Me.lblSeleccion2, "lblSeleccion2")
        Me.lblSeleccion2.Appearance.Font = CType(resources.GetObject("lblSeleccion2.Appearance.Font"), System.Drawing.Font)
        Me.lblSeleccion2.Name = "lblSeleccion2"
        '
        'lblInfo_Text
        '
        Me.lblInfo_Text.Appearance.ForeColor = CType(resources.GetObject("lblInfo_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblInfo_Text, "lblInfo_Text")
        Me.lblInfo_Text.Name = "lblInfo_Text"
        '
        'lblInfo_Caption
        '
        Me.lblInfo_Caption.Appearance.ForeColor = CType(resources.GetObject("lblInfo_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblInfo_Caption, "lblInfo_Caption")
        Me.lblInfo_Caption.Name = "lblInfo_Caption"
        '
        'lblAyuda_Text
        '
        Me.lblAyuda_Text.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Text.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Text, "lblAyuda_Text")
        Me.lblAyuda_Text.Name = "lblAyuda_Text"
        '
        'lblSerie4
        '
        Me.lblSerie4.Appearance.ForeColor = CType(resources.GetObject("lblSerie4.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie4, "lblSerie4")
        Me.lblSerie4.Name = "lblSerie4"
        '
        'lblAyuda_Caption
        '
        Me.lblAyuda_Caption.Appearance.ForeColor = CType(resources.GetObject("lblAyuda_Caption.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblAyuda_Caption, "lblAyuda_Caption")
        Me.lblAyuda_Caption.Name = "lblAyuda_Caption"
        '
        'lblSerie2
        '
        Me.lblSerie2.Appearance.ForeColor = CType(resources.GetObject("lblSerie2.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie2, "lblSerie2")
        Me.lblSerie2.Name = "lblSerie2"
        '
        'lblSerie3
        '
        Me.lblSerie3.Appearance.ForeColor = CType(resources.GetObject("lblSerie3.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie3, "lblSerie3")
        Me.lblSerie3.Name = "lblSerie3"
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
        'lblSerie1
        '
        Me.lblSerie1.Appearance.ForeColor = CType(resources.GetObject("lblSerie1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblSerie1, "lblSerie1")
        Me.lblSerie1.Name = "lblSerie1"
        '
        'fbInformacion
        '
        resources.ApplyResources(Me.fbInformacion, "fbInformacion")
        Me.fbInformacion.BackColor = System.Drawing.Color.Transparent
        Me.fbInformacion.DefaultImage = My.Resources.Resources.Informacion_OFF
        Me.fbInformacion.DisabledImage = My.Resources.Resources.Informacion_DISABLED
        Me.fbInformacion.DownImage = My.Resources.Resources.Informacion_OFF
        Me.fbInformacion.HoverImage = My.Resources.Resources.Informacion_ON
        Me.fbInformacion.Name = "fbInformacion"
        '
        'lblTitulo3
        '
        Me.lblTitulo3.Appearance.ForeColor = CType(resources.GetObject("lblTitulo3.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo3, "lblTitulo3")
        Me.lblTitulo3.Name = "lblTitulo3"
        '
        'lblTitulo2
        '
        Me.lblTitulo2.Appearance.ForeColor = CType(resources.GetObject("lblTitulo2.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo2, "lblTitulo2")
        Me.lblTitulo2.Name = "lblTitulo2"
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
        'lblTitulo1
        '
        Me.lblTitulo1.Appearance.ForeColor = CType(resources.GetObject("lblTitulo1.Appearance.ForeColor"), System.Drawing.Color)
        resources.ApplyResources(Me.lblTitulo1, "lblTitulo1")
        Me.lblTitulo1.Name = "lblTitulo1"
        '
        'lblSlider_Desde
        '
        resources.ApplyResources(Me.lblSlider_Desde, "lblSlider_Desde")
        Me.lblSlider_Desde.Appearance.Font = CType(resources.GetObject("lblSlider_Desde.Appearance.Font"), System.Drawing.Font)
        Me.lblSlider_Desde.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblSlider_Desde.Name = "lblSlider_Desde"
        '
        'SimpleButton1
        '
        resources.ApplyResources(Me.SimpleButton1, "SimpleButton1")
        Me.SimpleButton1.Name = "SimpleButton1"
        '
        'ChartControl
        '
        resources.ApplyResources(Me.ChartControl, "ChartControl")
        Me.ChartControl.AppearanceNameSerializable = "Light"
        Me.ChartControl.BackColor = System.Drawing.Color.Transparent
        Me.ChartControl.BorderOptions.Visible = False
        Me.ChartControl.CrosshairEnabled = DevExpress.Utils.DefaultBoolean.[True]
        Me.ChartControl.CrosshairOptions.ShowArgumentLine = True
        Me.ChartControl.CrosshairOptions.ShowCrosshairLabels = False
        Me.ChartControl.CrosshairOptions.ShowValueLine = True
        XyDiagram1.AxisX.DateTimeGridAlignment = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeMeasureUnit = DevExpress.XtraCharts.DateTimeMeasurementUnit.Minute
        XyDiagram1.AxisX.DateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        XyDiagram1.AxisX.DateTimeOptions.FormatString = resources.GetString("resource.FormatString")
        XyDiagram1.AxisX.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisX.GridSpacing = 60.0R
        XyDiagram1.AxisX.GridSpacingAuto = False
        XyDiagram1.AxisX.InterlacedColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions1.Color2 = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        XyDiagram1.AxisX.InterlacedFillStyle.Options = RectangleGradientFillOptions1
        XyDiagram1.AxisX.Label.Angle = CType(resources.GetObject("resource.Angle"), Integer)
        XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisX.Label.Font = CType(resources.GetObject("resource.Font"), System.Drawing.Font)
        XyDiagram1.AxisX.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisX.Range.Auto = False
        XyDiagram1.AxisX.Range.MaxValueInternal = 1435.0R
        XyDiagram1.AxisX.Range.MinValueInternal = -10.0R
        XyDiagram1.AxisX.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisX.Range.SideMarginsEnabled = True
        XyDiagram1.AxisX.Tickmarks.MinorVisible = False
        XyDiagram1.AxisX.Title.Text = resources.GetString("resource.Text")
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.GridLines.Color = System.Drawing.Color.Gray
        XyDiagram1.AxisY.GridLines.MinorColor = System.Drawing.Color.Silver
        XyDiagram1.AxisY.GridLines.MinorLineStyle.DashStyle = DevExpress.XtraCharts.DashStyle.Dot
        XyDiagram1.AxisY.GridLines.MinorVisible = True
        XyDiagram1.AxisY.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.Label.EndText = resources.GetString("resource.EndText")
        XyDiagram1.AxisY.Label.Font = CType(resources.GetObject("resource.Font1"), System.Drawing.Font)
        XyDiagram1.AxisY.Label.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        XyDiagram1.AxisY.Range.ScrollingRange.SideMarginsEnabled = True
        XyDiagram1.AxisY.Range.SideMarginsEnabled = True
        XyDiagram1.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram1.AxisY.Title.Font = CType(resources.GetObject("resource.Font2"), System.Drawing.Font)
        XyDiagram1.AxisY.Title.Text = resources.GetString("resource.Text1")
        XyDiagram1.AxisY.Title.TextColor = System.Drawing.Color.Goldenrod
        XyDiagram1.AxisY.Title.Visible = True
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.BackColor = System.Drawing.Color.Silver
        XyDiagram1.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions2.Color2 = System.Drawing.Color.White
        RectangleGradientFillOptions2.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.BottomRightToTopLeft
        XyDiagram1.DefaultPane.FillStyle.Options = RectangleGradientFillOptions2
        SecondaryAxisY1.AxisID = 0
        SecondaryAxisY1.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.[True]
        SecondaryAxisY1.Label.EndText = resources.GetString("resource.EndText1")
        SecondaryAxisY1.Label.Font = CType(resources.GetObject("resource.Font3"), System.Drawing.Font)
        SecondaryAxisY1.Label.TextColor = System.Drawing.Color.SteelBlue
        resources.ApplyResources(SecondaryAxisY1, "SecondaryAxisY1")
        SecondaryAxisY1.NumericOptions.Format = DevExpress.XtraCharts.NumericFormat.FixedPoint
        SecondaryAxisY1.Range.ScrollingRange.SideMarginsEnabled = True
        SecondaryAxisY1.Range.SideMarginsEnabled = True
        SecondaryAxisY1.Title.Text = resources.GetString("resource.Text2")
        SecondaryAxisY1.Visible = False
        SecondaryAxisY1.VisibleInPanesSerializable = "-1"
        XyDiagram1.SecondaryAxesY.AddRange(New DevExpress.XtraCharts.SecondaryAxisY() {SecondaryAxisY1})
        Me.ChartControl.Diagram = XyDiagram1
        Me.ChartControl.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
        Me.ChartControl.Legend.Antialiasing = True
        Me.ChartControl.Legend.Border.Color = System.Drawing.Color.SteelBlue
        Me.ChartControl.Legend.Direction = DevExpress.XtraCharts.LegendDirection.BottomToTop
        Me.ChartControl.Legend.VerticalIndent = 1
        Me.ChartControl.Name = "ChartControl"
        Me.ChartControl.PaletteName = "Origin"
        Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString1")
        RangeBarSeriesLabel1.PointOptions = RangeBarPointOptions1
        Series1.Label = RangeBarSeriesLabel1
        Series1.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series1, "Series1")
        Series1.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint1, SeriesPoint2, SeriesPoint3, SeriesPoint4, SeriesPoint5, SeriesPoint6, SeriesPoint7, SeriesPoint8, SeriesPoint9, SeriesPoint10, SeriesPoint11, SeriesPoint12, SeriesPoint13, SeriesPoint14, SeriesPoint15, SeriesPoint16, SeriesPoint17, SeriesPoint18, SeriesPoint19, SeriesPoint20, SeriesPoint21, SeriesPoint22, SeriesPoint23, SeriesPoint24, SeriesPoint25, SeriesPoint26, SeriesPoint27, SeriesPoint28, SeriesPoint29, SeriesPoint30, SeriesPoint31, SeriesPoint32, SeriesPoint33, SeriesPoint34, SeriesPoint35, SeriesPoint36, SeriesPoint37, SeriesPoint38, SeriesPoint39, SeriesPoint40, SeriesPoint41, SeriesPoint42, SeriesPoint43, SeriesPoint44, SeriesPoint45, SeriesPoint46, SeriesPoint47, SeriesPoint48, SeriesPoint49, SeriesPoint50, SeriesPoint51, SeriesPoint52, SeriesPoint53, SeriesPoint54, SeriesPoint55, SeriesPoint56, SeriesPoint57, SeriesPoint58, SeriesPoint59, SeriesPoint60, SeriesPoint61, SeriesPoint62, SeriesPoint63, SeriesPoint64, SeriesPoint65, SeriesPoint66, SeriesPoint67, SeriesPoint68, SeriesPoint69, SeriesPoint70, SeriesPoint71, SeriesPoint72, SeriesPoint73, SeriesPoint74, SeriesPoint75, SeriesPoint76, SeriesPoint77, SeriesPoint78, SeriesPoint79, SeriesPoint80, SeriesPoint81, SeriesPoint82, SeriesPoint83, SeriesPoint84, SeriesPoint85, SeriesPoint86, SeriesPoint87, SeriesPoint88, SeriesPoint89, SeriesPoint90, SeriesPoint91, SeriesPoint92, SeriesPoint93, SeriesPoint94, SeriesPoint95, SeriesPoint96})
        OverlappedRangeBarSeriesView1.BarWidth = 15.0R
        OverlappedRangeBarSeriesView1.Border.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(205, Byte), Integer))
        OverlappedRangeBarSeriesView1.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series1.View = OverlappedRangeBarSeriesView1
        Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString2")
        RangeBarSeriesLabel2.PointOptions = RangeBarPointOptions2
        Series2.Label = RangeBarSeriesLabel2
        Series2.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series2, "Series2")
        Series2.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint97, SeriesPoint98, SeriesPoint99, SeriesPoint100, SeriesPoint101})
        OverlappedRangeBarSeriesView2.BarWidth = 15.0R
        OverlappedRangeBarSeriesView2.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView2.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView2.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions3.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions3.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView2.FillStyle.Options = RectangleGradientFillOptions3
        Series2.View = OverlappedRangeBarSeriesView2
        Series3.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString3")
        RangeBarSeriesLabel3.PointOptions = RangeBarPointOptions3
        Series3.Label = RangeBarSeriesLabel3
        Series3.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series3, "Series3")
        Series3.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint102, SeriesPoint103, SeriesPoint104, SeriesPoint105, SeriesPoint106})
        OverlappedRangeBarSeriesView3.BarWidth = 15.0R
        OverlappedRangeBarSeriesView3.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView3.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView3.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions4.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions4.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView3.FillStyle.Options = RectangleGradientFillOptions4
        Series3.View = OverlappedRangeBarSeriesView3
        Series3.Visible = False
        Series4.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions4.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions4.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString4")
        RangeBarSeriesLabel4.PointOptions = RangeBarPointOptions4
        Series4.Label = RangeBarSeriesLabel4
        Series4.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series4, "Series4")
        Series4.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint107, SeriesPoint108, SeriesPoint109, SeriesPoint110, SeriesPoint111})
        OverlappedRangeBarSeriesView4.BarWidth = 15.0R
        OverlappedRangeBarSeriesView4.Border.Color = System.Drawing.Color.Black
        OverlappedRangeBarSeriesView4.Color = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(3, Byte), Integer), CType(CType(3, Byte), Integer))
        OverlappedRangeBarSeriesView4.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions5.Color2 = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(199, Byte), Integer), CType(CType(199, Byte), Integer))
        RectangleGradientFillOptions5.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView4.FillStyle.Options = RectangleGradientFillOptions5
        Series4.View = OverlappedRangeBarSeriesView4
        Series5.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions5.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions5.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString5")
        RangeBarSeriesLabel5.PointOptions = RangeBarPointOptions5
        Series5.Label = RangeBarSeriesLabel5
        Series5.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series5, "Series5")
        Series5.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint112, SeriesPoint113, SeriesPoint114, SeriesPoint115, SeriesPoint116, SeriesPoint117, SeriesPoint118, SeriesPoint119, SeriesPoint120, SeriesPoint121, SeriesPoint122, SeriesPoint123, SeriesPoint124, SeriesPoint125, SeriesPoint126, SeriesPoint127, SeriesPoint128, SeriesPoint129, SeriesPoint130, SeriesPoint131, SeriesPoint132, SeriesPoint133, SeriesPoint134, SeriesPoint135, SeriesPoint136, SeriesPoint137, SeriesPoint138, SeriesPoint139, SeriesPoint140, SeriesPoint141, SeriesPoint142, SeriesPoint143, SeriesPoint144, SeriesPoint145, SeriesPoint146, SeriesPoint147, SeriesPoint148, SeriesPoint149, SeriesPoint150, SeriesPoint151, SeriesPoint152, SeriesPoint153, SeriesPoint154, SeriesPoint155, SeriesPoint156, SeriesPoint157, SeriesPoint158, SeriesPoint159, SeriesPoint160, SeriesPoint161, SeriesPoint162, SeriesPoint163, SeriesPoint164, SeriesPoint165, SeriesPoint166, SeriesPoint167, SeriesPoint168, SeriesPoint169, SeriesPoint170, SeriesPoint171, SeriesPoint172, SeriesPoint173, SeriesPoint174, SeriesPoint175, SeriesPoint176, SeriesPoint177, SeriesPoint178, SeriesPoint179, SeriesPoint180, SeriesPoint181, SeriesPoint182, SeriesPoint183, SeriesPoint184, SeriesPoint185, SeriesPoint186, SeriesPoint187, SeriesPoint188, SeriesPoint189, SeriesPoint190, SeriesPoint191, SeriesPoint192, SeriesPoint193, SeriesPoint194, SeriesPoint195, SeriesPoint196, SeriesPoint197, SeriesPoint198, SeriesPoint199, SeriesPoint200, SeriesPoint201, SeriesPoint202, SeriesPoint203, SeriesPoint204, SeriesPoint205, SeriesPoint206, SeriesPoint207})
        Series5.ShowInLegend = False
        OverlappedRangeBarSeriesView5.BarWidth = 15.0R
        OverlappedRangeBarSeriesView5.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView5.Color = System.Drawing.Color.Transparent
        OverlappedRangeBarSeriesView5.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
        Series5.View = OverlappedRangeBarSeriesView5
        Series6.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        RangeBarPointOptions6.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        RangeBarPointOptions6.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString6")
        RangeBarSeriesLabel6.PointOptions = RangeBarPointOptions6
        Series6.Label = RangeBarSeriesLabel6
        Series6.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series6, "Series6")
        Series6.ShowInLegend = False
        OverlappedRangeBarSeriesView6.BarWidth = 15.0R
        OverlappedRangeBarSeriesView6.Border.Color = System.Drawing.Color.FromArgb(CType(CType(229, Byte), Integer), CType(CType(115, Byte), Integer), CType(CType(0, Byte), Integer))
        OverlappedRangeBarSeriesView6.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        OverlappedRangeBarSeriesView6.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
        RectangleGradientFillOptions6.Color2 = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(196, Byte), Integer), CType(CType(136, Byte), Integer))
        RectangleGradientFillOptions6.GradientMode = DevExpress.XtraCharts.RectangleGradientMode.LeftToRight
        OverlappedRangeBarSeriesView6.FillStyle.Options = RectangleGradientFillOptions6
        Series6.View = OverlappedRangeBarSeriesView6
        Series7.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel1.LineVisible = True
        PointOptions1.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions1.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString7")
        SideBySideBarSeriesLabel1.PointOptions = PointOptions1
        Series7.Label = SideBySideBarSeriesLabel1
        Series7.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series7, "Series7")
        Series7.Visible = False
        Series8.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        PointSeriesLabel1.LineVisible = False
        PointOptions2.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions2.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString8")
        PointOptions2.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        PointSeriesLabel1.PointOptions = PointOptions2
        Series8.Label = PointSeriesLabel1
        Series8.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        resources.ApplyResources(Series8, "Series8")
        Series8.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint208, SeriesPoint209})
        Series8.ShowInLegend = False
        StepLineSeriesView1.AxisYName = "secondaryAxisY1"
        StepLineSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(180, Byte), Integer))
        StepLineSeriesView1.InvertedStep = True
        StepLineSeriesView1.LineMarkerOptions.Kind = DevExpress.XtraCharts.MarkerKind.Diamond
        Series8.View = StepLineSeriesView1
        Series9.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        SideBySideBarSeriesLabel2.LineVisible = True
        PointOptions3.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.Custom
        PointOptions3.ArgumentDateTimeOptions.FormatString = resources.GetString("resource.FormatString9")
        PointOptions3.ValueNumericOptions.Format = DevExpress.XtraCharts.NumericFormat.Number
        SideBySideBarSeriesLabel2.PointOptions = PointOptions3
        Series9.Label = SideBySideBarSeriesLabel2
        resources.ApplyResources(Series9, "Series9")
        Series9.Points.AddRange(New DevExpress.XtraCharts.SeriesPoint() {SeriesPoint210})
        SideBySideBarSeriesView1.AxisYName = "secondaryAxisY1"
        SideBySideBarSeriesView1.BarWidth = 45.0R
        SideBySideBarSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(180, Byte), Integer))
        SideBySideBarSeriesView1.Transparency = CType(125, Byte)
        Series9.View = SideBySideBarSeriesView1
        Me.ChartControl.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2, Series3, Series4, Series5, Series6, Series7, Series8, Series9}
        Me.ChartControl.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Numerical
        RangeBarPointOptions7.ArgumentDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarPointOptions7.ValueDateTimeOptions.Format = DevExpress.XtraCharts.DateTimeFormat.MonthAndYear
        RangeBarSeriesLabel7.PointOptions = RangeBarPointOptions7
        Me.ChartControl.SeriesTemplate.Label = RangeBarSeriesLabel7
        OverlappedRangeBarSeriesView7.Transparency = CType(135, Byte)
        Me.ChartControl.SeriesTemplate.View = OverlappedRangeBarSeriesView7
        Me.ChartControl.SideBySideBarDistanceFixed = 0
        resources.ApplyResources(ChartTitle1, "ChartTitle1")
        ChartTitle1.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle2, "ChartTitle2")
        ChartTitle2.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle3, "ChartTitle3")
        ChartTitle3.TextColor = System.Drawing.Color.Goldenrod
        resources.ApplyResources(ChartTitle4, "ChartTitle4")
        ChartTitle4.Text = My.Resources.GUI.GUI_TIP_PUE_TEXT
        Me.ChartControl.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1, ChartTitle2, ChartTitle3, ChartTitle4})
        '
        'lblSlider_Hasta
        '
        resources.ApplyResources(Me.lblSlider_Hasta, "lblSlider_Hasta")
        Me.lblSlider_Hasta.Appearance.Font = CType(resources.GetObject("lblSlider_Hasta.Appearance.Font"), System.Drawing.Font)
        Me.lblSlider_Hasta.Name = "lblSlider_Hasta"
        '
        'rtcHoras
        '
        resources.ApplyResources(Me.rtcHoras, "rtcHoras")
        Me.rtcHoras.Name = "rtcHoras"
        Me.rtcHoras.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.rtcHoras.Properties.Maximum = 95
        Me.rtcHoras.Properties.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.rtcHoras.ShowToolTips = False
        Me.rtcHoras.StyleController = Me.StyleController1
        Me.rtcHoras.Value = New DevExpress.XtraEditors.Repository.TrackBarRange(0, 95)
        '
        'StyleController1
        '
        Me.StyleController1.LookAndFeel.SkinName = "Black"
        Me.StyleController1.LookAndFeel.UseDefaultLookAndFeel = False
        '
        'lblRelacionarCon
        '
        resources.ApplyResources(Me.lblRelacionarCon, "lblRelacionarCon")
        Me.lblRelacionarCon.Name = "lblRelacionarCon"
        '
        'txtGND_Hasta
        '
        resources.ApplyResources(Me.txtGND_Hasta, "txtGND_Hasta")
        Me.txtGND_Hasta.Name = "txtGND_Hasta"
        Me.txtGND_Hasta.Properties.Mask.BeepOnError = CType(resources.GetObject("txtGND_Hasta.Properties.Mask.BeepOnError"), Boolean)
        Me.txtGND_Hasta.Properties.Mask.EditMask = resources.GetString("txtGND_Hasta.Properties.Mask.EditMask")
        Me.txtGND_Hasta.Properties.Mask.MaskType = CType(resources.GetObject("txtGND_Hasta.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'lueRelacionarCon
        '
        resources.ApplyResources(Me.lueRelacionarCon, "lueRelacionarCon")
        Me.lueRelacionarCon.Name = "lueRelacionarCon"
        Me.lueRelacionarCon.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("lueRelacionarCon.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.lueRelacionarCon.Properties.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo(resources.GetString("lueRelacionarCon.Properties.Columns"), resources.GetString("lueRelacionarCon.Properties.Columns1"))})
        Me.lueRelacionarCon.Properties.DisplayMember = "Nombre"
        Me.lueRelacionarCon.Properties.ShowHeader = False
        Me.lueRelacionarCon.Properties.ValueMember = "IDDispRelacionado"
        '
        'txtGND_Desde
        '
        resources.ApplyResources(Me.txtGND_Desde, "txtGND_Desde")
        Me.txtGND_Desde.Name = "txtGND_Desde"
        Me.txtGND_Desde.Properties.Mask.BeepOnError = CType(resources.GetObject("txtGND_Desde.Properties.Mask.BeepOnError"), Boolean)
        Me.txtGND_Desde.Properties.Mask.EditMask = resources.GetString("txtGND_Desde.Properties.Mask.EditMask")
        Me.txtGND_Desde.Properties.Mask.MaskType = CType(resources.GetObject("txtGND_Desde.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'grdGND
        '
        resources.ApplyResources(Me.grdGND, "grdGND")
        Me.grdGND.MainView = Me.gvGND
        Me.grdGND.Name = "grdGND"
        Me.grdGND.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.gvGND})
        '
        'gvGND
        '
        Me.gvGND.Appearance.FooterPanel.Font = CType(resources.GetObject("gvGND.Appearance.FooterPanel.Font"), System.Drawing.Font)
        Me.gvGND.Appearance.FooterPanel.Options.UseFont = True
        Me.gvGND.Appearance.HorzLine.Options.UseBackColor = True
        Me.gvGND.Appearance.VertLine.Options.UseBackColor = True
        Me.gvGND.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.dcTipo, Me.dcConsumoKWH, Me.dcConsumoEuros, Me.dcGND})
        Me.gvGND.GridControl = Me.grdGND
        Me.gvGND.Name = "gvGND"
        Me.gvGND.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvGND.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.gvGND.OptionsBehavior.AutoPopulateColumns = False
        Me.gvGND.OptionsBehavior.AutoSelectAllInEditor = False
        Me.gvGND.OptionsBehavior.Editable = False
        Me.gvGND.OptionsBehavior.ReadOnly = True
        Me.gvGND.OptionsCustomization.AllowColumnMoving = False
        Me.gvGND.OptionsCustomization.AllowColumnResizing = False
        Me.gvGND.OptionsCustomization.AllowFilter = False
        Me.gvGND.OptionsCustomization.AllowGroup = False
        Me.gvGND.OptionsCustomization.AllowQuickHideColumns = False
        Me.gvGND.OptionsDetail.AllowZoomDetail = False
        Me.gvGND.OptionsDetail.ShowDetailTabs = False
        Me.gvGND.OptionsDetail.SmartDetailExpand = False
        Me.gvGND.OptionsFilter.AllowColumnMRUFilterList = False
        Me.gvGND.OptionsFilter.AllowFilterEditor = False
        Me.gvGND.OptionsFilter.AllowMRUFilterList = False
        Me.gvGND.OptionsLayout.Columns.AddNewColumns = False
        Me.gvGND.OptionsLayout.Columns.RemoveOldColumns = False
        Me.gvGND.OptionsMenu.EnableColumnMenu = False
        Me.gvGND.OptionsMenu.EnableFooterMenu = False
        Me.gvGND.OptionsMenu.EnableGroupPanelMenu = False
        Me.gvGND.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        Me.gvGND.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.gvGND.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.gvGND.OptionsView.EnableAppearanceEvenRow = True
        Me.gvGND.OptionsView.ShowDetailButtons = False
        Me.gvGND.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.gvGND.OptionsView.ShowFooter = True
        Me.gvGND.OptionsView.ShowGroupExpandCollapseButtons = False
        Me.gvGND.OptionsView.ShowGroupPanel = False
        Me.gvGND.OptionsView.ShowIndicator = False
        Me.gvGND.OptionsView.ShowViewCaption = True
        resources.ApplyResources(Me.gvGND, "gvGND")
        '
        'dcTipo
        '
        resources.ApplyResources(Me.dcTipo, "dcTipo")
        Me.dcTipo.FieldName = "dcTipo"
        Me.dcTipo.Name = "dcTipo"
        '
        'dcConsumoKWH
        '
        resources.ApplyResources(Me.dcConsumoKWH, "dcConsumoKWH")
        Me.dcConsumoKWH.DisplayFormat.FormatString = "{0:#,##0.000 kWh}"
        Me.dcConsumoKWH.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.dcConsumoKWH.FieldName = "dcConsumoKWH"
        Me.dcConsumoKWH.Name = "dcConsumoKWH"
        Me.dcConsumoKWH.OptionsColumn.FixedWidth = True
        Me.dcConsumoKWH.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("dcConsumoKWH.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("dcConsumoKWH.Summary1"), resources.GetString("dcConsumoKWH.Summary2"))})
        '
        'dcConsumoEuros
        '
        resources.ApplyResources(Me.dcConsumoEuros, "dcConsumoEuros")
        Me.dcConsumoEuros.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.dcConsumoEuros.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.dcConsumoEuros.FieldName = "dcConsumoEuros"
        Me.dcConsumoEuros.Name = "dcConsumoEuros"
        Me.dcConsumoEuros.OptionsColumn.FixedWidth = True
        Me.dcConsumoEuros.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("dcConsumoEuros.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("dcConsumoEuros.Summary1"), resources.GetString("dcConsumoEuros.Summary2"))})
        '
        'dcGND
        '
        resources.ApplyResources(Me.dcGND, "dcGND")
        Me.dcGND.DisplayFormat.FormatString = "{0:#,##0.00 €}"
        Me.dcGND.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.dcGND.FieldName = "dcGND"
        Me.dcGND.Name = "dcGND"
        Me.dcGND.OptionsColumn.FixedWidth = True
        Me.dcGND.Summary.AddRange(New DevExpress.XtraGrid.GridSummaryItem() {New DevExpress.XtraGrid.GridColumnSummaryItem(CType(resources.GetObject("dcGND.Summary"), DevExpress.Data.SummaryItemType), resources.GetString("dcGND.Summary1"), resources.GetString("dcGND.Summary2"))})
        '
        'lblGND_EntreHoras
        '
        resources.ApplyResources(Me.lblGND_EntreHoras, "lblGND_EntreHoras")
        Me.lblGND_EntreHoras.Name = "lblGND_EntreHoras"
        '
        'lblGND_EntreHoras_Hasta
        '
        resources.ApplyResources(Me.lblGND_EntreHoras_Hasta, "lblGND_EntreHoras_Hasta")
        Me.lblGND_EntreHoras_Hasta.Name = "lblGND_EntreHoras_Hasta"
        '
        'lblGND_EntreHoras_Desde
        '
        resources.ApplyResources(Me.lblGND_EntreHoras_Desde, "lblGND_EntreHoras_Desde")
        Me.lblGND_EntreHoras_Desde.Name = "lblGND_EntreHoras_Desde"
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ToolTipController1.Rounded = True
        Me.ToolTipController1.RoundRadius = 10
        Me.ToolTipController1.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'tmrRepedirQH
        '
        Me.tmrRepedirQH.Interval = 300000
        '
        'tmrPosicionarGrafico
        '
        Me.tmrPosicionarGrafico.Enabled = True
        '
        'chkConsumo
        '
        resources.ApplyResources(Me.chkConsumo, "chkConsumo")
        Me.chkConsumo.Name = "chkConsumo"
        Me.chkConsumo.Properties.Appearance.Options.UseFont = True
        Me.chkConsumo.Properties.Caption = resources.GetString("chkConsumo.Properties.Caption")
        '
        'chkModelo
        '
        resources.ApplyResources(Me.chkModelo, "chkModelo")
        Me.chkModelo.Name = "chkModelo"
        Me.chkModelo.Properties.Appearance.Options.UseFont = True
        Me.chkModelo.Properties.Caption = resources.GetString("chkModelo.Properties.Caption")
        '
        'dteFecha
        '
        resources.ApplyResources(Me.dteFecha, "dteFecha")
        Me.dteFecha.Name = "dteFecha"
        Me.dteFecha.Properties.AllowNullInput = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFecha.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons1"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("dteFecha.Properties.Buttons2"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons3"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons4"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons5"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons6"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons7"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetObject("dteFecha.Properties.Buttons8"), CType(resources.GetObject("dteFecha.Properties.Buttons9"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons10"), Boolean)), New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("dteFecha.Properties.Buttons11"), DevExpress.XtraEditors.Controls.ButtonPredefines), My.Resources.GUI.GUI_TIP_PUE_TEXT, CType(resources.GetObject("dteFecha.Properties.Buttons12"), Integer), CType(resources.GetObject("dteFecha.Properties.Buttons13"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons14"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons15"), Boolean), CType(resources.GetObject("dteFecha.Properties.Buttons16"), DevExpress.XtraEditors.ImageLocation), CType(resources.GetObject("dteFecha.Properties.Buttons17"), System.Drawing.Image), New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject2, My.Resources.GUI.GUI_TIP_PUE_TEXT, resources.GetObject("dteFecha.Properties.Buttons18"), CType(resources.GetObject("dteFecha.Properties.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("dteFecha.Properties.Buttons20"), Boolean))})
        Me.dteFecha.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.dteFecha.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.dteFecha.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dteFecha.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.dteFecha.Properties.VistaDisplayMode = DevExpress.Utils.DefaultBoolean.[True]
        Me.dteFecha.Properties.VistaEditTime = DevExpress.Utils.DefaultBoolean.[False]
        Me.dteFecha.Properties.VistaTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        '
        'lblFecha
        '
        resources.ApplyResources(Me.lblFecha, "lblFecha")
        Me.lblFecha.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblFecha.Name = "lblFecha"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'cbtGND
        '
        resources.ApplyResources(Me.cbtGND, "cbtGND")
        Me.cbtGND.Appearance.Options.UseFont = True
        Me.cbtGND.Name = "cbtGND"
        Me.cbtGND.ToolTipController = Me.ToolTipController1
        '
        'tmrRedimensionado
        '
        Me.tmrRedimensionado.Interval = 50
        '
        'ttcGastosXNivel
        '
        Me.ttcGastosXNivel.AutoPopDelay = 50000
        Me.ttcGastosXNivel.CloseOnClick = DevExpress.Utils.DefaultBoolean.[False]
        Me.ttcGastosXNivel.Rounded = True
        Me.ttcGastosXNivel.RoundRadius = 10
        Me.ttcGastosXNivel.ToolTipType = DevExpress.Utils.ToolTipType.SuperTip
        '
        'chkNiveles
        '
        resources.ApplyResources(Me.chkNiveles, "chkNiveles")
        Me.chkNiveles.Name = "chkNiveles"
        Me.chkNiveles.Properties.Appearance.Options.UseFont = True
        Me.chkNiveles.Properties.Caption = resources.GetString("chkNiveles.Properties.Caption")
        '
        'sxfrQH_RES
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkNiveles)
        Me.Controls.Add(Me.cbtGND)
        Me.Controls.Add(Me.chkConsumo)
        Me.Controls.Add(Me.dteFecha)
        Me.Controls.Add(Me.splitFondo)
        Me.Controls.Add(Me.chkModelo)
        Me.Controls.Add(Me.lblFecha)
        Me.LookAndFeel.SkinName = "Money Twins"
        Me.Name = "sxfrQH_RES"
        CType(Me.splitFondo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitFondo.ResumeLayout(False)
        CType(SecondaryAxisY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(StepLineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SideBySideBarSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Series9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RangeBarSeriesLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(OverlappedRangeBarSeriesView7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ChartControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtcHoras.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rtcHoras, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StyleController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGND_Hasta.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lueRelacionarCon.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtGND_Desde.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gvGND, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkConsumo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkModelo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFecha.Properties.VistaTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dteFecha.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkNiveles.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
