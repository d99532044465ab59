Imports System

Public Class class_message_dialog
    Implements IDisposable
    Private disposed As Boolean = False

    ''' <summary>
    ''' The DialogResult is converted to Integer, so callers compare it with 6 for Yes or 7 for No.
    ''' An empty question exits without a value and returns the default 0.
    ''' </summary>
    Public Function frage_ja_nein(ByVal anfrage As String) As Integer
        If anfrage = "" Then Exit Function
        Return MessageBox.Show(anfrage, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
    ''' <summary>
    ''' No return type is declared, so the DialogResult comes back boxed as Object. CStr turns a
    ''' Nothing argument into an empty message.
    ''' </summary>
    Public Function info(ByVal text As Object)
        Return MessageBox.Show(CStr(text), "", MessageBoxButtons.OK, MessageBoxIcon.Question)
    End Function
    Public Sub achtung(ByVal info As Object)
        MessageBox.Show(CStr(info), "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    Private ThisPropertyValue As Integer

    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = value
        End Set
    End Property
#Region " IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub
    ''' <summary>
    ''' Throws ObjectDisposedException, naming the runtime type, once Dispose has run. ThisProperty
    ''' calls it on every get and set.
    ''' </summary>
    Public Sub CheckIfDisposed()
        If disposed = True Then
            Throw New System.ObjectDisposedException(Me.GetType.ToString, "This object has been disposed.")
        End If
    End Sub

    ''' <summary>
    ''' disposed is set after the first call, so later calls skip the body and MyBase.Finalize runs
    ''' on that first pass only.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If disposed = False Then
            If disposing Then

            End If
            MyBase.Finalize()
        End If
        disposed = True
    End Sub

#End Region


End Class
