' Appends timestamped lines to daily log files below a base folder. schreibeProtokoll takes the
' folder from Form1.TextBox1 and writes to a "system" subfolder, while schreibeProtokollDaten
' takes the folder as an argument and writes to "daten", with connect in the file name. Each call
' opens, appends one UTF-8 line prefixed "HH:mm:ss_" and closes the file, showing errors in a
' message box instead of throwing. legePfadAn creates every level of the TextBox1 path in turn.
Imports System.IO
Imports System.Text
Public Class class_write_protokoll
    Implements IDisposable
    Dim zeit As New DateTime
    Dim nameProtokoll As String
    Public Sub legePfadAn()
        Dim pfad As String = Form1.TextBox1.Text.Trim
        ' Masks "\\" as ".." so the split keeps a UNC prefix whole, e.g. "\\srv\share\log" splits
        ' to "..srv", "share", "log" and the first part becomes "\\srv" again.
        pfad = pfad.Replace("\\", "..")
        Dim pfadName() As String = pfad.Split("\"c)
        Dim pfadAnlegen
        pfadAnlegen = pfadName(0).Replace("..", "\\")

        Dim ordn As DirectoryInfo
        Dim i As Integer = 0
        ' Each pass creates the current prefix, then appends the next segment, so "C:\a\b" checks
        ' "C:", then "C:\a", then "C:\a\b".
        For Each p As String In pfadName
            ordn = New DirectoryInfo(pfadAnlegen)
            If Not ordn.Exists Then ordn.Create()
            i = i + 1
            If i < pfadName.Length Then
                pfadAnlegen = pfadAnlegen & "\" & pfadName(i)
            End If


        Next
    End Sub

    Public Sub schreibeProtokollDaten(ByVal inpuText As String, ByVal connect As String, ByVal pfad As String)
        Try
            Dim filePath As String = pfad
            ' An empty pfad makes Substring throw, which the catch reports.
            If filePath.Substring(filePath.Length - 1) <> "\" Then filePath = filePath + "\"
            Dim ordn As New DirectoryInfo(filePath)
            If Not ordn.Exists Then ordn.Create()
            filePath = filePath & "daten\"
            ordn = New DirectoryInfo(filePath)
            If Not ordn.Exists Then ordn.Create()
            zeit = Now

            ' Month 3 and day 5 become "03" and "05", giving one file per day and connect value.
            nameProtokoll = ordn.FullName & "port_weiterleitung_" & zeit.Year & "_" & fuelleNull2(zeit.Month) & "_" & fuelleNull2(zeit.Day) & "_" & connect & ".txt"
            ' Append creates a missing file and writes at its end.
            Dim fs As FileStream = New FileStream(nameProtokoll, FileMode.Append)
            AddText(fs, Now.Hour.ToString("00") & ":" + Now.Minute.ToString("00") & ":" + Now.Second.ToString("00") & "_" & inpuText & vbCrLf)
            fs.Close()
        Catch a As Exception
            MsgBox("Fehler bei Protokoll" & a.Message)
        End Try
    End Sub

    Public Sub schreibeProtokoll(ByVal inpuText As String)

        ' An empty path turns this logging off without a message.
        If Form1.TextBox1.Text.Trim = "" Then Exit Sub
        Dim filePath As String = Form1.TextBox1.Text.Trim
        Try
            If filePath.Substring(filePath.Length - 1) <> "\" Then filePath = filePath + "\"
            Dim ordn As New DirectoryInfo(filePath)
            If Not ordn.Exists Then ordn.Create()
            filePath = filePath & "system\"
            ordn = New DirectoryInfo(filePath)
            If Not ordn.Exists Then ordn.Create()
            zeit = Now

            ' Here the year follows "port_weiterleitung" without an underscore, unlike the daten
            ' file name.
            nameProtokoll = ordn.FullName & "port_weiterleitung" & zeit.Year & "_" & fuelleNull2(zeit.Month) & "_" & fuelleNull2(zeit.Day) & ".txt"
            Dim fs As FileStream = New FileStream(nameProtokoll, FileMode.Append)
            AddText(fs, Now.Hour.ToString("00") & ":" + Now.Minute.ToString("00") & ":" + Now.Second.ToString("00") & "_" & inpuText & vbCrLf)
            fs.Close()
        Catch a As Exception
            MsgBox("Fehler bei Protokoll" & a.Message)
        End Try
    End Sub
    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        ' The True flag only affects GetPreamble; GetBytes adds no byte-order mark, so appended
        ' lines carry none.
        Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
        fs.Write(info, 0, info.Length)
    End Sub
    ''' <summary>
    ''' Pads on the left with zeros to at least two characters: 7 gives "07", and 12 stays "12".
    ''' </summary>
    Private Function fuelleNull2(ByVal wert As String)
        Try
            Do Until wert.Length >= 2
                wert = "0" & wert
            Loop
        Catch f As Exception

        End Try

        Return wert
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Dient zur Erkennung redundanter Aufrufe.

    ''' <summary>
    ''' Holds no resources, so it only records that disposal happened.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub


    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
