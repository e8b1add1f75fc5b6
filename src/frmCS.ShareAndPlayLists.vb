' Copies a shareable web link for the item chosen in the current tab to the clipboard, and loads a
' saved playlist when one is picked from the playlist list. Picking a playlist reads its cache
' file, named by the entry's Tag, into PlayListArray through FillLocalPlayListArray, then redraws
' the list and sets the Share button from the entry's image index. The form-level PlayListBusy
' flag keeps the selection handler from re-entering while it changes the selection and pumps
' messages.
Option Strict Off
Option Explicit On
Imports WMPLib
Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a link whose host includes URLInsert and whose query names the area and the ChannelID
    ''' of the selected entry; each list item's Tag holds its index into the matching array
    ''' (FeaturedSongs, TVArray, RadioArray, Channels, or PodCastArray and PodCastTrackArray).
    ''' </summary>
    Private Sub ShareTrackLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareTrackLabel.Click
        Dim strLink As String = ""
        Dim strMsg As String
        Dim strTitle As String = ""
        strMsg = ""

        ' Only a white label counts as active; any other colour makes the click do nothing.
        If ShareTrackLabel.ForeColor <> Color.White Then
            Exit Sub
        End If
        ' The selected tab's Tag chooses which list and array supply the link; "video", or any Tag
        ' not listed, leaves strLink empty.
        Select Case TabControl1.SelectedTab.Tag
            Case "featuredartists"
                If FeaturedSongView.Items.Count > 0 Then
                    If FeaturedSongView.SelectedItems.Count > 0 Then
                        ' Featured songs give a link only when ChannelAudioOnly is 1.
                        If FeaturedSongs(CType(FeaturedSongView.SelectedItems(0).Tag, Integer)).ChannelAudioOnly = 1 Then
                            strMsg = FeaturedSongView.SelectedItems(0).Text & " of " & FeaturedArtistView.SelectedItems(0).Text
                            strLink = "Check this link out for " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=featured&id=" & CStr(FeaturedSongs(CType(FeaturedSongView.SelectedItems(0).Tag, Integer)).ChannelID)
                        End If
                    End If
                End If
            Case "tv"
                If TVView.Items.Count > 0 Then
                    If TVView.SelectedItems.Count > 0 Then
                        strMsg = TVView.SelectedItems(0).Text
                        strLink = "Check this link out for TV Station " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=tv&id=" & CStr(TVArray(CType(TVView.SelectedItems(0).Tag, Integer)).ChannelID)
                    End If
                End If
            Case "radio"
                If RadioView.Items.Count > 0 Then
                    If RadioView.SelectedItems.Count > 0 Then
                        strMsg = RadioView.SelectedItems(0).Text
                        strLink = "Check this link out for Radio Station " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=radio&id=" & CStr(RadioArray(CType(RadioView.SelectedItems(0).Tag, Integer)).ChannelID)
                    End If
                End If
            Case "fav"
                If ChannelsByName.Items.Count > 0 Then
                    If ChannelsByName.SelectedItems.Count > 0 Then
                        strMsg = ChannelsByName.SelectedItems(0).Text
                        ' ChannelAudioOnly picks the area: 1 gives a radio link, any other value a
                        ' TV link.
                        If Channels(CType(ChannelsByName.SelectedItems(0).Tag, Integer)).ChannelAudioOnly = 1 Then
                            strLink = "Check this link out for Radio Station " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=radio&id=" & CStr(Channels(CType(ChannelsByName.SelectedItems(0).Tag, Integer)).ChannelID)
                        Else
                            strLink = "Check this link out for TV Station " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=tv&id=" & CStr(Channels(CType(ChannelsByName.SelectedItems(0).Tag, Integer)).ChannelID)
                        End If
                    End If
                End If
            Case "podcasts"
                If PodCastTrackView.Items.Count > 0 Then
                    If PodCastTrackView.SelectedItems.Count > 0 Then
                        ' Local podcast tracks give no link. For other tracks the link carries the
                        ' podcast's ChannelID and the track's ChannelURL, URL-encoded so the URL's
                        ' own ? and & characters stay inside one query value.
                        If Not PodCastTrackArray(CType(PodCastTrackView.SelectedItems(0).Tag, Integer)).isLocal Then
                            strMsg = PodCastTrackView.SelectedItems(0).Text & " of " & PodCastView.SelectedItems(0).Text
                            strLink = "Check this link out for " & strMsg & ": http://www.sample" & URLInsert & "site.example/asp/default.asp?area=podcasts&id=" & CStr(PodCastArray(CType(PodCastView.SelectedItems(0).Tag, Integer)).ChannelID) & "&pctp=" & UrlEncode(PodCastTrackArray(CType(PodCastTrackView.SelectedItems(0).Tag, Integer)).ChannelURL)
                        End If
                    End If
                End If
            Case "video"

        End Select
        ' Nothing is copied or shown unless one of the cases above produced a link.
        If strLink.Length > 0 Then
            Clipboard.SetText(strLink)
            MsgBox("The link to " & strMsg & " is now stored on your clipboard." & vbCrLf & "You can copy it in an email to your friends or paste it in your chat program.")
        End If
    End Sub


    Private Sub ShareTrackLabel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareTrackLabel.MouseEnter
        Label_MouseEnter(ShareTrackLabel)
    End Sub


    Private Sub ShareTrackLabel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShareTrackLabel.MouseLeave
        Label_MouseLeave(ShareTrackLabel)
    End Sub

    Private Sub MyPlayLists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyPlayLists.SelectedIndexChanged
        ' Setting SelectedIndex and calling DoEvents below can raise this event again. The flag
        ' makes those nested calls return at once. Mono also raises it with no entry chosen while the
        ' chosen one is removed; there is nothing to draw then.
        If Not PlayListBusy AndAlso MyPlayLists.SelectedIndex > -1 Then
            PlayListBusy = True
            ' The index is saved so the same entry can be selected again after the redraw; the
            ' nested selection event that this raises returns at once because PlayListBusy is set.
            NewPlayList = MyPlayLists.SelectedIndex
            ' The entry's Tag holds the path of the playlist's cache file.
            FillLocalPlayListArray(CType(MyPlayLists.SelectedItem.tag, String))
            RedrawPlayListArray()
            MyPlayLists.SelectedIndex = NewPlayList
            ' Image index 2 disables the button; the text comes from the next test, where index 0
            ' shows "Share" and any other index "Unshare".
            If MyPlayLists.SelectedItem.imageindex = 2 Then
                SharePlayListButton.Text = "Share"
                SharePlayListButton.Enabled = False
            Else
                SharePlayListButton.Enabled = True
            End If
            If MyPlayLists.SelectedItem.imageindex = 0 Then
                SharePlayListButton.Text = "Share"
            Else
                SharePlayListButton.Text = "Unshare"
            End If
            ' Pending messages are handled while the flag is still set, so any selection events
            ' they raise are ignored.
            Application.DoEvents()
            PlayListBusy = False
        End If
    End Sub
    ''' <summary>
    ''' Parses the cache file as plain text, not as XML: each LISTITEM block is cut out in turn and
    ''' its fields are read by locating their opening and closing tags. PlayListArray keeps one
    ''' empty slot past the last filled entry, so its upper bound equals the number of items read. A
    ''' missing file, or one with no items, leaves a single placeholder entry.
    ''' </summary>
    Private Sub FillLocalPlayListArray(ByVal CacheFile As String)
        Dim ListItem As String
        Dim CurrentIndex As Double
        Dim sString As String
        Dim tempstr As String
        Dim ArrayIndex As Long

        ' Discards the previous playlist; slot 0 becomes the first free slot.
        ReDim PlayListArray(0)
        If System.IO.File.Exists(CacheFile) Then
            sString = System.IO.File.ReadAllText(CacheFile)

            Do While sString.Contains("<LISTITEM>")
                ' Mid is 1-based while IndexOf is 0-based, hence the extra 1 in each start offset.
                ' The slice starts right after the 10-character opening tag and runs through the
                ' closing tag, which the field searches below tolerate.
                ListItem = Mid(sString, sString.IndexOf("<LISTITEM>") + 11, ((sString.IndexOf("</LISTITEM>") - sString.IndexOf("<LISTITEM>")) + 1))
                ' Drops everything up to and including the closing tag so the loop moves on to the
                ' next block; Mid start close+12 is 0-based close+11, just past the 11-character
                ' tag.
                sString = Mid(sString, sString.IndexOf("</LISTITEM>") + 12)
                ' Once at least one entry is filled, a new item whose LISTORDER is below the last
                ' filled entry's DisplayIndex takes that entry's slot, and the old entry moves
                ' into the free slot. Example: orders 5 then 3. After the first item the bound is
                ' 1 and entry 0 holds 5; since 3 < 5, the 5 entry goes to slot 1 and the new item
                ' is written to slot 0.
                If PlayListArray.GetUpperBound(0) > 0 Then
                    If CDbl(Mid(ListItem, ListItem.IndexOf("<LISTORDER>") + 12, ListItem.IndexOf("</LISTORDER>") - ListItem.IndexOf("<LISTORDER>") - 11)) < PlayListArray(PlayListArray.GetUpperBound(0) - 1).DisplayIndex Then
                        PlayListArray(PlayListArray.GetUpperBound(0)) = PlayListArray(PlayListArray.GetUpperBound(0) - 1)
                        ArrayIndex = PlayListArray.GetUpperBound(0) - 1
                    Else
                        ArrayIndex = PlayListArray.GetUpperBound(0)
                    End If
                Else
                    ArrayIndex = PlayListArray.GetUpperBound(0)
                End If
                ' Each field uses the same arithmetic: start is the opening tag's index plus its
                ' length plus 1, and length is the closing index minus the opening index minus the
                ' tag length. For "<LISTORDER>7</LISTORDER>" the opening tag is at 0 and the
                ' closing tag at 12, giving start 12 and length 1, which yields "7".
                PlayListArray(ArrayIndex).ChannelName = Mid(ListItem, ListItem.IndexOf("<ITEMNAME>") + 11, ListItem.IndexOf("</ITEMNAME>") - ListItem.IndexOf("<ITEMNAME>") - 10)
                PlayListArray(ArrayIndex).ChannelAudioOnly = 0
                PlayListArray(ArrayIndex).DisplayIndex = CInt(Mid(ListItem, ListItem.IndexOf("<LISTORDER>") + 12, ListItem.IndexOf("</LISTORDER>") - ListItem.IndexOf("<LISTORDER>") - 11))
                PlayListArray(ArrayIndex).ChannelAudioOnly = 0
                PlayListArray(ArrayIndex).ChannelID = CLng(Mid(ListItem, ListItem.IndexOf("<ITEMID>") + 9, ListItem.IndexOf("</ITEMID") - ListItem.IndexOf("<ITEMID>") - 8))
                PlayListArray(ArrayIndex).LinkURL = ""
                PlayListArray(ArrayIndex).ChannelURL = Mid(ListItem, ListItem.IndexOf("<ITEMURL>") + 10, ListItem.IndexOf("</ITEMURL>") - ListItem.IndexOf("<ITEMURL>") - 9)
                tempstr = Mid(ListItem, ListItem.IndexOf("<ITEMURLSRC>") + 13, ListItem.IndexOf("</ITEMURLSRC>") - ListItem.IndexOf("<ITEMURLSRC>") - 12)
                ' The ITEMURLSRC code turns a bare id in ITEMURL into a full watch URL by
                ' prefixing a fixed address for that code; any other code leaves ITEMURL as
                ' stored.
                Select Case tempstr
                    Case "10" 'YouTube
                        PlayListArray(ArrayIndex).ChannelURL = "http://youtube.com/watch?v=" & PlayListArray(ArrayIndex).ChannelURL
                    Case "11" 'GVideo
                        PlayListArray(ArrayIndex).ChannelURL = "http://video.google.com/videoplay?docid=" & PlayListArray(ArrayIndex).ChannelURL
                    Case "12"  'meta
                        PlayListArray(ArrayIndex).ChannelURL = "http://www.metacafe.com/watch/" & PlayListArray(ArrayIndex).ChannelURL
                    Case "13"  'mySpace
                        PlayListArray(ArrayIndex).ChannelURL = "http://vidsearch.myspace.com/index.cfm?fuseaction=vids.individual&videoid=" & PlayListArray(ArrayIndex).ChannelURL
                End Select
                ' The local media file and its thumbnail use the VIDEOID as their shared base name
                ' inside the current user's folder under the startup path, differing only by the
                ' .tmp and .jpg extensions.
                PlayListArray(ArrayIndex).ChannelLocalUrl = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & Mid(ListItem, ListItem.IndexOf("<VIDEOID>") + 10, ListItem.IndexOf("</VIDEOID>") - ListItem.IndexOf("<VIDEOID>") - 9) & ".tmp"
                PlayListArray(ArrayIndex).ThumbNail = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & Mid(ListItem, ListItem.IndexOf("<VIDEOID>") + 10, ListItem.IndexOf("</VIDEOID>") - ListItem.IndexOf("<VIDEOID>") - 9) & ".jpg"
                PlayListArray(ArrayIndex).ThumbNailUrl = Mid(ListItem, ListItem.IndexOf("<THUMBNAILURL>") + 15, ListItem.IndexOf("</THUMBNAILURL") - ListItem.IndexOf("<THUMBNAILURL>") - 14)
                PlayListArray(ArrayIndex).ChannelDescription = ""
                ' Grows the array by one so a free slot again follows the last entry.
                ReDim Preserve PlayListArray(PlayListArray.GetUpperBound(0) + 1)
            Loop
        End If
        ' A bound of 0 means no item was read; slot 0 gets empty strings and DisplayIndex -1 to
        ' mark an empty playlist.
        If PlayListArray.GetUpperBound(0) = 0 Then
            PlayListArray(0).LinkURL = ""
            PlayListArray(0).LinkURLDescription = ""
            PlayListArray(0).ChannelURL = ""
            PlayListArray(0).ChannelLocalUrl = ""
            PlayListArray(0).ChannelAudioOnly = 0
            PlayListArray(0).ChannelDescription = ""
            PlayListArray(0).DefaultChannel = 1
            PlayListArray(0).ChannelID = 0
            PlayListArray(0).DisplayIndex = -1
            PlayListArray(0).ThumbNail = ""
        End If
    End Sub
End Class
