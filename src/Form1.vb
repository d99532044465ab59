Imports System
Imports System.Net.Sockets

''' <summary>
''' Callback signature that carries one status string to the user interface.
''' </summary>
Public Delegate Sub DisplayInvoker(ByVal Text As String)

Public Class Form1
    Public tageBisher As String = ""
    Public sprache As String = "german"
    Public pfad_ini As String = "port_weiterleitung.ini"
    ''' <summary>
    ''' Passed to class_listbox_anpassen on load and keyed by control name; zeigeStatus reads the
    ''' ListBox1 entry as the most lines to keep, so the adjustment must run before any status is
    ''' shown.
    ''' </summary>
    Public boxWerte As New SortedList
    Private WithEvents server2 As class_server2

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Using la As New class_listbox_anpassen(boxWerte)
            la.anpassen(ListBox1)
        End Using
        Using sf As New class_save_form
            sf.load()
        End Using
        ' Runs after the saved form values are loaded, so the radio buttons and text boxes checked
        ' below hold their restored state.
        setzeSprache(sprache)
        If RadioButton1.Checked Then Me.WindowState = FormWindowState.Minimized
        checkIP.Enabled = True
        ' The forwarding server is started only when a target is entered in TextBox3.
        If TextBox3.Text <> "" Then
            Dim werte As New class_werte_connect(TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text)
            Using cc As New class_check_connect
                Dim antwort As String = " antwortet nicht"
                If cc.class_checkConnet(werte.fremdIP, werte.fremdPORT) Then antwort = " antwortet"
                zeigeStatus("Ausgang " & werte.fremdIP & ":" & werte.fremdPORT & antwort)
            End Using
            server2 = New class_server2(werte)
            Dim t As New System.Threading.Thread(AddressOf server2.server)
            ' A background thread keeps the blocking server loop off the UI thread and does not
            ' hold the process open after the form closes.
            t.IsBackground = True
            t.Start()
        End If
    End Sub

    Private Sub server2_anz(ByVal sender As Object, ByVal e As class_MeineArgs) Handles server2.anz
        ' The event may come from the server thread, so Invoke moves the call onto the UI thread
        ' that owns ListBox1.
        Me.Invoke(New DisplayInvoker(AddressOf zeigeStatus), e.meldung)
    End Sub

    ''' <summary>
    ''' Beschriftet das Fenster und die Hilfe-Seite in der gewählten Sprache.
    ''' </summary>
    Public Sub setzeSprache(ByVal iSprache As String)
        Using ss As New class_schrift_sprachen(Me)
            ss.setSprachIcon(iSprache)
            If sprache = "english" Then
                ss.setUK(Nothing)
            Else
                ss.setGerman(Nothing)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Zeigt eine Statuszeile in ListBox1 und schreibt sie ins Protokoll. Andere Threads rufen
    ''' sie über DisplayInvoker auf.
    ''' </summary>
    Public Sub zeigeStatus(ByVal text As String)
        ListBox1.Items.Add(text)
        ' Drops the oldest lines until the limit holds; with a limit of 3 and a fourth line added,
        ' index 0 is removed once. A missing key makes CInt yield 0 and empties the list.
        While ListBox1.Items.Count > CInt(boxWerte(ListBox1.Name))
            ListBox1.Items.RemoveAt(0)
        End While
        Using wp As New class_write_protokoll
            wp.schreibeProtokoll(text)
            ' Data logging happens only while RadioButton3 is selected, using the target from
            ' TextBox3 and the folder in TextBox1.
            If RadioButton3.Checked Then wp.schreibeProtokollDaten(text, TextBox3.Text, TextBox1.Text)
        End Using
    End Sub

    Private Sub checkIP_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkIP.Tick
        ' Disabling first makes the timer act as a one-shot check; the labels are then refreshed.
        checkIP.Enabled = False
        Using ci As New class_checkip
            ci.checkip()
        End Using
        setzeSprache(sprache)
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        ' Keeps the GroupBox1 settings editable only while data logging is selected.
        GroupBox1.Enabled = RadioButton3.Checked
    End Sub

    Private Sub pb_german_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_german.Click
        setzeSprache("german")
    End Sub

    Private Sub pb_english_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pb_english.Click
        setzeSprache("english")
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Using fd As New class_FolderDialog
            fd.holePfad(TextBox1)
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub speichern_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click, Button4.Click
        Using sf As New class_save_form
            sf.save()
        End Using
        ' The log folder is created only when a path is entered.
        If TextBox1.Text.Trim <> "" Then
            Using wp As New class_write_protokoll
                wp.legePfadAn()
            End Using
        End If
    End Sub
End Class
