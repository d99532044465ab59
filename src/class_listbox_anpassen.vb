Public Class class_listbox_anpassen
    Implements IDisposable

    Private anz As Integer
    Private boxWerte As SortedList
    Sub New(ByVal fO As Object)
        boxWerte = CType(fO, SortedList)
    End Sub

    ''' <summary>
    ''' Listbox erhält Werte automatisch
    ''' je nach Größe hin oder weg.
    ''' </summary>
    ''' <param name="iLB"></param>
    ''' <remarks></remarks>
    Public Sub anpassen(ByVal iLB As ListBox)
        Dim newHeight As Integer = CType(iLB.Height / iLB.ItemHeight, Integer)

        iLB.Height = newHeight * iLB.ItemHeight

        anz = newHeight - 1

        If boxWerte.Contains(iLB.Name) = False Then
            boxWerte.Add(iLB.Name, anz)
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

#Region "IDisposable Support"
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class
