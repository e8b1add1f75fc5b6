Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only while the label is drawn white, which this handler treats as the enabled state. It
    ''' then opens a chat for the item selected in the list behind the current tab. The argument
    ''' passed to StartChat is the item's display text, not an ID.
    ''' </summary>
    Private Sub ChatLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatLabel.Click
        If ChatLabel.ForeColor <> Color.White Then Exit Sub
        ' The tab's Tag string selects which list view is read. A tab whose Tag matches no Case
        ' does nothing.
        Select Case TabControl1.SelectedTab.Tag
            Case "tv"
                If TVView.Items.Count = 0 Then Exit Sub
                If TVView.SelectedItems.Count = 0 Then Exit Sub
                StartChat(TVView.SelectedItems(0).Text)
            Case "radio"
                If RadioView.Items.Count = 0 Then Exit Sub
                If RadioView.SelectedItems.Count = 0 Then Exit Sub
                StartChat(RadioView.SelectedItems(0).Text)
            Case "videocodes"
                If VideoCodeArtistView.Items.Count = 0 Then Exit Sub
                If VideoCodeArtistView.SelectedItems.Count = 0 Then Exit Sub
                StartChat(VideoCodeArtistView.SelectedItems(0).Text)
            Case "featuredartists"
                If FeaturedArtistView.Items.Count = 0 Then Exit Sub
                If FeaturedArtistView.SelectedItems.Count = 0 Then Exit Sub
                StartChat(FeaturedArtistView.SelectedItems(0).Text)
            Case "fav"
                If ChannelsByName.Items.Count = 0 Then Exit Sub
                If ChannelsByName.SelectedItems.Count = 0 Then Exit Sub
                StartChat(ChannelsByName.SelectedItems(0).Text)
            ' VB Case blocks do not fall through, so the "video" tab does nothing here rather than
            ' running the podcasts branch.
            Case "video"
            Case "podcasts"
                If PodCastView.Items.Count = 0 Then Exit Sub
                If PodCastView.SelectedItems.Count = 0 Then Exit Sub
                StartChat(PodCastView.SelectedItems(0).Text)
        End Select

    End Sub

    ''' <summary>
    ''' Hover styling is shared through TvModule, so every link label on the form highlights the
    ''' same way.
    ''' </summary>
    Private Sub ChatLabel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatLabel.MouseEnter
        TvModule.Label_MouseEnter(ChatLabel)
    End Sub

    Private Sub ChatLabel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatLabel.MouseLeave
        TvModule.Label_MouseLeave(ChatLabel)
    End Sub

    ''' <summary>
    ''' Builds a comment-page URL for the selected channel, song or podcast track, points
    ''' frmComment's browser at it, and shows the window only if an ID was found.
    ''' </summary>
    Private Sub CommentTrackLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommentTrackLabel.Click
        Dim ID As String = ""
        Dim VoipURL As String
        If CommentTrackLabel.ForeColor <> Color.White Then Exit Sub
        ' The stored profile id and password are read through GetSetting and URL-encoded. If
        ' nothing has been saved, both default to empty text.
        Dim JalsarelID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        Dim JalsarelPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        ' These guards keep the concatenation below working with empty text if UrlEncode hands
        ' back Nothing.
        If JalsarelID Is Nothing Then JalsarelID = ""
        If JalsarelPassword Is Nothing Then JalsarelPassword = ""
        ' These credentials are appended as the trailing query parameters of every comment URL
        ' built below.
        VoipURL = "&id=" & JalsarelID & "&p=" & JalsarelPassword

        Select Case TabControl1.SelectedTab.Tag
            Case "tv"
                If TVView.Items.Count = 0 Then Exit Sub
                If TVView.SelectedItems.Count = 0 Then Exit Sub
                ' The selected item's Tag holds the array index written when the list was filled,
                ' so it maps the row back to its record.
                ID = TVArray(TVView.SelectedItems(0).Tag).ChannelID
                frmComment.Text = "Comments on " & TVView.SelectedItems(0).Text
                ' TV, radio and favourites all use rtype=radiotv, with the numeric ChannelID
                ' appended unencoded.
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "radio"
                If RadioView.Items.Count = 0 Then Exit Sub
                If RadioView.SelectedItems.Count = 0 Then Exit Sub
                ID = RadioArray(RadioView.SelectedItems(0).Tag).ChannelID
                frmComment.Text = "Comments on " & RadioView.SelectedItems(0).Text
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "videocodes"
                If VideoCodeSongView.Items.Count = 0 Then Exit Sub
                If VideoCodeSongView.SelectedItems.Count = 0 Then Exit Sub
                ' The song list supplies the ID, while the artist list only supplies the "by" part
                ' of the window title.
                ID = Vids(VideoCodeSongView.SelectedItems(0).Tag).ChannelID
                'Comments on <song> by <artist>
                frmComment.Text = "Comments on " & VideoCodeSongView.SelectedItems(0).Text & " by " & VideoCodeArtistView.SelectedItems(0).Text
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=videocodes&rid=" & ID & VoipURL)
            Case "featuredartists"
                If FeaturedSongView.Items.Count = 0 Then Exit Sub
                If FeaturedSongView.SelectedItems.Count = 0 Then Exit Sub
                ID = FeaturedSongs(FeaturedSongView.SelectedItems(0).Tag).ChannelID
                'Comments on <song> by <artist>
                frmComment.Text = "Comments on " & FeaturedSongView.SelectedItems(0).Text & " by " & FeaturedArtistView.SelectedItems(0).Text
                ' Featured songs share the videocodes rtype with the video-code tab, so both tabs
                ' address the same kind of record on the server.
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=videocodes&rid=" & ID & VoipURL)
            Case "fav"
                If ChannelsByName.Items.Count = 0 Then Exit Sub
                If ChannelsByName.SelectedItems.Count = 0 Then Exit Sub
                ID = Channels(ChannelsByName.SelectedItems(0).Tag).ChannelID
                frmComment.Text = "Comments on " & ChannelsByName.SelectedItems(0).Text
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "video"
            Case "podcasts"
                If PodCastTrackView.Items.Count = 0 Then Exit Sub
                If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
                ' Tracks flagged as local get no comment page. The Sub exits before ID is set, so
                ' no window appears.
                If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).isLocal = True Then Exit Sub
                ' The podcast rid joins the track URL and the podcast's ChannelID with tag-like
                ' markers. An example is "<track url></url><id>7</id>".
                ID = PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).ChannelURL & "</url><id>" & PodCastArray(PodCastView.SelectedItems(0).Tag).ChannelID & "</id>"
                'Comments on <track> by <podcast>
                frmComment.Text = "Comments on " & PodCastTrackView.SelectedItems(0).Text & " by " & PodCastView.SelectedItems(0).Text
                ' Unlike the other cases, this rid is URL-encoded as a whole, because it carries
                ' '<', '/' and the track URL's own reserved characters.
                frmComment.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/comment.asp?rtype=podcasttracks&rid=" & UrlEncode(ID) & VoipURL)
        End Select
        ' ID stays empty on the "video" tab or when the tab Tag matches no Case, so the comment
        ' window is shown only after a branch actually navigated.
        If ID.Length > 0 Then
            ' The comment window copies TopMost from whichever player form is active, frmTVQT when
            ' QTI is True and frmTV otherwise, so it sits at the same z-order level.
            If QTI = True Then
                frmComment.TopMost = frmTVQT.TopMost
            Else
                frmComment.TopMost = frmTV.TopMost
            End If
            frmComment.Show()
        End If

    End Sub

    ''' <summary>
    ''' Same shared hover styling as the other labels.
    ''' </summary>
    Private Sub CommentTrackLabel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommentTrackLabel.MouseEnter
        TvModule.Label_MouseEnter(CommentTrackLabel)
    End Sub

    Private Sub CommentTrackLabel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommentTrackLabel.MouseLeave
        TvModule.Label_MouseLeave(CommentTrackLabel)
    End Sub

    ''' <summary>
    ''' Follows the same steps as the comment handler: the white-label check, stored credentials, a
    ''' per-tab ID, and a guarded Show. It targets rate.asp and frmRate instead.
    ''' </summary>
    Private Sub RateTrackLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateTrackLabel.Click
        Dim ID As String = ""
        Dim VoipURL As String
        If RateTrackLabel.ForeColor <> Color.White Then Exit Sub
        Dim JalsarelID As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        Dim JalsarelPassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        If JalsarelID Is Nothing Then JalsarelID = ""
        If JalsarelPassword Is Nothing Then JalsarelPassword = ""
        VoipURL = "&id=" & JalsarelID & "&p=" & JalsarelPassword

        Select Case TabControl1.SelectedTab.Tag
            Case "tv"
                If TVView.Items.Count = 0 Then Exit Sub
                If TVView.SelectedItems.Count = 0 Then Exit Sub
                ID = TVArray(TVView.SelectedItems(0).Tag).ChannelID
                frmRate.Text = "Rate " & TVView.SelectedItems(0).Text
                ' The rtype values match the comment handler, so both pages receive identical rid
                ' values for the same selection.
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "radio"
                If RadioView.Items.Count = 0 Then Exit Sub
                If RadioView.SelectedItems.Count = 0 Then Exit Sub
                ID = RadioArray(RadioView.SelectedItems(0).Tag).ChannelID
                frmRate.Text = "Rate " & RadioView.SelectedItems(0).Text
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "videocodes"
                If VideoCodeSongView.Items.Count = 0 Then Exit Sub
                If VideoCodeSongView.SelectedItems.Count = 0 Then Exit Sub
                ID = Vids(VideoCodeSongView.SelectedItems(0).Tag).ChannelID
                ' Rate titles read "Rate <song> of <artist>", while comment titles use "by".
                frmRate.Text = "Rate " & VideoCodeSongView.SelectedItems(0).Text & " of " & VideoCodeArtistView.SelectedItems(0).Text
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=videocodes&rid=" & ID & VoipURL)
            Case "featuredartists"
                If FeaturedSongView.Items.Count = 0 Then Exit Sub
                If FeaturedSongView.SelectedItems.Count = 0 Then Exit Sub
                ID = FeaturedSongs(FeaturedSongView.SelectedItems(0).Tag).ChannelID
                frmRate.Text = "Rate " & FeaturedSongView.SelectedItems(0).Text & " of " & FeaturedArtistView.SelectedItems(0).Text
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=videocodes&rid=" & ID & VoipURL)
            Case "fav"
                If ChannelsByName.Items.Count = 0 Then Exit Sub
                If ChannelsByName.SelectedItems.Count = 0 Then Exit Sub
                ID = Channels(ChannelsByName.SelectedItems(0).Tag).ChannelID
                frmRate.Text = "Rate " & ChannelsByName.SelectedItems(0).Text
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=radiotv&rid=" & ID & VoipURL)
            Case "video"
            Case "podcasts"
                If PodCastTrackView.Items.Count = 0 Then Exit Sub
                If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
                If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).isLocal = True Then Exit Sub
                ' Uses the same composite track-URL and podcast-ID rid as the comment handler,
                ' again URL-encoded whole when appended.
                ID = PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).ChannelURL & "</url><id>" & PodCastArray(PodCastView.SelectedItems(0).Tag).ChannelID & "</id>"
                frmRate.Text = "Rate " & PodCastTrackView.SelectedItems(0).Text & " of " & PodCastView.SelectedItems(0).Text
                frmRate.WebBrowser1.Navigate("http://www.media" & mainmod.URLInsert & "portal.example/connect/rate.asp?rtype=podcasttracks&rid=" & UrlEncode(ID) & VoipURL)
        End Select
        ' An empty ID means no branch navigated, so frmRate stays hidden.
        If ID.Length > 0 Then
            If QTI = True Then
                frmRate.TopMost = frmTVQT.TopMost
            Else
                frmRate.TopMost = frmTV.TopMost
            End If
            frmRate.Show()
        End If

    End Sub

    ''' <summary>
    ''' Same shared hover styling as the other labels.
    ''' </summary>
    Private Sub RateTrackLabel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateTrackLabel.MouseEnter
        TvModule.Label_MouseEnter(RateTrackLabel)
    End Sub

    Private Sub RateTrackLabel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateTrackLabel.MouseLeave
        TvModule.Label_MouseLeave(RateTrackLabel)
    End Sub

    ''' <summary>
    ''' Opens the selected record's LinkURL through OpenWebLink. The label must be white, and the
    ''' record must have a non-empty link.
    ''' </summary>
    Private Sub WebSiteLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebSiteLabel.Click
        If WebSiteLabel.ForeColor <> Color.White Then Exit Sub
        Select Case TabControl1.SelectedTab.Tag
            Case "tv"
                If TVView.Items.Count = 0 Then Exit Sub
                If TVView.SelectedItems.Count = 0 Then Exit Sub
                ' The Nothing test must come before reading Length, since LinkURL may never have
                ' been assigned for a record.
                If Not TVArray(TVView.SelectedItems(0).Tag).LinkURL Is Nothing Then
                    If TVArray(TVView.SelectedItems(0).Tag).LinkURL.Length > 0 Then OpenWebLink(TVArray(TVView.SelectedItems(0).Tag).LinkURL)
                End If
            Case "radio"
                If RadioView.Items.Count = 0 Then Exit Sub
                If RadioView.SelectedItems.Count = 0 Then Exit Sub
                If Not RadioArray(RadioView.SelectedItems(0).Tag).LinkURL Is Nothing Then
                    If RadioArray(RadioView.SelectedItems(0).Tag).LinkURL.Length > 0 Then OpenWebLink(RadioArray(RadioView.SelectedItems(0).Tag).LinkURL)
                End If
            ' Video-code and video tabs have no website action.
            Case "videocodes"
            Case "featuredartists"
                If FeaturedSongView.Items.Count = 0 Then Exit Sub
                If FeaturedSongView.SelectedItems.Count = 0 Then Exit Sub
                If Not FeaturedSongs(FeaturedSongView.SelectedItems(0).Tag).LinkURL Is Nothing Then
                    If FeaturedSongs(FeaturedSongView.SelectedItems(0).Tag).LinkURL.Length > 0 Then OpenWebLink(FeaturedSongs(FeaturedSongView.SelectedItems(0).Tag).LinkURL)
                End If
            Case "fav"
                If ChannelsByName.Items.Count = 0 Then Exit Sub
                If ChannelsByName.SelectedItems.Count = 0 Then Exit Sub
                If Not Channels(ChannelsByName.SelectedItems(0).Tag).LinkURL Is Nothing Then
                    If Channels(ChannelsByName.SelectedItems(0).Tag).LinkURL.Length > 0 Then OpenWebLink(Channels(ChannelsByName.SelectedItems(0).Tag).LinkURL)
                End If
            Case "video"
            Case "podcasts"
                If PodCastTrackView.Items.Count = 0 Then Exit Sub
                If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
                ' For podcasts, the link comes from the selected track, not from the podcast
                ' itself.
                If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).LinkURL Is Nothing Then Exit Sub
                If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).LinkURL.Length = 0 Then Exit Sub
                OpenWebLink(PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).LinkURL)

        End Select

    End Sub

    ''' <summary>
    ''' Opens a link in the system's default handler, but only when it parses as an absolute http or
    ''' https URI. Anything else is dropped silently.
    ''' </summary>
    Private Sub OpenWebLink(ByVal link As String)
        Dim parsed As System.Uri = Nothing
        If Not System.Uri.TryCreate(link, System.UriKind.Absolute, parsed) Then Exit Sub
        ' Schemes such as file or mailto are rejected here, so Process.Start only ever receives
        ' web addresses.
        If parsed.Scheme <> System.Uri.UriSchemeHttp AndAlso parsed.Scheme <> System.Uri.UriSchemeHttps Then Exit Sub
        ' AbsoluteUri passes the parsed, canonical form of the address rather than the raw input
        ' string.
        Process.Start(parsed.AbsoluteUri)
    End Sub

    ''' <summary>
    ''' Same shared hover styling as the other labels.
    ''' </summary>
    Private Sub WebSiteLabel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebSiteLabel.MouseEnter
        TvModule.Label_MouseEnter(WebSiteLabel)
    End Sub

    Private Sub WebSiteLabel_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebSiteLabel.MouseLeave
        TvModule.Label_MouseLeave(WebSiteLabel)
    End Sub

End Class
