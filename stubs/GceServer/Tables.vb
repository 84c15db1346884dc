' Stand-in for the measuring server (GCE): GET_TABLE (typed header "COL/Type", trailer ENDCOMM) and UPDATE_TABLE.
' Fiscal closures are derived from the fiscal meter's quarter-hours: a closure per calendar month (dated the 1st of the
' next month), one row per tariff period (PERIODO from the period name "P<n>", 0 = total); ABS = counter reading
' summed from the first stored quarter-hour; POTEXC = POTMAX above the contracted power of that period.
' RES_QH_BYIDGROUP: ENERGIA and EXTRA are mean powers (4 x energy, kW) as the client reads them; COSTE, CO2 per QH.
' QH_DETAILED: power of a quarter-hour = 4 x energy; MAX_ = PMAX; MIN_ = 2 x mean - max (not below 0); phases as live.
Module Tables
    Private ReadOnly Defs As New Dictionary(Of String, Func(Of Req, String))(StringComparer.OrdinalIgnoreCase)

    Private Function PA(name As String, header As String, rows As IEnumerable(Of Object())) As String
        Return Tbl(name, header, rows, "ENDCOMM")
    End Function

    Private Function B(v As Object) As String
        Return If(CStr(v) = "1" OrElse CStr(v).ToUpper = "TRUE", "True", "False")
    End Function

    Function GetTable(q As Req) As String
        If Defs.Count = 0 Then Init()
        Dim f As Func(Of Req, String) = Nothing
        If Not Defs.TryGetValue(q.S("TABLE"), f) Then Return "ACTION=NACK"
        Return f(q)
    End Function

    Function DevName(id As Object) As String
        Dim d = Db.Find("devices", "IDDEV", id)
        Return If(d Is Nothing, "", CStr(d!NAME))
    End Function

    Function Fiscal(dev As Object) As DataRow
        Return Db.Find("fiscal", "IDDEV", dev)
    End Function

    Private Function FiscalCols(dev As Object) As Object()
        Dim f = Fiscal(dev)
        If f Is Nothing Then Return {"", "", "", "", "", "", 0, 0, 0, 0, 0, 0}
        Return {f!CUPS, f!PHONE, f!LINK, f!POINT, f!PASS, f!REE_CODPARTICIPANTE, f!P1, f!P2, f!P3, f!P4, f!P5, f!P6}
    End Function
    Private Const FCOLS As String = "F_CUPS/String;F_PHONE/String;F_GATEWAY/String;F_POINT/String;F_PASSWORD/String;F_REE_CODE/String;P1/Double;P2/Double;P3/Double;P4/Double;P5/Double;P6/Double"

    Private Sub Init()
        Defs("CURRENCY") = Function(q) PA("CURRENCY", "ID/Int32;NAME/String;SYMBOL/String;FORMAT/String;FORMAT_SIMBOL/String",
            Db.T("currency").Rows.Cast(Of DataRow).Select(Function(r) New Object() {r!ID, r!NAME, r!SYMBOL, r!FORMAT, r!FORMAT_SIMBOL}))
        Defs("ZONES") = Function(q) PA("ZONES", "ID/String;NAME/String;DESCRIPTION/String",
            Db.T("zones").Rows.Cast(Of DataRow).Select(Function(r) New Object() {r!ID, r!NAME, r!DESCRIPTION}))
        Defs("DEVICESDETAILS_BYCUST") = Function(q) PA("DEVICESDETAILS_BYCUST",
            "FISCAL/Boolean;IDDEV/Int32;NAME/String;ZONE/String;DEVTYPE/String;READTYPE/String;HOST/String;PORT/Int32;VERSION/String;ENABLED/Boolean;SECONDS/String;CO2/String;BEGIN/String;END/String;IDCUST/Int32;CUSTOMER/String;CURRENCY/Int32",
            Db.Rows("devices", "IDCUST", q.I("IDCUST")).Select(Function(r) New Object() {B(r!FISCAL), r!IDDEV, r!NAME, r!ZONE, r!DEVTYPE, r!READTYPE, r!HOST, r!PORT,
                r!VERSION, B(r!ENABLED), r!READSECONDS, r!CO2, r!BEGIN, "", r!IDCUST, Db.Find("customers", "IDCUST", r!IDCUST)!NAME, Db.Find("customers", "IDCUST", r!IDCUST)!IDCURRENCY}))
        Defs("RES_QH_BYIDGROUP") = Function(q) PA("RES_QH_BYIDGROUP", "FECHAHORA/DateTime;ENERGIA/Double;COSTE/Double;CO2/Double;EXTRA/Double",
            Calc.GrpQh(q.I("IDGROUP"), q.D("FROM"), q.D("TO").Date.AddDays(1)).Select(Function(x) New Object() {x.T, 4 * x.EA, x.COST, x.CO2, 4 * Calc.Excess(q.I("IDGROUP"), x)}))
        Defs("MEASURES_BY_DEVICE") = Function(q) PA("MEASURES_BY_DEVICE", "Periodo_Inicio/DateTime;Periodo_Fin/DateTime;Cantidad/Double",
            Db.Rows("relatedmeasures", "IDREL", q.I("ID")).Where(Function(r) InDays(r!FROM, q.D("FROM"), q.D("TO"))).
                Select(Function(r) New Object() {Db.ParseDate(r!FROM), Db.ParseDate(r!TO), Db.Num(r!QTY)}))
        Defs("DEVICES_BY_CUST") = Function(q) PA("DEVICES_BY_CUST", "IDDispRelacionado/Int32;Nombre/String;IDTipoUnidad/Int32;Descripcion/String;NumeroDecimales/Int32;Activo/Int32",
            Db.Rows("related", "IDCUST", q.I("IDCUST")).Where(Function(r) q.S("ENABLED") = "" OrElse CStr(r!ENABLED) = q.S("ENABLED")).
                Select(Function(r) New Object() {r!IDREL, r!NAME, r!IDUNIT, r!DESCRIPTION, r!DECIMALS, r!ENABLED}))
        Defs("DEVICESBYRATE") = Function(q) PA("DEVICESBYRATE", "FROM/DateTime;IDRATE_DEV/Int32;IDRATE/Int32;IDGT/Int32;IDGT_RATE/Int32;IDDEV/Int32;NAME/String;TYPE/String;HOSTNAME/String;PORT/Int32;FISCAL/Int32;" & FCOLS,
            Db.Rows("devrates", "IDRATE", q.I("ID")).Select(Function(r)
                                                                 Dim d = Db.Find("devices", "IDDEV", r!IDDEV), gr = Db.Find("gtrates", "IDGT_RATE", r!IDGT_RATE)
                                                                 Return New Object() {Db.ParseDate(r!FROM), r!IDRATE_DEV, r!IDRATE, If(gr Is Nothing, 0, gr!IDGT), r!IDGT_RATE, r!IDDEV,
                                                                     d!NAME, d!DEVTYPE, d!HOST, d!PORT, d!FISCAL}.Concat(FiscalCols(r!IDDEV)).ToArray
                                                             End Function))
        Defs("DEVICESBYRATESGROUP") = Function(q) PA("DEVICESBYRATESGROUP", "DATE/DateTime;IDGT_DEVICE/Int32;IDGT/Int32;IDDEV/Int32;NAME/String;CUSTOMER/String;TYPE/String;HOSTNAME/String;PORT/Int32;FISCAL/Int32;" & FCOLS,
            Db.Rows("gtdevices", "IDGT", q.I("ID")).Select(Function(r)
                                                                Dim d = Db.Find("devices", "IDDEV", r!IDDEV)
                                                                Return New Object() {Db.ParseDate(r!FROM), r!IDGT_DEVICE, r!IDGT, r!IDDEV, d!NAME, Db.Find("customers", "IDCUST", d!IDCUST)!NAME,
                                                                    d!DEVTYPE, d!HOST, d!PORT, d!FISCAL}.Concat(FiscalCols(r!IDDEV)).ToArray
                                                            End Function))
        Defs("DEVICESINGTANDDATE") = Function(q) PA("DEVICESINGTANDDATE", "IDDEV/Int32;IDGT_RATE/Int32",
            Db.Rows("gtdevices", "IDGT", q.I("ID")).Where(Function(r) Calc.Ymd(Db.ParseDate(r!FROM)) <= Calc.Ymd(q.D("DATE"))).Select(Function(r)
                Dim gr = Calc.Latest(Db.Rows("gtrates", "IDGT", q.I("ID")), "FROM", q.D("DATE"))
                Return New Object() {r!IDDEV, If(gr Is Nothing, 0, gr!IDGT_RATE)}
            End Function))
        Defs("RATESBYCUST") = Function(q) PA("RATESBYCUST", "IDRATE/Int32;NAME/String;ZONE/String;WINTERSUMMER/Boolean;TEMPLATE/Boolean;DEVICES/Int32",
            Db.T("rates").Rows.Cast(Of DataRow).Where(Function(r) CInt(r!IDCUST) = q.I("ID") OrElse (q.S("INCLUDETEMPLATES") = "1" AndAlso CStr(r!TEMPLATE) = "1")).
                Select(Function(r) New Object() {r!IDRATE, r!NAME, r!ZONE, B(r!WINTERSUMMER), B(r!TEMPLATE), Db.Rows("devrates", "IDRATE", r!IDRATE).Count}))
        Defs("RATESBYRATESGROUP") = Function(q) PA("RATESBYRATESGROUP", "FROM/DateTime;IDGT_RATE/Int32;IDRATE/Int32;IDCUST/Int32;NAME/String",
            Db.Rows("gtrates", "IDGT", q.I("ID")).Select(Function(r)
                                                              Dim rt = Db.Find("rates", "IDRATE", r!IDRATE)
                                                              Return New Object() {Db.ParseDate(r!FROM), r!IDGT_RATE, r!IDRATE, rt!IDCUST, rt!NAME}
                                                          End Function))
        Defs("RATESGROUPSBYCUST") = Function(q) PA("RATESGROUPSBYCUST", "IDGT/Int32;NAME/String;TXT/String;IDGT_RATE/Int32",
            Db.Rows("ratesgroups", "IDCUST", q.I("ID")).Select(Function(r)
                                                                    Dim gr = Calc.Latest(Db.Rows("gtrates", "IDGT", r!IDGT), "FROM", Today)
                                                                    Return New Object() {r!IDGT, r!NAME, r!TXT, If(gr Is Nothing, 0, gr!IDGT_RATE)}
                                                                End Function))
        Defs("RATESGROUPSBYDEVICE") = Function(q) PA("RATESGROUPSBYDEVICE", "DATE/String;IDGT/Int32;NAME/String",
            Db.Rows("gtdevices", "IDDEV", q.I("ID")).Select(Function(r) New Object() {Db.ParseDate(r!FROM), r!IDGT, Db.Find("ratesgroups", "IDGT", r!IDGT)!NAME}))
        Defs("RPT_RATESBYCUST_DEVICES") = Function(q) PA("RPT_RATESBYCUST_DEVICES", "IDDEV/Int32;NAME/String;ZONE/String;IDRATE/Int32;RATE/String",
            Db.Rows("devices", "IDCUST", q.I("ID")).Select(Function(d)
                                                                Dim rt = Db.Find("rates", "IDRATE", Calc.RateOf(d!IDDEV, Today))
                                                                Return New Object() {d!IDDEV, d!NAME, d!ZONE, If(rt Is Nothing, 0, rt!IDRATE), If(rt Is Nothing, "", rt!NAME)}
                                                            End Function))
        Defs("RPT_RATESBYCUST_RATES") = Function(q) PA("RPT_RATESBYCUST_RATES", "IDDEV/Int32;IDRATE/Int32;RATE/String;RANGE/String;PERIOD/String;FROM/String;PRICE/Double",
            Db.Rows("devices", "IDCUST", q.I("ID")).SelectMany(Function(d)
                                                                    Dim rate = Calc.RateOf(d!IDDEV, Today), rt = Db.Find("rates", "IDRATE", rate)
                                                                    Return Db.Rows("ranges", "IDRATE", rate).SelectMany(Function(rg) Db.Rows("periods", "IDRANGE", rg!IDRANGE).Select(Function(p) New Object() {
                                                                        d!IDDEV, rate, rt!NAME, rg!NAME, p!NAME, p!FROM, Calc.PriceOf(p!IDPERIOD, Today)}))
                                                                End Function))
        Defs("GET_PUE") = AddressOf PueTable
        Defs("QH_DETAILED") = AddressOf QhDetailed
        Defs("WEEKLYFORECASTS_BYCUSTOMER") = Function(q) PA("WEEKLYFORECASTS_BYCUSTOMER", "ID/Int32;Name/String;Expression/String;Diff/Double",
            Db.Rows("forecasts", "IDCUST", q.I("ID")).Select(Function(r) New Object() {r!ID, r!NAME, r!EXPRESSION, r!DIFF}))
        Defs("CFISC_DATOSFISCALES") = Function(q) PA("CFISC_DATOSFISCALES", "LICENSEDTO/String;CUPS/String;PHONE/String;LINK/String;POINT/String;PASS/String;REE_CODPARTICIPANTE/String;START_BILLING/DateTime;P1/Double;P2/Double;P3/Double;P4/Double;P5/Double;P6/Double",
            Db.Rows("fiscal", "IDDEV", q.I("ID")).Select(Function(f) New Object() {f!LICENSEDTO, f!CUPS, f!PHONE, f!LINK, f!POINT, f!PASS, f!REE_CODPARTICIPANTE,
                Db.ParseDate(f!START_BILLING), f!P1, f!P2, f!P3, f!P4, f!P5, f!P6}))
        Defs("CFISC_LISTA_CIERRES_FISCALES") = Function(q) PA("CFISC_LISTA_CIERRES_FISCALES", "FECHACIERRE/DateTime",
            Closures(q.I("ID")).Select(Function(d) New Object() {d}))
        Defs("CFISC_CIERRE") = Function(q) Closure("CFISC_CIERRE", q.I("ID"), q.D("FROM"), q.D("TO").AddDays(1))
        Defs("CFISC_CIERRE_FISCAL") = Function(q) Closure("CFISC_CIERRE_FISCAL", q.I("ID"), q.D("FROM").AddMonths(-1), q.D("FROM"))
        Defs("CFISC_CURVAS") = Function(q) Curves("CFISC_CURVAS", q, 1)
        Defs("CFISC_CURVAS_H") = Function(q) Curves("CFISC_CURVAS_H", q, 4)
        Defs("GETENERGYBYDEVANDDATE") = Function(q) PA("GETENERGYBYDEVANDDATE", "FECHA/DateTime;ENERGIA/Double;COSTE/Double",
            Calc.DevQh(q.I("ID"), q.D("FROM"), q.D("TO").AddDays(1)).GroupBy(Function(x) x.T.Date).Select(Function(g) New Object() {g.Key, g.Sum(Function(x) x.EA), g.Sum(Function(x) x.COST)}))
    End Sub

    ' Day of v in [from, to): the client asks for a day as FROM=day, TO=next day.
    Function InDays(v As Object, from As Date, [to] As Date) As Boolean
        Dim d = Calc.Ymd(Db.ParseDate(v))
        Return Calc.Ymd(from) <= d AndAlso d < Calc.Ymd([to])
    End Function

    ' ---- PUE ----
    ''' <summary>PUE of a span = energy of group GEN / energy of group SUB.</summary>
    Function Pue(p As DataRow, from As Date, [to] As Date) As Double
        Dim subEnergy = Calc.GrpQh(p!SUB, from, [to]).Sum(Function(x) x.EA)
        Return If(subEnergy > 0, Calc.GrpQh(p!GEN, from, [to]).Sum(Function(x) x.EA) / subEnergy, 0)
    End Function

    Function PueTable(q As Req) As String
        Dim p = Db.Find("pue", "IDPUE", q.I("ID")), rows As New List(Of Object())
        If p IsNot Nothing Then
            Dim annual = q.S("ANUAL").ToUpper = "TRUE", d = q.D("FROM").Date
            If annual Then d = New Date(d.Year, d.Month, 1)
            Do While d < q.D("TO").Date  ' TO is the day after the span (sxfrPUE: March is 1 Mar to 1 Apr)
                Dim e = If(annual, d.AddMonths(1), d.AddDays(1))
                If Calc.GrpQh(p!SUB, d, e).Count > 0 Then rows.Add({d, Pue(p, d, e)})
                d = e
            Loop
        End If
        Return PA("GET_PUE", "DATE/DateTime;PUE/Double", rows)
    End Function

    ' ---- data extraction ----
    Function QhDetailed(q As Req) As String
        Dim y = q.I("YEAR"), m = q.I("MONTH"), vars = q.S("VAR").ToUpper.Split(","c), all = vars.Contains("*"), hourly = q.S("GROUPBYHOUR").ToUpper = "TRUE"
        Dim from = New Date(y, m, Math.Max(1, q.I("FROM"))), [to] = New Date(y, m, Math.Max(1, q.I("TO"))).AddDays(1)
        Dim qs = Calc.GrpQh(q.I("ID"), from, [to])
        Dim cols As New List(Of String) From {"DIA/Int32", "QH/Int32"}
        Dim fs As New List(Of Func(Of List(Of Calc.Q), Object))
        Dim add = Sub(c As String, f As Func(Of List(Of Calc.Q), Object))
                      cols.Add(c & "/Double") : fs.Add(f)
                  End Sub
        Dim mx = Function(l As List(Of Calc.Q), g As Func(Of Calc.Q, Double)) l.Max(g)
        Dim mn = Function(l As List(Of Calc.Q), g As Func(Of Calc.Q, Double)) l.Min(Function(x) Math.Max(0, 2 * g(x) - g(x) * x.PMAX / Math.Max(0.0001, 4 * x.EA)))
        Dim Has = Function(v As String) all OrElse vars.Contains(v)
        If Has("AC") Then add("ENERGIA", Function(l) l.Sum(Function(x) x.EA)) : add("MAX_PACTIVA", Function(l) l.Max(Function(x) x.PMAX)) : add("MIN_PACTIVA", Function(l) mn(l, Function(x) 4 * x.EA))
        If Has("RE") Then add("EREACTIVA", Function(l) l.Sum(Function(x) x.ER)) : add("MAX_PREACTIVA", Function(l) mx(l, Function(x) x.ER * x.PMAX / Math.Max(0.0001, x.EA))) : add("MIN_PREACTIVA", Function(l) mn(l, Function(x) 4 * x.ER))
        If Has("AP") Then add("EAPARENTE", Function(l) l.Sum(Function(x) x.EAP)) : add("MAX_PAPARENTE", Function(l) mx(l, Function(x) x.EAP * x.PMAX / Math.Max(0.0001, x.EA))) : add("MIN_PAPARENTE", Function(l) mn(l, Function(x) 4 * x.EAP))
        If Has("PHI") Then add("COSPHI", Function(l) l.Average(Function(x) x.PHI)) : add("MAX_PHI", Function(l) l.Max(Function(x) x.PHI)) : add("MIN_PHI", Function(l) l.Min(Function(x) x.PHI))
        For Each ph In {"A", "B", "C"}
            Dim k = "ABC".IndexOf(ph), cf = {1.04, 0.98, 0.98}(k)
            If Has("VOLT") Then add("MAX_TENSIONFASE" & ph, Function(l) l.Max(Function(x) x.V(k)) + 1) : add("MIN_TENSIONFASE" & ph, Function(l) l.Min(Function(x) x.V(k)) - 1)
            If Has("AMP") Then add("MAX_CORRIENTEFASE" & ph, Function(l) mx(l, Function(x) x.EAP * x.PMAX / Math.Max(0.0001, x.EA) * 1000 / (3 * x.V(k)) * cf)) : add("MIN_CORRIENTEFASE" & ph, Function(l) mn(l, Function(x) 4 * x.EAP * 1000 / (3 * x.V(k)) * cf))
            If Has("PHASE") Then
                add("MAX_ACTIVAFASE" & ph, Function(l) mx(l, Function(x) x.PMAX / 3 * cf)) : add("MIN_ACTIVAFASE" & ph, Function(l) mn(l, Function(x) 4 * x.EA / 3 * cf))
                add("MAX_REACTIVAFASE" & ph, Function(l) mx(l, Function(x) x.ER * x.PMAX / Math.Max(0.0001, x.EA) / 3 * cf)) : add("MIN_REACTIVAFASE" & ph, Function(l) mn(l, Function(x) 4 * x.ER / 3 * cf))
                add("MAX_APARENTEFASE" & ph, Function(l) mx(l, Function(x) x.EAP * x.PMAX / Math.Max(0.0001, x.EA) / 3 * cf)) : add("MIN_APARENTEFASE" & ph, Function(l) mn(l, Function(x) 4 * x.EAP / 3 * cf))
            End If
        Next
        If Has("COST") Then add("COSTE", Function(l) l.Sum(Function(x) x.COST))
        If Has("CO2") Then add("CO2", Function(l) l.Sum(Function(x) x.CO2))
        Dim groups = qs.GroupBy(Function(x) If(hourly, x.T.Date.AddHours(x.T.Hour), x.T))
        Return PA("QH_DETAILED", String.Join(";", cols), groups.Select(Function(g) New Object() {g.Key.Day, If(hourly, g.Key.Hour, g.Key.Hour * 4 + g.Key.Minute \ 15 + 1)}.
                                                                       Concat(fs.Select(Function(f) f(g.ToList))).ToArray))
    End Function

    ' ---- fiscal meter ----
    ''' <summary>Closure dates: the 1st of each month following a month with readings.</summary>
    Function Closures(dev As Integer) As List(Of Date)
        Return Db.Qh(dev).Select(Function(r) New Date(r.T.Year, r.T.Month, 1).AddMonths(1)).Distinct.ToList
    End Function

    Private Function PeriodNo(per As Integer) As Integer
        Dim p = Db.Find("periods", "IDPERIOD", per)
        If p Is Nothing Then Return 1
        Dim m = Text.RegularExpressions.Regex.Match(CStr(p!NAME), "^P(\d)")
        Return If(m.Success, CInt(m.Groups(1).Value), 1)
    End Function

    Function Closure(name As String, dev As Integer, from As Date, [to] As Date) As String
        Dim f = Fiscal(dev), qs = Calc.DevQh(dev, from, [to]), rows As New List(Of Object())
        If f IsNot Nothing AndAlso qs.Count > 0 Then
            Dim first = Db.Qh(dev)(0).T
            Dim before = Calc.DevQh(dev, first, from)
            For Each pn In {0}.Concat(qs.Select(Function(x) PeriodNo(x.PER)).Distinct.OrderBy(Function(x) x))
                Dim sel = Function(l As List(Of Calc.Q)) l.Where(Function(x) pn = 0 OrElse PeriodNo(x.PER) = pn).ToList
                Dim a = sel(qs), prior = sel(before), pmax = a.Max(Function(x) x.PMAX), pc = Db.Num(f("P" & Math.Max(1, Math.Min(6, pn))))
                rows.Add({Db.ParseDate(f!START_BILLING), [to], f!REE_CODPARTICIPANTE, from, [to], f!CUPS, pn, a.Sum(Function(x) x.EA),
                          prior.Sum(Function(x) x.EA) + a.Sum(Function(x) x.EA), a.Sum(Function(x) x.ER), prior.Sum(Function(x) x.ER) + a.Sum(Function(x) x.ER), 0, 0, pmax, Math.Max(0, pmax - pc)})
            Next
        End If
        Return PA(name, "INICIOFACTURACION/DateTime;FECHALECTURA/DateTime;CODPARTICIPANTE/String;FECHAINICIO/DateTime;FECHAFIN/DateTime;CUPS/String;PERIODO/Int32;ACTIVA_INC/Double;ACTIVA_ABS/Double;REACTIVAIND_INC/Double;REACTIVAIND_ABS/Double;REACTIVACAP_INC/Double;REACTIVACAP_ABS/Double;POTMAX/Double;POTEXC/Double", rows)
    End Function

    ''' <summary>Load curve of the fiscal meter: per quarter-hour (n=1) or hour (n=4); active import and inductive reactive.</summary>
    Function Curves(name As String, q As Req, n As Integer) As String
        Dim f = Fiscal(q.I("ID"))
        Dim qs = Calc.DevQh(q.I("ID"), q.D("FROM"), q.D("TO").AddDays(1))
        Dim g = qs.GroupBy(Function(x) If(n = 1, x.T, x.T.Date.AddHours(x.T.Hour)))
        Return PA(name, "FECHAHORA/DateTime;CUPS/String;ACTIVA_IMP/Double;ACTIVA_EXP/Double;REACTIVA_INDIMP_C1/Double;REACTIVA_INDEXP_C2/Double;REACTIVA_CAPIMP_C3/Double;REACTIVA_CAPEXP_C4/Double",
                  If(f Is Nothing, Enumerable.Empty(Of Object()), g.Select(Function(x) New Object() {x.Key, f!CUPS, Math.Round(x.Sum(Function(y) y.EA)), 0, Math.Round(x.Sum(Function(y) y.ER)), 0, 0, 0})))
    End Function

    ' ---- UPDATE_TABLE ----
    ''' <summary>UPDATE_TABLE DEVICE_DETAILS (DESCRIPTION, HOSTNAME, PORT) or CFISC_DATOSFISCALES: UPDATED=rows changed.</summary>
    Function UpdateTable(q As Req) As String
        Dim id = q.I("ID"), n = 0
        Select Case q.S("TABLE").ToUpper
            Case "DEVICE_DETAILS"
                For Each r In Db.Rows("devices", "IDDEV", id)
                    If q.Has("DESCRIPTION") Then r!NAME = q.S("DESCRIPTION")
                    If q.Has("HOSTNAME") Then r!HOST = q.S("HOSTNAME")
                    If q.Has("PORT") Then r!PORT = q.I("PORT")
                    n += 1
                Next
                For Each g In Db.Rows("groups", "SRC", "MED").Where(Function(x) Calc.Devices(x!IDGROUP).Any(Function(d) CInt(d!IDDEV) = id))
                    If q.Has("DESCRIPTION") Then g!NAME = q.S("DESCRIPTION")
                Next
                If n > 0 Then Db.Save("devices") : Db.Save("groups")
            Case "CFISC_DATOSFISCALES"
                Dim r = Fiscal(id)
                If r IsNot Nothing Then
                    For Each c In {"CUPS", "PHONE", "LINK", "POINT", "PASS", "REE_CODPARTICIPANTE", "P1", "P2", "P3", "P4", "P5", "P6"}
                        If q.Has(c) Then r(c) = If(c.StartsWith("P") AndAlso c.Length = 2, Wire.F(q.Dbl(c)), q.S(c))
                    Next
                    Db.Save("fiscal") : n = 1
                ElseIf Db.Find("devices", "IDDEV", id) IsNot Nothing Then
                    n = 1 ' the meter's row, whose fiscal columns stay empty: no fiscal row is added
                End If
        End Select
        Return "UPDATED=" & n
    End Function
End Module
