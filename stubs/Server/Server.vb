' Stand-in for the program's web services (sign-in, playlists, radio guide, featured artists,
' favourites, profiles, comments, updates) and for the four video sites it searches, none of which
' can be reached here. A small HTTP server on 127.0.0.1 that the program reaches through the proxy
' setting in its .config, so requests arrive as absolute-URL request lines. Accounts, playlists,
' favourites, profiles, comments, ratings, chat, bad-link reports and mail sent are kept in memory and
' saved to state/state.txt; stations, artists, songs and videos come from data.txt, media from media/.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Server
    Private ReadOnly Latin As Encoding = Encoding.GetEncoding(28591)
    Private ReadOnly Gate As New Object
    Private ReadOnly Sites As String() = {"youtube", "google", "metacafe", "myspace"}
    ' What the client puts in front of a playlist item's ITEMURL for ITEMURLSRC 10 to 13.
    Private ReadOnly SitePrefix As String() = {"http://youtube.com/watch?v=", "http://video.google.com/videoplay?docid=",
        "http://www.metacafe.com/watch/", "http://vidsearch.myspace.com/index.cfm?fuseaction=vids.individual&videoid="}
    Private Const PageSize As Integer = 9, GuidePage As Integer = 100, MaxVideos As Integer = 100, MaxShared As Integer = 5
    Private Home As String
    Private Data As List(Of String())
    Private State As List(Of String())

    Private Class Reply
        Public Code As Integer = 200
        Public Type As String = "text/html"
        Public Body As Byte()
    End Class

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8642)
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(d.FullName, "data.txt"))
            d = d.Parent
        Loop
        Home = d.FullName
        Data = ReadRows(Path.Combine(Home, "data.txt"))
        If File.Exists(Path.Combine(Home, "state", "state.txt")) Then
            State = ReadRows(Path.Combine(Home, "state", "state.txt"))
        Else
            State = Data.Where(Function(r) r(0) = "account" OrElse r(0) = "playlist").Select(Function(r) CType(r.Clone(), String())).ToList()
            For Each pl In Rows("playlist")
                pl(5) = String.Join(",", pl(5).Split(","c).Where(Function(v) v <> "").Select(Function(v) NextId() & ":" & v))
            Next
            Save()
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        ' A server started again at once finds the port's closed connections still waiting out.
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        listener.Start()
        Console.WriteLine("StubServer listening on 127.0.0.1:" & port & " (data " & Home & ")")
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim worker As New Thread(Sub() Serve(client))
            worker.IsBackground = True
            worker.Start()
        Loop
    End Sub

    ' ---------------------------------------------------------------- HTTP

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Using client
                Dim s As NetworkStream = client.GetStream()
                Dim head As New StringBuilder
                Do Until head.Length >= 4 AndAlso head.ToString(head.Length - 4, 4) = vbCrLf & vbCrLf
                    Dim b As Integer = s.ReadByte()
                    If b < 0 Then Return
                    head.Append(ChrW(b))
                Loop
                Dim lines As String() = head.ToString().Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim method As String = lines(0).Substring(0, lines(0).IndexOf(" "c))
                Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each line As String In lines.Skip(1)
                    If line.Contains(":") Then headers(line.Substring(0, line.IndexOf(":"c)).Trim()) = line.Substring(line.IndexOf(":"c) + 1).Trim()
                Next
                If headers.ContainsKey("Expect") Then Send(s, Latin.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf))
                ' A chunked body, sent without Content-Length, is read here as empty, where an
                ' HTTP/1.1 server must read it.
                Dim body(If(headers.ContainsKey("Content-Length"), CInt(headers("Content-Length")), 0) - 1) As Byte
                Dim got As Integer = 0
                Do While got < body.Length
                    Dim n As Integer = s.Read(body, got, body.Length - got)
                    If n <= 0 Then Exit Do
                    got += n
                Loop
                Dim target As String = lines(0).Substring(method.Length + 1, lines(0).LastIndexOf(" "c) - method.Length - 1), host As String = If(headers.ContainsKey("Host"), headers("Host"), "")
                If target.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
                    target = target.Substring(7)
                    host = If(target.Contains("/"), target.Substring(0, target.IndexOf("/"c)), target)
                    target = target.Substring(host.Length)
                End If
                If host.Contains(":") Then host = host.Substring(0, host.IndexOf(":"c))
                If target = "" Then target = "/"
                Dim pathPart As String = If(target.Contains("?"), target.Substring(0, target.IndexOf("?"c)), target)
                Dim q As Dictionary(Of String, String) = ParseQuery(If(target.Contains("?"), target.Substring(target.IndexOf("?"c) + 1), ""))
                For Each kv In ParseQuery(Latin.GetString(body))
                    q(kv.Key) = kv.Value
                Next
                Dim r As Reply
                SyncLock Gate
                    r = Dispatch(host.ToLowerInvariant(), Uri.UnescapeDataString(pathPart), q)
                End SyncLock
                Console.WriteLine(method & " http://" & host & target & " -> " & r.Code)
                Send(s, Latin.GetBytes("HTTP/1.1 " & r.Code & If(r.Code = 200, " OK", " Not Found") & vbCrLf & "Content-Type: " & r.Type & vbCrLf &
                    "Content-Length: " & r.Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf))
                ' The body goes out for every method, HEAD included, where HTTP sends headers
                ' alone in answer to HEAD.
                Send(s, r.Body)
            End Using
        Catch ex As Exception
            Console.WriteLine("error: " & ex.Message)
        End Try
    End Sub

    Private Sub Send(ByVal s As Stream, ByVal bytes As Byte())
        s.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function ParseQuery(ByVal text As String) As Dictionary(Of String, String)
        Dim q As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In text.Split("&"c)
            If pair = "" Then Continue For
            Dim k As String = If(pair.Contains("="), pair.Substring(0, pair.IndexOf("="c)), pair)
            q(Decode(k)) = If(pair.Contains("="), Decode(pair.Substring(k.Length + 1)), "")
        Next
        Return q
    End Function

    Private Function Decode(ByVal s As String) As String
        Return Uri.UnescapeDataString(s.Replace("+", " "))
    End Function

    Private Function Text(ByVal s As String, Optional ByVal type As String = "text/html") As Reply
        Return New Reply With {.Type = type, .Body = Latin.GetBytes(s)}
    End Function

    Private Function NotFound() As Reply
        Return New Reply With {.Code = 404, .Type = "text/plain", .Body = Latin.GetBytes("Not found")}
    End Function

    Private Function MediaFile(ByVal name As String) As Reply
        Dim full As String = Path.Combine(Home, "media", Path.GetFileName(If(name, "")))
        If name = "" OrElse Not File.Exists(full) Then Return NotFound()
        Dim type As String = If(full.EndsWith(".jpg"), "image/jpeg", If(full.EndsWith(".flv"), "video/x-flv", "application/octet-stream"))
        Return New Reply With {.Type = type, .Body = File.ReadAllBytes(full)}
    End Function

    ' ---------------------------------------------------------------- dispatch on host and path

    Private Function Dispatch(ByVal host As String, ByVal path As String, ByVal q As Dictionary(Of String, String)) As Reply
        Dim low As String = path.ToLowerInvariant()
        Select Case host & low
            Case "www.mediaportal.example/mboxconnect/checkuser_email.php" : Return Text(SignIn(q))
            Case "www.portalsite.example/connect/signup_email.php" : Return Text(SignUp(q))
            Case "www.samplehost.example/_invite/forgotten_password.php" : Return Text(ForgotPassword(q))
            Case "www.dirsvc.example/connect/directory_update.asp" : Return Text(DirectoryUpdate(q))
            Case "www.dirsvc.example/connect/stunned.asp" : Return Text("<IP_ADDRESS>127.0.0.1</IP_ADDRESS>")
            Case "www.dirsvc.example/connect/retrieve_password.asp" : Return Text(RetrievePassword(q))
            Case "www.streamguide.example/connect/radiotvtypes.php" : Return Text(ChannelTypes())
            Case "www.streamguide.example/connect/radiotvguide.php", "www.mediaguide.example/connect/radiotvguide.php"
                Return Text(Guide(DRows("station"), q))
            Case "www.sampletv.example/mboxconnect/radiotvguide.php"
                Dim key As String = UserKey(q)
                Return Text(Guide(DRows("station").Where(Function(st) key <> "" AndAlso Rows("fav").Any(Function(f) f(1) = key AndAlso f(2) = st(1))), q))
            Case "www.mediaportal.example/connect/addfavourite.asp", "www.crimsoncrate.example/mboxconnect/addfavourite.asp"
                Return Text(Favourite(q, True))
            Case "www.sampletv.example/mboxconnect/deletechannel.asp" : Return Text(Favourite(q, False))
            Case "www.mediahub.example/connect/radiotvrecord.php", "www.streamhub.example/svcconnect/radiotvrecord.php"
                Return MediaFile(DRows("station").Where(Function(st) st(1) = Arg(q, "id")).Select(Function(st) st(10)).FirstOrDefault())
            Case "www.streamhub.example/svcconnect/videocodeguide_artist.php" : Return Text(Artists(q))
            Case "www.streamhub.example/svcconnect/videocodeguide_song.php" : Return Text(Songs(q))
            Case "www.streamsite.example/connect/videocoderecord.php"
                Return MediaFile(DRows("song").Where(Function(sg) sg(1) = Arg(q, "id")).Select(Function(sg) sg(5)).FirstOrDefault())
            Case "www.mediahub.example/mediaconnect/newplaylist.php", "www.mediahub.example/mediaconnect/deleteplaylist.php",
                 "www.mediahub.example/mediaconnect/addvideotoplaylist.php", "www.mediahub.example/mediaconnect/movevideoinplaylist.php",
                 "www.mediahub.example/mediaconnect/deletevideofromplaylist.php", "www.mediahub.example/mediaconnect/shareplaylist.php",
                 "www.videohub.example/appconnect/renameplaylist.php"
                Return Text(PlayList(IO.Path.GetFileNameWithoutExtension(low), q))
            Case "www.videolisthost.example/connect/getsharedplaylist.php" : Return Text(SharedPlayList(q))
            Case "www.streamdeck.example/mboxconnect/badlinkreporter.asp"
                Add("badlink", Arg(q, "txtcomment"), Now.ToString("s"))
                Return Text("<OK>")
            Case "www.streamdeck.example/mboxconnect/comment.asp", "www.mediaportal.example/connect/comment.asp" : Return Text(Remarks("comment", q))
            Case "www.streamdeck.example/mboxconnect/rate.asp", "www.mediaportal.example/connect/rate.asp" : Return Text(Remarks("rating", q))
            Case "www.streamdeck.example/mboxconnect/chat.asp" : Return Text(Chat(q))
            Case "www.streamdeck.example/content/help.php"
                Return Text(Page("Help", String.Concat(DRows("help").Select(Function(h) "<p>" & Esc(h(1)) & "</p>"))))
            Case "www.samplesite.example/appconnect/news_no_adult.php"
                Return Text(Page("News", String.Concat(DRows("newsitem").Select(Function(n) "<h3>" & Esc(n(1)) & "</h3><p>" & Esc(n(2)) & "</p>"))))
            Case "www.updatesserver.example/", "www.samplehost.example/" : Return Text(Page(host, ""))
            Case "www.updatesserver.example/downloads/app/upd_app" & Setting("version").Replace(".", "") & ".exe"
                Return New Reply With {.Type = "application/octet-stream", .Body = Latin.GetBytes("ValneNia update " & Setting("version") & vbCrLf)}
            Case "gdata.youtube.com/feeds/videos" : Return Text(YouTubeFeed(q), "application/rss+xml")
            Case "video.google.com/videofeed" : Return Text(GoogleFeed(q), "application/rss+xml")
            Case "vidsearch.myspace.com/index.cfm"
                If Arg(q, "fuseaction") = "vids.search" Then Return Text(MySpacePage(q))
                Return VideoPage(Video("myspace", Arg(q, "videoid")))
            Case "youtube.com/watch", "www.youtube.com/watch" : Return VideoPage(Video("youtube", Arg(q, "v")))
            Case "youtube.com/get_video", "www.youtube.com/get_video" : Return VideoMedia(Video("youtube", Arg(q, "video_id")), 5)
            Case "video.google.com/videoplay" : Return VideoPage(Video("google", Arg(q, "docid")))
            Case "video.google.com/videofile" : Return VideoMedia(Video("google", Arg(q, "docid")), 5)
            Case "video.google.com/thumbnailserver2" : Return VideoMedia(Video("google", Arg(q, "contentid")), 6)
        End Select
        Dim seg As String() = path.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
        If seg.Length = 0 Then Return NotFound()
        Dim last As String = seg(seg.Length - 1)
        If host = "www.metacafe.com" AndAlso seg(0) = "tags" Then Return Text(MetaCafePage(seg))
        If host = "www.metacafe.com" AndAlso seg(0) = "watch" AndAlso seg.Length > 1 Then Return VideoPage(Video("metacafe", seg(1)))
        If host = "www.metacafe.com" AndAlso seg(0) = "thumb" Then Return VideoMedia(Video("metacafe", IO.Path.GetFileNameWithoutExtension(last)), 6)
        If host = "videos.metacafe.com" Then Return VideoMedia(Video("metacafe", IO.Path.GetFileNameWithoutExtension(last)), 5)
        If host = "img.youtube.com" AndAlso seg.Length > 1 Then Return VideoMedia(Video("youtube", seg(1)), 6)
        If host = "content.movies.myspace.com" AndAlso low.EndsWith(".flv") Then Return VideoMedia(Video("myspace", IO.Path.GetFileNameWithoutExtension(last)), 5)
        If host = "content.movies.myspace.com" AndAlso low.EndsWith(".jpg") Then Return VideoMedia(Video("myspace", last.Split("_"c)(0)), 6)
        Return NotFound()
    End Function

    ' ---------------------------------------------------------------- rows

    Private Function ReadRows(ByVal file As String) As List(Of String())
        Return IO.File.ReadAllLines(file, Latin).Where(Function(l) l.Trim() <> "" AndAlso Not l.StartsWith("#")).Select(Function(l) l.Split("|"c)).ToList()
    End Function

    Private Sub Save()
        Directory.CreateDirectory(Path.Combine(Home, "state"))
        File.WriteAllLines(Path.Combine(Home, "state", "state.txt"), State.Select(Function(r) String.Join("|", r)), Latin)
    End Sub

    Private Function Rows(ByVal kind As String) As List(Of String())
        Return State.Where(Function(r) r(0) = kind).ToList()
    End Function

    Private Function DRows(ByVal kind As String) As List(Of String())
        Return Data.Where(Function(r) r(0) = kind).ToList()
    End Function

    Private Function Setting(ByVal kind As String) As String
        Return DRows(kind).Select(Function(r) r(1)).FirstOrDefault()
    End Function

    Private Function Add(ByVal ParamArray fields As String()) As String()
        Dim row As String() = fields.Select(Function(f) Clean(f)).ToArray()
        State.Add(row)
        Save()
        Return row
    End Function

    Private Function NextId() As String
        Dim c As String() = Rows("counter").FirstOrDefault()
        If c Is Nothing Then
            c = {"counter", "1000"}
            State.Add(c)
        End If
        c(1) = CStr(CLng(c(1)) + 1)
        Return c(1)
    End Function

    ' Keeps a value to one field of a row and out of the tag replies.
    Private Function Clean(ByVal s As String) As String
        Return If(s, "").Replace("|", " ").Replace("<", " ").Replace(">", " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    Private Function Arg(ByVal q As Dictionary(Of String, String), ByVal key As String) As String
        Return If(q.ContainsKey(key), q(key), "")
    End Function

    Private Function Num(ByVal q As Dictionary(Of String, String), ByVal key As String, ByVal fallback As Integer) As Integer
        Dim n As Integer
        Return If(Integer.TryParse(Arg(q, key), n), n, fallback)
    End Function

    Private Function Esc(ByVal s As String) As String
        Return WebUtility.HtmlEncode(s).Replace("'", "&#39;")
    End Function

    Private Function Page(ByVal title As String, ByVal inner As String) As String
        Return "<html><head><title>" & Esc(title) & "</title></head><body><h1>" & Esc(title) & "</h1>" & inner & "</body></html>"
    End Function

    ' ---------------------------------------------------------------- accounts and profiles

    ' The account whose user name and password are the id and p params, or Nothing.
    Private Function Auth(ByVal q As Dictionary(Of String, String)) As String()
        Return Rows("account").FirstOrDefault(Function(a) a(4).Equals(Arg(q, "id"), StringComparison.OrdinalIgnoreCase) AndAlso a(3) = Arg(q, "p"))
    End Function

    ' Favourites and remarks are kept under an account's user name or a directory profile's ID.
    Private Function UserKey(ByVal q As Dictionary(Of String, String)) As String
        If Auth(q) IsNot Nothing Then Return Auth(q)(4).ToLowerInvariant()
        If Rows("profile").Any(Function(p) p(1).Equals(Arg(q, "id"), StringComparison.OrdinalIgnoreCase) AndAlso p(2) = Arg(q, "p")) Then Return Arg(q, "id").ToLowerInvariant()
        Return ""
    End Function

    Private Function Account(ByVal email As String) As String()
        Return Rows("account").FirstOrDefault(Function(a) a(2).Equals(email.Trim(), StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function SignIn(ByVal q As Dictionary(Of String, String)) As String
        Dim a As String() = Account(Arg(q, "email"))
        If a Is Nothing OrElse a(3) <> Arg(q, "p") Then Return "<NOK>"
        Dim def As String() = Data.FirstOrDefault(Function(v) v(0) = "video" AndAlso v(2) = a(5))
        Dim sb As New StringBuilder("<OK><IDENT>" & a(1) & "</IDENT><USERNAME>" & a(4) & "</USERNAME><DEFAULTVIDEO>" & If(def Is Nothing, a(5), VideoUrl(def)) & "</DEFAULTVIDEO>")
        For Each pl In Rows("playlist").Where(Function(r) r(2) = a(1))
            sb.Append(ListXml(pl, pl(4)))
        Next
        Return sb.ToString()
    End Function

    Private Function SignUp(ByVal q As Dictionary(Of String, String)) As String
        Dim email As String = Arg(q, "email").Trim()
        If Not email Like "?*@?*.?*" OrElse email.Contains(" ") Then Return "<INVALIDEMAIL>"
        If Account(email) IsNot Nothing Then Return "<EMAILINUSE>"
        Dim name As String = New String(email.Substring(0, email.IndexOf("@"c)).Where(Function(c) Char.IsLetterOrDigit(c)).Take(10).ToArray())
        If name.Length < 3 Then name &= "user"
        Dim unique As String = name, n As Integer = 1
        Do While Rows("account").Any(Function(a) a(4).Equals(unique, StringComparison.OrdinalIgnoreCase))
            n += 1
            unique = name & n
        Loop
        Add("account", NextId(), email, Arg(q, "join_password1"), unique, "", Arg(q, "sex"), Arg(q, "birthday"))
        Return "<OK>"
    End Function

    Private Function ForgotPassword(ByVal q As Dictionary(Of String, String)) As String
        Dim a As String() = Account(Arg(q, "password_request_name"))
        If a Is Nothing Then Return "No account is known by that name."
        Add("mail", a(2), "Your password is " & a(3))
        Return "Your password was sent to " & a(2)
    End Function

    ' Free profile: a new ID is made; a known ID is updated only with its own password and e-mail.
    Private Function DirectoryUpdate(ByVal q As Dictionary(Of String, String)) As String
        Dim id As String = Arg(q, "ID"), em As String = Arg(q, "EM")
        Dim p As String() = Rows("profile").FirstOrDefault(Function(r) r(1).Equals(id, StringComparison.OrdinalIgnoreCase))
        Dim other As Boolean = Rows("profile").Any(Function(r) r(3).Equals(em, StringComparison.OrdinalIgnoreCase) AndAlso Not r(1).Equals(id, StringComparison.OrdinalIgnoreCase))
        If id = "" OrElse other OrElse (p IsNot Nothing AndAlso (p(2) <> Arg(q, "P") OrElse Not p(3).Equals(em, StringComparison.OrdinalIgnoreCase))) Then Return "<RESPONSE>ERROR</RESPONSE>"
        If p IsNot Nothing Then State.Remove(p)
        Add("profile", id, Arg(q, "P"), em, Arg(q, "FN"), Arg(q, "LN"), Arg(q, "CT"), Arg(q, "CN"), Arg(q, "PD"), Arg(q, "IP"))
        Return "<RESPONSE>OK</RESPONSE>"
    End Function

    Private Function RetrievePassword(ByVal q As Dictionary(Of String, String)) As String
        Dim p As String() = Rows("profile").FirstOrDefault(Function(r) r(3).Equals(Arg(q, "em"), StringComparison.OrdinalIgnoreCase))
        If p Is Nothing Then Return "<NOK>"
        Add("mail", p(3), "Your ID is " & p(1) & " and your password is " & p(2))
        Return "<OK>"
    End Function

    ' ---------------------------------------------------------------- guide: types, stations, favourites, artists, songs

    Private Function ChannelTypes() As String
        Dim sb As New StringBuilder("<news>" & Setting("news") & "</news><anews>0</anews><latestversion>" & Setting("version") & "</latestversion>")
        For Each r In DRows("type") : sb.Append("<tpr><t>" & r(2) & "</t><tid>" & r(1) & "</tid></tpr>") : Next
        For Each r In DRows("style") : sb.Append("<stpr><st>" & r(3) & "</st><stid>" & r(1) & "</stid><tf>" & r(2) & "</tf></stpr>") : Next
        For Each r In DRows("country") : sb.Append("<cntr><c>" & r(2) & "</c><cid>" & r(1) & "</cid></cntr>") : Next
        For Each r In DRows("language") : sb.Append("<langr><l>" & r(2) & "</l><lid>" & r(1) & "</lid></langr>") : Next
        Return sb.ToString()
    End Function

    ' One guide record: Chr(1) "00" Chr(1), then fields of a two-character code and a value, each
    ' closed by Chr(1), then "ff".
    Private Function Record(ByVal ParamArray fields As String()) As String
        Return Chr(1) & "00" & Chr(1) & String.Join(Chr(1), fields.Where(Function(f) f.Length > 2)) & Chr(1) & "ff"
    End Function

    Private Function Has(ByVal text As String, ByVal part As String) As Boolean
        Return text.IndexOf(part, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ' The web service's reply to a guide query that found nothing: its database driver's error
    ' text, which the program's readers tell apart from a failed connection.
    Private Const NoRecords As String = "Microsoft OLE DB Provider for ODBC Drivers error '80004005'"

    ' Stations filtered by name (cn) and audio only (ao), 100 from offset start.
    Private Function Guide(ByVal stations As IEnumerable(Of String()), ByVal q As Dictionary(Of String, String)) As String
        Dim found = stations.Where(Function(st) Has(st(2), Arg(q, "cn")) AndAlso (Arg(q, "ao") = "" OrElse st(9) = Arg(q, "ao"))).ToList()
        Dim sb As New StringBuilder("<count>" & found.Count & "</count>" & If(found.Count = 0, NoRecords, ""))
        For Each st In found.Skip(Num(q, "start", 0)).Take(GuidePage)
            sb.Append(Record("01" & st(1), "02" & st(4), "03" & st(2), "04" & st(3), "05" & st(9), "060", "09" & st(11),
                             If(st(11) = "", "", "0aWebsite"), "0b" & st(5), "0c" & st(6), "0d" & st(7), "0e" & st(8)))
        Next
        Return sb.ToString()
    End Function

    Private Function Favourite(ByVal q As Dictionary(Of String, String), ByVal adding As Boolean) As String
        Dim key As String = UserKey(q), cid As String = Arg(q, "cid")
        If key = "" OrElse Not DRows("station").Any(Function(st) st(1) = cid) Then Return "<NOK>"
        State.RemoveAll(Function(f) f(0) = "fav" AndAlso f(1) = key AndAlso f(2) = cid)
        If adding Then Add("fav", key, cid) Else Save()
        Return "<OK>"
    End Function

    ' Artists by first letter pattern (ca), name (cn), a song title (cd), audio only (ao); ft=1 keeps featured ones.
    Private Function Artists(ByVal q As Dictionary(Of String, String)) As String
        Dim found = DRows("artist").Where(Function(a) (Arg(q, "ft") <> "1" OrElse a(3) = "1") AndAlso Has(a(1), Arg(q, "cn")) AndAlso
            (Arg(q, "ca") = "" OrElse LCase(a(1)) Like LCase(Arg(q, "ca")) & "*") AndAlso
            (Arg(q, "cd") = "" AndAlso Arg(q, "ao") = "" OrElse SongsOf(a(1), q).Any())).OrderBy(Function(a) a(1)).ToList()
        Dim sb As New StringBuilder("<count>" & found.Count & "</count>" & If(found.Count = 0, NoRecords, ""))
        For Each a In found.Skip(Num(q, "start", 0)).Take(GuidePage)
            sb.Append(Record("02" & a(2), "03" & a(1)))
        Next
        Return sb.ToString()
    End Function

    Private Function SongsOf(ByVal artist As String, ByVal q As Dictionary(Of String, String)) As IEnumerable(Of String())
        Return DRows("song").Where(Function(sg) sg(2).Equals(artist, StringComparison.OrdinalIgnoreCase) AndAlso Has(sg(3), Arg(q, "cd")) AndAlso (Arg(q, "ao") = "" OrElse sg(4) = Arg(q, "ao")))
    End Function

    Private Function Songs(ByVal q As Dictionary(Of String, String)) As String
        Dim a As String() = DRows("artist").FirstOrDefault(Function(r) r(1).Equals(Arg(q, "artist"), StringComparison.OrdinalIgnoreCase))
        If a Is Nothing OrElse (Arg(q, "ft") = "1" AndAlso a(3) <> "1") OrElse Not SongsOf(a(1), q).Any() Then Return NoRecords
        Return String.Concat(SongsOf(a(1), q).Select(Function(sg) Record("01" & sg(1), "02" & IO.Path.GetExtension(sg(5)).TrimStart("."c), "03" & sg(2), "04" & sg(3), "05" & sg(4))))
    End Function

    Private Function Remarks(ByVal kind As String, ByVal q As Dictionary(Of String, String)) As String
        Dim key As String = UserKey(q), given As String = Arg(q, kind)
        If key <> "" AndAlso given <> "" AndAlso (kind = "comment" OrElse given Like "[1-5]") Then Add(kind, Arg(q, "rtype"), Arg(q, "rid"), key, given)
        Dim these = Rows(kind).Where(Function(r) r(1) = Arg(q, "rtype") AndAlso r(2) = Arg(q, "rid")).ToList()
        Dim inner As String = If(kind = "comment", String.Concat(these.Select(Function(r) "<p><b>" & Esc(r(3)) & "</b>: " & Esc(r(4)) & "</p>")),
            "<p>" & these.Count & " ratings" & If(these.Count > 0, ", average " & these.Average(Function(r) CInt(r(4))).ToString("0.0"), "") & "</p>")
        Dim form As String = "<form method=""get""><input type=""hidden"" name=""rtype"" value=""" & Esc(Arg(q, "rtype")) & """><input type=""hidden"" name=""rid"" value=""" & Esc(Arg(q, "rid")) &
            """><input type=""hidden"" name=""id"" value=""" & Esc(Arg(q, "id")) & """><input type=""hidden"" name=""p"" value=""" & Esc(Arg(q, "p")) & """><input name=""" & kind & """><input type=""submit""></form>"
        Return Page(If(kind = "comment", "Comments", "Ratings"), inner & If(key = "", "<p>Sign in with a free profile to add yours.</p>", form))
    End Function

    ' The chat page of a channel: what was said there and, for a free profile, a form to say more.
    Private Function Chat(ByVal q As Dictionary(Of String, String)) As String
        Dim key As String = UserKey(q), channel As String = Clean(Arg(q, "channel"))
        If key <> "" AndAlso Arg(q, "message") <> "" Then Add("chat", channel, key, Arg(q, "message"))
        Dim inner As String = String.Concat(Rows("chat").Where(Function(r) r(1) = channel).Select(Function(r) "<p><b>" & Esc(r(2)) & "</b>: " & Esc(r(3)) & "</p>"))
        Dim form As String = "<form method=""get""><input type=""hidden"" name=""channel"" value=""" & Esc(channel) & """><input type=""hidden"" name=""id"" value=""" & Esc(Arg(q, "id")) &
            """><input type=""hidden"" name=""p"" value=""" & Esc(Arg(q, "p")) & """><input name=""message""><input type=""submit""></form>"
        Return Page("Chat on " & channel, inner & If(key = "", "<p>Sign in with a free profile to chat.</p>", form))
    End Function

    ' ---------------------------------------------------------------- videos

    Private Function Video(ByVal site As String, ByVal id As String) As String()
        Return Data.FirstOrDefault(Function(v) v(0) = "video" AndAlso v(1) = site AndAlso v(2) = id)
    End Function

    Private Function SiteIndex(ByVal v As String()) As Integer
        Return Array.IndexOf(Sites, v(1))
    End Function

    ' The ITEMURL of a playlist item: the site's id, or for metacafe "id/title_words/".
    Private Function SiteRef(ByVal v As String()) As String
        If v(1) <> "metacafe" Then Return v(2)
        Return v(2) & "/" & New String(v(3).ToLowerInvariant().Select(Function(c) If(Char.IsLetterOrDigit(c), c, "_"c)).ToArray()) & "/"
    End Function

    Private Function VideoUrl(ByVal v As String()) As String
        Return SitePrefix(SiteIndex(v)) & SiteRef(v)
    End Function

    Private Function ThumbUrl(ByVal v As String()) As String
        Select Case v(1)
            Case "youtube" : Return "http://img.youtube.com/vi/" & v(2) & "/default.jpg"
            Case "google" : Return "http://video.google.com/ThumbnailServer2?app=vss&contentid=" & v(2)
            Case "metacafe" : Return "http://www.metacafe.com/thumb/" & v(2) & ".jpg"
        End Select
        ' The client turns base/content/party/file_ of this address into the .flv address.
        Return "http://content.movies.myspace.com/01/ab/cd/" & v(2) & "_1.jpg"
    End Function

    ' Videos of a site whose title or keywords hold every word of the query ("site:" words aside).
    Private Function Search(ByVal site As String, ByVal query As String) As List(Of String())
        Dim words = query.ToLowerInvariant().Split({" "c, "_"c, "+"c}, StringSplitOptions.RemoveEmptyEntries).Where(Function(w) Not w.StartsWith("site:"))
        Return Data.Where(Function(v) v(0) = "video" AndAlso v(1) = site AndAlso words.All(Function(w) (v(3) & " " & v(4)).ToLowerInvariant().Contains(w))).ToList()
    End Function

    Private Function YouTubeFeed(ByVal q As Dictionary(Of String, String)) As String
        Dim found = Search("youtube", Arg(q, "vq")), start As Integer = Math.Max(1, Num(q, "start-index", 1)), max As Integer = Num(q, "max-results", 25)
        Dim sb As New StringBuilder("<?xml version='1.0' encoding='ISO-8859-1'?><rss version='2.0' xmlns:openSearch='http://a9.com/-/spec/opensearchrss/1.0/' xmlns:media='http://search.yahoo.com/mrss/'><channel>" &
            "<title>YouTube Videos matching query: " & Esc(Arg(q, "vq")) & "</title><openSearch:totalResults>" & found.Count & "</openSearch:totalResults><openSearch:startIndex>" & start &
            "</openSearch:startIndex><openSearch:itemsPerPage>" & max & "</openSearch:itemsPerPage>")
        For Each v In found.Skip(start - 1).Take(max)
            sb.Append("<item><guid isPermaLink='false'>http://gdata.youtube.com/feeds/videos/" & v(2) & "</guid><title>" & Esc(v(3)) & "</title>")
            For Each word In v(4).Split(" "c)
                sb.Append("<category domain='http://gdata.youtube.com/schemas/2007/keywords.cat'>" & Esc(word) & "</category>")
            Next
            sb.Append("<media:group><media:title type='plain'>" & Esc(v(3)) & "</media:title><media:keywords>" & Esc(v(4).Replace(" ", ", ")) & "</media:keywords><media:player url='" &
                      VideoUrl(v) & "'/><media:thumbnail url='" & ThumbUrl(v) & "' height='90' width='120' time='00:00:15'/></media:group></item>")
        Next
        Return sb.Append("</channel></rss>").ToString()
    End Function

    Private Function GoogleFeed(ByVal q As Dictionary(Of String, String)) As String
        Dim found = Search("google", Arg(q, "q")), start As Integer = Math.Max(0, Num(q, "start", 0)), max As Integer = Num(q, "num", 10)
        Dim sb As New StringBuilder("<?xml version=""1.0"" encoding=""ISO-8859-1""?><rss version=""2.0"" xmlns:media=""http://search.yahoo.com/mrss/"" xmlns:openSearch=""http://a9.com/-/spec/opensearchrss/1.0/""><channel>" &
            "<title>Google Video - " & Esc(Arg(q, "q")) & "</title><openSearch:totalResults>" & found.Count & "</openSearch:totalResults><openSearch:startIndex>" & (start + 1) &
            "</openSearch:startIndex><openSearch:itemsPerPage>" & max & "</openSearch:itemsPerPage>")
        For Each v In found.Skip(start).Take(max)
            sb.Append("<item><title>" & Esc(v(3)) & "</title><link>" & Esc(VideoUrl(v)) & "</link><media:group><media:title>" & Esc(v(3)) & "</media:title><media:player url=""" &
                      Esc(VideoUrl(v) & "&hl=en") & """ /><media:thumbnail url=""" & Esc(ThumbUrl(v)) & """ width=""160"" height=""120"" /></media:group></item>")
        Next
        Return sb.Append("</channel></rss>").ToString()
    End Function

    ' /tags/words_of_query/ or /tags/words_of_query/page-N/
    Private Function MetaCafePage(ByVal seg As String()) As String
        Dim words As String = If(seg.Length > 1 AndAlso Not seg(1).StartsWith("page-"), seg(1), "")
        Dim pageNo As Integer = 1
        If seg(seg.Length - 1).StartsWith("page-") Then Integer.TryParse(seg(seg.Length - 1).Substring(5), pageNo)
        Dim sb As New StringBuilder("<html><head><title>" & Esc(words.Replace("_", " ")) & " videos - Metacafe</title></head><body><ul id=""catalog"">")
        For Each v In Search("metacafe", words).Skip((Math.Max(1, pageNo) - 1) * PageSize).Take(PageSize)
            sb.Append("<li><div class=""imgAndTime""><a href=""/watch/" & SiteRef(v) & """><img src=""" & ThumbUrl(v) & """ alt=""" & Esc(v(3)) & """ width=""136"" height=""81""/></a><span class=""time"">0:30</span></div>" &
                      "<h3><a href=""/watch/" & SiteRef(v) & """>" & Esc(v(3)) & "</a></h3></li>")
        Next
        Return sb.Append("</ul></body></html>").ToString()
    End Function

    Private Function MySpacePage(ByVal q As Dictionary(Of String, String)) As String
        Dim sb As New StringBuilder("<html><head><title>MySpace Videos - " & Esc(Arg(q, "q")) & "</title></head><body><table class=""results"">")
        For Each v In Search("myspace", Arg(q, "q")).Skip(Math.Max(0, Num(q, "page", 0)) * PageSize).Take(PageSize)
            Dim href As String = "/index.cfm?fuseaction=vids.individual&videoid=" & v(2)
            sb.Append("<tr><td class=""still""><a href=""" & href & """><img src=""" & ThumbUrl(v) & """ /></a></td><td class=""info""><h2 class=""title""><a href=""" & href & """>" & Esc(v(3)) & "</a></h2></td></tr>")
        Next
        Return sb.Append("</table></body></html>").ToString()
    End Function

    ' The watch page of a video, holding the media address in the form its site's page has it.
    ' A video the site does not have gets a page without a player, as the sites answer removed videos.
    Private Function VideoPage(ByVal v As String()) As Reply
        If v Is Nothing Then Return Text(Page("Video not available", "<p>This video is no longer available.</p>"))
        Dim player As String = ""
        Select Case v(1)
            Case "youtube" : player = "<script type=""text/javascript"">var fullscreenUrl = '/watch_fullscreen?video_id=" & v(2) & "&l=30&fs=1';</script>"
            Case "google" : player = "<embed src=""/googleplayer.swf?&videoUrl=" & Uri.EscapeDataString("http://video.google.com/videofile?docid=" & v(2)) & "%26begin%3D0"" type=""application/x-shockwave-flash""></embed>"
            Case "metacafe" : player = "<embed src=""http://www.metacafe.com/fplayer/" & v(2) & ".swf"" flashVars=""playerVars=autoPlay=no&mediaURL=http://videos.metacafe.com/ItemFiles/" & v(2) & ".flv&postRollContentURL=none""></embed>"
            Case "myspace" : player = "<a href=""http://content.movies.myspace.com/0000070/ab/cd/" & v(2) & ".flv"">video</a>"
        End Select
        Return Text(Page(v(3), player & "<p>" & Esc(v(4)) & "</p>"))
    End Function

    Private Function VideoMedia(ByVal v As String(), ByVal field As Integer) As Reply
        Return If(v Is Nothing, NotFound(), MediaFile(v(field)))
    End Function

    ' ---------------------------------------------------------------- playlists

    Private Function Items(ByVal pl As String()) As List(Of String())
        Return pl(5).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(i) i.Split({":"c}, 2)).ToList()
    End Function

    Private Sub SetItems(ByVal pl As String(), ByVal list As List(Of String()))
        pl(5) = String.Join(",", list.Select(Function(i) i(0) & ":" & i(1)))
    End Sub

    ' A whole playlist in the form the .plt readers take (frmStart, FillLocalPlayListArray, frmCS_Load).
    Private Function ListXml(ByVal pl As String(), ByVal sharedFlag As String) As String
        Dim sb As New StringBuilder("<PLAYLIST><LISTID>" & pl(1) & "</LISTID><LISTNAME>" & pl(3) & "</LISTNAME><LISTSHARED>" & sharedFlag & "</LISTSHARED>")
        Dim order As Integer = 0
        For Each it In Items(pl)
            Dim v As String() = Data.FirstOrDefault(Function(r) r(0) = "video" AndAlso r(2) = it(1))
            If v Is Nothing Then Continue For
            order += 1
            sb.Append("<LISTITEM><ITEMID>" & it(0) & "</ITEMID><VIDEOID>" & v(2) & "</VIDEOID><ITEMNAME>" & Clean(v(3)) & "</ITEMNAME><ITEMURL>" & SiteRef(v) & "</ITEMURL><ITEMURLSRC>" &
                      (10 + SiteIndex(v)) & "</ITEMURLSRC><THUMBNAILURL>" & ThumbUrl(v) & "</THUMBNAILURL><LISTORDER>" & order & "</LISTORDER></LISTITEM>")
        Next
        Return sb.Append("</PLAYLIST>").ToString()
    End Function

    ' The video whose address (a search result's ChannelURL) is the url param.
    Private Function FindVideo(ByVal q As Dictionary(Of String, String)) As String()
        Return Data.FirstOrDefault(Function(v) v(0) = "video" AndAlso VideoUrl(v) = Arg(q, "url"))
    End Function

    Private Function InUse(ByVal owner As String, ByVal vid As String) As Boolean
        Return Rows("playlist").Any(Function(pl) pl(2) = owner AndAlso Items(pl).Any(Function(i) i(1) = vid))
    End Function

    Private Function PlayList(ByVal action As String, ByVal q As Dictionary(Of String, String)) As String
        Dim a As String() = Auth(q)
        If a Is Nothing Then Return "<INVALID USER>"
        If action = "newplaylist" Then Return ListXml(Add("playlist", NextId(), a(1), Arg(q, "playlist"), "0", ""), "0")
        Dim listId As String = If(action = "renameplaylist", Arg(q, "pid"), Arg(q, "playlistid"))
        Dim pl As String() = Rows("playlist").FirstOrDefault(Function(r) r(1) = listId AndAlso r(2) = a(1))
        If pl Is Nothing Then Return "<NO PLAYLIST>"
        Dim list As List(Of String()) = Items(pl)
        Dim item As String() = list.FirstOrDefault(Function(i) i(0) = Arg(q, "playlistitemid"))
        Dim reply As String = ""
        Select Case action
            Case "renameplaylist"
                pl(3) = Clean(Arg(q, "playlist"))
                reply = "<PLAYLISTRENAME><LISTID>" & pl(1) & "</LISTID><LISTNAME>" & pl(3) & "</LISTNAME>"
            Case "shareplaylist"
                If Arg(q, "action").ToLowerInvariant() = "share" Then
                    If Rows("playlist").Where(Function(r) r(2) = a(1) AndAlso r(4) = "1").Count() >= MaxShared Then Return "<EXCEEDED SHARING COUNT>"
                    pl(4) = "1"
                    reply = "<PLAYLIST SHARED>"
                Else
                    pl(4) = "0"
                    reply = "<PLAYLIST UNSHARED>"
                End If
            Case "deleteplaylist"
                State.Remove(pl)
                reply = "<PLAYLIST DELETED>" & String.Concat(list.Select(Function(i) i(1)).Distinct().Where(Function(v) Not InUse(a(1), v)).Select(Function(v) "<D:" & v & ">"))
            Case "deletevideofromplaylist"
                If item Is Nothing Then Return "<NO ITEM>"
                list.Remove(item)
                SetItems(pl, list)
                reply = If(InUse(a(1), item(1)), "<VIDEO DELETE OK - INUSE>", "<VIDEO DELETE OK - NOUSE>") & ListXml(pl, pl(4))
            Case "addvideotoplaylist"
                Dim v As String() = FindVideo(q)
                If v Is Nothing Then Return "<NO VIDEO>"
                If list.Count >= MaxVideos Then Return "<EXCEEDED VIDEO COUNT>"
                item = {NextId(), v(2)}
                list.Insert(Math.Min(list.Count, Math.Max(0, Num(q, "position", list.Count))), item)
                SetItems(pl, list)
                reply = "<VIDEO ADD OK><VIDEOID>" & v(2) & "</VIDEOID><ITEMID>" & item(0) & "</ITEMID>" & ListXml(pl, pl(4))
            Case "movevideoinplaylist"
                If item Is Nothing Then Return "<NO ITEM>"
                list.Remove(item)
                list.Insert(Math.Min(list.Count, Math.Max(0, Num(q, "position", list.Count))), item)
                SetItems(pl, list)
                reply = "<VIDEO CHANGED OK>" & ListXml(pl, pl(4))
        End Select
        Save()
        Return reply
    End Function

    Private Function SharedPlayList(ByVal q As Dictionary(Of String, String)) As String
        Dim a As String() = Auth(q)
        If a Is Nothing Then Return "<INVALID USER>"
        Dim pl As String() = Rows("playlist").FirstOrDefault(Function(r) r(1) = Arg(q, "playlistid"))
        If pl Is Nothing OrElse (pl(4) <> "1" AndAlso pl(2) <> a(1)) Then Return "<NOT SHARED>"
        If Items(pl).Count = 0 Then Return "<NO VIDS>"
        Return ListXml(pl, If(pl(2) = a(1), pl(4), "2"))
    End Function
End Module
