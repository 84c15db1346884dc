' Stand-in for the measuring server (GCE) that MelveNix talks to over TCP, plus the host of its WebAPI stand-in.
' Start: GceServer.exe [tcpPort=9505] [webApiPort=9580] [dataFolder=<exe folder>\data]; listens on 127.0.0.1 only.
' Every request is one line "ACTION=X;KEY=value;..."; every answer is one line ended by CRLF (ACTION=NACK when unknown).
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    Public TcpPort As Integer = 9505

    Sub Main(args As String())
        Globalization.CultureInfo.DefaultThreadCurrentCulture = Globalization.CultureInfo.InvariantCulture
        Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        Console.SetOut(New IO.StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        If args.Length > 0 Then TcpPort = CInt(args(0))
        Dim webPort As Integer = If(args.Length > 1, CInt(args(1)), 9580)
        Dim dataDir As String = If(args.Length > 2, args(2), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Db.Load(dataDir)
        Handlers.Init()
        WebApi.Start(webPort)
        Dim lst As New TcpListener(IPAddress.Loopback, TcpPort)
        lst.Start()
        Console.WriteLine("GCE stand-in on 127.0.0.1:{0}, WebAPI on http://127.0.0.1:{1}/api/, data {2}", TcpPort, webPort, dataDir)
        Dim th As New Thread(AddressOf Channel.PushLoop) With {.IsBackground = True}
        th.Start()
        Do
            Dim c As New Conn(lst.AcceptTcpClient())
            Dim t As New Thread(AddressOf c.Run) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub
End Module

''' <summary>One accepted connection: reads request lines, answers each with one line; may also get pushes.</summary>
Public Class Conn
    Private ReadOnly Cli As TcpClient
    Private ReadOnly Ns As NetworkStream
    Public Session As Integer = Channel.LastCommId  ' COMMID it belongs to: the latest login, or the COMMID it sends
    Public LastActivity As Date = Now          ' accept time or last answer
    Public Explicit As Boolean                 ' sent UENABLE_DEV / UDISABLE_DEV: the client's open connection
    Public Closed As Boolean

    Sub New(c As TcpClient)
        Cli = c : Ns = c.GetStream()
        SyncLock Channel.Conns : Channel.Conns.Add(Me) : End SyncLock
    End Sub

    Sub Run()
        Dim buf(65535) As Byte, chars(65536) As Char, acc As New Text.StringBuilder, dec = Text.Encoding.UTF8.GetDecoder()
        Try
            Do
                Dim n = Ns.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                acc.Append(chars, 0, dec.GetChars(buf, 0, n, chars, 0))
                Dim s = acc.ToString(), p = s.IndexOf(vbLf)
                Do While p >= 0
                    Dim line = s.Substring(0, p).Trim(ChrW(13), " "c)
                    s = s.Substring(p + 1) : p = s.IndexOf(vbLf)
                    If line <> "" Then Handle(line)
                Loop
                acc.Clear().Append(s)
            Loop
        Catch ex As Exception
        End Try
        Closed = True
        SyncLock Channel.Conns : Channel.Conns.Remove(Me) : End SyncLock
        Cli.Close()
    End Sub

    Private Sub Handle(line As String)
        Dim q As New Req(line)
        If q.I("COMMID") > 0 Then Session = q.I("COMMID")
        LastActivity = Now
        Select Case q.Action
            Case "UENABLE_DEV"
                Explicit = True
                Dim r As String
                SyncLock Handlers.Lock : r = Channel.Enable(Me, q) : End SyncLock
                Write(r)
            Case "UDISABLE_DEV" : Explicit = True : Channel.Disable(Me, q)
            Case Else : Write(Handlers.Dispatch(q))
        End Select
        LastActivity = Now
    End Sub

    Public Function Write(lines As String) As Boolean
        Try
            Dim b = Text.Encoding.UTF8.GetBytes(lines & vbCrLf)
            SyncLock Ns : Ns.Write(b, 0, b.Length) : End SyncLock
            Return True
        Catch ex As Exception
            Closed = True
            Return False
        End Try
    End Function
End Class

''' <summary>A parsed request line: ACTION plus its KEY=value pairs (keys upper-case, first one wins).</summary>
Public Class Req
    Public Action As String, Line As String
    Public P As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Sub New(l As String)
        Line = l
        For Each part In l.Split(";"c)
            Dim i = part.IndexOf("="c)
            Dim k = If(i < 0, part, part.Substring(0, i)).Trim.ToUpper
            If k <> "" AndAlso Not P.ContainsKey(k) Then P(k) = If(i < 0, "", part.Substring(i + 1))
        Next
        Action = S("ACTION").ToUpper
    End Sub

    Function S(k As String) As String
        Return If(P.ContainsKey(k), P(k).Trim, "")
    End Function
    Function I(k As String) As Integer
        Return CInt(Val(S(k)))
    End Function
    Function Dbl(k As String) As Double
        Return Db.Num(S(k).Replace(","c, "."c))
    End Function
    Function D(k As String) As Date
        Return Db.ParseDate(S(k))
    End Function
    Function Has(k As String) As Boolean
        Return P.ContainsKey(k)
    End Function
End Class
