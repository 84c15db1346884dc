' Stand-in for the measuring server (GCE): its data, one tab-separated table per file in the data folder.
' Each file: "#" comment lines, a header line, then rows. Loaded at start; a write saves its table back.
' readings.tsv (quarter-hour readings) is held apart, per meter, sorted by time.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class QhRow
    Public T As Date, EA, ER, PMAX As Double
End Class

Module Db
    Public Folder As String
    Private ReadOnly Tables As New Dictionary(Of String, DataTable)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Comments As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Readings As New Dictionary(Of Integer, List(Of QhRow))

    Sub Load(dir As String)
        Folder = dir
        For Each fn In Directory.GetFiles(dir, "*.tsv")
            Dim name = Path.GetFileNameWithoutExtension(fn), dt As New DataTable(name), com As New List(Of String)
            For Each l In File.ReadAllLines(fn)
                If l.StartsWith("#") Then com.Add(l) : Continue For
                If l.Trim = "" Then Continue For
                Dim v = l.Split(ControlChars.Tab)
                If dt.Columns.Count = 0 Then
                    For Each c In v : dt.Columns.Add(c.Trim.ToUpper, GetType(String)) : Next
                ElseIf name = "readings" Then
                    Dim dev = CInt(v(0))
                    If Not Readings.ContainsKey(dev) Then Readings(dev) = New List(Of QhRow)
                    Readings(dev).Add(New QhRow With {.T = ParseDate(v(1)), .EA = Num(v(2)), .ER = Num(v(3)), .PMAX = Num(v(4))})
                Else
                    dt.Rows.Add(v.Concat(Enumerable.Repeat("", dt.Columns.Count)).Take(dt.Columns.Count).Cast(Of Object).ToArray)
                End If
            Next
            Tables(name) = dt : Comments(name) = com
        Next
        For Each l In Readings.Values : l.Sort(Function(a, b) a.T.CompareTo(b.T)) : Next
    End Sub

    Function T(name As String) As DataTable
        Return Tables(name)
    End Function

    Sub Save(name As String)
        Dim dt = Tables(name), sb As New Text.StringBuilder
        For Each c In Comments(name) : sb.AppendLine(c) : Next
        sb.AppendLine(String.Join(vbTab, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)))
        For Each r As DataRow In dt.Rows
            sb.AppendLine(String.Join(vbTab, r.ItemArray.Select(Function(o) Convert.ToString(o).Replace(vbTab, " "))))
        Next
        File.WriteAllText(Path.Combine(Folder, name & ".tsv"), sb.ToString)
        Calc.Changed()
    End Sub

    ''' <summary>Rows of a table whose columns equal the given values (pairs: column, value).</summary>
    Function Rows(name As String, ParamArray where() As Object) As List(Of DataRow)
        Return T(name).Rows.Cast(Of DataRow).Where(Function(r) Matches(r, where)).ToList
    End Function

    Private Function Matches(r As DataRow, where() As Object) As Boolean
        For i = 0 To where.Length - 2 Step 2
            If Not String.Equals(CStr(r(CStr(where(i)))).Trim, CStr(where(i + 1)).Trim, StringComparison.OrdinalIgnoreCase) Then Return False
        Next
        Return True
    End Function

    Function Find(name As String, ParamArray where() As Object) As DataRow
        Return Rows(name, where).FirstOrDefault
    End Function

    Function NewId(name As String, col As String) As Integer
        Return T(name).Rows.Cast(Of DataRow).Select(Function(r) CInt(Val(r(col)))).DefaultIfEmpty(0).Max + 1
    End Function

    ''' <summary>Adds a row (values in column order), saves the table and returns the row.</summary>
    Function Add(name As String, ParamArray values() As Object) As DataRow
        Dim r = T(name).Rows.Add(values.Select(Function(v) Wire.V(v)).Cast(Of Object).ToArray)
        Save(name)
        Return r
    End Function

    ''' <summary>Removes the rows matching, saves; returns how many.</summary>
    Function Remove(name As String, ParamArray where() As Object) As Integer
        Dim l = Rows(name, where)
        For Each r In l : T(name).Rows.Remove(r) : Next
        If l.Count > 0 Then Save(name)
        Return l.Count
    End Function

    Function Qh(dev As Integer) As List(Of QhRow)
        Return If(Readings.ContainsKey(dev), Readings(dev), New List(Of QhRow))
    End Function

    Function Num(s As Object) As Double
        Dim d As Double
        Double.TryParse(CStr(s), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
        Return d
    End Function

    Private ReadOnly RxDate As New Regex("^\s*(\d{4})\D?(\d{1,2})(?:\D?(\d{1,2}))?(?:\D+(\d{1,2})\D(\d{1,2})(?:\D(\d{1,2}))?)?")
    Private ReadOnly RxDmy As New Regex("^\s*(\d{1,2})\D(\d{1,2})\D(\d{4})(?:\D+(\d{1,2})\D(\d{1,2})(?:\D(\d{1,2}))?)?")

    ''' <summary>Reads yyyy-MM-dd, yyyy/MM/dd, yyyyMMdd, yyyy/MM or dd/MM/yyyy, each with an optional HH:mm[:ss].</summary>
    Function ParseDate(s As String) As Date
        Dim m = RxDate.Match(If(s, ""))
        Dim g = Function(i As Integer) If(m.Groups(i).Success, CInt(m.Groups(i).Value), 0)
        If m.Success Then Return New Date(g(1), g(2), Math.Max(1, g(3)), g(4), g(5), g(6))
        m = RxDmy.Match(If(s, ""))
        If m.Success Then Return New Date(g(3), g(2), g(1), g(4), g(5), g(6))
        Return Date.MinValue
    End Function
End Module
