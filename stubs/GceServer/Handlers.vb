' Stand-in for the measuring server (GCE): the table of ACTION handlers, and the session ones (GET_HOST, LOGIN,
' CL_IAM, DISCONNECT, GETDEVGRP, GET, modules, logos). A request naming an unknown COMMID gets LOG=NOK (log in again).
Module Handlers
    Public ReadOnly H As New Dictionary(Of String, Func(Of Req, String))(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Lock As New Object
    Private ReadOnly Trace As Boolean = Environment.GetEnvironmentVariable("GCE_TRACE") <> ""  ' log each request and answer
    Public Const KEY As String = "MELVENIX"
    Private ReadOnly Open As String() = {"GET_HOST", "LOGIN", "DISCONNECT"}

    Sub Init()
        H("GET_HOST") = Function(q) Kv("ACTION", "GET_HOST", "HOST", "127.0.0.1", "PORT", Program.TcpPort)
        H("LOGIN") = AddressOf Login
        H("CL_IAM") = Function(q) Kv("LOG", "OK", "COMMID", Channel.Sess(q.I("COMMID")).CommId)
        H("DISCONNECT") = Function(q)
                              SyncLock Channel.Sessions : Channel.Sessions.Remove(q.I("COMMID")) : End SyncLock
                              Return "DISCONNECT=OK"
                          End Function
        H("GETDEVGRP") = AddressOf DevGrp
        H("GET") = Function(q) If(q.S("VALUE").ToUpper = "PARAMETERS", Channel.Parameters(q.I("ID")),
                                  Channel.MeasuresTable(q.I("ID"), Max(q.D("LAST"), Now.AddSeconds(-300)), Now))
        H("GETMODULS_BYIDCUST") = Function(q) Modules("MODULS_BYIDCUST", q.I("IDCUST"))
        H("GETMODULS") = Function(q) Modules("MODULS", Channel.Sess(q.I("COMMID")).IdCust)
        H("GETLOGOS_SM") = Function(q) Logo(q, "SM")
        H("GETLOGOS_RPT") = Function(q) Logo(q, "RPT")
        H("GET_TABLE") = AddressOf Tables.GetTable
        H("UPDATE_TABLE") = AddressOf Tables.UpdateTable
        Queries.Register()
        Admin.Register()
    End Sub

    Function Max(a As Date, b As Date) As Date
        Return If(a > b, a, b)
    End Function

    ''' <summary>Answers one request line (always one line back).</summary>
    Function Dispatch(q As Req) As String
        Dim f As Func(Of Req, String) = Nothing
        If Not H.TryGetValue(q.Action, f) Then Return "ACTION=NACK"
        If Not Open.Contains(q.Action) AndAlso Channel.Sess(q.I("COMMID")) Is Nothing Then Return "LOG=NOK"
        Try
            SyncLock Lock
                Dim r = f(q).Replace(vbCr, " ").Replace(vbLf, " ")
                If Trace Then Console.WriteLine("{0:HH:mm:ss} {1}{2}   -> {3}", Now, q.Line.Substring(0, Math.Min(160, q.Line.Length)), vbLf, r.Substring(0, Math.Min(200, r.Length)).Replace(Wire.DEL, "|"))
                Return r
            End SyncLock
        Catch ex As Exception
            Console.WriteLine("{0}: {1}", q.Action, ex)
            Return "ACTION=NACK"
        End Try
    End Function

    Function Xor2Plain(hex As String) As String
        Dim sb As New Text.StringBuilder
        For i = 0 To hex.Length \ 2 - 1
            sb.Append(ChrW(Convert.ToInt32(hex.Substring(2 * i, 2), 16) Xor AscW(KEY(i Mod KEY.Length))))
        Next
        Return sb.ToString
    End Function

    Function Plain2Xor(s As String) As String
        Return String.Concat(s.Select(Function(c, i) (AscW(c) Xor AscW(KEY(i Mod KEY.Length))).ToString("X2")))
    End Function

    Function Login(q As Req) As String
        Dim u = Db.Find("users", "IDCUST", q.I("IDCUST"), "USER", q.S("USER"))
        Dim pass As String = Nothing
        Try
            pass = Xor2Plain(q.S("PASS").Replace(":", "="))
        Catch ex As Exception
        End Try
        If u Is Nothing OrElse Not String.Equals(pass, CStr(u!PASS), StringComparison.OrdinalIgnoreCase) Then Return "LOG=NOK"
        Dim s = Channel.NewSession(q.I("IDCUST"), u), c = Db.Find("customers", "IDCUST", q.I("IDCUST"))
        Console.WriteLine("LOGIN {0}/{1} -> COMMID {2}", q.I("IDCUST"), u!USER, s.CommId)
        Return Kv("LOG", "OK", "COMMID", s.CommId, "ADMIN", If(s.Admin, "TRUE", "FALSE"), "IDBRANDING", c!IDBRANDING, "LINE1", c!LINE1,
                  "LINE2", c!LINE2, "LINE3", c!LINE3, "BT", 0, "TU", c!TU, "CE_I", 0, "SHOWCURRENCY", c!SHOWCURRENCY)
    End Function

    ''' <summary>GETDEVGRP: per customer the session may see, its meters (their own groups, SRC=MED) then its groups.</summary>
    Function DevGrp(q As Req) As String
        Dim rows As New List(Of Object())
        For Each cid In Channel.Sess(q.I("COMMID")).Custs.OrderBy(Function(x) x)
            Dim c = Db.Find("customers", "IDCUST", cid)
            If c Is Nothing Then Continue For
            For Each g In Db.Rows("groups", "IDCUST", cid).OrderByDescending(Function(r) CStr(r!SRC)).ThenBy(Function(r) CInt(r!IDGROUP))
                Dim devs = Calc.Devices(g!IDGROUP).Select(Function(gd) Db.Find("devices", "IDDEV", gd!IDDEV)).Where(Function(x) x IsNot Nothing).ToList
                Dim med = CStr(g!SRC) = "MED" AndAlso devs.Count > 0, d = devs.FirstOrDefault
                rows.Add({cid, c!NAME, g!IDGROUP, g!NAME, If(med, d!IDDEV, "0"), If(med, d!NAME, ""), If(med, d!FISCAL, "0"),
                          If(d Is Nothing, "300", devs.Min(Function(x) CInt(x!READSECONDS))), c!TU, c!IDCURRENCY,
                          If(d Is Nothing, "ELEC", d!READTYPE), "ZONE=" & If(d Is Nothing, c!ZONE, d!ZONE), If(med, "MED", "GRP"), g!VERGEN})
            Next
        Next
        Return Tbl("DEVGRP", "IDCLIENTE;CLIENTE;IDAGRUPACION;AGRUPACION;IDDEV;DEV;FISCAL;READSECONDS;TIPOCLIENTE;IDDIVISA;TIPOLECTURA;ZONE;SRC;VERGENERACION", rows)
    End Function

    Function Modules(name As String, cust As Integer) As String
        Return Tbl(name, "IDCLIENTE;IDMODULO", Db.Rows("modules", "IDCUST", cust).Select(Function(r) New Object() {r!IDCUST, r!IDMODULO}))
    End Function

    ''' <summary>GETLOGOS_*: IMG= the logo XML kept as logo_<IDBRANDING>_<type>.xml in the data folder, or NOFILE.</summary>
    Function Logo(q As Req, kind As String) As String
        Dim c = Db.Find("customers", "IDCUST", q.I("IDCUST"))
        Dim f = IO.Path.Combine(Db.Folder, String.Format("logo_{0}_{1}.xml", If(c Is Nothing, 0, c!IDBRANDING), kind.ToLower))
        Dim img = If(IO.File.Exists(f), IO.File.ReadAllText(f).Replace(vbCr, "").Replace(vbLf, "").Replace(";", ""), "NOFILE")
        Return "ACTION=GETLOGO" & If(kind = "SM", "SM", "RPT") & ";IMG=" & img
    End Function
End Module
