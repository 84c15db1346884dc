' Stand-in for the measuring server (GCE): sessions, device links and the lines pushed on the client's open connection.
' A linked device first gets its PARAMETERS line, the LINK line and a TABLE=MEASURES of its last readings; then, at its
' reading interval (devices.tsv READSECONDS), a live "ID=..;VALUE=MEASURES" line and a TABLE=MEASURES row. The values
' come from the device's stored quarter-hours taken in turn (one per interval), stamped with the current time:
' P = 4 x EA, Q = 4 x ER, S = sqrt(P^2 + Q^2), currents S / (3 V) per phase, cost per hour = P x price.
Imports System.Threading

Public Class Session
    Public CommId, IdCust As Integer, User As String, Admin As Boolean
    Public Custs As New List(Of Integer)
    Public Links As New Dictionary(Of Integer, Date)   ' linked device -> next push
End Class

Module Channel
    Public Conns As New List(Of Conn)
    Public Sessions As New Dictionary(Of Integer, Session)
    Public LastCommId As Integer = 0

    Function Sess(id As Integer) As Session
        SyncLock Sessions
            If id = 0 Then id = LastCommId
            Return If(Sessions.ContainsKey(id), Sessions(id), Nothing)
        End SyncLock
    End Function

    ''' <summary>A session for a user; registered (with a new COMMID) for TCP logins, not for WebAPI tokens.</summary>
    Function NewSession(cust As Integer, user As DataRow, Optional register As Boolean = True) As Session
        Dim s As New Session With {.IdCust = cust, .User = user!USER, .Admin = user!ADMIN = "1"}
        For Each c In CStr(user!CUSTS).Split(","c) : s.Custs.Add(CInt(Val(c))) : Next
        If register Then
            SyncLock Sessions
                LastCommId += 1 : s.CommId = LastCommId
                Sessions(s.CommId) = s
            End SyncLock
        End If
        Return s
    End Function

    Function Secs(dev As Integer) As Integer
        Dim r = Db.Find("devices", "IDDEV", dev)
        Return If(r Is Nothing, 5, Math.Max(1, CInt(Val(r!READSECONDS))))
    End Function

    ''' <summary>UENABLE_DEV: links the device for the session and answers the LINK line.</summary>
    Function Enable(c As Conn, q As Req) As String
        Dim dev = q.I("ID"), s = Sess(c.Session)
        If s Is Nothing OrElse Db.Find("devices", "IDDEV", dev) Is Nothing Then Return "LOG=NOK"
        c.Session = s.CommId
        SyncLock s.Links : s.Links(dev) = Date.MinValue : End SyncLock
        Return String.Format("ID={0};LINK={0};MEASURESEVERYSECONDS={1}", dev, Secs(dev))
    End Function

    ''' <summary>UDISABLE_DEV: nothing more is pushed for the device; no answer.</summary>
    Sub Disable(c As Conn, q As Req)
        Dim s = Sess(c.Session)
        If s IsNot Nothing Then SyncLock s.Links : s.Links.Remove(q.I("ID")) : End SyncLock
    End Sub

    ''' <summary>Connections that get pushes: the ones that sent UENABLE_DEV/UDISABLE_DEV, or idle for 5 s (a
    ''' one-request connection is answered and closed at once, so only the client's open connection stays idle).</summary>
    Private Function Targets(s As Session) As List(Of Conn)
        SyncLock Conns
            Return Conns.Where(Function(c) Not c.Closed AndAlso c.Session = s.CommId AndAlso
                                   (c.Explicit OrElse (Now - c.LastActivity).TotalSeconds >= 5)).ToList
        End SyncLock
    End Function

    Sub PushLoop()
        Do
            Thread.Sleep(250)
            Try
                Dim all As List(Of Session)
                SyncLock Sessions : all = Sessions.Values.ToList : End SyncLock
                For Each s In all
                    Dim due As List(Of KeyValuePair(Of Integer, Date))
                    SyncLock s.Links : due = s.Links.Where(Function(k) k.Value <= Now).ToList : End SyncLock
                    If due.Count = 0 Then Continue For
                    Dim tg = Targets(s)
                    If tg.Count = 0 Then Continue For
                    For Each k In due
                        Dim dev = k.Key, sec = Secs(dev), lines As New List(Of String)
                        SyncLock Handlers.Lock
                            Dim t = Aligned(dev, Now)
                            If k.Value = Date.MinValue Then
                                lines.Add(Parameters(dev))
                                lines.Add(String.Format("ID={0};LINK={0};MEASURESEVERYSECONDS={1}", dev, sec))
                                lines.Add(MeasuresTable(dev, t.AddSeconds(-Math.Min(300, 60 * sec)), t))
                            ElseIf Db.Qh(dev).Count > 0 Then
                                lines.Add(LiveLine(dev, t))
                                lines.Add(MeasuresTable(dev, t.AddSeconds(-sec), t))
                            End If
                        End SyncLock
                        SyncLock s.Links
                            If s.Links.ContainsKey(dev) Then s.Links(dev) = Now.AddSeconds(sec)
                        End SyncLock
                        For Each c In tg : c.Write(String.Join(vbCrLf, lines)) : Next
                    Next
                Next
            Catch ex As Exception
                Console.WriteLine("push: " & ex.Message)
            End Try
        Loop
    End Sub

    ''' <summary>Instantaneous values of a device at time t, from its stored quarter-hour number t/interval (in turn).</summary>
    Function Inst(dev As Integer, t As Date) As Double()
        Dim rows = Db.Qh(dev), sec = Secs(dev)
        Dim k = CLng(Math.Floor((t - New Date(2000, 1, 1)).TotalSeconds / sec)) Mod rows.Count
        Dim r = rows(CInt(k)), vn = Db.Num(Db.Find("devices", "IDDEV", dev)!VNOM)
        Dim p = r.EA * 4, qr = r.ER * 4, s = Math.Sqrt(p * p + qr * qr), phi = If(s > 0, p / s, 1)
        Dim v = Calc.Volts(vn, k), va = v(0), vb = v(1), vc = v(2)
        Dim cost = p * Calc.Price(dev, t).Item1
        Return {p, s, qr, phi, s * 1000 / (3 * va) * 1.04, s * 1000 / (3 * vb) * 0.98, s * 1000 / (3 * vc) * 0.98, va, vb, vc, cost}
    End Function

    Function LiveLine(dev As Integer, t As Date) As String
        Dim v = Inst(dev, t)
        Return String.Format("ID={0};VALUE=MEASURES;FECHAHORA={1};PACTIVA={2};PAPARENTE={3};PREACTIVA={4};PHI={5};CFA={6};CFB={7};CFC={8};TFA={9};TFB={10};TFC={11};COSTE={12}",
                             dev, t.ToString("yyyy-MM-dd HH:mm:ss"), Wire.F(v(0)), Wire.F(v(1)), Wire.F(v(2)), Wire.F(v(3)), Wire.F(v(4)), Wire.F(v(5)), Wire.F(v(6)),
                             CInt(v(7)), CInt(v(8)), CInt(v(9)), Wire.F(v(10)))
    End Function

    ''' <summary>The reading time of a device at or before t (a multiple of its interval).</summary>
    Function Aligned(dev As Integer, t As Date) As Date
        Dim sec = Secs(dev)
        Return New Date(2000, 1, 1).AddSeconds(Math.Floor((t - New Date(2000, 1, 1)).TotalSeconds / sec) * sec)
    End Function

    ''' <summary>TABLE=MEASURES (compact framing) with one row per reading interval in (from, to].</summary>
    Function MeasuresTable(dev As Integer, from As Date, [to] As Date) As String
        Dim sec = Secs(dev), rows As New List(Of Object())
        Dim t = Aligned(dev, [to])
        Do While t > from AndAlso rows.Count < 300 AndAlso Db.Qh(dev).Count > 0
            Dim v = Inst(dev, t)
            rows.Insert(0, {t, v(0), v(1), v(2), v(3), v(4), v(5), v(6), CInt(v(7)), CInt(v(8)), CInt(v(9)), v(10)})
            t = t.AddSeconds(-sec)
        Loop
        Return Wire.Compact("MEASURES", "FECHAHORAREAL;PACTIVA;PAPARENTE;PREACTIVA;PHI;CFA;CFB;CFC;TFA;TFB;TFC;COSTE", rows, "IDDEV=" & dev)
    End Function

    Function Parameters(dev As Integer) As String
        Dim d = Db.Find("devices", "IDDEV", dev), c = Db.Find("customers", "IDCUST", d!IDCUST)
        Return String.Format("ID={0};VALUE=PARAMETERS;FECHAHORA={1};PCONTRATADA={2};MONEDA={3};UDPANT={5};COSTE={4};LREACTIVA={6};MARGENSEG={7};AVMENSUAL={8};MLCARGA={9};C1ON={10};C1OFF={11};RELAMP={12};RANGOLEDS=0-{2};3LEDS={13};RANGOKW=0-{2}",
                             dev, Now.ToString("yyyy-MM-dd HH:mm:ss"), CInt(Val(d!PCONTRATADA)), c!IDCURRENCY, Wire.F(Calc.Price(dev, Now).Item1),
                             d!UDPANT, d!LREACTIVA, d!MARGENSEG, d!AVMENSUAL, d!MLCARGA, d!C1ON, d!C1OFF, d!RELAMP, d("3LEDS"))
    End Function
End Module
