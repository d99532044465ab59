''' <summary>
''' Meldung der anz-Ereignisse von class_client, class_server2 und class_server22.
''' </summary>
Public Class class_MeineArgs
    Public meldung As String

    Sub New(ByVal meldungI As String)
        meldung = meldungI
    End Sub
End Class
