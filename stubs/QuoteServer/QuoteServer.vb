' Stand-in for the quote feed server hq.sinajs.cn, which can't be reached here. It listens on
' 127.0.0.1 on the port given as its first argument; the program reaches it unchanged through
' http_proxy. For list=<code> it answers var hq_str_<code>="<fields>"; with the fields that
' quotes.txt beside it holds for that code ("" for a code it lacks), and every answer carries a
' Date header with this machine's time. It closes the connection after each answer and says so in
' Proxy-Connection too, the header a client that reached it as a proxy reads.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module QuoteServer
    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Answer(client.GetStream())
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Sub Answer(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        ' The request line is "GET http://hq.sinajs.cn/list=<code> HTTP/1.1"; the headers are skipped.
        Dim target As String = reader.ReadLine().Split(" "c)(1)
        Do While reader.ReadLine() <> ""
        Loop
        Dim i As Integer = target.IndexOf("list=")
        Dim code As String = If(i < 0, "", target.Substring(i + 5))
        Dim body() As Byte = Encoding.UTF8.GetBytes("var hq_str_" & code & "=""" & Fields(code) & """;" & vbLf)
        Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf &
            "Date: " & DateTime.UtcNow.ToString("r") & vbCrLf &
            "Content-Type: text/plain; charset=utf-8" & vbCrLf &
            "Content-Length: " & body.Length & vbCrLf &
            "Connection: close" & vbCrLf &
            "Proxy-Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    ' quotes.txt is read again on every request, one share a line: <code>=<fields in the feed's order>.
    Private Function Fields(ByVal code As String) As String
        Dim file As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location), "quotes.txt")
        For Each line As String In IO.File.ReadAllLines(file, Encoding.UTF8)
            If code <> "" AndAlso line.StartsWith(code & "=") Then Return line.Substring(code.Length + 1)
        Next
        Return ""
    End Function
End Module
