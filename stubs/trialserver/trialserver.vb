' Stand-in for the trial server that class_checkip asks (incom_user.php?mac=...): that server
' can't be had here. It is no trial server: every request gets the caller's address and -1 days,
' "<ip>|-1", as plain text, so the program shows its trial-over message and ends.
' Start: mono trialserver.exe <port>; the program reaches it through http_proxy=http://127.0.0.1:<port>.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module trialserver
    Sub Main(ByVal args() As String)
        Dim lst As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        lst.Start()
        Console.WriteLine("trialserver auf 127.0.0.1:" & args(0))
        Do
            Using client As TcpClient = lst.AcceptTcpClient
                Dim stream As NetworkStream = client.GetStream
                Dim rd As New StreamReader(stream, Encoding.ASCII)
                Console.WriteLine(rd.ReadLine)
                ' Kopfzeilen bis zur Leerzeile überlesen
                While rd.ReadLine <> ""
                End While
                Dim antwort As String = CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString & "|-1"
                Dim bytes() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf &
                    "Content-Length: " & antwort.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & antwort)
                stream.Write(bytes, 0, bytes.Length)
            End Using
        Loop
    End Sub
End Module
