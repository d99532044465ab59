Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports WindowsApplication1
Imports Xunit

Public Class WeiterleitungTests
    ''' <summary>
    ''' Filled from the server's anz events on its own thread, so every access takes the lock.
    ''' </summary>
    Private meldungen As New List(Of String)

    Private Function freierPort() As Integer
        Dim lst As New TcpListener(IPAddress.Loopback, 0)
        lst.Start()
        freierPort = CType(lst.LocalEndpoint, IPEndPoint).Port
        lst.Stop()
    End Function

    ' Startet class_server2 wie Form1 auf einem Hintergrund-Thread und wartet, bis er lauscht.
    Private Function starteServer(ByVal ausgangPort As Integer) As Integer
        Dim eingangPort As Integer = freierPort()
        ' The arguments are the incoming host and port followed by the outgoing host and port.
        Dim server As New class_server2(New class_werte_connect("127.0.0.1", eingangPort.ToString, "127.0.0.1", ausgangPort.ToString))
        AddHandler server.anz, Sub(sender, e)
                                   SyncLock meldungen
                                       meldungen.Add(e.meldung)
                                   End SyncLock
                               End Sub
        ' The server loop runs on a background thread, so it does not keep the test process alive.
        Dim t As New Thread(AddressOf server.server)
        t.IsBackground = True
        t.Start()
        ' Connecting before this message appears could hit a port that is not yet listening.
        warteAuf("Waiting for a connection...")
        Return eingangPort
    End Function

    Private Sub warteAuf(ByVal teil As String)
        ' Polls 100 times at 50 ms, about 5 s in all; the lock is released before each sleep so
        ' the server can add messages.
        For i As Integer = 1 To 100
            SyncLock meldungen
                If meldungen.Exists(Function(m) m.Contains(teil)) Then Exit Sub
            End SyncLock
            Thread.Sleep(50)
        Next
        Assert.Fail("keine Meldung mit " & teil)
    End Sub

    Private Sub sende(ByVal port As Integer, ByVal text As String)
        Using cl As New TcpClient("127.0.0.1", port)
            ' text.Length equals the byte count because ASCII encodes one byte per character;
            ' waiting for the server's echo of the text keeps the client open until the server has
            ' read it.
            cl.GetStream.Write(Encoding.ASCII.GetBytes(text), 0, text.Length)
            warteAuf(text)
        End Using
    End Sub

    <Fact>
    Public Sub Text_vom_Eingang_kommt_am_Ausgang_an()
        Dim ausgang As New TcpListener(IPAddress.Loopback, 0)
        ausgang.Start()
        Dim eingangPort As Integer = starteServer(CType(ausgang.LocalEndpoint, IPEndPoint).Port)
        sende(eingangPort, "hallo Ausgang")
        ' The server connects to the outgoing listener only after receiving input, so the accept
        ' comes after the send.
        Using empfangen As TcpClient = ausgang.AcceptTcpClient
            Dim puffer(100) As Byte
            Dim n As Integer = empfangen.GetStream.Read(puffer, 0, puffer.Length)
            Assert.Equal("hallo Ausgang", Encoding.ASCII.GetString(puffer, 0, n))
        End Using
        ausgang.Stop()
        warteAuf("Connected! ")
    End Sub

    <Fact>
    Public Sub Abgelehnter_Ausgang_laesst_Server_weiterlaufen()
        ' A port freed just before has no listener, so the server's outgoing connection is
        ' refused.
        Dim eingangPort As Integer = starteServer(freierPort())
        sende(eingangPort, "eins")
        warteAuf("Ausgang: ")
        ' A second send that is reported again shows the server kept accepting after the refused
        ' outgoing connection.
        sende(eingangPort, "zwei")
    End Sub

    <Fact>
    Public Sub check_connect_prueft_Ausgang_und_sendet_Zeile()
        Dim ausgang As New TcpListener(IPAddress.Loopback, 0)
        ausgang.Start()
        Dim port As Integer = CType(ausgang.LocalEndpoint, IPEndPoint).Port
        Using cc As New class_check_connect
            Assert.True(cc.class_checkConnet("127.0.0.1", port))
            cc.vorSendung("Zeile")
            Using empfangen As TcpClient = ausgang.AcceptTcpClient
                Dim puffer(100) As Byte
                ' The pause lets the whole line arrive before the single Read.
                Thread.Sleep(200)
                Dim n As Integer = empfangen.GetStream.Read(puffer, 0, puffer.Length)
                ' vorSendung appends CRLF to the line it sends.
                Assert.Equal("Zeile" & vbCrLf, Encoding.ASCII.GetString(puffer, 0, n))
            End Using
        End Using
        ausgang.Stop()
        Using cc As New class_check_connect
            ' With the listener stopped, the same check must now report False.
            Assert.False(cc.class_checkConnet("127.0.0.1", port))
        End Using
    End Sub
End Class
