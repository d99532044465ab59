Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports WindowsApplication1
Imports Xunit

Public Class FensterTests
    <Fact>
    Public Sub Hauptfenster_hat_vier_Reiter_und_Steuerelemente()
        ' The default form instance is shared by every test in this class, so each test sets the
        ' controls it depends on instead of assuming fresh state.
        Dim f As Form1 = Global.WindowsApplication1.My.Forms.Form1
        Dim reiter As New List(Of String)
        For Each tp As TabPage In f.TabControl1.TabPages
            reiter.Add(tp.Text)
        Next
        Assert.Equal({"Verbindung", "Einstellungen", "Ein-/Ausgang", "Hilfe/Info"}, reiter)
        Assert.Same(f.TabPage4, f.ListBox1.Parent)
        Assert.Same(f.GroupBox1, f.TextBox1.Parent)
        Assert.Same(f.GroupBox3, f.TextBox3.Parent)
        Assert.Same(f.GroupBox4, f.TextBox5.Parent)
        Assert.Same(f.TabPage3, f.WB_hilfe.Parent)
        ' The four images are the indices 0 to 3 that the language test later swaps into the flag
        ' boxes.
        Assert.Equal(4, f.ImageList1.Images.Count)
    End Sub

    <Fact>
    Public Sub WetterClient_meldet_Text_und_Trennung()
        ' Port 0 lets the OS choose a free port, which is read back from LocalEndpoint.
        Dim lst As New TcpListener(IPAddress.Loopback, 0)
        lst.Start()
        Dim port As Integer = CType(lst.LocalEndpoint, IPEndPoint).Port
        Using cl As New TcpClient("127.0.0.1", port)
            ' Passing True starts the reading thread at once; stopping the listener afterwards
            ' leaves the accepted connection open.
            Dim wc As New WetterClient(lst.AcceptTcpClient, True, "", port)
            lst.Stop()
            Dim text As String = "", erhalten As New ManualResetEvent(False), getrennt As New ManualResetEvent(False)
            ' The handlers are attached before any bytes are written at 127, so the first chunk
            ' cannot be raised before a handler exists.
            AddHandler wc.TextErhalten, Sub(e)
                                            text = e.meldung
                                            erhalten.Set()
                                        End Sub
            AddHandler wc.Disconnected, Sub(e) getrennt.Set()
            cl.GetStream.Write({104, 97, 108, 108, 111}, 0, 5)
            ' WaitOne returns False after 5000 ms, so a missing event fails the test instead of
            ' hanging it.
            Assert.True(erhalten.WaitOne(5000))
            Assert.Equal("hallo", text)
            ' Closing the client makes the server-side Read return 0, which ends the reading loop
            ' and raises Disconnected.
            cl.Close()
            Assert.True(getrennt.WaitOne(5000))
        End Using
    End Sub

    <Fact>
    Public Sub Einstellungen_kommen_nach_Speichern_zurueck()
        Dim f As Form1 = Global.WindowsApplication1.My.Forms.Form1
        ' A unique ini name keeps the test from overwriting the program's real settings file.
        f.pfad_ini = "test_" & Guid.NewGuid.ToString("N") & ".ini"
        f.RadioButton3.Checked = True
        f.TextBox1.Text = "/tmp/protokoll"
        f.RadioButton1.Checked = True
        f.sprache = "english"
        f.TextBox2.Text = "127.0.0.1"
        f.TextBox3.Text = "9401"
        f.TextBox4.Text = "127.0.0.1"
        f.TextBox5.Text = "9402"
        Using sf As New class_save_form
            sf.save()
        End Using
        Dim datei As String = Path.GetDirectoryName(Application.ExecutablePath) & "\" & f.pfad_ini
        ' The port number must not appear verbatim in the saved file.
        Assert.DoesNotContain("9401", File.ReadAllText(datei))
        ' Every saved value is changed here, so the asserts below only pass if load really
        ' restores them.
        f.RadioButton4.Checked = True
        f.RadioButton2.Checked = True
        f.sprache = "german"
        For Each tb As TextBox In {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5}
            tb.Text = ""
        Next
        Using sf As New class_save_form
            sf.load()
        End Using
        ' The file is deleted before the asserts, so a failing assert does not leave it behind.
        File.Delete(datei)
        ' GroupBox1 is expected to be enabled after loading, since RadioButton3 was saved as
        ' checked.
        Assert.True(f.RadioButton3.Checked And f.RadioButton1.Checked And f.GroupBox1.Enabled)
        Assert.Equal({"/tmp/protokoll", "english", "127.0.0.1", "9401", "127.0.0.1", "9402"},
                     {f.TextBox1.Text, f.sprache, f.TextBox2.Text, f.TextBox3.Text, f.TextBox4.Text, f.TextBox5.Text})
    End Sub

    <Fact>
    Public Sub Sprache_wechselt_Reiter_und_Flaggen()
        Dim f As Form1 = Global.WindowsApplication1.My.Forms.Form1
        ' The flags are replaced by solid-colour bitmaps, so which image a box shows can be told
        ' from one pixel colour.
        f.ImageList1.Images.Clear()
        For Each farbe As Color In {Color.Red, Color.Green, Color.Blue, Color.Yellow}
            Dim bild As New Bitmap(24, 16)
            Using g As Graphics = Graphics.FromImage(bild)
                g.Clear(farbe)
            End Using
            f.ImageList1.Images.Add(bild)
        Next
        ' Images are compared by the colour at pixel (5,5), not by reference.
        Dim farbeVon = Function(b As Image) CType(b, Bitmap).GetPixel(5, 5)
        ' In English the german box shows image 2 and the english box image 1; in German they show
        ' 0 and 3.
        f.setzeSprache("english")
        Assert.Equal({"Connect", "Config", "Input/Output", "Help/Info"}, {f.TabPage4.Text, f.TabPage1.Text, f.TabPage2.Text, f.TabPage3.Text})
        Assert.Equal(farbeVon(f.ImageList1.Images(2)), farbeVon(f.pb_german.Image))
        Assert.Equal(farbeVon(f.ImageList1.Images(1)), farbeVon(f.pb_english.Image))
        f.setzeSprache("german")
        Assert.Equal({"Verbindung", "Einstellungen", "Ein-/Ausgang", "Hilfe/Info"}, {f.TabPage4.Text, f.TabPage1.Text, f.TabPage2.Text, f.TabPage3.Text})
        Assert.Equal(farbeVon(f.ImageList1.Images(0)), farbeVon(f.pb_german.Image))
        Assert.Equal(farbeVon(f.ImageList1.Images(3)), farbeVon(f.pb_english.Image))
        ' This guards against colours that match by accident, which would let the flag asserts
        ' pass trivially.
        Assert.NotEqual(farbeVon(f.ImageList1.Images(0)), farbeVon(f.ImageList1.Images(2)))
    End Sub

    <Fact>
    Public Sub Statuszeilen_begrenzt_und_protokolliert()
        Dim f As Form1 = Global.WindowsApplication1.My.Forms.Form1
        Dim ordner As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        f.TextBox1.Text = ordner
        f.TextBox3.Text = "9401"
        f.RadioButton3.Checked = True
        ' anpassen stores the line limit for the list box in boxWerte under the box's Name, which
        ' is read at 200.
        Using la As New class_listbox_anpassen(f.boxWerte)
            la.anpassen(f.ListBox1)
        End Using
        Dim max As Integer = CInt(f.boxWerte(f.ListBox1.Name))
        ' Two lines more than the limit are written, so the list must have dropped its oldest
        ' entries.
        For i As Integer = 1 To max + 2
            f.zeigeStatus("Zeile " & i)
        Next
        Assert.Equal(max, f.ListBox1.Items.Count)
        ' The newest line sits last; with a limit of 50 the list holds 50 items and index 49 is
        ' "Zeile 52".
        Assert.Equal("Zeile " & (max + 2), f.ListBox1.Items(max - 1))
        Dim heute As String = Now.ToString("yyyy_MM_dd")
        ' Each line is logged twice, to a dated file under system and to a file under daten whose
        ' name carries the date and the TextBox3 port, in both cases after "_" and ending with
        ' CRLF.
        Assert.Contains("_Zeile 1" & vbCrLf, File.ReadAllText(Path.Combine(ordner, "system", "port_weiterleitung" & heute & ".txt")))
        Assert.Contains("_Zeile 1" & vbCrLf, File.ReadAllText(Path.Combine(ordner, "daten", "port_weiterleitung_" & heute & "_9401.txt")))
        Directory.Delete(ordner, True)
    End Sub
End Class
