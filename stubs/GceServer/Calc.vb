' Stand-in for the measuring server (GCE): the rules every figure is derived by, from the stored tables.
' - A group's quarter-hour = sum of its meters' quarter-hours (a meter with ADD=0 is subtracted); PMAX sums too.
' - Cost = energy x price of the meter's tariff period at that quarter-hour (devrates, else its tariff group; range by
'   weekday/holiday and FROM dd/MM; period by FROM HH:mm; price by FROM date). CO2 = energy x the meter's CO2 factor.
' - Model of a group on a day: exception day (modelexcep) else the model whose dates and weekday flags hold the day.
'   Level of a quarter-hour: the model's band holding it, else its DEFAULTLEVEL (not productive).
'   A level's TO is a mean power (kW), as the client reads it; LevelTo gives it as energy per quarter-hour (TO / 4).
'   Excess (GND, unwanted) = energy above LevelTo; saved = LevelTo minus energy when below.
Module Calc
    Public Class Q
        Public T As Date, EA, ER, PMAX, COST, CO2 As Double, PER As Integer, V As Double()  ' V: phase voltages (a group: its first meter's)
        Public ReadOnly Property EAP As Double
            Get
                Return Math.Sqrt(EA * EA + ER * ER)
            End Get
        End Property
        Public ReadOnly Property PHI As Double
            Get
                Return If(EAP > 0, EA / EAP, 1)
            End Get
        End Property
    End Class

    Private ReadOnly PriceCache As New Dictionary(Of String, Tuple(Of Double, Integer)())

    Sub Changed()
        SyncLock PriceCache : PriceCache.Clear() : End SyncLock
    End Sub

    Function Ymd(d As Date) As String
        Return d.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>The row with the latest date column not after d (dates compared as yyyy-MM-dd text).</summary>
    Function Latest(rows As IEnumerable(Of DataRow), col As String, d As Date) As DataRow
        Return rows.Where(Function(r) Ymd(Db.ParseDate(r(col))) <= Ymd(d)).OrderByDescending(Function(r) Ymd(Db.ParseDate(r(col)))).FirstOrDefault
    End Function

    Function RateOf(dev As Integer, d As Date) As Integer
        Dim r = Latest(Db.Rows("devrates", "IDDEV", dev), "FROM", d)
        If r IsNot Nothing Then Return CInt(r!IDRATE)
        Dim g = Latest(Db.Rows("gtdevices", "IDDEV", dev), "FROM", d)
        If g Is Nothing Then Return 0
        r = Latest(Db.Rows("gtrates", "IDGT", g!IDGT), "FROM", d)
        Return If(r Is Nothing, 0, CInt(r!IDRATE))
    End Function

    Function IsHoliday(zone As String, d As Date) As Boolean
        Return Db.Find("holidays", "ZONE", zone, "DATE", Ymd(d)) IsNot Nothing
    End Function

    Private ReadOnly DayCols As String() = {"SU", "MO", "TU", "WE", "TH", "FR", "SA"}

    Function RangeOf(rate As Integer, d As Date) As DataRow
        Dim rt = Db.Find("rates", "IDRATE", rate)
        If rt Is Nothing Then Return Nothing
        Dim col = If(IsHoliday(rt!ZONE, d), "HO", DayCols(d.DayOfWeek))
        Dim md = Function(r As DataRow) CStr(r!FROM).Substring(3, 2) & CStr(r!FROM).Substring(0, 2)
        Dim l = Db.Rows("ranges", "IDRATE", rate, col, 1).OrderByDescending(md).ToList
        Return If(l.FirstOrDefault(Function(r) md(r) <= d.ToString("MMdd")), l.FirstOrDefault)
    End Function

    Function PeriodAt(range As DataRow, tod As String) As DataRow
        If range Is Nothing Then Return Nothing
        Dim l = Db.Rows("periods", "IDRANGE", range!IDRANGE).OrderBy(Function(r) CStr(r!FROM)).ToList
        Return If(l.LastOrDefault(Function(r) CStr(r!FROM) <= tod), l.FirstOrDefault)
    End Function

    Function PriceOf(period As Integer, d As Date) As Double
        Dim r = Latest(Db.Rows("prices", "IDPERIOD", period), "FROM", d)
        Return If(r Is Nothing, 0, Db.Num(r!PRICE))
    End Function

    ''' <summary>Price per kWh and period id of a meter at a time (cached per meter and day).</summary>
    Function Price(dev As Integer, t As Date) As Tuple(Of Double, Integer)
        Dim key = dev & "|" & Ymd(t), a As Tuple(Of Double, Integer)() = Nothing
        SyncLock PriceCache
            If Not PriceCache.TryGetValue(key, a) Then
                ReDim a(95)
                Dim rg = RangeOf(RateOf(dev, t), t.Date)
                For i = 0 To 95
                    Dim p = PeriodAt(rg, t.Date.AddMinutes(15 * i).ToString("HH:mm"))
                    a(i) = If(p Is Nothing, Tuple.Create(0.0, 0), Tuple.Create(PriceOf(p!IDPERIOD, t.Date), CInt(p!IDPERIOD)))
                Next
                PriceCache(key) = a
            End If
        End SyncLock
        Return a((t.Hour * 60 + t.Minute) \ 15)
    End Function

    Function Devices(group As Integer) As List(Of DataRow)
        Return Db.Rows("groupdev", "IDGROUP", group)
    End Function

    ''' <summary>Phase voltages A, B, C of a meter of nominal voltage vn at its stored quarter-hour number k.</summary>
    Function Volts(vn As Double, k As Long) As Double()
        Return {vn + 2 * Math.Sin(k), vn - 1.5 * Math.Cos(k), vn + Math.Sin(k / 2)}
    End Function

    ''' <summary>Quarter-hours of a meter in [from, to).</summary>
    Function DevQh(dev As Integer, from As Date, [to] As Date) As List(Of Q)
        Dim rows = Db.Qh(dev), res As New List(Of Q)
        Dim d = Db.Find("devices", "IDDEV", dev)
        If d Is Nothing Then Return res
        Dim co2 = Db.Num(d!CO2)
        Dim i = rows.BinarySearch(New QhRow With {.T = from}, Comparer(Of QhRow).Create(Function(a, b) a.T.CompareTo(b.T)))
        If i < 0 Then i = Not i
        Do While i < rows.Count AndAlso rows(i).T < [to]
            Dim r = rows(i), p = Price(dev, r.T)
            res.Add(New Q With {.T = r.T, .EA = r.EA, .ER = r.ER, .PMAX = r.PMAX, .COST = r.EA * p.Item1, .CO2 = r.EA * co2, .PER = p.Item2, .V = Volts(Db.Num(d!VNOM), i)})
            i += 1
        Loop
        Return res
    End Function

    ''' <summary>Quarter-hours of a group in [from, to): its meters summed, ADD=0 meters subtracted.</summary>
    Function GrpQh(group As Integer, from As Date, [to] As Date) As List(Of Q)
        Dim acc As New SortedDictionary(Of Date, Q)
        For Each gd In Devices(group)
            Dim sg = If(CStr(gd!ADD) = "0", -1, 1)
            For Each q In DevQh(CInt(gd!IDDEV), from, [to])
                Dim a As Q = Nothing
                If Not acc.TryGetValue(q.T, a) Then a = New Q With {.T = q.T, .PER = q.PER, .V = q.V} : acc(q.T) = a
                a.EA += sg * q.EA : a.ER += sg * q.ER : a.PMAX += sg * q.PMAX : a.COST += sg * q.COST : a.CO2 += sg * q.CO2
            Next
        Next
        For Each a In acc.Values
            a.EA = Math.Max(0, a.EA) : a.ER = Math.Max(0, a.ER) : a.PMAX = Math.Max(0, a.PMAX) : a.COST = Math.Max(0, a.COST) : a.CO2 = Math.Max(0, a.CO2)
        Next
        Return acc.Values.ToList
    End Function

    ''' <summary>Group quarter-hours of whole days from..to (both included).</summary>
    Function Days(group As Integer, from As Date, [to] As Date) As List(Of Q)
        Return GrpQh(group, from.Date, [to].Date.AddDays(1))
    End Function

    Function Sum(l As IEnumerable(Of Q), f As Func(Of Q, Double)) As Double
        Return l.Sum(f)
    End Function

    ' ---- models and levels ----
    Function ModelOf(group As Integer, d As Date) As DataRow
        Dim ms = Db.Rows("models", "IDGROUP", group)
        For Each m In ms
            Dim ex = Db.Find("modelexcep", "IDMODEL", m!IDMODEL, "DATE", Ymd(d))
            If ex IsNot Nothing Then Return Db.Find("models", "IDMODEL", ex!NEWMODEL)
        Next
        Return ms.FirstOrDefault(Function(m) CStr(m(DayCols(d.DayOfWeek))) = "1" AndAlso
            Db.Rows("modeldates", "IDMODEL", m!IDMODEL).Any(Function(r) Ymd(Db.ParseDate(r!FROM)) <= Ymd(d) AndAlso Ymd(d) <= Ymd(Db.ParseDate(r!TO))))
    End Function

    ''' <summary>Level row and productive flag of a group's quarter-hour.</summary>
    Function LevelAt(group As Integer, t As Date) As Tuple(Of DataRow, Boolean)
        Dim m = ModelOf(group, t.Date)
        If m Is Nothing Then Return Tuple.Create(Of DataRow, Boolean)(Nothing, False)
        Dim hm = t.ToString("HH:mm")
        Dim b = Db.Rows("modellevels", "IDMODEL", m!IDMODEL).FirstOrDefault(Function(r) CStr(r!FROM) <= hm AndAlso hm <= CStr(r!TO))
        Dim lv = If(b Is Nothing, m!DEFAULTLEVEL, b!LEVELID)
        Return Tuple.Create(Db.Find("levels", "IDLEVEL", lv), b IsNot Nothing AndAlso CStr(b!PRODUCTIVE) = "1")
    End Function

    Function LevelTo(lv As DataRow) As Double
        Return If(lv Is Nothing, Double.MaxValue, Db.Num(lv!TO) / 4)
    End Function

    Function Excess(group As Integer, q As Q) As Double
        Return Math.Max(0, q.EA - LevelTo(LevelAt(group, q.T).Item1))
    End Function

    Function Co2Factor(group As Integer) As Double
        Dim d = Devices(group).FirstOrDefault
        Return If(d Is Nothing, 0, Db.Num(Db.Find("devices", "IDDEV", d!IDDEV)!CO2))
    End Function

    ''' <summary>Monday of the week of d.</summary>
    Function WeekStart(d As Date) As Date
        Return d.Date.AddDays(-((CInt(d.DayOfWeek) + 6) Mod 7))
    End Function
End Module
