' Stand-in for the update server www.updates.example, which can't be had here. The program
' reaches it as its HTTP proxy (http_proxy=http://127.0.0.1:PORT): it serves the files under
' the given folder by their path for that host only, and answers 404 for any other host or path.
' Start: mono UpdateServer.exe PORT FOLDER
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module UpdateServer
    Const UpdateHost As String = "www.updates.example"

    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Update server stand-in on http://127.0.0.1:" & args(0) & ", serving " & args(1))
        Serve(listener, args(1))
    End Sub

    ' Answers one request a connection, for as long as the listener runs.
    Public Sub Serve(listener As TcpListener, folder As String)
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim target = reader.ReadLine().Split(" "c)(1)
                Do While reader.ReadLine() <> ""
                Loop
                Dim address As Uri = Nothing
                Dim file As String = Nothing
                If Uri.TryCreate(target, UriKind.Absolute, address) AndAlso address.Host = UpdateHost Then
                    file = Path.Combine(folder, address.AbsolutePath.TrimStart("/"c))
                End If
                Dim found = file IsNot Nothing AndAlso IO.File.Exists(file)
                Dim body = If(found, IO.File.ReadAllBytes(file), Encoding.ASCII.GetBytes("Not found"))
                Dim head = Encoding.ASCII.GetBytes("HTTP/1.1 " & If(found, "200 OK", "404 Not Found") & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
