' Stand-in for the measuring server (GCE): the data queries. Each figure is a sum, mean, minimum or maximum of the
' quarter-hours of the asked group (or meter) over the asked days (rules in Calc.vb), so windows asking for the
' same days agree. Rules taken where the code names none:
' - Power of a quarter-hour = 4 x its energy; its maximum is PMAX, its minimum 2 x mean - PMAX (not below 0); currents
'   S / (3 x phase voltage) per phase; phase voltages as live (from the meter's VNOM and the quarter-hour's number in its
'   readings, Calc.Volts), +-1 V within the quarter-hour.
' - GETMINCOST (yearly forecast): the year's stored quarter-hours scaled to the whole year (x days of year / days stored).
' - GETQH_LB (baseline): each quarter-hour's baseline is the mean of the same weekday and time in the 4 weeks before.
' - GETQH_WEEKLYFORECAST: formula AVG:n of forecasts.tsv = mean of the same weekday and time in the n weeks before the
'   week asked, plus DIFF %.
' - Alerts history (GETALERTS, AD_GET_ALERT*_HISTORIC): runs of quarter-hours in the alert's days and hours whose
'   mean value is above (EXCESS=1) or below the alert value, lasting at least SECONDS; its id = alert x 10^6 + the
'   quarter-hour number since 2020-01-01.
' - Averages: AVKWH/AVCOST and AVKW/AVCOST are per hour of the day (GETCONSMES) and per day (GETCONSUMOENTREFECHAS).
Module Queries
    Private ReadOnly Letters As String = "DLMXJVS"  ' Sunday first, as DayOfWeek

    Sub Register()
        Dim h = Handlers.H
        h("GETACUM_WMY") = AddressOf AcumWmy
        h("GETMINCOST") = AddressOf MinCost
        h("GET_DEFAULTPUE") = AddressOf DefaultPue
        h("GETDAYSFORPUE") = Function(q) "DAYSFORPUE=" & DaysForPue(q.I("ID"))
        h("SETCONSUMOSUNITARIOS") = AddressOf SetDaysForPue
        h("GETQH_RAP") = AddressOf QhRap
        h("GETQH_LB") = AddressOf QhLb
        h("GETQH_WEEKLYFORECAST") = AddressOf Forecast
        h("GETQH") = Function(q) DayQh(q, q.I("ID"))
        h("GETQH_BYDEV") = Function(q) DayQh(q, -q.I("ID"))
        h("GETACCUM") = AddressOf Accum
        For Each n In {"GETMINMAX", "GETMINMAX_2TR"}
            h(n) = AddressOf MinMax
            h(n.Replace("MINMAX", "MINMAX_DAY")) = AddressOf MinMaxDay
        Next
        h("GETCONSMES") = AddressOf ConsMes
        h("GETCONSUMOENTREFECHAS") = AddressOf EntreFechas
        h("GETCONSUMOPRODUCTIVO") = AddressOf Productivo
        h("GETEVOCONS") = AddressOf EvoCons
        h("GETEVOGND") = Function(q) Gnd(q, "GETEVOGND", True)
        h("GETDIARYEXPEND") = Function(q) Gnd(q, "GETDIARYEXPEND", False)
        h("GETCONSUMPTIONS_BYDAYANDPERIOD") = Function(q) ByPeriod(q, True)
        h("GETCONSUMPTIONS_BYPERIOD") = Function(q) ByPeriod(q, False)
        h("GETCONSUMPTIONS_PERMONTH") = AddressOf PerMonth
        h("GETDEVICESBYCUSTOMER") = Function(q) DevicesByCustomer(q, "DEVICESBYCUSTOMER")
        h("GETDEVICESBYCUSTOMER_FISCALES") = Function(q) DevicesByCustomer(q, "DEVICESBYCUSTOMER_FISCALES")
        h("GETDEVICESBYGROUP") = Function(q) Tbl("DEVICESBYGROUP", "IDDEV;NAME;ADD",
            Calc.Devices(q.I("ID")).Select(Function(r) New Object() {r!IDDEV, Tables.DevName(r!IDDEV), r!ADD}), "IDGROUP=" & q.I("ID"))
        h("GETRATEFORDEV") = AddressOf RatesForDev
        h("GETRANGESBYRATE") = Function(q) Tbl("RANGESBYRATE", "IDRANGE;NAME;FROM;MO;TU;WE;TH;FR;SA;SU;HO",
            Db.Rows("ranges", "IDRATE", q.I("ID")).Select(Function(r) New Object() {r!IDRANGE, r!NAME, r!FROM, r!MO, r!TU, r!WE, r!TH, r!FR, r!SA, r!SU, r!HO}), "IDRATE=" & q.I("ID"))
        h("GETPERIODSBYRANGE") = Function(q) Tbl("PERIODSBYRANGE", "IDPERIOD;NAME;FROM;PRICE",
            Db.Rows("periods", "IDRANGE", q.I("ID")).OrderBy(Function(r) CStr(r!FROM)).Select(Function(r) New Object() {r!IDPERIOD, r!NAME, r!FROM, Calc.PriceOf(r!IDPERIOD, If(q.Has("DATE"), q.D("DATE"), Today))}), "IDRANGE=" & q.I("ID"))
        h("GETDEVIATIONBYGROUP") = AddressOf Deviation
        h("GETMODEL") = Function(q) Bands("MODEL", q.I("ID"), Calc.ModelOf(q.I("ID"), q.D("DATE")))
        h("GETSECTIONS") = h("GETMODEL")
        h("GETMODEL_BYID") = Function(q)
                                 Dim m = Db.Find("models", "IDMODEL", q.I("ID"))
                                 Return Bands("MODEL_BYID", If(m Is Nothing, 0, CInt(m!IDGROUP)), m)
                             End Function
        h("GETMODELSBYGROUPANDYEAR") = AddressOf ModelsByYear
        h("GETEXCEPBYMODELANDYEAR") = Function(q) Tbl("EXCEPBYGROUPANDYEAR", "DATE;NEWMODEL",
            Db.Rows("modelexcep", "IDMODEL", q.I("ID")).Where(Function(r) Db.ParseDate(r!DATE).Year = q.I("YEAR")).Select(Function(r) New Object() {Db.ParseDate(r!DATE), r!NEWMODEL}), "IDMODEL=" & q.I("ID"))
        h("GETHOLIDAYSFORZONE") = AddressOf Holidays
        h("GETALERTS") = AddressOf AlertsHist
        h("GETMEASURES") = Function(q) Channel.MeasuresTable(CInt(Calc.Devices(q.I("ID")).First!IDDEV), q.D("FROM"), q.D("FROM").AddMinutes(q.I("MIN")))
        h("GETTYR_MEASURES_TEMP") = Function(q) Tbl("TYRMEASURES_TEMP", "FH;T1;T2", TyrRows(q))
        h("GETTYR_MEASURES_RAD") = Function(q) Tbl("TYRMEASURES_RAD", "FH;RAD", TyrRows(q))
        h("GETGROUPNAME") = Function(q) "GROUPNAME=" & Wire.V(Db.Find("groups", "IDGROUP", q.I("ID"))!NAME)
        h("GET_DEVICEBYGROUP") = Function(q) "IDDEV=" & CStr(Calc.Devices(q.I("ID")).First!IDDEV)
        h("GET_CFISC_ESCONTADORFISCAL") = Function(q) "ESCONTADORFISCAL=" & CStr(Db.Find("devices", "IDDEV", q.I("ID"))!FISCAL)
    End Sub

    Private Function Gid(q As Req) As Integer
        Return q.I("ID")
    End Function

    ' ---- summary of the main window ----
    Function AcumWmy(q As Req) As String
        Dim d = If(q.Has("DATE"), q.D("DATE"), Today).Date, g = Gid(q)
        Dim y = Calc.Days(g, New Date(d.Year, 1, 1), d)
        Dim w = y.Where(Function(x) x.T >= Calc.WeekStart(d)).ToList, m = y.Where(Function(x) x.T >= New Date(d.Year, d.Month, 1)).ToList
        Return Tbl("ACUM_WMY", "W_ENERGIA;W_COSTE;M_ENERGIA;M_COSTE;Y_ENERGIA;Y_COSTE;Y_CO2",
                   {New Object() {w.Sum(Function(x) x.EA), w.Sum(Function(x) x.COST), m.Sum(Function(x) x.EA), m.Sum(Function(x) x.COST),
                                  y.Sum(Function(x) x.EA), y.Sum(Function(x) x.COST), y.Sum(Function(x) x.CO2)}})
    End Function

    Function MinCost(q As Req) As String
        Dim yr = If(q.I("YEAR") > 0, q.I("YEAR"), Today.Year), g = Gid(q)
        Dim l = Calc.GrpQh(g, New Date(yr, 1, 1), New Date(yr + 1, 1, 1))
        Dim nd = l.Select(Function(x) x.T.Date).Distinct.Count, k = If(nd > 0, (New Date(yr + 1, 1, 1) - New Date(yr, 1, 1)).TotalDays / nd, 0)
        Dim pr = l.Where(Function(x) Calc.LevelAt(g, x.T).Item2).ToList, np = l.Except(pr).ToList
        Return Kv("PROD", k * pr.Sum(Function(x) x.COST), "PROD_KW", k * pr.Sum(Function(x) x.EA), "NOPROD", k * np.Sum(Function(x) x.COST),
                  "NOPROD_KW", k * np.Sum(Function(x) x.EA), "CO2", k * l.Sum(Function(x) x.CO2))
    End Function

    ' ---- PUE ----
    Function DaysForPue(cust As Integer) As Integer
        Dim c = Db.Find("customers", "IDCUST", cust)
        Return If(c Is Nothing, 30, CInt(Val(c!DAYSFORPUE)))
    End Function

    Function DefaultPue(q As Req) As String
        Dim p = Db.Rows("pue", "IDCUST", q.I("ID")).OrderByDescending(Function(r) CStr(r!DEF)).FirstOrDefault
        If p Is Nothing Then Return Kv("IDPUE", 0, "PUEVALUE", 0, "NAME", "")
        Dim last = Calc.GrpQh(p!SUB, Today.AddDays(-DaysForPue(q.I("ID"))), Today.AddDays(1)).Select(Function(x) x.T.Date).DefaultIfEmpty(Today).Max
        Return Kv("IDPUE", p!IDPUE, "PUEVALUE", Math.Round(Tables.Pue(p, last.AddDays(1 - DaysForPue(q.I("ID"))), last.AddDays(1)), 2), "NAME", p!NAME)
    End Function

    Function SetDaysForPue(q As Req) As String
        Dim c = Db.Find("customers", "IDCUST", q.I("ID"))
        If c Is Nothing OrElse Not q.Has("SET_DAYSFORPUE") Then Return "SET=NOK"
        c!DAYSFORPUE = q.I("SET_DAYSFORPUE") : Db.Save("customers")
        Return "DAYSFORPUE=" & q.I("SET_DAYSFORPUE")
    End Function

    ' ---- quarter-hours ----
    Function QhRap(q As Req) As String
        Dim g = Gid(q)
        Return Tbl("DAYQH_RAP", "FECHAHORA;EACTIVA;EREACTIVA;EAPARENTE;PHI;CO2;COSTE;EXCESO;COSTEEXCESO;PERIODO;PRODUCTIVO;IDNIVEL",
                   Calc.GrpQh(g, q.D("FROM"), q.D("TO")).Select(Function(x)
                                                                                  Dim lv = Calc.LevelAt(g, x.T), ex = Math.Max(0, x.EA - Calc.LevelTo(lv.Item1))
                                                                                  Return New Object() {x.T, x.EA, x.ER, x.EAP, x.PHI, x.CO2, x.COST, ex, If(x.EA > 0, x.COST * ex / x.EA, 0),
                                                                                      x.PER, If(lv.Item2, 1, 0), If(lv.Item1 Is Nothing, 0, lv.Item1!IDLEVEL)}
                                                                              End Function))
    End Function

    ''' <summary>Mean of the same weekday and time over the n weeks before (the baseline / forecast rule).</summary>
    Private Function Past(g As Integer, t As Date, n As Integer) As Double
        Dim v = Enumerable.Range(1, n).Select(Function(k) Calc.GrpQh(g, t.AddDays(-7 * k), t.AddDays(-7 * k).AddMinutes(15))).Where(Function(l) l.Count > 0).Select(Function(l) l(0).EA).ToList
        Return If(v.Count = 0, 0, v.Average)
    End Function

    Function QhLb(q As Req) As String
        Dim g = Gid(q), co2 = Calc.Co2Factor(g)
        Return Tbl("QH_LB", "FECHAHORA;ENERGIA;COSTE;CO2;EXTRA;EXTRA_COST;EXTRA_CO2;SAVED;SAVED_COST;SAVED_CO2",
                   Calc.GrpQh(g, q.D("FROM"), q.D("TO")).Select(Function(x)
                                                                                  Dim lb = Past(g, x.T, 4), pr = If(x.EA > 0, x.COST / x.EA, 0), ex = Math.Max(0, x.EA - lb), sv = Math.Max(0, lb - x.EA)
                                                                                  Return New Object() {x.T, x.EA, x.COST, x.CO2, ex, ex * pr, ex * co2, sv, sv * pr, sv * co2}
                                                                              End Function))
    End Function

    Function Forecast(q As Req) As String
        Dim f = Db.Find("forecasts", "ID", q.I("FILTER")), g = Gid(q), from = q.D("FROM")
        Dim rows As New List(Of Object())
        If f IsNot Nothing Then
            Dim n = CInt(Val(CStr(f!EXPRESSION).Split(":"c).Last)), k = 1 + Db.Num(f!DIFF) / 100
            For i = 0 To 7 * 96 - 1
                Dim t = from.AddMinutes(15 * i), v = Past(g, t, Math.Max(1, n))
                If v > 0 Then rows.Add({t, v * k})
            Next
        End If
        Return Tbl("DAYQH_WEEKLYFORECAST", "FORECASTFOR;ENERGY", rows)
    End Function

    ''' <summary>GETQH / GETQH_BYDEV (group, or meter when negative): DAYQH per quarter-hour (TYPE=D) or day (TYPE=S).</summary>
    Function DayQh(q As Req, id As Integer) As String
        Dim l = If(id < 0, Calc.DevQh(-id, q.D("FROM"), q.D("TO").AddDays(If(q.S("TYPE") = "S", 0, 1))), Calc.GrpQh(id, q.D("FROM"), q.D("TO").AddDays(If(q.S("TYPE") = "S", 0, 1))))
        Dim byDay = q.S("TYPE").ToUpper = "S"
        Dim rows = l.GroupBy(Function(x) If(byDay, x.T.Date, x.T)).Select(Function(g)
                                                                              Dim mx = g.OrderByDescending(Function(x) x.PMAX).First
                                                                              Dim r As New List(Of Object) From {g.Key, g.Sum(Function(x) x.EA), g.Sum(Function(x) x.COST), g.Sum(Function(x) x.CO2)}
                                                                              If byDay Then r.Add(g.Count)
                                                                              r.Add(mx.PMAX) : r.Add(mx.T.Minute * 100 + 7)
                                                                              Return r.ToArray
                                                                          End Function)
        Return Tbl("DAYQH", "FECHAHORA;ENERGIA;COSTE;CO2;" & If(byDay, "CUENTAQH;", "") & "MAX_PACTIVA;MAX_PACTIVA_FECHAHORA", rows,
                   Kv("PC", Db.Num(Db.Find("devices", "IDDEV", If(id < 0, -id, CInt(Calc.Devices(id).First!IDDEV)))!PCONTRATADA), "TOTENERGY", l.Sum(Function(x) x.EA), "TOTCOST", l.Sum(Function(x) x.COST)))
    End Function

    ' ---- accumulated, minima and maxima ----
    Function Daily(l As IEnumerable(Of Calc.Q)) As IEnumerable(Of Object())
        Return l.GroupBy(Function(x) x.T.Date).Select(Function(g) New Object() {g.Key, g.Sum(Function(x) x.EA), g.Sum(Function(x) x.COST), g.Sum(Function(x) x.CO2)})
    End Function

    ''' <summary>GETACCUM: the days of DAY's month (the client sends its first day), after them those of COMPARE_WITH_DAY's.</summary>
    Function Accum(q As Req) As String
        Dim d = q.D("DAY"), g = Gid(q), rows = Daily(Calc.Days(g, New Date(d.Year, d.Month, 1), New Date(d.Year, d.Month, 1).AddMonths(1).AddDays(-1))).ToList
        If q.Has("COMPARE_WITH_DAY") Then
            Dim c = q.D("COMPARE_WITH_DAY"), m0 = New Date(c.Year, c.Month, 1)
            If m0 <> New Date(d.Year, d.Month, 1) Then rows.InsertRange(0, Daily(Calc.Days(g, m0, m0.AddMonths(1).AddDays(-1))))
        End If
        Return Tbl("ACCUM", "FECHA;ENERGIA;COSTE;CO2", rows)
    End Function

    ''' <summary>Mean, highest and lowest value of a variable within a quarter-hour (power, currents and voltages as live).</summary>
    Function VarRange(x As Calc.Q, var As String) As Double()
        Dim r = If(x.EA > 0, x.PMAX / (4 * x.EA), 1), cf = 1.0
        Dim idx = "ABC".IndexOf(var.Last)
        If idx >= 0 AndAlso var.Length = 3 Then cf = {1.04, 0.98, 0.98}(idx)
        Dim m As Double
        Select Case var
            Case "PAC" : m = 4 * x.EA
            Case "PRE" : m = 4 * x.ER
            Case "PAP" : m = 4 * x.EAP
            Case "PHI" : Return {x.PHI, x.PHI, x.PHI}
            Case "CFA", "CFB", "CFC" : m = 4 * x.EAP * 1000 / (3 * x.V(idx)) * cf
            Case "TFA", "TFB", "TFC" : Return {x.V(idx), x.V(idx) + 1, x.V(idx) - 1}
            Case Else : Return Nothing
        End Select
        Return {m, m * r, Math.Max(0, m * (2 - r))}
    End Function

    Private Function MyM(q As Req, from As Date, [to] As Date, key As Func(Of Calc.Q, Object), byDay As Boolean) As IEnumerable(Of Object())
        Dim var = q.S("VAR").ToUpper
        Return Calc.GrpQh(Gid(q), from, [to]).Where(Function(x) VarRange(x, var) IsNot Nothing).GroupBy(key).Select(Function(g) New Object() {
            g.Key, g.Max(Function(x) VarRange(x, var)(1)), g.Min(Function(x) VarRange(x, var)(2))})
    End Function

    Function MinMax(q As Req) As String
        Dim d = q.D("DAY"), m0 = New Date(d.Year, d.Month, 1)
        Return Tbl(If(q.Action.EndsWith("_2TR"), "MYM_2TR", "MYM"), "FECHA;MAXIMO;MINIMO", MyM(q, m0, m0.AddMonths(1), Function(x) x.T.Date, True))
    End Function

    Function MinMaxDay(q As Req) As String
        Dim d = q.D("DAY").Date
        Return Tbl(If(q.Action.EndsWith("_2TR"), "MYM_DIA_2TR", "MYM_DIA"), "HORA;MAXIMO;MINIMO",
                   MyM(q, d, d.AddDays(1), Function(x) x.T.ToString("HH:mm"), False), "DATE=" & Calc.Ymd(d))
    End Function

    ' ---- consumption reports ----
    Function ConsMes(q As Req) As String
        Dim m0 = q.D("GET_DATE"), g = Gid(q)
        m0 = New Date(m0.Year, m0.Month, 1)
        Dim rows = Calc.GrpQh(g, m0, m0.AddMonths(1)).GroupBy(Function(x) x.T.Date).Select(Function(d)
                                                                                                Dim mx = d.OrderByDescending(Function(x) x.PMAX).First
                                                                                                Return New Object() {d.Sum(Function(x) x.EA), d.Sum(Function(x) x.COST), d.Sum(Function(x) x.CO2), d.Key,
                                                                                                    mx.PMAX, mx.T, d.Sum(Function(x) x.COST) / 24, d.Sum(Function(x) x.EA) / 24}
                                                                                            End Function).ToList
        ' An empty month goes with the short header, the only one the client's empty-reply check knows.
        Return Tbl("CONSMES", If(rows.Count > 0, "ENERGIA;COSTE;CO2;FH;MAX_PACTIVA;MAX_HORA;AVCOST;AVKWH", "ENERGIA;COSTE;CO2;FH;AVCOST;AVKWH"), rows)
    End Function

    Function EntreFechas(q As Req) As String
        Dim l = Calc.Days(Gid(q), q.D("FROM"), q.D("TO"))
        Dim nd = Math.Max(1, (q.D("TO").Date - q.D("FROM").Date).TotalDays + 1)
        Return Kv("COST", l.Sum(Function(x) x.COST), "KW", l.Sum(Function(x) x.EA), "AVCOST", l.Sum(Function(x) x.COST) / nd, "AVKW", l.Sum(Function(x) x.EA) / nd)
    End Function

    ''' <summary>Rows per month (GET_ANUAL=-1) or per day in [GET_FROM, GET_BEFORE).</summary>
    Private Function Periods(q As Req) As IEnumerable(Of IGrouping(Of Date, Calc.Q))
        Dim annual = q.S("GET_ANUAL") <> "0" AndAlso q.S("GET_ANUAL") <> ""
        Return Calc.GrpQh(Gid(q), q.D("GET_FROM"), q.D("GET_BEFORE")).GroupBy(Function(x) If(annual, New Date(x.T.Year, x.T.Month, 1), x.T.Date))
    End Function

    Function Productivo(q As Req) As String
        Dim g = Gid(q)
        Return Tbl("GETCONSUMOPRODUCTIVO", "FECHA;PRODUCTIVO;NOPRODUCTIVO;PRODUCTIVO_COSTE;NOPRODUCTIVO_COSTE;PRODUCTIVO_GND;NOPRODUCTIVO_GND;PRODUCTIVO_GND_COSTE;NOPRODUCTIVO_GND_COSTE;CO2",
                   Periods(q).Select(Function(p)
                                         Dim a = p.Select(Function(x) New With {x, .lv = Calc.LevelAt(g, x.T)}).ToList
                                         Dim ex = Function(y As Calc.Q, lv As Tuple(Of DataRow, Boolean)) Math.Max(0, y.EA - Calc.LevelTo(lv.Item1))
                                         Dim pr = a.Where(Function(y) y.lv.Item2).ToList, np = a.Where(Function(y) Not y.lv.Item2).ToList
                                         Return New Object() {p.Key, pr.Sum(Function(y) y.x.EA), np.Sum(Function(y) y.x.EA), pr.Sum(Function(y) y.x.COST), np.Sum(Function(y) y.x.COST),
                                             pr.Sum(Function(y) ex(y.x, y.lv)), np.Sum(Function(y) ex(y.x, y.lv)),
                                             pr.Sum(Function(y) If(y.x.EA > 0, y.x.COST * ex(y.x, y.lv) / y.x.EA, 0)), np.Sum(Function(y) If(y.x.EA > 0, y.x.COST * ex(y.x, y.lv) / y.x.EA, 0)),
                                             p.Sum(Function(x) x.CO2)}
                                     End Function))
    End Function

    Function EvoCons(q As Req) As String
        Return Tbl("GETEVOCONS", "FECHA;CONSUMO;CO2;QH", Periods(q).Select(Function(p) New Object() {p.Key, p.Sum(Function(x) x.COST), p.Sum(Function(x) x.CO2), p.Count}))
    End Function

    ''' <summary>GETEVOGND / GETDIARYEXPEND: per day (or month) and level, the cost of the excess energy (GND; EXPEND = the
    ''' level's whole cost); level list after the end.</summary>
    Function Gnd(q As Req, name As String, withColor As Boolean) As String
        Dim g = Gid(q), rows As New List(Of Object())
        For Each p In Periods(q)
            For Each lv In p.GroupBy(Function(x) Calc.LevelAt(g, x.T).Item1).Where(Function(x) x.Key IsNot Nothing)
                Dim gndCost = lv.Sum(Function(x) If(x.EA > 0, x.COST * Math.Max(0, x.EA - Calc.LevelTo(lv.Key)) / x.EA, 0))
                rows.Add(If(withColor, New Object() {p.Key, lv.Key!IDLEVEL, gndCost}, New Object() {p.Key, lv.Key!IDLEVEL, lv.Sum(Function(x) x.COST), gndCost, lv.First.PER}))
            Next
        Next
        Dim levels = String.Join(";", Db.Rows("levels", "IDGROUP", g).Select(Function(r) r!IDLEVEL & "=" & Wire.V(r!DESC).Replace("=", "-") & If(withColor, CStr(r!COLOR), "")))
        Return Tbl(name, If(withColor, "FECHA;IDNIVEL;GND", "FECHA;IDNIVEL;EXPEND;GND;PERIOD"), rows, levels)
    End Function

    ''' <summary>GETCONSUMPTIONS_*: a meter's quarter-hours per tariff period (and day).</summary>
    Function ByPeriod(q As Req, byDay As Boolean) As String
        Dim a = q.D("FROM"), b = q.D("TO")
        If a > b Then Dim t = a : a = b : b = t
        Dim l = Calc.DevQh(q.I("ID"), a.Date, b.Date.AddDays(1))
        Dim name = Function(per As Integer) As DataRow
                       Return Db.Find("periods", "IDPERIOD", per)
                   End Function
        If byDay Then
            Return Tbl("CONSUMPTIONS_BYDAYANDPERIOD", "IDPERIOD;NAME;DATE;SUM;COST;CO2;MAX;MIN;AVG;PHI",
                       l.GroupBy(Function(x) Tuple.Create(x.PER, x.T.Date)).Select(Function(g) New Object() {g.Key.Item1, If(name(g.Key.Item1)?!NAME, ""), g.Key.Item2,
                           g.Sum(Function(x) x.EA), g.Sum(Function(x) x.COST), g.Sum(Function(x) x.CO2), g.Max(Function(x) x.PMAX), g.Min(Function(x) 4 * x.EA), g.Average(Function(x) 4 * x.EA), g.Average(Function(x) x.PHI)}))
        End If
        Return Tbl("CONSUMPTIONS_BYPERIOD", "IDPERIOD;NAME;COLOR;SUM;COST;PRICE;CO2;MAX;MIN;AVG;PHI",
                   l.GroupBy(Function(x) x.PER).Select(Function(g) New Object() {g.Key, If(name(g.Key)?!NAME, ""), If(name(g.Key)?!COLOR, "808080"), g.Sum(Function(x) x.EA), g.Sum(Function(x) x.COST),
                       If(g.Sum(Function(x) x.EA) > 0, g.Sum(Function(x) x.COST) / g.Sum(Function(x) x.EA), 0), g.Sum(Function(x) x.CO2), g.Max(Function(x) x.PMAX), g.Min(Function(x) 4 * x.EA), g.Average(Function(x) 4 * x.EA), g.Average(Function(x) x.PHI)}))
    End Function

    Function PerMonth(q As Req) As String
        Dim t = q.D("TO"), m0 = New Date(t.Year, t.Month, 1).AddMonths(-11)
        Return Tbl("CONSUMPTIONS_PERMONTH", "MONTH;COST", Calc.DevQh(q.I("ID"), m0, t.Date.AddDays(1)).GroupBy(Function(x) New Date(x.T.Year, x.T.Month, 1)).
                   Select(Function(g) New Object() {g.Key, g.Sum(Function(x) x.COST)}))
    End Function

    ' ---- meters, tariffs, models ----
    Function DevicesByCustomer(q As Req, name As String) As String
        Dim l = Db.Rows("devices", "IDCUST", q.I("ID")).AsEnumerable
        If name.EndsWith("FISCALES") Then l = l.Where(Function(r) CStr(r!FISCAL) = "1")
        If q.S("INCLUDEWITHRATESGROUP").ToUpper = "FALSE" Then l = l.Where(Function(r) Db.Find("gtdevices", "IDDEV", r!IDDEV) Is Nothing)
        Return Tbl(name, "IDDEV;NAME;ZONE", l.Select(Function(r) New Object() {r!IDDEV, r!NAME, r!ZONE}))
    End Function

    Function RatesForDev(q As Req) As String
        Dim id = q.I("ID")
        Return Tbl("RATESFORDEV", "IDRATE;FROM;NAME;ZONE", Db.Rows("devrates", "IDDEV", id).Select(Function(r)
                                                                                                      Dim rt = Db.Find("rates", "IDRATE", r!IDRATE)
                                                                                                      Return New Object() {r!IDRATE, Db.ParseDate(r!FROM), rt!NAME, rt!ZONE}
                                                                                                  End Function), "IDDEV=" & id)
    End Function

    Function Holidays(q As Req) As String
        Dim z = q.S("ZONE").ToUpper
        Return Tbl("HOLIDAYSFORZONE", "DATE", Db.Rows("holidays", "ZONE", z).Select(Function(r) New Object() {Db.ParseDate(r!DATE)}), "ZONE=" & z)
    End Function

    Function ModelsByYear(q As Req) As String
        Dim g = q.I("ID"), y = q.I("YEAR"), rows As New List(Of Object())
        For Each m In Db.Rows("models", "IDGROUP", g)
            For Each d In Db.Rows("modeldates", "IDMODEL", m!IDMODEL).Where(Function(r) Db.ParseDate(r!FROM).Year <= y AndAlso y <= Db.ParseDate(r!TO).Year)
                rows.Add({m!IDMODEL, m!DEFAULTLEVEL, m!DESC, Db.ParseDate(d!FROM), Db.ParseDate(d!TO), m!MO, m!TU, m!WE, m!TH, m!FR, m!SA, m!SU})
            Next
        Next
        Return Tbl("MODELSBYGROUPANDYEAR", "IDMODEL;LEVEL;NAME;FROM;TO;MO;TU;WE;TH;FR;SA;SU", rows, "IDGROUP=" & g)
    End Function

    ''' <summary>GETMODEL / GETMODEL_BYID: the day's bands of a model (both ends inclusive), compact framing, MAX = top level.</summary>
    Function Bands(name As String, g As Integer, m As DataRow) As String
        Dim lv = Db.Rows("levels", "IDGROUP", g).OrderBy(Function(r) Db.Num(r!TO)).ToList
        Dim rows As New List(Of Object())
        If m IsNot Nothing Then
            Dim bl = Db.Rows("modellevels", "IDMODEL", m!IDMODEL)
            Dim cur As Object() = Nothing
            For i = 0 To 95
                Dim hm = New Date(2000, 1, 1).AddMinutes(15 * i).ToString("HH:mm")
                Dim b = bl.FirstOrDefault(Function(r) CStr(r!FROM) <= hm AndAlso hm <= CStr(r!TO))
                Dim id = CInt(If(b Is Nothing, m!DEFAULTLEVEL, b!LEVELID)), pr = If(b IsNot Nothing AndAlso CStr(b!PRODUCTIVE) = "1", 1, 0)
                If cur IsNot Nothing AndAlso CInt(cur(2)) = id AndAlso CInt(cur(5)) = pr Then cur(1) = hm : Continue For
                Dim k = lv.FindIndex(Function(r) CInt(r!IDLEVEL) = id)
                cur = {hm, hm, id, If(k > 0, Db.Num(lv(k - 1)!TO), 0), If(k >= 0, Db.Num(lv(k)!TO), 0), pr, If(k >= 0, lv(k)!COLOR, "E0E0E0"), If(k >= 0, lv(k)!DESC, "...")}
                rows.Add(cur)
            Next
        End If
        Return Compact(name, "HORA_DESDE;HORA_HASTA;IDNIVEL;NIVEL_DESDE;NIVEL_HASTA;PRODUCTIVO;COLOR;DESCRIPCION", rows,
                       "MAX=" & Wire.F(lv.Select(Function(r) Db.Num(r!TO)).DefaultIfEmpty(0).Max) & ";")
    End Function

    ''' <summary>GETDEVIATIONBYGROUP: per day the cost of the energy, of the part the levels admit, of the excess and of what
    ''' was saved below the levels, all at the quarter-hour's price.</summary>
    Function Deviation(q As Req) As String
        Dim g = Gid(q), sum = q.S("SUMMARY").ToUpper = "TRUE", name = If(sum, "DEVBYGROUP_SUMMARY", "DEVBYGROUP")
        Dim days = Calc.Days(g, q.D("FROM"), q.D("TO")).GroupBy(Function(x) x.T.Date).Select(Function(d)
                                                                                                  Dim v = d.Select(Function(x) Tuple.Create(x.EA, Calc.LevelTo(Calc.LevelAt(g, x.T).Item1), If(x.EA > 0, x.COST / x.EA, Calc.PriceOf(x.PER, x.T.Date)))).ToList
                                                                                                  Dim un = v.Sum(Function(x) Math.Max(0, x.Item1 - x.Item2) * x.Item3), tot = v.Sum(Function(x) x.Item1 * x.Item3)
                                                                                                  Return New Object() {d.Key, tot, tot - un, un, v.Sum(Function(x) If(x.Item2 < Double.MaxValue, Math.Max(0, x.Item2 - x.Item1) * x.Item3, 0))}
                                                                                              End Function).ToList
        If sum Then
            Return Tbl(name, "TOTAL;ADMITTED;UNWANTED;SAVED", {Enumerable.Range(1, 4).Select(Function(i) CObj(days.Sum(Function(r) CDbl(r(i))))).ToArray}, "IDGROUP=" & g)
        End If
        Return Tbl(name, "DATE;TOTAL;ADMITTED;UNWANTED;SAVED", days, "IDGROUP=" & g)
    End Function

    ' ---- alerts ----
    Function AlertValue(x As Calc.Q, var As String) As Double
        Dim r = VarRange(x, var)
        Return If(r Is Nothing, 0, r(0))
    End Function

    ''' <summary>Alert events of an alert between two days: {id, alert row, start, value, minutes}.</summary>
    Function AlertEvents(a As DataRow, from As Date, [to] As Date) As List(Of Object())
        Dim res As New List(Of Object())
        If CStr(a!ENABLED) <> "1" AndAlso CStr(a!ENABLED) <> "-1" Then Return res
        Dim firstDay = Handlers.Max(from.Date, Db.ParseDate(a!DATEINI)), lastDay = [to].Date, fin = Db.ParseDate(a!DATEFIN)
        If fin < lastDay Then lastDay = fin
        Dim hi = CInt(Val(a!HOURINI)), hf = CInt(Val(a!HOURFIN)), above = CStr(a!EXCESS) = "1", lim = Db.Num(a!VALUE), var = CStr(a!VARIABLE).ToUpper
        Dim skip = Db.Rows("alertdays", "IDALERT", a!IDALERT).Select(Function(r) Calc.Ymd(Db.ParseDate(r!DAY))).ToList
        Dim run As New List(Of Calc.Q)
        Dim flush = Sub()
                        If run.Count > 0 AndAlso run.Count * 900 >= Val(a!SECONDS) Then
                            Dim v = If(above, run.Max(Function(x) AlertValue(x, var)), run.Min(Function(x) AlertValue(x, var)))
                            res.Add({CInt(a!IDALERT) * 1000000 + CInt((run(0).T - New Date(2020, 1, 1)).TotalMinutes / 15) Mod 1000000, a, run(0).T, v, run.Count * 15})
                        End If
                        run.Clear()
                    End Sub
        For Each x In Calc.GrpQh(a!IDGROUP, firstDay, lastDay.AddDays(1))
            Dim hm = x.T.Hour * 100 + x.T.Minute
            Dim inHours = If(hi <= hf, hm >= hi AndAlso hm <= hf, hm >= hi OrElse hm <= hf)
            Dim ok = inHours AndAlso CStr(a!DAYS).Contains(Letters(x.T.DayOfWeek)) AndAlso Not skip.Contains(Calc.Ymd(x.T))
            Dim v = AlertValue(x, var)
            If ok AndAlso If(above, v > lim, v < lim) Then
                If run.Count > 0 AndAlso run.Last.T.AddMinutes(15) <> x.T Then flush()
                run.Add(x)
            Else
                flush()
            End If
        Next
        flush()
        Return res
    End Function

    Function AlertsHist(q As Req) As String
        Dim rows = Db.Rows("alerts", "IDGROUP", q.I("ID")).SelectMany(Function(a) AlertEvents(a, q.D("GET_DATEINI"), q.D("GET_DATEFIN"))).
            Select(Function(e) New Object() {e(0), CType(e(1), DataRow)!IDALERT, CType(e(1), DataRow)!DESCRIPTION, e(2), CType(e(1), DataRow)!VARIABLE,
                                             If(CStr(CType(e(1), DataRow)!EXCESS) = "1", "true", "false"), e(3), e(4)}).OrderBy(Function(r) CDate(r(3)))
        Return Tbl("ALERTS_HIST", "IDALERTAHISTORICO;IDALERTA;ALERTA;FECHAHORA;VARIABLE;EXCESO;VALORALERTA;MINUTOS", rows)
    End Function

    ''' <summary>Temperature / radiation rows: only 2TR meters (READTYPE=2TR) have them, from their readings' EA column.</summary>
    Function TyrRows(q As Req) As IEnumerable(Of Object())
        Dim d = Db.Find("devices", "IDDEV", q.I("ID"))
        If d Is Nothing OrElse CStr(d!READTYPE) <> "2TR" Then Return Enumerable.Empty(Of Object())
        Return Db.Qh(q.I("ID")).Where(Function(r) r.T >= q.D("FROM") AndAlso r.T <= Now).Select(Function(r) New Object() {r.T, r.EA, r.ER})
    End Function
End Module
