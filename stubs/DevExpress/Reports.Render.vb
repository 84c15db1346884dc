' Stand-in for the DevExpress.XtraReports document engine: lays the bands out top to bottom on page images,
' the detail band once per row of the DataSource, each binding resolved and each summary computed.
Imports System.Data
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraCharts

Namespace DevExpress.XtraReports.UI

    ''' <summary>
    ''' Pages are filled with whole bands in order, so a band taller than the free space starts a
    ''' new page and is drawn there whole, running past the page footer; DevExpress can split such a
    ''' band across pages. With the default Letter page (1100 high, margins 100, no page header or
    ''' footer), the free space runs from y 100 to 1000.
    ''' </summary>
    Friend Class ReportRenderer
        Private Class Placed
            Public Band As Band
            Public Row As Integer
            Public Y As Single
        End Class

        Private ReadOnly Rpt As XtraReport
        Private ReadOnly _rows As New Dictionary(Of Object, List(Of Object))
        Private ReadOnly _matches As New Dictionary(Of FormattingRule, HashSet(Of DataRow))
        Private _main As List(Of Object)
        Private _scale As Single
        Private _current As Integer = -1
        Private _pageNo, _pageCount As Integer
        Private _pageRows As New List(Of Integer)
        Private _g As Graphics

        Public Sub New(report As XtraReport)
            Rpt = report
        End Sub

        Private Function RowsOf(source As Object) As List(Of Object)
            If source Is Nothing Then source = Rpt.DataSource
            If source Is Nothing Then Return New List(Of Object)
            Dim l As List(Of Object) = Nothing
            If Not _rows.TryGetValue(source, l) Then
                l = ListRows.Rows(source, If(source Is Rpt.DataSource, Rpt.DataMember, Nothing)).Cast(Of Object)().ToList()
                _rows(source) = l
            End If
            Return l
        End Function

        Private Function Band(Of T As Band)() As T
            Return Rpt.Bands.OfType(Of T)().FirstOrDefault()
        End Function

        Public Function Render() As List(Of Bitmap)
            _main = RowsOf(Rpt.DataSource)
            Dim last As Integer = _main.Count - 1
            Dim seq As New List(Of Placed)
            Dim add As Action(Of Band, Integer) = Sub(b, row)
                                                      If b IsNot Nothing Then seq.Add(New Placed() With {.Band = b, .Row = row})
                                                  End Sub
            add(Band(Of ReportHeaderBand)(), 0)
            add(Band(Of GroupHeaderBand)(), 0)
            Dim detail As DetailBand = Band(Of DetailBand)()
            If Rpt.DataSource Is Nothing Then
                add(detail, -1)
            Else
                For i As Integer = 0 To last
                    add(detail, i)
                Next
            End If
            add(Band(Of GroupFooterBand)(), last)
            add(Band(Of ReportFooterBand)(), last)

            Dim pageW As Single = Rpt.PageWidth, pageH As Single = Rpt.PageHeight
            If Rpt.Landscape AndAlso pageW < pageH Then pageW = Rpt.PageHeight : pageH = Rpt.PageWidth
            _scale = CSng(96 / Rpt.Dpi)
            Dim ph As PageHeaderBand = Band(Of PageHeaderBand)(), pf As PageFooterBand = Band(Of PageFooterBand)()
            ' The margin bands are as tall as the margins (the designer may set either).
            Dim mTop As Single = Math.Max(Rpt.Margins.Top, If(Band(Of TopMarginBand)()?.HeightF, 0))
            Dim mBottom As Single = Math.Max(Rpt.Margins.Bottom, If(Band(Of BottomMarginBand)()?.HeightF, 0))
            Dim top As Single = mTop + If(ph Is Nothing, 0, ph.HeightF)
            Dim bottom As Single = pageH - mBottom - If(pf Is Nothing, 0, pf.HeightF)

            ' Pagination by band heights
            Dim pages As New List(Of List(Of Placed)) From {New List(Of Placed)}
            Dim y As Single = top
            For Each p As Placed In seq
                Dim h As Single = p.Band.HeightF
                If y + h > bottom AndAlso y > top Then pages.Add(New List(Of Placed)) : y = top
                p.Y = y
                pages(pages.Count - 1).Add(p)
                y += h
            Next
            _pageCount = pages.Count

            Dim result As New List(Of Bitmap)
            If Not Rpt.OnBeforePrint() Then Return result
            If _main.Count > 0 Then SetRow(0)
            For Each page As List(Of Placed) In pages
                _pageNo += 1
                _pageRows = page.Where(Function(p) TypeOf p.Band Is DetailBand AndAlso p.Row >= 0).Select(Function(p) p.Row).ToList()
                Dim bmp As New Bitmap(Math.Max(1, CInt(pageW * _scale)), Math.Max(1, CInt(pageH * _scale)))
                _g = Graphics.FromImage(bmp)
                _g.Clear(Color.White)
                _g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                DrawBand(Band(Of TopMarginBand)(), 0)
                DrawBand(ph, mTop)
                For Each p As Placed In page
                    If p.Row >= 0 Then SetRow(p.Row)
                    DrawBand(p.Band, p.Y)
                Next
                DrawBand(pf, bottom)
                DrawBand(Band(Of BottomMarginBand)(), pageH - mBottom)
                _g.Dispose()
                result.Add(bmp)
            Next
            Return result
        End Function

        Private Sub SetRow(row As Integer)
            If row = _current Then Return
            _current = row
            Rpt.OnDataSourceRowChanged(row, _main.Count)
        End Sub

        Private Sub DrawBand(b As Band, y As Single)
            If b Is Nothing OrElse Not b.Visible Then Return
            If Not b.OnBeforePrint() Then Return
            For Each c As XRControl In b.Controls
                Prepare(c)
            Next
            DrawControls(b.Controls, Rpt.Margins.Left, y)
        End Sub

#Region "Values"
        Private Function FieldValue(binding As XRBinding, row As Integer) As Object
            Dim rows As List(Of Object) = RowsOf(binding.DataSource)
            If row < 0 OrElse row >= rows.Count Then Return Nothing
            Return ListRows.Value(rows(row), binding.Field)
        End Function

        ''' <summary>Sets Text from the Text binding (or its summary) and page-info text, for the control and its children.</summary>
        Private Sub Prepare(c As XRControl)
            Dim b As XRBinding = c.DataBindings("Text")
            Dim lbl As XRLabel = TryCast(c, XRLabel)
            If TypeOf c Is XRPageInfo Then
                c.Text = PageInfoText(DirectCast(c, XRPageInfo))
            ElseIf b IsNot Nothing AndAlso lbl IsNot Nothing AndAlso lbl.Summary.Running <> SummaryRunning.None Then
                c.Text = SummaryText(lbl.Summary, b)
            ElseIf b IsNot Nothing Then
                c.Text = b.Format(FieldValue(b, _current))
            End If
            If TypeOf c Is XRTable Then
                For Each r As XRTableRow In DirectCast(c, XRTable).Rows
                    For Each cell As XRTableCell In r.Cells
                        Prepare(cell)
                    Next
                Next
            End If
            For Each child As XRControl In c.Controls
                Prepare(child)
            Next
        End Sub

        Private Function PageInfoText(p As XRPageInfo) As String
            Dim n As Integer = _pageNo + p.StartPageNumber - 1
            Select Case p.PageInfo
                Case PageInfo.DateTime : Return String.Format(If(String.IsNullOrEmpty(p.Format), "{0:G}", p.Format), DateTime.Now)
                Case PageInfo.Number : Return String.Format(If(String.IsNullOrEmpty(p.Format), "{0}", p.Format), n)
                Case PageInfo.NumberOfTotal : Return String.Format(If(String.IsNullOrEmpty(p.Format), "{0} / {1}", p.Format), n, _pageCount)
                Case PageInfo.UserName : Return String.Format(If(String.IsNullOrEmpty(p.Format), "{0}", p.Format), Environment.UserName)
                Case PageInfo.None : Return p.Text
                Case Else : Return n.ToString()
            End Select
        End Function

        ''' <summary>The summary of the bound field over the rows of its range (the report or group, or this page).</summary>
        Private Function SummaryText(s As XRSummary, b As XRBinding) As String
            Dim rows As IEnumerable(Of Integer) = If(s.Running = SummaryRunning.Page, _pageRows, Enumerable.Range(0, RowsOf(b.DataSource).Count))
            Dim all As New List(Of Object)
            For Each i As Integer In rows
                all.Add(FieldValue(b, i))
            Next
            Dim nums As New List(Of Double)
            For Each v As Object In all
                Dim ok As Boolean
                Dim d As Double = ListRows.ToNumber(v, ok)
                If ok AndAlso Not TypeOf v Is DateTime Then nums.Add(d)
            Next
            Dim result As Object
            Select Case s.Func
                Case SummaryFunc.Count : result = all.Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).Count()
                Case SummaryFunc.DCount : result = all.Where(Function(v) v IsNot Nothing AndAlso Not IsDBNull(v)).Distinct().Count()
                ' RecordNumber here is the current row's position among the detail rows of the
                ' current page, whatever the Running range, while DevExpress numbers records
                ' across the chosen range.
                Case SummaryFunc.RecordNumber : result = Math.Max(0, _pageRows.IndexOf(_current)) + 1
                Case SummaryFunc.Avg : result = If(nums.Count = 0, 0, nums.Average())
                Case SummaryFunc.DAvg : result = If(nums.Count = 0, 0, nums.Distinct().Average())
                Case SummaryFunc.DSum : result = nums.Distinct().Sum()
                Case SummaryFunc.Max : result = If(nums.Count = 0, 0, nums.Max())
                Case SummaryFunc.Min : result = If(nums.Count = 0, 0, nums.Min())
                Case SummaryFunc.Median
                    Dim o As List(Of Double) = nums.OrderBy(Function(v) v).ToList()
                    result = If(o.Count = 0, 0, If(o.Count Mod 2 = 1, o(o.Count \ 2), (o(o.Count \ 2 - 1) + o(o.Count \ 2)) / 2))
                Case SummaryFunc.Percentage
                    Dim total As Double = 0
                    For i As Integer = 0 To RowsOf(b.DataSource).Count - 1
                        Dim ok As Boolean
                        Dim d As Double = ListRows.ToNumber(FieldValue(b, i), ok)
                        If ok Then total += d
                    Next
                    result = If(total = 0, 0, nums.Sum() / total)
                Case Else : result = nums.Sum()
            End Select
            Dim fmt As String = If(String.IsNullOrEmpty(s.FormatString), b.FormatString, s.FormatString)
            If String.IsNullOrEmpty(fmt) Then Return Convert.ToString(result)
            Return String.Format(fmt, result)
        End Function

        ''' <summary>True when the rule's condition holds for the current row (DataTable sources; the condition in
        ''' the report's syntax is turned into a DataTable filter).</summary>
        Private Function RuleHolds(rule As FormattingRule) As Boolean
            ' A rule can match here only when the report rows are DataRowView items, and a
            ' condition the DataTable filter rejects matches no row, unlike DevExpress, which
            ' evaluates the condition on any data source.
            If String.IsNullOrEmpty(rule.Condition) OrElse _current < 0 OrElse _current >= _main.Count Then Return False
            Dim drv As DataRowView = TryCast(_main(_current), DataRowView)
            If drv Is Nothing Then Return False
            Dim rows As HashSet(Of DataRow) = Nothing
            If Not _matches.TryGetValue(rule, rows) Then
                rows = New HashSet(Of DataRow)
                Dim expr As String = rule.Condition.Replace("==", "=").Replace("!=", "<>").Replace("&&", " AND ").Replace("||", " OR ")
                Try
                    For Each dr As DataRow In drv.Row.Table.Select(expr)
                        rows.Add(dr)
                    Next
                Catch ex As Exception
                End Try
                _matches(rule) = rows
            End If
            Return rows.Contains(drv.Row)
        End Function
#End Region

#Region "Drawing"
        Private Function Px(r As RectangleF) As RectangleF
            Return New RectangleF(r.X * _scale, r.Y * _scale, r.Width * _scale, r.Height * _scale)
        End Function

        Private Sub DrawControls(controls As IList(Of XRControl), ox As Single, oy As Single)
            For i As Integer = controls.Count - 1 To 0 Step -1
                DrawControl(controls(i), ox, oy)
            Next
        End Sub

        Private Sub DrawControl(c As XRControl, ox As Single, oy As Single)
            Dim font As Font = c.Font, fore As Color = c.ForeColor, back As Color = c.BackColor
            Dim visible As Boolean = c.Visible
            For Each rule As FormattingRule In c.FormattingRules
                If Not RuleHolds(rule) Then Continue For
                Dim f As Formatting = rule.Formatting
                If f.Font IsNot Nothing Then font = f.Font
                If Not f.ForeColor.IsEmpty Then fore = f.ForeColor
                If Not f.BackColor.IsEmpty Then back = f.BackColor
                If f.Visible <> DevExpress.Utils.DefaultBoolean.Default Then visible = f.Visible = DevExpress.Utils.DefaultBoolean.True
            Next
            If Not visible OrElse Not c.OnBeforePrint() OrElse Not c.Visible Then Return
            Dim units As New RectangleF(ox + c.LeftF, oy + c.TopF, c.WidthF, c.HeightF)
            Dim r As RectangleF = Px(units)
            If back.A > 0 Then
                Using br As New SolidBrush(back)
                    _g.FillRectangle(br, r)
                End Using
            End If
            If TypeOf c Is XRTable Then
                DrawTable(DirectCast(c, XRTable), units)
            ElseIf TypeOf c Is XRChart Then
                ChartPainter.Draw(DirectCast(c, XRChart).Chart, _g, Rectangle.Round(r))
            ElseIf TypeOf c Is XRPictureBox Then
                Dim pic As XRPictureBox = DirectCast(c, XRPictureBox)
                If pic.Image IsNot Nothing Then
                    Dim state As Drawing2D.GraphicsState = _g.Save()
                    _g.SetClip(r)
                    _g.DrawImage(pic.Image, PrintDraw.Fit(pic.Image.Size, r, pic.Sizing))
                    _g.Restore(state)
                End If
            ElseIf TypeOf c Is XRLine Then
                Dim ln As XRLine = DirectCast(c, XRLine)
                ' The pen width is clamped to 1 to 4 pixels in this stub; DevExpress draws the
                ' line with LineWidth as set.
                Using p As New Pen(fore, Math.Max(1, Math.Min(4, ln.LineWidth)))
                    Select Case ln.LineDirection
                        Case LineDirection.Vertical : _g.DrawLine(p, r.X + r.Width / 2, r.Top, r.X + r.Width / 2, r.Bottom)
                        Case LineDirection.Slant : _g.DrawLine(p, r.Left, r.Bottom, r.Right, r.Top)
                        Case LineDirection.BackSlant : _g.DrawLine(p, r.Left, r.Top, r.Right, r.Bottom)
                        Case Else : _g.DrawLine(p, r.Left, r.Y + r.Height / 2, r.Right, r.Y + r.Height / 2)
                    End Select
                End Using
            ElseIf TypeOf c Is XRLabel Then
                DrawText(c, r, font, fore)
            End If
            PrintDraw.Borders(_g, r, c.Borders, c.BorderColor, c.BorderWidth)
            DrawControls(c.Controls, units.X, units.Y)
        End Sub

        Private Sub DrawTable(t As XRTable, units As RectangleF)
            Dim totalH As Double = Math.Max(0.0001, t.Rows.Sum(Function(x) x.Weight))
            Dim y As Single = units.Y
            For Each row As XRTableRow In t.Rows
                Dim h As Single = CSng(units.Height * row.Weight / totalH)
                If row.Visible Then
                    Dim totalW As Double = Math.Max(0.0001, row.Cells.Sum(Function(cl) cl.Weight))
                    Dim x As Single = units.X
                    For Each cell As XRTableCell In row.Cells
                        Dim w As Single = CSng(units.Width * cell.Weight / totalW)
                        cell.LocationF = New PointF(x - units.X, y - units.Y)
                        cell.SizeF = New SizeF(w, h)
                        DrawControl(cell, units.X, units.Y)
                        x += w
                    Next
                End If
                y += h
            Next
        End Sub

        Private Sub DrawText(c As XRControl, r As RectangleF, font As Font, fore As Color)
            If String.IsNullOrEmpty(c.Text) Then Return
            Dim pad As PaddingInfo = c.Padding
            Dim k As Single = CSng(96 / If(pad.Dpi > 0, pad.Dpi, Rpt.Dpi))
            Dim inner As New RectangleF(r.X + pad.Left * k, r.Y + pad.Top * k, r.Width - (pad.Left + pad.Right) * k, r.Height - (pad.Top + pad.Bottom) * k)
            ' The text is always drawn level here, because the label's Angle is ignored, unlike
            ' DevExpress, which rotates the text by that angle.
            Dim a As Integer = c.TextAlignment
            Using sf As New StringFormat()
                sf.Alignment = If((a And &H444) <> 0, StringAlignment.Far, If((a And &H222) <> 0, StringAlignment.Center, StringAlignment.Near))
                sf.LineAlignment = If(a >= TextAlignment.BottomLeft, StringAlignment.Far, If(a >= TextAlignment.MiddleLeft, StringAlignment.Center, StringAlignment.Near))
                If Not c.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                sf.Trimming = StringTrimming.Character
                Using b As New SolidBrush(fore)
                    _g.DrawString(c.Text, font, b, inner, sf)
                End Using
            End Using
        End Sub
#End Region
    End Class

End Namespace
