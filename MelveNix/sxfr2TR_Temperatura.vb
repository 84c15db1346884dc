' Charts two temperature readings of one device over time as the series T1 and T2. Form_Load binds
' both series, sets up the help tooltip and then calls CargaDatos_Inicial, which fetches the full
' history into dtMedidas and plots it. Each tick of tmr1Minuto calls CargaDatos_Siguientes, which
' asks only for rows after the last buffered timestamp, appends them to the buffer and the chart,
' and then trims old rows and points. After a load, ActualizacionDeDatos_MinimosYMaximos rebuilds
' the Y range from dtMedidas and calls PintaLineaAlFinal to move the red line added in the
' constructor to the newest point. Closing the form removes its Key from cllFormsAbiertos.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.Utils

Public Class sxfr2TR_Temperatura
  Private Shared intervalsCount As Integer = 6

#Region "VARIABLES"
  ''' <summary>
  ''' Filled in Form_Load from m_Key through ObtenerIDClienteDelKEY, and can also be overwritten
  ''' through IDCliente.
  ''' </summary>
  Private m_IDCliente As Integer = 0
  ''' <summary>
  ''' Identifies this form in cllFormsAbiertos. When it is empty, CerrarVentana leaves the
  ''' collection untouched.
  ''' </summary>
  Private m_Key As String = ""
  Private bPrimerSegundo As Boolean = True
  Private sTipSeleccion As String = ""
  Private bMedidasAnterioresPintadas As Boolean = False

  Public Property PanelNumber As Integer
  ''' <summary>
  ''' The auto-property's backing field _IDDispositivo is what the loaders read. A value of 0 or
  ''' below makes both loaders skip plotting, and Form_Shown empties the series.
  ''' </summary>
  Public Property IDDispositivo As Integer
  ''' <summary>
  ''' Maps straight to the window text, which ObtenerDatatableDeDatos also uses as the name of the
  ''' exported table.
  ''' </summary>
  Public Property Caption() As String
    Set(ByVal value As String)
      Me.Text = value
    End Set
    Get
      Return Me.Text
    End Get
  End Property

  Public Property Key As String
    Get
      Return m_Key
    End Get
    Set(ByVal value As String)
      m_Key = value
    End Set
  End Property
#End Region


#Region "FORMULARIO"
  Private Sub Form_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' Each close path unregisters the form, so the same key can be opened again later.
    CerrarVentana()
  End Sub

  Public Sub CerrarVentana()
    ' The entry is removed only when a key is set and the collection actually holds it, so a form
    ' that was never registered closes without error.
    If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
      cllFormsAbiertos.Remove(m_Key)
    End If
  End Sub

  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    Dim bLimpiarEjeX As Boolean = False

    ' Without a device there is nothing to plot, so any points already in the two series are
    ' removed.
    If _IDDispositivo <= 0 Then bLimpiarEjeX = True

    If bLimpiarEjeX Then
      ChartControl.Series("T1").Points.Clear()
      ChartControl.Series("T2").Points.Clear()
    End If
  End Sub

  Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The order matters: tooltips, sizing and series binding must all be in place before
    ' CargaDatos_Inicial adds points to T1 and T2.
    PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)
    PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)
    ChartControl.Titles(0).Text = lblTitulo1.Text

    m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

    ChartControl.Location = New System.Drawing.Point(0, 0)
    ' The chart fills the form minus margins. For example, an 800x600 form with the chart top at 0
    ' gives a 792x570 chart.
    Dim w As Integer = Me.Width - 8
    Dim h As Integer = Me.Height - (Me.ChartControl.Top + 30)
    Me.ChartControl.Size = New System.Drawing.Size(w, h)

    ' Item 1 of the help supertip is replaced here; btnAyuda_Click later reads this same item to
    ' show the hint.
    CType(ToolTipController1.GetSuperTip(btnAyuda).Items.Item(1), ToolTipItem).Text = sTextoTipAyuda_Medidas

    If AxisYRange IsNot Nothing Then
      ' A 0 to 1 Y range holds until ActualizacionDeDatos_MinimosYMaximos sets one from the real
      ' readings.
      AxisYRange.SetMinMaxValues(0, 1)
    End If

    With ChartControl.Series("T1")
      'Ver si está asignado o no
      If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
        .ArgumentDataMember = "FechaHora"
        .ValueDataMembers(0) = "T1"
        .LegendText = String.Format(My.Resources.UserMessages.DATA_2TR_LeyendaTemperatura, "1", "°") 'Temperatura 1 °
      End If
    End With

    With ChartControl.Series("T2")
      'Ver si está asignado o no
      If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
        .ArgumentDataMember = "FechaHora"
        .ValueDataMembers(0) = "T2"
        .LegendText = String.Format(My.Resources.UserMessages.DATA_2TR_LeyendaTemperatura, "2", "°") 'Temperatura 2 °
      End If
    End With


    CargaDatos_Inicial()
  End Sub


#End Region

  ''' <summary>
  ''' The reading buffer shared by both loaders, the min/max routine and ObtenerDatatableDeDatos.
  ''' The columns read from it are FechaHora, Temperatura1 and Temperatura2.
  ''' </summary>
  Private dtMedidas As DataTable = Nothing
#Region "CARGA DE DATOS"
  ''' <summary>
  ''' iMinutos is the width of the X window in minutes, and iRegistros caps the rows kept in
  ''' dtMedidas. With a device set, iMinutos becomes 300 * 5 = 1500 minutes, that is 25 hours.
  ''' </summary>
  Dim iMinutos As Integer = 5
  Dim iRegistros As Integer = 300
  Private Sub CargaDatos_Inicial()
    ' A start date of 1900-01-01 requests the initial load. dtMedidas is kept as the buffer that
    ' every later poll extends. If it is Nothing, the next tick of CargaDatos_Siguientes repeats this load.
    dtMedidas = COMM_GET_TYR_PideMedidas_Temperaturas(Me._IDDispositivo, New Date(1900, 1, 1))

    If dtMedidas IsNot Nothing Then
      Dim serie1 As Series = ChartControl.Series("T1")
      Dim serie2 As Series = ChartControl.Series("T2")
      If serie1 IsNot Nothing And serie2 IsNot Nothing Then
        Dim tipoPeticion As enTiempoDeRecepcionDeMedidas = enTiempoDeRecepcionDeMedidas.CincoMinutos
        If Me._IDDispositivo > 0 Then
          iMinutos = iRegistros * 5
        End If
        If Me._IDDispositivo > 0 Then

          Try
            If dtMedidas IsNot Nothing AndAlso dtMedidas.Rows.Count > 0 Then
              ' BeginUpdate and EndUpdate batch the point additions so the chart redraws once
              ' instead of once per row.
              serie1.Points.BeginUpdate()
              serie2.Points.BeginUpdate()
              ' Each row with a valid date adds one point to each series at the same timestamp. A
              ' temperature that is not numeric, or fails to convert, is plotted as 0, so a row
              ' never adds to just one series.
              For Each dtRowMedida As DataRow In dtMedidas.Rows
                Dim d0 As Double = 0
                Dim d1 As Double = 0
                Dim d2 As Double = 0
                Dim d3 As Double = 0

                If IsDate(dtRowMedida("FechaHora")) Then
                  Dim lDate As Date = CDate(dtRowMedida("FechaHora"))

                  'Temperatura 1
                  If IsNumeric(dtRowMedida("Temperatura1")) Then
                    Try
                      d0 = CDbl(dtRowMedida("Temperatura1"))
                    Catch ex As Exception

                    End Try
                  End If
                  Dim Pt1 As New SeriesPoint(lDate, d0)
                  serie1.Points.Add(Pt1)


                  'Temperatura 2
                  If IsNumeric(dtRowMedida("Temperatura2")) Then
                    Try
                      d1 = CDbl(dtRowMedida("Temperatura2"))
                    Catch ex As Exception

                    End Try
                  End If
                  Dim Pt2 As New SeriesPoint(lDate, d1)
                  serie2.Points.Add(Pt2)

                End If
              Next
              serie1.Points.EndUpdate()
              serie2.Points.EndUpdate()

              If AxisXRange IsNot Nothing AndAlso serie1.Points.Count > 0 Then
                ' The X window ends at the last plotted point and starts iMinutos earlier. For
                ' example, a last point at 12:00 with 1500 minutes gives 11:00 of the previous day
                ' to 12:00.
                Dim Hasta As Date = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
                Dim Desde As Date = Hasta.AddMinutes(0 - iMinutos)
                ChartControl.BeginInit()
                AxisXRange.SetMinMaxValues(Desde, Hasta)
                ChartControl.EndInit()
              End If

            End If
            ' Runs even when the fetch returned no rows, so the Y range and end line still reflect
            ' dtMedidas.
            ActualizacionDeDatos_MinimosYMaximos()
          Catch ex As Exception
          End Try
        End If
      End If
    End If
  End Sub

  Private Sub CargaDatos_Siguientes()
    ' If the initial load produced no buffer, the poll repeats it instead of asking for
    ' increments.
    If dtMedidas Is Nothing Then
      CargaDatos_Inicial()
      Exit Sub
    End If

    ' The request carries the timestamp of the last buffered row, or the 1900 date when the buffer
    ' has no rows.
    Dim dDesde As New Date(1900, 1, 1)
    If dtMedidas.Rows.Count > 0 Then
      dDesde = CDate(dtMedidas.Rows(dtMedidas.Rows.Count - 1).Item("FechaHora"))
    End If

    Dim dtMedidas_nueva As DataTable = COMM_GET_TYR_PideMedidas_Temperaturas(Me._IDDispositivo, dDesde)

    ' When nothing new arrives, the method returns early and ActualizacionDeDatos_MinimosYMaximos
    ' is not run.
    If dtMedidas_nueva Is Nothing OrElse dtMedidas_nueva.Rows.Count <= 0 Then Exit Sub



    ' Cargamos los que vengan en dtMedidas
    Dim serie1 As Series = ChartControl.Series("T1")
    Dim serie2 As Series = ChartControl.Series("T2")
    If serie1 IsNot Nothing And serie2 IsNot Nothing Then

      If Me._IDDispositivo > 0 Then
        iMinutos = iRegistros * 5
      End If

      If Me._IDDispositivo > 0 Then

        Try
          '' ===================================================================================
          ''
          '' Añadimos las medidas nuevas al DataTable temporal
          ''
          '' ===================================================================================
          For Each dtRowMedida As DataRow In dtMedidas_nueva.Rows
            ' ImportRow copies each new row with its values into the buffer, so dtMedidas_nueva is
            ' only read afterwards.
            dtMedidas.ImportRow(dtRowMedida)
          Next

          '' ===================================================================================
          ''
          '' Borramos las medidas pasadas del dataTable temporal hasta que
          '' tengamos el mismo número de muestras que iregistros
          ''
          '' ===================================================================================
          For i As Integer = 1 To dtMedidas.Rows.Count - iRegistros
            dtMedidas.Rows.RemoveAt(0)
          Next


          If dtMedidas_nueva IsNot Nothing AndAlso dtMedidas_nueva.Rows.Count > 0 Then
            Dim Hasta As Date
            ' Only rows newer than the last plotted point are drawn, so a row already on the chart
            ' is not drawn twice. Year 1 makes every row pass when the series is empty.
            If serie1.Points.Count > 0 Then
              Hasta = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
            Else
              Hasta = New Date(1, 1, 1)
            End If
            ' The filter date is written as yyyy-MM-dd HH:mm:ss inside the Select expression, and
            ' the matching rows come back sorted by FechaHora.
            Dim medidas() As DataRow = dtMedidas_nueva.Select(String.Format("FechaHora>'{0}'", Hasta.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHora")

            If medidas.Length > 0 Then
              '' ===================================================================================
              ''
              '' Representamos los puntos nuevos
              ''
              '' ===================================================================================
              For Each drMedida As DataRow In medidas
                Dim d0 As Double = 0
                Dim d1 As Double = 0
                Dim d2 As Double = 0
                Dim d3 As Double = 0

                If IsDate(drMedida("FechaHora")) Then
                  Dim lDate As Date = CDate(drMedida("FechaHora"))
                  ' Hasta ends up as the newest drawn timestamp, which sets both the trim limit
                  ' and the end of the axis.
                  Hasta = lDate

                  'Temperatura 1
                  If IsNumeric(drMedida("Temperatura1")) Then
                    d0 = CDbl(drMedida("Temperatura1"))
                  End If
                  Dim Pt0 As New SeriesPoint(lDate, d0)
                  serie1.Points.Add(Pt0)

                  'Temperatura 2
                  If IsNumeric(drMedida("Temperatura2")) Then
                    d1 = CDbl(drMedida("Temperatura2"))
                  End If
                  Dim Pt1 As New SeriesPoint(lDate, d1)
                  serie2.Points.Add(Pt1)

                End If
              Next

              '' ===================================================================================
              ''
              '' Eliminamos los puntos que se salen de los límites del eje X
              ''
              '' ===================================================================================
              '' Escogemos el punto límite indicado por el eje de la izquierda
              '' y calculamos cuantos puntos están fuera de rango. 
              Dim limit As Date = Hasta.AddMinutes(0 - iMinutos)
              Dim bCambios As Boolean = False

              ' Points older than the limit are counted. If some points are inside the window, the
              ' newest point outside it is kept. For example, 10 old points out of 300 leads to
              ' removing 9.
              Dim iCuantosNOllegan As Integer = 0
              For Each pnt As SeriesPoint In serie1.Points
                If pnt.DateTimeArgument < limit Then iCuantosNOllegan += 1
              Next
              If iCuantosNOllegan < serie1.Points.Count Then iCuantosNOllegan -= 1
              If iCuantosNOllegan > 0 Then
                serie1.Points.RemoveRange(0, iCuantosNOllegan)
                bCambios = True
              End If

              iCuantosNOllegan = 0
              ' The second series is trimmed on its own count, which is computed the same way.
              For Each pnt As SeriesPoint In serie2.Points
                If pnt.DateTimeArgument < limit Then iCuantosNOllegan += 1
              Next
              If iCuantosNOllegan < serie2.Points.Count Then iCuantosNOllegan -= 1
              If iCuantosNOllegan > 0 Then
                serie2.Points.RemoveRange(0, iCuantosNOllegan)
                bCambios = True
              End If

              '' ===================================================================================
              ''
              '' Desplazamos o no el eje en funcion del valor de la variable bCambios
              ''
              '' ===================================================================================
              If bCambios Then
                AxisXRange.SetMinMaxValues(limit, Hasta.AddSeconds(5))
              End If
            End If
          End If
        Catch ex As Exception
          ' Errors are logged rather than raised, and the Y range is still recomputed below.
          DBG_Excepcion(True, "sxfr2TR_Temperatura", "CargaDatos_Siguiente", "", "", ex.Message)
        End Try
      End If
    End If
    ActualizacionDeDatos_MinimosYMaximos()
  End Sub

  Private Sub ActualizacionDeDatos_MinimosYMaximos()
    ' 90000 seconds is 25 hours, the same span as iMinutos when a device is set.
    Dim iVentanaTiempo As Integer = 90000
    ' The X grid is aligned to hours and measured in minutes. Each property is written only when
    ' it differs from the current value.
    Dim Mnt_Unit As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Hour
    Dim Sec_Unit As DateTimeMeasurementUnit = DateTimeMeasurementUnit.Minute


    Dim diagram As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)
    If diagram.AxisX.DateTimeGridAlignment <> Mnt_Unit Then diagram.AxisX.DateTimeGridAlignment = Mnt_Unit
    If diagram.AxisX.DateTimeMeasureUnit <> Sec_Unit Then diagram.AxisX.DateTimeMeasureUnit = Sec_Unit
    diagram.AxisX.Visible = True


    If dtMedidas IsNot Nothing Then
      Try
        If dtMedidas.Rows.Count > 0 Then

          'Linea al final. Siempre.
          PintaLineaAlFinal()

          Dim maxValue As Double = 0   'Valor máximo del eje Y
          Dim minValue As Double = 0  'Valor mínimo del eje Y
          Dim bSinLectura As Boolean = True
          Dim dValue As Double = 0  'apoyo para el valor del punto que está rebuscando

          ' Both columns of every buffered row feed one shared min and max. For example, readings
          ' between 18 and 25 give a range of 16.2 to 27.5.
          For Each dtRowMedida As DataRow In dtMedidas.Rows
            ' ========================================================================================
            '' Para calcular el valor máximo del eje y
            ' ========================================================================================
            '' Temperatura 1
            If IsNumeric(dtRowMedida("Temperatura1")) Then
              dValue = CDbl(dtRowMedida("Temperatura1"))
              ' bSinLectura marks that no reading has been taken yet. The first
              ' reading replaces minValue. maxValue starts at 0, so the maximum never goes below 0.
              If bSinLectura Then minValue = dValue : bSinLectura = False
              If dValue > maxValue Then maxValue = dValue
              If dValue < minValue Then minValue = dValue
            End If

            '' Temperatura 2
            If IsNumeric(dtRowMedida("Temperatura2")) Then
              dValue = CDbl(dtRowMedida("Temperatura2"))
              If bSinLectura Then minValue = dValue : bSinLectura = False
              If dValue > maxValue Then maxValue = dValue
              If dValue < minValue Then minValue = dValue
            End If
          Next

          'Pongo colchón
          If maxValue = 0 Then
            maxValue = 1
          Else
            maxValue = maxValue * 1.1  '+10%
          End If

          ' The minimum is lowered by 10% of its size. For example, 20 becomes 18 and -20 becomes -22.
          minValue = minValue - Math.Abs(minValue) * 0.1 '-10%

          AxisYRange.SetMinMaxValues(minValue, maxValue)

          '-------------------------------------------------------------------------------
          'Me curro el dibujo de las rayitas negras delante
          Dim row As DataRow = dtMedidas.Rows(dtMedidas.Rows.Count - 1)
          If IsDate(row("FechaHora")) Then
            Dim lFin As Date = CDate(row("FechaHora"))

            ChartControl.SuspendLayout()

            Dim lnIni As Date
            Try
              ' The window runs 90000 seconds back from lFin. Its maximum is set to lFin plus 10
              ' minutes, then its minimum is set in a separate Try. Each failure is logged with
              ' its own code, "6" or "7", and does not block the other step.
              lnIni = lFin.AddSeconds(iVentanaTiempo * -1)

              'Pongo el minmax de las rayitas siguiente de modo que 
              'el otro día apareció un fallo con el primer "-"
              'debido a que me tiraba cuatro seriespoint de más
              'Y al ponerlos el segundo "-" tiraba un exception
              Dim diagram_aux As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)
              diagram_aux.AxisX.Range.MaxValue = lFin.AddMinutes(10)
            Catch ex As Exception
              DBG_Excepcion(True, "sxfr2TR_Temperatura", "ActualizacionDeDatos_MinimosYMaximos", "6", "", ex.Message)
            End Try
            Try
              '' ===================================================================================
              ''   Primer "-"
              '' ===================================================================================
              CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = lnIni
            Catch ex As Exception
              DBG_Excepcion(True, "sxfr2TR_Temperatura", "ActualizacionDeDatos_MinimosYMaximos", "7", "", ex.Message)
            End Try

            ' This pairs with the SuspendLayout above, so layout resumes once both range writes
            ' are done.
            ChartControl.ResumeLayout()
          End If
          ''-------------------------------------------------------------------------------
        End If
      Catch ex As Exception
        DBG_Excepcion(True, "sxfr2TR_Temperatura", "ActualizacionDeDatos_MinimosYMaximos", "", "", ex.Message)
      End Try
      ' The chart is refreshed even when the calculation above failed.
      ChartControl.Refresh()
    End If
  End Sub

  ''' <summary>
  ''' Returns a copy of the buffer named after the form caption, so callers cannot change dtMedidas
  ''' through it.
  ''' </summary>
  Public ReadOnly Property ObtenerDatatableDeDatos() As Object
    Get
      Dim dtReturn As New DataTable
      dtReturn = dtMedidas.Copy
      dtReturn.TableName = Me.Caption

      Return dtReturn
    End Get
  End Property
#End Region

#Region "DATOS DE LAS SERIES"
  Dim minPoint As SeriesPoint
  Dim maxPoint As SeriesPoint

  Dim minDate As Date
  Dim maxDate As Date


  ''' <summary>
  ''' Each of these helpers returns Nothing when the diagram is not a SwiftPlotDiagram. The callers
  ''' that use AxisXRange and AxisYRange check for that first.
  ''' </summary>
  Private ReadOnly Property AxisXRange As AxisRange
    Get
      Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
      If diagram IsNot Nothing Then Return diagram.AxisX.Range
      Return Nothing
    End Get
  End Property

  Private ReadOnly Property AxisYRange As AxisRange
    Get
      Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
      If diagram IsNot Nothing Then Return diagram.AxisY.Range
      Return Nothing
    End Get
  End Property

  Private ReadOnly Property Diagram_AxisY As SwiftPlotDiagramAxisY
    Get
      Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
      If diagram IsNot Nothing Then Return diagram.AxisY
      Return Nothing
    End Get
  End Property

  Dim isInitialZoom As Boolean = True
  Dim constantLineX As New DevExpress.XtraCharts.ConstantLine()


  ''' <summary>
  ''' The time comes from the last point of T1, and the last values from both series.
  ''' </summary>
  Private Sub PintaLineaAlFinal()
    '' ===================================================================================
    ''
    '' Pintamos la linea que indica la hora y los puntos del último dato
    ''
    '' ===================================================================================

    Dim serie1 As Series = ChartControl.Series("T1")
    Dim serie2 As Series = ChartControl.Series("T2")
    If serie1 Is Nothing Or serie2 Is Nothing Then Exit Sub

    If serie1.Points.Count > 0 Then
      Dim dUltFechaMedida As Date = serie1.Points(serie1.Points.Count - 1).DateTimeArgument
      Dim ult_temp1 As Double = serie1.Points(serie1.Points.Count - 1).Values(0)
      Dim ult_temp2 As Double = serie2.Points(serie2.Points.Count - 1).Values(0)

      Dim sFrmt As String = FMT_FormatoNumeroUSA_1DEC
      Dim T1 As String = ult_temp1.ToString(sFrmt)
      Dim T2 As String = ult_temp2.ToString(sFrmt)

      ChartControl.SuspendLayout()
      With ChartControl.Titles(0)
        ' The chart title shows the newest measurement time, formatted with
        ' FMT_FECHA_Y_HORA_Y_SEGUNDO inside a resource pattern.
        .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, dUltFechaMedida.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
      End With

      Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
      ' Moves the first X-axis constant line, the one added in the constructor, to the newest
      ' timestamp.
      If diagram IsNot Nothing Then diagram.AxisX.ConstantLines(0).AxisValue = dUltFechaMedida
      ChartControl.ResumeLayout()
    End If
  End Sub
#End Region

#Region "AYUDA"
  Private Sub btnAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAyuda.Click
    ' Shows the same title (item 0) and text (item 1) as the tooltip, including the text set in
    ' Form_Load.
    Dim superTip As SuperToolTip = ToolTipController1.GetSuperTip(btnAyuda)
    Dim titleItem As ToolTipTitleItem = DirectCast(superTip.Items(0), ToolTipTitleItem)
    Dim Item_txt As ToolTipItem = DirectCast(superTip.Items(1), ToolTipItem)
    ToolTipController1.ShowHint(Item_txt.Text, titleItem.Text)

  End Sub
#End Region

  Public Sub New()
    InitializeComponent()
    ' When the diagram is a SwiftPlotDiagram, a red dashed constant line is added that is hidden
    ' from the legend and has no visible title. PintaLineaAlFinal later moves it to the last
    ' point.
    Dim d As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
    If d IsNot Nothing Then
      constantLineX.AxisValueSerializable = "01/01/01"
      constantLineX.Color = Color.FromArgb(255, 0, 0)
      constantLineX.LineStyle.DashStyle = DashStyle.Dash
      constantLineX.Name = "UltimoPunto"
      constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto
      constantLineX.ShowInLegend = False
      constantLineX.Title.Visible = False
      d.AxisX.ConstantLines.AddRange(New ConstantLine() {constantLineX})
    End If
  End Sub
  Private hitPoint As Point = Point.Empty

  Private Sub chartControl1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint
    If hitPoint <> Point.Empty Then
    End If
  End Sub
  Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    ' Each activation tells fMainForm to update its ribbon through Ribbon_VentanaMedidas.
    fMainForm.Ribbon_VentanaMedidas()
  End Sub
  Private Sub fbMDI_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
    ' Pressing the mouse on fbMDI starts a drag-drop operation with this form itself as the data
    ' and a Move effect.
    Me.DoDragDrop(Me, DragDropEffects.Move)
  End Sub

  Public Property IDCliente As Integer
    Get
      Return m_IDCliente
    End Get
    Set(ByVal value As Integer)
      m_IDCliente = value
    End Set
  End Property

  Private Sub Form_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    ' Chart title and text colours are reapplied on every paint of the form.
    CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
  End Sub

  Private Sub tmr1Minuto_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr1Minuto.Tick
    ' Each tick polls for new readings and extends the chart step by step.
    CargaDatos_Siguientes()
  End Sub
End Class
