' Stand-in for the lyrics site that both programs ask for a song's lyrics, which can't be had here.
' The programs reach it as an HTTP proxy (http_proxy=http://127.0.0.1:8080), so each request
' arrives with the site's address. GET /wmplayer03/plugin/?artist=A&title=T is answered from the
' plain-text file "A - T.txt" (case ignored) in the songs folder beside this program, in the page
' form that Search_Function reads; an unknown song answers 404.
Imports System.IO
Imports System.Net
Imports System.Text

Public Module LyricsServer

    Public Sub Main(ByVal args() As String)
        Dim port As String = "8080"
        If args.Length > 0 Then port = args(0)

        ' Mono's HttpListener takes requests for any host name only with the + prefix.
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://+:" & port & "/")
        listener.Start()
        Console.WriteLine("Lyrics stand-in listening on port " & port)

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim page As String = FindPage(context.Request)
            If page Is Nothing Then
                context.Response.StatusCode = 404
            Else
                Dim body() As Byte = Encoding.UTF8.GetBytes(page)
                context.Response.ContentType = "text/html; charset=utf-8"
                context.Response.OutputStream.Write(body, 0, body.Length)
            End If
            context.Response.Close()
        Loop
    End Sub

    Private Function FindPage(ByVal request As HttpListenerRequest) As String
        If request.Url.AbsolutePath <> "/wmplayer03/plugin/" Then Return Nothing

        Dim song As String = request.QueryString("artist") & " - " & request.QueryString("title")
        Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "songs")

        For Each songFile As String In Directory.GetFiles(folder, "*.txt")
            Dim name As String = Path.GetFileNameWithoutExtension(songFile)
            If String.Equals(name, song, StringComparison.OrdinalIgnoreCase) Then
                Dim parts() As String = name.Split(New String() {" - "}, 2, StringSplitOptions.None)
                Dim page As New StringBuilder()
                page.AppendLine("<html><body>")
                page.AppendLine("<div id=""title"">").AppendLine(Escape(parts(1))).AppendLine("</div>")
                page.AppendLine("<div id=""artist"">").AppendLine(Escape(parts(0))).AppendLine("</div>")
                page.AppendLine("<div id=""lyrics"">")
                For Each line As String In File.ReadAllLines(songFile)
                    page.AppendLine(Escape(line) & "<br />")
                Next
                page.AppendLine("</div>")
                page.AppendLine("</body></html>")
                Return page.ToString()
            End If
        Next
        Return Nothing
    End Function

    Private Function Escape(ByVal text As String) As String
        Return text.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
    End Function
End Module
