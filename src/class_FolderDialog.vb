Imports System.IO

Public Class class_FolderDialog
    Implements IDisposable
    '***************************************
    '* Purpose : Let the user pick a folder and write it into a textbox
    '*
    '***************************************
    '* Returns :
    '***************************************
    '* Inputs  : TextBox  - textbox object to get path
    '*
    '*           Note: textbox - must contain path so the search
    '*           path be set
    '***************************************
    Public Sub holePfad(ByVal tb As System.Windows.Forms.TextBox)

        Dim dlg As FolderBrowserDialog = New FolderBrowserDialog()
        Dim result As DialogResult

        'set current path
        If tb.Text <> "" Then
            dlg.SelectedPath = tb.Text
        End If

        'show folder browser window
        result = dlg.ShowDialog()

        If result = DialogResult.OK Then
            Dim iPfad As String = dlg.SelectedPath


            Try

                If iPfad = "C:\" Or iPfad.IndexOf("C:\Windows") > -1 Then
                    MsgBox("Bitte wählen Sie ein anderes Verzeichnis." & vbNewLine &
                           "Root C:\ und Verzeichnisse unter C:\Windows" & vbNewLine &
                           "sind aus Sicherheitsgründen nicht erlaubt.")
                Else
                    tb.Text = iPfad
                End If


            Catch ex As Exception
                MessageBox.Show("An error occurred while attempting to " & _
                    "load the file. The error is:" & System.Environment.NewLine _
                    & ex.ToString() & Environment.NewLine)
            End Try
        End If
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
