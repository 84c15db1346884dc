' Stand-in for the WebAPI of the measuring server (GCE), on the framework's HttpListener at http://127.0.0.1:<port>/api/.
' POST api/Token (grant_type=password, username "<customer>@<user>.meterhub") gives a bearer token, required by every
' other call. QH alerts (ENERGYALERTS_QHAlerts) are derived from qhalertdefs.tsv and the quarter-hours:
' - QH: runs of at least MinimumContinuousQH quarter-hours whose value (PAC/PRE/PAP mean kW, PHI) is above (Upper)
'   or below AlertValue; one alert per run.
' - ACCUM_MONTH: the day the energy accumulated since MonthStartDay first passes AlertValue (kWh).
' - DAILY_ / MONTHLY_COMPARATIVE: the days / months whose energy is above (below) AlertValue % of the other groups' of
'   its compared set (Groups).
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module WebApi
    Private ReadOnly Tokens As New Dictionary(Of String, Session)

    Sub Start(port As Integer)
        Dim l As New HttpListener
        l.Prefixes.Add(String.Format("http://127.0.0.1:{0}/", port))
        l.Start()
        Dim th As New Threading.Thread(Sub()
                                           Do
                                               Dim c = l.GetContext()
                                               Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(c))
                                           Loop
                                       End Sub) With {.IsBackground = True}
        th.Start()
    End Sub

    Private Sub Serve(c As HttpListenerContext)
        Dim status = 200, body As Object = Nothing
        Try
            Dim path = c.Request.Url.AbsolutePath.TrimEnd("/"c).ToLower, q = c.Request.QueryString, m = c.Request.HttpMethod.ToUpper
            Dim reqBody = New IO.StreamReader(c.Request.InputStream).ReadToEnd
            If path = "/api/token" AndAlso m = "POST" Then
                status = Token(Form(reqBody), body)
            Else
                Dim auth = If(c.Request.Headers("Authorization"), "")
                Dim s As Session = Nothing
                If Not auth.StartsWith("Bearer ") OrElse Not Tokens.TryGetValue(auth.Substring(7).Trim, s) Then
                    status = 401 : body = New With {.Message = "Authorization has been denied for this request."}
                Else
                    SyncLock Handlers.Lock
                        status = Route(path.Replace("/api/", ""), m, q, reqBody, s, body)
                    End SyncLock
                End If
            End If
        Catch ex As Exception
            Console.WriteLine("WebAPI: " & ex.ToString)
            status = 500 : body = New With {.Message = ex.Message}
        End Try
        Dim b = Text.Encoding.UTF8.GetBytes(If(body Is Nothing, "", JsonConvert.SerializeObject(body)))
        c.Response.StatusCode = status
        c.Response.ContentType = "application/json; charset=utf-8"
        c.Response.ContentLength64 = b.Length
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    Private Function Form(t As String) As Specialized.NameValueCollection
        Dim f As New Specialized.NameValueCollection
        For Each pair In t.Split("&"c).Where(Function(x) x.Contains("="))
            Dim i = pair.IndexOf("="c)
            f.Add(Uri.UnescapeDataString(pair.Substring(0, i).Replace("+", " ")), Uri.UnescapeDataString(pair.Substring(i + 1).Replace("+", " ")))
        Next
        Return f
    End Function

    Private Function Token(f As Specialized.NameValueCollection, ByRef body As Object) As Integer
        Dim un = If(f("username"), ""), at = un.IndexOf("@"c)
        If un.EndsWith(".meterhub") Then un = un.Substring(0, un.Length - 9)
        Dim u = If(at > 0, Db.Find("users", "IDCUST", Val(un.Substring(0, at)), "USER", un.Substring(at + 1)), Nothing)
        If f("grant_type") <> "password" OrElse u Is Nothing OrElse Not String.Equals(CStr(u!PASS), f("password"), StringComparison.OrdinalIgnoreCase) Then
            body = New With {.error = "invalid_grant", .error_description = "The user name or password is incorrect."}
            Return 400
        End If
        Dim s = Channel.NewSession(CInt(u!IDCUST), u, False), t = Guid.NewGuid.ToString("N")
        SyncLock Tokens : Tokens(t) = s : End SyncLock
        ' Under OAuth 2, expires_in gives the token's lifetime in seconds, so clients are told it
        ' lasts about one day, but this stub never removes an entry from Tokens, so a token keeps
        ' being accepted until the process ends.
        body = New With {.access_token = t, .token_type = "bearer", .expires_in = 86399}
        Return 200
    End Function

    Private Function Row(ParamArray kv() As Object) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)
        For i = 0 To kv.Length - 2 Step 2 : d(CStr(kv(i))) = kv(i + 1) : Next
        Return d
    End Function

    Private Function CustName(id As Object) As String
        Dim c = Db.Find("customers", "IDCUST", id)
        Return If(c Is Nothing, "", CStr(c!NAME))
    End Function

    Private Function GroupName(id As Object) As String
        Dim g = Db.Find("groups", "IDGROUP", id)
        Return If(g Is Nothing, "", CStr(g!NAME))
    End Function

    Private Function TypeRow(id As Object) As DataRow
        Return Db.Find("alerttypes", "AlertType", id)
    End Function

    Private Function Route(p As String, m As String, q As Specialized.NameValueCollection, json As String, s As Session, ByRef body As Object) As Integer
        Dim cust = CInt(Val(If(q("customerID"), "")))
        Select Case p
            Case "alive" : body = New With {.Alive = True}
            Case "customersallowed"
                body = s.Custs.Select(Function(c) Row("CustomerID", c, "CustomerName", CustName(c))).ToList
            Case "allgroupsofmetersallowed"
                body = s.Custs.SelectMany(Function(c) Db.Rows("groups", "IDCUST", c).Select(Function(g) Row("CustomerID", c, "CustomerName", CustName(c), "GroupID", CInt(g!IDGROUP), "GroupName", g!NAME))).ToList
            Case "groupsofmeters"
                body = Db.Rows("groups", "IDCUST", cust).Select(Function(g) Row("GroupID", CInt(g!IDGROUP), "GroupName", g!NAME)).ToList
            Case "energyalerts_alerttypes"
                Dim en = If(q("Lang"), "").ToLower.StartsWith("en")
                body = Db.T("alerttypes").Rows.Cast(Of DataRow).Select(Function(r) Row("AlertType", CInt(r!ALERTTYPE), "AlertTypeName", r!ALERTTYPENAME,
                    "Name", If(en, r!NAME_EN, r!NAME_ES), "ComparativeAlert", CStr(r!COMPARATIVEALERT) = "true", "Description", r!DESCRIPTION)).ToList
            Case "energyalerts_variables"
                body = Db.T("qhvariables").Rows.Cast(Of DataRow).Select(Function(r) Row("Variable", r!VARIABLE, "Description", r!DESCRIPTION)).ToList
            Case "energyalerts_groupsbycomparativealert"
                Dim a = Db.Find("qhalertdefs", "AlertID", Val(q("ComparativeID")))
                If a Is Nothing Then Return 404
                body = Compared(a).Select(Function(g) Row("GroupID", g, "GroupName", GroupName(g))).ToList
            Case "energyalerts_alertdefinitions"
                Select Case m
                    Case "GET" : body = Db.Rows("qhalertdefs", "CustomerID", Val(q("CustomerID"))).Select(AddressOf Definition).ToList
                    Case "DELETE"
                        If Db.Remove("qhalertdefs", "CustomerID", Val(q("CustomerID")), "AlertID", Val(q("AlertID"))) = 0 Then Return 404
                    Case "POST", "PUT" : Return SaveDefinition(JObject.Parse(json), m = "PUT", s, body)
                    Case Else : Return 405
                End Select
            Case "energyalerts_qhalerts"
                Dim from = Db.ParseDate(q("dateFrom")), [to] = Db.ParseDate(q("dateTo"))
                body = Db.Rows("qhalertdefs", "CustomerID", cust).SelectMany(Function(a) QhAlerts(a, from, [to])).OrderBy(Function(r) CDate(r("From"))).ToList
            Case "fiscal_basicdataofdevice"
                Dim fiscal = Calc.Devices(CInt(Val(q("GroupID")))).Select(Function(r) Tables.Fiscal(r!IDDEV)).FirstOrDefault(Function(f) f IsNot Nothing)
                If fiscal Is Nothing Then body = New Dictionary(Of String, Object) : Return 200
                body = Row("CUPS", fiscal!CUPS, "LecturaHoraria", CStr(fiscal!HOURLY) = "1", "LecturaCuartohoraria", CStr(fiscal!QH) = "1", "Telefono", fiscal!PHONE,
                           "DireccionDeEnlace", fiscal!LINK, "PuntoDeMedida", fiscal!POINT, "Clave", fiscal!PASS, "CodigoDeParticipante", CInt(Val(fiscal!REE_CODPARTICIPANTE)),
                           "PotenciaContratada_P1", Db.Num(fiscal!P1), "PotenciaContratada_P2", Db.Num(fiscal!P2), "PotenciaContratada_P3", Db.Num(fiscal!P3),
                           "PotenciaContratada_P4", Db.Num(fiscal!P4), "PotenciaContratada_P5", Db.Num(fiscal!P5), "PotenciaContratada_P6", Db.Num(fiscal!P6))
            Case Else : body = New With {.Message = "No HTTP resource was found that matches the request URI."} : Return 404
        End Select
        Return 200
    End Function

    Private Function Compared(a As DataRow) As List(Of Integer)
        Return CStr(a!GROUPS).Split(","c).Where(Function(x) Val(x) > 0).Select(Function(x) CInt(Val(x))).ToList
    End Function

    Private Function Definition(a As DataRow) As Dictionary(Of String, Object)
        Dim t = TypeRow(a!ALERTTYPE), n = CInt(Val(a!MINIMUMCONTINUOUSQH))
        Return Row("ID", CInt(a!ALERTID), "AlertID", CInt(a!ALERTID), "CustomerID", CInt(a!CUSTOMERID), "CustomerName", CustName(a!CUSTOMERID), "AlertType", CInt(a!ALERTTYPE),
                   "AlertTypeName", If(t Is Nothing, "", t!ALERTTYPENAME), "GroupID", CInt(a!GROUPID), "GroupName", GroupName(a!GROUPID), "AlertName", a!ALERTNAME,
                   "AlertName_SMS", a!ALERTNAME_SMS, "AlertDescription", a!ALERTDESCRIPTION, "AlertDescription_SMS", a!ALERTDESCRIPTION_SMS, "Variable", a!VARIABLE,
                   "ComparativeAlert", t IsNot Nothing AndAlso CStr(t!COMPARATIVEALERT) = "true", "Upper", CStr(a!UPPER) = "true", "AlertValue", Db.Num(a!ALERTVALUE),
                   "MinimumContinuousQH", n, "MinimumContinuousMinutes", 15.0 * n, "MonthStartDay", CInt(Val(a!MONTHSTARTDAY)), "LastCheck", Db.ParseDate(a!LASTCHECK))
    End Function

    Private Function SaveDefinition(j As JObject, put As Boolean, s As Session, ByRef body As Object) As Integer
        Dim id = CInt(j.Value(Of Long?)("AlertID").GetValueOrDefault), a = If(put, Db.Find("qhalertdefs", "AlertID", id), Nothing)
        If put AndAlso a Is Nothing Then Return 404
        If Not put Then
            id = Db.NewId("qhalertdefs", "AlertID")
            a = Db.T("qhalertdefs").Rows.Add(id, 0, 0, 0, "", "", "", "", "PAC", "true", 0, 1, 1, Now.ToString("yyyy-MM-dd HH:mm"), "")
        End If
        Dim str = Function(k As String) Wire.V(If(j.Value(Of String)(k), "")).Replace(vbTab, " ")
        a!CUSTOMERID = j.Value(Of Long)("CustomerID") : a!ALERTTYPE = j.Value(Of Long)("AlertType") : a!GROUPID = j.Value(Of Long)("GroupID")
        a!ALERTNAME = str("AlertName") : a!ALERTNAME_SMS = str("AlertName_SMS") : a!ALERTDESCRIPTION = str("AlertDescription") : a!ALERTDESCRIPTION_SMS = str("AlertDescription_SMS")
        a!VARIABLE = str("Variable") : a!UPPER = If(j.Value(Of Boolean)("Upper"), "true", "false") : a!ALERTVALUE = Wire.F(j.Value(Of Double)("AlertValue"))
        a!MINIMUMCONTINUOUSQH = j.Value(Of Long)("MinimumContinuousQH") : a!MONTHSTARTDAY = j.Value(Of Long)("MonthStartDay")
        Dim gs = TryCast(j("Groups"), JArray)
        a!GROUPS = If(gs Is Nothing, "", String.Join(",", gs.Select(Function(g) g.Value(Of Long)("GroupID"))))
        Db.Save("qhalertdefs")
        body = Definition(a)
        Return 200
    End Function

    Private Function Value(x As Calc.Q, var As String) As Double
        Dim r = Queries.VarRange(x, var)
        Return If(r Is Nothing, 4 * x.EA, r(0))
    End Function

    ''' <summary>The alerts a definition gives between two days (both included).</summary>
    Private Function QhAlerts(a As DataRow, from As Date, [to] As Date) As List(Of Dictionary(Of String, Object))
        Dim res As New List(Of Dictionary(Of String, Object)), t = TypeRow(a!ALERTTYPE), g = CInt(a!GROUPID)
        Dim up = CStr(a!UPPER) = "true", lim = Db.Num(a!ALERTVALUE), var = CStr(a!VARIABLE)
        Dim hit = Function(v As Double) If(up, v > lim, v < lim)
        Dim add = Sub(d As Date, f As Date, e As Date, v As Double)
                      res.Add(Row("Date", d.Date, "From", f, "To", e, "CustomerName", CustName(a!CUSTOMERID), "GroupName", GroupName(g), "AlertTypeName", If(t Is Nothing, "", t!NAME_ES),
                                  "AlertName", a!ALERTNAME, "Variable", var, "Upper", up, "AlertValue", lim, "Value", Math.Round(v, 3)))
                  End Sub
        Dim kind = If(t Is Nothing, "QH", CStr(t!ALERTTYPENAME))
        Select Case kind
            Case "QH"
                Dim run As New List(Of Calc.Q), n = Math.Max(1, CInt(Val(a!MINIMUMCONTINUOUSQH)))
                Dim flush = Sub()
                                If run.Count >= n Then add(run(0).T, run(0).T, run.Last.T.AddMinutes(15), If(up, run.Max(Function(x) Value(x, var)), run.Min(Function(x) Value(x, var))))
                                run.Clear()
                            End Sub
                For Each x In Calc.Days(g, from, [to])
                    If hit(Value(x, var)) AndAlso (run.Count = 0 OrElse run.Last.T.AddMinutes(15) = x.T) Then
                        run.Add(x)
                    Else
                        flush()
                        If hit(Value(x, var)) Then run.Add(x)
                    End If
                Next
                flush()
            Case "ACCUM_MONTH"
                Dim sd = Math.Max(1, Math.Min(28, CInt(Val(a!MONTHSTARTDAY))))
                Dim d = from.Date
                Do While d <= [to].Date
                    Dim start = If(d.Day >= sd, New Date(d.Year, d.Month, sd), New Date(d.Year, d.Month, sd).AddMonths(-1))
                    Dim before = Calc.GrpQh(g, start, d).Sum(Function(x) x.EA), upto = before + Calc.Days(g, d, d).Sum(Function(x) x.EA)
                    If hit(upto) AndAlso Not hit(before) Then add(d, start, d.AddDays(1), upto)
                    d = d.AddDays(1)
                Loop
            Case Else
                Dim monthly = kind.StartsWith("MONTHLY"), others = Compared(a).Where(Function(o) o <> g)
                Dim d = If(monthly, New Date(from.Year, from.Month, 1), from.Date)
                Do While d <= [to].Date
                    Dim e = If(monthly, d.AddMonths(1), d.AddDays(1))
                    Dim mine = Calc.GrpQh(g, d, e).Sum(Function(x) x.EA), theirs = others.Sum(Function(o) Calc.GrpQh(o, d, e).Sum(Function(x) x.EA))
                    If theirs > 0 AndAlso mine > 0 AndAlso hit(100 * mine / theirs) Then add(d, d, e, 100 * mine / theirs)
                    d = e
                Loop
        End Select
        Return res
    End Function
End Module
