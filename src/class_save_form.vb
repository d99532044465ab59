''' <summary>
''' Saves the settings shown on Form1 to the encrypted ini file and restores them from it. save
''' joins ten values into one pipe-separated string: the two logging radio buttons, the log path,
''' the two taskbar radio buttons, the language code and four more text boxes. class_save_read then
''' encrypts that string and writes it next to the executable. load reads and decrypts the same
''' file, splits it and assigns the fields back by position. Both methods use the default Form1
''' instance and its pfad_ini, so the field order in save must match the indices in load.
''' </summary>
Public Class class_save_form
    Implements IDisposable

    Public Sub save()
        Dim text As String = ""
        With Form1

            ' Booleans concatenate as "True" or "False", which CBool in load converts back. Every
            ' field ends with "|", so splitting yields an eleventh, empty element after index 9.
            text &= .RadioButton3.Checked & "|"
            text &= .RadioButton4.Checked & "|"
            text &= .TextBox1.Text.Trim & "|"

            text &= .RadioButton1.Checked & "|"
            text &= .RadioButton2.Checked & "|"
            text &= .sprache & "|"

            text &= .TextBox2.Text.Trim & "|"
            text &= .TextBox3.Text.Trim & "|"
            text &= .TextBox4.Text.Trim & "|"
            text &= .TextBox5.Text.Trim & "|"
            'fertig
           
            Using scr As New class_save_read
                scr.schreibeIniKomplett(.pfad_ini, text)
            End Using
        End With
    End Sub

    Public Sub load()
        Dim text As String = ""
        Using scr As New class_save_read
            text = scr.leseIniKomplett(Form1.pfad_ini)
        End Using
        ' An empty result means the file does not exist yet on first start. The user is told to
        ' save the settings first, and the form stays unchanged.
        If text = "" Then
            Using cmd As New class_message_dialog
                cmd.achtung("Legen Sie zuerst die notwendigen Einstellungen fest und speichern Sie die Werte. Danach starten Sie das Programm neu.")
            End Using
            Exit Sub
        End If

        Dim list() As String = text.Split("|"c)
        With Form1
            ' A pipe typed into any text box adds a field and shifts every later index, so CBool
            ' may then get non-Boolean text.
            .RadioButton3.Checked = CBool(list(0))
            If .RadioButton3.Checked = True Then
                .GroupBox1.Enabled = True
            End If
            .RadioButton4.Checked = CBool(list(1))
            .TextBox1.Text = list(2)

            .RadioButton1.Checked = CBool(list(3))
            .RadioButton2.Checked = CBool(list(4))

            .sprache = list(5)

            .TextBox2.Text = list(6)
            .TextBox3.Text = list(7)
            .TextBox4.Text = list(8)
            .TextBox5.Text = list(9)
        End With
    End Sub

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
