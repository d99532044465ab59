Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.IO



''' <summary>
''' Runs a blocking listener on the Eingang address and port of class_werte_connect, passes what
''' arrives on to the Ausgang port through class_client and reports progress through anz. server()
''' does not return until a SocketException leaves the loop or the Eingang IP is no IP address.
''' </summary>
Public Class class_server2
    Public Event anz(ByVal sender As Object, ByVal e As class_MeineArgs)
    Dim weiterleitungThread As System.Threading.Thread
    Dim werte As class_werte_connect

    Sub New(ByVal werteI As class_werte_connect)
        werte = werteI
    End Sub


    Sub server()
        Dim Server As TcpListener = Nothing
        Try
            ' Set the listener on the local IP address 
            ' and specify the port.
            Dim Port As Int32 = werte.localPORT
            Dim IP As String = werte.localIP
            Dim localAddr As IPAddress = IPAddress.Parse(IP)
            Server = New TcpListener(localAddr, Port)
            Server.Start()

            ' In VB an upper bound of 1024 gives 1025 elements, and each Read may fill all of
            ' them.
            Dim bytes(1024) As Byte
            Dim data As String = Nothing

            ' Enter the listening loop.
            While True

                ' anz is raised on whichever thread runs server().
                RaiseEvent anz(Me, New class_MeineArgs("Waiting for a connection..."))
                RaiseEvent anz(Me, New class_MeineArgs("on " + IP + ":" + Port.ToString))

                ' Perform a blocking call to accept requests.
                ' You could also user server.AcceptSocket() here.
                Dim client As TcpClient = Server.AcceptTcpClient()
                RaiseEvent anz(Me, New class_MeineArgs("Connected! " + Now.ToString))

                ' Cleared so that text from the previous connection does not carry over.
                data = Nothing

                ' Get a stream object for reading and writing
                Dim stream As NetworkStream = client.GetStream()

                Dim i As Int32

                ' Loop to receive all the data sent by the client.
                    i = stream.Read(bytes, 0, bytes.Length)

                ' Read returns 0 once the client closes its side, which ends this connection.
                While (i <> 0)
                    ' Translate data bytes to a ASCII string.
                    data = System.Text.Encoding.ASCII.GetString(bytes, 0, i)
                    RaiseEvent anz(Me, New class_MeineArgs(data))

                    Dim msg As Byte() = System.Text.Encoding.ASCII.GetBytes(data)

                    weiterleitungThread = New System.Threading.Thread(Sub() weiterleiten(msg))
                    weiterleitungThread.Start()

                    i = stream.Read(bytes, 0, bytes.Length)
                   
                End While

                ' Shutdown and end connection
                client.Close()
            End While
        Catch ex As SocketException
            MsgBox(ex.StackTrace)
        Catch ex As FormatException
            MsgBox(ex.Message)
        Finally
            If Server IsNot Nothing Then Server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' Gibt die empfangenen Bytes über class_client an den Ausgang weiter; ein Ausgang, der die
    ''' Verbindung ablehnt, wird über anz gemeldet.
    ''' </summary>
    Private Sub weiterleiten(ByVal msg As Byte())
        Try
            Using cl As New class_client(werte.fremdPORT, msg, msg.Length)
                cl.uebertrageWerte()
            End Using
        Catch ex As SocketException
            RaiseEvent anz(Me, New class_MeineArgs("Ausgang: " & ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Stops at Anzahl bytes or at the first zero byte, whichever comes first. For example,
    ''' {72,105,0,65} with Anzahl 4 gives "Hi". Anzahl must not exceed Bytes.Length.
    ''' </summary>
    Function ByteToText(ByVal Bytes() As Byte, ByVal Anzahl As Integer) As String
        Dim sb As New StringBuilder
        Dim i As Integer
        For i = 0 To Anzahl - 1
            If Bytes(i) = 0 Then Exit For
            sb.Append(Chr(Bytes(i)))
        Next
        Return sb.ToString()
    End Function
End Class
