Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security

Partial Module TvModule
    ''' <summary>
    ''' Holds the last started link as one string, which ReportBadLink and the share, comment and
    ''' rate handlers read. They take the text before the first "&lt;url&gt;" as the link type and
    ''' the text after an "=" as the media ID; podcast IDs are cut around "&lt;id&gt;" instead.
    ''' Without "&lt;url&gt;", IndexOf gives -1 and Left throws.
    ''' </summary>
    Private LastLinkStarted As String
    ''' <summary>
    ''' Runs once: the tick first stops the active TV window's StartTimer, then shows frmCSWindow
    ''' and places it. QTI, here and in every handler below, picks frmTVQT or frmTV as the window
    ''' whose position, labels and TopMost are used.
    ''' </summary>
    Friend Sub StartTimer_Tick()
        If QTI = True Then
            frmTVQT.StartTimer.Enabled = False
        Else
            frmTV.StartTimer.Enabled = False
        End If

        frmCSWindow.Show()

        ' GetSetting returns text, so the saved x is converted to a number for the test. The
        ' default "-1", and also a saved 0, lead to the else branch, and y is only read when x
        ' passes.
        If GetSetting("Valnenia", "frmcs", "x", "-1") > 0 Then
            frmCSWindow.Left = GetSetting("Valnenia", "frmcs", "x", "1")
            frmCSWindow.Top = GetSetting("Valnenia", "frmcs", "y", "1")
            ' A saved spot that would run past the right edge of the primary screen's working area
            ' is dropped horizontally, and the window goes flush left of the TV window. Example:
            ' TV Left 900 and width 300 give Left 600.
            If frmCSWindow.Left + frmCSWindow.Width > Screen.PrimaryScreen.WorkingArea.Width Then
                If QTI Then
                    frmCSWindow.Left = frmTVQT.Left - frmCSWindow.Width
                Else
                    frmCSWindow.Left = frmTV.Left - frmCSWindow.Width
                End If
            End If
            ' Past the bottom edge only the top is reset, to the TV window's top; the saved left
            ' stays.
            If frmCSWindow.Top + frmCSWindow.Height > Screen.PrimaryScreen.WorkingArea.Height Then
                If QTI = True Then
                    frmCSWindow.Top = frmTVQT.Top
                Else
                    frmCSWindow.Top = frmTV.Top
                End If
            End If
        Else
            ' With no usable saved position the window docks to the left of the TV window with
            ' tops aligned. A TV window nearer the screen's left edge than this window's width
            ' gives a negative Left.
            If QTI Then
                frmCSWindow.Left = frmTVQT.Left - frmCSWindow.Width
                frmCSWindow.Top = frmTVQT.Top
            Else
                frmCSWindow.Left = frmTV.Left - frmCSWindow.Width
                frmCSWindow.Top = frmTV.Top
            End If
        End If
    End Sub
    Friend Sub HelpToolStripMenuItem_Click()
        ' Same order as btnPurchase_Click uses with frmBuyApp: the page address goes into Tag and
        ' Timer1 is started before Show. TopMost is copied after Show from the active TV window.
        frmHelp.Tag = "http://www.stream" & URLInsert & "deck.example/content/help.php"
        frmHelp.Timer1.Start()
        frmHelp.Show()
        If QTI Then
            frmHelp.TopMost = frmTVQT.TopMost
        Else
            frmHelp.TopMost = frmTV.TopMost
        End If
    End Sub
    Friend Sub ReportBadLink()
        ' The thanks shows on every call, but the report is only sent while inetBadLink is idle,
        ' so a second click during a running request is thanked and not sent. The whole last link,
        ' URL-encoded, is the comment text.
        MsgBox("Thanks for letting us know and helping us to get you the best content on the web")
        If frmCSWindow.inetBadLink.StillExecuting = False Then
            frmCSWindow.inetBadLink.Execute("http://www.stream" & URLInsert & "deck.example/mboxconnect/badlinkreporter.asp?txtcomment=" & UrlEncode(LastLinkStarted), "", "", "")
        End If
    End Sub
    ''' <summary>
    ''' tForm is late-bound, so sharetracklabel and the other members are found by name at run time,
    ''' and a form without them throws. Nothing happens unless the label's fore colour is white, the
    ''' gate every label handler here uses.
    ''' </summary>
    Friend Sub ShareTrackLabel_Click(ByVal tForm As Object)
        Dim MyMediaLink As String
        Dim ChannelName As String
        Dim LinkType As String
        MyMediaLink = ""
        ChannelName = ""
        Dim MyURL As String = ""

        If tForm.sharetracklabel.forecolor = Color.White Then
            ' Any failure reading the player's current source is swallowed and leaves MyURL empty.
            ' Only the podcast link uses it, as pctp.
            Try
                If QTI Then
                    MyURL = frmTVQT.QTBox.FileName
                Else
                    MyURL = frmTV.TvBox.currentMedia.sourceURL
                End If
            Catch
            End Try

            ' This first pass only picks the channel name. A type outside both lists leaves the
            ' name and the link empty.
            LinkType = Left(LastLinkStarted, LastLinkStarted.IndexOf("<url>"))
            Select Case LinkType
                Case "tv", "radio", "favtv", "favradio", "video"
                    If QTI Then
                        ChannelName = frmTVQT.ChannelNameLabel.Text
                    Else
                        ChannelName = frmTV.ChannelNameLabel.Text
                    End If
                Case "featuredartists", "podcasts"
                    If QTI Then
                        ChannelName = frmTVQT.ChannelDescriptionLabel.Text & " of " & frmTVQT.ChannelNameLabel.Text
                    Else
                        ChannelName = frmTV.ChannelDescriptionLabel.Text & " of " & frmTV.ChannelNameLabel.Text
                    End If
            End Select
            LinkType = Left(LastLinkStarted, LastLinkStarted.IndexOf("<url>"))
            Select Case LinkType
                Case "featuredartists"
                    ' The ID is everything after the first "=": IndexOf is zero-based, so +2 is
                    ' the one-based position just past it. A trailing "</url>" (six characters) is
                    ' then cut. Example: "featuredartists<url>x?id=42</url>" yields 42.
                    MyMediaLink = "Check this link out for " & ChannelName & ": http://www.stream" & _
                    URLInsert & "deck.example/asp/default.asp?area=featured&id=" & Mid(LastLinkStarted, LastLinkStarted.IndexOf("=") + 2)
                    If MyMediaLink.EndsWith("</url>") = True Then
                        MyMediaLink = Mid(MyMediaLink, 1, Len(MyMediaLink) - 6)
                    End If
                Case "tv", "favtv"
                    MyMediaLink = "Check this link out for TV Station " & ChannelName & ": http://www.stream" & _
                    URLInsert & "deck.example/asp/default.asp?area=tv&id=" & Mid(LastLinkStarted, LastLinkStarted.IndexOf("=") + 2)
                Case "radio", "favradio"
                    MyMediaLink = "Check this link out for Radio Station " & ChannelName & ": http://www.stream" & _
                    URLInsert & "deck.example/asp/default.asp?area=radio&id=" & Mid(LastLinkStarted, LastLinkStarted.IndexOf("=") + 2)
                Case "podcasts"
                    ' The ID starts just past "<id>" (zero-based index plus 5 as the one-based
                    ' start), and its length leaves off the last five characters, the size of
                    ' "</id>". Example: "podcasts<url>a<id>77</id>" gives 77. pctp carries the
                    ' playing media's address, URL-encoded.
                    MyMediaLink = "Check this link out for " & ChannelName & ": http://www.stream" & _
                    URLInsert & "deck.example/asp/default.asp?area=podcasts&id=" & Mid(LastLinkStarted, LastLinkStarted.IndexOf("<id>") + 5, (LastLinkStarted.Length - (LastLinkStarted.IndexOf("<id>") + 5)) - 4) & _
                    "&pctp=" & UrlEncode(MyURL)
                Case "video"
                    MyMediaLink = "Check this link out for " & ChannelName & ": http://www.stream" & _
                    URLInsert & "deck.example/asp/default.asp?area=video&id=" & Mid(LastLinkStarted, LastLinkStarted.IndexOf("=") + 2)
            End Select
            Clipboard.SetText(MyMediaLink)
            MsgBox("The link to " & ChannelName & " is now stored on your clipboard." & vbCrLf & _
                   "You can copy it in an email to your friends or paste it in your chat program.")
        End If
    End Sub
    Friend Sub ChatLabel_Click(ByVal tForm As Object)
        If tForm.ChatLabel.ForeColor = Color.White Then
            ' The channel label's text is all StartChat receives.
            StartChat(tForm.channelnamelabel.text)
        End If
    End Sub
    Friend Sub CommentTrackLabel_Click(ByVal tForm As Object)
        ' Compared with =, Nothing also matches an empty string, so a cleared link ends here too.
        If tForm.commenttracklabel.forecolor = Color.White Then
            If LastLinkStarted = Nothing Then Exit Sub
            ' Profile id and password come from a separate settings section. They are URL-encoded
            ' before they join SVvars, which every request below appends.
            Dim SVid As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
            Dim SVpw As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
            If SVid = Nothing Then SVid = ""
            If SVpw = Nothing Then SVpw = ""
            Dim SVvars As String = "&id=" & SVid & "&p=" & SVpw
            Dim MediaID As String
            ' The link type chooses the rtype the page receives and how the ID is cut. A type in
            ' no Case sends no request, yet frmComment is still shown.
            Select Case Left(LastLinkStarted, LastLinkStarted.IndexOf("<url>"))
                Case "featuredartists", "videocodes"
                    ' Here the ID follows the last "=", whereas sharing uses the first; a trailing
                    ' "</url>" is trimmed.
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If MediaID.EndsWith("</url>") = True Then MediaID = Mid(MediaID, 1, MediaID.Length - 6)
                    If QTI Then
                        frmComment.Text = "Comments on " & frmTVQT.ChannelDescriptionLabel.Text & " by " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmComment.Text = "Comments on " & frmTV.ChannelDescriptionLabel.Text & " by " & frmTV.ChannelNameLabel.Text
                    End If
                    frmComment.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/comment.asp?rtype=videocodes&rid=" & MediaID & SVvars)
                Case "tv", "radio", "favtv", "favradio"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If QTI Then
                        frmComment.Text = "Comments on " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmComment.Text = "Comments on " & frmTV.ChannelNameLabel.Text
                    End If
                    frmComment.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/comment.asp?rtype=radiotv&rid=" & MediaID & SVvars)
                Case "video"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If QTI Then
                        frmComment.Text = "Comments on " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmComment.Text = "Comments on " & frmTV.ChannelNameLabel.Text
                    End If
                    frmComment.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/comment.asp?rtype=videos&rid=" & MediaID & SVvars)
                Case "podcasts"
                    ' Podcasts use everything after the last "<url>" (5 characters, hence +5).
                    ' That is a whole address, so it is URL-encoded before going into rid.
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("<url>") + 5)
                    If QTI Then
                        frmComment.Text = "Comments on " & frmTVQT.ChannelDescriptionLabel.Text & " by " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmComment.Text = "Comments on " & frmTV.ChannelDescriptionLabel.Text & " by " & frmTV.ChannelNameLabel.Text
                    End If
                    frmComment.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/comment.asp?rtype=podcasttracks&rid=" & UrlEncode(MediaID) & SVvars)
            End Select
            frmComment.Show()
        End If
    End Sub
    Friend Sub Label_MouseEnter(ByVal tLabel As Object)
        ' Hover grows white labels from 8.25 to 10 points and raises them, so the larger text
        ' draws over neighbouring controls; Label_MouseLeave shrinks them back. Labels of other
        ' colours keep their size.
        If tLabel.forecolor = Color.White Then
            tLabel.Font = New Font(CStr(tLabel.Font.Name), 10, FontStyle.Regular, GraphicsUnit.Point)
            tLabel.BringToFront()
        End If
    End Sub
    Friend Sub Label_MouseLeave(ByVal tLabel As Object)
        If tLabel.forecolor = Color.White Then
            tLabel.Font = New Font(CStr(tLabel.Font.Name), 8.25, FontStyle.Regular, GraphicsUnit.Point)
        End If
    End Sub
    Friend Sub labelPurchase_MouseEnter(ByVal tLabel As Object)
        ' Name and size are kept and only bold is toggled: on while the pointer is over the label,
        ' off again in labelPurchase_MouseLeave.
        tLabel.Font = New Font(CStr(tLabel.Font.Name), tLabel.font.size, FontStyle.Bold, GraphicsUnit.Point)
    End Sub
    Friend Sub labelPurchase_MouseLeave(ByVal tLabel As Object)
        tLabel.Font = New Font(CStr(tLabel.Font.Name), tLabel.font.size, FontStyle.Regular, GraphicsUnit.Point)
    End Sub
    Friend Sub RateTrackLabel_Click(ByVal tForm As Object)
        ' Mirrors CommentTrackLabel_Click with rate.asp and "Rate" titles: the same gate,
        ' credentials, ID cuts and rtype values, plus TopMost copied from the active TV window
        ' after Show.
        If tForm.ratetracklabel.forecolor = Color.White Then
            If LastLinkStarted = Nothing Then Exit Sub
            Dim SVid As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
            Dim SVpw As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
            If SVid = Nothing Then SVid = ""
            If SVpw = Nothing Then SVpw = ""
            Dim SVvars As String = "&id=" & SVid & "&p=" & SVpw
            Dim MediaID As String
            Select Case Left(LastLinkStarted, LastLinkStarted.IndexOf("<url>"))
                Case "featuredartists", "videocodes"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If MediaID.EndsWith("</url>") = True Then MediaID = Mid(MediaID, 1, MediaID.Length - 6)
                    If QTI Then
                        frmRate.Text = "Rate " & frmTVQT.ChannelDescriptionLabel.Text & " of " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmRate.Text = "Rate " & frmTV.ChannelDescriptionLabel.Text & " of " & frmTV.ChannelNameLabel.Text
                    End If
                    frmRate.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/rate.asp?rtype=videocodes&rid=" & MediaID & SVvars)
                Case "tv", "radio", "favtv", "favradio"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If QTI Then
                        frmRate.Text = "Rate " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmRate.Text = "Rate " & frmTV.ChannelNameLabel.Text
                    End If
                    frmRate.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/rate.asp?rtype=radiotv&rid=" & MediaID & SVvars)
                Case "video"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("=") + 1)
                    If QTI Then
                        frmRate.Text = "Rate " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmRate.Text = "Rate " & frmTV.ChannelNameLabel.Text
                    End If
                    frmRate.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/rate.asp?rtype=videos&rid=" & MediaID & SVvars)
                Case "podcasts"
                    MediaID = LastLinkStarted.Substring(LastLinkStarted.LastIndexOf("<url>") + 5)
                    If QTI Then
                        frmRate.Text = "Rate " & frmTVQT.ChannelDescriptionLabel.Text & " of " & frmTVQT.ChannelNameLabel.Text
                    Else
                        frmRate.Text = "Rate " & frmTV.ChannelDescriptionLabel.Text & " of " & frmTV.ChannelNameLabel.Text
                    End If
                    frmRate.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/rate.asp?rtype=podcasttracks&rid=" & UrlEncode(MediaID) & SVvars)
            End Select
            frmRate.Show()
            If QTI Then
                frmRate.TopMost = frmTVQT.TopMost
            Else
                frmRate.TopMost = frmTV.TopMost
            End If
        End If
    End Sub
    Public Function GetSearchArrayObject(ByVal SearchListName As String) As tChannels
        Dim ItemIndex As Integer
        ' The index is the number after the first "_" in the tile's name. "SearchList_3" has "_"
        ' at zero-based 10, so Mid starts at 12 and Val gives 3. Val yields 0 when no digits lead,
        ' and an index past VideoArray's bound throws.
        ItemIndex = CInt(Val(Mid(SearchListName, SearchListName.IndexOf("_") + 2)))
        GetSearchArrayObject = frmCSWindow.VideoArray(ItemIndex)
    End Function
End Module
