' Plots three per-phase series, read from the TFA, TFB and TFC columns of a measurement table,
' against FechaHoraReal on a DevExpress swift plot chart. A one-second timer copies the device's
' table from the shared cllPidiendo_Medidas collection, keyed by the device ID as a string. On the
' first successful pass it loads every row. After that it appends only rows newer than the last
' plotted point and trims points older than the iMinutos window. PintaLineaAlFinal then rewrites
' the titles and moves the constant line that the constructor adds to the X axis. Closing the
' window unregisters its Key from cllFormsAbiertos and calls Dispositivo_NoPedir.
Imports DevExpress.XtraCharts

Public Class sxfrTension3Fases

    ''' <summary>
    ''' Overwritten in Form_Load from ObtenerIDClienteDelKEY(m_Key), so Key must be assigned before
    ''' the form loads for this value to hold.
    ''' </summary>
    Private m_IDCliente As Integer = 0  ' Cliente del dispositivo asignado a la ventana.
    Private _IDDispositivo As Integer = 0

    ''' <summary>
    ''' Registration key in cllFormsAbiertos; while it stays empty, CerrarVentana does nothing.
    ''' </summary>
    Private m_Key As String = ""

    Private bPrimerSegundo As Boolean = True
    Private sTipSeleccion As String = ""

    ''' <summary>
    ''' Width in minutes of the visible X window and of the trimming threshold. For a device found
    ''' in cllDispositivos it is reset on every tick: 5 for Instantaneo, 300 for Minuto,
    ''' CincoMinutos and QuinceMinutos, and 60 otherwise.
    ''' </summary>
    Private iMinutos As Integer = 5 ' Minutos que se pintan SIN actualizar de una pasada: Se actualiza cada X medidas, sin redibujar toda la gráfica.
    ''' <summary>
    ''' Switches the timer from full load to incremental append. It becomes True only once series
    ''' FaseA holds at least one point and the X range is reachable; until then the full load is
    ''' retried every second.
    ''' </summary>
    Private bMedidasAnterioresPintadas As Boolean = False ' Para saber si ya se han pintado las medidas anteriores.

    Public Property PanelNumber As Integer = 0 'Número de panel

    'ID de dispositivo
    Public Property IDDispositivo As Integer
        Get
            Return _IDDispositivo
        End Get
        Set(value As Integer)
            ' Stores the ID only; existing points are not cleared, and the next tick reads the
            ' shared table under the new ID. A value of 0 or less makes Form_Shown clear the
            ' series and the timer draw nothing.
            _IDDispositivo = value
        End Set
    End Property

    Dim hitPoint As Point = Point.Empty

    ''' <summary>
    ''' The timer and PintaLineaAlFinal declare local minDate/maxDate variables that shadow these
    ''' fields.
    ''' </summary>
    Dim minPoint As SeriesPoint
    Dim maxPoint As SeriesPoint

    Dim minDate As Date
    Dim maxDate As Date

    Dim isInitialZoom As Boolean = True

    ''' <summary>
    ''' Built and attached as an X-axis constant line in the constructor; PintaLineaAlFinal moves it
    ''' to the date of the newest point.
    ''' </summary>
    Dim constantLineX As New ConstantLine()

#Region "Parametros a informar en la configración"
    Private Shared intervalsCount As Integer = 6

#End Region

#Region "Informes"

#Region "Titulo en los informes"
    ''' <summary>
    ''' Maps to the form's Text, which ObtenerDatatableDeDatos also uses as the exported table's
    ''' TableName.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

#End Region

#Region "Obtener TABLA con los datos para los informes"
    ''' <summary>
    ''' Returns a copy of the shared table, so a caller cannot alter the rows the timer reads. If
    ''' the ID is 0 or less, not registered, or its entry is Nothing, the result is an empty table
    ''' with no columns. Either way the TableName is set to Caption.
    ''' </summary>
    Public ReadOnly Property ObtenerDatatableDeDatos()
        Get

            Dim dtDev As New Data.DataTable

            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Dim dtPintado As Data.DataTable = Nothing
                    Try
                        dtPintado = cllPidiendo_Medidas.Item(_IDDispositivo.ToString)
                        If dtPintado IsNot Nothing Then
                            dtDev = dtPintado.Copy
                        End If
                    Catch ex As Exception
                        ' A failed lookup or copy is logged and the empty table is still returned.
                        DBG_Excepcion(True, "sxfrTension3Fases", "ObtenerDatatableDeDatos", "1", "", ex.Message)
                    End Try

                End If
            End If

            dtDev.TableName = Me.Caption

            Return dtDev

        End Get
    End Property


#End Region

#End Region

#Region "KEY (IDCliente_IDDispositivo_IDParametro)"
    Public Property Key() As String
        Get
            Return (m_Key)
        End Get

        Set(value As String)
            m_Key = value
        End Set

    End Property
#End Region


#Region "Antes de cerrar la ventana"
    Private Sub Form_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CerrarVentana()
    End Sub

    ''' <summary>
    ''' Acts only while the Key is non-empty and still registered, so a second call after removal
    ''' does not call Dispositivo_NoPedir again. Both conditions are evaluated because And does not
    ''' short-circuit.
    ''' </summary>
    Sub CerrarVentana()
        If m_Key <> "" And cllFormsAbiertos.Contains(m_Key) Then
            cllFormsAbiertos.Remove(m_Key)
            Dispositivo_NoPedir(_IDDispositivo)
        End If
    End Sub

#End Region

#Region "Al mostrar la ventana: Selección de pestaña de datos"
    ''' <summary>
    ''' A device ID of 0 or less marks the window as a question form, and its three series are
    ''' emptied when it is shown.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        Dim bEsFormularioPregunta As Boolean = False
        If _IDDispositivo <= 0 Then bEsFormularioPregunta = True

        If bEsFormularioPregunta Then
            ' Si es formulario para preguntar, dejar las colecciones vacias.
            ChartControl.Series("FaseA").Points.Clear()
            ChartControl.Series("FaseB").Points.Clear()
            ChartControl.Series("FaseC").Points.Clear()
        End If

    End Sub

#End Region

#Region "Al cargar la ventana: Inicialización de Datos"
    ''' <summary>
    ''' Setup runs in a fixed order: Key must already be set to derive the client ID, then titles,
    ''' sizes and bindings are prepared. The timer is enabled only at the end, so the first tick
    ''' sees configured series.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Propiedades para mostrar ventanas en multiples pantallas
        PonToolTipPanelesMultimonitor(ToolTipController1, fbMDI)

        ' Propiedades para el boton de ayuda
        PonToolFadeButton(ToolTipController1, btnAyuda, lblAyuda_Caption.Text, lblAyuda_Text.Text)

        'Identificativo del dispositivo
        ChartControl.Titles(0).Text = lblTitulo1.Text
        ChartControl.Titles(1).Text = lblTitulo2.Text

        ChartControl.Series("FaseA").LegendText = lblSerie1.Text
        ChartControl.Series("FaseB").LegendText = lblSerie2.Text
        ChartControl.Series("FaseC").LegendText = lblSerie3.Text

        m_IDCliente = ObtenerIDClienteDelKEY(m_Key)

        ChartControl.Location = New Point(0, 0)
        ' ChartControl.Top is 0 after the previous line, so an 800x600 form gives a 792x570 chart.
        Dim pnl_Ancho As Integer = Me.Width - 8
        Dim pnl_Alto As Integer = Me.Height - (ChartControl.Top + 30)
        ChartControl.Size = New Size(pnl_Ancho, pnl_Alto)

        ' Tooltip de la ventana.
        CType(ToolTipController1.GetSuperTip(btnAyuda).Items(1), DevExpress.Utils.ToolTipItem).Text = sTextoTipAyuda_Medidas

        ' Rangos inicio
        If AxisYRange IsNot Nothing Then
            ' Placeholder Y range; the first drawn tick replaces it with a range computed from the
            ' data.
            AxisYRange.SetMinMaxValues(0, 1)
        End If

        ' Textos porDefecto a los puntos representados
        Dim sLeyenda As String = My.Resources.UserMessages.DATA_TENSIONES3FASES_LeyendaTensionFaseX

        With ChartControl.Series("FaseA")
            ' Default bindings are applied only when the argument member or the first value member
            ' is unset. Their legend text then replaces the label text set above, filling the
            ' phase letter into the resource format.
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "TFA"
                .LegendText = String.Format(sLeyenda, "A")
            End If
        End With

        With ChartControl.Series("FaseB")
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "TFB"
                .LegendText = String.Format(sLeyenda, "B")
            End If
        End With
        With ChartControl.Series("FaseC")
            If .ArgumentDataMember Is Nothing Or .ValueDataMembers(0) Is Nothing Then
                .ArgumentDataMember = "FechaHoraReal"
                .ValueDataMembers(0) = "TFC"
                .LegendText = String.Format(sLeyenda, "C")
            End If
        End With

        ' Enabling the timer last ensures ticks start only after the chart is fully configured.
        tmr1Segundo.Enabled = True

    End Sub
#End Region

#Region "Propiedades de los diagramas 2D"
    ''' <summary>
    ''' Returns Nothing when the diagram is not a SwiftPlotDiagram, so callers test it before use.
    ''' </summary>
    Private ReadOnly Property AxisXRange() As AxisRange
        Get
            Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If diagram IsNot Nothing Then Return diagram.AxisX.Range

            Return Nothing
        End Get
    End Property

    Private ReadOnly Property AxisYRange() As AxisRange
        Get
            Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
            If diagram IsNot Nothing Then Return diagram.AxisY.Range

            Return Nothing
        End Get
    End Property
#End Region


#Region "Temporizador 1 segundo: Buscar datos en la colección de memoria y pintarlos."

    ''' <summary>
    ''' Each tick picks the window width and axis units from the device's reception mode. It then
    ''' adds points, either all rows the first time or only newer rows, and trims old points. When
    ''' anything was added it rescales Y over the whole table and sets the X range around the last
    ''' row.
    ''' </summary>
    Private Sub tmr1Segundo_Tick(sender As Object, e As System.EventArgs) Handles tmr1Segundo.Tick

        Dim TFA_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim TFB_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim TFC_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")

        Dim sCampoTFA As String = "TFA"
        Dim sCampoTFB As String = "TFB"
        Dim sCampoTFC As String = "TFC"

        ' Any missing series aborts the tick; Or evaluates all three tests.
        If TFA_Serie Is Nothing Or TFB_Serie Is Nothing Or TFC_Serie Is Nothing Then Exit Sub

        Dim dtPintado As Data.DataTable
        Dim bPintado As Boolean

        Dim MascaraStandard As Integer = 100 ' Máscara estándar. Se cambia a la del dispositivo, si hay independencia.

        ' The reception mode drives the window width, the axis units and the right-hand margin of
        ' the X range.
        Dim eTiempoDeRecepcionDeMedidas As enTiempoDeRecepcionDeMedidas = DEV_TiempoDeRecepcionDeMedidas(_IDDispositivo)

#Region "Rangos X"
        ' ########## INTERVALOS DE TIEMPO
        Dim DateTimeGridAlignment_Actual As DevExpress.XtraCharts.DateTimeMeasurementUnit = DateTimeMeasurementUnit.Hour
        Dim DateTimeMeasureUnit_Actual As DevExpress.XtraCharts.DateTimeMeasurementUnit = DateTimeMeasurementUnit.Minute

        ' History span in seconds. Later the left X edge is set to the last row's time minus this
        ' value, for example 3600 gives one hour before it.
        Dim iSegundos As Integer = DEV_SegundosParaDispositivo(_IDDispositivo)

        ' MINUTOS QUE SE PINTAN SIM ACTUALIZAR DE UNA PASADA : SE ACTUALIZA CADA X MEDIDAS, SIN REDIBUJAR TODA LA GRÁFICA.
        Dim iSegundosActualizacion As Integer = DEV_MedidasCadaXSegundos(_IDDispositivo)

#End Region

        ' For an unregistered device, iMinutos keeps its previous value (initially 5) and the axis
        ' units stay at Hour/Minute.
        If _IDDispositivo > 0 Then
            If cllDispositivos.Contains(_IDDispositivo.ToString) Then
                iMinutos = 60 ' Por defecto 60 minutos.
                MascaraStandard = iSegundosActualizacion * 1000
                Select Case eTiempoDeRecepcionDeMedidas
                    Case enTiempoDeRecepcionDeMedidas.SIN_RECEPCION
                        ' No se ha recibido la maścara del dispositivo para la recepción de medidas.
                    Case enTiempoDeRecepcionDeMedidas.Instantaneo
                        DateTimeGridAlignment_Actual = DateTimeMeasurementUnit.Minute
                        DateTimeMeasureUnit_Actual = DateTimeMeasurementUnit.Second
                        iMinutos = 5
                    Case enTiempoDeRecepcionDeMedidas.Minuto
                        DateTimeGridAlignment_Actual = DateTimeMeasurementUnit.Hour
                        DateTimeMeasureUnit_Actual = DateTimeMeasurementUnit.Minute
                        ' 60 * 5 gives 300 minutes, that is a five-hour window.
                        iMinutos = 60 * 5
                    Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                        iMinutos = 60 * 5 ' Cada 5 minutos se pinta la lista.
                    Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                        iMinutos = 60 * 5 ' Cada 5 minutos se pinta la lista.
                End Select
            End If
        End If

        bPintado = False
        dtPintado = Nothing
        ' The first branch does a full load of every row. The Else branch appends only rows dated
        ' after the last plotted point.
        If bMedidasAnterioresPintadas = False Then
            ' CADA MINUTO Y SIN HABER PINTADO LAS MEDIDAS ANTERIORES: Pintar todas las medidas anteriores.
            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        ' If the entry is not a DataTable, TryCast yields Nothing and .Copy
                        ' throws. The empty Catch swallows it, and the load is retried on the next
                        ' tick.
                        dtPintado = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), Data.DataTable).Copy
                        If dtPintado IsNot Nothing AndAlso dtPintado.Rows.Count > 0 Then

                            TFA_Serie.Points.BeginUpdate()
                            TFB_Serie.Points.BeginUpdate()
                            TFC_Serie.Points.BeginUpdate()
                            ' Rows without a valid FechaHoraReal are skipped. A non-numeric phase
                            ' value is plotted as 0, so all three series stay the same length.
                            For Each dr As Data.DataRow In dtPintado.Rows
                                Dim dValor As Double = 0
                                If IsDate(dr.Item("FechaHoraReal")) Then
                                    Dim dFechaHora As Date = CType(dr.Item("FechaHoraReal"), Date)

                                    If IsNumeric(dr.Item(sCampoTFA)) Then dValor = CDbl(dr.Item(sCampoTFA))
                                    ' Añadir el punto. Se redibuja después de completarlo con todas las medidas.
                                    TFA_Serie.Points.Add(New SeriesPoint(dFechaHora, dValor))

                                    If IsNumeric(dr.Item(sCampoTFB)) Then dValor = CDbl(dr.Item(sCampoTFB)) Else dValor = 0
                                    ' Añadir el punto. Se redibuja después de completarlo con todas las medidas.
                                    TFB_Serie.Points.Add(New SeriesPoint(dFechaHora, dValor))

                                    If IsNumeric(dr.Item(sCampoTFC)) Then dValor = CDbl(dr.Item(sCampoTFC)) Else dValor = 0
                                    ' Añadir el punto. Se redibuja después de completarlo con todas las medidas.
                                    TFC_Serie.Points.Add(New SeriesPoint(dFechaHora, dValor))

                                    bPintado = True
                                End If
                            Next
                            ' EndUpdate redraws each series once after all rows are added, instead
                            ' of once per point.
                            TFA_Serie.Points.EndUpdate()
                            TFB_Serie.Points.EndUpdate()
                            TFC_Serie.Points.EndUpdate()
                            If AxisXRange IsNot Nothing Then
                                ' Ver los últimos X minutos. Con las zoomAnalógica de la gráfica se verá mejoar.
                                If TFA_Serie.Points.Count > 0 Then
                                    bMedidasAnterioresPintadas = True
                                    Dim maxDate As Date = TFA_Serie.Points(TFA_Serie.Points.Count - 1).DateTimeArgument
                                    ' Shows the last iMinutos minutes; for example, a last point
                                    ' at 10:30 with iMinutos 5 gives 10:25 to 10:30.
                                    Dim minDate As Date = maxDate.AddMinutes(-iMinutos)

                                    ChartControl.BeginInit()
                                    AxisXRange.SetMinMaxValues(minDate, maxDate)
                                    ChartControl.EndInit()
                                End If
                            End If
                        End If
                    Catch ex As Exception
                    End Try

                End If
            End If

        Else

            ' PINTAR SÓLO LAS MEDIDAS QUE FALTAN.

            If _IDDispositivo > 0 Then
                If cllPidiendo_Medidas.Contains(_IDDispositivo.ToString) Then
                    Try
                        ' Same copy pattern as the full load; an exception here is logged instead
                        ' of swallowed.
                        dtPintado = TryCast(cllPidiendo_Medidas.Item(_IDDispositivo.ToString), Data.DataTable).Copy
                        If dtPintado IsNot Nothing AndAlso dtPintado.Rows.Count > 0 Then
                            Dim maxDate As Date
                            If TFA_Serie.Points.Count > 0 Then
                                maxDate = TFA_Serie.Points(TFA_Serie.Points.Count - 1).DateTimeArgument
                            Else
                                ' An empty series uses year 1 as the cut-off, so the filter
                                ' selects every row.
                                maxDate = New Date(1, 1, 1)
                            End If

                            ' Ordenadas, buscar fecha mayor a la última representada.
                            Dim aDR As Data.DataRow() = dtPintado.Select(String.Format("FechaHoraReal>'{0}'", maxDate.ToString("yyyy-MM-dd HH:mm:ss")), "FechaHoraReal")

                            If aDR.Length > 0 Then
                                ' Añadir los puntos. Se redibuja después de completarlo con todas las medidas.
                                For Each dr As Data.DataRow In aDR
                                    Dim dTFA As Double = 0
                                    Dim dTFB As Double = 0
                                    Dim dTFC As Double = 0
                                    If IsDate(dr.Item("FechaHoraReal")) Then
                                        Dim dFechaHora As Date = CType(dr.Item("FechaHoraReal"), Date)
                                        ' maxDate advances to the newest appended row, so the
                                        ' trimming window is anchored to it.
                                        maxDate = dFechaHora

                                        If IsNumeric(dr.Item(sCampoTFA)) Then dTFA = CDbl(dr.Item(sCampoTFA))
                                        TFA_Serie.Points.Add(New SeriesPoint(dFechaHora, dTFA))

                                        If IsNumeric(dr.Item(sCampoTFB)) Then dTFB = CDbl(dr.Item(sCampoTFB))
                                        TFB_Serie.Points.Add(New SeriesPoint(dFechaHora, dTFB))

                                        If IsNumeric(dr.Item(sCampoTFC)) Then dTFC = CDbl(dr.Item(sCampoTFC))
                                        TFC_Serie.Points.Add(New SeriesPoint(dFechaHora, dTFC))

                                        bPintado = True
                                    End If
                                Next


                                ' Borrado. Dejar las medidas de las últimas X.

                                Dim minDate As Date = maxDate.AddMinutes(-iMinutos)

                                Dim bModificacionFecha As Boolean = False

                                Dim iCountRemove As Integer = 0

                                ' Buscar los puntos a partir de los cuales se borra (por si los datos no llegan ordenados por fecha de forma correcta).

                                For Each sp As SeriesPoint In TFA_Serie.Points
                                    If sp.DateTimeArgument < minDate Then
                                        iCountRemove += 1
                                    End If
                                Next
                                ' One old point is kept unless every point is old. With 10 points
                                ' and 4 old, 3 are removed, so the line still enters from the left
                                ' edge. With all 10 old, all 10 go. A count of 1 becomes 0 and
                                ' nothing is removed.
                                If iCountRemove < TFA_Serie.Points.Count Then iCountRemove -= 1
                                If iCountRemove > 0 Then
                                    TFA_Serie.Points.RemoveRange(0, iCountRemove)

                                    bModificacionFecha = True ' Borrar puntos y redibujar zoom.

                                End If
                                iCountRemove = 0
                                For Each sp As SeriesPoint In TFB_Serie.Points
                                    If sp.DateTimeArgument < minDate Then
                                        iCountRemove += 1
                                    End If
                                Next
                                If iCountRemove < TFB_Serie.Points.Count Then iCountRemove -= 1
                                If iCountRemove > 0 Then
                                    TFB_Serie.Points.RemoveRange(0, iCountRemove)

                                    bModificacionFecha = True ' Borrar puntos y redibujar zoom.

                                End If
                                iCountRemove = 0
                                For Each sp As SeriesPoint In TFC_Serie.Points
                                    If sp.DateTimeArgument < minDate Then
                                        iCountRemove += 1
                                    End If
                                Next
                                If iCountRemove < TFC_Serie.Points.Count Then iCountRemove -= 1
                                If iCountRemove > 0 Then
                                    TFC_Serie.Points.RemoveRange(0, iCountRemove)

                                    bModificacionFecha = True ' Borrar puntos y redibujar zoom.

                                End If

                                ' The X range is moved here only when points were trimmed, with 5
                                ' seconds of right margin. The block below can still override both
                                ' edges.
                                If bModificacionFecha Then

                                    AxisXRange.SetMinMaxValues(minDate, maxDate.AddSeconds(5))

                                End If
                            End If
                        End If
                    Catch ex As Exception
                        DBG_Excepcion(True, "sxfPotenciaAparente_Linea", "tmr1Segundo.Tick", "", "", ex.Message)
                    End Try

                End If
            End If

        End If

        ' True only when at least one row with a valid date was added this tick.
        If bPintado Then
            ' A direct cast that assumes a SwiftPlotDiagram. Units are written only when they
            ' differ from the current ones.
            Dim diagram As SwiftPlotDiagram = CType(ChartControl.Diagram, SwiftPlotDiagram)

            If diagram.AxisX.DateTimeGridAlignment <> DateTimeGridAlignment_Actual Then diagram.AxisX.DateTimeGridAlignment = DateTimeGridAlignment_Actual
            If diagram.AxisX.DateTimeMeasureUnit <> DateTimeMeasureUnit_Actual Then diagram.AxisX.DateTimeMeasureUnit = DateTimeMeasureUnit_Actual

            diagram.AxisX.Visible = True

            ' dtPintado holds the full copied table in both branches, so Y is scaled over every
            ' row, not just the visible window.
            If dtPintado IsNot Nothing Then
                Try
                    If dtPintado.Rows.Count > 0 Then
                        PintaLineaAlFinal()

                        Dim dMaxValor As Double = 0
                        ' -1 marks the minimum as not yet set, and the first numeric value
                        ' replaces it. Because the maximum starts at 0, it is never below 0.
                        Dim dMinValor As Double = -1
                        Dim dValor As Double = 0

                        For Each dr As Data.DataRow In dtPintado.Rows
                            If IsNumeric(dr.Item(sCampoTFA)) Then
                                dValor = CDbl(dr.Item(sCampoTFA))
                                If dMinValor < 0 Then dMinValor = dValor
                                If dValor > dMaxValor Then dMaxValor = dValor
                                If dValor < dMinValor Then dMinValor = dValor
                            End If
                            If IsNumeric(dr.Item(sCampoTFB)) Then
                                dValor = CDbl(dr.Item(sCampoTFB))
                                If dMinValor < 0 Then dMinValor = dValor
                                If dValor > dMaxValor Then dMaxValor = dValor
                                If dValor < dMinValor Then dMinValor = dValor
                            End If
                            If IsNumeric(dr.Item(sCampoTFC)) Then
                                dValor = CDbl(dr.Item(sCampoTFC))
                                If dMinValor < 0 Then dMinValor = dValor
                                If dValor > dMaxValor Then dMaxValor = dValor
                                If dValor < dMinValor Then dMinValor = dValor
                            End If
                        Next


                        ' Pads the range: a max of 230 becomes 253 and a min of 210 becomes 189.
                        ' If every value is 0, the range becomes 0 to 1. A negative minimum is
                        ' clamped to 0 before scaling.
                        If dMaxValor = 0 Then dMaxValor = 1 Else dMaxValor *= 1.1
                        If dMinValor < 0 Then dMinValor = 0
                        dMinValor *= 0.9

                        AxisYRange.SetMinMaxValues(dMinValor, dMaxValor)

                        Dim drUltimoPunto As Data.DataRow
                        ' Tomar valor máximo, por si la tabla no viene ordenada.
                        drUltimoPunto = dtPintado.Rows(dtPintado.Rows.Count - 1) ' Última medida.

                        If IsDate(drUltimoPunto.Item("FechaHoraReal")) Then
                            Dim dFechaHora As Date = CType(drUltimoPunto.Item("FechaHoraReal"), Date)

                            ChartControl.SuspendLayout()

                            ' RANGOS INICIO
                            Dim dHistoMin As Date
                            Try
                                dHistoMin = dFechaHora.AddSeconds(iSegundos * -1)

                                ' Right margin by mode: 5 seconds, 2, 10 or 30 minutes.
                                ' SIN_RECEPCION leaves MaxValue as it was. Each branch replaces
                                ' the maximum set by the trimming code above.
                                Select Case eTiempoDeRecepcionDeMedidas
                                    Case enTiempoDeRecepcionDeMedidas.Instantaneo
                                        CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHora.AddSeconds(5)
                                    Case enTiempoDeRecepcionDeMedidas.Minuto
                                        CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHora.AddMinutes(2)
                                    Case enTiempoDeRecepcionDeMedidas.CincoMinutos
                                        CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHora.AddMinutes(10)
                                    Case enTiempoDeRecepcionDeMedidas.QuinceMinutos
                                        CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MaxValue = dFechaHora.AddMinutes(30)
                                End Select
                            Catch ex As Exception
                                DBG_Excepcion(True, "sxfrTension3Fases", "tmr1Segundo_Tick", "6", "", ex.Message)
                            End Try
                            ' MinValue is set in its own Try, so it is still attempted when
                            ' setting the maximum failed; each failure is logged with its own step
                            ' code.
                            Try
                                CType(ChartControl.Diagram, SwiftPlotDiagram).AxisX.Range.MinValue = dHistoMin
                            Catch ex As Exception
                                DBG_Excepcion(True, "sxfrTension3Fases", "tmr1Segundo_Tick", "7", "", ex.Message)
                            End Try
                            ChartControl.ResumeLayout()

                        End If
                    End If
                Catch ex As Exception
                    DBG_Excepcion(True, "sxfrTension3Fases", "tmr1Segundo.Tick", "", "", ex.Message)
                End Try

                ' Forces a repaint after the range and title changes.
                ChartControl.Refresh()
            End If
        End If

    End Sub

#End Region

#Region "Pinta línea de zoom al final"

    ''' <summary>
    ''' Reads the newest point of each series. Only FaseA's count is checked; B and C are assumed
    ''' non-empty because all three are appended together. Title 0 gets the date and Title 1 gets
    ''' the three formatted values.
    ''' </summary>
    Private Sub PintaLineaAlFinal()


        Dim TFA_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseA")
        Dim TFB_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseB")
        Dim TFC_Serie As DevExpress.XtraCharts.Series = ChartControl.Series("FaseC")

        If TFA_Serie Is Nothing Or TFB_Serie Is Nothing Or TFC_Serie Is Nothing Then Exit Sub

        If TFA_Serie.Points.Count > 0 Then

            Dim maxDate As Date = TFA_Serie.Points(TFA_Serie.Points.Count - 1).DateTimeArgument
            Dim dValorA As Double = TFA_Serie.Points(TFA_Serie.Points.Count - 1).Values(0)
            Dim dValorB As Double = TFB_Serie.Points(TFB_Serie.Points.Count - 1).Values(0)
            Dim dValorC As Double = TFC_Serie.Points(TFC_Serie.Points.Count - 1).Values(0)

            Dim sTextoValor As String
            ' Each value is formatted with the shared USA number format before being placed into
            ' the resource text.
            Dim sFormat As String = FMT_FormatoNumeroUSA
            Dim sValorA As String = dValorA.ToString(sFormat)
            Dim sValorB As String = dValorB.ToString(sFormat)
            Dim sValorC As String = dValorC.ToString(sFormat)

            ChartControl.SuspendLayout()
            sTextoValor = My.Resources.UserMessages.DATA_TENSIONES3FASES_TensionesPorFase
            sTextoValor = String.Format(sTextoValor, sValorA, sValorB, sValorC)

            With ChartControl.Titles(0)
                .Text = String.Format(My.Resources.UserMessages.DATA_VARIOS_FechaX, maxDate.ToString(FMT_FECHA_Y_HORA_Y_SEGUNDO))
            End With
            With ChartControl.Titles(1)
                .Text = sTextoValor
            End With

            Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)

            If diagram IsNot Nothing Then
                ' ConstantLines(0) is expected to be the line added in the constructor; it marks
                ' the newest point.
                diagram.AxisX.ConstantLines(0).AxisValue = maxDate
            End If

            ChartControl.ResumeLayout()
        End If


    End Sub

#End Region

#Region "Ventana de ayuda de medidas."

    ''' <summary>
    ''' Shows the help super-tip as a hint: item 0 supplies the title, and item 1 the body text set
    ''' in Form_Load.
    ''' </summary>
    Private Sub btnAyuda_Click(sender As System.Object, e As System.EventArgs) Handles btnAyuda.Click

        Dim st = ToolTipController1.GetSuperTip(btnAyuda)
        Dim ttt = CType(st.Items(0), DevExpress.Utils.ToolTipTitleItem)
        Dim tt = CType(st.Items(1), DevExpress.Utils.ToolTipItem)

        ToolTipController1.ShowHint(tt.Text, ttt.Text)

    End Sub


#End Region

#Region "Constructor"

    ''' <summary>
    ''' The constant line is created after InitializeComponent because it needs the designer-built
    ''' diagram. It starts at a placeholder date, hidden from the legend and without a visible
    ''' title, until the first drawn tick moves it.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Añade cualquier inicialización después de la llamada a InitializeComponent().
        Dim diagram As SwiftPlotDiagram = TryCast(ChartControl.Diagram, SwiftPlotDiagram)
        If diagram IsNot Nothing Then
            constantLineX.AxisValueSerializable = "01/01/01"
            constantLineX.Color = Color.FromArgb(255, 0, 0)
            constantLineX.LineStyle.DashStyle = DashStyle.Dash
            constantLineX.Name = "UltimoPunto"
            constantLineX.Title.Text = My.Resources.UserMessages.DATA_VARIOS_UltimoPunto  ' Último punto
            constantLineX.ShowInLegend = False
            constantLineX.Title.Visible = False
            diagram.AxisX.ConstantLines.AddRange(New ConstantLine() {constantLineX})
        End If
    End Sub

#End Region

#Region "Pintado"
    Private Sub chartControl1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles ChartControl.Paint

        If hitPoint <> Point.Empty Then


        End If

    End Sub

    Private Sub ChartControl_BoundDataChanged(sender As System.Object, e As System.EventArgs) Handles ChartControl.BoundDataChanged
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each activation tells the main form to show the ribbon state for measurement windows.
    ''' </summary>
    Private Sub Form_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        fMainForm.Ribbon_VentanaMedidas()
    End Sub

    ''' <summary>
    ''' Pressing on fbMDI starts a Move drag-and-drop whose data is this whole form.
    ''' </summary>
    Private Sub fbMDI_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles fbMDI.MouseDown
        MyBase.DoDragDrop(Me, DragDropEffects.Move)
    End Sub

#End Region


#Region "Cliente al que pertenece el dispositivo que identifica la ventana"
    ''' <summary>
    ''' Any value set here is replaced in Form_Load by the client ID derived from Key.
    ''' </summary>
    Public Property IDCliente() As Integer
        Get
            Return (m_IDCliente)
        End Get

        Set(value As Integer)
            m_IDCliente = value
        End Set

    End Property
#End Region

    ''' <summary>
    ''' Chart title and text colours are reapplied on every paint of the form.
    ''' </summary>
    Private Sub sxfrTension3Fases_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        CHARTCONTROL_ColoresEnTitulosYTextos(ChartControl)
    End Sub
End Class
