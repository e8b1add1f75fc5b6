Imports System.Reflection

''' <summary>
''' The action links, menus and small windows of the TV window and the channel browser, acting on
''' what plays: a radio station, a featured song or a playlist video started through StartChannel
''' as the browser's Play buttons start them, and once nothing at all.
''' </summary>
Public Class ActionTests
    Private Shared ReadOnly Property Forms As Global.ValneNia.My.MyProject.MyForms
        Get
            Return Global.ValneNia.My.MyProject.Forms
        End Get
    End Property

    ' The program as sign-in leaves it for the demo account: the TV window's start timer opens the
    ' channel browser, whose start-up loads its pages (the news it shows is closed). frmStart's own
    ' timer would begin a second sign-in, so it is stopped. The replies of the transfer controls
    ' come back on the thread that sent the request, as on the program's own thread, where the
    ' default forms (My.Forms) are the ones shown.
    Private Shared Sub Started()
        ' Installed before anything else, so that every request the transfer controls send from
        ' this test thread already finds a Windows Forms context to send their replies back to.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        ' Runs on every call to Started, so the stub server's readiness does not depend on which
        ' test runs first.
        StubServer.Ensure()
        ' CurrentUser is replaced as a whole on each call, so a user changed by one test does not
        ' carry into the next.
        CurrentUser = New mainmod.tUser With {.UserEmail = "demo@example.com", .UserPwd = "demo123", .UserID = "demo", .DBID = "101", .UserOnLine = True}
        Forms.frmStart.StartTimer.Enabled = False
        TvModule.QTI = False
        ' When the browser is already shown with its Featured list loaded, an earlier test in the
        ' same run has left the program started, and the rest is skipped. Tests therefore share
        ' one TV window and browser until one is closed.
        If frmCSWindow.Visible AndAlso frmCSWindow.FeaturedArtistView.Items.Count > 0 Then Return
        ' Otherwise a new frmCS replaces the shared frmCSWindow, so a closed or half-loaded
        ' browser from an earlier test is not the one the start timer opens.
        frmCSWindow = New frmCS
        Using boxes As New Dialogs
            ' The start-up steps run inside WhileOpen, so its timer is already ticking when
            ' frmNews appears. The timer closes frmNews as soon as it is visible.
            WhileOpen(Of frmNews)(Sub(f) f.Close(), Sub()
                                                        Forms.frmTV.StartTimer.Start()
                                                        Forms.frmTV.Show()
                                                        ' The wait lasts until the browser is visible,
                                                        ' NextAction is empty, Featured artists are listed
                                                        ' and both the radio and featured-artist transfers
                                                        ' are idle. PlayStation and PlaySong depend on those
                                                        ' lists being filled.
                                                        Dialogs.WaitFor(Function() frmCSWindow.Visible AndAlso NextAction = "" AndAlso frmCSWindow.FeaturedArtistView.Items.Count > 0 AndAlso
                                                                            Not frmCSWindow.InetRadio.StillExecuting AndAlso Not frmCSWindow.InetFeaturedArtist.StillExecuting)
                                                    End Sub)
        End Using
    End Sub

    ' Runs action while a timer hands the first shown window of type T (a modal one blocks) to answer.
    Private Shared Sub WhileOpen(Of T As Form)(ByVal answer As Action(Of T), ByVal action As Action)
        ' The Windows Forms timer ticks from the message loop, so it still fires while action is
        ' blocked in a modal window's own loop. It looks for the window every 100 ms.
        Using tick As New Timer With {.Interval = 100}
            AddHandler tick.Tick, Sub()
                                      ' Only a visible form of type T counts, so an instance that
                                      ' is hidden or not yet shown is passed over. When several
                                      ' are visible, the first in OpenForms order is taken.
                                      Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                      If f IsNot Nothing Then
                                          ' The timer stops before answer runs, so a tick during
                                          ' answer cannot hand the same window over a second time.
                                          tick.Stop()
                                          answer(f)
                                      End If
                                  End Sub
            tick.Start()
            ' action runs synchronously. If no T ever appears, answer is never called, and the
            ' timer keeps ticking until Using disposes it after action returns.
            action()
        End Using
    End Sub

    ' Raises a label's Click, MouseEnter or MouseLeave as the label does on the user's mouse.
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String)
        ' Control's protected On-methods are reached through reflection with empty EventArgs,
        ' which runs the label's own handlers. A handler's exception reaches the caller wrapped in
        ' TargetInvocationException. name must be the method's exact name, such as "OnClick";
        ' otherwise GetMethod returns Nothing.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Plays the station a Radio page search finds, as the Play button does.
    Private Shared Sub PlayStation(ByVal name As String)
        Started()
        frmCSWindow.TabControl1.SelectedTab = frmCSWindow.RadioPage
        frmCSWindow.RadioSearchBox.Text = name
        frmCSWindow.RadioSearchButton.PerformClick()
        ' The search must give exactly one row, and its text must be the name, so the row then
        ' selected is the station asked for.
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.InetRadio.StillExecuting AndAlso frmCSWindow.RadioView.Items.Count = 1 AndAlso frmCSWindow.RadioView.Items(0).Text = name))
        frmCSWindow.RadioView.Items(0).Selected = True
        frmCSWindow.PlayRadioButton.PerformClick()
    End Sub

    ' Plays a featured artist's song, chosen on the Featured page as a click on the artist lists them.
    Private Shared Sub PlaySong(ByVal artist As String, ByVal song As String)
        Started()
        frmCSWindow.TabControl1.SelectedTab = frmCSWindow.FeaturedArtistPage
        frmCSWindow.FeaturedArtistView.Items.Cast(Of ListViewItem).First(Function(i) i.Text = artist).Selected = True
        ' Called directly in place of the click on the artist, once that artist's row is selected.
        frmCSWindow.LoadFeaturedSongs()
        ' FeaturedSongs(0).ChannelName matching the artist shows that the loaded list belongs to
        ' this artist, not to one chosen earlier.
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.InetFeaturedSongs.StillExecuting AndAlso frmCSWindow.FeaturedSongs(0).ChannelName = artist))
        frmCSWindow.FeaturedSongView.Items.Cast(Of ListViewItem).First(Function(i) i.Text = song).Selected = True
        frmCSWindow.PlayFeaturedArtistButton.PerformClick()
        ' The player is stopped right after the song starts, so it does not keep playing into
        ' later steps. The TV window still names the song as what plays.
        Forms.frmTV.TvBox.Ctlcontrols.stop()
    End Sub

    ' Closes a small window the links opened, so the next test gets a new one.
    Private Shared Sub Done(ByVal f As Form)
        ' Closing a shown default form disposes it, so My.Forms hands out a new instance on its
        ' next use.
        If f.Visible Then f.Close()
    End Sub

    <Fact>
    Public Sub ShareCopiesTheStationsLinkFromTheTvWindowAndTheBrowser()
        PlayStation("Tokyo Rock Wave")
        Using boxes As New Dialogs
            Raise(Forms.frmTV.ShareTrackLabel, "OnClick")
            ' Both windows give the same station id, 507, but different hosts. Each click adds one
            ' message box, which makes two in all.
            Assert.Equal("Check this link out for Radio Station Tokyo Rock Wave: http://www.streamdeck.example/asp/default.asp?area=radio&id=507", Clipboard.GetText())
            Raise(frmCSWindow.ShareTrackLabel, "OnClick")
            Assert.Equal("Check this link out for Radio Station Tokyo Rock Wave: http://www.samplesite.example/asp/default.asp?area=radio&id=507", Clipboard.GetText())
            Assert.Equal(2, boxes.Seen.Count)
            Assert.All(boxes.Seen, Sub(t) Assert.StartsWith("The link to Tokyo Rock Wave is now stored on your clipboard.", t))
        End Using
    End Sub

    <Fact>
    Public Sub ShareNamesAFeaturedSongOfItsArtistAndTheBrowserLinksOnlyAudioOnlySongs()
        PlaySong("Lumen Drift", "Slow Tide")
        Using boxes As New Dialogs
            Raise(Forms.frmTV.ShareTrackLabel, "OnClick")
            Assert.Equal("Check this link out for Slow Tide of Lumen Drift: http://www.streamdeck.example/asp/default.asp?area=featured&id=701", Clipboard.GetText())
            ' With Slow Tide selected in the browser, its Share shows no box, so only the TV
            ' window's box is seen.
            Raise(frmCSWindow.ShareTrackLabel, "OnClick")
            Assert.Single(boxes.Seen)
            frmCSWindow.FeaturedSongView.SelectedItems.Clear()
            frmCSWindow.FeaturedSongView.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "North Sea Lights").Selected = True
            Raise(frmCSWindow.ShareTrackLabel, "OnClick")
            ' Once North Sea Lights is selected instead, the browser's Share copies a link with id
            ' 703 and the same wording as the TV window's.
            Assert.Equal("Check this link out for North Sea Lights of Lumen Drift: http://www.samplesite.example/asp/default.asp?area=featured&id=703", Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub APlaylistVideosLinksTakeTheVideosIdAndTheBrowserSharesNoVideo()
        Started()
        frmCSWindow.LoadSharedPlayList("201")
        ' The wait ends when the TV window names the playlist's first video, which shows that
        ' playlist 201 has started.
        Assert.True(Dialogs.WaitFor(Function() Forms.frmTV.ChannelNameLabel.Text = "Sunset over the harbour"))
        Forms.frmTV.TvBox.Ctlcontrols.stop()
        Using boxes As New Dialogs
            Raise(Forms.frmTV.ShareTrackLabel, "OnClick")
            ' For this video, the link takes the id from the video's own address.
            Assert.Equal("Check this link out for Sunset over the harbour: http://www.streamdeck.example/asp/default.asp?area=video&id=yQ3kTq8ZbA1", Clipboard.GetText())
            Raise(frmCSWindow.ShareTrackLabel, "OnClick")
            Assert.Single(boxes.Seen)
            ' The metacafe and myspace videos' addresses hold their ids in other places.
            Forms.frmTV.Button1.PerformClick()
            ' After two clicks of Button1, the TV window shows "Harbour crane at work", whose link
            ' takes the numeric id 81201.
            Forms.frmTV.Button1.PerformClick()
            Raise(Forms.frmTV.ShareTrackLabel, "OnClick")
            Assert.Equal("Check this link out for Harbour crane at work: http://www.streamdeck.example/asp/default.asp?area=video&id=81201", Clipboard.GetText())
            ' Playlist 202 replaces 201, and one click of Button1 brings up "Acoustic jazz cover",
            ' with id 7012348.
            frmCSWindow.LoadSharedPlayList("202")
            Assert.True(Dialogs.WaitFor(Function() Forms.frmTV.ChannelNameLabel.Text = "Jazz trio live session"))
            Forms.frmTV.Button1.PerformClick()
            Raise(Forms.frmTV.ShareTrackLabel, "OnClick")
            Assert.Equal("Check this link out for Acoustic jazz cover: http://www.streamdeck.example/asp/default.asp?area=video&id=7012348", Clipboard.GetText())
            Forms.frmTV.TvBox.Ctlcontrols.stop()
        End Using
        ' These run after the Dialogs scope has closed. Their windows are titled for the last
        ' video brought up, not for the first one in the playlist.
        Raise(Forms.frmTV.CommentTrackLabel, "OnClick")
        Raise(Forms.frmTV.RateTrackLabel, "OnClick")
        Assert.Equal("Comments on Acoustic jazz cover", Forms.frmComment.Text)
        Assert.Equal("Rate Acoustic jazz cover", Forms.frmRate.Text)
        Done(Forms.frmComment)
        Done(Forms.frmRate)
    End Sub

    <Fact>
    Public Sub WithNothingPlayingTheGreyLinksDoNothing()
        ' The clipboard is seeded with a known value, so a copy by any Share click would show at
        ' the end.
        Clipboard.SetText("before")
        ' The new frmTV is never shown and has played nothing, so its links are in their starting
        ' state.
        Using boxes As New Dialogs, fresh As New frmTV
            For Each link As Label In {fresh.ShareTrackLabel, fresh.CommentTrackLabel, fresh.RateTrackLabel, fresh.ChatLabel, fresh.UrlLabel}
                Assert.Equal(Drawing.Color.LightGray, link.ForeColor)
                ' Each grey link is clicked in turn, and none may show a box, change the clipboard
                ' or open a Comment or Rate window.
                Raise(link, "OnClick")
            Next
            Assert.Empty(boxes.Seen)
        End Using
        Assert.Equal("before", Clipboard.GetText())
        Assert.False(Application.OpenForms.OfType(Of frmComment).Any() OrElse Application.OpenForms.OfType(Of frmRate).Any())
    End Sub

    <Fact>
    Public Sub CommentAndRateOpenTitledForWhatPlaysOrIsChosen()
        PlayStation("Tokyo Rock Wave")
        Raise(Forms.frmTV.CommentTrackLabel, "OnClick")
        Assert.True(Forms.frmComment.Visible)
        Assert.Equal("Comments on Tokyo Rock Wave", Forms.frmComment.Text)
        Raise(Forms.frmTV.RateTrackLabel, "OnClick")
        Assert.True(Forms.frmRate.Visible)
        Assert.Equal("Rate Tokyo Rock Wave", Forms.frmRate.Text)
        Done(Forms.frmComment)
        Done(Forms.frmRate)

        PlaySong("Lumen Drift", "Slow Tide")
        Raise(frmCSWindow.CommentTrackLabel, "OnClick")
        ' The browser's Comment names the song "by" its artist, while the TV window's Rate, below,
        ' names it "of" its artist. The test pins both wordings.
        Assert.Equal("Comments on Slow Tide by Lumen Drift", Forms.frmComment.Text)
        Raise(Forms.frmTV.RateTrackLabel, "OnClick")
        Assert.Equal("Rate Slow Tide of Lumen Drift", Forms.frmRate.Text)
        Done(Forms.frmComment)
        Done(Forms.frmRate)
    End Sub

    <Fact>
    Public Sub ChatOpensTheChatOnTheStation()
        PlayStation("Tokyo Rock Wave")
        Raise(Forms.frmTV.ChatLabel, "OnClick")
        Assert.True(Forms.frmComment.Visible)
        Assert.Equal("Chat on Tokyo Rock Wave", Forms.frmComment.Text)
        Done(Forms.frmComment)
        ' Done disposed the first frmComment, so the browser's Chat opens a new instance with the
        ' same title.
        Raise(frmCSWindow.ChatLabel, "OnClick")
        Assert.Equal("Chat on Tokyo Rock Wave", Forms.frmComment.Text)
        Done(Forms.frmComment)
    End Sub

    <Fact>
    Public Sub WebLinksHandTheStationsSiteToTheSystemAndBuyNowOpensTheShop()
        PlayStation("Harbour FM")
        ' A station with a web site turns UrlLabel white and keeps the site's address in its Tag.
        Assert.Equal(Drawing.Color.White, Forms.frmTV.UrlLabel.ForeColor)
        Assert.Equal("http://www.harbourfm.example", Forms.frmTV.UrlLabel.Tag)
        ' No program to open an address is installed here, so Process.Start fails.
        For Each link As Label In {Forms.frmTV.UrlLabel, frmCSWindow.WebSiteLabel}
            Dim e As Exception = Assert.Throws(Of TargetInvocationException)(Sub() Raise(link, "OnClick"))
            ' The inner Win32Exception shows that each handler got as far as handing the address
            ' to Process.Start.
            Assert.IsType(Of ComponentModel.Win32Exception)(e.InnerException)
        Next
        Using login As New frmLogin
            login.Show()
            ' frmLogin is disposed at End Using, but the frmBuyApp it opened is the default
            ' instance and stays shown.
            login.btnPurchase.PerformClick()
        End Using
        Assert.True(Forms.frmBuyApp.Visible)
        ' The window's Tag holds the shop address it was opened with, including the product and
        ' cache parameters.
        Assert.Equal("http://www.shop.example/asp/buycart_valnenia_app.asp?newproduct=1111&clearcache=1", Forms.frmBuyApp.Tag)
        Done(Forms.frmBuyApp)
    End Sub

    <Fact>
    Public Sub HelpAboutAndBadLinkMenus()
        PlayStation("Tokyo Rock Wave")
        Forms.frmTV.HelpToolStripMenuItem.PerformClick()
        Assert.True(Forms.frmHelp.Visible)
        Assert.Equal("http://www.streamdeck.example/content/help.php", Forms.frmHelp.Tag)
        Done(Forms.frmHelp)

        Dim about As String = ""
        ' The About box is modal. WhileOpen's timer reads its title and version, then clicks OK to
        ' end ShowDialog. about stays empty if the box never appears.
        WhileOpen(Of frmAboutValneNia)(Sub(f)
                                           about = f.Text & "|" & f.LabelVersion.Text
                                           f.OK_Button.PerformClick()
                                       End Sub, AddressOf Forms.frmTV.AboutValneNiaToolStripMenuItem.PerformClick)
        Assert.Equal("About ValneNia|Version 1.0.0.0", about)

        Using boxes As New Dialogs
            Forms.frmTV.ReportBadLinkToolStripMenuItem.PerformClick()
            ' Reporting a bad link shows exactly this one message.
            Assert.Equal({"Thanks for letting us know and helping us to get you the best content on the web"}, boxes.Seen)
        End Using
        ' The comment text sent is the area name, the marker <url> and the station's record
        ' address, URL-encoded as a whole.
        Assert.Equal("http://www.streamdeck.example/mboxconnect/badlinkreporter.asp?txtcomment=" & Net.WebUtility.UrlEncode("radio<url>http://www.mediahub.example/connect/radiotvrecord.php?id=507"), frmCSWindow.inetBadLink.URL)
        ' Waiting until the request has finished keeps it from running into the next test.
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.inetBadLink.StillExecuting))
    End Sub

    <Fact>
    Public Sub TheFavouritesReloadWhenTheAccountWindowClosesWithOkOnly()
        Started()
        ' The URL is emptied first, so a reload shows up as a new address and no reload leaves it
        ' empty.
        frmCSWindow.inetFavs.URL = ""
        WhileOpen(Of frmJalsaRelAccount)(Sub(f) f.btnCancel.PerformClick(), AddressOf Forms.frmTV.CreateAccountToolStripMenuItem.PerformClick)
        Assert.Equal("", frmCSWindow.inetFavs.URL)
        ' Only OK reloads the favourites, with a radio and TV guide request.
        WhileOpen(Of frmJalsaRelAccount)(Sub(f) f.btnOK.PerformClick(), AddressOf Forms.frmTV.CreateAccountToolStripMenuItem.PerformClick)
        Assert.StartsWith("http://www.sampletv.example/mboxconnect/radiotvguide.php?", frmCSWindow.inetFavs.URL)
        Dialogs.WaitFor(Function() Not frmCSWindow.inetFavs.StillExecuting)
    End Sub

    <Fact>
    Public Sub LinksGrowUnderTheMouseOnlyWhileWhiteAndPurchaseTurnsBold()
        PlayStation("Tokyo Rock Wave")
        Dim share As Label = Forms.frmTV.ShareTrackLabel
        Raise(share, "OnMouseEnter")
        ' While the link is white, the mouse grows it to 10 points, and leaving brings it back to
        ' 8.25.
        Assert.Equal(10.0F, share.Font.SizeInPoints)
        Raise(share, "OnMouseLeave")
        Assert.Equal(8.25F, share.Font.SizeInPoints)
        Using fresh As New frmTV
            Raise(fresh.ShareTrackLabel, "OnMouseEnter")
            ' On a new window, where the link is grey, the mouse leaves it at the form's font
            ' size.
            Assert.Equal(fresh.Font.SizeInPoints, fresh.ShareTrackLabel.Font.SizeInPoints)
            Raise(fresh.LabelPurchase, "OnMouseEnter")
            ' The purchase label turns bold on enter rather than growing, and loses the bold on
            ' leave.
            Assert.True(fresh.LabelPurchase.Font.Bold)
            Raise(fresh.LabelPurchase, "OnMouseLeave")
            Assert.False(fresh.LabelPurchase.Font.Bold)
        End Using
    End Sub
End Class
