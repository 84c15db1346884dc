' Draws a consumption model as a bar chart of the 96 quarter-hours of a day and keeps that chart
' in step with the grid of hour ranges. RepintaDatos turns the grid rows into the quarter-hour
' collection cllQH, keyed by "HH:mm", by calling QH_Vacia with the default level and then QH_Añade
' for each range. PintaDatos then plots one point per quarter, and CustomDrawSeriesPoint colours
' each bar from cllQH, dimming bars outside the rtcHoras selection. RecrearRegistros does the
' reverse, collapsing runs in cllQH back into grid rows. Every chart argument sits on the same
' fixed day, one day after an empty Date, so bars, axis range and selection lines line up.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Collections.ObjectModel



Partial Public Class frmADMIN_Modelo
    Inherits DevExpress.XtraEditors.XtraForm

#Region " Declaraciones "


#End Region

#Region " Repinta los datos "

    ''' <summary>
    ''' Rebuilds cllQH from the default level and the grid rows, then redraws the chart. It does
    ''' nothing when no default level can be found.
    ''' </summary>
    Private Sub RepintaDatos()

        Dim dr_NivelDefecto As Object
        ' While the form is loading, the lookup may not have a selected row yet, so the block
        ' below falls back to finding _IDNivelPorDefecto in the lookup's own table.
        dr_NivelDefecto = lueNivelPorDefecto.GetSelectedDataRow

        If bCargandoDatos And _IDNivelPorDefecto > 0 Then
            If dr_NivelDefecto Is Nothing Then
                If lueNivelPorDefecto.Properties.DataSource IsNot Nothing Then
                    Dim dtNiveles As DataTable
                    dtNiveles = lueNivelPorDefecto.Properties.DataSource
                    Dim drs() As DataRow
                    drs = dtNiveles.Select("IDNivel = " & _IDNivelPorDefecto.ToString)
                    If drs.Length > 0 Then
                        dr_NivelDefecto = drs(0)
                    End If
                End If
            End If
        End If

        If dr_NivelDefecto IsNot Nothing Then

            'Datos del Nivel Por Defecto
            '---------------------------------------------------------------------
            Dim iIDNivelDefecto As Integer = dr_NivelDefecto("IDNivel")
            ' Columns are read with implicit conversions, so a DBNull in Descripcion, Nivel_Hasta
            ' or Color raises a cast error.
            Dim sNivelDefecto As String = dr_NivelDefecto("Descripcion")
            Dim dKWHastaNivelDefecto As Double = dr_NivelDefecto("Nivel_Hasta")
            Dim cColorNivelDefecto As Color = QH_ColorPorDefecto
            Dim sColor As String
            Dim bProductivoDefecto As Boolean = False

            sColor = dr_NivelDefecto("Color")
            If IsNumeric(sColor) Then
                ' Color holds an integer code, which DameColor converts. A non-numeric value
                ' leaves QH_ColorPorDefecto in place.
                cColorNivelDefecto = DameColor(CInt(sColor))
            End If


            'Vacia el diccionario de horas
            QH_Vacia(iIDNivelDefecto, sNivelDefecto, dKWHastaNivelDefecto, cColorNivelDefecto, bProductivoDefecto)

            'Rellena el Diccionario con los datos del Grid,
            'pero borrando el Nivel Por Defecto
            '----------------------------------------------------------------------
            Dim dt As DataTable
            ' The grid's bound table is edited in place, so the rows removed below also disappear
            ' from the grid.
            dt = grdRangoHoras.DataSource
            If dt IsNot Nothing Then
                If dt.Rows.Count > 0 Then

                    Dim sFiltro As String
                    Dim drs() As DataRow
                    Dim dr As DataRow

                    ' Non-productive ranges of the default level are dropped because the default
                    ' level is handed to QH_Vacia as the base. Productive ranges of it stay in the
                    ' grid but are skipped by the loop below.
                    sFiltro = "IDNivel={0} AND Productivo=FALSE"
                    sFiltro = String.Format(sFiltro, iIDNivelDefecto)
                    drs = dt.Select(sFiltro)
                    If drs.Length > 0 Then
                        For Each dr In drs
                            dt.Rows.Remove(dr)
                        Next
                    End If

                    Dim iIDNivel As Integer
                    Dim sHoraDESDE As String
                    Dim sHoraHASTA As String
                    Dim sNivel As String
                    Dim bProductivo As Boolean

                    Dim dKWHasta As Double
                    Dim oColor As Color

                    For Each dr In dt.Rows
                        iIDNivel = dr("IDNivel")

                        'El Nivel por defecto ya lo ha puesto al principio
                        If iIDNivel <> iIDNivelDefecto Then

                            sHoraDESDE = dr("HoraDesde")
                            sHoraHASTA = dr("HoraHasta")
                            ' HoraHasta is stored as the exclusive end and cllQH needs the last
                            ' quarter included. For example, 10:00 becomes 09:45, and 00:00 (end
                            ' of day) becomes 23:45 instead of wrapping to the previous day.
                            If IsDate(sHoraHASTA) Then
                                'Si la ultima hora es 00:00, quiere decir que acaba a las 23:45
                                Dim dHoraHASTA As Date
                                dHoraHASTA = CDate(sHoraHASTA)
                                If dHoraHASTA.ToString("HH:mm") = "00:00" Then
                                    sHoraHASTA = "23:45"
                                Else
                                    dHoraHASTA = dHoraHASTA.AddMinutes(-15)
                                    sHoraHASTA = dHoraHASTA.ToString("HH:mm")
                                End If
                            End If

                            sNivel = dr("Nivel")
                            dKWHasta = dr("KWHasta")
                            sColor = dr("Color")
                            bProductivo = dr("Productivo")
                            If IsNumeric(sColor) Then
                                oColor = DameColor(CInt(sColor))
                            End If

                            ' One call per remaining range. QH_Añade receives the inclusive first
                            ' and last quarters as "HH:mm" text.
                            QH_Añade(sHoraDESDE, sHoraHASTA, iIDNivel, sNivel, dKWHasta, oColor, bProductivo)
                        End If
                    Next
                End If
            End If

            'Repinta los datos
            '-------------------------------------------------------------
            PintaDatos()
        End If

    End Sub

#End Region

#Region " Carga Niveles "
    ''' <summary>
    ''' Binds the levels table to both level editors. The flag is set first, so this runs at most
    ''' once per form, even when the form is closed for lack of levels.
    ''' </summary>
    Private Sub CargaNiveles()

        If bNivelesCargados = False Then
            bNivelesCargados = True

            Dim dt As DataTable
            ' The levels are read directly from the grid of the frmADMIN_AGRUPACIONES form
            ' instance.
            dt = frmADMIN_AGRUPACIONES.grdNiveles.DataSource()

            Dim iNumNiveles As Integer = 0

            If dt IsNot Nothing Then
                iNumNiveles = dt.Rows.Count
            End If

            If iNumNiveles = 0 Then
                Beep()
                XtraMessageBox.Show("Debe crear uno o varios NIVELES DE CONSUMO antes de crear un MODELO DE CONSUMO", MSG_Caption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' A model needs at least one level, so the form closes when the table is missing
                ' or empty. Later code such as xtcTABS_Click reads row 0 of this table.
                Me.Close()
            Else

                cmbHORA_Nivel.Properties.DataSource = dt
                lueNivelPorDefecto.Properties.DataSource = dt
                ' Lets the lookups process their new data source before the default value is
                ' assigned.
                Application.DoEvents()

                If _IDNivelPorDefecto > 0 Then
                    lueNivelPorDefecto.EditValue = _IDNivelPorDefecto
                End If

            End If
        End If

    End Sub
#End Region


#Region " Recrear Registros "
    ''' <summary>
    ''' Turns cllQH back into grid rows, one row per run of consecutive quarters with the same
    ''' IDNivel. The new table replaces the grid's data source.
    ''' </summary>
    Private Sub RecrearRegistros()
        Dim dr_NivelDefecto As Object
        dr_NivelDefecto = lueNivelPorDefecto.GetSelectedDataRow()

        Dim iIDNivelDefecto As Integer = -1


        If dr_NivelDefecto IsNot Nothing Then
            iIDNivelDefecto = dr_NivelDefecto("IDNivel")
        End If

        Dim dtSTRIP As DataTable

        If grdRangoHoras.DataSource Is Nothing Then
            ' Clone copies only the schema, so the new table starts empty whether it is cloned or
            ' freshly built.
            dtSTRIP = CreaTablaHoras()
        Else
            dtSTRIP = CType(grdRangoHoras.DataSource, DataTable).Clone
        End If

        Dim iIDNivel As Integer
        ' -1 means no run is open yet. Because of the > 0 test below, the first change of level
        ' closes nothing.
        iIDNivel = -1

        Dim dr As DataRow
        dr = dtSTRIP.NewRow

        Dim v As Integer
        v = 0
        Do

            Dim sHora As String
            ' v counts quarters 0..95, so the key runs from 00:00 to 23:45. Quarters missing from
            ' cllQH are skipped without breaking the current run.
            sHora = dHOY.AddMinutes(15 * v).ToString("HH:mm")
            If cllQH.Contains(sHora) Then
                Dim oQH As clsADMIN_QH
                oQH = CType(cllQH(sHora), clsADMIN_QH)

                Dim iIDN As Integer
                iIDN = oQH.IDNivel

                If iIDN <> iIDNivel Then

                    'Escribe la Hora HASTA
                    If iIDNivel > 0 Then
                        ' The end is the first quarter of the next run, so it is exclusive. For
                        ' example, a level covering 08:00–09:45 followed by another at 10:00 gets
                        ' HoraHasta 10:00.
                        dr("HoraHasta") = oQH.HoraMinuto

                        'El Nivel por defecto no se graba (salvo productivo)
                        If dr("IDNivel") > 0 And (dr("IDNivel") <> iIDNivelDefecto Or dr("Productivo")) Then
                            'AÑADE EL REGISTRO
                            dtSTRIP.Rows.Add(dr)
                        End If
                    End If

                    ' Starts the next run. Its row is only added when the level changes again or
                    ' the day ends.
                    iIDNivel = iIDN
                    dr = dtSTRIP.NewRow

                    'Escribe el Nivel Actual
                    dr("IDNivel") = iIDN
                    dr("Nivel") = oQH.Nivel
                    dr("KWHasta") = oQH.KWHasta
                    dr("HoraDesde") = oQH.HoraMinuto
                    dr("Productivo") = oQH.Productivo

                    Dim sColor As String
                    Dim iColor As Integer
                    ' White is the fallback colour when the bar colour cannot be turned into a
                    ' number.
                    iColor = CInt("&hffffff")

                    sColor = ColorTranslator.ToHtml(oQH.ColorBarra)
                    ' ToHtml gives "#RRGGBB" for unnamed colours. Replacing # with &h turns it
                    ' into a VB hex literal that CInt parses, e.g. "#FF8000" becomes 16744448.
                    sColor = sColor.Replace("#", "&h")
                    If IsNumeric(sColor) Then
                        iColor = CInt(sColor)
                    End If
                    dr("Color") = iColor
                End If

                ' The last quarter closes the open run. 23:45 plus 15 minutes gives 00:00, which
                ' RepintaDatos maps back to 23:45.
                If v = 95 Then
                    'Si llega aquí se ponen con la ultima hora del dia
                    dr("HoraHasta") = oQH.HoraMinuto.AddMinutes(15)

                    'El Nivel por defecto no se graba (salvo productivo)
                    If dr("IDNivel") > 0 And (dr("IDNivel") <> iIDNivelDefecto Or dr("Productivo")) Then
                        'AÑADE EL REGISTRO
                        dtSTRIP.Rows.Add(dr)
                    End If
                End If
            End If

            v += 1
        Loop Until v > 95

        ' Rebinding replaces the edited table with the regenerated one.
        grdRangoHoras.DataSource = dtSTRIP

    End Sub

#End Region

#Region " Crea Tabla Horas (tabla para el Stip) "

    ''' <summary>
    ''' Builds the empty schema for the hour-range table when the grid has none yet. RepintaDatos
    ''' and RecrearRegistros both rely on these column names.
    ''' </summary>
    Private Function CreaTablaHoras() As DataTable

        Dim dt As DataTable
        Dim dc As DataColumn

        dt = New DataTable("QH")


        dc = New DataColumn("IDNivel", GetType(System.Int32))
        dt.Columns.Add(dc)

        dc = New DataColumn("Nivel", GetType(System.String))
        dt.Columns.Add(dc)

        dc = New DataColumn("HoraDesde", GetType(System.DateTime))
        dt.Columns.Add(dc)

        dc = New DataColumn("HoraHasta", GetType(System.DateTime))
        dt.Columns.Add(dc)

        dc = New DataColumn("Productivo", GetType(System.Boolean))
        dt.Columns.Add(dc)

        dc = New DataColumn("Color", GetType(System.Int32))
        dt.Columns.Add(dc)

        dc = New DataColumn("KWHasta", GetType(System.Double))
        dt.Columns.Add(dc)

        Return dt
    End Function

#End Region

#Region " Editvaluechanged Nivel Por Defecto "

    ''' <summary>
    ''' During loading, the default level is handled by the load path itself, so only user changes
    ''' trigger a rebuild.
    ''' </summary>
    Private Sub lueNivelPorDefecto_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lueNivelPorDefecto.EditValueChanged
        If bCargandoDatos = False Then
            RepintaDatos()
        End If
    End Sub

#End Region

#Region " PintaDatos "

    ''' <summary>
    ''' Plots one point per quarter present in cllQH, then scales the Y axis to the highest kW limit
    ''' found.
    ''' </summary>
    Private Sub PintaDatos()

        fMainForm.Cursor = Cursors.WaitCursor

        'Recorre QH y dibuja las barras
        '-----------------------------------------------------------------------

        'Qh de 0 a 95 (24 horas)

        Dim oBorde As Color
        Dim oFill As Color
        Dim oQH As clsADMIN_QH

        Dim dRangoHora As Date
        Dim dFin As Date
        ' Only the date of dHOY is used. The loop walks 00:00 to 23:45 of that day.
        dRangoHora = New Date(dHOY.Year, dHOY.Month, dHOY.Day, 0, 0, 0)
        dFin = dRangoHora.AddDays(1)
        Dim dQHActual As Date
        Dim dKWHasta As Double

        Dim dKWMaximo As Double = 0
        VaciaDatos()

        ChartControl.SuspendLayout()
        ChartControl.BeginInit()

        Dim i As Integer = 0
        ' The loop runs 96 times, one step per quarter from 00:00 to 23:45.
        Do While dRangoHora < dFin
            i += 1
            Dim str As String = dRangoHora.ToString("HH:mm")
            dQHActual = CDate(str)
            ' CDate of a time-only string yields that time on the first day of year 1. Adding a
            ' day puts the argument on the same fixed day used by CustomDrawSeriesPoint,
            ' CambiaDia_EstableceMaximo and PintaStripSeleccion.
            dQHActual = dQHActual.AddDays(1)

            If cllQH.Contains(str) Then
                oQH = CType(cllQH(str), clsADMIN_QH)
                dKWHasta = oQH.KWHasta
                If dKWHasta > dKWMaximo Then
                    dKWMaximo = dKWHasta
                End If
                oFill = oQH.ColorFondo
                oBorde = oQH.ColorBorde

                ' The point carries two values, 0 and the level's kW limit. Its look is decided
                ' later in CustomDrawSeriesPoint, not from oFill and oBorde here.
                Dim pt As New SeriesPoint(dQHActual, 0, dKWHasta)
                Try
                    ChartControl.Series("Modelo").Points.Add(pt)
                Catch ex As Exception
                    ' A point that fails to add is logged and skipped, so the rest of the day
                    ' still draws.
                    DBG_Excepcion(False, "frmModelo", "PintaDatos", "", "", ex.Message)
                End Try
            End If

            dRangoHora = dRangoHora.AddMinutes(15)
        Loop

        ChartControl.EndInit()
        ChartControl.ResumeLayout()

        ' With no points, or all limits at zero, the scale uses 1 so CambiaDia_EstableceMaximo
        ' still sets a range.
        If dKWMaximo = 0 Then dKWMaximo = 1

        'Cambia la Escala al Dia
        '-----------------------------------------------------------------------
        Try
            CambiaDia_EstableceMaximo(dKWMaximo)
        Catch ex As Exception

        End Try

        fMainForm.Cursor = Cursors.Default


    End Sub

#End Region

#Region "CustomDrawSeriesPoint - Definición de los colores de las barras en cada porción"

    ''' <summary>
    ''' Colours each bar as it is drawn, using the quarter found under the point's argument time.
    ''' Bars outside the rtcHoras selection are drawn faded.
    ''' </summary>
    Private Sub ChartControl_CustomDrawSeriesPoint(ByVal sender As Object, ByVal e As DevExpress.XtraCharts.CustomDrawSeriesPointEventArgs) Handles ChartControl.CustomDrawSeriesPoint

        Dim sr As Series
        sr = e.Series
        Dim dHora As Date
        dHora = e.SeriesPoint.DateTimeArgument

        Dim sClave As String
        sClave = dHora.ToString("HH:mm")

        Dim oQH As clsADMIN_QH
        oQH = Nothing

        If cllQH.Contains(sClave) Then
            oQH = CType(cllQH.Item(sClave), clsADMIN_QH)

            Dim oBorde As Color = Nothing
            Dim oFondo As Color = Nothing
            Dim i1 As Integer
            Dim i2 As Integer
            ' rtcHoras works in quarter indices 0..95. Multiplying by 15 minutes and adding them
            ' to the fixed day gives the selection bounds, e.g. 32..39 gives 08:00..09:45.
            i1 = rtcHoras.Value.Minimum
            i2 = rtcHoras.Value.Maximum

            Dim dAux As Date = Nothing
            Dim dHoraDesde As Date = dAux.AddDays(1).AddMinutes(i1 * 15)
            Dim dHoraHasta As Date = dAux.AddDays(1).AddMinutes(i2 * 15)

            ' v1 is the alpha for faded bars. v2 is reset to 255 below, so bars inside the
            ' selection are opaque.
            Dim v1 As Integer = 70
            Dim v2 As Integer = 210
            Dim bAtenuado As Boolean = False

            'Mira si esta atenuado
            If i1 >= 0 Or i2 <= 95 Then
                Dim dT As Date
                dT = e.SeriesPoint.DateTimeArgument
                ' Both bounds are inclusive quarter starts. With 08:00..09:45 selected, the 09:45
                ' bar stays opaque and the 10:00 bar fades.
                If dT < dHoraDesde Then
                    bAtenuado = True
                ElseIf dHora > dHoraHasta Then
                    bAtenuado = True
                End If
            End If

            Dim opts As BarDrawOptions
            opts = TryCast(e.SeriesDrawOptions, BarDrawOptions)

            v2 = 255

            If sr.Name = "Modelo" Then
                ' Non-productive quarters use solid fill with their own fill and border colours.
                ' Productive quarters use a left-to-right gradient from the bar colour darkened
                ' twice to the plain bar colour.
                If Not oQH.Productivo Then
                    opts.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid

                    oBorde = oQH.ColorBorde
                    oFondo = oQH.ColorFondo
                    If bAtenuado = True Then
                        oBorde = Color.FromArgb(v1, oBorde)
                        oFondo = Color.FromArgb(v1, oFondo)
                    Else
                        oBorde = Color.FromArgb(v2, oBorde)
                        oFondo = Color.FromArgb(v2, oFondo)
                    End If
                    opts.Color = oFondo
                    opts.Border.Color = oBorde
                Else
                    opts.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
                    opts.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Gradient
                    Dim oColorBarra As Color = oQH.ColorBarra
                    Dim oColor2 As Color = oColorBarra

                    oFondo = OscureceColor(OscureceColor(oColorBarra))
                    oBorde = OscureceColor(oColorBarra)

                    Dim vp As RectangleGradientFillOptions = TryCast(opts.FillStyle.Options, RectangleGradientFillOptions)
                    vp.Color2 = oColor2
                    vp.GradientMode = RectangleGradientMode.LeftToRight

                    If bAtenuado = True Then
                        oBorde = Color.FromArgb(v1, oBorde)
                        oFondo = Color.FromArgb(v1, oFondo)
                        vp.Color2 = Color.FromArgb(v1, oColor2)
                    Else
                        oBorde = Color.FromArgb(v2, oBorde)
                        oFondo = Color.FromArgb(v2, oFondo)
                        vp.Color2 = Color.FromArgb(v2, oColor2)
                    End If

                    opts.Color = oFondo
                    opts.Border.Color = oBorde

                End If

            ElseIf sr.Name = "Consumo" Then
                ' The Consumo series is always black, with the same fading as the model bars.
                opts.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid

                oBorde = Color.Black
                oFondo = Color.Black
                If bAtenuado = True Then
                    oBorde = Color.FromArgb(v1, oBorde)
                    oFondo = Color.FromArgb(v1, oFondo)
                Else
                    oBorde = Color.FromArgb(v2, oBorde)
                    oFondo = Color.FromArgb(v2, oFondo)
                End If
                opts.Color = oFondo
                opts.Border.Color = oBorde
            End If
        End If

    End Sub

#End Region

#Region " Vacia Datos "

    ''' <summary>
    ''' Clears strips and Y constant lines and empties the Modelo and BordeModelo series before a
    ''' redraw. Other series keep their points.
    ''' </summary>
    Private Sub VaciaDatos()
        Dim myDiagram As XYDiagram
        myDiagram = CType(ChartControl.Diagram, XYDiagram)

        myDiagram.AxisY.Strips.Clear()
        myDiagram.AxisX.Strips.Clear()

        myDiagram.AxisY.ConstantLines.Clear()

        ChartControl.Series("Modelo").Points.Clear()
        ChartControl.Series("BordeModelo").Points.Clear()

    End Sub

#End Region

#Region " CambiaAMes_EstableceMaximo "
    ''' <summary>
    ''' Sets the Y maximum to 110% of the peak, e.g. a 20 kW peak gives 22, and fixes the X range
    ''' around the plotted day.
    ''' </summary>
    Private Sub CambiaDia_EstableceMaximo(ByVal dPotenciaMaxima As Double)
        'Establece la escala del eje vertical Y a:
        'Maximo del mes x 1.1

        If dPotenciaMaxima > 0 Then

            Dim myDiagram As XYDiagram
            myDiagram = CType(ChartControl.Diagram, XYDiagram)

            If myDiagram IsNot Nothing Then
                dPotenciaMaxima = dPotenciaMaxima * 1.1
                myDiagram.AxisY.Range.MaxValue = dPotenciaMaxima
            End If

            Dim dUltimoQH As Date
            Dim dPrimerQH As Date

            myDiagram.AxisX.Range.Auto = False
            myDiagram.AxisX.Range.SideMarginsEnabled = False

            ' dUltimoQH becomes 23:50 of the day before the plotted day and is used as the
            ' minimum. This leaves 10 minutes before the 00:00 bar.
            dUltimoQH = CType(Nothing, Date).AddDays(1)
            dUltimoQH = dUltimoQH.AddMinutes(-10)

            dPrimerQH = CType(Nothing, Date).AddDays(1)
            ' dPrimerQH becomes 23:55 of the plotted day and is used as the maximum. This leaves
            ' room after the 23:45 bar.
            dPrimerQH = dPrimerQH.AddDays(1).AddMinutes(-5)

            myDiagram.AxisX.Range.MinValue = dUltimoQH
            myDiagram.AxisX.Range.MaxValue = dPrimerQH
            myDiagram.AxisX.Range.MinValue = dUltimoQH

        End If

    End Sub
#End Region

#Region " rtcHoras_EditValueChanged "
    Private Sub rtcHoras_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtcHoras.EditValueChanged
        Dim dBase As Date
        dBase = New Date(1, 1, 1, 0, 0, 0)

        Dim sHora_MIN As String
        sHora_MIN = dBase.AddMinutes(15 * rtcHoras.Value.Minimum).ToString("HH:mm")

        Dim sHora_MAX As String
        ' Maximum + 1 gives the end of the last selected quarter, e.g. Maximum 39 gives 10:00.
        sHora_MAX = dBase.AddMinutes(15 * (rtcHoras.Value.Maximum + 1)).ToString("HH:mm")

        Dim i1 As Integer
        Dim i2 As Integer
        i1 = rtcHoras.Value.Minimum
        i2 = rtcHoras.Value.Maximum

        ' Moves the two selection lines. The fading of bars depends on CustomDrawSeriesPoint
        ' reading rtcHoras at draw time.
        PintaStripSeleccion()

    End Sub

    ''' <summary>
    ''' Shows two constant lines at the first and last selected quarters, on the fixed chart day.
    ''' They are hidden when the whole day, 0..95, is selected.
    ''' </summary>
    Private Sub PintaStripSeleccion()

        If ChartControl.Series("Modelo") IsNot Nothing Then
            Dim d1 As Date
            Dim d2 As Date

            Dim i1 As Integer
            Dim i2 As Integer
            i1 = rtcHoras.Value.Minimum
            i2 = rtcHoras.Value.Maximum

            d1 = CType(Nothing, Date).AddDays(1).AddMinutes(i1 * 15)
            d2 = CType(Nothing, Date).AddDays(1).AddMinutes(i2 * 15)

            If i1 > 0 Or i2 < 95 Then

                Dim myDiagram As XYDiagram
                myDiagram = CType(ChartControl.Diagram, XYDiagram)

                If cl_Seleccion1 IsNot Nothing And cl_Seleccion2 IsNot Nothing Then
                    cl_Seleccion1.AxisValue = d1
                    cl_Seleccion2.AxisValue = d2
                    cl_Seleccion1.Visible = True
                    cl_Seleccion2.Visible = True
                    ' The refresh also redraws the bars, so CustomDrawSeriesPoint applies the new
                    ' fading.
                    ChartControl.Refresh()
                End If
            Else
                If cl_Seleccion1 IsNot Nothing And cl_Seleccion2 IsNot Nothing Then
                    cl_Seleccion1.Visible = False
                    cl_Seleccion2.Visible = False
                End If
            End If
        End If
    End Sub


#End Region

#Region " xtcTABS_Click "

    ''' <summary>
    ''' Makes sure a default level is chosen by taking the first level. This relies on CargaNiveles
    ''' having closed the form when there are no levels. Setting EditValue fires EditValueChanged,
    ''' which repaints when not loading.
    ''' </summary>
    Private Sub xtcTABS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles xtcTABS.Click
        If lueNivelPorDefecto.EditValue Is Nothing Then
            Dim oVal As Object
            oVal = lueNivelPorDefecto.Properties.DataSource.Rows(0)("IDNivel")

            lueNivelPorDefecto.EditValue = oVal
        End If
    End Sub

#End Region


#Region " sbtRangoHoras_Eliminar_Click "

    Private Sub sbtRangoHoras_Eliminar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sbtRangoHoras_Eliminar.Click
        If grvRangoHoras.SelectedRowsCount > 0 Then
            Beep()
            If XtraMessageBox.Show("¿Desea eliminar el Rango de Horas seleccionado?", MSG_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Deleting from the grid changes its bound table, and RepintaDatos rebuilds cllQH
                ' and the chart from the remaining rows.
                grvRangoHoras.DeleteSelectedRows()
                RepintaDatos()
            End If
        End If
    End Sub

#End Region

#Region " ChkVerNiveles_EditValueChanged "

    Private Sub chkVerNiveles_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkVerNiveles.CheckedChanged
        pnlDcha.Visible = chkVerNiveles.Checked
    End Sub

    Private Sub xtcTABS_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles xtcTABS.SelectedPageChanged
        ' The show-levels checkbox only applies to the model tab, so it is hidden on the other
        ' tabs.
        chkVerNiveles.Visible = xtcTABS.SelectedTabPage Is tabModelo
    End Sub

#End Region

#Region " rtcHoras_GotFocus "
    Private Sub rtcHoras_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles rtcHoras.GotFocus
        ' Focus moves straight to the chart.
        ChartControl.Focus()
    End Sub
#End Region

End Class
