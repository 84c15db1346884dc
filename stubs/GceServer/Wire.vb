' Stand-in for the measuring server (GCE): the answer framings the MelveNix readers take.
' Table: TABLE=<N>;<header>;~;v;v;<DEL>;~;v;v;<DEL>;ENDTABLE=<N>[;trailer]  (records framed ~;...;<DEL>;)
' Compact (readers that split records on <DEL> only): TABLE=<N>;<header>;~;r1<DEL>r2;ENDTABLE=<N>[;trailer]
Module Wire
    Public ReadOnly DEL As String = ChrW(127)

    ''' <summary>One value as sent: numbers with '.', dates yyyy-MM-dd HH:mm:ss (date only at midnight), text without ; ~ or line breaks.</summary>
    Function V(o As Object) As String
        If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
        If TypeOf o Is Double OrElse TypeOf o Is Single OrElse TypeOf o Is Decimal Then Return F(CDbl(o))
        If TypeOf o Is Boolean Then Return If(CBool(o), "1", "0")
        If TypeOf o Is Date Then
            Dim d = CDate(o)
            Return d.ToString(If(d.TimeOfDay.Ticks = 0, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"))
        End If
        Return CStr(o).Replace(";", ",").Replace("~", "-").Replace(vbCr, " ").Replace(vbLf, " ").Replace(DEL, "")
    End Function

    Function F(d As Double) As String
        If Double.IsNaN(d) OrElse Double.IsInfinity(d) Then d = 0
        Return Math.Round(d, 4).ToString("0.####", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private ReadOnly Named As New Text.RegularExpressions.Regex("^[A-Z_0-9]+=")

    ''' <summary>A table cell: as V, and "=" only in a named field (KEY=value).</summary>
    Function Cell(o As Object) As String
        Dim s = V(o)
        Return If(TypeOf o Is String AndAlso Not Named.IsMatch(s), s.Replace("=", "-"), s)
    End Function

    Function Tbl(name As String, header As String, rows As IEnumerable(Of Object()), Optional trailer As String = "") As String
        Dim sb As New Text.StringBuilder("TABLE=" & name & ";" & header & ";")
        For Each r In rows
            sb.Append("~;").Append(String.Join(";", r.Select(AddressOf Cell))).Append(";" & DEL & ";")
        Next
        sb.Append("ENDTABLE=" & name)
        If trailer <> "" Then sb.Append(";" & trailer)
        Return sb.ToString
    End Function

    Function Compact(name As String, header As String, rows As IEnumerable(Of Object()), Optional trailer As String = "") As String
        Dim body = String.Join(DEL, rows.Select(Function(r) String.Join(";", r.Select(AddressOf Cell))))
        Return "TABLE=" & name & ";" & header & If(body = "", "", ";~;" & body) & ";ENDTABLE=" & name & If(trailer = "", "", ";" & trailer)
    End Function

    ''' <summary>A table straight from data rows, columns as named in the header (typed headers "COL/Type" allowed).</summary>
    Function FromRows(name As String, header As String, rows As IEnumerable(Of DataRow), Optional trailer As String = "") As String
        Dim cols = header.Split(";"c).Select(Function(h) h.Split("/"c)(0)).ToArray
        Return Tbl(name, header, rows.Select(Function(r) cols.Select(Function(c) r(c)).ToArray), trailer)
    End Function

    ''' <summary>key=value answer from pairs: Kv("LOG", "OK", "COMMID", 3) gives LOG=OK;COMMID=3.</summary>
    Function Kv(ParamArray p() As Object) As String
        Dim l As New List(Of String)
        For i = 0 To p.Length - 2 Step 2 : l.Add(CStr(p(i)) & "=" & V(p(i + 1))) : Next
        Return String.Join(";", l)
    End Function
End Module
