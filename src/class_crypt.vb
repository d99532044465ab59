Option Explicit On
Imports System.Text
Imports System.Math
Imports System.security
Imports System.security.Cryptography
Imports System.IO
''' <summary>
''' class_crypt offers text transforms: an XOR scheme with a random key stored in the output, DES
''' through streams with an optional file copy, and a repeating-password XOR.
''' </summary>
Public Class class_crypt
    Implements IDisposable
    Private ThisPropertyValue As Integer
    Private disposed As Boolean = False
    ''' <summary>
    ''' Any modus other than "crypt" or "decrypt" returns "". mitDatei is not used on this path, and
    ''' the untyped return is Object.
    ''' </summary>
    Function crypt_decrypt(ByVal modus As String, ByVal Wort As String, ByVal mitDatei As Boolean)
        If modus = "crypt" Then
            Return Crypt(Wort)
        ElseIf modus = "decrypt" Then
            Return Decrypt(Wort)
        End If
        Return ""
    End Function
    Function Crypt(ByVal str As String) As String
        If str.Length = 0 Then
            Return ""
        End If
        Dim encrypted As String
        Try
            encrypted = System.String.Empty
            Dim charArr As Char() = str.ToCharArray()
            Dim rnd As System.Random = New System.Random()
            ' One random key from 0 to 255 is drawn per call. Each character is XORed with it and
            ' followed by "\", and the key is appended in decimal. For example, "AB" with key 1
            ' gives "@\C\1".
            Dim ran As Integer = rnd.Next(0, 256)
            Dim i As Char
            For Each i In charArr
                Dim intI As Integer = Asc(i)
                encrypted += Chr(intI Xor ran) + "\"
            Next i
            encrypted += ran.ToString()

            Return encrypted

        Catch
            Return ""
        End Try
    End Function 'Crypt

    Function Decrypt(ByVal str As String) As String
        ' Empty input, or input without any "\", returns "" before parsing.
        If (str.IndexOf("\") = -1 Or str.Length = 0) Then
            Return ""
        End If

        Dim decrypted As String
        Dim intKey As Integer
        Try
            decrypted = System.String.Empty
            ' The key is the text after the last "\". Cutting it off leaves character and "\"
            ' pairs, so stepping by 2 reads only the encoded characters. For example, "@\C\1"
            ' gives key 1, then "@" and "C", which decode to "AB". A non-numeric tail throws and
            ' returns "".
            intKey = System.Int32.Parse(str.Substring(str.LastIndexOf("\") + 1))
            str = str.Substring(0, str.LastIndexOf("\"))
            ' Jedes verschlüsselte Zeichen steht vor einem "\" und kann selbst ein "\" sein.
            For j As Integer = 0 To str.Length - 1 Step 2
                Dim intI As Integer = Asc(str(j))
                decrypted += Chr(intI Xor intKey)
            Next
            Return decrypted

        Catch
            Return ""
        End Try
    End Function 'Decrypt
    Function crypt_decrypt2(ByVal modus As String, ByVal Wort As String, ByVal mitDatei As Boolean)

        If (Not modus = "crypt" And Not modus = "decrypt") Then
            Return ""
        End If
        Try
            ' Key and IV come from the same fixed 8-character string in the system default code
            ' page, and DES requires exactly 8 bytes for each.
            Dim desProvider As DESCryptoServiceProvider = CType(DES.Create(), DESCryptoServiceProvider)
            desProvider.Key = System.Text.Encoding.Default.GetBytes("CHANGEME")
            desProvider.IV = System.Text.Encoding.Default.GetBytes("CHANGEME")
            Dim ct As ICryptoTransform = desProvider.CreateEncryptor()
            Dim ms As MemoryStream = New MemoryStream()
            Dim cs As CryptoStream = New CryptoStream(ms, ct, CryptoStreamMode.Write)

            If (modus = "crypt") Then

                Dim sw As StreamWriter = New StreamWriter(cs)
                sw.WriteLine(Wort)
                ' Closing the writer also closes the CryptoStream, which writes the final padded
                ' block, so ms.ToArray must come after Close. WriteLine puts a line break into the
                ' plaintext, and ReadLine on decryption removes it.
                sw.Close()
                ' The cipher bytes are turned into text with the default code page. Decryption
                ' turns that text back into bytes with the same encoding.
                Dim strZeichen As String = (System.Text.Encoding.Default.GetString(ms.ToArray()))
                If (mitDatei) Then
                    ' With mitDatei, the cipher text is also written to webcam_ge.ini in the
                    ' current directory. Decryption with mitDatei reads the first line of that
                    ' file instead of Wort.
                    Dim saves As StreamWriter = New StreamWriter("webcam_ge.ini")
                    saves.WriteLine(strZeichen)
                    saves.Close()
                End If
                ms = Nothing
                Return strZeichen
            End If

            If (modus = "decrypt") Then
                If (mitDatei) Then
                    Dim read As StreamReader = New StreamReader("webcam_ge.ini")
                    Wort = read.ReadLine()
                    read.Close()
                End If

                Dim ctDec As ICryptoTransform = desProvider.CreateDecryptor()
                ms = New MemoryStream(System.Text.Encoding.Default.GetBytes(Wort))
                cs = New CryptoStream(ms, ctDec, CryptoStreamMode.Read)

                Dim wrs As StreamReader = New StreamReader(cs)
                Dim klartext As String = wrs.ReadLine()
                wrs.Close()
                ms = Nothing
                Return klartext
            End If

        Catch

        End Try
        ' Reached after an invalid modus is excluded only when an exception was swallowed, so any
        ' DES or file failure returns "".
        Return ""
    End Function
    ''' <summary>
    ''' The password is first extended to the text length by repeating it, then each character is
    ''' lowered by a cycling offset from 1 to 28, and the result is XORed with the text. For
    ''' example, text "c" (99) with password "b" (98) gives 98-1=97 and 99 Xor 97=2. Where both
    ''' codes are equal, the character is kept, since the XOR would be zero.
    ''' </summary>
    Function VernamCode(ByVal sOriginal As String, _
                  ByVal sPassword As String) As String
        Dim r1 As Byte
        Dim r2 As Byte
        Dim sTMP As String
        Dim i As Long
        Dim j As Long
        If sPassword = "" Or sOriginal = "" Then
            Return ""
        Else
            VernamCode = ""
            sTMP = ""
            i = 1
            ' For example, password "ab" and text "abcde" grow the password to "ababa". A password
            ' longer than the text is left as it is, and only its first characters are used.
            For j = Len(sPassword) + 1 To Len(sOriginal)
                sPassword = sPassword & Mid(sPassword, i, 1)
                i = i + 1
                If i > Len(sPassword) Then i = 1
            Next j
            i = 1
            For j = 1 To Len(sPassword)
                sTMP = sTMP & Chr(Asc(Mid(sPassword, j, 1)) - i)
                i = i + 1
                If i = 29 Then i = 1
            Next j
            For j = 1 To Len(sOriginal)
                r1 = Asc(Mid(sOriginal, j, 1))
                r2 = Asc(Mid(sTMP, j, 1))
                If r1 = r2 Then
                    VernamCode = VernamCode & Chr(r1)
                Else
                    VernamCode = VernamCode & Chr(r1 Xor r2)
                End If
            Next j
        End If
    End Function
    ''' <summary>
    ''' Both accessors throw ObjectDisposedException once Dispose has run.
    ''' </summary>
    Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = value
        End Set
    End Property
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Call Dispose(True) - clean managed and unmanaged resources.
        Dispose(True)

        ' Prevent Garbage Collector from calling Finalize because we already called dispose.
        GC.SuppressFinalize(Me)
    End Sub
    Sub CheckIfDisposed()
        ' If this object is disposed, raise ObjectDisposedException when the user uses this object.
        If disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString, "This object has been disposed.")
        End If
    End Sub
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' If Dispose() is called from the object consumer, 
        ' Cleanup both managed and unmanaged resources.
        If Not (disposed) Then

            ' If disposing equals true, cleanup both managed and 
            ' unmanaged resources.
            If (disposing) Then
            End If

            MyBase.Finalize()
        End If

        ' Note that this is not thread safe.
        disposed = True
    End Sub
End Class
