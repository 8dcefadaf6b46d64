' Pairs a TCP listener with the connection list passed in at construction, plus a settable cancel
' flag.
Imports System.Net.Sockets

Public Class MonitorInfo
    Public Property Cancel As Boolean
    Public ReadOnly Property Connections As List(Of ConnectionInfo)
    Public ReadOnly Property Listener As TcpListener
    Public Sub New(ByVal tcpListener As TcpListener, ByVal connectionInfoList As List(Of ConnectionInfo))
        Me._Listener = tcpListener
        Me._Connections = connectionInfoList
    End Sub
End Class
