' Stand-in for the two web sites the program names: the search site www.google.co.jp and the hall
' site www.p-world.co.jp. It listens on 127.0.0.1 only, at the port given as its argument, and is
' reached as an HTTP proxy through the http_proxy setting, so the program's URLs stay as they are.
' /search?...&q=p-world+WORDS on the search site gives a UTF-8 results page linking every stored
' hall page (data/**/*.htm) whose text holds all the words; a page of the hall site is the file
' under data/ named by its path (a query's '?' read as '_'), sent in Shift_JIS; anything else is 404.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions

Module Program
    Private ReadOnly data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    Sub Main(ByVal args() As String)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Serve(client.GetStream())
            End Using
        Loop
    End Sub

    ' One proxied request: "GET http://host/path HTTP/1.1", headers, no body (or nothing at all).
    Private Sub Serve(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim line As String = reader.ReadLine()
        If line Is Nothing Then
            Return
        End If
        Dim url As New Uri(line.Split(" "c)(1))
        Do While reader.ReadLine() <> ""
        Loop
        Dim status As String = "200 OK"
        Dim charset As String = "Shift_JIS"
        Dim body() As Byte = {}
        Dim page As String = Path.Combine(data, url.AbsolutePath.TrimStart("/"c) & url.Query.Replace("?", "_"))
        If url.Host = "www.google.co.jp" AndAlso url.AbsolutePath = "/search" Then
            charset = "UTF-8"
            body = Encoding.UTF8.GetBytes(Results(url.Query))
        ElseIf url.Host = "www.p-world.co.jp" AndAlso File.Exists(page) Then
            body = Encoding.GetEncoding("shift_jis").GetBytes(File.ReadAllText(page))
        Else
            status = "404 Not Found"
        End If
        Dim head As String = String.Format("HTTP/1.1 {0}{1}Content-Type: text/html; charset={2}{1}Content-Length: {3}{1}Connection: close{1}{1}", status, vbCrLf, charset, body.Length)
        stream.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub

    ' The results page for the words after "p-world" in q.
    Private Function Results(ByVal query As String) As String
        Dim q As String = Regex.Match(query, "[?&]q=([^&]*)").Groups(1).Value
        Dim words() As String = Uri.UnescapeDataString(q.Replace("+", " ")).Split({" "c, "　"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim sb As New StringBuilder("<html><head><meta charset=""utf-8""><title>検索結果</title></head><body>")
        sb.Append("<a href=""http://www.google.co.jp/"">Google</a>")
        For Each hall As String In Directory.GetFiles(data, "*.htm", SearchOption.AllDirectories)
            Dim text As String = File.ReadAllText(hall)
            If words.Where(Function(w) w <> "p-world").All(Function(w) text.Contains(w)) Then
                Dim link As String = "http://www.p-world.co.jp/" & hall.Substring(data.Length + 1).Replace("\", "/")
                sb.AppendFormat("<p><a href=""{0}"">{1}</a></p>", link, Regex.Match(text, "<title>(.*?)</title>").Groups(1).Value)
            End If
        Next
        sb.Append("<a href=""/search?q=p-world&amp;start=10"">次へ</a></body></html>")
        Return sb.ToString()
    End Function
End Module
