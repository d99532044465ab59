Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports WindowsApplication1
Imports Xunit

Public Class FensterTests
    <Fact>
    Public Sub Hauptfenster_hat_vier_Reiter_und_Steuerelemente()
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
        Assert.Equal(4, f.ImageList1.Images.Count)
        Assert.Equal("german", f.sprache)
    End Sub

    <Fact>
    Public Sub WetterClient_meldet_Text_und_Trennung()
        Dim lst As New TcpListener(IPAddress.Loopback, 0)
        lst.Start()
        Dim port As Integer = CType(lst.LocalEndpoint, IPEndPoint).Port
        Using cl As New TcpClient("127.0.0.1", port)
            Dim wc As New WetterClient(lst.AcceptTcpClient, True, "", port)
            lst.Stop()
            Dim text As String = "", erhalten As New ManualResetEvent(False), getrennt As New ManualResetEvent(False)
            AddHandler wc.TextErhalten, Sub(e)
                                            text = e.meldung
                                            erhalten.Set()
                                        End Sub
            AddHandler wc.Disconnected, Sub(e) getrennt.Set()
            cl.GetStream.Write({104, 97, 108, 108, 111}, 0, 5)
            Assert.True(erhalten.WaitOne(5000))
            Assert.Equal("hallo", text)
            cl.Close()
            Assert.True(getrennt.WaitOne(5000))
        End Using
    End Sub
End Class
