' Stand-in for the update server that Help > Check for update asks, whose hosts can't be reached
' here. It listens on 127.0.0.1 as an HTTP proxy (the programs' WebClient is pointed at it by the
' http_proxy variable) and answers every request for /3.0/version.txt, whatever the host, with the
' version file: major, minor, build and url lines. Anything else gets 404.
' Usage: mono UpdateServer.exe [version, default 3.0.0] [port, default 8080]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module UpdateServer

    Sub Main(ByVal args As String())
        Dim version As String() = If(args.Length > 0, args(0), "3.0.0").Split("."c)
        Dim port As Integer = If(args.Length > 1, Integer.Parse(args(1)), 8080)
        Dim body As String = "major=" & version(0) & vbLf & "minor=" & version(1) & vbLf & _
                             "build=" & version(2) & vbLf & "url=http://www.marinetrainer.example/3.0/" & vbLf
        Dim listener As New TcpListener(IPAddress.Loopback, port)

        listener.Start()
        Console.WriteLine("Serving version " & String.Join(".", version) & " on 127.0.0.1:" & port)
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim request As String = reader.ReadLine()
                Do While reader.ReadLine() <> ""
                Loop
                Dim target As String = If(request, "").Split(" "c).ElementAtOrDefault(1)
                Dim found As Boolean = target IsNot Nothing AndAlso target.EndsWith("/3.0/version.txt")
                Dim content As Byte() = Encoding.ASCII.GetBytes(If(found, body, "not found" & vbLf))
                Dim head As Byte() = Encoding.ASCII.GetBytes(If(found, "HTTP/1.1 200 OK", "HTTP/1.1 404 Not Found") & vbCrLf & _
                    "Content-Type: text/plain" & vbCrLf & "Content-Length: " & content.Length & vbCrLf & _
                    "Connection: close" & vbCrLf & vbCrLf)
                Console.WriteLine(request & " -> " & If(found, "200", "404"))
                stream.Write(head, 0, head.Length)
                stream.Write(content, 0, content.Length)
            End Using
        Loop
    End Sub

End Module
