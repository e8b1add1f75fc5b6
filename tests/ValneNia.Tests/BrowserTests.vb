''' <summary>
''' Start-up after sign-in, the channel browser's Radio and Featured pages, the TV window's controls
''' and the QuickTime window, driven for the demo account as frmStart leaves the program after
''' sign-in.
''' </summary>
Public Class BrowserTests
    Implements IDisposable

    ' Answers the message boxes each test brings with Yes.
    Private ReadOnly Boxes As New Dialogs(DialogResult.Yes)

    ''' <summary>
    ''' xUnit builds a new instance for each test and disposes it afterwards, so the Yes-answering
    ''' timer lives exactly as long as one test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
    End Sub

    ''' <summary>
    ''' My.Forms hands back the program's default frmTV, the same instance the program's own code
    ''' shows and fills, so assertions read what the program set on it.
    ''' </summary>
    Private Shared Function Tv() As frmTV
        Return Global.ValneNia.My.MyProject.Forms.frmTV
    End Function

    ''' <summary>
    ''' This is the default frmTVQT, the window playback goes to when TvModule.QTI is True.
    ''' </summary>
    Private Shared Function TvQT() As frmTVQT
        Return Global.ValneNia.My.MyProject.Forms.frmTVQT
    End Function

    ''' <summary>Closes each window of type T as it shows (a modal window blocks the test) and counts them.</summary>
    Private Class Closer(Of T As Form)
        Implements IDisposable
        ''' <summary>
        ''' This counts closes across all ticks, so a test can assert how many times a window of
        ''' type T appeared.
        ''' </summary>
        Public Seen As Integer
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread only while messages are pumped, as in
        ''' Dialogs.WaitFor or a modal window's loop.
        ''' </summary>
        Private WithEvents Ticker As New Timer With {.Interval = 100}

        Public Sub New()
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
            ' ToArray takes a snapshot first, because Close removes forms from OpenForms while the
            ' loop runs; only visible windows are counted and closed.
            For Each f As T In Application.OpenForms.OfType(Of T)().Where(Function(x) x.Visible).ToArray()
                Seen += 1
                f.Close()
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer ends the watch, so windows of type T shown after the Using block
            ' stay open.
            Ticker.Dispose()
        End Sub
    End Class

    ' The demo account as sign-in leaves it. frmStart's own timer would begin a second sign-in
    ' once FinalizeStartup touches frmStart, so it is stopped.
    Private Shared Sub SignedIn()
        ' Replies and player states are then handed back to this thread, as to the program's own.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        StubServer.Ensure()
        ' The DBID 101 is the folder the export tests write under users, and the UserID and
        ' UserPwd here reappear as the login and password in the play URL checked on the Radio
        ' page.
        CurrentUser = New mainmod.tUser With {.UserEmail = "demo@example.com", .UserPwd = "demo123", .UserID = "demo", .DBID = "101", .UserOnLine = True}
        ' Reading My.Forms.frmStart creates the form if it doesn't exist yet, so its timer is
        ' turned off before anything else can touch frmStart.
        Global.ValneNia.My.MyProject.Forms.frmStart.StartTimer.Enabled = False
        ' With QTI False, playback goes to frmTV rather than frmTVQT.
        TvModule.QTI = False
    End Sub

    ' Start-up in a new channel browser, begun by the TV window's start timer as after sign-in;
    ' returns once the browser has loaded its pages.
    Private Shared Sub StartUp()
        SignedIn()
        ' A new browser makes start-up load the type lists, radio page and featured artists afresh
        ' instead of reusing an earlier result.
        frmCSWindow = New frmCS
        ' The timer is started before Show, so start-up runs the way it does after sign-in.
        Tv().StartTimer.Start()
        Tv().Show()
        ' Start-up counts as done once no action is queued and both requests have finished with
        ' songs listed; the result is not asserted here, so a timeout only shows up in the
        ' callers' assertions.
        Dialogs.WaitFor(Function() frmCSWindow.Visible AndAlso NextAction = "" AndAlso frmCSWindow.FeaturedSongView.Items.Count > 0 AndAlso
                            Not frmCSWindow.InetRadio.StillExecuting AndAlso Not frmCSWindow.InetFeaturedSongs.StillExecuting)
    End Sub

    ' The started program that the page tests act on.
    Private Shared Sub Started()
        ' More than one radio row means an earlier test already started the program; the one-row
        ' error or empty states don't count. Such a browser is reused, and only the sign-in state
        ' is reset.
        If frmCSWindow.Visible AndAlso frmCSWindow.RadioView.Items.Count > 1 Then
            SignedIn()
            Return
        End If
        ' Start-up may open frmNews; closing it as it shows keeps it from blocking the wait.
        Using news As New Closer(Of frmNews)
            StartUp()
        End Using
    End Sub

    ' The Radio page after a search by name, as the Find button runs it.
    Private Shared Sub SearchRadio(ByVal name As String)
        ' The Radio tab is selected first, as a user would have it showing before pressing Find.
        frmCSWindow.TabControl1.SelectedTab = frmCSWindow.RadioPage
        frmCSWindow.RadioSearchBox.Text = name
        frmCSWindow.RadioSearchButton.PerformClick()
        ' The wait ends when the request has finished and at least one row, even a placeholder, is
        ' listed.
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.InetRadio.StillExecuting AndAlso frmCSWindow.RadioView.Items.Count > 0))
    End Sub

    ' The Featured page with the songs of one artist, as a click on the artist lists them.
    Private Shared Sub ChooseArtist(ByVal name As String)
        frmCSWindow.TabControl1.SelectedTab = frmCSWindow.FeaturedArtistPage
        frmCSWindow.FeaturedArtistView.Items.Cast(Of ListViewItem).First(Function(i) i.Text = name).Selected = True
        ' Selecting the row doesn't load the songs by itself, so the method a click would reach is
        ' called directly.
        frmCSWindow.LoadFeaturedSongs()
        ' Checking the first song's artist makes sure the list now holds this artist's songs, not
        ' those of the previously chosen artist.
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.InetFeaturedSongs.StillExecuting AndAlso frmCSWindow.FeaturedSongs(0).ChannelName = name))
    End Sub

    Private Shared Function SelectedIndex(ByVal view As ListView) As Integer
        ' This throws if no row is selected, which fails the test at once.
        Return view.SelectedIndices(0)
    End Function

    ' Selects one row as a click does.
    Private Shared Sub Choose(ByVal view As ListView, ByVal index As Integer)
        ' Clearing first leaves exactly one selected row even when the view allows several.
        view.SelectedItems.Clear()
        view.Items(index).Selected = True
    End Sub

    <Fact>
    Public Sub StartUpFillsThePagesShowsTheNewsOncePlaysTheDefaultVideoAndPlacesTheBrowser()
        Dim before As frmCS = frmCSWindow
        ' A last-seen news number of 0 makes start-up show the news; afterwards the setting holds
        ' 3.
        SaveSetting("Valnenia", "startup", "lastnews", "0")
        ' The saved position 40, 50 is where the browser is expected to open.
        SaveSetting("Valnenia", "frmcs", "x", "40")
        SaveSetting("Valnenia", "frmcs", "y", "50")
        ' Start-up plays DefaultVideo in the TV window and then empties it.
        DefaultVideo = "http://youtube.com/watch?v=yQ3kTq8ZbA1"
        Try
            Using news As New Closer(Of frmNews)
                StartUp()
                Assert.Equal({"", "Music", "News", "Talk", "Sports"}, frmCSWindow.ChannelType.Items.Cast(Of Object).Select(Function(r) CStr(r.Description)))
                Assert.Contains(frmCSWindow.ChannelCountry.Items.Cast(Of Object), Function(r) r.Description = "United kingdom")
                Assert.Contains(frmCSWindow.ChannelLanguage.Items.Cast(Of Object), Function(r) r.Description = "Dutch")
                Assert.Equal("1.0.0", LatestVersion)
                ' Eight rows is one full first page of stations.
                Assert.Equal(8, frmCSWindow.RadioView.Items.Count)
                Assert.Equal({"Lumen Drift", "Nadia Orrel", "The Tin Lanterns"}, frmCSWindow.FeaturedArtistView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                Assert.Equal(1, news.Seen)
                Assert.Equal("3", GetSetting("Valnenia", "startup", "lastnews", "0"))
                Assert.Equal("http://youtube.com/watch?v=yQ3kTq8ZbA1", Tv().TvBox.URL)
                Assert.Equal("", DefaultVideo)
                Assert.Equal(New Drawing.Point(40, 50), frmCSWindow.Location)

                ' The next start shows the same news no more.
                TvModule.FinalizeStartup(Nothing)
                ' A condition that never holds pumps messages for one full second, long enough for
                ' the Closer to catch a news window if one opened.
                Dialogs.WaitFor(Function() False, 1)
                Assert.Equal(1, news.Seen)
            End Using
            ' Only the browser that start-up replaced is disposed; the new one stays for the tests
            ' that follow.
            before.Dispose()
        Finally
            ' Removing the saved position keeps later start-ups from opening at 40, 50.
            DeleteSetting("Valnenia", "frmcs")
        End Try
    End Sub

    <Fact>
    Public Sub AFailedTypesRequestAsksToCheckTheConnection()
        SignedIn()
        Dim before As frmCS = frmCSWindow
        ' This browser is shown directly, without the TV window's start timer, so only its own
        ' loading runs.
        frmCSWindow = New frmCS
        ' These module values are shared by every test, so they are saved here and restored in
        ' Finally.
        Dim version As String = LatestVersion
        Dim news As Double = LatestNews
        URLInsert = "x"
        LatestNews = 0
        LatestVersion = ""
        Try
            frmCSWindow.Show()
            ' After the failed request the browser is idle with one row, the prompt to check the
            ' connection.
            Assert.True(Dialogs.WaitFor(Function() NextAction = "" AndAlso frmCSWindow.RadioView.Items.Count > 0))
            Assert.Equal("Check Connection and press 'Search'", frmCSWindow.RadioView.Items(0).Text)
            Assert.Equal(0, frmCSWindow.FeaturedArtistView.Items.Count)
        Finally
            URLInsert = ""
            LatestVersion = version
            LatestNews = news
            ' The failed browser is disposed and the previous one put back, so Started can still
            ' reuse it.
            frmCSWindow.Dispose()
            frmCSWindow = before
        End Try
    End Sub

    <Fact>
    Public Sub AnUpdateThatCannotBeFetchedLeavesTheProgramUsable()
        Started()
        Dim version As String = LatestVersion
        Dim news As Double = LatestNews
        ' Version 9.9 differs from 1.0.0, so FinalizeStartup offers the update; Boxes answers Yes,
        ' the download is tried and fails.
        LatestVersion = "9.9"
        LatestNews = 0
        Try
            TvModule.FinalizeStartup(Nothing)
            Assert.Contains(Boxes.Seen, Function(t) t.StartsWith("A new version of ValneNia (9.9) is available"))
            Assert.Contains(Boxes.Seen, Function(t) t.StartsWith("Download Not Complete"))
            ' After the failed download both windows must take input again.
            Assert.True(Tv().Enabled AndAlso frmCSWindow.Enabled)
        Finally
            LatestVersion = version
            LatestNews = news
        End Try
    End Sub

    <Fact>
    Public Sub RadioPageFindsAndPlaysAStation()
        Started()
        ' A station listed without a country is grouped by its type and language.
        GetType(frmCS).GetMethod("ProcessRadio", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmCSWindow,
            {"<count>1</count>" & Chr(1) & "00" & Chr(1) & "01509" & Chr(1) & "02Music" & Chr(1) & "03Open Air" & Chr(1) & "051" & Chr(1) & "0eDutch" & Chr(1) & "ff"})
        Assert.Equal("Music, Dutch", frmCSWindow.RadioView.Items(0).Group.Header)
        ' The record fed in above is replaced by the search result.
        SearchRadio("Harbour")
        Assert.Equal({"Harbour FM"}, frmCSWindow.RadioView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Choose(frmCSWindow.RadioView, 0)
        frmCSWindow.PlayRadioButton.PerformClick()
        Assert.Equal("Harbour FM", Tv().ChannelNameLabel.Text)
        Assert.Equal("Easy pop from the quay", Tv().ChannelDescriptionLabel.Text)
        ' The play URL is built from the station's id and the signed-in user's login and password.
        Assert.Equal("http://www.mediahub.example/connect/radiotvrecord.php?id=501&login=demo&p=demo123", Tv().TvBox.URL)
        Assert.True(Dialogs.WaitFor(Function() Tv().TvBox.playState = WMPLib.WMPPlayState.wmppsPlaying))
        ' Playback is stopped so it doesn't carry into later tests.
        Tv().TvBox.Ctlcontrols.stop()
    End Sub

    <Fact>
    Public Sub RadioPagesStayWithinTheResult()
        Started()
        SearchRadio("Nowhere")
        ' An empty result still lists one placeholder row, and its record holds the message shown
        ' as its description.
        Assert.Equal({"No channels found"}, frmCSWindow.RadioView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        Assert.Equal("No Records found - Please Try Again", frmCSWindow.RadioArray(0).ChannelDescription)
        Assert.Equal(" / 1", frmCSWindow.RadioBlockLabel.Text)
        ' With a single page, both paging buttons stay disabled.
        Assert.False(frmCSWindow.PrevRadioButton.Enabled OrElse frmCSWindow.NextRadioButton.Enabled)

        ' A page number past the last one, typed and entered, shows the last page.
        SearchRadio("")
        frmCSWindow.CurrentRadioBlock.Text = "4"
        ' OnKeyPress is protected, so it is invoked by reflection to deliver Enter as if typed.
        ' The result has one page, so the typed 4 falls back to page 1.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmCSWindow.CurrentRadioBlock, {New KeyPressEventArgs(ChrW(Keys.Enter))})
        Assert.True(Dialogs.WaitFor(Function() Not frmCSWindow.InetRadio.StillExecuting AndAlso frmCSWindow.RadioView.Items.Count = 8))
        Assert.Equal("1", frmCSWindow.CurrentRadioBlock.Text)
    End Sub

    <Fact>
    Public Sub FeaturedSongsPlayOneAfterAnother()
        Started()
        ChooseArtist("Nadia Orrel")
        Assert.Equal({"Rue des Vents", "Petit Matin", "Le Phare"}, frmCSWindow.FeaturedSongView.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' PlaySeconds is saved and cut to half a second so the first song ends well within the
        ' wait; Finally restores it.
        Dim played As Double = AxWMPLib.AxWindowsMediaPlayer.PlaySeconds
        AxWMPLib.AxWindowsMediaPlayer.PlaySeconds = 0.5
        Try
            Choose(frmCSWindow.FeaturedSongView, 0)
            frmCSWindow.PlayFeaturedArtistButton.PerformClick()
            Assert.Equal("Nadia Orrel", Tv().ChannelNameLabel.Text)
            Assert.Equal("Rue des Vents", Tv().ChannelDescriptionLabel.Text)
            ' Once the song has ended the next one plays.
            Assert.True(Dialogs.WaitFor(Function() Tv().TvBox.URL.EndsWith("id=712") AndAlso Tv().TvBox.playState = WMPLib.WMPPlayState.wmppsPlaying))
            Assert.Equal("Petit Matin", Tv().ChannelDescriptionLabel.Text)
            ' The song list's selection follows the song now playing, moving from row 0 to row 1.
            Assert.Equal(1, SelectedIndex(frmCSWindow.FeaturedSongView))
        Finally
            AxWMPLib.AxWindowsMediaPlayer.PlaySeconds = played
            Tv().TvBox.Ctlcontrols.stop()
        End Try
    End Sub

    <Fact>
    Public Sub TvWindowStepsThroughThePageKeepsAlwaysOnTopAndTogglesItsMenus()
        Started()
        SearchRadio("")
        Dim radio As ListView = frmCSWindow.RadioView
        Choose(radio, 0)
        ' Button1 steps forward on the radio page: from row 0 to row 1.
        Tv().Button1.PerformClick()
        Assert.Equal(1, SelectedIndex(radio))
        Assert.Equal(radio.Items(1).Text, Tv().ChannelNameLabel.Text)
        Tv().Button2.PerformClick()
        ' Button2 steps back and wraps: from row 1 to 0, then from 0 to the last row, 7 of 8.
        Tv().Button2.PerformClick()
        Assert.Equal(7, SelectedIndex(radio))
        Assert.Equal(radio.Items(7).Text, Tv().ChannelNameLabel.Text)

        ChooseArtist("Lumen Drift")
        Choose(frmCSWindow.FeaturedSongView, 1)
        ' The buttons act on the list last chosen from, here the songs, so stepping back from row
        ' 1 plays the first song.
        Tv().Button2.PerformClick()
        Assert.Equal("Slow Tide", Tv().ChannelDescriptionLabel.Text)
        Tv().TvBox.Ctlcontrols.stop()

        Tv().AlwaysOnTopToolStripMenuItem.PerformClick()
        Try
            Assert.True(Tv().TopMost)
            ' A new TV window reads the setting and opens on top, with the menu item ticked.
            Using again As New frmTV
                again.Show()
                Assert.True(again.TopMost AndAlso again.AlwaysOnTopToolStripMenuItem.Checked)
                again.Hide()
            End Using
        Finally
            ' This second click turns always-on-top off and saves 0, leaving the setting as later
            ' tests expect.
            Tv().AlwaysOnTopToolStripMenuItem.PerformClick()
        End Try
        Assert.Equal("0", GetSetting("Valnenia", "startup", "alwaysontop", ""))

        ' Each button opens its menu on the first click and closes it on the second.
        Tv().SetupButton.PerformClick()
        Assert.True(Tv().ContextMenuStrip1.Visible)
        Tv().SetupButton.PerformClick()
        Assert.False(Tv().ContextMenuStrip1.Visible)
        Tv().HelpButton.PerformClick()
        Assert.True(Tv().HelpMenu.Visible)
        Tv().HelpButton.PerformClick()
        Assert.False(Tv().HelpMenu.Visible)

        frmCSWindow.Close()
        ' Closing the browser only hides it; it is shown again for the tests that follow.
        Assert.False(frmCSWindow.IsDisposed OrElse frmCSWindow.Visible)
        frmCSWindow.Show()
    End Sub

    <Fact>
    Public Sub QuickTimeWindowFitsThePictureIntoItsAreaAndPlaysTheSongsOneAfterAnother()
        Started()
        ChooseArtist("The Tin Lanterns")
        Dim played As Double = AxWMPLib.AxWindowsMediaPlayer.PlaySeconds
        ' As frmStart.ContinueStartup opens it when it finds the QuickTime control.
        TvModule.QTI = True
        TvQT().Show()
        ' The box's size and top are stored in the TvModule values the fitting reads as the area
        ' to fit into.
        TvModule.QTBoxHeight = TvQT().QTBox.Height
        TvModule.QTBoxWidth = TvQT().QTBox.Width
        TvModule.QTBoxTop = TvQT().QTBox.Top
        Dim area As Drawing.Rectangle = TvQT().QTBox.Bounds
        AxWMPLib.AxWindowsMediaPlayer.PlaySeconds = 0.5
        Try
            ' The QuickTime control takes the size of the movie it loads, here twice as wide as the area.
            TvQT().QTBox.Width = TvModule.QTBoxWidth * 2
            Choose(frmCSWindow.FeaturedSongView, 0)
            frmCSWindow.PlayFeaturedArtistButton.PerformClick()
            Assert.Equal("Copper Road", TvQT().ChannelDescriptionLabel.Text)
            ' A picture twice the area's width is scaled to the area's width W and to half the
            ' height H. For example, H = 300 gives a height of 150.
            Assert.Equal(New Drawing.Size(TvModule.QTBoxWidth, TvModule.QTBoxHeight \ 2), TvQT().QTBox.Size)
            ' The picture sits at the bottom of the area: with H = 300 its top is the area's top
            ' plus 150.
            Assert.Equal(TvModule.QTBoxTop + TvModule.QTBoxHeight - TvModule.QTBoxHeight \ 2, TvQT().QTBox.Top)
            Assert.True(TvQT().AudioPanel.Visible)
            Assert.True(Dialogs.WaitFor(Function() TvQT().QTBox.FileName.EndsWith("id=722") AndAlso TvQT().QTBox.playState = WMPLib.WMPPlayState.wmppsPlaying))
            Assert.Equal("Lantern Waltz", TvQT().ChannelDescriptionLabel.Text)
        Finally
            AxWMPLib.AxWindowsMediaPlayer.PlaySeconds = played
            TvQT().QTBox.Ctlcontrols.stop()
            ' The box's original bounds are put back so later uses of the window start from the
            ' same area.
            TvQT().QTBox.Bounds = area
            TvModule.QTI = False
            TvQT().Hide()
        End Try
    End Sub
End Class
