Imports System.Net.Sockets
Imports System.Text
''' <summary>
''' class_check_connect keeps one TcpClient in verbindung: class_checkConnet creates and connects
''' it, vorSendung and Send write to it, and Dispose closes it. Send therefore needs an earlier call
''' to class_checkConnet, because verbindung is only created there.
''' </summary>
Public Class class_check_connect
    Implements IDisposable

    Dim verbindung As TcpClient
    ''' <summary>
    ''' Iip and Iport are untyped, so they are passed late-bound to Connect. When Connect throws,
    ''' the result is False. When it returns without Connected being set, the function still returns
    ''' the Boolean default, False.
    ''' </summary>
    Function class_checkConnet(ByVal Iip, ByVal Iport) As Boolean
        verbindung = New TcpClient()
        Try
            verbindung.Connect(Iip, Iport)
        Catch ex As Exception
            class_checkConnet = False   'nicht verbunden
        End Try

        If verbindung.Connected Then
            class_checkConnet = True
        End If
    End Function

    Sub vorSendung(ByVal inputText)
        ' CR LF is appended and the text is encoded as ASCII, where non-ASCII characters become
        ' "?". For example, "PING" goes out as 6 bytes.
        Send(System.Text.Encoding.ASCII.GetBytes(inputText & vbCrLf))
    End Sub

    Sub Send(ByVal Text() As Byte)
        SyncLock Me
            ' SyncLock on the instance serialises only the start of each write. BeginWrite has no
            ' callback, so Send returns before the bytes are written and reports no write failure.
            verbindung.GetStream.BeginWrite(Text, 0, Text.Length, Nothing, Nothing)
        End SyncLock
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' The socket is closed only when disposing is True. Because disposedValue is set
                ' afterwards, later Dispose calls skip the close.
                verbindung.Close()
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
''' <summary>
''' class_checkip asks a web service, keyed by this machine's physical address, for an IP string and
''' a trial day count. It pushes the day count to Form1 and returns whether the IP string has four
''' dot-separated parts.
''' </summary>
Public Class class_checkip
    Implements IDisposable
    Public myWebClient As New System.Net.WebClient
    Private meineip As String
    Public tageBisher As String
    Function checkip() As Boolean
        Dim zeichen As String = ""
        Dim i As Integer
        Dim mydata() As String
        Dim data
        Try

            'MAC adresse holen
            Dim dataM As String
            Using addr As New class_physical_addres(2)
                dataM = addr.getAddress()
            End Using

            data = myWebClient.DownloadData("http://www.portcheck.example/port_weiterleitung/php/incom_user.php?mac=" & dataM)

            ' Each received byte becomes one character through Chr, so the reply is read as
            ' single-byte text.
            For i = 0 To (data.length - 1)
                zeichen &= Chr(data(i))

            Next
            ' The reply is expected as "ip|days". Without a "|", meineip is still set from the
            ' first part, and reading mydata(1) throws into the empty Catch.
            mydata = zeichen.Split("|")

            meineip = mydata(0)
            tageBisher = mydata(1)
            Form1.tageBisher = tageBisher
            ' tageBisher is a string that is converted implicitly for the numeric test, and a
            ' negative value ends the trial. The message shows 33 minus the value, so -2 gives 35.
            ' End then terminates the whole application.
            If tageBisher < 0 Then
                Form1.checkIP.Enabled = False
                MsgBox("Sie haben das Programm jetzt " & (33 - tageBisher).ToString() & " Tage getestet." & vbCrLf & _
                "33 Tage ist der Testzeitraum. Bitte senden Sie " & vbCrLf & _
                 "an port_forward@portcheck.example eine Email, dann können " & vbCrLf & _
                "wir Sie als Nutzer eingetragen werden.")
                End
            End If
            ' After one successful download the WebClient is set to Nothing. A second checkip call
            ' then throws at DownloadData inside the Try and is judged on the meineip from the
            ' earlier call.
            myWebClient.Dispose()
            myWebClient = Nothing
        Catch
        End Try
        Try


            Dim ipadresse() As String = (meineip).Split(".")
            Dim countadress1 As Integer
            countadress1 = ipadresse.Length
            If countadress1 = 4 Then
                Return True
            Else
                Return False
            End If
        Catch

        End Try
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' So ermitteln Sie überflüssige Aufrufe

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
