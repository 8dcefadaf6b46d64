' Stand-in for the update server at Main_Frm's AdressFihUpdt: a small HTTP server on this machine.
' The program reaches it as its proxy (http_proxy=http://127.0.0.1:PORT, which Mono's web client follows)
' and gets, for each GET, the file of the same name in the folder it serves (here updatControlGearth.ini),
' else 404 Not Found.
' Usage: UpdateServer.exe PORT FOLDER
Imports System.Net
Imports System.Net.Sockets

Public Module UpdateServer
    Sub Main(args As String())
        Serve(CInt(args(0)), args(1))
    End Sub

    Public Sub Serve(port As Integer, folder As String)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                ' "GET http://host/path/name HTTP/1.1", then the headers up to an empty line
                Dim target As String = reader.ReadLine().Split(" "c)(1)
                While reader.ReadLine() <> ""
                End While
                Dim fileName As String = Path.Combine(folder, Path.GetFileName(New Uri(New Uri("http://localhost/"), target).AbsolutePath))
                Dim status As String = "200 OK"
                Dim body As Byte() = {}
                If File.Exists(fileName) Then body = File.ReadAllBytes(fileName) Else status = "404 Not Found"
                Dim head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
