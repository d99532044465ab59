Imports System.Net.Sockets
Imports System.Text
Imports System.IO
Public Class class_client
    Implements IDisposable

    Event anz(ByVal e As class_MeineArgs)

    Dim Tc As TcpClient
    Dim ServerDaten(1024) As Byte
    Dim AnzahlDaten As Integer
    Dim ClientID As String
    Dim url As String = ""
    Dim lp As String = ""
    Dim ln As String = ""

#Region "Variablen festlegen für die variablen weiterreichung"
    Dim leseWerte As New SortedList()
    Dim ergWerte As New SortedList()
#End Region

    Dim port As Integer = 9200
    Dim msg(1024) As Byte ' mein sendeeigenarray
    Dim msg_lang As Integer
    Public Sub New(ByVal portI As Integer, ByVal msgI() As Byte, ByVal msg_langI As Integer)
        ' hier client erstellen mit adresse und port

        port = portI
        ' If nothing listens on the port, the SocketException escapes to the caller of New rather
        ' than to the handlers in uebertrageWerte.
        Tc = New TcpClient("127.0.0.1", port)

        ' mein byte array übertragen
        msg = msgI

        ' msg_lang limits how many bytes ByteToText reads, so it must not exceed the length of
        ' msg.
        msg_lang = msg_langI

    End Sub

    Sub uebertrageWerte()
        Try
            ' The client is closed right after sending, so uebertrageWerte works once per
            ' instance. Dispose closes Tc again.
            SendServer(ByteToText(msg, msg_lang))

            Tc.Close()
        Catch ex As SocketException
            MessageBox.Show(ex.Message, "Socket-Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As SystemException
            MessageBox.Show("uebertrageWerte " & ex.Message)
        End Try
    End Sub
    Private Sub SendServer(ByVal Meldung As String)
        Try
            ' StreamWriter encodes as UTF-8 by default, so a character above 127 produced by Chr
            ' goes out as two bytes. The writer is not closed, which leaves the stream open until
            ' Tc is closed.
            Dim Sw As New StreamWriter(Tc.GetStream())
            Sw.Write(Meldung)
            Sw.Flush()
        Catch ex As SystemException
            MessageBox.Show("SendServer " & ex.Message)
        End Try

    End Sub

    Public Function ByteToText(ByVal Bytes As Byte(), ByVal Anzahl As Integer) As String
        Dim Text As New StringBuilder

        ' Reading stops at the first zero byte. For example, {72,105,0,65} with Anzahl 4 gives
        ' "Hi".
        For i As Integer = 0 To Anzahl - 1
            If Bytes(i) = 0 Then Exit For
            Text.Append(Chr(Bytes(i)))
        Next
        Return Text.ToString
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
        Tc.Close()
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
