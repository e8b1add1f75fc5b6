' Handles replies from the playlist server request control: once a response completes, it gathers
' the whole body 1024 characters at a time and acts on each tagged marker in it. The markers
' report errors, rename, create, share, unshare or delete a playlist, or confirm that a video was
' deleted, moved or added. The last three rework the row of tiles in PlayListPanel, where tile n
' is a PlayList_n image label, a PlayListLabel_n caption and a SavePlayListButton_n, and then
' write the server's playlist text to the selected playlist's file. Tiles are shifted by copying
' image, Tag, caption and button state between neighbours, and each tile's Tag holds its index
' into PlayListArray. The video replies rely on DragTargetItem, FinalSearchDragSource and
' PlayListItemMenu_Delete.Tag still holding what they held when the request was sent, and
' server-supplied IDs pass IsInUserFolder before files are written or deleted with them.
Imports System.IO
Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each state change of InetPlayList, but only the error and response-completed states
    ''' do anything. Markers are tested one after another rather than as exclusive cases, so a
    ''' single response can trigger several branches, and later branches see strPlayListChunck as
    ''' earlier branches left it.
    ''' </summary>
    Private Sub InetPlayList_StateChanged(ByVal sender As System.Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetPlayList.StateChanged
        Dim strPlayListChunck As String
        Dim strVideoChunk As Object
        Dim strVideoID As String
        Dim intCount As Integer
        Dim strListID As String
        Dim strListName As String


        ' Both strings start empty so the chunk loop below can append to them.
        strPlayListChunck = ""
        strVideoID = ""

        Select Case e.state
            ' A failed request hides the loading indicator as a completed response does, and says so.
            Case InetCtlsObjects.StateConstants.icError
                WhatSearchDragSource = Nothing
                LoadingLabel.Text = "Searching for Videos"
                LoadingLabel.Hide()
                ButtonCancelSearch.Hide()
                LoadingPicture.Hide()
                MsgBox("Could not Connect to Server, check your internet settings and try again")
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                ' GetChunk is called until it returns nothing, and each piece is appended to build
                ' the full response text before any marker is searched.
                strVideoChunk = InetPlayList.GetChunk(1024)

                Do Until Len(strVideoChunk) <= 0
                    strPlayListChunck = strPlayListChunck & strVideoChunk
                    strVideoChunk = InetPlayList.GetChunk(1024)
                Loop


                ' The loading indicator is hidden before the body is parsed, so it also goes away
                ' when one of the error markers below ends the handler early.
                WhatSearchDragSource = Nothing
                LoadingLabel.Text = "Searching for Videos"
                LoadingLabel.Hide()
                ButtonCancelSearch.Hide()
                LoadingPicture.Hide()


                ' The sharing-limit, video-limit and invalid-user markers each show a message and
                ' end the handler, so nothing else in the response is applied.
                If InStr(strPlayListChunck, "<EXCEEDED SHARING COUNT>") > 0 Then
                    MsgBox("You have exceeded the maximum number of playlists you can share." & vbCrLf & "Unshare one or more playlists before sharing new ones.")
                    Exit Sub
                End If


                If InStr(strPlayListChunck, "<EXCEEDED VIDEO COUNT>") > 0 Then
                    MsgBox("You have exceeded the maximum number of videos in a playlist." & vbCrLf & "Remove one or more videos from this playlist before adding new ones.")
                    Exit Sub
                End If

                If InStr(strPlayListChunck, "<INVALID USER>") > 0 Then
                    MsgBox("Invalid UserID and / or Password." & vbCrLf & "Please check your settings and try again")
                    Exit Sub
                End If

                ' No Exit Sub follows the call to Application.Exit, so the checks below still run
                ' against this response.
                If InStr(strPlayListChunck, "<LOG OUT>") > 0 Then
                    MsgBox("You are logged in on another computer, Press Ok to exit")
                    Application.Exit()
                End If

                If InStr(strPlayListChunck, "<PLAYLISTRENAME>") > 0 Then
                    ' Cuts the text between the tags using 1-based InStr positions; with
                    ' "<LISTID>42</LISTID>" at the start, the open tag is at 1, the text starts at
                    ' 1+8=9, and the length is 11-1-8=2, giving "42".
                    strListID = Mid(strPlayListChunck, InStr(strPlayListChunck, "<LISTID>") + 8, InStr(strPlayListChunck, "</LISTID>") - InStr(strPlayListChunck, "<LISTID>") - 8)
                    strListName = Mid(strPlayListChunck, InStr(strPlayListChunck, "<LISTNAME>") + 10, InStr(strPlayListChunck, "</LISTNAME>") - InStr(strPlayListChunck, "<LISTNAME>") - 10)
                    ' Playlist items are matched by their Tag, which holds the full .plt path
                    ' built from the user's folder and the list ID; every matching item gets the
                    ' new name.
                    For intCount = 0 To MyPlayLists.Items.Count - 1
                        If MyPlayLists.Items(intCount).tag = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strListID & ".plt" Then
                            MyPlayLists.Items(intCount).text = strListName
                            MyPlayLists.Focus()
                        End If
                    Next
                End If


                ' A full playlist body without any video acknowledgement counts as a new or
                ' fetched playlist, so it is stored as a file and added to the combo box.
                If InStr(strPlayListChunck, "<PLAYLIST>") > 0 And InStr(strPlayListChunck, "<VIDEO CHANGED OK>") = 0 And InStr(strPlayListChunck, "<VIDEO ADD OK>") = 0 And InStr(strPlayListChunck, "<VIDEO DELETE OK - ") = 0 Then
                    ' Creates the per-user folder on first use so the WriteAllText below has
                    ' somewhere to write.
                    If Directory.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID) = False Then
                        Directory.CreateDirectory(Application.StartupPath & "\users\" & CurrentUser.DBID)
                    End If

                    strListID = Mid(strPlayListChunck, InStr(strPlayListChunck, "<LISTID>") + 8, InStr(strPlayListChunck, "</LISTID>") - InStr(strPlayListChunck, "<LISTID>") - 8)
                    strListName = Mid(strPlayListChunck, InStr(strPlayListChunck, "<LISTNAME>") + 10, InStr(strPlayListChunck, "</LISTNAME>") - InStr(strPlayListChunck, "<LISTNAME>") - 10)
                    ' The list ID comes from the server, so the playlist is dropped unless
                    ' "<id>.plt" resolves to a file directly inside the user's folder.
                    If Not IsInUserFolder(strListID & ".plt") Then
                        Exit Sub
                    End If
                    IO.File.WriteAllText(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strListID & ".plt", strPlayListChunck)
                    ' The new combo item gets image index 0 (the same index the unshare reply
                    ' sets) and the file path as its Tag, the same form the rename and delete
                    ' branches compare and delete by.
                    MyPlayLists.Items.Add(New ComboBoxIconItem(strListName, 0, Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strListID & ".plt"))
                    ' Selecting the added item makes it the playlist that the video replies later
                    ' save into through SelectedItem.tag.
                    MyPlayLists.SelectedIndex = MyPlayLists.Items.Count - 1
                End If


                If InStr(strPlayListChunck, "<PLAYLIST SHARED>") > 0 Then
                    ' Share state is shown by the selected item's image index, 1 for shared and 0
                    ' for not shared, and the button caption is switched to the opposite action.
                    MyPlayLists.SelectedItem.imageindex = 1
                    SharePlayListButton.Text = "Unshare"
                    MyPlayLists.Refresh()
                End If

                If InStr(strPlayListChunck, "<PLAYLIST UNSHARED>") > 0 Then
                    MyPlayLists.SelectedItem.imageindex = 0
                    SharePlayListButton.Text = "Share"
                    MyPlayLists.Refresh()
                End If

                If InStr(strPlayListChunck, "<PLAYLIST DELETED>") > 0 Then
                    Try
                        ' File and list removal each swallow their own exceptions, so a missing
                        ' file does not stop the item from being removed from the list.
                        System.IO.File.Delete(MyPlayLists.SelectedItem.tag)
                    Catch ex As Exception
                    End Try

                    Try
                        MyPlayLists.Items.Remove(MyPlayLists.SelectedItem)
                    Catch ex As Exception
                    End Try

                    ' If any playlists remain, the first one is selected; otherwise PlayListArray
                    ' is reset to a single entry whose ChannelID is -1, and the tiles are redrawn
                    ' from it.
                    If MyPlayLists.Items.Count > 0 Then
                        MyPlayLists.SelectedIndex = 0
                    Else
                        ReDim PlayListArray(0)
                        PlayListArray(0).ChannelID = -1
                        RedrawPlayListArray()

                    End If

                    ' Each "<D:id>" marker names a video whose local .tmp and .jpg files are
                    ' removed. Each pass cuts the text past the marker, takes the ID up to the
                    ' next ">", and then cuts past that too, so after the loop strPlayListChunck
                    ' holds only the text after the last marker.
                    While InStr(strPlayListChunck, "<D:") > 0
                        strPlayListChunck = Mid(strPlayListChunck, InStr(strPlayListChunck, "<D:") + 3)
                        strVideoID = Mid(strPlayListChunck, 1, InStr(strPlayListChunck, ">") - 1)
                        strPlayListChunck = Mid(strPlayListChunck, InStr(strPlayListChunck, ">") + 1)

                        ' IDs that would resolve outside the user's folder are skipped, and the
                        ' remaining markers are still processed.
                        If Not IsInUserFolder(strVideoID & ".tmp") Then
                            Continue While
                        End If

                        If File.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".tmp") Then
                            Try
                                System.IO.File.Delete(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".tmp")
                            Catch ex As Exception
                            End Try
                        End If
                        If File.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".jpg") Then
                            Try
                                System.IO.File.Delete(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".jpg")
                            Catch ex As Exception
                            End Try
                        End If
                    End While
                End If


                ' Every video-delete acknowledgement closes the gap in the tile row; only the
                ' NOUSE form also removes the video's local files, which are found through the
                ' PlayListArray entry of the deleted tile.
                If strPlayListChunck.Contains("VIDEO DELETE OK - ") Then
                    If strPlayListChunck.Contains("<VIDEO DELETE OK - NOUSE>") Then
                        ' The Tag of PlayListItemMenu_Delete is the tile number; that tile's own Tag
                        ' is the PlayListArray index, which differs once videos were added or moved.
                        Dim iDeleted As Integer = PlayListPanel.Controls.Find("PlayList_" & PlayListItemMenu_Delete.Tag, False)(0).Tag
                        If File.Exists(PlayListArray(iDeleted).ChannelLocalUrl) Then
                            Try
                                System.IO.File.Delete(PlayListArray(iDeleted).ChannelLocalUrl)
                            Catch ex As Exception
                            End Try
                        End If

                        ' The thumbnail path is the video path with its last three characters
                        ' replaced, so "...\abc.tmp" becomes "...\abc.jpg".
                        If File.Exists(Mid(PlayListArray(iDeleted).ChannelLocalUrl, 1, Len(PlayListArray(iDeleted).ChannelLocalUrl) - 3) & "jpg") Then
                            Try
                                System.IO.File.Delete(Mid(PlayListArray(iDeleted).ChannelLocalUrl, 1, Len(PlayListArray(iDeleted).ChannelLocalUrl) - 3) & "jpg")
                            Catch ex As Exception
                            End Try
                        End If
                    End If

                    ' Starting at the deleted tile number, each tile takes the image, Tag,
                    ' caption, button visibility and button Tag of the next one, so with tiles 0
                    ' to 4 and tile 1 deleted, tiles 1, 2 and 3 take the content of 2, 3 and 4.
                    intCount = PlayListItemMenu_Delete.Tag
                    Dim aCurrCTL, aNextCTL As Array
                    aCurrCTL = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                    aNextCTL = PlayListPanel.Controls.Find("PlayList_" & intCount + 1, False)
                    ' The loop stops when no PlayList_ tile exists after intCount, so intCount
                    ' then names the last tile, whose content has already been copied down.
                    Do Until aNextCTL.Length <= 0
                        aCurrCTL(0).backgroundimage = aNextCTL(0).backgroundimage
                        aCurrCTL(0).tag = aNextCTL(0).tag
                        aCurrCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount, False)
                        aNextCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount + 1, False)
                        aCurrCTL(0).text = aNextCTL(0).text
                        aCurrCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount, False)
                        aNextCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount + 1, False)
                        aCurrCTL(0).visible = aNextCTL(0).visible

                        aCurrCTL(0).tag = aNextCTL(0).Tag

                        intCount = intCount + 1
                        aCurrCTL = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                        aNextCTL = PlayListPanel.Controls.Find("PlayList_" & intCount + 1, False)
                    Loop

                    ' The now-duplicate last tile, caption and save button are disposed, which
                    ' shortens the row by one.
                    aCurrCTL(0).dispose()

                    aCurrCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount, False)
                    aCurrCTL(0).dispose()

                    aCurrCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount, False)
                    aCurrCTL(0).dispose()

                    ' Mid is 1-based and IndexOf is 0-based, so adding 1 keeps the text from
                    ' "<PLAYLIST>" onward and drops the acknowledgement in front of it before the
                    ' text is saved.
                    strPlayListChunck = Mid(strPlayListChunck, strPlayListChunck.IndexOf("<PLAYLIST>") + 1)


                    ' The trimmed server text replaces the selected playlist's .plt file, and a
                    ' write failure is reported without undoing the tile changes.
                    Try
                        IO.File.WriteAllText(MyPlayLists.SelectedItem.tag, strPlayListChunck)
                    Catch ex As Exception
                        MsgBox("This playlist could not be saved")
                    End Try
                End If

                If strPlayListChunck.Contains("<VIDEO CHANGED OK>") Then
                    If DragTargetItem.tag = -1 Then 'The video auto scrolled as it was dragging and the drag item changed so chnage it back 
                        Dim aFindTargetItem As Array = PlayListPanel.Controls.Find("PlayList_" & CInt(Mid(DragTargetItem.name, InStr(DragTargetItem.name, "_") + 1)) - 1, False)
                        DragTargetItem = aFindTargetItem(0)
                    End If
                    ' Tile numbers are the digits after the underscore in the control name, for
                    ' example "PlayList_7" gives 7; the source tile's Tag gives the moved video's
                    ' PlayListArray index.
                    Dim iTarget As Integer = Mid(DragTargetItem.name, InStr(DragTargetItem.name, "_") + 1)
                    Dim iSource As Integer = Mid(FinalSearchDragSource.name, InStr(FinalSearchDragSource.name, "_") + 1)
                    Dim iDragObjSource As Integer = FinalSearchDragSource.tag

                    ' Moving right shifts the tiles between source and target one place left; for
                    ' example, from 2 to 5, tiles 2, 3 and 4 take the content of 3, 4 and 5.
                    ' Moving left shifts them one place right.
                    If iTarget > iSource Then
                        For intCount = iSource To iTarget - 1
                            Dim aCurrCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                            Dim aNextCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount + 1, False)
                            aCurrCTL(0).backgroundimage = aNextCTL(0).backgroundimage
                            aCurrCTL(0).tag = aNextCTL(0).tag

                            aCurrCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount, False)
                            aNextCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount + 1, False)
                            aCurrCTL(0).text = aNextCTL(0).text

                            aCurrCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount, False)
                            aNextCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount + 1, False)
                            aCurrCTL(0).visible = aNextCTL(0).visible

                            aCurrCTL(0).tag = aNextCTL(0).Tag
                        Next
                    Else
                        For intCount = iSource To iTarget + 1 Step -1
                            Dim aCurrCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                            Dim aPrevCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount - 1, False)
                            aCurrCTL(0).backgroundimage = aPrevCTL(0).backgroundimage
                            aCurrCTL(0).tag = aPrevCTL(0).tag

                            aCurrCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount, False)
                            aPrevCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount - 1, False)
                            aCurrCTL(0).text = aPrevCTL(0).text

                            aCurrCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount, False)
                            aPrevCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount - 1, False)
                            aCurrCTL(0).visible = aPrevCTL(0).visible

                            aCurrCTL(0).tag = aPrevCTL(0).Tag
                        Next
                    End If

                    Dim aTargetCTL As Array = PlayListPanel.Controls.Find(DragTargetItem.name, False)
                    ' The target tile is rebuilt from the moved video's PlayListArray entry,
                    ' because its old content has been shifted to a neighbour.
                    aTargetCTL(0).backgroundimage = Image.FromFile(Path.GetFullPath(PlayListArray(iDragObjSource).ThumbNail))
                    aTargetCTL(0).tag = iDragObjSource


                    aTargetCTL = PlayListPanel.Controls.Find("PlayListLabel_" & iTarget, False)
                    aTargetCTL(0).text = PlayListArray(iDragObjSource).ChannelName

                    aTargetCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & iTarget, False)
                    ' The save button is shown only when the video's local file does not exist
                    ' yet, and its Tag points at the video's PlayListArray index for the save
                    ' click.
                    If File.Exists(PlayListArray(iDragObjSource).ChannelLocalUrl) Then
                        aTargetCTL(0).visible = False
                    Else
                        aTargetCTL(0).visible = True
                    End If

                    aTargetCTL(0).tag = iDragObjSource

                    ' As with the delete reply, only the text from "<PLAYLIST>" onward is saved to
                    ' the selected playlist file.
                    strPlayListChunck = Mid(strPlayListChunck, strPlayListChunck.IndexOf("<PLAYLIST>") + 1)

                    Try
                        IO.File.WriteAllText(MyPlayLists.SelectedItem.tag, strPlayListChunck)
                    Catch ex As Exception
                        MsgBox("This playlist could not be saved")
                    End Try
                    FinalSearchDragSource = Nothing

                    ' The play indicator moves only when the dragged tile was the one marked as
                    ' playing, and it lands 2 pixels left of the target tile.
                    If iSource = SelectedPlayListItem Then
                        PlayPlayIndicator.Left = aTargetCTL(0).left - 2
                        SelectedPlayListItem = iTarget
                    End If
                End If

                If strPlayListChunck.Contains("<VIDEO ADD OK>") Then
                    ' Uses 0-based IndexOf with 1-based Mid: adding 10 skips the 9-character
                    ' "<VIDEOID>" tag, and the length subtracts 9, so only the ID text between the
                    ' tags is taken.
                    strVideoID = Mid(strPlayListChunck, strPlayListChunck.IndexOf("<VIDEOID>") + 10, strPlayListChunck.IndexOf("</VIDEOID>") - strPlayListChunck.IndexOf("<VIDEOID>") - 9)
                    If Not IsInUserFolder(strVideoID & ".jpg") Then
                        Exit Sub
                    End If
                    ' The drop position comes from DragTargetItem's name suffix; this is the slot
                    ' that is emptied below for the new video.
                    Dim iDragTargetIndex As Integer = Mid(DragTargetItem.name, InStr(DragTargetItem.name, "_") + 1)
                    ' Counts tiles by probing PlayList_0, PlayList_1 and so on until one is
                    ' missing, so intCount becomes the tile count and the next free number, and
                    ' the tile before it is the current last one.
                    intCount = 0
                    Dim aTargetCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                    Do Until aTargetCTL.Length <= 0
                        intCount = intCount + 1
                        aTargetCTL = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                    Loop
                    aTargetCTL = PlayListPanel.Controls.Find("PlayList_" & intCount - 1, False)

                    ' The new image tile is placed 4 pixels right of the last tile, with the same
                    ' handlers, drag support and context menu as the other tiles; its Tag of -1
                    ' marks it as not yet bound to a PlayListArray entry.
                    Dim aNewPlayListItem As New Label

                    With aNewPlayListItem
                        .Parent = PlayListPanel
                        .Top = aTargetCTL(0).top
                        .Height = 60
                        .Width = 90
                        .Left = aTargetCTL(0).left + aTargetCTL(0).width + 4
                        .Visible = True
                        .Name = "PlayList_" & intCount
                        .Tag = -1
                        AddHandler .Click, AddressOf PlayListItem_Click
                        AddHandler .DoubleClick, AddressOf PlayListItem_DoubleClick
                        AddHandler .DragEnter, AddressOf PlayListItem_DragEnter
                        AddHandler .DragDrop, AddressOf PlayListItem_DragDrop
                        AddHandler .MouseMove, AddressOf PlayList_MouseMove
                        .BackgroundImageLayout = ImageLayout.Zoom
                        .BorderStyle = BorderStyle.FixedSingle
                        .AllowDrop = True
                        .ContextMenuStrip = PlayListItemMenu
                    End With
                    Application.DoEvents()

                    aTargetCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount - 1, False)
                    ' The new caption copies size and font from the previous caption and is placed
                    ' one maximum label width plus 4 to its right, with empty text.
                    Dim aNewPlayListLabel As New Label

                    With aNewPlayListLabel
                        .MaximumSize = PlayListLabel_0.MaximumSize
                        .Parent = PlayListPanel
                        .Top = aTargetCTL(0).top
                        .Height = aTargetCTL(0).height
                        .Width = aTargetCTL(0).width
                        .Left = aTargetCTL(0).left + .MaximumSize.Width + 4
                        .AutoSize = True
                        .Visible = True
                        .Name = "PlayListLabel_" & intCount
                        .Text = ""
                        .Font = aTargetCTL(0).font

                    End With
                    Application.DoEvents()

                    aTargetCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount - 1, False)
                    ' The new save button starts hidden, and its Tag is set to its own tile
                    ' number.
                    Dim aNewSaveButton As New Button

                    With aNewSaveButton
                        .Top = aTargetCTL(0).top
                        .Parent = PlayListPanel
                        .Height = aTargetCTL(0).height
                        .Width = aTargetCTL(0).width
                        .Left = aTargetCTL(0).left + 90 + 4
                        .Name = "SavePlayListButton_" & intCount
                        .Visible = False
                        AddHandler .Click, AddressOf SavePlayListButton_Click
                        .BringToFront()
                        .Tag = intCount
                        .ImageList = PlayListDropDownImages
                        .ImageIndex = 0
                    End With


                    ' Starts at the new tile and works down to just past the drop slot, copying
                    ' each tile from its left neighbour. With tiles 0 to 4, a new tile 5 and a
                    ' drop at 2, tiles 5, 4 and 3 take the content of 4, 3 and 2, which frees tile
                    ' 2.
                    For intCount = intCount To iDragTargetIndex + 1 Step -1
                        Dim aCurrCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount, False)
                        Dim aPrevCTL As Array = PlayListPanel.Controls.Find("PlayList_" & intCount - 1, False)
                        aCurrCTL(0).backgroundimage = aPrevCTL(0).backgroundimage
                        aCurrCTL(0).tag = aPrevCTL(0).tag
                        aCurrCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount, False)
                        aPrevCTL = PlayListPanel.Controls.Find("PlayListLabel_" & intCount - 1, False)
                        aCurrCTL(0).text = aPrevCTL(0).text

                        aCurrCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount, False)
                        aPrevCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & intCount - 1, False)
                        aCurrCTL(0).visible = aPrevCTL(0).visible
                        aCurrCTL(0).tag = aPrevCTL(0).Tag
                    Next

                    ' Grows PlayListArray by one. The new video then goes in the slot below the
                    ' new top, while the entry that was last is assigned to the new top slot.
                    ReDim Preserve PlayListArray(UBound(PlayListArray) + 1)

                    ' The drop tile shows the dragged search thumbnail, and its Tag is set to
                    ' UBound-1, the index where the new video's entry is written below.
                    DragTargetItem.backgroundimage = FinalSearchDragSource.backgroundimage
                    DragTargetItem.refresh()
                    PlayListPanel.Refresh()
                    Application.DoEvents()

                    DragTargetItem.tag = UBound(PlayListArray) - 1
                    PictureBox1.Image = DragTargetItem.backgroundimage
                    PictureBox1.Refresh()
                    Application.DoEvents()

                    ' PictureBox1 holds the dragged thumbnail, which is saved as "<videoID>.jpg"
                    ' in the user's folder if that file is not there yet; that is the path
                    ' recorded as the entry's ThumbNail.
                    If File.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".jpg") = False Then
                        PictureBox1.Image.Save(Path.GetFullPath(Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".jpg"))
                    End If

                    aTargetCTL = PlayListPanel.Controls.Find("PlayListLabel_" & iDragTargetIndex, False)
                    ' The caption text is copied from the search result label that has the same
                    ' numeric suffix as the dragged search tile.
                    Dim aSearchCTL As Array = SearchListPanel.Controls.Find("SearchListLabel_" & Mid(FinalSearchDragSource.name, InStr(FinalSearchDragSource.name, "_") + 1), False)
                    aTargetCTL(0).text = aSearchCTL(0).text

                    aTargetCTL(0).refresh()


                    ' Moves the former last entry into the new top slot before the slot below it
                    ' is filled with the added video.
                    PlayListArray(UBound(PlayListArray)) = PlayListArray(UBound(PlayListArray) - 1)

                    Dim tmpVideo As tChannels = GetSearchArrayObject(FinalSearchDragSource.name)
                    PlayListArray(UBound(PlayListArray) - 1).ChannelName = tmpVideo.ChannelName
                    PlayListArray(UBound(PlayListArray) - 1).ChannelURL = tmpVideo.ChannelURL
                    PlayListArray(UBound(PlayListArray) - 1).LinkURL = ""
                    PlayListArray(UBound(PlayListArray) - 1).LinkURLDescription = ""
                    PlayListArray(UBound(PlayListArray) - 1).ChannelAudioOnly = 0
                    PlayListArray(UBound(PlayListArray) - 1).ChannelDescription = ""
                    PlayListArray(UBound(PlayListArray) - 1).DefaultChannel = 1
                    ' The server's item ID becomes the entry's ChannelID; adding 9 skips the
                    ' 8-character "<ITEMID>" tag, and the length subtracts 8.
                    PlayListArray(UBound(PlayListArray) - 1).ChannelID = Mid(strPlayListChunck, strPlayListChunck.IndexOf("<ITEMID>") + 9, strPlayListChunck.IndexOf("</ITEMID") - strPlayListChunck.IndexOf("<ITEMID>") - 8)
                    PlayListArray(UBound(PlayListArray) - 1).DisplayIndex = 0
                    PlayListArray(UBound(PlayListArray) - 1).ThumbNailUrl = tmpVideo.ThumbNailUrl
                    PlayListArray(UBound(PlayListArray) - 1).ThumbNail = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".jpg"

                    ' The local video path is "<videoID>.tmp" in the user's folder, the same name
                    ' the playlist-delete branch removes for each "<D:id>" marker.
                    PlayListArray(UBound(PlayListArray) - 1).ChannelLocalUrl = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & strVideoID & ".tmp"
                    strPlayListChunck = Mid(strPlayListChunck, strPlayListChunck.IndexOf("<PLAYLIST>") + 1)
                    Try
                        IO.File.WriteAllText(MyPlayLists.SelectedItem.tag, strPlayListChunck)
                    Catch ex As Exception
                        MsgBox("This playlist could not be saved")
                    End Try

                    ' If the video is not yet stored locally, it is downloaded at once when
                    ' AutoSaveDraggedItem is checked; otherwise the drop slot's save button is
                    ' shown and tagged with the entry's index.
                    If File.Exists(PlayListArray(UBound(PlayListArray) - 1).ChannelLocalUrl) = False Then
                        If AutoSaveDraggedItem.Checked = True Then
                            SaveFlashVideo(PlayListArray(UBound(PlayListArray) - 1).ChannelLocalUrl, DragTargetItem.tag)
                        Else
                            aTargetCTL = PlayListPanel.Controls.Find("SavePlayListButton_" & iDragTargetIndex, False)
                            aTargetCTL(0).visible = True
                            aTargetCTL(0).tag = UBound(PlayListArray) - 1
                        End If
                    End If
                    FinalSearchDragSource = Nothing

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Returns True only when the name resolves to a file directly in the current user's folder.
    ''' Both paths are normalized with GetFullPath and their directories are compared ignoring case,
    ''' so "a.plt" passes, while "..\a.plt", "sub\a.plt" and rooted paths fail because their parent
    ''' directory differs. Any exception, such as one from invalid path characters, returns False.
    ''' </summary>
    Private Function IsInUserFolder(ByVal strFileName As String) As Boolean
        Try
            ' The trailing backslash is trimmed so the base matches the form returned by
            ' GetDirectoryName.
            Dim strBase As String = Path.GetFullPath(Application.StartupPath & "\users\" & CurrentUser.DBID).TrimEnd("\"c)
            Dim strFull As String = Path.GetFullPath(strBase & "\" & strFileName)
            Return String.Equals(Path.GetDirectoryName(strFull), strBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
