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
End Class
