' Stand-in for Clue Manager's update server (updates.example): serves the files of a folder
' over HTTP on this machine (127.0.0.1 only). It is a test helper, not part of Clue Manager.
' Usage: mono UpdateServer.exe FOLDER PORT   (then run the program with http_proxy=http://127.0.0.1:PORT)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program
    Sub Main(args As String())
        If args.Length <> 2 Then
            Console.Error.WriteLine("Usage: UpdateServer.exe FOLDER PORT")
            Environment.Exit(2)
        End If
        Dim root As String = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, Integer.Parse(args(1)))
        listener.Start()
        Console.WriteLine("Serving " & root & " on http://127.0.0.1:" & args(1) & "/")
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Dim stream As NetworkStream = client.GetStream()
                    stream.ReadTimeout = 10000
                    HandleRequest(stream, root)
                Catch ex As Exception
                    Console.Error.WriteLine("Error: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub HandleRequest(stream As NetworkStream, root As String)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        Do While reader.ReadLine() <> "" ' skip the headers; a GET has no body
        Loop
        Console.WriteLine(requestLine)
        ' Proxy-style "GET http://host/path HTTP/1.1" or plain "GET /path HTTP/1.1".
        Dim urlPath As String = New Uri(New Uri("http://localhost"), requestLine.Split(" "c)(1)).AbsolutePath
        Dim fullPath As String = Path.Combine(root, Uri.UnescapeDataString(urlPath).TrimStart("/"c))
        If File.Exists(fullPath) Then
            Send(stream, "200 OK", File.ReadAllBytes(fullPath))
        Else
            Send(stream, "404 Not Found", Nothing)
        End If
    End Sub

    Private Sub Send(stream As NetworkStream, status As String, body As Byte())
        If body Is Nothing Then body = Encoding.ASCII.GetBytes(status & vbCrLf)
        Dim head As String = "HTTP/1.1 " & status & vbCrLf &
            "Content-Type: " & If(status.StartsWith("200"), "application/octet-stream", "text/plain") & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf &
            "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub
End Module
