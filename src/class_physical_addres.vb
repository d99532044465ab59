Imports System.Net.NetworkInformation

Public Class class_physical_addres
    Implements IDisposable

    Private disposed As Boolean = False
    ''' <summary>
    ''' The constructor only seeds ThisProperty; getAddress does not read it.
    ''' </summary>
    Sub New(ByVal SomeValue As Integer)
        ThisPropertyValue = SomeValue
    End Sub


    ''' <summary>
    ''' Gibt die Physikalische Adresse des Netzwerkadapters zurück.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getAddress() As String
        ' Adapters are checked in the order the system reports them, whatever their operational
        ' status. The first one whose type is neither Loopback nor Tunnel decides the result.
        For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()

            With adapter
                ' Physikalische Adresse der Netzwerkkarte ausgeben, darf nicht LOOPBACK oder TUNNEL sein
                If (.NetworkInterfaceType <> NetworkInterfaceType.Loopback) AndAlso (.NetworkInterfaceType <> NetworkInterfaceType.Tunnel) Then

                    ' PhysicalAddress.ToString gives the bytes as hex without separators, so a
                    ' six-byte MAC yields twelve characters. An adapter without a hardware address
                    ' yields an empty string.
                    Return .GetPhysicalAddress.ToString
                End If
            End With
        Next
        ' This is reached only when there are no adapters or every adapter is loopback or tunnel.
        Return ""
    End Function

    Private ThisPropertyValue As Integer

    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()
            Return ThisPropertyValue
        End Get
        Set(ByVal Value As Integer)
            CheckIfDisposed()
            ThisPropertyValue = Value
        End Set
    End Property
#Region "   IDisposable Support "

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub
    ''' <summary>
    ''' Throws once Dispose has set disposed; both property accessors call this before touching the
    ''' value.
    ''' </summary>
    Public Sub CheckIfDisposed()
        If disposed = True Then
            Throw New System.ObjectDisposedException(Me.GetType.ToString, "This object has been disposed.")
        End If
    End Sub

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
