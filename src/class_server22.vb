' Starts a background thread that listens on the first address "localhost" resolves to, at the
' port given to the constructor. Each accepted connection becomes a WetterClient, stored in
' ClientsListe under its ID, with its Disconnected and TextErhalten events routed through addText
' to anz. start() returns right after launching the thread, and the accept loop ends only on a
' SocketException.
Imports System.Net
Imports System.Net.Sockets


Public Class class_server22
    Dim T1 As System.Threading.Thread
    Dim Wc As WetterClient
    ''' <summary>
    ''' The constructor always overwrites this initial value.
    ''' </summary>
    Dim port As Integer = 9400
    Dim TcpList As TcpListener
    ''' <summary>
    ''' Keyed by each client's ID; SortedList.Add throws on a duplicate key.
    ''' </summary>
    Dim ClientsListe As New SortedList 'Hash-Table

    Public Event anz(ByVal e As class_MeineArgs)

    Sub New(ByVal Iport)
        port = Iport
    End Sub

    Sub start()
        Try
            T1 = New System.Threading.Thread(AddressOf AufAnfragenWarten)
            T1.Start()
            ' Raised on the caller's thread right after Start, so it can reach subscribers before
            ' the listener has bound the port.
            RaiseEvent anz(New class_MeineArgs("Server ist bereit auf PORT " & port.ToString & " ..."))
        Catch ex As SystemException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Re-wraps the message so both client events reach anz subscribers with the same argument
    ''' type.
    ''' </summary>
    Private Sub addText(ByVal e As class_MeineArgs)
        RaiseEvent anz(New class_MeineArgs(e.meldung))
    End Sub

    Private Sub AufAnfragenWarten()
        Try
            ' Takes only the first resolved entry, which may be an IPv6 or an IPv4 address
            ' depending on resolution order.
            Dim Address As IPAddress = System.Net.Dns.GetHostEntry("localhost").AddressList(0)
            MsgBox(Address.ToString)


            TcpList = New TcpListener(Address, port)
            TcpList.Start()
            ' No exit condition; events raised here run on the listener thread, not the UI thread.
            Do
                Wc = New WetterClient(TcpList.AcceptTcpClient, True, "", port)
                ClientsListe.Add(Wc.ID, Wc)
                AddHandler Wc.Disconnected, New WetterClient.DisconnectedEventHandler(AddressOf addText)
                AddHandler Wc.TextErhalten, New WetterClient.TextErhaltenEventHandler(AddressOf addText)
                RaiseEvent anz(New class_MeineArgs("Server: Neue Verbindung..."))
            Loop
        Catch ex As SocketException
            MessageBox.Show("Socker-Error: " & ex.Message)
        End Try
    End Sub

End Class
