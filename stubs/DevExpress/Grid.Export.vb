' Stand-in for DevExpress.XtraGrid.Export (no registry serves DevExpress): the grid's export calls write the shown
' columns and rows as SpreadsheetML (.xls), a text PDF, RTF, HTML/MHT or tab-separated text.
Imports System.IO
Imports System.Net
Imports System.Text

Namespace DevExpress.XtraGrid.Export

    Public Class ProgressEventArgs
        Inherits EventArgs
        Public Property Phase As Integer
        Public Property Position As Integer
    End Class

    Friend Class GridExportCell
        Public ReadOnly Text As String
        Public ReadOnly Value As Object
        Public Sub New(text As String, value As Object)
            Me.Text = If(text, "")
            Me.Value = value
        End Sub
        Public ReadOnly Property IsNumber As Boolean
            Get
                Return Value IsNot Nothing AndAlso Not TypeOf Value Is Boolean AndAlso Not TypeOf Value Is String AndAlso IsNumeric(Value)
            End Get
        End Property
    End Class

    Friend Class GridExportTable
        Public Headers As String() = {}
        Public Numeric As Boolean() = {}
        Public ReadOnly Rows As New List(Of GridExportCell())
        Public Footer As String()

        ''' <summary>Every line as texts: the header, the rows and the footer.</summary>
        Public Function Lines() As List(Of String())
            Dim all As New List(Of String()) From {Headers}
            all.AddRange(Rows.Select(Function(r) r.Select(Function(c) c.Text).ToArray()))
            If Footer IsNot Nothing Then all.Add(Footer)
            Return all
        End Function
    End Class

    Friend Module GridExportWriter

        Private Function Xml(s As String) As String
            Return System.Security.SecurityElement.Escape(s)
        End Function

        ''' <summary>
        ''' Unlike DevExpress, whose XLS export writes a binary Excel 97-2003 workbook, this stub
        ''' writes SpreadsheetML XML text (UTF-8, one worksheet, bold header and footer rows) to the
        ''' given path.
        ''' </summary>
        Public Sub WriteXls(path As String, t As GridExportTable)
            Dim sb As New StringBuilder
            sb.AppendLine("<?xml version=""1.0"" encoding=""utf-8""?><?mso-application progid=""Excel.Sheet""?>")
            sb.AppendLine("<Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            sb.AppendLine("<Styles><Style ss:ID=""h""><Font ss:Bold=""1""/></Style></Styles><Worksheet ss:Name=""Sheet1""><Table>")
            sb.Append("<Row>").Append(String.Concat(t.Headers.Select(Function(h) "<Cell ss:StyleID=""h""><Data ss:Type=""String"">" & Xml(h) & "</Data></Cell>"))).AppendLine("</Row>")
            For Each r In t.Rows
                sb.Append("<Row>")
                For Each c In r
                    If c.IsNumber Then
                        sb.Append("<Cell><Data ss:Type=""Number"">" & Convert.ToDouble(c.Value).ToString("R", Globalization.CultureInfo.InvariantCulture) & "</Data></Cell>")
                    Else
                        sb.Append("<Cell><Data ss:Type=""String"">" & Xml(c.Text) & "</Data></Cell>")
                    End If
                Next
                sb.AppendLine("</Row>")
            Next
            If t.Footer IsNot Nothing Then sb.Append("<Row>").Append(String.Concat(t.Footer.Select(Function(f) "<Cell ss:StyleID=""h""><Data ss:Type=""String"">" & Xml(f) & "</Data></Cell>"))).AppendLine("</Row>")
            sb.AppendLine("</Table></Worksheet></Workbook>")
            File.WriteAllText(path, sb.ToString(), New UTF8Encoding(False))
        End Sub

        Public Sub WriteHtml(path As String, t As GridExportTable, mht As Boolean)
            Dim sb As New StringBuilder
            sb.AppendLine("<html><head><meta charset=""utf-8""><style>table{border-collapse:collapse;font-family:Tahoma,sans-serif;font-size:9pt}td,th{border:1px solid #999;padding:2px 6px}.n{text-align:right}</style></head><body><table>")
            sb.AppendLine("<tr>" & String.Concat(t.Headers.Select(Function(h) "<th>" & WebUtility.HtmlEncode(h) & "</th>")) & "</tr>")
            For Each r In t.Rows
                sb.AppendLine("<tr>" & String.Concat(r.Select(Function(c) If(c.IsNumber, "<td class=""n"">", "<td>") & WebUtility.HtmlEncode(c.Text) & "</td>")) & "</tr>")
            Next
            If t.Footer IsNot Nothing Then sb.AppendLine("<tr>" & String.Concat(t.Footer.Select(Function(f) "<th class=""n"">" & WebUtility.HtmlEncode(f) & "</th>")) & "</tr>")
            sb.AppendLine("</table></body></html>")
            If mht Then
                sb.Insert(0, "MIME-Version: 1.0" & vbCrLf & "Content-Type: multipart/related; boundary=""grid""; type=""text/html""" & vbCrLf & vbCrLf &
                          "--grid" & vbCrLf & "Content-Type: text/html; charset=""utf-8""" & vbCrLf & "Content-Location: grid.htm" & vbCrLf & vbCrLf)
                sb.AppendLine("--grid--")
            End If
            File.WriteAllText(path, sb.ToString(), New UTF8Encoding(False))
        End Sub

        Public Sub WriteText(path As String, t As GridExportTable)
            File.WriteAllLines(path, t.Lines().Select(Function(l) String.Join(vbTab, l)), Encoding.UTF8)
        End Sub

        ''' <summary>An RTF table; a .doc of this content opens in Word.</summary>
        Public Sub WriteRtf(path As String, t As GridExportTable)
            Dim widths = ColumnChars(t)
            Dim sb As New StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\fs16" & vbCrLf)
            Dim first = True
            For Each line In t.Lines()
                sb.Append("\trowd\trgaph60")
                Dim x = 0
                For Each w In widths
                    x += w * 110 + 200
                    sb.Append("\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx" & x)
                Next
                For Each cell In line
                    sb.Append("\pard\intbl" & If(first, "\b ", " ") & Rtf(cell) & If(first, "\b0", "") & "\cell")
                Next
                sb.AppendLine("\row")
                first = False
            Next
            sb.Append("\pard}")
            File.WriteAllText(path, sb.ToString(), Encoding.ASCII)
        End Sub

        Private Function Rtf(s As String) As String
            Dim sb As New StringBuilder
            For Each ch In s
                If ch = "\"c OrElse ch = "{"c OrElse ch = "}"c Then
                    sb.Append("\"c).Append(ch)
                ElseIf AscW(ch) > 126 Then
                    sb.Append("\u" & CShort(AscW(ch) - If(AscW(ch) > 32767, 65536, 0)) & "?")
                Else
                    sb.Append(ch)
                End If
            Next
            Return sb.ToString()
        End Function

        Private Function ColumnChars(t As GridExportTable) As Integer()
            Return Enumerable.Range(0, t.Headers.Length).Select(Function(i) Math.Min(40, Math.Max(3, t.Lines().Max(Function(l) If(i < l.Length, l(i).Length, 0))))).ToArray()
        End Function

        ''' <summary>A PDF of the table in Courier: columns padded to their widest text, pages of lines, the header on each.</summary>
        Public Sub WritePdf(path As String, t As GridExportTable)
            ' Unlike DevExpress, whose PDF export draws the grid through its printing system with
            ' the view's fonts, colors and cell borders, this stub lays out plain monospaced text
            ' lines, with no styling beyond padding and right-aligned numeric columns.
            Dim widths = ColumnChars(t)
            Dim fmt = Function(l As String()) String.Join("  ", widths.Select(Function(w, i) Fit(If(i < l.Length, l(i), ""), w, i < t.Numeric.Length AndAlso t.Numeric(i))))
            Dim header = fmt(t.Headers)
            Dim body = t.Rows.Select(Function(r) fmt(r.Select(Function(c) c.Text).ToArray())).ToList()
            If t.Footer IsNot Nothing Then body.Add(fmt(t.Footer))
            Dim landscape = header.Length > 95
            Dim pw = If(landscape, 842, 595), ph = If(landscape, 595, 842)
            Dim size = Math.Min(9.0, (pw - 72) / (Math.Max(header.Length, 1) * 0.6))
            Dim perPage = CInt(Math.Floor((ph - 72) / (size * 1.25))) - 2
            Dim pages As New List(Of String)
            For start = 0 To Math.Max(body.Count - 1, 0) Step perPage
                Dim s As New StringBuilder(String.Format(Globalization.CultureInfo.InvariantCulture, "BT /F1 {0:0.##} Tf {1:0.##} TL 36 {2} Td", size, size * 1.25, ph - 36 - size))
                For Each l In {header, New String("-"c, header.Length)}.Concat(body.Skip(start).Take(perPage))
                    s.Append(" (" & PdfText(l) & ") Tj T*")
                Next
                pages.Add(s.Append(" ET").ToString())
            Next
            Dim objs As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "", "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"}
            Dim kids As New List(Of String)
            For Each p In pages
                kids.Add((objs.Count + 1) & " 0 R")
                objs.Add(String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Resources << /Font << /F1 3 0 R >> >> /Contents {2} 0 R >>", pw, ph, objs.Count + 2))
                objs.Add("<< /Length " & Latin(p).Length & " >>" & vbLf & "stream" & vbLf & p & vbLf & "endstream")
            Next
            objs(1) = "<< /Type /Pages /Kids [" & String.Join(" ", kids) & "] /Count " & kids.Count & " >>"
            Using fs = File.Create(path)
                Dim offsets As New List(Of Long)
                Dim put = Sub(s As String)
                              Dim b = Latin(s)
                              fs.Write(b, 0, b.Length)
                          End Sub
                put("%PDF-1.4" & vbLf)
                For i = 0 To objs.Count - 1
                    offsets.Add(fs.Position)
                    put((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
                Next
                Dim xref = fs.Position
                put("xref" & vbLf & "0 " & (objs.Count + 1) & vbLf & "0000000000 65535 f " & vbLf & String.Concat(offsets.Select(Function(o) o.ToString("0000000000") & " 00000 n " & vbLf)))
                put("trailer << /Size " & (objs.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub

        Private Function Fit(s As String, w As Integer, right As Boolean) As String
            If s.Length > w Then s = s.Substring(0, w)
            Return If(right, s.PadLeft(w), s.PadRight(w))
        End Function

        Private Function PdfText(s As String) As String
            Return s.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")
        End Function

        ''' <summary>The bytes of PDF text in WinAnsi (Latin-1, with the euro sign at 128).</summary>
        Private Function Latin(s As String) As Byte()
            Return s.Select(Function(ch) If(ch = ChrW(&H20AC), CByte(128), If(AscW(ch) < 256, CByte(AscW(ch)), CByte(63)))).ToArray()
        End Function

    End Module

End Namespace
