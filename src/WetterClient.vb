Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Eine angenommene Verbindung von class_server22: liest auf einem eigenen Thread, was der
''' Client sendet, und meldet es mit TextErhalten; Disconnected, wenn der Client trennt.
''' </summary>
Public Class WetterClient
    ''' <summary>
    ''' Raised on the reading thread, never on the thread that created the object, so handlers that
    ''' touch UI state must marshal back themselves.
    ''' </summary>
    Public Event Disconnected(ByVal e As class_MeineArgs)
    Public Event TextErhalten(ByVal e As class_MeineArgs)

    Dim Tc As TcpClient
    ''' <summary>
    ''' A new GUID is made for each instance, so every accepted connection gets its own ID; it also
    ''' appears in the Disconnected message.
    ''' </summary>
    Dim ClientID As String = Guid.NewGuid.ToString

    Public Sub New(ByVal TcI As TcpClient, ByVal lesenStarten As Boolean, ByVal urlI As String, ByVal portI As Integer)
        Tc = TcI
        ' With lesenStarten False no thread reads the stream, so neither TextErhalten nor
        ' Disconnected is ever raised.
        If lesenStarten Then
            Dim T1 As New System.Threading.Thread(AddressOf lesen)
            T1.IsBackground = True
            T1.Start()
        End If
    End Sub

    Public ReadOnly Property ID As String
        Get
            Return ClientID
        End Get
    End Property

    Private Sub lesen()
        ' A VB array bound of 1024 gives 1025 bytes; each Read fills at most that many.
        Dim ServerDaten(1024) As Byte
        Dim AnzahlDaten As Integer
        Try
            AnzahlDaten = Tc.GetStream.Read(ServerDaten, 0, ServerDaten.Length)
            ' Read returns 0 only when the peer has closed its side, which ends the loop; each
            ' chunk read becomes one TextErhalten, so one sent message may arrive split over
            ' several events.
            While AnzahlDaten <> 0
                RaiseEvent TextErhalten(New class_MeineArgs(Encoding.ASCII.GetString(ServerDaten, 0, AnzahlDaten)))
                AnzahlDaten = Tc.GetStream.Read(ServerDaten, 0, ServerDaten.Length)
            End While
        Catch ex As System.IO.IOException
        End Try
        ' Closing runs after a normal end and after a swallowed IOException, so Disconnected is
        ' raised in both cases.
        Tc.Close()
        RaiseEvent Disconnected(New class_MeineArgs("Client " & ClientID & " getrennt"))
    End Sub
End Class
