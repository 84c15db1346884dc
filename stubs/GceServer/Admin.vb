' Stand-in for the measuring server (GCE): admin reads (AD_GET_*) and writes (AD_SET_*, AD_EXEC_*) on the data tables.
' A write changes the rows it names and saves the table; a row named that does not exist gives ...=NOK.
' AD_EXEC_NEWMODELBYWIZARD rule: per set of weekdays (type 1: all days; 2: Mon-Fri / Sat-Sun; 3: Mon-Fri / Sat / Sun)
' a model whose quarter-hour level is the lowest of the group's levels holding the mean energy of that quarter-hour
' over the reference days; a band is productive when its level is not the lowest. It applies from APPLYFROM; the
' group's models in force then end the day before.
' AD_EXEC_SETPERIODSINQH: costs are always computed from the tariff in force, so it only counts the quarter-hours.
Module Admin
    Private ReadOnly LastAlert As New Dictionary(Of Integer, Integer)  ' COMMID -> alert created last

    Private Function Ok(kind As String, ParamArray pairs() As Object) As String
        Return kind & "=OK" & If(pairs.Length > 0, ";" & Kv(pairs), "")
    End Function

    Private Function Del(n As Integer) As String
        Return If(n > 0, "EXEC=OK", "EXEC=NOK")
    End Function

    Private Function Txt(q As Req, k As String) As String
        Return q.S(k).Replace("$CHR(59)", ",").Replace(vbTab, " ")
    End Function

    Private Function B(v As Object) As String
        Return If(CStr(v) = "1" OrElse CStr(v) = "-1" OrElse CStr(v).ToUpper = "TRUE", "True", "False")
    End Function

    Sub Register()
        Dim h = Handlers.H
        ' ---- alert actions ----
        h("AD_GET_ACTIONS") = Function(q) Tbl("ACTIONS", "IDACCION;DESCRIPCION", Db.Rows("actions", "IDCUST", q.I("GET_IDCLIENT")).Select(Function(r) New Object() {r!IDACTION, r!DESCRIPTION}))
        h("AD_GET_ACTION") = Function(q) Tbl("ACTION", "DESCRIPCION;SMS_DESTINO;SMS_TITULO;SMS_MENSAJE;EMAIL_DESTINO;EMAIL_ASUNTO;EMAIL_MENSAJE;IDCLIENTE;IDACCION",
            Db.Rows("actions", "IDACTION", q.I("GET_IDACTION")).Select(Function(r) New Object() {r!DESCRIPTION, r!SMS_TO, r!SMS_TITLE, r!SMS_MSG, r!EMAIL_TO, r!EMAIL_SUBJECT, r!EMAIL_MSG, r!IDCUST, r!IDACTION}))
        h("AD_GET_ACTIONS_BY_CLIENT") = Function(q) Tbl("ACTIONS_BY_CLIENT", "DESCRIPCION;IDCLIENTE;IDACCION",
            Db.Rows("actions", "IDCUST", q.I("GET_IDCLIENT")).Select(Function(r) New Object() {r!DESCRIPTION, r!IDCUST, r!IDACTION}))
        h("AD_GET_ACTIONS_BY_ALERT") = Function(q) Tbl("ACTIONS_BY_ALERT", "IDALERTAACCION;IDALERTA;IDACCION;DESCRIPCION;MAXIMOPORDIA",
            Db.Rows("alertactions", "IDALERT", q.I("GET_IDALERT")).Select(Function(r) New Object() {r!IDALERT_ACTION, r!IDALERT, r!IDACTION, Db.Find("actions", "IDACTION", r!IDACTION)?!DESCRIPTION, r!MAXPERDAY}))
        h("AD_GET_ACTION_HISTORIC_BY_ALERT") = Function(q) Tbl("ACTION_HIST", "CORREOS;TELEFONOS;DESCRIPCION",
            Db.Rows("alertactions", "IDALERT", q.I("GET_IDALERTHISTORIC") \ 1000000).Select(Function(r) Db.Find("actions", "IDACTION", r!IDACTION)).Where(Function(a) a IsNot Nothing).
                Select(Function(a) New Object() {a!EMAIL_TO, a!SMS_TO, a!DESCRIPTION}))
        h("AD_SET_ACTION") = AddressOf SetAction
        h("AD_EXEC_ACTION_REMOVE") = Function(q)
                                         Db.Remove("alertactions", "IDACTION", q.I("EXEC_IDACTION"))
                                         Return Del(Db.Remove("actions", "IDACTION", q.I("EXEC_IDACTION")))
                                     End Function
        ' ---- administrator ----
        h("AD_GET_ADMIN_DETAIL") = Function(q)
                                       Dim s = Channel.Sess(q.I("COMMID")), u = Db.Find("users", "IDCUST", s.IdCust, "USER", s.User)
                                       If u Is Nothing OrElse Not s.Admin Then Return "ACTION=NACK"
                                       Return Tbl("ADMIN_DETAIL", "IDCUST;ADMINISTRADOR;CLAVE;DESCRIPCION", {New Object() {u!IDCUST, u!USER, Handlers.Plain2Xor(u!PASS), u!DESCRIPTION}})
                                   End Function
        h("AD_SET_ADMIN_DETAIL") = AddressOf SetAdmin
        ' ---- alerts ----
        h("AD_GET_ALERTS") = Function(q) Tbl("ALERTS", "IDALERTA;DESCRIPCION", Db.Rows("alerts", "IDGROUP", q.I("GET_IDGROUP")).Select(Function(r) New Object() {r!IDALERT, r!DESCRIPTION}))
        h("AD_GET_ALERT") = AddressOf GetAlert
        h("AD_SET_ALERT_DETAIL") = AddressOf SetAlert
        h("AD_EXEC_ALERT_REMOVE") = Function(q)
                                        Db.Remove("alertdays", "IDALERT", q.I("SET_IDALERT")) : Db.Remove("alertactions", "IDALERT", q.I("SET_IDALERT"))
                                        Return Del(Db.Remove("alerts", "IDALERT", q.I("SET_IDALERT")))
                                    End Function
        h("AD_GET_EXCEPTIONDAY") = Function(q) Tbl("EXCEPTIONDAY", "DAY;IDALERT", Db.Rows("alertdays", "IDALERT", q.I("GET_IDALERT")).Select(Function(r) New Object() {Db.ParseDate(r!DAY), r!IDALERT}))
        h("AD_SET_ALERT_DAY_NEW") = Function(q)
                                        Dim a = AlertOf(q), d = q.D("SET_DAY")
                                        If a = 0 OrElse d = Date.MinValue Then Return "SET=NOK"
                                        If Db.Find("alertdays", "IDALERT", a, "DAY", Calc.Ymd(d)) Is Nothing Then Db.Add("alertdays", a, Calc.Ymd(d))
                                        Return "SET=OK"
                                    End Function
        h("AD_EXEC_ALERT_DAY_REMOVE") = Function(q) Del(Db.Remove("alertdays", "IDALERT", q.I("SET_IDALERT"), "DAY", Calc.Ymd(q.D("SET_DAY"))))
        h("AD_SET_ALERT_ACTION_NEW") = Function(q)
                                           Dim a = AlertOf(q)
                                           If a = 0 OrElse Db.Find("actions", "IDACTION", q.I("SET_IDACTION")) Is Nothing Then Return "SET=NOK"
                                           Db.Add("alertactions", Db.NewId("alertactions", "IDALERT_ACTION"), a, q.I("SET_IDACTION"), 1)
                                           Return "SET=OK"
                                       End Function
        h("AD_EXEC_ALERT_ACTION_REMOVE") = Function(q) Del(Db.Remove("alertactions", "IDALERT_ACTION", q.I("SET_IDALERT_ACTION")))
        h("AD_GET_ALERTS_HISTORIC") = Function(q) AlertHist("ALERTS_HIST", Db.Rows("alerts", "IDGROUP", q.I("GET_IDGROUP")), q)
        h("AD_GET_ALERT_HISTORIC") = Function(q) AlertHist("ALERT_HIST", Db.Rows("alerts", "IDALERT", q.I("GET_IDALERT")), q)
        ' ---- groups and devices ----
        h("AD_GET_GROUPS") = Function(q) Tbl("GROUPS", "IDAGRUPACION;AGRUPACION;OBSERVACIONES", Db.Rows("groups", "IDCUST", q.I("GET_IDCUST")).Select(Function(r) New Object() {r!IDGROUP, r!NAME, r!OBS}))
        h("AD_GET_GROUP") = Function(q) Tbl("GROUPS", "AGRUPACION;OBSERVACIONES;IDGROUP", Db.Rows("groups", "IDGROUP", q.I("GET_IDGROUP")).Select(Function(r) New Object() {r!NAME, r!OBS, r!IDGROUP}))
        h("AD_SET_GROUP") = Function(q)
                                Dim g = Db.Find("groups", "IDGROUP", q.I("SET_IDGROUP"))
                                If g Is Nothing Then Return "SET=NOK"
                                g!NAME = Txt(q, "SET_GROUP") : g!OBS = Txt(q, "SET_OBS") : Db.Save("groups")
                                Return "SET=OK"
                            End Function
        h("AD_EXEC_GROUP_NEW") = Function(q)
                                     If Db.Find("customers", "IDCUST", q.I("EXEC_IDCUSTOMER")) Is Nothing Then Return "EXEC=NOK"
                                     Dim id = Math.Max(Db.NewId("groups", "IDGROUP"), 100)
                                     Db.Add("groups", id, q.I("EXEC_IDCUSTOMER"), Txt(q, "EXEC_GROUPNAME"), "", "GRP", 0)
                                     Return Ok("EXEC", "IDGROUP", id)
                                 End Function
        h("AD_EXEC_GROUP_REMOVE") = Function(q)
                                        Db.Remove("groupdev", "IDGROUP", q.I("EXEC_IDGROUP"))
                                        Return Del(Db.Remove("groups", "IDGROUP", q.I("EXEC_IDGROUP")))
                                    End Function
        h("AD_GET_DEVICES") = Function(q) Tbl("DEVICES", "IDDISPOSITIVO;DESCRIPCION;ZONA", Calc.Devices(q.I("GET_IDGROUP")).Select(Function(r) Db.Find("devices", "IDDEV", r!IDDEV)).
            Where(Function(d) d IsNot Nothing).Select(Function(d) New Object() {d!IDDEV, d!NAME, d!ZONE}))
        h("AD_GET_DEVICES_FOR_CLIENT") = Function(q) Tbl("DEVICES", "IDDISPOSITIVO;DESCRIPCION;ZONA", Db.Rows("devices", "IDCUST", q.I("IDCUSTOMER")).Select(Function(d) New Object() {d!IDDEV, d!NAME, d!ZONE}))
        h("AD_EXEC_DEV_IN_GROUP_NEW") = Function(q)
                                            Dim g = q.I("EXEC_IDGROUP"), d = q.I("EXEC_IDDEV")
                                            If Db.Find("groups", "IDGROUP", g) Is Nothing OrElse Db.Find("devices", "IDDEV", d) Is Nothing Then Return "EXEC=NOK"
                                            Db.Remove("groupdev", "IDGROUP", g, "IDDEV", d)
                                            Dim id = Db.NewId("groupdev", "IDGROUPDEV")
                                            Db.Add("groupdev", id, g, d, If(q.S("EXEC_SUM") = "0", 0, 1))
                                            Return Ok("EXEC", "IDGROUPDEV", id)
                                        End Function
        h("AD_EXEC_DEV_IN_GROUP_REMOVE") = Function(q) Del(Db.Remove("groupdev", "IDGROUP", q.I("EXEC_IDGROUP"), "IDDEV", q.I("EXEC_IDDEV")))
        h("AD_GET_GROUP_FOR_DEVICE") = Function(q)
                                           Dim d = Db.Find("devices", "IDDEV", q.I("ID"))
                                           Dim g = Db.Rows("groups", "SRC", "MED").FirstOrDefault(Function(x) Calc.Devices(x!IDGROUP).Any(Function(y) CInt(y!IDDEV) = q.I("ID")))
                                           If d Is Nothing OrElse g Is Nothing Then Return "ACTION=NACK"
                                           Return Kv("IDGROUP", g!IDGROUP, "GROUP", g!NAME, "IDCUST", d!IDCUST)
                                       End Function
        h("AD_GET_DETAILS_BY_DEVICE") = Function(q) Tbl("MEASURES_DETAILS", "HOSTNAME;PUERTO;TIPO;ACTIVO;ESP_FISCAL",
            Db.Rows("devices", "IDDEV", q.I("GET_IDDEVICE")).Select(Function(d) New Object() {d!HOST, d!PORT, d!DEVTYPE, d!ENABLED, d!FISCAL}))
        h("AD_GET_PARAMETERS_BY_DEVICE") = Function(q) Channel.Parameters(q.I("GET_IDDEVICE")) & ";RELVOL=" & Db.Find("devices", "IDDEV", q.I("GET_IDDEVICE"))!RELVOL
        ' ---- tariffs, zones, holidays ----
        h("AD_GET_RATE_FOR_DEVICE") = AddressOf Queries.RatesForDev
        h("AD_GET_HOLIDAYS_FOR_ZONE") = AddressOf Queries.Holidays
        h("AD_GET_RATETEMPLATES") = Function(q) Tbl("RATESFORZONE", "IDRATE;NAME", Db.Rows("rates", "ZONE", q.S("ZONE").ToUpper, "TEMPLATE", 1).Select(Function(r) New Object() {r!IDRATE, r!NAME}), "ZONE=" & q.S("ZONE").ToUpper)
        h("AD_GET_ZONES_VARIABLES") = Function(q) Tbl("ZONES_VARIABLES", "IDZONAVARIABLE;VARIABLE;DESCRIPCION;APLICABLEDESDE;TEXTO;NUMERO",
            Db.Rows("zonevars", "ZONE", q.S("IDZONE")).Select(Function(r) New Object() {r!IDZONEVAR, r!VARIABLE, r!DESCRIPTION, Db.ParseDate(r!FROM), r!TEXT, Db.Num(r!NUMBER)}))
        h("AD_GET_PERIODSBYRANGE") = Function(q) Tbl("PERIODSBYRANGE_WP", "IDPERIOD;NAME;FROM", Db.Rows("periods", "IDRANGE", q.I("ID")).OrderBy(Function(r) CStr(r!FROM)).
            Select(Function(r) New Object() {r!IDPERIOD, r!NAME, r!FROM}), "IDRANGE=" & q.I("ID"))
        h("AD_GET_PERIODSBYRANGE_DATAANDPRICES") = Function(q) Tbl("PERIODSBYRANGE_DATAANDPRICES", "IDPERIOD_PRICE;NAME;PRICE", Db.Rows("periods", "IDRANGE", q.I("ID")).OrderBy(Function(r) CStr(r!FROM)).
            Select(Function(p) Tuple.Create(p, Calc.Latest(Db.Rows("prices", "IDPERIOD", p!IDPERIOD), "FROM", Today))).Where(Function(t) t.Item2 IsNot Nothing).
            Select(Function(t) New Object() {t.Item2!IDPERIOD_PRICE, t.Item1!NAME, Db.Num(t.Item2!PRICE)}), "IDRANGE=" & q.I("ID"))
        h("AD_GET_PERIODSBYRANGE_PRICES") = Function(q) Tbl("PERIODSBYRANGE_PRICES", "IDPRICE;IDPERIOD;NAME;FROM;PRICE", Db.Rows("periods", "IDRANGE", q.I("ID")).
            SelectMany(Function(p) Db.Rows("prices", "IDPERIOD", p!IDPERIOD).Select(Function(r) New Object() {r!IDPERIOD_PRICE, p!IDPERIOD, p!NAME, Db.ParseDate(r!FROM), Db.Num(r!PRICE)})), "IDRANGE=" & q.I("ID"))
        h("AD_GET_PERIODSBYRATE") = Function(q) Tbl("PERIODSBYRATE_WP", "IDPERIOD;NAME", RatePeriods(q.I("ID")).Select(Function(p) New Object() {p!IDPERIOD, p!NAME}), "IDRATE=" & q.I("ID"))
        h("AD_GET_PERIODSBYRATE_PRICES") = Function(q) Tbl("PERIODSBYRATE_PRICES", "IDPRICE;IDPERIOD;NAME;FROM;PRICE", RatePeriods(q.I("ID")).
            SelectMany(Function(p) Db.Rows("prices", "IDPERIOD", p!IDPERIOD).Select(Function(r) New Object() {r!IDPERIOD_PRICE, p!IDPERIOD, p!NAME, Db.ParseDate(r!FROM), Db.Num(r!PRICE)})), "IDRATE=" & q.I("ID"))
        h("AD_SET_PERIODPRICE") = Function(q)
                                      Dim r = Db.Find("prices", "IDPERIOD_PRICE", q.I("ID"))
                                      If r Is Nothing Then Return "UPDATED=0"
                                      r!PRICE = Wire.F(q.Dbl("SET_PRICE")) : Db.Save("prices")
                                      Return "UPDATED=1"
                                  End Function
        h("AD_SET_RANGEPRICE") = Function(q)
                                     Dim r = Db.Find("prices", "IDPERIOD_PRICE", q.I("SET_IDRANGEPRICE"))
                                     If r Is Nothing Then Return "SET=NOK"
                                     r!PRICE = Wire.F(q.Dbl("SET_PRICE")) : If q.Has("SET_FROM") Then r!FROM = Calc.Ymd(q.D("SET_FROM"))
                                     Db.Save("prices")
                                     Return "UPDATED=1"
                                 End Function
        h("AD_EXEC_RATEFROMTEMPLATE_NEW") = AddressOf RateFromTemplate
        h("AD_EXEC_RATE_REMOVE") = Function(q) Del(RemoveRate(q.I("EXEC_IDRATE")))
        h("AD_EXEC_DEVICERATE_LINK") = Function(q)
                                           If Db.Find("rates", "IDRATE", q.I("EXEC_IDRATE")) Is Nothing OrElse Db.Find("devices", "IDDEV", q.I("EXEC_IDDEV")) Is Nothing Then Return "EXEC=NOK"
                                           Dim id = Db.NewId("devrates", "IDRATE_DEV")
                                           Db.Add("devrates", id, q.I("EXEC_IDRATE"), q.I("EXEC_IDDEV"), Calc.Ymd(q.D("EXEC_FROM")), q.I("EXEC_IDGT_RATE"))
                                           Return Ok("EXEC", "IDRATE_DEV", id)
                                       End Function
        h("AD_EXEC_DEVICERATE_UNLINK") = Function(q) Del(Db.Remove("devrates", "IDRATE_DEV", q.I("EXEC_IDRATE_DEV")))
        h("AD_EXEC_SETPERIODSINQH") = Function(q) Ok("EXEC", "UPDATED", Db.Qh(q.I("EXEC_IDDEV")).Where(Function(r) r.T >= q.D("EXEC_FROM")).Count)
        ' ---- tariff groups ----
        h("AD_EXEC_RATESGROUP_NEW") = Function(q)
                                          If Db.Find("customers", "IDCUST", q.I("EXEC_IDCUSTOMER")) Is Nothing Then Return "EXEC=NOK"
                                          Dim id = Db.NewId("ratesgroups", "IDGT")
                                          Db.Add("ratesgroups", id, q.I("EXEC_IDCUSTOMER"), Txt(q, "EXEC_NAME"), Txt(q, "EXEC_TXT"))
                                          Return Ok("EXEC", "IDRATESGROUP", id)
                                      End Function
        h("AD_EXEC_RATESGROUP_REMOVE") = Function(q)
                                             Db.Remove("gtrates", "IDGT", q.I("EXEC_IDRATESGROUP")) : Db.Remove("gtdevices", "IDGT", q.I("EXEC_IDRATESGROUP"))
                                             Return Del(Db.Remove("ratesgroups", "IDGT", q.I("EXEC_IDRATESGROUP")))
                                         End Function
        h("AD_EXEC_RATE_IN_GT_NEW") = Function(q)
                                          If Db.Find("ratesgroups", "IDGT", q.I("EXEC_IDGT")) Is Nothing OrElse Db.Find("rates", "IDRATE", q.I("EXEC_IDRATE")) Is Nothing Then Return "EXEC=NOK"
                                          Dim id = Db.NewId("gtrates", "IDGT_RATE")
                                          Db.Add("gtrates", id, q.I("EXEC_IDGT"), q.I("EXEC_IDRATE"), Calc.Ymd(q.D("EXEC_FROM")))
                                          Return Ok("EXEC", "IDGT_RATE", id)
                                      End Function
        h("AD_EXEC_RATE_IN_GT_UNLINK") = Function(q)
                                             If Db.Find("gtrates", "IDGT_RATE", q.I("EXEC_IDGT_RATE")) IsNot Nothing Then Db.Remove("devrates", "IDGT_RATE", q.I("EXEC_IDGT_RATE"))
                                             Return Del(Db.Remove("gtrates", "IDGT_RATE", q.I("EXEC_IDGT_RATE")))
                                         End Function
        h("AD_EXEC_DEV_IN_GT_LINK") = Function(q)
                                          If Db.Find("ratesgroups", "IDGT", q.I("EXEC_IDGT")) Is Nothing OrElse Db.Find("devices", "IDDEV", q.I("EXEC_IDDEV")) Is Nothing Then Return "EXEC=NOK"
                                          Dim id = Db.NewId("gtdevices", "IDGT_DEVICE")
                                          Db.Add("gtdevices", id, q.I("EXEC_IDGT"), q.I("EXEC_IDDEV"), Calc.Ymd(q.D("EXEC_FROM")))
                                          Return Ok("EXEC", "IDGT_DEVICE", id)
                                      End Function
        h("AD_EXEC_DEV_IN_GT_UNLINK") = Function(q) Del(Db.Remove("gtdevices", "IDGT_DEVICE", q.I("EXEC_IDGT_DEVICE")))
        ' ---- PUE ----
        h("AD_GET_PUE") = Function(q) Tbl("PUE", "IDPUE;NAME;GEN;SUB;DEF", Db.Rows("pue", "IDCUST", q.I("IDCUST")).Select(Function(r) New Object() {r!IDPUE, r!NAME, r!GEN, r!SUB, r!DEF}))
        h("AD_SET_PUE") = AddressOf SetPue
        h("AD_EXEC_PUE_REMOVE") = Function(q) Del(Db.Remove("pue", "IDPUE", q.I("EXEC_IDPUE")))
        ' ---- levels and models ----
        h("AD_GET_RANGESBYGROUP") = Function(q) Tbl("RANGESBYGROUP", "IDRANGE;TO;DESC;COLOR", Db.Rows("levels", "IDGROUP", q.I("ID")).OrderBy(Function(r) Db.Num(r!TO)).
            Select(Function(r) New Object() {r!IDLEVEL, Db.Num(r!TO), r!DESC, r!COLOR}))
        h("AD_EXEC_RANGE_SAVE") = AddressOf SaveLevel
        h("AD_EXEC_RANGE_REMOVE") = Function(q) Del(Db.Remove("levels", "IDLEVEL", q.I("EXEC_IDRANGE")))
        h("AD_GET_MODELSBYGROUP") = Function(q) Tbl("MODELSBYGROUP", "IDMODEL;DEFAULTIDRANGE;DESC;MO;TU;WE;TH;FR;SA;SU", Db.Rows("models", "IDGROUP", q.I("ID")).
            Select(Function(m) New Object() {m!IDMODEL, m!DEFAULTLEVEL, m!DESC, m!MO, m!TU, m!WE, m!TH, m!FR, m!SA, m!SU}))
        h("AD_GET_MODELDETAILS") = AddressOf ModelDetails
        h("AD_SET_MODELDETAILS") = AddressOf SetModel
        h("AD_EXEC_MODEL_REMOVE") = Function(q) Del(RemoveModel(q.I("EXEC_IDMODEL")))
        h("AD_EXEC_NEWMODELBYWIZARD") = AddressOf Wizard
    End Sub

    Function SetAction(q As Req) As String
        Dim id = q.I("SET_IDACCION"), r = Db.Find("actions", "IDACTION", id)
        If r Is Nothing Then
            If id > 0 OrElse Db.Find("customers", "IDCUST", q.I("SET_IDCLIENTE")) Is Nothing Then Return "IDACCION=0"
            id = Db.NewId("actions", "IDACTION")
            r = Db.Add("actions", id, q.I("SET_IDCLIENTE"), "", "", "", "", "", "", "")
        End If
        r!DESCRIPTION = Txt(q, "SET_DESCRIPCION") : r!SMS_TO = Txt(q, "SET_SMS_DESTINO") : r!SMS_TITLE = Txt(q, "SET_SMS_TITULO") : r!SMS_MSG = Txt(q, "SET_SMS_MENSAJE")
        r!EMAIL_TO = Txt(q, "SET_EMAIL_DESTINO") : r!EMAIL_SUBJECT = Txt(q, "SET_EMAIL_ASUNTO") : r!EMAIL_MSG = Txt(q, "SET_EMAIL_MENSAJE")
        Db.Save("actions")
        Return "IDACCION=" & id
    End Function

    Function SetAdmin(q As Req) As String
        Dim s = Channel.Sess(q.I("COMMID")), u = Db.Find("users", "IDCUST", s.IdCust, "USER", s.User)
        If u Is Nothing OrElse Not s.Admin Then Return "SET=NOK"
        If q.S("SET_ADMINISTRADOR") <> "" Then u!USER = q.S("SET_ADMINISTRADOR").ToUpper : s.User = CStr(u!USER)
        If q.S("SET_CLAVE") <> "" Then u!PASS = Handlers.Xor2Plain(q.S("SET_CLAVE").Replace(":", "="))
        If q.Has("SET_DESCRIPCION") Then u!DESCRIPTION = Txt(q, "SET_DESCRIPCION")
        Db.Save("users")
        Return "SET=OK"
    End Function

    Private Function AlertOf(q As Req) As Integer
        Dim a = q.I("SET_IDALERT")
        If a = 0 AndAlso LastAlert.ContainsKey(q.I("COMMID")) Then a = LastAlert(q.I("COMMID"))
        Return If(Db.Find("alerts", "IDALERT", a) Is Nothing, 0, a)
    End Function

    Function GetAlert(q As Req) As String
        Dim rows = Db.Rows("alerts", "IDALERT", q.I("GET_IDALERT")).Select(Function(a) New Object() {a!IDALERT, a!IDGROUP, a!DESCRIPTION, Db.ParseDate(a!DATEINI), Db.ParseDate(a!DATEFIN),
            a!HOURINI, a!HOURFIN}.Concat("LMXJVSD".Select(Function(c) CObj(B(If(CStr(a!DAYS).Contains(c), 1, 0))))).Concat({a!VARIABLE, a!SECONDS, a!MAXMIN, B(a!EXCESS), Db.Num(a!VALUE), a!WAIT, a!MESSAGE, B(a!ENABLED)}).ToArray)
        Return Tbl("ALERT", "IDAlerta/Int32;IDAgrupacion/Int32;Descripcion/String;FechaInicio/DateTime;FechaFin/DateTime;HoraInicio/Int32;HoraFin/Int32;L/Boolean;M/Boolean;X/Boolean;J/Boolean;V/Boolean;S/Boolean;D/Boolean;" &
                   "Variable/String;Segundos/Int32;MaximoMinutosDeAlerta/Int32;Exceso/Boolean;ValorAlerta/Double;EsperaEntreAlertas/Int32;Mensaje/String;Activada/Boolean", rows)
    End Function

    Function SetAlert(q As Req) As String
        Dim id = q.I("SET_IDALERT"), a = Db.Find("alerts", "IDALERT", id)
        If a Is Nothing Then
            If id > 0 OrElse Db.Find("groups", "IDGROUP", q.I("SET_IDGROUP")) Is Nothing Then Return "SET=NOK"
            id = Db.NewId("alerts", "IDALERT")
            a = Db.T("alerts").Rows.Add(id, q.I("SET_IDGROUP"), "", "", "", 0, 0, "", "PAC", 0, 0, 1, 0, 0, "", 1)
            LastAlert(q.I("COMMID")) = id
        End If
        a!DESCRIPTION = Txt(q, "SET_DESCRIP") : a!DATEINI = Calc.Ymd(q.D("SET_DIAINICIO")) : a!DATEFIN = Calc.Ymd(q.D("SET_DIAFIN"))
        a!HOURINI = q.I("SET_HORAINICIO") * 100 + q.I("SET_MINUTOINICIO") : a!HOURFIN = q.I("SET_HORAFIN") * 100 + q.I("SET_MINUTOFIN")
        a!DAYS = q.S("SET_DIAS").ToUpper : a!VARIABLE = q.S("SET_VARIABLE").ToUpper : a!EXCESS = If(q.I("SET_TIPOALERTA") = 1, 1, 0)
        a!VALUE = Wire.F(q.Dbl("SET_VALORALERTA")) : a!SECONDS = q.I("SET_SEGUNDOS") : a!WAIT = q.I("SET_ESPERA") : a!MAXMIN = q.I("SET_CADUCIDAD")
        a!MESSAGE = Txt(q, "SET_MENSAJE") : a!ENABLED = If(q.I("SET_ACTIVADA") <> 0, 1, 0)
        Db.Save("alerts")
        Return Ok("SET", "IDALERT", id)
    End Function

    Function AlertHist(name As String, alerts As List(Of DataRow), q As Req) As String
        Return Tbl(name, "FECHAHORA;VARIABLE;EXCESO;VALORALERTA;IDALERTA;IDALERTAHISTORICO", alerts.SelectMany(Function(a) Queries.AlertEvents(a, q.D("GET_DATEINI"), q.D("GET_DATEFIN"))).
                   OrderBy(Function(e) CDate(e(2))).Select(Function(e) New Object() {e(2), CType(e(1), DataRow)!VARIABLE, If(CStr(CType(e(1), DataRow)!EXCESS) = "1", "True", "False"), e(3), CType(e(1), DataRow)!IDALERT, e(0)}))
    End Function

    Private Function RatePeriods(rate As Integer) As IEnumerable(Of DataRow)
        Return Db.Rows("ranges", "IDRATE", rate).SelectMany(Function(rg) Db.Rows("periods", "IDRANGE", rg!IDRANGE))
    End Function

    ''' <summary>Copies a template tariff (ranges, periods, prices from FROM) for the customer, linked to the meter when given.</summary>
    Function RateFromTemplate(q As Req) As String
        Dim t = Db.Find("rates", "IDRATE", q.I("EXEC_IDRATE_TEMPLATE")), from = Calc.Ymd(If(q.Has("EXEC_FROM"), q.D("EXEC_FROM"), Today))
        If t Is Nothing OrElse Db.Find("customers", "IDCUST", q.I("EXEC_IDCUSTOMER")) Is Nothing Then Return "EXEC=NOK"
        Dim id = Db.NewId("rates", "IDRATE"), name = Txt(q, "EXEC_NAME")
        Db.Add("rates", id, q.I("EXEC_IDCUSTOMER"), If(name = "", t!NAME, name), t!ZONE, t!WINTERSUMMER, 0)
        For Each rg In Db.Rows("ranges", "IDRATE", t!IDRATE)
            Dim rid = Db.NewId("ranges", "IDRANGE")
            Db.Add("ranges", rid, id, rg!NAME, rg!FROM, rg!MO, rg!TU, rg!WE, rg!TH, rg!FR, rg!SA, rg!SU, rg!HO)
            For Each p In Db.Rows("periods", "IDRANGE", rg!IDRANGE)
                Dim pid = Db.NewId("periods", "IDPERIOD")
                Db.Add("periods", pid, rid, p!NAME, p!FROM, p!COLOR)
                Db.Add("prices", Db.NewId("prices", "IDPERIOD_PRICE"), pid, from, Calc.PriceOf(p!IDPERIOD, Db.ParseDate(from)))
            Next
        Next
        If Db.Find("devices", "IDDEV", q.I("EXEC_IDDEV")) IsNot Nothing Then Db.Add("devrates", Db.NewId("devrates", "IDRATE_DEV"), id, q.I("EXEC_IDDEV"), from, 0)
        Return Ok("EXEC", "IDRATE", id)
    End Function

    Function RemoveRate(id As Integer) As Integer
        For Each rg In Db.Rows("ranges", "IDRATE", id)
            For Each p In Db.Rows("periods", "IDRANGE", rg!IDRANGE) : Db.Remove("prices", "IDPERIOD", p!IDPERIOD) : Next
            Db.Remove("periods", "IDRANGE", rg!IDRANGE)
        Next
        Db.Remove("ranges", "IDRATE", id) : Db.Remove("devrates", "IDRATE", id) : Db.Remove("gtrates", "IDRATE", id)
        Return Db.Remove("rates", "IDRATE", id)
    End Function

    Function SetPue(q As Req) As String
        Dim id = q.I("SET_IDPUE"), r = Db.Find("pue", "IDPUE", id), cust = q.I("SET_IDCUST")
        If r Is Nothing Then
            If id > 0 OrElse Db.Find("customers", "IDCUST", cust) Is Nothing Then Return "IDPUE=0"
            id = Db.NewId("pue", "IDPUE")
            r = Db.T("pue").Rows.Add(id, cust, "", 0, 0, 0)
        End If
        Dim def = q.S("SET_BYDEFAULT")
        If def = "1" OrElse def = "-1" OrElse def.ToUpper = "TRUE" Then
            For Each o In Db.Rows("pue", "IDCUST", r!IDCUST) : o!DEF = 0 : Next
            r!DEF = 1
        Else
            r!DEF = 0
        End If
        r!NAME = Txt(q, "SET_NAME") : r!GEN = q.I("SET_GROUP") : r!SUB = q.I("SET_SUBGROUP")
        Db.Save("pue")
        Return "IDPUE=" & id
    End Function

    Function SaveLevel(q As Req) As String
        Dim g = q.I("EXEC_IDGROUP"), id = q.I("EXEC_IDRANGE"), r = Db.Find("levels", "IDLEVEL", id)
        If r Is Nothing Then
            If id > 0 OrElse Db.Find("groups", "IDGROUP", g) Is Nothing Then Return "EXEC=NOK"
            id = Db.NewId("levels", "IDLEVEL")
            r = Db.T("levels").Rows.Add(id, g, 0, "", "")
        End If
        r!TO = Wire.F(q.Dbl("EXEC_TO")) : r!DESC = Txt(q, "EXEC_DESC") : r!COLOR = q.S("EXEC_COLOR").TrimStart("#"c)
        Db.Save("levels")
        Return Ok("EXEC", "IDRANGE", id)
    End Function

    ' ---- models ----
    Function ModelDetails(q As Req) As String
        Dim m = Db.Find("models", "IDMODEL", q.I("ID"))
        If m Is Nothing Then Return "ACTION=NACK"
        Dim g = Db.Find("groups", "IDGROUP", m!IDGROUP)
        Dim gen = Kv("IDGROUP", m!IDGROUP, "DESC", m!DESC, "GROUP", If(g Is Nothing, "", g!NAME), "DEFAULTLEVEL", m!DEFAULTLEVEL,
                     "MO", m!MO, "TU", m!TU, "WE", m!WE, "TH", m!TH, "FR", m!FR, "SA", m!SA, "SU", m!SU)
        Dim dates = Tbl("MODELDATES", "FROM;TO", Db.Rows("modeldates", "IDMODEL", m!IDMODEL).Select(Function(r) New Object() {Db.ParseDate(r!FROM), Db.ParseDate(r!TO)}))
        Dim lv = Tbl("MODELLEVELS", "LEVELID;FROM;TO;PRODUCTIVE", Db.Rows("modellevels", "IDMODEL", m!IDMODEL).Select(Function(r) New Object() {r!LEVELID, r!FROM, r!TO, r!PRODUCTIVE}))
        Return "ACTION=AD_GET_MODELDETAILS;" & gen & ";" & dates & ";" & lv & ";ENDACTION=AD_GET_MODELDETAILS"
    End Function

    ''' <summary>Records of a TABLE...= section of AD_SET_MODELDETAILS: fields split by TAB, records by DEL, after the "~".</summary>
    Private Function Section(v As String) As List(Of String())
        Dim i = v.IndexOf("~"c)
        If i < 0 Then Return New List(Of String())
        Return v.Substring(i + 1).Split(Wire.DEL(0)).Select(Function(r) r.Split(ControlChars.Tab).Where(Function(f) f.Trim <> "").ToArray).Where(Function(f) f.Length > 0).ToList
    End Function

    Private Function Hm(s As String) As String
        Dim m = Text.RegularExpressions.Regex.Matches(s, "(\d{1,2}):(\d{2})")
        If m.Count = 0 Then Return "00:00"
        Dim l = m(m.Count - 1)
        Return CInt(l.Groups(1).Value).ToString("00") & ":" & l.Groups(2).Value
    End Function

    Function SetModel(q As Req) As String
        Dim id = q.I("IDMODEL"), g = q.I("IDGROUP"), m = Db.Find("models", "IDMODEL", id)
        If m Is Nothing Then
            If id > 0 OrElse Db.Find("groups", "IDGROUP", g) Is Nothing Then Return "SET=NOK"
            id = Db.NewId("models", "IDMODEL")
            m = Db.T("models").Rows.Add(id, g, "", 0, 1, 1, 1, 1, 1, 1, 1)
        End If
        m!DESC = Txt(q, "DESC") : m!DEFAULTLEVEL = q.I("DEFAULTLEVEL")
        For Each d In {"MO", "TU", "WE", "TH", "FR", "SA", "SU"} : m(d) = If(q.I(d) <> 0, 1, 0) : Next
        Db.Save("models")
        If q.Has("TABLEMODELDATES") Then
            Db.Remove("modeldates", "IDMODEL", id)
            For Each r In Section(q.P("TABLEMODELDATES")).Where(Function(x) x.Length >= 2)
                Db.Add("modeldates", id, Calc.Ymd(Db.ParseDate(r(0))), Calc.Ymd(Db.ParseDate(r(1))))
            Next
        End If
        If q.Has("TABLEMODELLEVELS") Then
            Db.Remove("modellevels", "IDMODEL", id)
            For Each r In Section(q.P("TABLEMODELLEVELS")).Where(Function(x) x.Length >= 3)
                Dim p = If(r.Length > 3, r(3).ToUpper, "0")
                Db.Add("modellevels", id, CInt(Val(r(0))), Hm(r(1)), Hm(r(2)), If(p = "1" OrElse p = "-1" OrElse p = "TRUE", 1, 0))
            Next
        End If
        Return Ok("SET", "IDMODEL", id)
    End Function

    Function RemoveModel(id As Integer) As Integer
        Db.Remove("modeldates", "IDMODEL", id) : Db.Remove("modellevels", "IDMODEL", id) : Db.Remove("modelexcep", "IDMODEL", id) : Db.Remove("modelexcep", "NEWMODEL", id)
        Return Db.Remove("models", "IDMODEL", id)
    End Function

    Function Wizard(q As Req) As String
        Dim g = q.I("EXEC_ID"), lv = Db.Rows("levels", "IDGROUP", g).OrderBy(Function(r) Db.Num(r!TO)).ToList
        If lv.Count = 0 OrElse Db.Find("groups", "IDGROUP", g) Is Nothing Then Return "EXEC=NOK"
        Dim applyFrom = q.D("EXEC_APPLYFROM").Date
        Dim sets = WeekSets(q.I("EXEC_TYPEOFWEEK"))
        Dim ref = Calc.Days(g, q.D("EXEC_FROM"), q.D("EXEC_TO"))
        If ref.Count = 0 Then Return "EXEC=NOK"
        For Each d In Db.Rows("models", "IDGROUP", g).SelectMany(Function(m) Db.Rows("modeldates", "IDMODEL", m!IDMODEL))
            If Calc.Ymd(Db.ParseDate(d!TO)) >= Calc.Ymd(applyFrom) Then d!TO = Calc.Ymd(applyFrom.AddDays(-1))
        Next
        Db.Save("modeldates")
        For Each dset In sets
            Dim days = dset
            Dim sel = ref.Where(Function(x) days.Contains(CInt(x.T.DayOfWeek))).ToList
            If sel.Count = 0 Then Continue For
            Dim id = Db.NewId("models", "IDMODEL"), flags = Enumerable.Range(0, 7).Select(Function(i) If(days.Contains((i + 1) Mod 7), 1, 0)).ToArray
            Dim levelOf = Function(qh As Integer)
                              Dim mean = sel.Where(Function(x) x.T.Hour * 4 + x.T.Minute \ 15 = qh).Average(Function(x) x.EA)
                              Return If(lv.FirstOrDefault(Function(r) Calc.LevelTo(r) >= mean), lv.Last)
                          End Function
            Dim qls = Enumerable.Range(0, 96).Select(levelOf).ToList
            Dim letters = String.Concat(Enumerable.Range(0, 7).Where(Function(i) flags(i) = 1).Select(Function(i) "LMXJVSD"(i)))
            Db.Add("models", id, g, "Automatico " & Calc.Ymd(applyFrom) & " " & letters, lv(0)!IDLEVEL,
                   flags(0), flags(1), flags(2), flags(3), flags(4), flags(5), flags(6))
            Db.Add("modeldates", id, Calc.Ymd(applyFrom), "2099-12-31")
            Dim s = 0
            For i = 1 To 96
                If i = 96 OrElse qls(i) IsNot qls(s) Then
                    If qls(s) IsNot lv(0) Then Db.Add("modellevels", id, qls(s)!IDLEVEL, New Date(2000, 1, 1).AddMinutes(15 * s).ToString("HH:mm"), New Date(2000, 1, 1).AddMinutes(15 * (i - 1)).ToString("HH:mm"), 1)
                    s = i
                End If
            Next
        Next
        Return "EXEC=OK"
    End Function

    ''' <summary>Weekday sets (DayOfWeek numbers, Sunday = 0) of the wizard's week types.</summary>
    Private Function WeekSets(t As Integer) As List(Of Integer())
        Select Case t
            Case 2 : Return New List(Of Integer()) From {New Integer() {1, 2, 3, 4, 5}, New Integer() {6, 0}}
            Case 3 : Return New List(Of Integer()) From {New Integer() {1, 2, 3, 4, 5}, New Integer() {6}, New Integer() {0}}
            Case Else : Return New List(Of Integer()) From {New Integer() {0, 1, 2, 3, 4, 5, 6}}
        End Select
    End Function
End Module
