Imports System.Text.RegularExpressions

''' <summary>
''' The Video page for the demo account, in a channel browser of its own: the search over the four
''' video sites, the result tiles, the playlists and their strip, playing through the TV window and a
''' shared playlist at start-up. The playlists are those sign-in writes to users\101.
''' </summary>
Public Class VideoPageTests
    Implements IDisposable

    ''' <summary>
    ''' The folder where the demo account's .plt playlist files and the video and thumbnail files
    ''' sit; DBID 101 in the constructor matches it.
    ''' </summary>
    Private Shared ReadOnly Folder As String = IO.Path.Combine(Application.StartupPath, "users", "101")
    ''' <summary>
    ''' The first nine titles for the "demo" query and for an empty query, one for each result tile.
    ''' </summary>
    Private Shared ReadOnly DemoPage1 As String() = {"Sunset over the harbour", "Harbour seals at play", "Harbour crane at work", "Garage band rehearsal",
        "Cat plays piano", "Piano lesson one", "Juggling three balls", "Harbour fireworks", "Street drummer in the old town"}
    ''' <summary>
    ''' Kept so that Dispose can put the program's browser variable back.
    ''' </summary>
    Private ReadOnly Before As frmCS = frmCSWindow
    Private ReadOnly Browser As New frmCS

    ''' <summary>
    ''' Signs the demo account in by setting CurrentUser directly, then writes the playlists as a
    ''' sign-in would, without going through frmStart.
    ''' </summary>
    Public Sub New()
        StubServer.Ensure()
        CurrentUser = New mainmod.tUser With {.UserEmail = "demo@example.com", .UserPwd = "demo123", .UserID = "demo", .DBID = "101", .MacAddress = "x", .UserOnLine = True}
        TvModule.QTI = False
        ' These start timers are switched off so they do not tick during a test.
        Tv().StartTimer.Enabled = False
        Global.ValneNia.My.MyProject.Forms.frmStart.StartTimer.Enabled = False
        ' As frmStart does after sign-in: one .plt file for each playlist in the reply.
        IO.Directory.CreateDirectory(Folder)
        ' Leftover playlists and .tmp files from earlier runs are removed, so only the server's
        ' current lists exist; .jpg files are left in place.
        For Each f As String In IO.Directory.GetFiles(Folder, "*.plt").Concat(IO.Directory.GetFiles(Folder, "*.tmp"))
            IO.File.Delete(f)
        Next
        Dim reply As String = New Net.WebClient().DownloadString("http://www.mediaportal.example/mboxconnect/checkuser_email.php?email=demo@example.com&p=demo123&mac=x")
        ' The lazy .*? ends each match at the first closing PLAYLIST tag, giving one match per
        ' playlist. Without Singleline, a playlist that spans line breaks would not match. For
        ' example, a LISTID of 201 writes 201.plt holding the whole element.
        For Each m As Match In Regex.Matches(reply, "<PLAYLIST><LISTID>(\d+)</LISTID>.*?</PLAYLIST>")
            IO.File.WriteAllText(IO.Path.Combine(Folder, m.Groups(1).Value & ".plt"), m.Value)
        Next
        ' The program's code that uses frmCSWindow now works on this test's browser.
        frmCSWindow = Browser
    End Sub

    ''' <summary>
    ''' Waits for any save window started by auto save to close, then restores the previous browser
    ''' and clears the start-up playlist.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dialogs.WaitFor(Function() Not Application.OpenForms.OfType(Of frmSaveFlash).Any())
        Browser.Dispose()
        frmCSWindow = Before
        PlayListToStart = ""
    End Sub

    ''' <summary>Answers the name box, the "do not show again" box, the news and the demo notice as they show.</summary>
    Private Class Answering
        Implements IDisposable
        ''' <summary>
        ''' Typed into every name box that appears; tests change it between steps.
        ''' </summary>
        Public Name As String = ""
        Private WithEvents Ticker As New Timer With {.Interval = 100}

        Public Sub New()
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
            ' Only visible forms are handled, and the list is copied because the clicks close
            ' forms.
            For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToArray()
                If TypeOf f Is frmEntersinglething Then
                    CType(f, frmEntersinglething).TextBox1.Text = Name
                    CType(f, frmEntersinglething).btnOK.PerformClick()
                ElseIf TypeOf f Is frmMessageBox_notagain Then
                    CType(f, frmMessageBox_notagain).OK_Button.PerformClick()
                ElseIf TypeOf f Is frmDemo Then
                    CType(f, frmDemo).btnContinue.PerformClick()
                ElseIf TypeOf f Is frmNews Then
                    f.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Dispose()
        End Sub
    End Class

    Private Shared Function Tv() As frmTV
        Return Global.ValneNia.My.MyProject.Forms.frmTV
    End Function

    ' Raises a control's event as the mouse or keyboard would.
    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' On* methods are protected, so they are found by reflection using the exact type of e.
        ' For example, KeyEventArgs selects OnKeyUp(KeyEventArgs).
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ' The browser on its Video page, without the start-up loading of the other pages.
    Private Sub Show()
        Browser.Show()
        Browser.LoadTimer.Stop()
    End Sub

    ' A search as Enter in the search box starts it, waited for until the tiles are drawn.
    Private Sub Search(ByVal query As String)
        Browser.VideoSearchBox.Text = query
        Raise(Browser.VideoSearchBox, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        ' The loading picture hides once the tiles are drawn.
        Assert.True(Dialogs.WaitFor(Function() Not Browser.LoadingPicture.Visible))
    End Sub

    Private Function Tile(ByVal i As Integer) As Control
        ' False limits Find to the panel's direct children; a missing name throws at (0).
        Return Browser.SearchListPanel.Controls.Find("SearchList_" & i, False)(0)
    End Function

    Private Function Titles() As String()
        ' All nine labels are read and empty ones dropped, so four results give four titles.
        Return Enumerable.Range(0, 9).Select(Function(i) Browser.SearchListPanel.Controls.Find("SearchListLabel_" & i, False)(0).Text).Where(Function(t) t <> "").ToArray()
    End Function

    Private Function Strip(ByVal i As Integer) As Control
        Return Browser.PlayListPanel.Controls.Find("PlayList_" & i, False)(0)
    End Function

    ' The names under the strip's tiles that hold a video.
    Private Function StripTitles() As String()
        Dim names As New List(Of String)
        ' Stops at the first missing tile or the first whose Tag is -1. For example, three videos
        ' followed by an empty tile give three names.
        Do While Browser.PlayListPanel.Controls.Find("PlayList_" & names.Count, False).Length > 0 AndAlso CInt(Strip(names.Count).Tag) > -1
            names.Add(Browser.PlayListPanel.Controls.Find("PlayListLabel_" & names.Count, False)(0).Text)
        Loop
        Return names.ToArray()
    End Function

    Private Shared Function SavedTitles(ByVal listId As String) As String()
        ' Titles in the order they appear in the saved file.
        Return Regex.Matches(IO.File.ReadAllText(IO.Path.Combine(Folder, listId & ".plt")), "<ITEMNAME>(.*?)</ITEMNAME>").Cast(Of Match).Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Sub Choose(ByVal name As String)
        ' Items are read late-bound through .Text. A name that is not found gives -1, which leaves
        ' nothing selected.
        Browser.MyPlayLists.SelectedIndex = Browser.MyPlayLists.Items.Cast(Of Object).ToList().FindIndex(Function(i) i.Text = name)
    End Sub

    Private Function ChosenId() As String
        ' The tag holds a playlist file path. Backslashes become slashes so the path splits on
        ' either separator; for example, "users\101\205.plt" gives "205".
        Return IO.Path.GetFileNameWithoutExtension(CStr(Browser.MyPlayLists.SelectedItem.Tag).Replace("\", "/"))
    End Function

    ' A tile dropped on the strip's tile at, as a drag ends there; waits for the server's reply.
    Private Sub Drop(ByVal dragged As Control, ByVal at As Integer)
        ' The dragged control travels inside the data object. The same event args go to both
        ' DragEnter and DragDrop, so an effect set on enter is still there at the drop.
        Dim e As New DragEventArgs(New DataObject(dragged), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(Strip(at), "OnDragEnter", e)
        Raise(Strip(at), "OnDragDrop", e)
        WaitForPlayList()
    End Sub

    Private Sub WaitForPlayList()
        ' StillExecuting turns False once the playlist request has finished.
        Assert.True(Dialogs.WaitFor(Function() Not Browser.InetPlayList.StillExecuting))
    End Sub

    <Fact>
    Public Sub SearchFillsNineTilesFromTheFourSitesAndPagesThrough()
        Show()
        Search("demo")
        Assert.Equal(DemoPage1, Titles())
        Assert.All(Enumerable.Range(0, 9), Sub(i) Assert.NotNull(Tile(i).BackgroundImage))
        ' Ten results in total make two pages of nine.
        Assert.Equal("/ 2", Browser.MyCurrentVideoBlockLabel.Text)

        Browser.NextVideoButton.PerformClick()
        Assert.True(Dialogs.WaitFor(Function() Not Browser.LoadingPicture.Visible))
        Assert.Equal({"Rainy night city walk"}, Titles())
        ' The last page has no next page.
        Assert.False(Browser.NextVideoButton.Enabled)

        ' Back from the pages kept in temp, each site in its own row.
        Browser.PrevVideoButton.PerformClick()
        Assert.True(Dialogs.WaitFor(Function() Not Browser.LoadingPicture.Visible))
        Assert.Equal(DemoPage1, Titles())

        Browser.MyCurrentVideoBlock.Text = "2"
        ' Enter typed in the page box, as a key press, jumps to the page number written there.
        Raise(Browser.MyCurrentVideoBlock, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
        Assert.True(Dialogs.WaitFor(Function() Not Browser.LoadingPicture.Visible))
        Assert.Equal({"Rainy night city walk"}, Titles())
    End Sub

    <Fact>
    Public Sub TagLinksUnmatchedAndEmptyQueriesAndTheSlidersShares()
        Show()
        Try
            ' Few results give only two tags ("music" from the keywords, "jazz" from a title).
            Search("jazz")
            Assert.Equal(4, Titles().Length)
            ' The second tag link, which the existing comment says holds "music".
            Dim link As Control = Browser.VideoPage.Controls.Find("taglinklabel_1", False)(0)
            Assert.Equal("music", link.Text)
            Raise(link, "OnClick", EventArgs.Empty)
            Assert.True(Dialogs.WaitFor(Function() Titles().FirstOrDefault() = "Street drummer in the old town" AndAlso Not Browser.LoadingPicture.Visible))
            Assert.Equal("music", Browser.VideoSearchBox.Text)

            Search("zzzz")
            Assert.Empty(Titles())
            Assert.True(Browser.NoResultsLabel.Visible)

            ' An empty query finds every video.
            Search("")
            Assert.Equal(DemoPage1, Titles())

            ' All nine from YouTube when only its slider is up; the shares are kept for the next start.
            Browser.Content_Spread_YouTube.Value = 90
            For Each other As ScrollBar In {Browser.Content_Spread_Google, Browser.Content_Spread_MetaCafe, Browser.Content_Spread_MySpace}
                other.Value = 0
            Next
            Search("demo")
            Assert.Equal({"Sunset over the harbour", "Cat plays piano", "Street drummer in the old town", "How to fold a paper crane", "Mountain bike downhill run",
                          "Jazz trio live session", "Lighthouse timelapse", "Quick omelette recipe", "Skateboard tricks for beginners"}, Titles())
            ' A new browser reads the saved slider values when it is shown.
            Using another As New frmCS
                another.Show()
                another.LoadTimer.Stop()
                Assert.Equal(90, another.Content_Spread_YouTube.Value)
                Assert.Equal(0, another.Content_Spread_MySpace.Value)
            End Using
        Finally
            ' The sliders are put back to even shares so later browsers start from the same state.
            For Each slider As ScrollBar In {Browser.Content_Spread_YouTube, Browser.Content_Spread_Google, Browser.Content_Spread_MetaCafe, Browser.Content_Spread_MySpace}
                slider.Value = 50
            Next
        End Try
    End Sub

    <Fact>
    Public Sub AResultTileIsFramedOnAClickNamedOnHoverAndPlayedOnADoubleClick()
        Show()
        Search("cat")
        Assert.Equal({"Cat plays piano", "Cat chases a laser dot", "Funny cat compilation", "Cat meets puppy"}, Titles())
        Raise(Tile(2), "OnClick", EventArgs.Empty)
        Assert.True(Browser.SelectedSearchListItemBorder.Visible)
        ' The frame sits 2 pixels above and to the left of the clicked tile.
        Assert.Equal(New Drawing.Point(Tile(2).Left - 2, Tile(2).Top - 2), Browser.SelectedSearchListItemBorder.Location)
        Assert.Equal("Funny cat compilation", Browser.PlayItemToolTip.GetToolTip(Tile(2)))

        ' A double click plays the video in the TV window under its title.
        Raise(Tile(2), "OnDoubleClick", EventArgs.Empty)
        Assert.Equal("Funny cat compilation", Tv().ChannelNameLabel.Text)
        Assert.Equal("http://www.metacafe.com/watch/81206/funny_cat_compilation/", Tv().TvBox.URL)
    End Sub

    <Fact>
    Public Sub PlaylistsFromSignInAndNewRenameShareLinksDisplayAndDelete()
        Show()
        Choose("Demo mix")
        Assert.Equal({"Sunset over the harbour", "Harbour seals at play", "Harbour crane at work"}, StripTitles())
        ' Copies the chosen playlist's videos into the result tiles.
        Browser.DisplayPlaylistInSearchResultsToolStripMenuItem.PerformClick()
        Assert.Equal({"Sunset over the harbour", "Harbour seals at play", "Harbour crane at work"}, Titles())

        ' The new playlist's name box is answered with "Weekend", and every message box is given
        ' Yes.
        Using answers As New Answering With {.Name = "Weekend"}, boxes As New Dialogs(DialogResult.Yes)
            Browser.NewPlayListButton.PerformClick()
            WaitForPlayList()
            Assert.Equal("Weekend", Browser.MyPlayLists.SelectedItem.Text)
            Dim id As String = ChosenId()
            ' The Finally deletes the new playlist even if an assertion fails.
            Try
                Assert.True(IO.File.Exists(IO.Path.Combine(Folder, id & ".plt")))

                ' The name includes &, and it appears unchanged in the blog link below.
                answers.Name = "Road & Rail"
                Browser.RenamePlayListToolStripMenuItem.PerformClick()
                WaitForPlayList()
                Assert.Equal("Road & Rail", Browser.MyPlayLists.SelectedItem.Text)

                ' Each click toggles sharing, and the button text flips once the server replies.
                Browser.SharePlayListButton.PerformClick()
                WaitForPlayList()
                Assert.Equal("Unshare", Browser.SharePlayListButton.Text)
                Browser.SharePlayListButton.PerformClick()
                WaitForPlayList()
                Assert.Equal("Share", Browser.SharePlayListButton.Text)

                Browser.CreateLinkToEmailToolStripMenuItem.PerformClick()
                ' The email link ends with the playlist's id.
                Assert.Equal("http://www.videohub.example/flash/player.php?playlistref=" & id, Clipboard.GetText())
                Browser.CreateLinkForBlogWebsiteToolstripMenuItem.PerformClick()
                Assert.Equal("<a href=""http://www.videohub.example/flash/player.php?playlistref=" & id & """ target=""_blank"">Road & Rail</a>", Clipboard.GetText())
            Finally
                Browser.DeletePlayListButton.PerformClick()
                WaitForPlayList()
            End Try
            Assert.DoesNotContain(Browser.MyPlayLists.Items.Cast(Of Object), Function(i) i.Text = "Road & Rail")
            ' Deleting the playlist also removes its .plt file.
            Assert.False(IO.File.Exists(IO.Path.Combine(Folder, id & ".plt")))
        End Using
    End Sub

    <Fact>
    Public Sub DroppedResultsAreAddedWithTheirThumbnailsMovedAndDeleted()
        Show()
        Using answers As New Answering With {.Name = "Road trip"}, boxes As New Dialogs(DialogResult.Yes)
            Browser.NewPlayListButton.PerformClick()
            WaitForPlayList()
            Dim id As String = ChosenId()
            Try
                Search("jazz")
                ' A drop inserts before the video at that tile. Tiles 0, 1, then 2 dropped at 0,
                ' 1, 0 give the order 2, 0, 1, which matches the assert below.
                Drop(Tile(0), 0)
                Drop(Tile(1), 1)
                Drop(Tile(2), 0)
                Assert.Equal({"Jazz piano improvisation", "Jazz trio live session", "Jazz guitar chords"}, StripTitles())
                Assert.Equal(StripTitles(), SavedTitles(id))
                ' Each added video's thumbnail is saved under its video id.
                Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "81203.jpg")))
                Assert.True(Browser.PlayListPanel.Controls.Find("SavePlayListButton_0", False)(0).Visible)

                ' With auto save ticked the video is saved at once.
                Browser.AutoSaveDraggedItem.Checked = True
                ' Dropped at 3, just after the three videos already in the strip, so it is added
                ' at the end.
                Drop(Tile(3), 3)
                Browser.AutoSaveDraggedItem.Checked = False
                Assert.True(Dialogs.WaitFor(Function() IO.File.Exists(IO.Path.Combine(Folder, "7012348.tmp")) AndAlso Not Application.OpenForms.OfType(Of frmSaveFlash).Any(), 60))

                ' Dragging strip tile 2 to tile 0 moves it, turning the order 2, 0, 1, 3 into 1,
                ' 2, 0, 3.
                Drop(Strip(2), 0)
                Assert.Equal({"Jazz guitar chords", "Jazz piano improvisation", "Jazz trio live session", "Acoustic jazz cover"}, StripTitles())
                Assert.Equal(StripTitles(), SavedTitles(id))

                ' The tile menu deletes the video it was opened on, and its thumbnail.
                Raise(Strip(1), "OnClick", EventArgs.Empty)
                Browser.PlayListItemMenu_Delete.PerformClick()
                WaitForPlayList()
                Assert.Equal({"Jazz guitar chords", "Jazz trio live session", "Acoustic jazz cover"}, StripTitles())
                Assert.False(IO.File.Exists(IO.Path.Combine(Folder, "81203.jpg")))
                Assert.True(IO.File.Exists(IO.Path.Combine(Folder, "8816455120.jpg")))
            Finally
                Browser.DeletePlayListButton.PerformClick()
                WaitForPlayList()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub AnAddTheServerRefusesLeavesTheStripAsItWas()
        Show()
        Choose("Demo mix")
        Search("cat")
        ' With the wrong password the server refuses the add; the Finally restores it for other
        ' tests.
        CurrentUser.UserPwd = "wrong"
        Try
            Using boxes As New Dialogs
                Drop(Tile(0), 0)
                Assert.Contains(boxes.Seen, Function(t) t.StartsWith("Invalid UserID and / or Password."))
            End Using
        Finally
            CurrentUser.UserPwd = "demo123"
        End Try
        Assert.Equal({"Sunset over the harbour", "Harbour seals at play", "Harbour crane at work"}, StripTitles())
        ' Playlist 201, the one chosen as "Demo mix", is unchanged on disk as well.
        Assert.Equal(StripTitles(), SavedTitles("201"))
    End Sub

    <Fact>
    Public Sub APlaylistTilePlaysItsLocalCopyAndTheTvButtonsStepThroughTheStrip()
        Show()
        Choose("Demo mix")
        ' Remembered so that the TV window is hidden again only if it was hidden before.
        Dim shown As Boolean = Tv().Visible
        Dim local As String = IO.Path.Combine(Folder, "yQ3kTq8ZbA1.tmp")
        Try
            Using boxes As New Dialogs
                Tv().Show()
                Raise(Strip(1), "OnDoubleClick", EventArgs.Empty)
                Assert.Equal("http://video.google.com/videoplay?docid=-4812903377", Tv().TvBox.URL)
                ' Button1 steps forward and wraps from the last video to the first; Button2 steps
                ' back.
                Tv().Button1.PerformClick()
                Assert.Equal("http://www.metacafe.com/watch/81201/harbour_crane_at_work/", Tv().TvBox.URL)
                Tv().Button1.PerformClick()
                Assert.Equal("http://youtube.com/watch?v=yQ3kTq8ZbA1", Tv().TvBox.URL)
                Tv().Button2.PerformClick()
                Assert.Equal("http://www.metacafe.com/watch/81201/harbour_crane_at_work/", Tv().TvBox.URL)
                Tv().Button2.PerformClick()
                Assert.Equal("Harbour seals at play", Tv().ChannelNameLabel.Text)

                ' A video saved beside the playlist plays from there.
                IO.File.WriteAllText(local, "")
                Raise(Strip(0), "OnDoubleClick", EventArgs.Empty)
                Assert.Equal(Application.StartupPath & "\users\101\yQ3kTq8ZbA1.tmp", Tv().TvBox.URL)
            End Using
        Finally
            IO.File.Delete(local)
            If Not shown Then Tv().Hide()
        End Try
    End Sub

    <Fact>
    Public Sub ASharedPlaylistGivenAtStartIsLoadedShownAndPlayed()
        ' The id of a shared playlist to open at start-up; Dispose clears it again.
        PlayListToStart = "202"
        Using answers As New Answering, boxes As New Dialogs
            Browser.Show()
            ' Another tab is selected first, so the later assert shows that loading the list
            ' switches back to the Video page.
            Browser.TabControl1.SelectedTab = Browser.RadioPage
            Assert.True(Dialogs.WaitFor(Function() Browser.MyPlayLists.SelectedItem IsNot Nothing AndAlso Browser.MyPlayLists.SelectedItem.Text = "Guest picks", 30))
            ' The rest of start-up is let finish before the browser goes.
            Dialogs.WaitFor(Function() NextAction = "" AndAlso Not Browser.InetRadio.StillExecuting AndAlso Not Browser.InetFeaturedArtist.StillExecuting AndAlso Not Browser.InetFeaturedSongs.StillExecuting)
        End Using
        Assert.Same(Browser.VideoPage, Browser.TabControl1.SelectedTab)
        Assert.Equal({"Jazz trio live session", "Acoustic jazz cover"}, StripTitles())
        Assert.Equal("http://youtube.com/watch?v=yT4gNh1JkL7", Tv().TvBox.URL)
        ' Sharing stays disabled for a playlist loaded this way.
        Assert.False(Browser.SharePlayListButton.Enabled)
    End Sub
End Class
