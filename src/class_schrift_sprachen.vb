Imports System.Windows.Forms

''' <summary>
''' Sets the captions of Form1 to German or English, renders the help page and switches the language
''' icons. It can also label DataGridView headers and button columns.
''' </summary>
Public Class class_schrift_sprachen
    Implements IDisposable

    Private elemente As New SortedList
    Private zo As New SortedList
    Private _f As Form1

    ''' <summary>
    ''' The form passed in is stored in _f, but the methods below work on the default Form1
    ''' instance.
    ''' </summary>
    Sub New(ByVal f As Form1)
        _f = f
    End Sub

    ''' <summary>
    ''' Writes German captions for every tab, group box, radio button and button, then builds the
    ''' help page. iZ is not read.
    ''' </summary>
    Public Sub setGerman(ByVal iZ As Object)
        With Form1
            .TabPage4.Text = "Verbindung"

            .Button2.Text = "Programm beenden"

            .TabPage1.Text = "Einstellungen"
            .GroupBox5.Text = "Daten mitschreiben"
            .RadioButton3.Text = "ja"
            .RadioButton4.Text = "nein"
            .GroupBox1.Text = "Pfad für das Protokoll"
            .Button1.Text = "Pfad suchen"

            .GroupBox2.Text = "Programm in die Taskleiste legen"
            .RadioButton1.Text = "ja"
            .RadioButton2.Text = "nein"

            .Button4.Text = "speichern"

            .TabPage2.Text = "Ein-/Ausgang"
            .GroupBox3.Text = "Eingang"
            .GroupBox4.Text = "Ausgang"
            .Button3.Text = "speichern"

            .TabPage3.Text = "Hilfe/Info"
            ' Assigning DocumentText makes the WebBrowser load the string as a new page.
            ' tageBisher is inserted as it is when this method runs, so the trial days shown
            ' change only when a language method is called again.
            .WB_hilfe.DocumentText = "<div style='font-family:verdana;font-size:12px'>" & _
                                    "<span style='font-family:verdana;font-size:16px;'>" & _
                                    "Hilfe/Info</span></div>" & _
                                    "<BR><div style='font-family:verdana;font-size:12px;text-align:justify'>" & _
                                    "Sie können das Programm " & _
                                    .tageBisher & _
                                    " Tage testen. Haben Sie Fragen, wenden Sie sich bitte" & _
                                    " per Email an uns (kontakt@shop.example).<BR><BR>" & _
                                    "Das Programm kostet 30.00 Euro. Sollten Sie Hilfe bei der " & _
                                    "Installation benötigen, würde dies 20.00 Euro kosten.<BR><BR>" & _
                                    "<table style='font-family:verdana;font-size:12px'>" & _
                                    "<tr><td colspan='2'>Email:kontakt@shop.example</td></tr>" & _
                                    "<tr><td>Bankverbindung:</td><td>payment@shop.example</td></tr></table></div>"
        End With
    End Sub
    ''' <summary>
    ''' This is the English counterpart of setGerman and sets exactly the same controls, so a
    ''' control added to one method belongs in the other too. iZ is not read.
    ''' </summary>
    Public Sub setUK(ByVal iZ As Object)
        With Form1
            .TabPage4.Text = "Connect"

            .Button2.Text = "Exit programm"

            .TabPage1.Text = "Config"
            .GroupBox5.Text = "data traffic save"
            .RadioButton3.Text = "yes"
            .RadioButton4.Text = "no"
            .GroupBox1.Text = "Path for protocol"
            .Button1.Text = "search path for protocol"
            .GroupBox2.Text = "Visibility"
            .RadioButton1.Text = "yes"
            .RadioButton2.Text = "no"
            .Button4.Text = "save"

            .TabPage2.Text = "Input/Output"
            .GroupBox3.Text = "Input"
            .GroupBox4.Text = "Output"
            .Button3.Text = "save"

            .TabPage3.Text = "Help/Info"
            .WB_hilfe.DocumentText = "<div style='font-family:verdana;font-size:12px'>" & _
                                    "<span style='font-family:verdana;font-size:16px;'>" & _
                                    "Help/Info</span></div>" & _
                                    "<BR><div style='font-family:verdana;font-size:12px;text-align:justify'>" & _
                                    "You can test the program " & _
                                    .tageBisher & _
                                    " Days. Have you are ask, you can send email to me.<BR><BR>" & _
                                    "The program cost 30.00 Euro. The install cost 20.00 Euro of they " & _
                                    "computer over internet.<BR><BR>" & _
                                    "<table style='font-family:verdana;font-size:12px'>" & _
                                    "<tr><td colspan='2'>Email:contact@shop.example</td></tr>" & _
                                    "<tr><td>Bank access:</td><td>payment@shop.example</td></tr></table></div>"

        End With
    End Sub


    Private Function getRTB1_german() As String
        'erster RichtextBox Information Setting

        Return ""

    End Function
    Private Function getRTB1_english()
        'erster RichtextBox Information Setting

        Return ""
    End Function
    Private Function getRTB4_german()
        Return ""
    End Function
    Private Function getRTB4_englih()
        Return ""
    End Function

    ''' <summary>
    ''' Only the exact lowercase strings "german" and "english" take effect; any other value leaves
    ''' icons, cursors and sprache unchanged. The active language's picture gets the No cursor and
    ''' the other gets Hand. Form1.sprache is also set here, and class_save_form.save stores it as
    ''' field 5.
    ''' </summary>
    Public Sub setSprachIcon(ByVal iSprache As Object)
        Try
            If iSprache = "german" Then

                With Form1
                    .pb_german.Cursor = Cursors.No
                    .pb_english.Cursor = Cursors.Hand

                    ' German active uses ImageList slots 0 and 3; English active uses 2 and 1. The
                    ' list must hold at least four images.
                    .pb_german.Image = .ImageList1.Images(0)
                    .pb_english.Image = .ImageList1.Images(3)
                    .sprache = "german"
                End With

            End If

            If iSprache = "english" Then

                With Form1
                    .pb_german.Cursor = Cursors.Hand
                    .pb_english.Cursor = Cursors.No

                    .pb_german.Image = .ImageList1.Images(2)
                    .pb_english.Image = .ImageList1.Images(1)
                    .sprache = "english"
                End With

            End If
        Catch ex As Exception
            ' Any exception, such as an ImageList with fewer than four images, is shown as a stack
            ' trace. Assignments made before it remain in place.
            MsgBox(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Keys in both lists are column indices. listeHeader sets the header texts, then each
    ''' listeButton entry fills its whole column through beschrifteButton. A key beyond the column
    ''' count throws.
    ''' </summary>
    Private Sub beschrDGV(ByVal dg As DataGridView, ByVal listeHeader As SortedList, ByVal listeButton As SortedList)
        Dim i As Integer
        For Each i In listeHeader.Keys
            dg.Columns.Item(i).HeaderText = CStr(listeHeader.Item(i))
        Next
        For Each i In listeButton.Keys
            beschrifteButton(i, dg, CStr(listeButton.Item(i)))
        Next
    End Sub
    ''' <summary>
    ''' Writes textI into column spalteI of every row from 0 to RowCount - 1.
    ''' </summary>
    Private Sub beschrifteButton(ByVal spalteI As Integer, ByVal dg As DataGridView, ByVal textI As String)
        For i As Integer = 0 To dg.RowCount - 1
            dg.Item(spalteI, i).Value = textI
        Next
    End Sub
#Region " IDisposable Support "

    ''' <summary>
    ''' Nothing is released; disposedValue only records that the first call has happened.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    ' IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    ''' <summary>
    ''' label returns the same SortedList on every call, boxed as Object, so entries a caller adds
    ''' stay in that ueb instance.
    ''' </summary>
    Public Class ueb
        Private _label As New SortedList
        Public Function label()
            Return _label
        End Function
    End Class
    Private disposedValue As Boolean = False        ' Ermittelt überflüssige Aufrufe

End Class
