Imports System.IO
Imports System.Security.Cryptography
Imports System.Net.NetworkInformation

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button's Tag is the index into PlayListArray. The button is hidden first, then that
    ''' item's ChannelLocalUrl and index are passed to SaveFlashVideo.
    ''' </summary>
    Private Sub SavePlayListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePlayListButton_0.Click
        sender.hide()
        SaveFlashVideo(PlayListArray(sender.tag).ChannelLocalUrl, sender.tag)
    End Sub
    ''' <summary>
    ''' Starts dragging a playlist thumbnail while the left button is held. On the first move the
    ''' item becomes WhatSearchDragSource, the selection border moves under it and the search-list
    ''' border hides. The item's number, taken from the suffix after "_" in its name, is stored on
    ''' the Delete menu item.
    ''' </summary>
    Private Sub PlayList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayList_0.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If WhatSearchDragSource Is Nothing Then
                ' A negative Tag marks an empty slot, which cannot be dragged.
                If sender.tag < 0 Then Exit Sub
                WhatSearchDragSource = sender
                SelectedPlayListItemBorder.Left = sender.left - 2

                SelectedPlayListItemBorder.Visible = True
                SelectedPlayListItemBorder.SendToBack()
                SelectedSearchListItemBorder.Hide()

                PlayListItemMenu_Delete.Tag = CLng(Mid(sender.name, InStr(sender.name, "_") + 1))
            End If
            ' DoDragDrop returns only when the drag ends, so drop handling has finished by the
            ' next line.
            DoDragDrop(sender, DragDropEffects.All)
        End If
        ' A move with no button down ends the drag state, but only for the item that started it.
        If e.Button = System.Windows.Forms.MouseButtons.None AndAlso WhatSearchDragSource Is sender Then
            WhatSearchDragSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Starts an asynchronous request for a shared playlist by its ID; the reply is handled in
    ''' InetSharedPlayList_StateChanged. Only a failure to start the request is reported here.
    ''' </summary>
    Friend Sub LoadSharedPlayList(ByVal PlayList As String)
        Try
            InetSharedPlayList.Execute("http://www.videolist" & URLInsert & "host.example/connect/getsharedplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlistid=" & PlayList & "&mac=" & CurrentUser.MacAddress, "POST")
        Catch ex As Exception
            MsgBox("This playlist could not be loaded." & vbNewLine & "Please check your settings and try again")
        End Try
    End Sub
    ''' <summary>
    ''' Handles the shared-playlist reply. Status markers are checked first and stop processing with
    ''' a message. A reply containing "&lt;PLAYLIST&gt;" is saved as a .plt file in the user's
    ''' folder under the application directory, added to MyPlayLists unless already listed,
    ''' selected, and played from its first item.
    ''' </summary>
    Private Sub InetSharedPlayList_StateChanged(ByVal sender As System.Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetSharedPlayList.StateChanged
        Dim Response As String, Chunk As Object, PlayListName, PlayListCode As String, PlayListPath As String, FoundPath As Boolean, cnt As Int64
        Response = "" : PlayListPath = "" : FoundPath = False
        With InetSharedPlayList
            Select Case e.state
                Case InetCtlsObjects.StateConstants.icError
                    MsgBox("This playlist could not be loaded." & vbNewLine & "Please check your settings and try again")
                Case InetCtlsObjects.StateConstants.icResponseCompleted
                    ' Chunks of up to 1024 are joined until an empty chunk marks the end of the
                    ' reply.
                    Chunk = .GetChunk(1024)
                    While Len(Chunk) > 0
                        Response &= Chunk
                        Chunk = .GetChunk(1024)
                    End While
                    ' Resolve Playlist
                    If InStr(Response, "<NO VIDS>") > 0 Then
                        MsgBox("This playlist contains currently no videos.")
                        Exit Sub
                    Else
                        If InStr(Response, "<NOT SHARED>") > 0 Then
                            MsgBox("This playlist is no longer available.")
                            Exit Sub
                        Else
                            If InStr(Response, "<INVALID USER>") > 0 Then
                                MsgBox("Invalid UserID and / or Password." & vbNewLine & "Please check your settings and try again")
                                Exit Sub
                            Else
                                If InStr(Response, "<LOG OUT>") > 0 Then
                                    MsgBox("You are logged in on another computer, Press Ok to exit")
                                    Application.Exit()
                                End If
                            End If
                        End If
                    End If
                    If InStr(Response, "<PLAYLIST>") > 0 Then
                        ' The user's folder is created on first use so the file write below has
                        ' somewhere to go.
                        If Directory.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID) = False Then
                            Directory.CreateDirectory(Application.StartupPath & "\users\" & CurrentUser.DBID)
                        End If
                        ' The text between the tags is cut out in three steps. InStr gives the tag
                        ' start, and adding the tag length (8 for "<LISTID>", 10 for "<LISTNAME>")
                        ' gives the first character after it. The length is the closing-tag
                        ' position minus that start. For "<LISTID>ab</LISTID>" at position 1, this
                        ' gives Mid(Response, 9, 2).
                        PlayListCode = Mid(Response, InStr(Response, "<LISTID>") + 8, InStr(Response, "</LISTID>") - InStr(Response, "<LISTID>") - 8)
                        PlayListName = Mid(Response, InStr(Response, "<LISTNAME>") + 10, InStr(Response, "</LISTNAME>") - InStr(Response, "<LISTNAME>") - 10)
                        PlayListPath = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & PlayListCode & ".plt"
                        Dim UserFolder As String = Path.GetFullPath(Application.StartupPath & "\users\" & CurrentUser.DBID)
                        ' The list ID comes from the reply, so the full path is checked to lie
                        ' directly in the user's folder. If separators or ".." in the ID would
                        ' place it elsewhere, the reply is dropped without a message.
                        If Not String.Equals(Path.GetDirectoryName(Path.GetFullPath(PlayListPath)), UserFolder, StringComparison.OrdinalIgnoreCase) Then
                            Exit Sub
                        End If
                        ' Each entry's Tag holds its file path, and a match is selected instead of
                        ' being added again. With several matches, the last one ends up selected.
                        For cnt = 0 To MyPlayLists.Items.Count - 1
                            If MyPlayLists.Items(cnt).tag = PlayListPath Then
                                FoundPath = True
                                MyPlayLists.SelectedIndex = cnt
                            End If
                        Next

                        If Not FoundPath Then
                            ' The whole reply, markers included, is stored as the playlist file.
                            File.WriteAllText(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & PlayListCode & ".plt", Response)
                            ' Icon index 2 is used for the new entry, and its Tag gets the file
                            ' path that the loop above compares against.
                            MyPlayLists.Items.Add(New ComboBoxIconItem(PlayListName, 2, Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & PlayListCode & ".plt"))
                            MyPlayLists.SelectedIndex = MyPlayLists.Items.Count - 1
                        End If
                        ' Playback starts from the first playlist item, with no search result
                        ' selected, on the video tab.
                        SelectedPlayListItem = 0 : SelectedSearchListItem = -1
                        TabControl1.SelectedTab = VideoPage
                        StartChannel()
                    End If
            End Select
        End With

    End Sub
    Private Sub PlayListPanel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PlayListPanel.DragDrop
    End Sub

    Private Sub PlayListPanel_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles PlayListPanel.Scroll
        ' Repaints after each scroll so the panel's contents are drawn at their new positions.
        PlayListPanel.Refresh()
    End Sub

    ''' <summary>
    ''' Waits until all four video source searches are idle, then fills the nine result slots from
    ''' them in proportion to the four spread sliders and draws them. While any source is still
    ''' busy, the timer just restarts and waits for the next tick.
    ''' </summary>
    Private Sub RedrawVideoTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RedrawVideoTimer.Tick
        Dim Content_Base_MetaCafeItems, Content_Base_GoogleItems, Content_Base_YouTubeItems, Content_Base_MySpaceItems, cnt, ContentArraySource As Int32, Content_SortOrder(3) As Object
        RedrawVideoTimer.Stop()
        If isVideoBusy_Youtube Or isVideoBusy_Google Or isVideoBusy_MetaCafe Or IsVideoBusy_MySpace Then
            RedrawVideoTimer.Start()
            Exit Sub
        End If
        ' Each slider share becomes a number of the nine slots. Assigning to Int32 rounds to
        ' nearest, with halves going to even. Sliders at 50, 30, 20 and 0 give 4.5→4, 2.7→3, 1.8→2
        ' and 0.
        Content_Base_YouTubeItems = Content_Spread_YouTube.Value / 100 * 9
        Content_Base_GoogleItems = Content_Spread_Google.Value / 100 * 9
        Content_Base_MetaCafeItems = Content_Spread_MetaCafe.Value / 100 * 9
        Content_Base_MySpaceItems = Content_Spread_MySpace.Value / 100 * 9

        ' Each slot takes the next unused result from the source with the most slots left, and
        ' ties go to the earlier source in the order 0, 1, 2, 3. With 4, 3, 2, 0, the first slots
        ' come from sources 0, 0 and 1, then a three-way tie at 2 goes to source 0.
        ' Content_SortOrder holds each source's read position; its elements start as Nothing,
        ' which late binding treats as 0.
        ContentArraySource = 0
        For cnt = 0 To 8
            If Content_Base_YouTubeItems >= Content_Base_GoogleItems And Content_Base_YouTubeItems >= Content_Base_MetaCafeItems And Content_Base_YouTubeItems >= Content_Base_MySpaceItems Then ContentArraySource = 0 : GoTo ContentWasFound
            If Content_Base_GoogleItems >= Content_Base_YouTubeItems And Content_Base_GoogleItems >= Content_Base_MetaCafeItems And Content_Base_GoogleItems >= Content_Base_MySpaceItems Then ContentArraySource = 1 : GoTo ContentWasFound
            If Content_Base_MetaCafeItems >= Content_Base_YouTubeItems And Content_Base_MetaCafeItems >= Content_Base_GoogleItems And Content_Base_MetaCafeItems >= Content_Base_MySpaceItems Then ContentArraySource = 2 : GoTo ContentWasFound
            ContentArraySource = 3
ContentWasFound:
            ' A negative ChannelID marks a source with no more results. Any source except 0 then
            ' falls back to source 0.
            If VideoSearchArray(ContentArraySource, Content_SortOrder(ContentArraySource)).ChannelID < 0 AndAlso ContentArraySource > 0 Then ContentArraySource = 0
            VideoArray(cnt) = VideoSearchArray(ContentArraySource, Content_SortOrder(ContentArraySource))
            ' When even that entry is the end marker, it is copied into the slot and filling
            ' stops, so the slots after it keep what they held before.
            If VideoSearchArray(ContentArraySource, Content_SortOrder(ContentArraySource)).ChannelID < 0 Then Exit For
            Select Case ContentArraySource
                Case 0
                    Content_Base_YouTubeItems = Content_Base_YouTubeItems - 1
                Case 1
                    Content_Base_GoogleItems = Content_Base_GoogleItems - 1
                Case 2
                    Content_Base_MetaCafeItems = Content_Base_MetaCafeItems - 1
                Case 3
                    Content_Base_MySpaceItems = Content_Base_MySpaceItems - 1

            End Select
            Content_SortOrder(ContentArraySource) += 1
        Next cnt

        ' If the query or page changed while results were loading, the gathered results are not
        ' drawn and a new load starts instead. The busy flag is cleared before that load.
        If VideoSearchBox.Text = VideoQueryInProcess Then
            If MyCurrentVideoBlock.Text <> VideoQueryPageInProcess Then
                isVideoBusy_Redraw = False : LoadVideos(False) : Exit Sub
            End If
        Else
            isVideoBusy_Redraw = False : VideoSearchButton.PerformClick() : Exit Sub

        End If
        RedrawSearchArray()
        isVideoBusy_Redraw = False
        ' The same check is repeated after drawing, so a change found at this point also starts a
        ' new load and leaves the loading indicators shown.
        If VideoSearchBox.Text = VideoQueryInProcess Then
            If MyCurrentVideoBlock.Text <> VideoQueryPageInProcess Then
                LoadVideos(False) : Exit Sub
            End If
        Else
            VideoSearchButton.PerformClick() : Exit Sub

        End If

        ' An empty first result label means nothing was found.
        If SearchListLabel_0.Text.Length = 0 Then
            NoResultsLabel.Visible = True
        End If
        LoadingPicture.Hide()
        ButtonCancelSearch.Hide()
        LoadingLabel.Hide()

    End Sub

    Private Sub DisplayPlaylistInSearchResultsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayPlaylistInSearchResultsToolStripMenuItem.Click
        DisplayPlayListInSearchResults(0)
    End Sub
    ''' <summary>
    ''' Shows nine playlist items, starting at StartItem, in the search result slots and sets the
    ''' page controls as though they were a result page. Slots without a playlist item get ChannelID
    ''' −1, the same end marker RedrawVideoTimer_Tick uses.
    ''' </summary>
    Private Sub DisplayPlayListInSearchResults(ByVal StartItem As Integer)
        Dim Cnt As Int32, FoundControl As Array
        ' A Tag of −1 on the first playlist item means the playlist is empty, so the search
        ' results are left as they are.
        If PlayList_0.Tag = -1 Then Exit Sub

        SearchPlayIndicator.Hide()

        ' All nine search slots are cleared first: blank image, Tag "-1", no tool tip and no label
        ' text.
        For Cnt = 0 To 8
            FoundControl = SearchListPanel.Controls.Find("searchList_" & Cnt, False)
            FoundControl(0).backgroundimage = EmptyImage.Image
            FoundControl(0).tag = "-1"
            PlayItemToolTip.SetToolTip(FoundControl(0), "")

            FoundControl = SearchListPanel.Controls.Find("searchListLabel_" & Cnt, False)
            FoundControl(0).text = ""
        Next
        For Cnt = 0 To 8
            FoundControl = PlayListPanel.Controls.Find("PlayList_" & Cnt + StartItem, False)
            If FoundControl.Length > 0 Then
                If CInt(FoundControl(0).tag) > -1 Then

                    VideoArray(Cnt) = PlayListArray(FoundControl(0).tag)
                Else
                    VideoArray(Cnt).ChannelID = -1
                End If
            Else
                ' A missing playlist control means the end of the list, so that slot gets the end
                ' marker and the rest are left untouched.
                VideoArray(Cnt).ChannelID = -1 : Exit For
            End If
        Next

        PlayListInSearch = True

        ' Counting upward until a name is missing gives the number of playlist controls, and Cnt
        ' is then the last index. With 20 items, Cnt = 19 and the label reads "/ 3", since 19 \ 9
        ' + 1 = 3.
        Cnt = 0
        FoundControl = PlayListPanel.Controls.Find("PlayList_" & Cnt, False)
        While FoundControl.Length > 0
            Cnt = Cnt + 1
            FoundControl = PlayListPanel.Controls.Find("PlayList_" & Cnt, False)
        End While
        Cnt = Cnt - 1
        MyCurrentVideoBlockLabel.Text = "/ " & Cnt \ 9 + 1
        If StartItem = 0 Then
            MyCurrentVideoBlock.Text = 1 : PrevVideoButton.Enabled = False
        Else
            ' The page number is derived from StartItem; for example, StartItem 9 gives CInt(10 /
            ' 9 + 1) = 2.
            MyCurrentVideoBlock.Text = CInt((StartItem + 1) / 9 + 1) : PrevVideoButton.Enabled = True
        End If
        ' Next stays enabled only while the current page is below the last one.
        If CInt(MyCurrentVideoBlock.Text) < Cnt \ 9 + 1 Then

            NextVideoButton.Enabled = True
        Else
            NextVideoButton.Enabled = False
        End If

        BlockStartvideo = 1
        RedrawSearchArray()

    End Sub

    ''' <summary>
    ''' Keeps only ASCII digits, letters and spaces from the video search text, then trims the ends.
    ''' For example, "rock &amp; roll!" becomes "rock  roll", with both spaces kept.
    ''' </summary>
    Private Sub FixVideoSearchBox()
        Dim Cnt, AscChar As Int32, ClearedVideoSearchBox As String
        ClearedVideoSearchBox = ""
        For Cnt = 1 To VideoSearchBox.TextLength
            AscChar = Asc(Mid(VideoSearchBox.Text, Cnt, 1))
            If AscChar >= 48 And AscChar <= 57 Then ClearedVideoSearchBox &= Mid(VideoSearchBox.Text, Cnt, 1)
            If AscChar >= 65 And AscChar <= 90 Then ClearedVideoSearchBox &= Mid(VideoSearchBox.Text, Cnt, 1)
            If AscChar >= 97 And AscChar <= 122 Then ClearedVideoSearchBox &= Mid(VideoSearchBox.Text, Cnt, 1)
            If AscChar = 32 Then ClearedVideoSearchBox &= " "
        Next Cnt
        VideoSearchBox.Text = Trim(ClearedVideoSearchBox)
    End Sub

    ''' <summary>
    ''' Scrolls the playlist panel while something is dragged over an item at either edge. At the
    ''' right edge, the cursor moves 50 pixels left and that item is scrolled into view. Within 30
    ''' pixels of the left edge, the cursor moves 50 pixels right and the previous item is scrolled
    ''' into view, or the item itself when its Left is 0 or less.
    ''' </summary>
    Private Sub PlayList_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PlayList_0.DragOver
        Dim FoundControl As Array, PointDestination As Point
        If sender.left >= PlayListPanel.Width - sender.width Then

            FoundControl = PlayListPanel.Controls.Find("PlayList_" & Mid(sender.name, InStr(sender.name, "_") + 1), False)
            If FoundControl.Length > 0 Then
                ' DragEventArgs X and Y are screen coordinates, which is what Cursor.Position
                ' takes.
                PointDestination = New Point(e.X - 50, e.Y)
                Cursor.Position = PointDestination
                PlayListPanel.ScrollControlIntoView(FoundControl(0))
            End If
        End If

        If sender.left < 30 Then

            If sender.left > 0 Then
                ' Mid returns the number as text, and subtracting 1 makes late binding convert it,
                ' so "PlayList_4" leads to "PlayList_3".
                FoundControl = PlayListPanel.Controls.Find("PlayList_" & Mid(sender.name, InStr(sender.name, "_") + 1) - 1, False)
            Else
                FoundControl = PlayListPanel.Controls.Find("PlayList_" & Mid(sender.name, InStr(sender.name, "_") + 1), False)
            End If

            If FoundControl.Length > 0 Then
                PointDestination = New Point(e.X + 50, e.Y)
                Cursor.Position = PointDestination
                PlayListPanel.ScrollControlIntoView(FoundControl(0))
            End If
        End If


    End Sub

End Class
