Imports System
Imports System.Net.Sockets

''' <summary>
''' Callback signature that carries one status string to the user interface.
''' </summary>
Public Delegate Sub DisplayInvoker(ByVal Text As String)
