Imports System.IO
Imports System.IO.Path
Imports System.Security.Cryptography
Imports System.Text

Public Class class_save_read
    Implements IDisposable
    ''' <summary>
    ''' This key goes to class_crypt.VernamCode on every encrypted write and read. Reading applies
    ''' the same call with the same key to the file contents, so a round trip relies on that call
    ''' undoing itself.
    ''' </summary>
    Private vorgabe_password As String = "hallo"
    Public Function schreibeIniKomplett(ByVal nameIni As String, ByVal inpuText As String) As Boolean
        ' nameIni is resolved against the executable's folder. schreibeIniK and schreibeIniK_Crypt
        ' instead use the name as given.
        Dim str As String = GetDirectoryName(Application.ExecutablePath) & "\" & nameIni
        Try
            Dim crpt As String = ""
            Using cr As New class_crypt
                crpt = cr.VernamCode(inpuText, vorgabe_password)
            End Using
            ' File.Create truncates an existing file, so each save replaces the whole content.
            Using fs As FileStream = File.Create(str)

                AddText(fs, crpt)
            End Using
        Catch ex As Exception
            ' Any failure while encrypting or writing is shown with its stack trace and turned
            ' into False. The caller learns of it only through the return value.
            MsgBox("Fehler schreibe schreibeIniKomplett " & ex.StackTrace)
            Return False
        End Try

        Return True
    End Function
    Public Sub schreibeIniK(ByVal nameIni As String, ByVal inpuText As String)
        Using fs As FileStream = File.Create(nameIni)
            AddText(fs, inpuText)
        End Using
    End Sub
    Public Sub schreibeIniK_Crypt(ByVal nameIni As String, ByVal inpuText As String)
        Dim txtC As String = ""
        Using cr As New class_crypt
            txtC = cr.VernamCode(inpuText, vorgabe_password)
        End Using
        Using fs As FileStream = File.Create(nameIni)
            AddText(fs, txtC)
        End Using
    End Sub
    ''' <summary>
    ''' The text is written as UTF-8; GetBytes emits no byte-order mark, so only the text bytes
    ''' reach the file. Exceptions are caught and ignored. fs.Dispose closes the stream here, and
    ''' the caller's Using disposes it a second time, which FileStream allows.
    ''' </summary>
    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        Try
            Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
            fs.Write(info, 0, info.Length)
            fs.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A missing file returns an empty string, which class_save_form.load treats as first start;
    ''' otherwise the whole file is decrypted. No return type is declared, so the text comes back as
    ''' Object.
    ''' </summary>
    Public Function leseIniKomplett(ByVal nameIni As String)

        Dim str As String = GetDirectoryName(Application.ExecutablePath) & "\" & nameIni
        Dim testeFile As System.IO.FileInfo = New System.IO.FileInfo(str)

        If testeFile.Exists = False Then
            'erste aufruf
            Return ""
        End If
        Dim txt As String = ""
        Using fs As New FileStream(str, FileMode.Open)
            ' StreamReader detects a byte-order mark or falls back to UTF-8, which matches the
            ' bytes AddText writes.
            Using rd As New StreamReader(fs)
                Using cr As New class_crypt
                    txt = cr.VernamCode(rd.ReadToEnd, vorgabe_password)
                End Using
            End Using
        End Using
        Return txt
    End Function
    ''' <summary>
    ''' Works like leseIniKomplett, but nameIni is used as given rather than joined to the
    ''' executable's folder.
    ''' </summary>
    Public Function leseIniK_Crypt(ByVal nameIni As String) As String
        Dim testeFile As System.IO.FileInfo = New System.IO.FileInfo(nameIni)

        If testeFile.Exists = False Then
            'erste aufruf
            Return ""
        End If
        Dim txt As String = ""
        Using fs As New FileStream(nameIni, FileMode.Open)
            Using rd As New StreamReader(fs)
                Using cr As New class_crypt
                    txt = cr.VernamCode(rd.ReadToEnd, vorgabe_password)
                End Using
            End Using
        End Using
        Return txt
    End Function
    Public Function leseIniK(ByVal nameIni As String)
        Dim txt As String = ""
        ' OpenOrCreate makes an empty file when the path is missing, so the result is an empty
        ' string and the empty file stays behind.
        Using fs As New FileStream(nameIni, FileMode.OpenOrCreate)
            Using rd As New StreamReader(fs)
                txt = rd.ReadToEnd
            End Using
        End Using
        Return txt
    End Function
    ''' <summary>
    ''' The stored password is read from the encrypted file at inputPfad. A stored value that is
    ''' empty or only whitespace always fails; otherwise the trimmed stored value must equal the
    ''' plain-text input.
    ''' </summary>
    Public Function checkPerPASS(ByVal inputPfad As Object, ByVal inputPassKlartext As Object) As Boolean
        Dim passwort As String = leseIniK_Crypt(CStr(inputPfad))
        If passwort.Trim = "" Then
            Return False
        End If
        If passwort.Trim = inputPassKlartext Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The timestamp text is put in front of the stored password, and that string is hashed with
    ''' MD5. The lowercase hex digest must equal inputPassMD5. Unlike checkPerPASS, the stored
    ''' password is not trimmed here, so a trailing space changes the hash.
    ''' </summary>
    Public Function checkPerAPOP(ByVal zeitStempel As Object, ByVal inputPfad As Object, ByVal inputPassMD5 As Object) As Boolean
        Dim passwort As String = leseIniK_Crypt(CStr(inputPfad))
        If passwort = "" Then
            Return False
        End If
        Dim str As String = zeitStempel & passwort
        'gibt MD5 verschlüsselten String
        If StringToHash(str).ToLower = inputPassMD5 Then
            Return True
        End If
        Return False
    End Function
    Private Function StringToHash(ByVal sSourcedata As Object) As String

        Dim arrHash As Byte()
        ' ASCII encoding turns every non-ASCII character into "?" before hashing.
        Dim arrbytSourceText As [Byte]() = System.Text.Encoding.ASCII.GetBytes(sSourcedata)
        'Hash-Algorithmus erstellen
        Dim hash As New MD5CryptoServiceProvider()

        'Array mit Hashwerten erstellen
        arrHash = hash.ComputeHash(arrbytSourceText)
        'Mit Hilfe der eigenen Funktion und einer StringBuilder() das Hash-Array
        'in einen String übergeben und zurückgeben
        Return ByteArrayToString(arrHash)

    End Function
    Private Function ByteArrayToString(ByVal arrInput As Byte()) As String

        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            ' "X2" gives two uppercase hex digits per byte, so the 16-byte MD5 becomes 32
            ' characters. checkPerAPOP lowercases them before comparing.
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString()

    End Function
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
