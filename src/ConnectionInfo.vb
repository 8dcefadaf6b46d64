Imports System.Net.Sockets
Imports System.Collections.Concurrent

Public Class ConnectionInfo
    Private _Monitor As MonitorInfo
    Private _Buffer(1023) As Byte
    Public ReadOnly Property Client As TcpClient
    Public ReadOnly Property DataQueue As New ConcurrentQueue(Of Byte)

    Public Sub New(ByVal monitor As MonitorInfo)
        Me._Monitor = monitor
    End Sub

    Public Sub AcceptClient(ByVal result As IAsyncResult)
        Me._Client = _Monitor.Listener.EndAcceptTcpClient(result)
    End Sub

    Public Sub AwaitData()
        Client.GetStream.BeginRead(_Buffer, 0, _Buffer.Length, AddressOf DoReadData, Nothing)
    End Sub

    Private Sub DoReadData(ByVal result As IAsyncResult)
        Try
            Dim count As Integer = Client.GetStream.EndRead(result)
            ' Queue what was received, byte by byte, then wait for more
            For index As Integer = 0 To count - 1
                DataQueue.Enqueue(_Buffer(index))
            Next
            If count > 0 Then
                AwaitData()
                Return
            End If
        Catch ex As Exception
        End Try
        ' The phone closed its side or the server stopped: Client.Connected turns False and the monitor drops it
        Client.Client?.Close()
    End Sub
End Class
