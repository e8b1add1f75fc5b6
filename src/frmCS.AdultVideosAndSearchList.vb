Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills AdultVideoArray and AdultVideoView from a reply in the same record format as the TV
    ''' and radio lists. Index 0 is always shown, so a fallback message still appears.
    ''' </summary>
    Private Sub ProcessAdultVideos(ByVal WebData As String)

        Dim p As Integer

        ' sTemp holds first the count text and later one record's fields; s holds the
        ' two-character field code.
        Dim sTemp As String
        Dim s As String

        'Work out Block

        If Not WebData Is Nothing Then

            ' Pages hold 100 records, and the server's total sits between "<count>" (7 characters,
            ' hence +7 and -7) and "</count>". Example: BlockStartAdultVideo 200 and a count of
            ' 250 show "3" and " / 3", since 200/100+1 = 3 and 2.5 rounds up to 3. A total of "0"
            ' still shows page 1 of 1.
            If WebData.Contains("<count>") Then

                sTemp = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)

                If sTemp = "0" Then
                    CurrentAdultVideoBlock.Text = "1"
                    AdultVideoBlockLabel.Text = " / 1"
                Else
                    CurrentAdultVideoBlock.Text = CStr((BlockStartAdultVideo / 100) + 1)
                    AdultVideoBlockLabel.Text = " / " & CStr(Math.Ceiling(CLng(sTemp) / 100))
                End If

            End If

        End If

        ' Starts with one slot. Every parsed record is followed by ReDim Preserve, so after
        ' parsing the array ends with one unfilled slot whose ChannelID stays 0, which the list
        ' loop skips.
        ReDim AdultVideoArray(0)

        ' Records are framed by Chr(1)&"00" and Chr(1)&"ff", compared lowercase. Both must appear
        ' in the reply, or the fallback record is built instead.
        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            Do While Len(WebData) > 0

                ' Stops when no end marker is left, so text after the last record is ignored.
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then Exit Do

                ' The slice starts one character past the three-character start marker and runs
                ' through the Chr(1) that opens the end marker, so every field, the last too, ends
                ' with Chr(1). Example: a start marker at 1 and an end marker at 20 give length
                ' 16, positions 5 to 20.
                sTemp = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                ' Drops the reply up to and including "ff", so the next pass finds the next
                ' record.
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)

                ' Reset for each record, because these fields are only set when their code
                ' appears; the flag codes 0f and 10 carry no value.
                AdultVideoArray(AdultVideoArray.GetUpperBound(0)).AudioPicture = ""
                AdultVideoArray(AdultVideoArray.GetUpperBound(0)).LinkURL = ""
                AdultVideoArray(AdultVideoArray.GetUpperBound(0)).Personal = False
                AdultVideoArray(AdultVideoArray.GetUpperBound(0)).IsMain = False

                Do While Len(sTemp) > 0

                    ' Each field is a two-character code followed by its value up to the next
                    ' Chr(1). Unknown codes are skipped, and a non-numeric value under 01, 05 or
                    ' 06 makes CLng throw.
                    s = Mid(sTemp, 1, 2)

                    If s = "01" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelID = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                        ' The play address is built from the record's ID plus the signed-in user's
                        ' id and password, both URL-encoded.
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelURL = "http://www.media" & URLInsert & "hub.example/connect/adultvideorecord.php?id=" & AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelID & "&login=" & UrlEncode(CurrentUser.UserID) & "&p=" & UrlEncode(CurrentUser.UserPwd)
                    ElseIf s = "02" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelType = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "03" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelName = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "04" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "05" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).ChannelAudioOnly = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "06" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).DefaultChannel = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "08" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).AudioPicture = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "09" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).LinkURL = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0a" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).LinkURLDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0f" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).Personal = True
                    ElseIf s = "10" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).IsMain = True
                    ElseIf s = "0b" Then
                        AdultVideoArray(AdultVideoArray.GetUpperBound(0)).SubCat = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    End If

                    ' Moves past the field's closing Chr(1) to the next code.
                    sTemp = Mid(sTemp, InStr(sTemp, Chr(1)) + 1)

                Loop

                ' Grows by one, so the next record fills a fresh last slot.
                ReDim Preserve AdultVideoArray(AdultVideoArray.GetUpperBound(0) + 1)

            Loop

        Else

            ' A reply containing this database driver's error text counts as an empty result. Any
            ' other reply without records is treated as a connection problem. Only index 0 is
            ' filled, with ID 0 and image index 0.
            If InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
                AdultVideoArray(0).ChannelDescription = "No Records found - Please Try Again"
            Else
                AdultVideoArray(0).ChannelDescription = "Check your connection and press Search"
            End If
            AdultVideoArray(0).ChannelName = "No videos found"
            AdultVideoArray(0).LinkURL = ""
            AdultVideoArray(0).LinkURLDescription = ""
            AdultVideoArray(0).ChannelURL = ""
            AdultVideoArray(0).ChannelAudioOnly = 0
            AdultVideoArray(0).DefaultChannel = 1
            AdultVideoArray(0).ChannelID = 0

        End If

        AdultVideoView.Items.Clear()

        ' Index 0 is always listed, which is how the fallback message appears; later slots are
        ' listed only with an ID above 0. Each item is keyed by its ID text, uses ChannelAudioOnly
        ' as its image index and keeps its array index in Tag.
        For p = 0 To AdultVideoArray.GetUpperBound(0)
            If p = 0 Or (p > 0 And AdultVideoArray(p).ChannelID > 0) Then
                AdultVideoView.Items.Add(AdultVideoArray(p).ChannelID.ToString, AdultVideoArray(p).ChannelName, CInt(AdultVideoArray(p).ChannelAudioOnly))
                AdultVideoView.Items.Item(AdultVideoArray(p).ChannelID.ToString).Tag = p
                AdultVideoView.Items.Item(AdultVideoArray(p).ChannelID.ToString).SubItems.Add(AdultVideoArray(p).ChannelDescription)
            End If
        Next

        ' Index 0 is always added above, so there is always a first item to select.
        If AdultVideoView.Items.Count > 0 Then
            AdultVideoView.Items(0).Selected = True
        End If

        ' Previous is offered past the first block. Next is offered whenever this page shows 100
        ' or more items, index 0 included.
        PrevAdultVideoButton.Enabled = BlockStartAdultVideo > 0
        NextAdultVideoButton.Enabled = AdultVideoView.Items.Count >= 100

        Cursor.Current = Cursors.Default
        ' Cleared only after the list, buttons and cursor are updated.
        isAdultVideoBusy = False

    End Sub

    ''' <summary>
    ''' Plays the double-clicked playlist tile. The tile number goes into SelectedPlayListItem, the
    ''' way the Next button and the shared-playlist start keep the playing tile.
    ''' </summary>
    Private Sub PlayListItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayList_0.DoubleClick
        ' A negative Tag marks a tile with no video, which cannot be played.
        If sender.Tag < 0 Then Exit Sub
        ' The tile number follows the first "_", so "PlayList_4" gives 4. The search selection is
        ' set to -1, so only one of the two selections is in force.
        SelectedPlayListItem = CLng(Mid(sender.name, InStr(sender.name, "_") + 1))
        SelectedSearchListItem = -1
        StartChannel()
    End Sub

    ''' <summary>
    ''' The strip accepts the tiles that SearchList_MouseMove and PlayList_MouseMove drag: a search
    ''' result is copied in, a playlist tile is moved.
    ''' </summary>
    Private Sub PlayListItem_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PlayList_0.DragEnter
        ' GetData gives Nothing unless a Label is being dragged. The name prefix, 11 characters
        ' for "SearchList_" and 9 for "PlayList_", decides between copy and move; anything else is
        ' refused.
        Dim DragSource As Object = e.Data.GetData(GetType(Label))
        If DragSource Is Nothing Then
            e.Effect = DragDropEffects.None
        ElseIf Mid(DragSource.Name, 1, 11) = "SearchList_" Then
            e.Effect = DragDropEffects.Copy
        ElseIf Mid(DragSource.Name, 1, 9) = "PlayList_" Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Sends the add or move to the server. InetPlayList_StateChanged redraws the tiles when the
    ''' reply comes, from DragTargetItem (the tile dropped on) and FinalSearchDragSource (the tile
    ''' dragged).
    ''' </summary>
    Private Sub PlayListItem_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PlayList_0.DragDrop
        Dim DragSource As Object = e.Data.GetData(GetType(Label))
        ' Nothing is sent for an empty source tile, when no playlist exists, or while InetPlayList
        ' still has a request running.
        If DragSource Is Nothing Then Exit Sub
        If DragSource.Tag < 0 Then Exit Sub
        If MyPlayLists.Items.Count = 0 Then Exit Sub
        If InetPlayList.StillExecuting Then
            MsgBox("Updating Database, Please try again", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The selected playlist's Tag is a path, and the ID is its file name without extension.
        ' Example: "lists\17.xml" gives "17.xml", then "17". LastIndexOf is zero-based, so +2 is
        ' the one-based start after "\".
        Dim sPlayListId As String = MyPlayLists.SelectedItem.tag
        sPlayListId = Mid$(sPlayListId, sPlayListId.LastIndexOf("\") + 2)
        sPlayListId = Mid$(sPlayListId, 1, sPlayListId.LastIndexOf("."))

        ' The drop tile's number comes from its name, converted to Integer implicitly, and is the
        ' position sent to the server.
        Dim iTarget As Integer = Mid(sender.name, InStr(sender.name, "_") + 1)

        If Mid(DragSource.Name, 1, 11) = "SearchList_" Then
            ' The search record is read before the request, and source and target are stored for
            ' the reply handler.
            Dim tmpVideo As tChannels = GetSearchArrayObject(DragSource.Name)
            FinalSearchDragSource = DragSource
            DragTargetItem = sender

            LoadingLabel.Text = "Updating Database, please wait"
            LoadingLabel.Show()
            LoadingPicture.Show()
            InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/addvideotoplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlistid=" & sPlayListId & _
            "&position=" & iTarget & "&title=" & UrlEncode(tmpVideo.ChannelName) & "&description=" & UrlEncode(tmpVideo.ChannelDescription) & "&url=" & UrlEncode(tmpVideo.ChannelURL) & _
            "&thumbnailurl=" & UrlEncode(tmpVideo.ThumbNailUrl) & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
        ElseIf Mid(DragSource.Name, 1, 9) = "PlayList_" Then
            ' An empty tile at the end stands for the last video, as the reply handler reads it.
            If sender.Tag = -1 Then iTarget = iTarget - 1
            ' Dropping a tile where it already is sends nothing. Example: PlayList_2 dropped on an
            ' empty trailing PlayList_3 gives target 2, its own place.
            If iTarget = CInt(Mid(DragSource.Name, InStr(DragSource.Name, "_") + 1)) Then Exit Sub
            FinalSearchDragSource = DragSource
            DragTargetItem = sender

            LoadingLabel.Text = "Updating Database, please wait"
            LoadingLabel.Show()
            LoadingPicture.Show()
            ' The dragged tile's Tag indexes PlayListArray, and that record's ChannelID names the
            ' playlist entry on the server.
            InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/movevideoinplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlistid=" & sPlayListId & _
            "&playlistitemid=" & PlayListArray(DragSource.Tag).ChannelID & "&position=" & iTarget & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Asks for a name and creates the playlist on the server. The reply adds it to MyPlayLists.
    ''' </summary>
    Private Sub NewPlayListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewPlayListButton.Click
        Dim m As Integer
        Dim DisplayString As String = ""

        ' The shared entry form is set up on each call, and MaxLength caps names at 45 characters.
        frmEntersinglething.Text = "Enter a Playlist Name"
        frmEntersinglething.Label1.Text = "Playlist"
        frmEntersinglething.TextBox1.Text = ""
        frmEntersinglething.TopMost = frmCSWindow.TopMost
        frmEntersinglething.TextBox1.MaxLength = 45

        frmEntersinglething.ShowDialog()
        ' The form is disposed on both paths, so the next call gets a fresh default instance.
        If frmEntersinglething.Cancel = True Then
            frmEntersinglething.Dispose()
            Exit Sub
        End If
        DisplayString = frmEntersinglething.TextBox1.Text
        frmEntersinglething.Dispose()

        ' An empty name does nothing. Names are compared with existing playlists ignoring case, so
        ' "Mix" matches "mix".
        If DisplayString = "" Then Exit Sub

        For m = 0 To MyPlayLists.Items.Count - 1
            If LCase(MyPlayLists.Items(m).Text) = LCase(DisplayString) Then
                MsgBox("This Playlist Already Exists")
                Exit Sub
            End If
        Next

        ' Refused while another playlist request is running, before any loading message is shown.
        If InetPlayList.StillExecuting = True Then
            MsgBox("Updating Database, please try again")
            Exit Sub
        End If

        LoadingLabel.Text = "Updating Database, please wait"
        LoadingLabel.Show()
        LoadingPicture.Show()

        ' Apostrophes are removed before URL encoding, so "Rock 'n' Roll" becomes "Rock n Roll"
        ' and is sent as "Rock+n+Roll".
        InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/newplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlist=" & UrlEncode(Replace(DisplayString, "'", "")) & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
    End Sub

    ''' <summary>
    ''' Frames the search tile, as PlayListItem_Click does for the strip. Hovering runs it too,
    ''' like the strip; the tile's title shows through PlayItemToolTip.
    ''' </summary>
    Private Sub SearchList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchList_0.Click, SearchList_1.Click, SearchList_2.Click, _
        SearchList_3.Click, SearchList_4.Click, SearchList_5.Click, SearchList_6.Click, SearchList_7.Click, SearchList_8.Click, _
        SearchList_0.MouseHover, SearchList_1.MouseHover, SearchList_2.MouseHover, SearchList_3.MouseHover, SearchList_4.MouseHover, _
        SearchList_5.MouseHover, SearchList_6.MouseHover, SearchList_7.MouseHover, SearchList_8.MouseHover
        ' Empty tiles are not framed.
        If sender.Tag < 0 Then Exit Sub

        ' The tiles stand in a grid, so the border follows both Left and Top.
        SelectedSearchListItemBorder.Left = sender.Left - 2
        SelectedSearchListItemBorder.Top = sender.Top - 2
        SelectedSearchListItemBorder.Visible = True
        SelectedSearchListItemBorder.SendToBack()
        ' Mono can leave the frame above the tile, where it would take the second click of a
        ' double-click; the tile is raised over it.
        sender.BringToFront()

        ' Only one selection frame shows at a time, so the playlist frame is hidden.
        SelectedPlayListItemBorder.Hide()
    End Sub

    ''' <summary>
    ''' Plays the search tile; SelectedSearchListItem counts only while no playlist tile is set.
    ''' </summary>
    Private Sub SearchList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchList_0.DoubleClick, SearchList_1.DoubleClick, _
        SearchList_2.DoubleClick, SearchList_3.DoubleClick, SearchList_4.DoubleClick, SearchList_5.DoubleClick, SearchList_6.DoubleClick, _
        SearchList_7.DoubleClick, SearchList_8.DoubleClick
        If sender.Tag < 0 Then Exit Sub
        ' Mirrors PlayListItem_DoubleClick: the search tile number is kept and the playlist
        ' selection is set to -1.
        SelectedSearchListItem = CLng(Mid(sender.name, InStr(sender.name, "_") + 1))
        SelectedPlayListItem = -1
        StartChannel()
    End Sub

    ''' <summary>
    ''' Starts dragging the search tile towards the playlist strip, as PlayList_MouseMove does for
    ''' playlist tiles.
    ''' </summary>
    Private Sub SearchList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SearchList_0.MouseMove, SearchList_1.MouseMove, _
        SearchList_2.MouseMove, SearchList_3.MouseMove, SearchList_4.MouseMove, SearchList_5.MouseMove, SearchList_6.MouseMove, _
        SearchList_7.MouseMove, SearchList_8.MouseMove
        ' Only a left-button move starts a drag. The first move of a press records the tile and
        ' frames it once, and DoDragDrop then waits until the drop ends.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If sender.Tag < 0 Then Exit Sub
            If WhatSearchDragSource Is Nothing Then
                WhatSearchDragSource = sender
                SearchList_Click(sender, e)
            End If
            DoDragDrop(sender, DragDropEffects.All)
        End If
        ' A move with no button pressed over the recorded tile clears it, so the next press frames
        ' again.
        If e.Button = System.Windows.Forms.MouseButtons.None AndAlso WhatSearchDragSource Is sender Then
            WhatSearchDragSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keeps each Content Spread slider under the key frmCS_Load restores it from.
    ''' </summary>
    Private Sub Content_Spread_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Content_Spread_YouTube.ValueChanged, _
        Content_Spread_Google.ValueChanged, Content_Spread_MetaCafe.ValueChanged, Content_Spread_MySpace.ValueChanged, Content_Spread_Others.ValueChanged
        ' The key is the name after "Content_Spread_" (15 characters), lowercased, so
        ' Content_Spread_YouTube saves under "youtube".
        SaveSetting("Valnenia", "content", LCase(Mid(sender.Name, 16)), CStr(sender.Value))
    End Sub

End Class
