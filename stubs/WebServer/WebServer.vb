' A stand-in, not a real server: it answers for every web server that the two programs talk to
' (the sample torrent websites, the updates and upload servers, the feed-search back-end), which
' these machines do not have. It listens on 127.0.0.1 and is reached as an HTTP proxy, so the
' programs reach it through http_proxy with their own addresses. It answers from the data files
' in its folder: sites.txt, torrents.txt and version.txt; it writes counts.txt and uploads/.
'
' Usage: WebServer.exe PORT [FOLDER]   (FOLDER holds the data files, the current one by default)
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Web

Public Module WebServer

    Private folder As String
    Private ReadOnly fileLock As New Object

    Public Sub Main(ByVal args As String())
        folder = If(args.Length > 1, args(1), ".")
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Answering as a proxy on 127.0.0.1:" & args(0) & " from " & Path.GetFullPath(folder))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    ''' <summary>Reads one request, "GET http://host/path?query HTTP/1.1" as a proxy gets it, and answers it.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim first As String = reader.ReadLine()
            If first Is Nothing Then Return
            Dim requestLine() As String = first.Split(" "c)
            Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Dim line As String = reader.ReadLine()
            While line <> ""
                headers(line.Substring(0, line.IndexOf(":"))) = line.Substring(line.IndexOf(":") + 1).Trim()
                line = reader.ReadLine()
            End While
            If headers.ContainsKey("Expect") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            Dim body(If(headers.ContainsKey("Content-Length"), CInt(headers("Content-Length")), 0) - 1) As Char
            Dim read As Integer = 0
            While read < body.Length
                read += reader.Read(body, read, body.Length - read)
            End While
            Dim sent As Dictionary(Of String, String) = CookiesOf(If(headers.ContainsKey("Cookie"), headers("Cookie"), ""))

            Dim status As String = "200 OK"
            Dim type As String = "text/html"
            Dim answer() As Byte
            Try
                Dim url As New Uri(requestLine(1))
                answer = Route(url, HttpUtility.ParseQueryString(url.Query), sent, New String(body), type)
                If answer Is Nothing Then
                    status = "404 Not Found"
                    answer = Encoding.UTF8.GetBytes("<html><body>Not found</body></html>")
                End If
            Catch ex As Exception
                status = "500 Internal Server Error"
                answer = Encoding.UTF8.GetBytes(ex.Message)
            End Try
            Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf & "Content-Length: " & answer.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(answer, 0, answer.Length)
        End Using
    End Sub

    Private Sub Send(ByVal stream As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>The answer for one address, or Nothing where no server of that host has the path.</summary>
    Private Function Route(ByVal url As Uri, ByVal query As Specialized.NameValueCollection, ByVal sent As Dictionary(Of String, String), ByVal body As String, ByRef type As String) As Byte()
        Dim path As String = url.AbsolutePath
        Select Case url.Host
            Case "updates.example"
                If path = "/version.txt" Then
                    type = "text/plain"
                    Return Encoding.UTF8.GetBytes(File.ReadAllText(IO.Path.Combine(folder, "version.txt")).Trim())
                ElseIf path = "/count.php" Then
                    Return Encoding.UTF8.GetBytes(CountQuery(query("query")).ToString())
                End If
            Case "upload.example"
                If path = "/def.php" Then
                    StoreUpload(HttpUtility.ParseQueryString(body))
                    Return Encoding.UTF8.GetBytes("OK")
                End If
            Case "www.feedsearch.example"
                type = "text/xml"
                If path = "/websites.php" AndAlso query("list") = "all" Then
                    Dim xml As New StringBuilder("<Websites>")
                    For Each site As String() In Rows("sites.txt")
                        xml.Append("<Website>" & Element("Name", site(1)) & Element("URL", "http://" & site(0) & "/") & "</Website>")
                    Next
                    Return Encoding.UTF8.GetBytes(xml.Append("</Websites>").ToString())
                ElseIf path = "/back-end.php" Then
                    Dim host As String = New Uri(query("w")).Host
                    Dim xml As New StringBuilder("<Torrents>")
                    For Each t As String() In Found(host, query("q"))
                        xml.Append("<Torrent>" & Element("Name", t(2)) & Element("Size", t(3)) & Element("Seeders", t(4)) & Element("Leechers", t(5)) & _
                                   Element("Category", t(6)) & Element("Website", Site(host)(1)) & Element("URL", "http://" & host & "/get/" & t(1)) & "</Torrent>")
                    Next
                    Return Encoding.UTF8.GetBytes(xml.Append("</Torrents>").ToString())
                End If
            Case Else
                Dim s As String() = Site(url.Host)
                If s Is Nothing Then Return Nothing
                If s(2) <> "-" AndAlso Not CookiesOf(s(2)).All(Function(c) sent.ContainsKey(c.Key) AndAlso sent(c.Key) = c.Value) Then
                    Return Encoding.UTF8.GetBytes("<html><body><h1>" & s(1) & "</h1><p>Please log in to see this page.</p></body></html>")
                End If
                If path = "/search.php" Then
                    Dim html As New StringBuilder("<html><head><title>" & s(1) & "</title></head><body>" & vbLf & "<table class=""results"">" & vbLf & _
                                                  "<tr><th>Category</th><th>Name</th><th>Size</th><th>Seeders</th><th>Leechers</th></tr>" & vbLf)
                    For Each t As String() In Found(url.Host, query("q"))
                        html.Append(vbTab & "<tr><td class=""cat"">" & HttpUtility.HtmlEncode(t(6)) & "</td><td class=""name""><a href=""/details/" & t(1) & """>" & _
                                    HttpUtility.HtmlEncode(t(2)) & "</a></td><td>" & t(3).Replace(" ", "&nbsp;") & "</td><td>" & t(4) & "</td><td>" & t(5) & "</td></tr>" & vbLf)
                    Next
                    Return Encoding.UTF8.GetBytes(html.Append("</table>" & vbLf & "</body></html>").ToString())
                ElseIf path.StartsWith("/get/") Then
                    Dim t As String() = Rows("torrents.txt").FirstOrDefault(Function(r) r(0) = url.Host AndAlso r(1) = path.Substring(5))
                    If t Is Nothing Then Return Nothing
                    type = "application/x-bittorrent"
                    Return TorrentFile(url.Host, t)
                End If
        End Select
        Return Nothing
    End Function

    ''' <summary>The lines of a data file split at tabs, leaving out comments and blank lines.</summary>
    Private Function Rows(ByVal name As String) As List(Of String())
        Return File.ReadAllLines(Path.Combine(folder, name)).Where(Function(l) l.Trim() <> "" AndAlso Not l.StartsWith("#")).Select(Function(l) l.Split(vbTab(0))).ToList()
    End Function

    ''' <summary>The cookies of a Cookie header, or of an account in sites.txt: "uid=4021; pass=48fc".</summary>
    Private Function CookiesOf(ByVal header As String) As Dictionary(Of String, String)
        Return header.Split(";"c).Where(Function(c) c.Contains("=")).ToDictionary(Function(c) c.Split("="c)(0).Trim(), Function(c) c.Substring(c.IndexOf("=") + 1).Trim())
    End Function

    Private Function Site(ByVal host As String) As String()
        Return Rows("sites.txt").FirstOrDefault(Function(r) r(0) = host)
    End Function

    ''' <summary>The torrents of a site whose name holds every word of the query, ignoring case.</summary>
    Private Function Found(ByVal host As String, ByVal q As String) As IEnumerable(Of String())
        Dim words() As String = If(q, "").ToLower().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Return Rows("torrents.txt").Where(Function(t) t(0) = host AndAlso words.All(Function(w) t(2).ToLower().Contains(w)))
    End Function

    ''' <summary>An XML element of the feed-search answer, "&amp;" written as "%26".</summary>
    Private Function Element(ByVal name As String, ByVal value As String) As String
        Return "<" & name & ">" & System.Security.SecurityElement.Escape(If(value, "").Replace("&", "%26")) & "</" & name & ">"
    End Function

    ''' <summary>A bencoded .torrent file for one torrent of the data file, its length taken from the size written there.</summary>
    Private Function TorrentFile(ByVal host As String, ByVal t As String()) As Byte()
        Dim size As Match = Regex.Match(t(3), "([\d.,]+)\s*([KMG])", RegexOptions.IgnoreCase)
        Dim length As Long = CLng(Double.Parse(size.Groups(1).Value.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture) * 1024 ^ ("KMG".IndexOf(size.Groups(2).Value.ToUpper()) + 1))
        Dim pieces() As Byte = SHA1.Create().ComputeHash(Encoding.UTF8.GetBytes(String.Join(vbTab, t)))
        Dim name() As Byte = Encoding.UTF8.GetBytes(t(2))
        Dim announce As String = "http://" & host & "/announce"
        Dim file As New MemoryStream()
        Dim write = Sub(text As String) file.Write(Encoding.UTF8.GetBytes(text), 0, Encoding.UTF8.GetByteCount(text))
        write("d8:announce" & announce.Length & ":" & announce & "4:infod6:lengthi" & length & "e4:name" & name.Length & ":")
        file.Write(name, 0, name.Length)
        write("12:piece lengthi262144e6:pieces" & pieces.Length & ":")
        file.Write(pieces, 0, pieces.Length)
        write("ee")
        Return file.ToArray()
    End Function

    ''' <summary>Adds one to the count of a query in counts.txt and returns the new count.</summary>
    Private Function CountQuery(ByVal q As String) As Integer
        SyncLock fileLock
            Dim countsFile As String = Path.Combine(folder, "counts.txt")
            Dim counts As New List(Of String)
            If File.Exists(countsFile) Then counts.AddRange(File.ReadAllLines(countsFile))
            Dim i As Integer = counts.FindIndex(Function(l) l.Split(vbTab(0))(0) = q)
            Dim count As Integer = If(i = -1, 1, CInt(counts(i).Split(vbTab(0))(1)) + 1)
            If i = -1 Then counts.Add(q & vbTab & count) Else counts(i) = q & vbTab & count
            File.WriteAllLines(countsFile, counts)
            Return count
        End SyncLock
    End Function

    ''' <summary>Keeps an uploaded definition as uploads/NAME.txt, one "field: value" line each.</summary>
    Private Sub StoreUpload(ByVal fields As Specialized.NameValueCollection)
        SyncLock fileLock
            Dim uploads As String = Path.Combine(folder, "uploads")
            Directory.CreateDirectory(uploads)
            Dim name As String = String.Join("_", fields("name").Split(Path.GetInvalidFileNameChars()))
            File.WriteAllLines(Path.Combine(uploads, name & ".txt"), fields.AllKeys.Select(Function(k) k & ": " & fields(k)))
        End SyncLock
    End Sub
End Module
