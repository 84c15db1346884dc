' Stand-in for Dart PowerTCP Sockets (commercial, not served): a small replacement over System.Net.Sockets.
' Tcp: a TCP client with a blocking read up to a delimiter and an asynchronous receive whose EndReceive is
' raised on the creating thread's message loop (its SynchronizationContext) when it has one. Text is UTF-8.
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace Dart.PowerTCP.Sockets

    Public Class Tcp
        Inherits Component

        ' EndConnect and Trace are there for the handlers: nothing connects asynchronously or traces.
        Public Event EndConnect(ByVal sender As Object, ByVal e As ExceptionEventArgs)
        Public Event EndReceive(ByVal sender As Object, ByVal e As SegmentEventArgs)
        Public Event Trace(ByVal sender As Object, ByVal e As SegmentEventArgs)

        Public Property ReceiveBufferSize As Integer = 8192
        Public Property SendBufferSize As Integer = 8192
        ' Milliseconds; 0 = no limit.
        Public Property ConnectTimeout As Integer
        Public Property SendTimeout As Integer
        Public Property ReceiveTimeout As Integer

        Private mCliente As TcpClient
        Private mContexto As SynchronizationContext
        Private mStream As TcpStream
        Private mDecodificador As Decoder

        Public Sub New()
            mContexto = SynchronizationContext.Current
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        Public ReadOnly Property Connected As Boolean
            Get
                Dim c As TcpClient = mCliente
                Return c IsNot Nothing AndAlso c.Connected
            End Get
        End Property

        Public ReadOnly Property Stream As TcpStream
            Get
                Return mStream
            End Get
        End Property

        Friend ReadOnly Property Red As NetworkStream
            Get
                If Not Connected Then Throw New SocketException(CInt(SocketError.NotConnected))
                mCliente.ReceiveTimeout = ReceiveTimeout
                Return mCliente.GetStream()
            End Get
        End Property

        Public Sub Connect(ByVal host As String, ByVal port As Integer)
            Close()
            Dim c As New TcpClient()
            c.ReceiveBufferSize = ReceiveBufferSize
            c.SendBufferSize = SendBufferSize
            If ConnectTimeout > 0 Then
                Dim r As IAsyncResult = c.BeginConnect(host, port, Nothing, Nothing)
                If Not r.AsyncWaitHandle.WaitOne(ConnectTimeout) Then
                    c.Close()
                    Throw New SocketException(CInt(SocketError.TimedOut))
                End If
                c.EndConnect(r)
            Else
                c.Connect(host, port)
            End If
            mCliente = c
            mStream = New TcpStream(Me)
            mDecodificador = Encoding.UTF8.GetDecoder()
        End Sub

        Public Sub Send(ByVal data As String)
            Dim b() As Byte = Encoding.UTF8.GetBytes(data)
            If Not Connected Then Throw New SocketException(CInt(SocketError.NotConnected))
            mCliente.SendTimeout = SendTimeout
            mCliente.GetStream().Write(b, 0, b.Length)
        End Sub

        ' Receives once into buffer; EndReceive then carries the text received or the exception.
        Public Sub BeginReceive(ByVal buffer() As Byte)
            If mContexto Is Nothing Then mContexto = SynchronizationContext.Current
            Dim c As TcpClient = mCliente
            Dim red As NetworkStream = Me.Red
            red.BeginRead(buffer, 0, buffer.Length, Sub(r) FinRecepcion(c, red, buffer, r), Nothing)
        End Sub

        Private Sub FinRecepcion(ByVal c As TcpClient, ByVal red As NetworkStream, ByVal buffer() As Byte, ByVal r As IAsyncResult)
            Dim e As SegmentEventArgs
            Try
                Dim n As Integer = red.EndRead(r)
                If n = 0 Then
                    Cerrar(c)
                    e = New SegmentEventArgs(New SocketException(CInt(SocketError.ConnectionReset)))
                Else
                    Dim ch(mDecodificador.GetCharCount(buffer, 0, n) - 1) As Char
                    mDecodificador.GetChars(buffer, 0, n, ch, 0)
                    e = New SegmentEventArgs(New String(ch))
                End If
            Catch ex As Exception
                If c IsNot mCliente Then Return ' closed here: nothing to report
                If TypeOf ex.InnerException Is SocketException Then ex = ex.InnerException
                Cerrar(c)
                e = New SegmentEventArgs(ex)
            End Try
            If mContexto Is Nothing Then
                Avisar(e)
            Else
                mContexto.Post(AddressOf Avisar, e)
            End If
        End Sub

        Private Sub Avisar(ByVal e As Object)
            RaiseEvent EndReceive(Me, DirectCast(e, SegmentEventArgs))
        End Sub

        Public Sub Close()
            Dim c As TcpClient = mCliente
            If c IsNot Nothing Then Cerrar(c)
        End Sub

        Private Sub Cerrar(ByVal c As TcpClient)
            Interlocked.CompareExchange(mCliente, Nothing, c)
            c.Close()
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' Tcp.Stream: Read(delimiter) blocks until the delimiter arrives and returns the text before it.
    Public Class TcpStream
        Private ReadOnly mTcp As Tcp
        Private ReadOnly mPendiente As New StringBuilder
        Private ReadOnly mDecodificador As Decoder = Encoding.UTF8.GetDecoder()

        Friend Sub New(ByVal tcp As Tcp)
            mTcp = tcp
        End Sub

        ' At the end of the connection it returns what came before it.
        Public Function Read(ByVal delimiter As String) As String
            Dim b(mTcp.ReceiveBufferSize - 1) As Byte
            Dim i As Integer = mPendiente.ToString.IndexOf(delimiter)
            Do While i < 0
                Dim n As Integer = mTcp.Red.Read(b, 0, b.Length)
                If n = 0 Then
                    Dim resto As String = mPendiente.ToString
                    mPendiente.Clear()
                    Return resto
                End If
                Dim ch(mDecodificador.GetCharCount(b, 0, n) - 1) As Char
                mDecodificador.GetChars(b, 0, n, ch, 0)
                mPendiente.Append(ch)
                i = mPendiente.ToString.IndexOf(delimiter)
            Loop
            Dim s As String = mPendiente.ToString(0, i)
            mPendiente.Remove(0, i + delimiter.Length)
            Return s
        End Function
    End Class

    Public Class SegmentEventArgs
        Inherits EventArgs

        Public ReadOnly Property Segment As String
        Public ReadOnly Property Exception As Exception

        Public Sub New(ByVal segment As String)
            Me.Segment = segment
        End Sub

        Public Sub New(ByVal ex As Exception)
            Exception = ex
        End Sub
    End Class

    Public Class ExceptionEventArgs
        Inherits EventArgs

        Public ReadOnly Property Exception As Exception

        Public Sub New(ByVal ex As Exception)
            Exception = ex
        End Sub
    End Class

    ' Declared on frmMain and set in its designer only; it sends nothing.
    Public Class Ping
        Inherits Component

        Public Property Editor As Ping
        Public Property SynchronizingObject As ISynchronizeInvoke

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class

End Namespace
