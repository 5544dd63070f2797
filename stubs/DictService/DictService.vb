' Stand-in for the dictionary service at dict.cn, which is not reachable here. It listens on
' 127.0.0.1 only (port 8377, or the first argument); the program reaches it through http_proxy.
' For ws.php?utf8=true&q=<word> it answers XML whose first row has an audio address made from the
' word; a query without a word gets no audio.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Security
Imports System.Text

Module DictService
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8377)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                Dim requestLine As String = reader.ReadLine()   'GET http://dict.cn/ws.php?utf8=true&q=hello HTTP/1.1
                If String.IsNullOrEmpty(requestLine) Then Continue Do
                Do While reader.ReadLine() <> ""
                Loop
                Dim target As String = requestLine.Split(" "c)(1)
                Dim q As Integer = target.IndexOf("&q=")
                Dim word As String = If(q < 0, "", Uri.UnescapeDataString(target.Substring(q + 3)).Trim())
                Dim xml As String = "<?xml version=""1.0"" encoding=""UTF-8""?><dict><key>" & SecurityElement.Escape(word) & "</key>"
                If word <> "" Then xml &= "<audio>http://127.0.0.1:" & port & "/audio/" & Uri.EscapeDataString(word) & ".mp3</audio>"
                Dim body() As Byte = Encoding.UTF8.GetBytes(xml & "</dict>")
                Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
