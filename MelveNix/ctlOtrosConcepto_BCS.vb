''' <summary>
''' Works out an electricity bill for one installation from energy amounts, demand readings and
''' power factor, shows every figure on the form's labels, and stores the inputs and results in a
''' one-row DataTable. Callers set the public properties first and then call Calcula, which fills
''' the labels and the row. The button click passes that table, with the period collection and the
''' two consumption tables, to a report preview. Calcula adds the table's columns itself, so it must
''' run only once per instance; adding the same column names again would throw.
''' </summary>
Public Class ctlOtrosConcepto_BCS

    ''' <summary>
    ''' Caption texts for the two power-factor outcomes; Calcula picks one by PHI and also saves the
    ''' chosen caption in the row.
    ''' </summary>
    Dim sBonificación As String = My.Resources.GUI.MX_TARIFA_HM_BonificacionPorFactorDePotencia
    Dim sPenalización As String = My.Resources.GUI.MX_TARIFA_HM_RecargoPorFactorDePotencia

    ''' <summary>
    ''' Gets its columns and its single row from Calcula; the report is shown only once that row
    ''' exists.
    ''' </summary>
    Dim dtFactura As New DataTable

    Dim cllPeriodos As New Collection

    Property DT_ConsumoHistoricoAnual As New DataTable
    Property DT_ConsumosPorDiaYPeriodo As New DataTable
    Property Periodos As Collection
        Get
            Return cllPeriodos
        End Get
        Set(value As Collection)
            cllPeriodos = value
        End Set
    End Property

    Property Desde As Date = Now.Date
    Property Hasta As Date = Now.Date
    Property INSTALACION As String = "---"


 
   Property EnergiaBase_Consumo As Double = 0
   Property EnergiaBase_Precio As Double = 0
   Property EnergiaBase_Importe As Double = 0
   Property EnergiaIntermedio_Consumo As Double = 0
   Property EnergiaIntermedio_Precio As Double = 0
   Property EnergiaIntermedio_Importe As Double = 0
   Property EnergiaPunta_Consumo As Double = 0
   Property EnergiaPunta_Precio As Double = 0
   Property EnergiaPunta_Importe As Double = 0

   ''' <summary>
   ''' Weights for the intermediate and base demand excesses in the DF formula.
   ''' </summary>
   Property FRI As Double = 0.195
   Property FRB As Double = 0.097
   Property DP As Double = 0
   Property DI As Double = 0
   Property DB As Double = 0
   ''' <summary>
   ''' Base demand is charged only above the larger of the peak and intermediate demands.
   ''' </summary>
   ReadOnly Property DPI As Double
      Get
         Return Math.Max(DP, DI)
      End Get
   End Property
   ''' <summary>
   ''' Power factor; below 0.9 it gives a surcharge, from 0.9 up a bonus.
   ''' </summary>
   Property PHI As Double = 0
   Dim _Consumo As Double = 0
   Property CO2 As Double = 0


   Sub Calcula()
      Dim PorcentajeBorR As Double = 0
      Dim BonificacionOPenalizacio As Double = 0
      Dim Energia As Double = 0
      Dim SubTotal As Double = 0
      Dim DF As Double = 0
      Dim FormulaDF As String
      Dim DF_Precio As Double = 0
      Dim ImporteDF As Double = 0
      Dim PorcentajeIVA As Double = 0
      Dim ImporteIVA As Double = 0
      Dim TOTAL As Double = 0


      Dim row As DataRow
      Dim padding_Caption As Integer = 10
      Dim padding_IVA As Integer = 20
      Dim padding_Recargo As Integer = 40

      ' Moves the currency format's {0: placeholder to argument 1 or 2, so the same format can sit
      ' inside larger composite strings.
      Dim StringFormatMoned As String = FMT_FormatString_Moneda.Replace("{0:", "{1:")
      Dim StringFormatPrecio As String = FMT_FormatString_Moneda.Replace("{0:", "{2:")
      ' Arguments at the Format call: 0=DF, 1=DP, 2=FRI, 3=DI, 4=FRB, 5=DB, 6=DPI.
      FormulaDF = "{0} = {1} + ({2} x max({3} - {1}, 0)) + ({4} x max({5} - {6}, 0))"

      dtFactura.Columns.Add("Instalacion", GetType(String))
      dtFactura.Columns.Add("Desde", GetType(Date))
      dtFactura.Columns.Add("Hasta", GetType(Date))
      dtFactura.Columns.Add("Consumo_Base", GetType(Double))
      dtFactura.Columns.Add("Precio_Base", GetType(Double))
      dtFactura.Columns.Add("Consumo_Intermedio", GetType(Double))
      dtFactura.Columns.Add("Precio_Intermedio", GetType(Double))
      dtFactura.Columns.Add("Consumo_Punta", GetType(Double))
      dtFactura.Columns.Add("Precio_Punta", GetType(Double))
      dtFactura.Columns.Add("DB", GetType(Double))
      dtFactura.Columns.Add("DI", GetType(Double))
      dtFactura.Columns.Add("DP", GetType(Double))
      dtFactura.Columns.Add("DF", GetType(Double))
      dtFactura.Columns.Add("DF_Precio", GetType(Double))
      dtFactura.Columns.Add("DF_Formula", GetType(String))
      dtFactura.Columns.Add("DPI", GetType(Double))
      dtFactura.Columns.Add("FRI", GetType(Double))
      dtFactura.Columns.Add("FRB", GetType(Double))
      dtFactura.Columns.Add("BoR_Texto", GetType(String))
      dtFactura.Columns.Add("BoR_Porcentaje", GetType(Double))
      dtFactura.Columns.Add("IVA_Porcentaje", GetType(Double))
      dtFactura.Columns.Add("CO2", GetType(Double))

      row = dtFactura.NewRow

      row("Desde") = _Desde
      row("Hasta") = _Hasta
      row("Instalacion") = _INSTALACION
      row("Consumo_Base") = _EnergiaBase_Consumo
      row("Precio_Base") = _EnergiaBase_Precio
      row("Consumo_Intermedio") = _EnergiaIntermedio_Consumo
      row("Precio_Intermedio") = _EnergiaIntermedio_Precio
      row("Consumo_Punta") = _EnergiaPunta_Consumo
      row("Precio_Punta") = _EnergiaPunta_Precio
      row("DB") = _DB
      row("DI") = _DI
      row("DP") = _DP
      row("FRI") = _FRI
      row("FRB") = _FRB

      ' The DF price and the IVA percentage below are fixed here, not taken from properties.
      DF_Precio = 243.11
      row("DF_Precio") = DF_Precio

      PorcentajeIVA = 11
      row("IVA_Porcentaje") = PorcentajeIVA

      ' ---- LINEA DF ----
      row("DPI") = DPI
      ' Example: DP=100, DI=150, DB=200 gives DPI=150 and DF = 100 + 0.195×50 + 0.097×50 = 114.6;
      ' at 243.11 that is 27860.406, rounded to 27860.41.
      DF = DP + (FRI * Math.Max(DI - DP, 0)) + (FRB * Math.Max(DB - DPI, 0))
      row("DF") = DF

      ImporteDF = Math.Round(DF * DF_Precio, 2)

      lblDF.Text = String.Format(FMT_FormatString_Moneda & " ({1:n2} kW x " & StringFormatPrecio & ")", ImporteDF, DF, DF_Precio)
      ' Places each value label just right of its caption, since caption widths vary with the
      ' text.
      lblDF.Left = lblDF_Caption.Left + lblDF_Caption.Width + padding_Caption

      lblIVA.Left = lblIVA_Caption.Left + lblIVA_Caption.Width + padding_IVA
      ' ---- FIN LINEA DF ----

      ' ---- LINEA % BORP ----
      If Me.PHI < 0.9 Then

         lblBonificacion_Caption.Text = sPenalización & ":"
         lblBonificacion.Left = lblBonificacion_Caption.Left + lblBonificacion_Caption.Width + padding_Caption

         ' Example: PHI=0.8 gives 0.6×(1.125−1)×100 = 7.5%. PHI=0 makes the Double division
         ' infinite, which the cap turns into 120.
         PorcentajeBorR = 0.6 * ((0.9 / PHI) - 1) * 100
         If PorcentajeBorR > 120 Then PorcentajeBorR = 120

      ElseIf Me.PHI >= 0.9 Then
         lblBonificacion_Caption.Text = sBonificación & ":"
         lblBonificacion.Left = lblBonificacion_Caption.Left + lblBonificacion_Caption.Width + padding_Caption


         ' Example: PHI=0.95 gives 25×(1−0.947368) ≈ 1.3158, rounded to 1.32. PHI=1 reaches
         ' exactly the 2.5 cap.
         PorcentajeBorR = 0.25 * (1 - (0.9 / PHI)) * 100
         PorcentajeBorR = Math.Round(PorcentajeBorR, 2)
         If PorcentajeBorR > 2.5 Then PorcentajeBorR = 2.5
         ' The negative sign makes the amount computed below a discount.
         PorcentajeBorR = -1 * (PorcentajeBorR)
      End If

      ' Both branches are rounded to one decimal here (−1.32 becomes −1.3), and this value is what
      ' is applied and stored.
      PorcentajeBorR = Math.Round(PorcentajeBorR, 1)
      ' Energy is the sum of the three importe properties as given; the consumo and precio values
      ' only go to the row.
      Energia = Math.Round(_EnergiaBase_Importe + _EnergiaIntermedio_Importe + _EnergiaPunta_Importe, 2)
      ' The percentage applies to energy plus the DF amount. Example: (10000 + 27860.41) × 7.5 /
      ' 100 = 2839.53.
      BonificacionOPenalizacio = Math.Round((Energia + ImporteDF) * PorcentajeBorR / 100, 2)

      ' The P1 format expects a fraction, hence the division by 100.
      lblBonificacion.Text = String.Format(FMT_FormatString_Moneda & "  ({1:P1})", BonificacionOPenalizacio, PorcentajeBorR / 100)
      row("BoR_Texto") = lblBonificacion_Caption.Text
      row("BoR_Porcentaje") = PorcentajeBorR

      '----FIN LINEA % BORP ----

      SubTotal = Energia + ImporteDF + BonificacionOPenalizacio
      ' IVA is taxed on the subtotal, which already includes the DF amount and the bonus or
      ' surcharge.
      ImporteIVA = Math.Round(SubTotal * PorcentajeIVA / 100, 2)
      lblIVA.Text = String.Format(FMT_FormatString_Moneda & "  ({1:P2})", ImporteIVA, PorcentajeIVA / 100)
      TOTAL = Math.Round(SubTotal + ImporteIVA, 2)

      lblFormulaDF_Real.Text = String.Format(FormulaDF, DF, DP, FRI, DI, FRB, DB, DPI)


      ' The report gets the filled-in formula text, not the template.
      row("DF_Formula") = lblFormulaDF_Real.Text

      lblFormulaDF.Left = lblFormulaDF_Caption.Left + lblFormulaDF_Caption.Width + padding_Caption
      lblFormulaDF_Real.Left = lblFormulaDF.Left

      lblDB.Text = DB.ToString("#,##0.000") & " kW"
      lblDI.Text = DI.ToString("#,##0.000") & " kW"
      lblDP.Text = DP.ToString("#,##0.000") & " kW"

      lblFRI.Text = FRI.ToString("#,##0.000")
      lblFRB.Text = FRB.ToString("#,##0.000")
      lblDPI.Text = DPI.ToString("#,##0.000") & " kW"

      lblFRA_Energia.Text = String.Format(FMT_FormatString_Moneda, Energia)
      lblFRA_DF.Text = String.Format(FMT_FormatString_Moneda, ImporteDF)
      lblFRA_FactorDePotencia.Text = String.Format(FMT_FormatString_Moneda, BonificacionOPenalizacio)
      lblFRA_IVA.Text = String.Format(FMT_FormatString_Moneda, ImporteIVA)
      lblFRA_TOTAL.Text = String.Format(FMT_FormatString_Moneda, TOTAL)


      row("CO2") = _CO2

      dtFactura.Rows.Add(row)

   End Sub

  

   ''' <summary>
   ''' Shows the bill only after Calcula has added the row; the whole table becomes the report's
   ''' data source.
   ''' </summary>
   Private Sub sbtVerFactura_Click(sender As System.Object, e As System.EventArgs) Handles sbtVerFactura.Click
      Dim row As DataRow

      If dtFactura.Rows.Count > 0 Then
         'Mostrar Factura
         row = dtFactura.Rows(0)

         Dim rptFactura As New rptFactura_MX_HM
         rptFactura.Periodos = cllPeriodos
         rptFactura.DT_ConsumosPorDiaYPeriodo = _DT_ConsumosPorDiaYPeriodo
         rptFactura.DT_ConsumoHistoricoAnual = _DT_ConsumoHistoricoAnual

         rptFactura.DataSource = dtFactura
         rptFactura.ShowRibbonPreviewDialog()

      End If


   End Sub


   Private Function CopiarChart() As System.Drawing.Imaging.Metafile


      Dim ms As New System.IO.MemoryStream()
      Dim metafile As System.Drawing.Imaging.Metafile = Nothing

      Try
         chartPeriodos.ExportToImage(ms, System.Drawing.Imaging.ImageFormat.Wmf)
         ' Rewinds the stream so the Metafile reads the exported image from its start.
         ms.Seek(0, System.IO.SeekOrigin.Begin)
         metafile = New System.Drawing.Imaging.Metafile(ms)

      Finally
         ' The stream is closed whether or not the export or the Metafile construction throws.
         ms.Close()
      End Try

      Return metafile


   End Function

End Class
