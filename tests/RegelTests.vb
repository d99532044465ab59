Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports WindowsApplication1
Imports Xunit

Public Class RegelTests
    <Fact>
    Public Sub Vernam_Passwortdatei_und_checkPerPASS()
        Dim datei As String = Path.GetTempFileName
        Using scr As New class_save_read
            scr.schreibeIniK_Crypt(datei, "geheim")
            ' The stored content must differ from the plain password.
            Assert.NotEqual("geheim", File.ReadAllText(datei))
            Assert.Equal("geheim", scr.leseIniK_Crypt(datei))
            Assert.True(scr.checkPerPASS(datei, "geheim"))
            Assert.False(scr.checkPerPASS(datei, "falsch"))
            File.Delete(datei)
            ' With the file gone the check returns False instead of throwing, even for an empty
            ' password.
            Assert.False(scr.checkPerPASS(datei, ""))
        End Using
    End Sub

    <Fact>
    Public Sub checkPerAPOP_prueft_MD5_aus_Zeitstempel_und_Passwort()
        Dim datei As String = Path.GetTempFileName
        Dim zeitStempel As String = "<1234.5678@localhost>"
        Dim erwartet As New StringBuilder
        ' The expected value is the lowercase hex MD5 of the timestamp followed directly by the
        ' password.
        For Each b As Byte In MD5.Create.ComputeHash(Encoding.ASCII.GetBytes(zeitStempel & "geheim"))
            erwartet.Append(b.ToString("x2"))
        Next
        Using scr As New class_save_read
            scr.schreibeIniK_Crypt(datei, "geheim")
            Assert.True(scr.checkPerAPOP(zeitStempel, datei, erwartet.ToString))
            ' A different timestamp yields a different digest, so the same response must be
            ' rejected.
            Assert.False(scr.checkPerAPOP("<1>", datei, erwartet.ToString))
            File.Delete(datei)
            Assert.False(scr.checkPerAPOP(zeitStempel, datei, erwartet.ToString))
        End Using
    End Sub

    <Fact>
    Public Sub Crypt_und_Decrypt()
        Using cr As New class_crypt
            Dim c As String = cr.crypt_decrypt("crypt", "hi", False)
            ' The key is read from the text after the last backslash.
            Dim k As Integer = CInt(c.Substring(c.LastIndexOf("\") + 1))
            ' The output format is each character XORed with key k, the parts joined by
            ' backslashes, and k appended last.
            Assert.Equal(Chr(104 Xor k) & "\" & Chr(105 Xor k) & "\" & k, c)
            ' Decrypting with a fixed key of 7 checks the reverse direction without depending on a
            ' random key.
            Assert.Equal("hi", cr.crypt_decrypt("decrypt", Chr(104 Xor 7) & "\" & Chr(105 Xor 7) & "\7", False))
            Assert.Equal("a", cr.Decrypt("\\61"))
            ' Input without any backslash decrypts to an empty string.
            Assert.Equal("", cr.Decrypt("ohne Trenner"))
        End Using
    End Sub

    <Fact>
    Public Sub crypt_decrypt2_DES_hin_und_zurueck()
        Using cr As New class_crypt
            Dim c As String = cr.crypt_decrypt2("crypt", "hallo Welt", False)
            Assert.NotEqual("hallo Welt", c)
            Assert.Equal("hallo Welt", cr.crypt_decrypt2("decrypt", c, False))
            ' Any mode other than "crypt" or "decrypt" returns an empty string.
            Assert.Equal("", cr.crypt_decrypt2("anders", "hallo Welt", False))
        End Using
    End Sub
End Class
