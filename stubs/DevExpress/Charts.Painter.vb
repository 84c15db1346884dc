' Stand-in for the DevExpress.XtraCharts drawing: plots each visible series plainly (polyline, steps, area, markers,
' bars, range bars, pie) scaled to its points, with titles, legend, strips, constant lines and axis labels.
Imports System.Drawing.Drawing2D

Namespace DevExpress.XtraCharts

    ''' <summary>What the last drawing placed where: used by hit testing and PointToDiagram.</summary>
    Friend Class ChartLayout
        Friend Class PointMark
            Public Series As Series
            Public Point As SeriesPoint
            Public Bounds As RectangleF
            Public IsBar As Boolean
            Public Previous As PointMark
        End Class
        Friend Class ArgumentIndex
            Inherits List(Of String)
            Public Function Index(a As String) As Integer
                Dim i As Integer = IndexOf(a)
                If i < 0 Then Add(a) : i = Count - 1
                Return i
            End Function
        End Class
        Friend Class ValueRange
            Public Min As Double = Double.MaxValue
            Public Max As Double = Double.MinValue
            Public Sub Take(v As Double)
                If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return
                Min = Math.Min(Min, v) : Max = Math.Max(Max, v)
            End Sub
            Public ReadOnly Property Empty As Boolean
                Get
                    Return Min > Max
                End Get
            End Property
        End Class

        Public Plot As Rectangle
        Public ReadOnly Marks As New List(Of PointMark)
        Public Args As New ArgumentIndex()
        Public XMode As ScaleType = ScaleType.Numerical
        Public X As New ValueRange()
        Public Y As New ValueRange()
        Public Rotated As Boolean

        Public Function Find(p As Point) As PointMark
            For i As Integer = Marks.Count - 1 To 0 Step -1
                If Marks(i).IsBar AndAlso Marks(i).Bounds.Contains(p) Then Return Marks(i)
            Next
            Dim best As PointMark = Nothing
            Dim bestD As Double = 7
            For Each m As PointMark In Marks
                If m.IsBar Then Continue For
                Dim c As New PointF(m.Bounds.X + m.Bounds.Width / 2, m.Bounds.Y + m.Bounds.Height / 2)
                Dim d As Double = Math.Sqrt((c.X - p.X) ^ 2 + (c.Y - p.Y) ^ 2)
                If d < bestD Then bestD = d : best = m
                If best Is Nothing AndAlso m.Previous IsNot Nothing Then
                    Dim a As New PointF(m.Previous.Bounds.X + m.Previous.Bounds.Width / 2, m.Previous.Bounds.Y + m.Previous.Bounds.Height / 2)
                    If SegmentDistance(p, a, c) <= 4 Then Return If(Math.Abs(p.X - a.X) < Math.Abs(p.X - c.X), m.Previous, m)
                End If
            Next
            Return best
        End Function

        Private Shared Function SegmentDistance(p As Point, a As PointF, b As PointF) As Double
            Dim dx As Double = b.X - a.X, dy As Double = b.Y - a.Y
            Dim len2 As Double = dx * dx + dy * dy
            Dim t As Double = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2)))
            Return Math.Sqrt((a.X + t * dx - p.X) ^ 2 + (a.Y + t * dy - p.Y) ^ 2)
        End Function

        Public Sub Unmap(p As Point, ByRef arg As Double, ByRef value As Double)
            If Plot.Width <= 0 OrElse Plot.Height <= 0 Then Return
            Dim fx As Double = (p.X - Plot.Left) / Plot.Width
            Dim fy As Double = (Plot.Bottom - p.Y) / Plot.Height
            If Rotated Then
                arg = X.Min + fy * (X.Max - X.Min) : value = Y.Min + fx * (Y.Max - Y.Min)
            Else
                arg = X.Min + fx * (X.Max - X.Min) : value = Y.Min + fy * (Y.Max - Y.Min)
            End If
        End Sub

        Public Function QualitativeAt(arg As Double) As String
            Dim i As Integer = CInt(Math.Round(arg))
            If i >= 0 AndAlso i < Args.Count Then Return Args(i)
            Return ""
        End Function
    End Class

    Friend Module ChartPainter
        Private ReadOnly DefaultColors As Color() = {Color.RoyalBlue, Color.OrangeRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Crimson, Color.Teal, Color.SaddleBrown, Color.SlateGray, Color.DeepPink}

        Private Function PaletteColor(chart As ChartControl, index As Integer) As Color
            Dim p As Palette = Nothing
            If chart.PaletteName IsNot Nothing AndAlso chart.PaletteRepository.TryGetValue(chart.PaletteName, p) AndAlso p.Count > 0 Then Return p(index Mod p.Count).Color
            Return DefaultColors(index Mod DefaultColors.Length)
        End Function

        Private Function SeriesColor(chart As ChartControl, s As Series) As Color
            If s.View IsNot Nothing AndAlso Not s.View.Color.IsEmpty AndAlso s.View.Color.A > 0 Then Return s.View.Color
            Return PaletteColor(chart, chart.Series.IndexOf(s))
        End Function

        Private Function Solid(c As Color) As Color
            Return If(c.A = 0, Color.Black, c)
        End Function

        Private Function TextColor(c As Color) As Color
            Return If(c.IsEmpty OrElse c.A = 0, Color.Black, c)
        End Function

        Private Function DashOf(style As LineStyle) As System.Drawing.Drawing2D.DashStyle
            Select Case style.DashStyle
                Case DevExpress.XtraCharts.DashStyle.Dash : Return System.Drawing.Drawing2D.DashStyle.Dash
                Case DevExpress.XtraCharts.DashStyle.Dot : Return System.Drawing.Drawing2D.DashStyle.Dot
                Case DevExpress.XtraCharts.DashStyle.DashDot : Return System.Drawing.Drawing2D.DashStyle.DashDot
                Case DevExpress.XtraCharts.DashStyle.DashDotDot : Return System.Drawing.Drawing2D.DashStyle.DashDotDot
                Case Else : Return System.Drawing.Drawing2D.DashStyle.Solid
            End Select
        End Function

        Public Sub Draw(chart As ChartControl, g As Graphics, bounds As Rectangle)
            Dim L As New ChartLayout()
            chart.LastLayout = L
            If bounds.Width < 20 OrElse bounds.Height < 20 Then Return
            g.SmoothingMode = SmoothingMode.AntiAlias
            If chart.BackColor.A = 255 Then
                Using b As New SolidBrush(chart.BackColor)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            Dim area As Rectangle = Rectangle.Inflate(bounds, -6, -4)
            Dim font As Font = chart.Font

            ' Titles
            For Each t As ChartTitle In chart.Titles
                If Not t.Visible OrElse String.IsNullOrEmpty(t.Text) Then Continue For
                Dim f As Font = If(t.Font, New Font(font.FontFamily, 12, FontStyle.Regular))
                Dim sz As SizeF = g.MeasureString(t.Text, f, area.Width)
                Dim y As Single = If(t.Dock = ChartTitleDockStyle.Bottom, area.Bottom - sz.Height, area.Top)
                Dim r As New RectangleF(area.Left, y, area.Width, sz.Height)
                Using sf As New StringFormat() With {.Alignment = t.Alignment}
                    Using b As New SolidBrush(TextColor(t.TextColor))
                        g.DrawString(t.Text, f, b, r, sf)
                    End Using
                End Using
                If t.Dock = ChartTitleDockStyle.Bottom Then
                    area.Height -= CInt(sz.Height) + 2
                Else
                    area.Y += CInt(sz.Height) + 2 : area.Height -= CInt(sz.Height) + 2
                End If
            Next

            Dim visible As List(Of Series) = chart.Series.Where(Function(s) s.Visible AndAlso s.View IsNot Nothing).ToList()
            Dim diagram As Diagram = chart.Diagram
            ' Only the first visible pie series is drawn, and it takes the whole area.
            ' DevExpress's SimpleDiagram lays out several pie series side by side.
            Dim pie As Series = visible.FirstOrDefault(Function(s) TypeOf s.View Is PieSeriesView)

            ' Legend
            Dim entries As New List(Of KeyValuePair(Of String, Color))
            If pie IsNot Nothing Then
                Dim i As Integer = 0
                For Each p As SeriesPoint In pie.DrawPoints()
                    Dim c As Color = PointColor(chart, pie, p, i)
                    Dim e As New CustomDrawSeriesPointEventArgs(pie, p, New PieDrawOptions() With {.Color = c}, New PieDrawOptions() With {.Color = c}, p.Argument)
                    chart.OnCustomDrawSeriesPoint(e)
                    entries.Add(New KeyValuePair(Of String, Color)(p.Argument, e.LegendDrawOptions.Color))
                    i += 1
                Next
            Else
                For Each s As Series In visible
                    If s.ShowInLegend Then entries.Add(New KeyValuePair(Of String, Color)(s.LegendCaption, SeriesColor(chart, s)))
                Next
                Dim xy As XYDiagram2D = TryCast(diagram, XYDiagram2D)
                If xy IsNot Nothing Then
                    For Each c As ConstantLine In xy.AxisX2D.ConstantLines.Concat(xy.AxisY2D.ConstantLines)
                        If c.Visible AndAlso c.ShowInLegend AndAlso Not String.IsNullOrEmpty(If(c.LegendText, c.Name)) Then entries.Add(New KeyValuePair(Of String, Color)(If(c.LegendText, c.Name), Solid(c.Color)))
                    Next
                End If
            End If
            If chart.Legend.Visible AndAlso entries.Count > 0 Then area = DrawLegend(chart, g, area, entries, L)

            Dim any As Boolean = visible.Any(Function(s) s.DrawPoints().Count > 0)
            If pie IsNot Nothing AndAlso Not TypeOf diagram Is XYDiagram2D Then
                DrawPie(chart, g, area, pie, L)
            ElseIf TypeOf diagram Is XYDiagram2D Then
                DrawXY(chart, g, area, DirectCast(diagram, XYDiagram2D), visible, L)
            End If
            If Not any AndAlso Not String.IsNullOrEmpty(chart.EmptyChartText.Text) Then
                Using sf As New StringFormat() With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    Using b As New SolidBrush(TextColor(chart.EmptyChartText.TextColor))
                        g.DrawString(chart.EmptyChartText.Text, If(chart.EmptyChartText.Font, font), b, area, sf)
                    End Using
                End Using
            End If

            ' Text annotations, each in a box at the corner its position names
            Dim ay As Integer = 0
            ' Only TextAnnotation items are drawn here; image annotations and every other kind are
            ' skipped, unlike DevExpress, which renders them. Text annotations ignore their anchor
            ' point and connector, and any position that is not a FreePosition falls back to the
            ' top-left corner of the plot.
            For Each a As Annotation In chart.Annotations
                Dim ta As TextAnnotation = TryCast(a, TextAnnotation)
                If ta Is Nothing OrElse Not ta.Visible OrElse String.IsNullOrEmpty(ta.Text) Then Continue For
                Dim f As Font = If(ta.Font, font)
                Dim sz As SizeF = g.MeasureString(ta.Text, f)
                Dim host As Rectangle = If(L.Plot.Width > 0, L.Plot, area)
                Dim fp As FreePosition = TryCast(ta.ShapePosition, FreePosition)
                Dim x As Single = host.Left + 4
                Dim y As Single = host.Top + 4 + ay
                If fp IsNot Nothing AndAlso (fp.DockCorner = DockCorner.RightTop OrElse fp.DockCorner = DockCorner.RightBottom) Then x = host.Right - sz.Width - 8
                If fp IsNot Nothing AndAlso (fp.DockCorner = DockCorner.LeftBottom OrElse fp.DockCorner = DockCorner.RightBottom) Then y = host.Bottom - sz.Height - 8 - ay
                Dim r As New RectangleF(x, y, sz.Width + 4, sz.Height + 2)
                g.FillRectangle(Brushes.White, r)
                Using p As New Pen(Solid(ta.Border.Color))
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
                Using b As New SolidBrush(TextColor(ta.TextColor))
                    g.DrawString(ta.Text, f, b, r.X + 2, r.Y + 1)
                End Using
                ay += CInt(sz.Height) + 6
            Next
        End Sub

        Private Function DrawLegend(chart As ChartControl, g As Graphics, area As Rectangle, entries As List(Of KeyValuePair(Of String, Color)), L As ChartLayout) As Rectangle
            Dim lg As Legend = chart.Legend
            Dim f As Font = If(lg.Font, chart.Font)
            Dim h As Integer = CInt(g.MeasureString("Ag", f).Height) + 2
            Dim widths As List(Of Integer) = entries.Select(Function(e) CInt(g.MeasureString(If(e.Key, ""), f).Width) + h + 8).ToList()
            Dim horizontal As Boolean = lg.Direction = LegendDirection.LeftToRight OrElse lg.Direction = LegendDirection.RightToLeft
            Dim r As Rectangle
            If horizontal Then
                Dim w As Integer = Math.Min(area.Width, widths.Sum() + 4)
                Dim top As Boolean = lg.AlignmentVertical <> LegendAlignmentVertical.Bottom AndAlso lg.AlignmentVertical <> LegendAlignmentVertical.BottomOutside
                Dim x As Integer = If(lg.AlignmentHorizontal = LegendAlignmentHorizontal.Left OrElse lg.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside, area.Left, If(lg.AlignmentHorizontal = LegendAlignmentHorizontal.Center, area.Left + (area.Width - w) \ 2, area.Right - w))
                r = New Rectangle(x, If(top, area.Top, area.Bottom - h - 4), w, h + 4)
                area = New Rectangle(area.Left, If(top, area.Top + r.Height + 2, area.Top), area.Width, area.Height - r.Height - 2)
            Else
                Dim w As Integer = Math.Min(area.Width \ 3, widths.Max() + 4)
                Dim hh As Integer = Math.Min(area.Height, entries.Count * h + 4)
                Dim left As Boolean = lg.AlignmentHorizontal = LegendAlignmentHorizontal.Left OrElse lg.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                Dim y As Integer = If(lg.AlignmentVertical = LegendAlignmentVertical.Center, area.Top + (area.Height - hh) \ 2, If(lg.AlignmentVertical = LegendAlignmentVertical.Bottom OrElse lg.AlignmentVertical = LegendAlignmentVertical.BottomOutside, area.Bottom - hh, area.Top))
                r = New Rectangle(If(left, area.Left, area.Right - w), y, w, hh)
                area = New Rectangle(If(left, area.Left + w + 4, area.Left), area.Top, area.Width - w - 4, area.Height)
            End If
            If Not lg.BackColor.IsEmpty AndAlso lg.BackColor.A > 0 Then
                Using b As New SolidBrush(lg.BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            If lg.Border.Visible Then
                Using p As New Pen(If(lg.Border.Color.IsEmpty, Color.Gray, lg.Border.Color))
                    g.DrawRectangle(p, r)
                End Using
            End If
            Dim px As Integer = r.Left + 2, py As Integer = r.Top + 2
            Using tb As New SolidBrush(TextColor(lg.TextColor))
                For i As Integer = 0 To entries.Count - 1
                    Using b As New SolidBrush(Solid(entries(i).Value))
                        g.FillRectangle(b, px + 2, py + 3, h - 6, h - 6)
                    End Using
                    g.DrawString(entries(i).Key, f, tb, px + h, py)
                    If horizontal Then px += widths(i) Else py += h
                Next
            End Using
            Return area
        End Function

        Private Function PointColor(chart As ChartControl, s As Series, p As SeriesPoint, index As Integer) As Color
            If Not p.Color.IsEmpty Then Return p.Color
            Return PaletteColor(chart, index)
        End Function

        Private Sub DrawPie(chart As ChartControl, g As Graphics, area As Rectangle, s As Series, L As ChartLayout)
            Dim pts As IList(Of SeriesPoint) = s.DrawPoints()
            Dim total As Double = pts.Where(Function(p) Not p.IsEmpty).Sum(Function(p) Math.Max(0, p.Values(0)))
            If total <= 0 Then Return
            Dim view As PieSeriesView = DirectCast(s.View, PieSeriesView)
            Dim d As Single = CSng(Math.Min(area.Width, area.Height) * 0.75 * Math.Max(10, Math.Min(100, view.SizeAsPercentage)) / 100)
            Dim r As New RectangleF(area.Left + (area.Width - d) / 2, area.Top + (area.Height - d) / 2, d, d)
            L.Plot = Rectangle.Round(r)
            Dim start As Single = -90
            For i As Integer = 0 To pts.Count - 1
                Dim p As SeriesPoint = pts(i)
                If p.IsEmpty OrElse p.Values(0) <= 0 Then Continue For
                Dim sweep As Single = CSng(360 * p.Values(0) / total)
                Dim opts As New PieDrawOptions() With {.Color = PointColor(chart, s, p, i)}
                Dim lopts As New PieDrawOptions() With {.Color = opts.Color}
                Dim po As PointOptions = If(s.Label IsNot Nothing, s.Label.PointOptions, s.PointOptions)
                Dim e As New CustomDrawSeriesPointEventArgs(s, p, opts, lopts, po.Text(s, p, p.Values(0)))
                chart.OnCustomDrawSeriesPoint(e)
                Using b As New SolidBrush(Solid(opts.Color))
                    g.FillPie(b, r.X, r.Y, r.Width, r.Height, start, sweep)
                End Using
                g.DrawPie(Pens.White, r.X, r.Y, r.Width, r.Height, start, sweep)
                If s.LabelsVisibility <> DevExpress.Utils.DefaultBoolean.False AndAlso Not String.IsNullOrEmpty(e.LabelText) Then
                    Dim mid As Double = (start + sweep / 2) * Math.PI / 180
                    Dim lp As New PointF(CSng(r.X + d / 2 + Math.Cos(mid) * d * 0.62), CSng(r.Y + d / 2 + Math.Sin(mid) * d * 0.62))
                    Dim sz As SizeF = g.MeasureString(e.LabelText, chart.Font)
                    g.DrawString(e.LabelText, chart.Font, Brushes.Black, lp.X - sz.Width / 2, lp.Y - sz.Height / 2)
                End If
                start += sweep
            Next
        End Sub

        Private Function ModeOf(s As Series, pts As IList(Of SeriesPoint)) As ScaleType
            If s.ArgumentScaleType <> ScaleType.Auto Then Return s.ArgumentScaleType
            Dim a As Object = If(pts.Count > 0, pts(0).ArgumentValue, Nothing)
            If TypeOf a Is DateTime Then Return ScaleType.DateTime
            If a Is Nothing OrElse TypeOf a Is String Then Return ScaleType.Qualitative
            Return ScaleType.Numerical
        End Function

        Private Function ArgOf(L As ChartLayout, p As SeriesPoint) As Double
            Select Case L.XMode
                Case ScaleType.Qualitative : Return L.Args.Index(p.Argument)
                Case ScaleType.DateTime : Return If(TypeOf p.ArgumentValue Is DateTime, CDate(p.ArgumentValue), p.DateTimeArgument).Ticks / TimeSpan.TicksPerDay
                Case Else : Return p.NumericalArgument
            End Select
        End Function

        Private Function AxisValue(L As ChartLayout, v As Object) As Double
            If v Is Nothing Then Return Double.NaN
            If L.XMode = ScaleType.Qualitative AndAlso Not IsNumeric(v) Then Return L.Args.IndexOf(Convert.ToString(v))
            If L.XMode = ScaleType.DateTime AndAlso TypeOf v Is String Then
                Dim d As DateTime
                If DateTime.TryParse(CStr(v), d) Then Return d.Ticks / TimeSpan.TicksPerDay
                Return Double.NaN
            End If
            Dim ok As Boolean
            Dim n As Double = ListRows.ToNumber(v, ok)
            Return If(ok, n, Double.NaN)
        End Function

        Private Function YValue(v As Object) As Double
            Dim ok As Boolean
            Dim n As Double = ListRows.ToNumber(v, ok)
            Return If(ok, n, Double.NaN)
        End Function

        Private Function NiceStep(span As Double, count As Integer) As Double
            If span <= 0 OrElse count < 1 Then Return 1
            Dim raw As Double = span / count
            Dim mag As Double = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            For Each m As Double In {1, 2, 2.5, 5, 10}
                If raw <= m * mag Then Return m * mag
            Next
            Return 10 * mag
        End Function

        Private Function DateStep(spanDays As Double, count As Integer) As Double
            Dim steps As Double() = {1 / 86400, 5 / 86400, 10 / 86400, 30 / 86400, 1 / 1440, 5 / 1440, 10 / 1440, 15 / 1440, 30 / 1440, 1 / 24, 2 / 24, 3 / 24, 6 / 24, 12 / 24, 1, 2, 7, 14, 30.4375, 91.3125, 365.25}
            For Each s As Double In steps
                If spanDays / s <= count Then Return s
            Next
            Return 365.25 * Math.Ceiling(spanDays / count / 365.25)
        End Function

        Private Function ValueText(ax As AxisBase, v As Double) As String
            Return ax.Label.BeginText & ax.NumericOptions.Text(Math.Round(v, 10)) & ax.Label.EndText
        End Function

        Private Function ArgText(L As ChartLayout, ax As AxisBase, v As Double) As String
            Select Case L.XMode
                Case ScaleType.Qualitative : Return L.QualitativeAt(v)
                Case ScaleType.DateTime : Return ax.Label.BeginText & ax.DateTimeOptions.Text(ListRows.ToDate(v)) & ax.Label.EndText
                Case Else : Return ValueText(ax, v)
            End Select
        End Function

        Private Class SeriesData
            Public Series As Series
            Public Points As IList(Of SeriesPoint)
            Public Args As Double()
            Public Low As Double()
            Public High As Double()
            Public Axis As Axis2D
            Public Slot As Integer
            Public Color As Color
        End Class

        Private Sub DrawXY(chart As ChartControl, g As Graphics, area As Rectangle, d As XYDiagram2D, visible As List(Of Series), L As ChartLayout)
            d.LastLayout = L
            L.Rotated = d.Rotated
            Dim axX As Axis2D = d.AxisX2D, axY As Axis2D = d.AxisY2D
            Dim font As Font = chart.Font

            Dim data As New List(Of SeriesData)
            For Each s As Series In visible
                data.Add(New SeriesData() With {.Series = s, .Points = s.DrawPoints()})
            Next
            Dim first As SeriesData = data.FirstOrDefault(Function(x) x.Points.Count > 0)
            If first IsNot Nothing Then L.XMode = ModeOf(first.Series, first.Points)

            ' Arguments, stacking and the value range of each Y axis
            Dim ranges As New Dictionary(Of Axis2D, ChartLayout.ValueRange) From {{axY, New ChartLayout.ValueRange()}}
            Dim stackPos As New Dictionary(Of Double, Double), stackNeg As New Dictionary(Of Double, Double)
            Dim slots As Integer = 0, stackedSlot As Integer = -1, rangeSlot As Integer = -1
            Dim hasBars As Boolean = False
            For Each sd As SeriesData In data
                Dim s As Series = sd.Series
                sd.Axis = axY
                Dim xv As XYDiagramSeriesViewBase = TryCast(s.View, XYDiagramSeriesViewBase)
                If xv IsNot Nothing AndAlso Not String.IsNullOrEmpty(xv.AxisYName) Then
                    Dim sec As SecondaryAxisY = d.SecondaryY.FirstOrDefault(Function(a) a.Name = xv.AxisYName)
                    If sec IsNot Nothing Then sd.Axis = sec
                End If
                If Not ranges.ContainsKey(sd.Axis) Then ranges(sd.Axis) = New ChartLayout.ValueRange()
                Dim n As Integer = sd.Points.Count
                sd.Args = New Double(n - 1) {} : sd.Low = New Double(n - 1) {} : sd.High = New Double(n - 1) {}
                Dim isBar As Boolean = TypeOf s.View Is BarSeriesView
                hasBars = hasBars OrElse isBar
                If TypeOf s.View Is StackedBarSeriesView Then
                    If stackedSlot < 0 Then stackedSlot = slots : slots += 1
                    sd.Slot = stackedSlot
                ElseIf TypeOf s.View Is OverlappedRangeBarSeriesView Then
                    If rangeSlot < 0 Then rangeSlot = slots : slots += 1
                    sd.Slot = rangeSlot
                ElseIf isBar Then
                    sd.Slot = slots : slots += 1
                End If
                For i As Integer = 0 To n - 1
                    Dim p As SeriesPoint = sd.Points(i)
                    sd.Args(i) = ArgOf(L, p)
                    Dim v0 As Double = If(p.IsEmpty, Double.NaN, p.Values(0))
                    If TypeOf s.View Is RangeBarSeriesView Then
                        sd.Low(i) = v0 : sd.High(i) = If(p.Values.Count > 1, p.Values(1), v0)
                    ElseIf TypeOf s.View Is StackedBarSeriesView AndAlso Not Double.IsNaN(v0) Then
                        Dim st As Dictionary(Of Double, Double) = If(v0 >= 0, stackPos, stackNeg)
                        Dim b As Double = 0
                        st.TryGetValue(sd.Args(i), b)
                        sd.Low(i) = b : sd.High(i) = b + v0 : st(sd.Args(i)) = b + v0
                    Else
                        sd.Low(i) = If(isBar OrElse TypeOf s.View Is AreaSeriesView, 0, v0) : sd.High(i) = v0
                    End If
                    If p.IsEmpty Then Continue For
                    L.X.Take(sd.Args(i))
                    ranges(sd.Axis).Take(sd.Low(i)) : ranges(sd.Axis).Take(sd.High(i))
                Next
            Next

            ' Argument range
            Dim spacing As Double = 1
            If L.XMode <> ScaleType.Qualitative Then
                Dim xs As List(Of Double) = data.SelectMany(Function(x) x.Args).Distinct().OrderBy(Function(v) v).ToList()
                For i As Integer = 1 To xs.Count - 1
                    If i = 1 OrElse xs(i) - xs(i - 1) < spacing Then spacing = xs(i) - xs(i - 1)
                Next
                If xs.Count < 2 Then spacing = If(L.XMode = ScaleType.DateTime, 1, 1)
            End If
            If L.X.Empty Then L.X.Min = 0 : L.X.Max = If(L.XMode = ScaleType.DateTime, 1, Math.Max(0, L.Args.Count - 1))
            If (hasBars OrElse L.XMode = ScaleType.Qualitative) AndAlso axX.Range.SideMarginsEnabled Then L.X.Min -= spacing / 2 : L.X.Max += spacing / 2
            Dim lim As Double
            If axX.Range.Limit(False, L.XMode, L.Args, lim) Then L.X.Min = lim - If(L.XMode = ScaleType.Qualitative AndAlso axX.Range.SideMarginsEnabled, 0.5, 0)
            If axX.Range.Limit(True, L.XMode, L.Args, lim) Then L.X.Max = lim + If(L.XMode = ScaleType.Qualitative AndAlso axX.Range.SideMarginsEnabled, 0.5, 0)
            If L.X.Max <= L.X.Min Then L.X.Max = L.X.Min + If(L.XMode = ScaleType.DateTime, 1 / 24, 1)

            ' Value ranges
            For Each kv As KeyValuePair(Of Axis2D, ChartLayout.ValueRange) In ranges
                Dim r As ChartLayout.ValueRange = kv.Value, ax As Axis2D = kv.Key
                If r.Empty Then r.Min = 0 : r.Max = 1
                If ax.Range.AlwaysShowZeroLevel OrElse hasBars Then r.Take(0)
                If ax.Range.SideMarginsEnabled Then
                    Dim m As Double = (r.Max - r.Min) * 0.05
                    r.Max += m
                    If r.Min < 0 Then r.Min -= m
                End If
                If ax.Range.Limit(False, ScaleType.Numerical, Nothing, lim) Then r.Min = lim
                If ax.Range.Limit(True, ScaleType.Numerical, Nothing, lim) Then r.Max = lim
                If r.Max <= r.Min Then r.Max = r.Min + 1
            Next
            L.Y = ranges(axY)

            ' Plot area
            Dim fh As Integer = CInt(g.MeasureString("Ag", font).Height)
            Dim valueLabelW As Integer = CInt(Math.Max(g.MeasureString(ValueText(axY, L.Y.Min), If(axY.Label.Font, font)).Width, g.MeasureString(ValueText(axY, L.Y.Max), If(axY.Label.Font, font)).Width)) + 6
            Dim argLabelW As Integer = If(L.Args.Count > 0, CInt(L.Args.Max(Function(a) g.MeasureString(a, If(axX.Label.Font, font)).Width)) + 6, valueLabelW)
            Dim leftM As Integer = If(d.Rotated, Math.Min(area.Width \ 3, argLabelW), valueLabelW)
            Dim bottomM As Integer = fh + 6
            If axY.Title.Visible AndAlso Not String.IsNullOrEmpty(axY.Title.Text) Then leftM += fh + 4
            If axX.Title.Visible AndAlso Not String.IsNullOrEmpty(axX.Title.Text) Then bottomM += fh + 4
            Dim rightM As Integer = 8
            For Each sec As SecondaryAxisY In d.SecondaryY
                If sec.Visible AndAlso ranges.ContainsKey(sec) Then rightM += CInt(g.MeasureString(ValueText(sec, ranges(sec).Max), font).Width) + 6 + If(sec.Title.Visible AndAlso Not String.IsNullOrEmpty(sec.Title.Text), fh + 4, 0)
            Next
            L.Plot = New Rectangle(area.Left + leftM, area.Top + fh \ 2, Math.Max(10, area.Width - leftM - rightM), Math.Max(10, area.Height - bottomM - fh \ 2))
            d.DefaultPane.MappingBounds = L.Plot
            Dim plot As Rectangle = L.Plot
            If Not d.DefaultPane.BackColor.IsEmpty AndAlso d.DefaultPane.BackColor.A > 0 Then
                Using b As New SolidBrush(d.DefaultPane.BackColor)
                    g.FillRectangle(b, plot)
                End Using
            End If

            Dim argPos As Func(Of Double, Single) = Function(x) If(d.Rotated, CSng(plot.Bottom - (x - L.X.Min) / (L.X.Max - L.X.Min) * plot.Height), CSng(plot.Left + (x - L.X.Min) / (L.X.Max - L.X.Min) * plot.Width))
            Dim valPos As Func(Of ChartLayout.ValueRange, Double, Single) = Function(r, y) If(d.Rotated, CSng(plot.Left + (y - r.Min) / (r.Max - r.Min) * plot.Width), CSng(plot.Bottom - (y - r.Min) / (r.Max - r.Min) * plot.Height))
            Dim pt As Func(Of ChartLayout.ValueRange, Double, Double, PointF) = Function(r, x, y) If(d.Rotated, New PointF(valPos(r, y), argPos(x)), New PointF(argPos(x), valPos(r, y)))
            Dim band As Func(Of ChartLayout.ValueRange, Double, Double, Double, Double, RectangleF) =
                Function(r, x0, x1, y0, y1)
                    Dim a As PointF = pt(r, x0, y0), b As PointF = pt(r, x1, y1)
                    Return RectangleF.FromLTRB(Math.Min(a.X, b.X), Math.Min(a.Y, b.Y), Math.Max(a.X, b.X), Math.Max(a.Y, b.Y))
                End Function

            Dim oldClip As Region = g.Clip
            g.SetClip(plot)
            ' Strips
            For Each pair As Tuple(Of Axis2D, Boolean) In {Tuple.Create(axX, True), Tuple.Create(axY, False)}
                For Each st As Strip In pair.Item1.Strips
                    If Not st.Visible Then Continue For
                    Dim a As Double = If(pair.Item2, AxisValue(L, st.MinLimit.AxisValue), YValue(st.MinLimit.AxisValue))
                    Dim b As Double = If(pair.Item2, AxisValue(L, st.MaxLimit.AxisValue), YValue(st.MaxLimit.AxisValue))
                    If Double.IsNaN(a) OrElse Double.IsNaN(b) Then Continue For
                    Dim r As RectangleF = If(pair.Item2, band(L.Y, a, b, L.Y.Min, L.Y.Max), band(L.Y, L.X.Min, L.X.Max, a, b))
                    Using br As New SolidBrush(Color.FromArgb(90, Solid(st.Color)))
                        g.FillRectangle(br, r)
                    End Using
                Next
            Next

            ' Grid lines and value labels
            Dim yFont As Font = If(axY.Label.Font, font)
            Dim yStep As Double = NiceStep(L.Y.Max - L.Y.Min, Math.Max(2, If(d.Rotated, plot.Width \ 90, plot.Height \ 40)))
            Using gp As New Pen(If(axY.GridLines.Color.IsEmpty, Color.Gainsboro, axY.GridLines.Color)), lb As New SolidBrush(TextColor(axY.Label.TextColor))
                Dim v As Double = Math.Ceiling(L.Y.Min / yStep) * yStep
                While v <= L.Y.Max + yStep * 0.001
                    Dim t As String = ValueText(axY, v)
                    Dim sz As SizeF = g.MeasureString(t, yFont)
                    g.ResetClip()
                    If d.Rotated Then
                        Dim x As Single = valPos(L.Y, v)
                        If axY.GridLines.Visible Then g.DrawLine(gp, x, plot.Top, x, plot.Bottom)
                        If axY.Label.Visible AndAlso axY.Visible Then g.DrawString(t, yFont, lb, x - sz.Width / 2, plot.Bottom + 3)
                    Else
                        Dim y As Single = valPos(L.Y, v)
                        If axY.GridLines.Visible Then g.DrawLine(gp, plot.Left, y, plot.Right, y)
                        If axY.Label.Visible AndAlso axY.Visible Then g.DrawString(t, yFont, lb, plot.Left - sz.Width - 3, y - sz.Height / 2)
                    End If
                    v += yStep
                End While
            End Using
            ' Argument labels
            Dim xFont As Font = If(axX.Label.Font, font)
            Using gp As New Pen(If(axX.GridLines.Color.IsEmpty, Color.Gainsboro, axX.GridLines.Color)), lb As New SolidBrush(TextColor(axX.Label.TextColor))
                Dim ticks As New List(Of Double)
                Dim room As Integer = If(d.Rotated, plot.Height \ (fh + 2), plot.Width \ 90)
                If L.XMode = ScaleType.Qualitative Then
                    Dim lo As Integer = CInt(Math.Ceiling(L.X.Min)), hi As Integer = CInt(Math.Floor(L.X.Max))
                    Dim skip As Integer = Math.Max(1, CInt(Math.Ceiling((hi - lo + 1) / Math.Max(1, If(d.Rotated, room, plot.Width \ Math.Max(20, argLabelW))))))
                    For i As Integer = Math.Max(0, lo) To hi Step skip
                        ticks.Add(i)
                    Next
                Else
                    Dim stepX As Double = If(L.XMode = ScaleType.DateTime, DateStep(L.X.Max - L.X.Min, Math.Max(2, room)), NiceStep(L.X.Max - L.X.Min, Math.Max(2, room)))
                    Dim v As Double = Math.Ceiling(L.X.Min / stepX) * stepX
                    While v <= L.X.Max + stepX * 0.001
                        ticks.Add(v) : v += stepX
                    End While
                End If
                For Each v As Double In ticks
                    Dim t As String = ArgText(L, axX, v)
                    Dim sz As SizeF = g.MeasureString(t, xFont)
                    Dim p As Single = argPos(v)
                    If d.Rotated Then
                        If axX.GridLines.Visible AndAlso L.XMode <> ScaleType.Qualitative Then g.DrawLine(gp, plot.Left, p, plot.Right, p)
                        If axX.Label.Visible AndAlso axX.Visible Then g.DrawString(t, xFont, lb, plot.Left - sz.Width - 3, p - sz.Height / 2)
                    Else
                        If axX.GridLines.Visible Then g.DrawLine(gp, p, plot.Top, p, plot.Bottom)
                        If axX.Label.Visible AndAlso axX.Visible Then g.DrawString(t, xFont, lb, p - sz.Width / 2, plot.Bottom + 3)
                    End If
                Next
            End Using
            ' Secondary axes: labels on the right
            Dim rx As Integer = plot.Right + 4
            For Each sec As SecondaryAxisY In d.SecondaryY
                ' A secondary Y axis is skipped entirely when the diagram is rotated, and
                ' otherwise its labels always go on the right. DevExpress shows secondary axes in
                ' rotated diagrams as well and lets their alignment pick the side.
                If Not sec.Visible OrElse Not ranges.ContainsKey(sec) OrElse d.Rotated Then Continue For
                Dim r As ChartLayout.ValueRange = ranges(sec)
                Dim stp As Double = NiceStep(r.Max - r.Min, Math.Max(2, plot.Height \ 40))
                Dim w As Integer = 0
                Using lb As New SolidBrush(TextColor(sec.Label.TextColor))
                    Dim v As Double = Math.Ceiling(r.Min / stp) * stp
                    While v <= r.Max + stp * 0.001
                        Dim t As String = ValueText(sec, v)
                        Dim sz As SizeF = g.MeasureString(t, If(sec.Label.Font, font))
                        g.DrawString(t, If(sec.Label.Font, font), lb, rx, valPos(r, v) - sz.Height / 2)
                        w = Math.Max(w, CInt(sz.Width))
                        v += stp
                    End While
                End Using
                g.DrawLine(Pens.Gray, plot.Right, plot.Top, plot.Right, plot.Bottom)
                If sec.Title.Visible AndAlso Not String.IsNullOrEmpty(sec.Title.Text) Then DrawVerticalText(g, sec.Title.Text, If(sec.Title.Font, font), TextColor(sec.Title.TextColor), rx + w + 4, plot)
                rx += w + 6
            Next
            ' Axis lines and titles
            g.DrawLine(Pens.Gray, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            g.DrawLine(Pens.Gray, plot.Left, plot.Top, plot.Left, plot.Bottom)
            If axY.Title.Visible AndAlso Not String.IsNullOrEmpty(axY.Title.Text) Then
                If d.Rotated Then
                    DrawCentered(g, axY.Title.Text, If(axY.Title.Font, font), TextColor(axY.Title.TextColor), New RectangleF(plot.Left, plot.Bottom + fh + 4, plot.Width, fh + 2))
                Else
                    DrawVerticalText(g, axY.Title.Text, If(axY.Title.Font, font), TextColor(axY.Title.TextColor), area.Left, plot)
                End If
            End If
            If axX.Title.Visible AndAlso Not String.IsNullOrEmpty(axX.Title.Text) Then
                If d.Rotated Then
                    DrawVerticalText(g, axX.Title.Text, If(axX.Title.Font, font), TextColor(axX.Title.TextColor), area.Left, plot)
                Else
                    DrawCentered(g, axX.Title.Text, If(axX.Title.Font, font), TextColor(axX.Title.TextColor), New RectangleF(plot.Left, plot.Bottom + fh + 4, plot.Width, fh + 2))
                End If
            End If

            ' Series
            g.SetClip(plot)
            Dim slotW As Double = spacing * 0.8 / Math.Max(1, slots)
            For Each sd As SeriesData In data
                Dim s As Series = sd.Series
                Dim r As ChartLayout.ValueRange = ranges(sd.Axis)
                Dim color As Color = SeriesColor(chart, s)
                Dim isBar As Boolean = TypeOf s.View Is BarSeriesView
                Dim sOpts As DrawOptions = If(isBar, New BarDrawOptions(), If(TypeOf s.View Is AreaSeriesView, New AreaDrawOptions(), DirectCast(New LineDrawOptions(), DrawOptions)))
                sOpts.Color = color
                color = Solid(sOpts.Color)
                Dim po As PointOptions = If(s.Label IsNot Nothing, s.Label.PointOptions, s.PointOptions)
                Dim showLabels As Boolean = s.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True
                Dim prev As ChartLayout.PointMark = Nothing
                Dim line As New List(Of PointF)
                Dim thickness As Integer = 1
                Dim dash As System.Drawing.Drawing2D.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
                If TypeOf s.View Is LineSeriesView Then thickness = DirectCast(s.View, LineSeriesView).LineStyle.Thickness : dash = DashOf(DirectCast(s.View, LineSeriesView).LineStyle)
                If TypeOf s.View Is SwiftPlotSeriesView Then thickness = DirectCast(s.View, SwiftPlotSeriesView).LineStyle.Thickness : dash = DashOf(DirectCast(s.View, SwiftPlotSeriesView).LineStyle)
                ' For plain side-by-side bars the width is always 0.8 of the argument spacing
                ' shared among the slots, and the view's BarWidth is read only for stacked and
                ' overlapped range bars. DevExpress applies BarWidth to side-by-side bars as well.
                Dim bw As Double = If(isBar, If(TypeOf s.View Is StackedBarSeriesView OrElse TypeOf s.View Is OverlappedRangeBarSeriesView, spacing * Math.Min(0.9, DirectCast(s.View, BarSeriesView).BarWidth), slotW), 0)
                Dim offset As Double = If(isBar AndAlso slots > 1, -spacing * 0.4 + slotW * (sd.Slot + 0.5), 0)
                If isBar AndAlso slots > 1 AndAlso (TypeOf s.View Is StackedBarSeriesView OrElse TypeOf s.View Is OverlappedRangeBarSeriesView) Then bw = slotW
                For i As Integer = 0 To sd.Points.Count - 1
                    Dim p As SeriesPoint = sd.Points(i)
                    If p.IsEmpty OrElse Double.IsNaN(sd.High(i)) Then
                        If line.Count > 0 Then DrawLine(g, s, line, color, thickness, dash, r, pt, L) : line.Clear()
                        Continue For
                    End If
                    Dim opts As DrawOptions = If(isBar, New BarDrawOptions(), If(TypeOf s.View Is AreaSeriesView, New AreaDrawOptions(), If(TypeOf s.View Is PointSeriesView, DirectCast(New LineDrawOptions(), DrawOptions), New PointDrawOptions())))
                    opts.Color = If(p.Color.IsEmpty, color, p.Color)
                    Dim stacked As Boolean = TypeOf s.View Is StackedBarSeriesView
                    Dim e As New CustomDrawSeriesPointEventArgs(s, p, opts, New DrawOptions() With {.Color = opts.Color}, po.Text(s, p, If(stacked, p.Values(0), sd.High(i))))
                    chart.OnCustomDrawSeriesPoint(e)
                    Dim mark As New ChartLayout.PointMark() With {.Series = s, .Point = p, .IsBar = isBar}
                    If isBar Then
                        Dim x As Double = sd.Args(i) + offset
                        Dim rect As RectangleF = band(r, x - bw / 2, x + bw / 2, sd.Low(i), sd.High(i))
                        If rect.Width < 1 Then rect.Width = 1
                        If rect.Height < 1 Then rect.Height = 1
                        Using b As New SolidBrush(Solid(opts.Color))
                            g.FillRectangle(b, rect)
                        End Using
                        Dim bv As BarSeriesView = DirectCast(s.View, BarSeriesView)
                        If bv.Border.Visible AndAlso Not bv.Border.Color.IsEmpty Then
                            Using pn As New Pen(bv.Border.Color)
                                g.DrawRectangle(pn, rect.X, rect.Y, rect.Width, rect.Height)
                            End Using
                        End If
                        mark.Bounds = rect
                        If showLabels AndAlso stacked Then
                            DrawCentered(g, e.LabelText, font, Color.Black, New RectangleF(rect.X, rect.Y + rect.Height / 2 - font.Height / 2.0F, rect.Width, font.Height))
                        ElseIf showLabels Then
                            DrawLabel(g, e.LabelText, font, If(d.Rotated, New PointF(rect.Right + 2, rect.Top + rect.Height / 2), New PointF(rect.Left + rect.Width / 2, rect.Top - 2)), d.Rotated)
                        End If
                    Else
                        Dim c As PointF = pt(r, sd.Args(i), sd.High(i))
                        mark.Bounds = New RectangleF(c.X - 3, c.Y - 3, 6, 6)
                        mark.Previous = prev
                        If TypeOf s.View Is StepLineSeriesView AndAlso line.Count > 0 Then
                            Dim last As PointF = line(line.Count - 1)
                            line.Add(If(DirectCast(s.View, StepLineSeriesView).InvertedStep, New PointF(last.X, c.Y), New PointF(c.X, last.Y)))
                        End If
                        line.Add(c)
                        Dim mo As MarkerOptions = Nothing
                        If TypeOf s.View Is LineSeriesView Then
                            If DirectCast(s.View, LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.True Then mo = DirectCast(s.View, PointSeriesView).PointMarkerOptions
                        ElseIf TypeOf s.View Is PointSeriesView Then
                            mo = DirectCast(s.View, PointSeriesView).PointMarkerOptions
                        End If
                        If mo IsNot Nothing AndAlso mo.Visible Then
                            ' The marker size is clamped to between 3 and 16 pixels, unlike
                            ' DevExpress, which draws the marker at the size that is set.
                            Dim sz As Single = Math.Max(3, Math.Min(16, mo.Size))
                            Using b As New SolidBrush(Solid(opts.Color))
                                g.FillEllipse(b, c.X - sz / 2, c.Y - sz / 2, sz, sz)
                            End Using
                        End If
                        If showLabels Then DrawLabel(g, e.LabelText, font, New PointF(c.X, c.Y - 4), False)
                        prev = mark
                    End If
                    L.Marks.Add(mark)
                Next
                If line.Count > 0 Then DrawLine(g, s, line, color, thickness, dash, r, pt, L)
            Next

            ' Constant lines, over the series
            For Each pair As Tuple(Of Axis2D, Boolean) In {Tuple.Create(axX, True), Tuple.Create(axY, False)}
                For Each c As ConstantLine In pair.Item1.ConstantLines
                    c.Chart = chart
                    If Not c.Visible Then Continue For
                    Dim v As Double = If(pair.Item2, AxisValue(L, c.AxisValue), YValue(c.AxisValue))
                    If Double.IsNaN(v) Then Continue For
                    Dim a As PointF, b As PointF
                    If pair.Item2 Then
                        a = pt(L.Y, v, L.Y.Min) : b = pt(L.Y, v, L.Y.Max)
                    Else
                        a = pt(L.Y, L.X.Min, v) : b = pt(L.Y, L.X.Max, v)
                    End If
                    Using pn As New Pen(Solid(If(c.Color.IsEmpty, Color.DarkRed, c.Color)), Math.Max(1, c.LineStyle.Thickness)) With {.DashStyle = DashOf(c.LineStyle)}
                        g.DrawLine(pn, a, b)
                    End Using
                    Dim title As String = If(c.Title.Visible, If(String.IsNullOrEmpty(c.Title.Text), c.Name, c.Title.Text), Nothing)
                    If Not String.IsNullOrEmpty(title) Then
                        Dim f As Font = If(c.Title.Font, font)
                        Dim sz As SizeF = g.MeasureString(title, f)
                        Using br As New SolidBrush(TextColor(If(c.Title.TextColor.IsEmpty, c.Color, c.Title.TextColor)))
                            ' The title of a constant line always sits at a fixed spot next to the
                            ' top or right edge of the plot. In DevExpress the title's alignment
                            ' and its below-line setting decide where it goes.
                            If pair.Item2 Xor d.Rotated Then
                                g.DrawString(title, f, br, a.X + 2, plot.Top + 2)
                            Else
                                g.DrawString(title, f, br, plot.Right - sz.Width - 2, a.Y - sz.Height)
                            End If
                        End Using
                    End If
                Next
            Next
            g.Clip = oldClip
        End Sub

        Private Sub DrawLine(g As Graphics, s As Series, line As List(Of PointF), color As Color, thickness As Integer, dash As System.Drawing.Drawing2D.DashStyle, r As ChartLayout.ValueRange, pt As Func(Of ChartLayout.ValueRange, Double, Double, PointF), L As ChartLayout)
            If TypeOf s.View Is AreaSeriesView Then
                Dim baseY As Single = pt(r, L.X.Min, Math.Max(r.Min, Math.Min(r.Max, 0))).Y
                Dim poly As New List(Of PointF)(line)
                poly.Add(New PointF(line(line.Count - 1).X, baseY))
                poly.Add(New PointF(line(0).X, baseY))
                Dim alpha As Integer = 255 - DirectCast(s.View, AreaSeriesView).Transparency
                ' The fill alpha never drops below 60, so a Transparency near 255 still leaves a
                ' visible area. In DevExpress, 255 makes the fill fully transparent.
                Using b As New SolidBrush(Color.FromArgb(Math.Max(60, alpha), color))
                    g.FillPolygon(b, poly.ToArray())
                End Using
                Using pn As New Pen(color)
                    If line.Count > 1 Then g.DrawLines(pn, line.ToArray())
                End Using
            ElseIf TypeOf s.View Is LineSeriesView OrElse TypeOf s.View Is SwiftPlotSeriesView Then
                If line.Count > 1 Then
                    Using pn As New Pen(color, Math.Max(1, thickness)) With {.DashStyle = dash}
                        g.DrawLines(pn, line.ToArray())
                    End Using
                End If
            End If
        End Sub

        Private Sub DrawLabel(g As Graphics, text As String, font As Font, anchor As PointF, rightOf As Boolean)
            If String.IsNullOrEmpty(text) Then Return
            Dim sz As SizeF = g.MeasureString(text, font)
            If rightOf Then
                g.DrawString(text, font, Brushes.Black, anchor.X, anchor.Y - sz.Height / 2)
            Else
                g.DrawString(text, font, Brushes.Black, anchor.X - sz.Width / 2, anchor.Y - sz.Height)
            End If
        End Sub

        Private Sub DrawCentered(g As Graphics, text As String, font As Font, color As Color, r As RectangleF)
            Using sf As New StringFormat() With {.Alignment = StringAlignment.Center}, b As New SolidBrush(color)
                g.DrawString(text, font, b, r, sf)
            End Using
        End Sub

        Private Sub DrawVerticalText(g As Graphics, text As String, font As Font, color As Color, x As Single, plot As Rectangle)
            Dim state As Drawing2D.GraphicsState = g.Save()
            g.ResetClip()
            g.TranslateTransform(x, plot.Top + plot.Height / 2.0F)
            g.RotateTransform(-90)
            Dim sz As SizeF = g.MeasureString(text, font)
            Using b As New SolidBrush(color)
                g.DrawString(text, font, b, -sz.Width / 2, 0)
            End Using
            g.Restore(state)
        End Sub
    End Module

End Namespace
