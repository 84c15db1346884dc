Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports MelveNix

' The two channels the client talks to its server on, against a small loopback listener.
<Collection("MelveNix")>
Public Class CanalesTcpTests

    ' Accepts one connection and serves it on a background thread; returns the port.
    Private Shared Function Escuchar(ByVal atender As Action(Of Socket)) As Integer
        ' Port 0 lets the system choose a free port, which is read back after Start, so no test
        ' depends on a fixed port.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim t As New Thread(Sub()
                                Try
                                    ' The listener accepts a single connection, and the Using
                                    ' closes that socket when the handler returns, which
                                    ' ServidorCerrado relies on to make the client see a
                                    ' disconnect.
                                    Using s As Socket = l.AcceptSocket()
                                        atender(s)
                                    End Using
                                Catch ex As Exception
                                End Try
                                ' Stopping the listener after the one connection means any later
                                ' connect to this port is refused.
                                l.Stop()
                            End Sub) With {.IsBackground = True}
        t.Start()
        Return CType(l.LocalEndpoint, IPEndPoint).Port
    End Function

    Private Shared Function LeerLinea(ByVal s As Socket) As String
        Dim sb As New StringBuilder
        Dim b(0) As Byte
        ' Reads one byte at a time until a line feed arrives or Receive returns 0 because the peer
        ' closed; each byte becomes one character, so only single-byte text comes through
        ' unchanged.
        Do While Not sb.ToString.EndsWith(vbLf) AndAlso s.Receive(b) = 1
            sb.Append(ChrW(b(0)))
        Loop
        ' Removing CR and LF leaves the bare request, for example
        ' "ACTION=GETGROUPNAME;ID=7;COMMID=3".
        Return sb.ToString.TrimEnd(ControlChars.Cr, ControlChars.Lf)
    End Function

    Private Shared Sub Enviar(ByVal s As Socket, ByVal texto As String)
        s.Send(Encoding.UTF8.GetBytes(texto))
    End Sub

    ' The main window with its persistent channel connected to a listener, receiving.
    Private Shared Sub ConectarCanalPermanente(ByVal puerto As Integer)
        NuevaVentanaPrincipal()
        fMainForm.tcpCliente.Connect("127.0.0.1", puerto)
        ' The partial-packet text is cleared so a fragment left over from an earlier test is not
        ' joined to this channel's first packet.
        ReDim COMM_Buffer(fMainForm.tcpCliente.ReceiveBufferSize - 1)
        COMM_Parte_Recibida = ""
        ' Receiving runs asynchronously off the test thread, which is why the tests poll with
        ' Esperar instead of asserting at once.
        fMainForm.tcpCliente.BeginReceive(COMM_Buffer)
    End Sub

    <Fact>
    Public Sub PeticionSincrona_DevuelveSuLineaDeRespuesta()
        Dim sPedido As String = Nothing
        ' This value is the COMMID that the request at 86 is expected to carry.
        PROP_IDComunicacion = 3
        CONEX_HOST = "127.0.0.1"
        CONEX_PUERTO_CONEXION = Escuchar(Sub(s)
                                             sPedido = LeerLinea(s)
                                             ' Two lines are sent, but the expected result at 85
                                             ' is the first name in upper case, so only the first
                                             ' reply line is used.
                                             Enviar(s, "GROUPNAME=Planta Norte" & vbCrLf & "GROUPNAME=Otra" & vbCrLf)
                                         End Sub)

        Assert.Equal("PLANTA NORTE", COMM_NombreAgrupacion(7))
        Assert.Equal("ACTION=GETGROUPNAME;ID=7;COMMID=3", sPedido)
    End Sub

    <Fact>
    Public Sub LineaEmpujada_LlegaAProcesaPaquete()
        PROP_IDComunicacion = 0
        Dim listo As New ManualResetEventSlim
        ConectarCanalPermanente(Escuchar(Sub(s)
                                             Enviar(s, "LOG=OK;COMMID=77" & vbCrLf)
                                             ' The second push is held back until the test has
                                             ' seen the first, so the two lines arrive in separate
                                             ' receptions.
                                             listo.Wait(5000)
                                             ' The next push begins with a line break.
                                             Enviar(s, vbLf & "LOG=OK;COMMID=79" & vbCrLf)
                                             ' The socket stays open so the client is not
                                             ' disconnected before it processes the second line.
                                             Thread.Sleep(2000)
                                         End Sub))
        Try
            ' Processing a packet copies its COMMID field into PROP_IDComunicacion, which makes
            ' that value the signal that the line was handled.
            Assert.True(Esperar(Function() PROP_IDComunicacion = 77))
            listo.Set()
            Assert.True(Esperar(Function() PROP_IDComunicacion = 79))
        Finally
            listo.Set()
            ' Closing the client stops the receive loop so it does not carry over into later
            ' tests.
            fMainForm.tcpCliente.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RespuestaPartidaEnDosRecepciones()
        ' Synchronous channel: the reply is read up to its line end.
        CONEX_HOST = "127.0.0.1"
        CONEX_PUERTO_CONEXION = Escuchar(Sub(s)
                                             LeerLinea(s)
                                             ' The reply is split in the middle of a field, with a
                                             ' pause, so the client gets it in two chunks.
                                             Enviar(s, "LOG=OK;CO")
                                             Thread.Sleep(300)
                                             Enviar(s, "MMID=5" & vbCrLf)
                                         End Sub)
        ' TrimEnd removes whatever line end is left on the reply.
        Assert.Equal("LOG=OK;COMMID=5", COMM_GET_Envio_SINCRONO("ACTION=CL_IAM", 0).TrimEnd())

        ' Persistent channel: the parts are joined before the packet is processed.
        PROP_IDComunicacion = 0
        Dim listo As New ManualResetEventSlim
        ConectarCanalPermanente(Escuchar(Sub(s)
                                             Enviar(s, "LOG=OK;CO")
                                             Thread.Sleep(300)
                                             Enviar(s, "MMID=78" & vbCrLf)
                                             listo.Wait(5000)
                                         End Sub))
        Try
            Assert.True(Esperar(Function() PROP_IDComunicacion = 78))
        Finally
            listo.Set()
            fMainForm.tcpCliente.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServidorCerrado()
        ' Nobody listening: a request gives an empty reply, a login is refused.
        CONEX_HOST = "127.0.0.1"
        ' With nothing listening on this port, the connection is refused.
        CONEX_PUERTO_CONEXION = Sesion.PuertoLibre()
        Assert.Equal("", COMM_GET_Envio_SINCRONO("ACTION=GETGROUPNAME;ID=7", 0))
        Assert.False(COMM_Login(10, "ADMIN", "ADMIN10"))

        ' The server closes the persistent channel: the client sees itself disconnected.
        ConectarCanalPermanente(Escuchar(Sub(s) Thread.Sleep(200)))
        ' Right after connecting the client reports Connected, and the handler closes the socket
        ' after 200 ms, so the wait at 150 sees it drop.
        Assert.True(fMainForm.tcpCliente.Connected)
        Assert.True(Esperar(Function() Not fMainForm.tcpCliente.Connected))
    End Sub

    <Fact>
    Public Sub TablasDeDispositivos_GuardanCadaCampo()
        ' DEVICESDETAILS_BYCUST: BEGIN is the start date and END the end date.
        NuevaVentanaPrincipal()
        CONEX_HOST = "127.0.0.1"
        CONEX_PUERTO_CONEXION = Escuchar(Sub(s)
                                             LeerLinea(s)
                                             ' Field names follow the table name, the row values
                                             ' follow "~", and Chr(127) comes before the ENDTABLE
                                             ' marker.
                                             Enviar(s, "TABLE=DEVICESDETAILS_BYCUST;FISCAL;IDDEV;NAME;ZONE;DEVTYPE;READTYPE;HOST;PORT;VERSION;ENABLED;SECONDS;CO2;BEGIN;END;IDCUST;CUSTOMER;CURRENCY;" &
                                                    "~;False;1;Contador;NACIONAL;GCE4;ELEC;gce.local;9600;4.1;True;5;0.25;2025-01-01;2026-06-30;10;ACME;1;" & Chr(127) & ";ENDTABLE=DEVICESDETAILS_BYCUST;ENDCOMM" & vbCrLf)
                                         End Sub)
        GET_DEVICESDETAILS_BYCUST(10)
        ' Devices are kept by their IDDEV value as a string, here "1".
        Dim d As clsDispositivosPorCliente = cllDispositivosPorCliente("1")
        Assert.Equal(#1/1/2025#, d.FechaAlta)
        ' The END value 2026-06-30 must land in FechaExpiacion, and BEGIN must land in FechaAlta.
        Assert.Equal(#6/30/2026#, d.FechaExpiacion)

        ' DEVGRP pushed with its fields by position: the zone is the twelfth.
        dtAgrupacionesAutorizadas = Nothing
        Dim listo As New ManualResetEventSlim
        ConectarCanalPermanente(Escuchar(Sub(s)
                                             ' ZONE is the twelfth field name and must fill the
                                             ' "Zona" column, here "BAJACALIFORNIASUR".
                                             Enviar(s, "TABLE=DEVGRP;IDCLIENTE;CLIENTE;IDAGRUPACION;AGRUPACION;IDDEV;DEV;FISCAL;READSECONDS;TIPOCLIENTE;IDDIVISA;TIPOLECTURA;ZONE;SRC;VERGENERACION;" &
                                                    "~;10;ACME;7;Planta;15;Contador 1;0;300;PRO;1;ELEC;BAJACALIFORNIASUR;MED;0;" & Chr(127) & ";ENDTABLE=DEVGRP" & vbCrLf)
                                             listo.Wait(5000)
                                         End Sub))
        Try
            ' The table was cleared beforehand, so a table that is no longer Nothing shows the
            ' pushed DEVGRP packet was processed.
            Assert.True(Esperar(Function() dtAgrupacionesAutorizadas IsNot Nothing))
            Assert.Equal("BAJACALIFORNIASUR", dtAgrupacionesAutorizadas.Rows(0)("Zona"))
        Finally
            listo.Set()
            fMainForm.tcpCliente.Close()
        End Try
    End Sub
End Class
