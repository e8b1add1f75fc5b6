' Shared handlers for the player windows and the channel browser. They step the browser's
' selection forward or back, start the selected entry playing, and run menus, dialogs and the end
' of start-up. Each change goes to the player form that QTI selects, frmTVQT or frmTV. frmCSWindow
' supplies the current tab, whose Tag names the content type, along with its lists and arrays.
' Playback goes through StartChannel, which picks the entry and builds a link, then PlayEntry,
' which records LastLinkStarted and loads the player; in frmTVQT that step calls AdjustQTBoxSize,
' which relies on QTBoxWidth, QTBoxHeight and QTBoxTop having been set beforehand.
Option Strict Off
Option Explicit On


Partial Module TvModule


#Region "TV"

    ''' <summary>
    ''' Moves the selection of the current tab's list one row down, wrapping from the last row to
    ''' the first. It does not start playback; callers such as TvBox_PlayStateChange call
    ''' StartChannel afterwards for that.
    ''' </summary>
    Friend Sub Button1_Click()
        If frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "fav" Then
            ' SelectedIndices(0) below needs at least one selected row, so an empty list returns
            ' here.
            If frmCSWindow.ChannelsByName.Items.Count = 0 Then Return

            ' A SelectedIndexCollection built on the ListView acts on that view's own selection:
            ' Clear deselects every row and Add selects the given index. With 5 rows and row 4
            ' selected, the test below is 4 >= 4, so row 0 becomes selected; with row 2 selected
            ' it becomes row 3.
            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.ChannelsByName)

            If frmCSWindow.ChannelsByName.SelectedIndices(0) >= frmCSWindow.ChannelsByName.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.ChannelsByName.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If
            Dim ChannelIndex As Long
            ChannelIndex = frmCSWindow.ChannelsByName.SelectedItems.Item(0).Tag.ToString
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "radio" Then
            If frmCSWindow.RadioView.Items.Count = 0 Then Return
            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.RadioView)

            If frmCSWindow.RadioView.SelectedIndices(0) >= frmCSWindow.RadioView.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.RadioView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If

        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "videocodes" Then
            If frmCSWindow.VideoCodeSongView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.VideoCodeSongView)

            If frmCSWindow.VideoCodeSongView.SelectedIndices(0) >= frmCSWindow.VideoCodeSongView.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.VideoCodeSongView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "video" Then

            ' On the Video tab the selection is a tile index in SelectedPlayListItem or
            ' SelectedSearchListItem, where -1 means none, and the play list is used first. Tiles
            ' are named PlayList_n or SearchList_n, and a tile whose Tag is not above -1 counts as
            ' holding no entry.
            Dim tiles As Array
            If frmCSWindow.SelectedPlayListItem > -1 Then
                ' Example: with tiles 0 to 3 filled and tile 3 selected, PlayList_4 is absent or
                ' has Tag -1, so the selection wraps to 0; from tile 1 it moves to 2. The new tile
                ' is then scrolled into the panel's view.
                tiles = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & (frmCSWindow.SelectedPlayListItem + 1), False)
                If tiles.Length > 0 Then
                    If tiles(0).tag > -1 Then
                        frmCSWindow.SelectedPlayListItem += 1
                    Else
                        frmCSWindow.SelectedPlayListItem = 0
                    End If
                Else
                    frmCSWindow.SelectedPlayListItem = 0
                End If

                tiles = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & frmCSWindow.SelectedPlayListItem, False)
                If tiles.Length > 0 Then frmCSWindow.PlayListPanel.ScrollControlIntoView(tiles(0))

            ElseIf frmCSWindow.SelectedSearchListItem > -1 Then
                ' The search list is stepped by the same rule, using its SearchList_n tiles.
                tiles = frmCSWindow.SearchListPanel.Controls.Find("SearchList_" & (frmCSWindow.SelectedSearchListItem + 1), False)
                If tiles.Length > 0 Then
                    If tiles(0).tag > -1 Then
                        frmCSWindow.SelectedSearchListItem += 1
                    Else
                        frmCSWindow.SelectedSearchListItem = 0
                    End If
                Else
                    frmCSWindow.SelectedSearchListItem = 0
                End If
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "adultvideo" Then
            If frmCSWindow.AdultVideoView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.AdultVideoView)

            If frmCSWindow.AdultVideoView.SelectedIndices(0) >= frmCSWindow.AdultVideoView.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.AdultVideoView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "podcasts" Then
            If frmCSWindow.PodCastTrackView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.PodCastTrackView)

            If frmCSWindow.PodCastTrackView.SelectedIndices(0) >= frmCSWindow.PodCastTrackView.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.PodCastTrackView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "featuredartists" Then
            If frmCSWindow.FeaturedSongView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.FeaturedSongView)

            If frmCSWindow.FeaturedSongView.SelectedIndices(0) >= frmCSWindow.FeaturedSongView.Items.Count - 1 Then

                mySelectedIndices.Clear()
                mySelectedIndices.Add(0)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.FeaturedSongView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong + 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of Button1_Click that moves one row up, wrapping from the first row to the last. It
    ''' has no podcasts branch, so that tab's selection is left unchanged.
    ''' </summary>
    Friend Sub Button2_Click()
        If frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "fav" Then
            If frmCSWindow.ChannelsByName.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.ChannelsByName)

            ' Example: with 5 rows and row 0 selected, row 4 becomes selected; with row 3
            ' selected, row 2 does.
            If frmCSWindow.ChannelsByName.SelectedIndices(0) = 0 Then
                mySelectedIndices.Clear()
                mySelectedIndices.Add(frmCSWindow.ChannelsByName.Items.Count - 1)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.ChannelsByName.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong - 1)
            End If

        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "radio" Then
            If frmCSWindow.RadioView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.RadioView)

            If frmCSWindow.RadioView.SelectedIndices(0) = 0 Then
                mySelectedIndices.Clear()
                mySelectedIndices.Add(frmCSWindow.RadioView.Items.Count - 1)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.RadioView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong - 1)
            End If

        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "videocodes" Then
            If frmCSWindow.VideoCodeSongView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.VideoCodeSongView)

            If frmCSWindow.VideoCodeSongView.SelectedIndices(0) = 0 Then
                mySelectedIndices.Clear()
                mySelectedIndices.Add(frmCSWindow.VideoCodeSongView.Items.Count - 1)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.VideoCodeSongView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong - 1)
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "video" Then
            ' As in Button1_Click, the play list first. Before tile 0 it wraps to the last tile
            ' whose Tag holds an entry, found by walking on while the next tile has one.
            Dim tiles As Array
            Dim last As Integer = 0
            If frmCSWindow.SelectedPlayListItem > -1 Then
                If frmCSWindow.SelectedPlayListItem > 0 Then
                    frmCSWindow.SelectedPlayListItem -= 1
                Else
                    tiles = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & (last + 1), False)
                    ' Example: with tiles 0 to 3 filled, the walk finds PlayList_1 to PlayList_3
                    ' filled and stops at PlayList_4, leaving last at 3.
                    Do While tiles.Length > 0 AndAlso tiles(0).tag > -1
                        last += 1
                        tiles = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & (last + 1), False)
                    Loop
                    frmCSWindow.SelectedPlayListItem = last
                End If
                tiles = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & frmCSWindow.SelectedPlayListItem, False)
                If tiles.Length > 0 Then frmCSWindow.PlayListPanel.ScrollControlIntoView(tiles(0))
            ElseIf frmCSWindow.SelectedSearchListItem > -1 Then
                If frmCSWindow.SelectedSearchListItem > 0 Then
                    frmCSWindow.SelectedSearchListItem -= 1
                Else
                    tiles = frmCSWindow.SearchListPanel.Controls.Find("SearchList_" & (last + 1), False)
                    Do While tiles.Length > 0 AndAlso tiles(0).tag > -1
                        last += 1
                        tiles = frmCSWindow.SearchListPanel.Controls.Find("SearchList_" & (last + 1), False)
                    Loop
                    frmCSWindow.SelectedSearchListItem = last
                End If
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "adultvideo" Then
            If frmCSWindow.AdultVideoView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.AdultVideoView)

            If frmCSWindow.AdultVideoView.SelectedIndices(0) = 0 Then
                mySelectedIndices.Clear()
                mySelectedIndices.Add(frmCSWindow.AdultVideoView.Items.Count - 1)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.AdultVideoView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong - 1)
            End If
        ElseIf frmCSWindow.TabControl1.SelectedTab.Tag.ToString = "featuredartists" Then
            If frmCSWindow.FeaturedSongView.Items.Count = 0 Then Return

            Dim mySelectedIndices As ListView.SelectedIndexCollection = New ListView.SelectedIndexCollection(frmCSWindow.FeaturedSongView)

            If frmCSWindow.FeaturedSongView.SelectedIndices(0) = 0 Then
                mySelectedIndices.Clear()
                mySelectedIndices.Add(frmCSWindow.FeaturedSongView.Items.Count - 1)
            Else
                Dim holdlong As Long
                holdlong = frmCSWindow.FeaturedSongView.SelectedIndices(0)
                mySelectedIndices.Clear()
                mySelectedIndices.Add(holdlong - 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the entry's web link, held in the label's Tag, through the shell. tForm is late-bound,
    ''' so this works on any form with a UrlLabel. The white test matches PlayEntry, which makes the
    ''' label white only when the entry has a LinkURL, so a grey label does nothing.
    ''' </summary>
    Friend Sub UrlLabel_Click(ByVal tForm As Object)
        If tForm.urllabel.forecolor <> Color.White Then Exit Sub

        ' An unset Tag ends here, before ToString is called on it.
        If tForm.urllabel.tag = Nothing Then Exit Sub

        If tForm.URLLabel.Tag.ToString.Length > 0 Then
            Process.Start(tForm.URLLabel.Tag.ToString)
        End If
    End Sub

    ''' <summary>
    ''' QTI chooses which player form the shared handlers act on: frmTVQT when set, frmTV otherwise.
    ''' The choice is stored as "1" or "0" under Valnenia/startup so it can be read back on the
    ''' next run.
    ''' </summary>
    Friend Sub AlwaysOnTopToolStripMenuItem_Click()
        If QTI Then
            ' The form's TopMost follows the menu item's check mark, and the same setting key is
            ' written whichever form is in use.
            If frmTVQT.AlwaysOnTopToolStripMenuItem.Checked Then
                SaveSetting("Valnenia", "startup", "alwaysontop", CStr(1))
                frmTVQT.TopMost = True
            Else
                SaveSetting("Valnenia", "startup", "alwaysontop", CStr(0))
                frmTVQT.TopMost = False
            End If
        Else
            If frmTV.AlwaysOnTopToolStripMenuItem.Checked Then
                SaveSetting("Valnenia", "startup", "alwaysontop", CStr(1))
                frmTV.TopMost = True
            Else
                SaveSetting("Valnenia", "startup", "alwaysontop", CStr(0))
                frmTV.TopMost = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the mouse is held on the setup button it shows image 1 of its image list;
    ''' SetupButton_MouseUp puts image 0 back.
    ''' </summary>
    Friend Sub SetupButton_MouseDown()
        If QTI Then
            frmTVQT.SetupButton.ImageIndex = 1
        Else
            frmTV.SetupButton.ImageIndex = 1
        End If
    End Sub

    Friend Sub SetupButton_MouseUp()
        If QTI Then
            frmTVQT.SetupButton.ImageIndex = 0
        Else
            frmTV.SetupButton.ImageIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Shows the account dialog modally over the player, copying the player's TopMost so an
    ''' always-on-top player does not cover it. Unless the dialog reports Cancel, the browser
    ''' reloads its channels with LoadChannels(True). The dialog is disposed afterwards, since
    ''' ShowDialog leaves it alive.
    ''' </summary>
    Friend Sub CreateAccountToolStripMenuItem_Click()
        Dim newaccountform As New frmJalsaRelAccount
        If QTI Then
            newaccountform.TopMost = frmTVQT.TopMost
        Else
            newaccountform.TopMost = frmTV.TopMost
        End If
        newaccountform.ShowDialog()
        If newaccountform.Cancel = False Then
            frmCSWindow.LoadChannels(True)
        End If
        newaccountform.Dispose()
    End Sub

    ''' <summary>
    ''' Set when a clip ends and cleared when playing starts, so only the Ready state that follows
    ''' the end of a clip advances the list. A Ready raised while the flag is clear is ignored.
    ''' </summary>
    Friend WaitForReady As Boolean
    Friend Sub TvBox_PlayStateChange(ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent)


        If e.newState = WMPLib.WMPPlayState.wmppsPlaying Then
            WaitForReady = False
        End If

        If e.newState = WMPLib.WMPPlayState.wmppsMediaEnded Then
            WaitForReady = True
        End If

        ' Example on the featured-artists tab: a song ends, MediaEnded sets the flag, the next
        ' Ready clears it, Button1_Click selects the following row (wrapping after the last) and
        ' StartChannel plays it. Other tabs stop after their clip.
        If e.newState = WMPLib.WMPPlayState.wmppsReady And WaitForReady = True Then
            WaitForReady = False
            If frmCSWindow.TabControl1.SelectedTab.Tag = "videocodes" Then
                Button1_Click()
                StartChannel()
            ElseIf frmCSWindow.TabControl1.SelectedTab.Tag = "adultvideo" Then
                Button1_Click()
                StartChannel()
            ElseIf frmCSWindow.TabControl1.SelectedTab.Tag = "featuredartists" Then
                Button1_Click()
                StartChannel()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Toggles the setup menu. A visible menu is hidden; otherwise the menu opens at screen
    ''' coordinates built from the form's position plus the button's offset, with the button's
    ''' height added so it opens below the button.
    ''' </summary>
    Friend Sub SetupButton_Click()
        If QTI Then


            If frmTVQT.ContextMenuStrip1.Visible Then
                frmTVQT.ContextMenuStrip1.Hide()
            Else
                frmTVQT.ContextMenuStrip1.Show(frmTVQT.Left + frmTVQT.SetupButton.Left, frmTVQT.Top + frmTVQT.SetupButton.Top + frmTVQT.SetupButton.Height)
            End If

        Else
            If frmTV.ContextMenuStrip1.Visible Then
                frmTV.ContextMenuStrip1.Hide()
            Else
                frmTV.ContextMenuStrip1.Show(frmTV.Left + frmTV.SetupButton.Left, frmTV.Top + frmTV.SetupButton.Top + frmTV.SetupButton.Height)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same toggle and placement as SetupButton_Click, applied to the help menu under the help
    ''' button.
    ''' </summary>
    Friend Sub HelpButton_Click()
        If QTI Then
            If frmTVQT.HelpMenu.Visible Then
                frmTVQT.HelpMenu.Hide()
            Else
                frmTVQT.HelpMenu.Show(frmTVQT.Left + frmTVQT.HelpButton.Left, frmTVQT.Top + frmTVQT.HelpButton.Top + frmTVQT.HelpButton.Height)
            End If
        Else
            If frmTV.HelpMenu.Visible Then
                frmTV.HelpMenu.Hide()
            Else
                frmTV.HelpMenu.Show(frmTV.Left + frmTV.HelpButton.Left, frmTV.Top + frmTV.HelpButton.Top + frmTV.HelpButton.Height)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Modal about box that takes the player's TopMost and is disposed once closed.
    ''' </summary>
    Friend Sub AboutValneNiaToolStripMenuItem_Click()
        Dim aboutform As New frmAboutValneNia
        If QTI Then
            aboutform.TopMost = frmTVQT.TopMost
        Else
            aboutform.TopMost = frmTV.TopMost
        End If
        aboutform.ShowDialog()
        aboutform.Dispose()
    End Sub

    ''' <summary>
    ''' The area the QuickTime box must fit into; its bottom edge, QTBoxTop plus QTBoxHeight, is
    ''' where AdjustQTBoxSize aligns the box.
    ''' </summary>
    Friend QTBoxWidth, QTBoxHeight, QTBoxTop As Integer

    ''' <summary>
    ''' Rescales QTBox by one factor on both sides, which keeps its aspect, so that it fits inside
    ''' QTBoxWidth by QTBoxHeight. It then bottom-aligns the box in that area and gives AudioPanel
    ''' the leftover height. The recorded size and the box size are both divisors here, so neither
    ''' may be zero.
    ''' </summary>
    Friend Sub AdjustQTBoxSize()

        ' Fit to new display size, but don't scale above 100 percent.
        Dim scalewidth As Double
        Dim scaleheight As Double
        ' When the box exceeds the area on a side, that side's factor is box over area, which is
        ' above 1; otherwise the factor stays 1.
        If frmTVQT.QTBox.Size.Width > QTBoxWidth Then
            scalewidth = frmTVQT.QTBox.Width / QTBoxWidth
        Else
            scalewidth = 1
        End If
        If frmTVQT.QTBox.Height > QTBoxHeight Then

            scaleheight = frmTVQT.QTBox.Height / QTBoxHeight
        Else
            scaleheight = 1
        End If
        ' Both factors at 1 mean the box already fits, so it is grown by the smaller of the two
        ' area-over-box ratios. Example: area 320x240 and box 160x100 give 2 and 2.4, so both
        ' sides double, to 320x200.
        If scalewidth = 1 And scaleheight = 1 Then

            scalewidth = QTBoxWidth / frmTVQT.QTBox.Width
            scaleheight = QTBoxHeight / frmTVQT.QTBox.Height
            If scalewidth < scaleheight Then

                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtManualSizing ' set sizing mode
                ' A file name ending in "a" gets a fixed height of 15 in place of the scaled one,
                ' while its width still scales.
                If frmTVQT.QTBox.FileName.EndsWith("a") Then
                    frmTVQT.QTBox.Height = 15
                Else
                    frmTVQT.QTBox.Height = frmTVQT.QTBox.Height * scalewidth
                End If

                frmTVQT.QTBox.Width = frmTVQT.QTBox.Width * scalewidth
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl ' revert to dynamic sizing
            Else

                ' scale smallest side
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtManualSizing
                If frmTVQT.QTBox.FileName.EndsWith("a") Then
                    frmTVQT.QTBox.Height = 15
                Else
                    frmTVQT.QTBox.Height = frmTVQT.QTBox.Height * scaleheight
                End If

                frmTVQT.QTBox.Width = frmTVQT.QTBox.Width * scaleheight
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl ' revert to dynamic sizing
            End If
        Else

            ' Otherwise the box shrinks by the larger factor so that both sides fit. Example: area
            ' 320x240 and box 400x600 give 1.25 and 2.5, so it divides by 2.5, to 160x240; a box
            ' of 640x240 gives 2 and 1 and becomes 320x120.
            If scalewidth > scaleheight Then

                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtManualSizing
                If frmTVQT.QTBox.FileName.EndsWith("a") Then
                    frmTVQT.QTBox.Height = 15
                Else
                    frmTVQT.QTBox.Height = frmTVQT.QTBox.Height / scalewidth
                End If

                frmTVQT.QTBox.Width = frmTVQT.QTBox.Width / scalewidth
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl ' revert to dynamic sizing
            Else

                ' scale smallest side
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtManualSizing
                If frmTVQT.QTBox.FileName.EndsWith("a") Then
                    frmTVQT.QTBox.Height = 15
                Else
                    frmTVQT.QTBox.Height = frmTVQT.QTBox.Height / scaleheight
                End If

                frmTVQT.QTBox.Width = frmTVQT.QTBox.Width / scaleheight
                frmTVQT.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl ' revert to dynamic sizing
            End If
        End If
        ' Example: an area with top 50 and height 240 and a box 200 high puts the box at top 90
        ' and makes AudioPanel 43 high. A 15-high box goes to top 275, with a panel 228 high.
        frmTVQT.QTBox.Top = QTBoxTop + (QTBoxHeight - frmTVQT.QTBox.Height)
        frmTVQT.AudioPanel.Visible = True
        ' The picture is cleared here because PlayEntry sets one afterwards for audio-only
        ' entries.
        frmTVQT.AudioPanel.Image = Nothing
        frmTVQT.AudioPanel.Height = (QTBoxHeight - frmTVQT.QTBox.Height) + 3
    End Sub

    ''' <summary>
    ''' Plays the selected entry of the channel browser's selected tab. On a list tab that is the
    ''' list's selected row, whose Tag is its index into the tab's array. On the Video tab it is
    ''' the selected play-list tile, else the selected search tile.
    ''' </summary>
    Friend Sub StartChannel()
        Dim Chan As tChannels
        ' The tab's Tag picks both the list and the link type; for favourites it is rewritten to
        ' favradio or favtv below.
        Dim LinkType As String = frmCSWindow.TabControl1.SelectedTab.Tag.ToString
        Dim Address As String
        Select Case LinkType
            Case "fav"
                If frmCSWindow.ChannelsByName.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.Channels(CInt(frmCSWindow.ChannelsByName.SelectedItems(0).Tag))
                ' Favourites hold both kinds; audio only counts as radio, as in frmCS's Share.
                If Chan.ChannelAudioOnly = 1 Then LinkType = "favradio" Else LinkType = "favtv"
            Case "radio"
                If frmCSWindow.RadioView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.RadioArray(CInt(frmCSWindow.RadioView.SelectedItems(0).Tag))
            Case "tv"
                If frmCSWindow.TVView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.TVArray(CInt(frmCSWindow.TVView.SelectedItems(0).Tag))
            Case "videocodes"
                If frmCSWindow.VideoCodeSongView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.Vids(CInt(frmCSWindow.VideoCodeSongView.SelectedItems(0).Tag))
            Case "featuredartists"
                If frmCSWindow.FeaturedSongView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.FeaturedSongs(CInt(frmCSWindow.FeaturedSongView.SelectedItems(0).Tag))
            Case "adultvideo"
                If frmCSWindow.AdultVideoView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.AdultVideoArray(CInt(frmCSWindow.AdultVideoView.SelectedItems(0).Tag))
            Case "podcasts"
                If frmCSWindow.PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
                Chan = frmCSWindow.PodCastTrackArray(CInt(frmCSWindow.PodCastTrackView.SelectedItems(0).Tag))
                ' Shown as "track of podcast": the track goes to the description label.
                Chan.ChannelDescription = Chan.ChannelName
                ' The podcast's name comes from the first selected row in PodCastView, so a
                ' podcast must be selected there as well as a track.
                Chan.ChannelName = frmCSWindow.PodCastView.SelectedItems(0).Text
            Case "video"
                If frmCSWindow.SelectedPlayListItem > -1 Then
                    ' A play-list tile's Tag is its index into PlayListArray.
                    Chan = frmCSWindow.PlayListArray(CInt(frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & frmCSWindow.SelectedPlayListItem, False)(0).Tag))
                ElseIf frmCSWindow.SelectedSearchListItem > -1 Then
                    ' A search tile's entry is fetched by the tile's control name through
                    ' GetSearchArrayObject.
                    Chan = GetSearchArrayObject("SearchList_" & frmCSWindow.SelectedSearchListItem)
                Else
                    Exit Sub
                End If
            Case Else
                Exit Sub
        End Select

        ' LastLinkStarted is "type<url>address". The readers take the id after the first or the
        ' last "=", so radio and TV addresses end before their "&login=...&p=..." part, and a
        ' metacafe or myspace video is handed on as an address whose only "=" comes before its id.
        ' Podcasts carry "</url><id>podcast id</id>" as well, as frmCS's podcast comments do.
        Select Case LinkType
            Case "favradio", "favtv", "radio", "tv"
                Address = Mid(Chan.ChannelURL, 1, InStr(Chan.ChannelURL & "&", "&") - 1)
            Case "video"
                Address = Chan.ChannelURL
                ' Example: ".../watch/123/some-title/" gives the text after "/watch/" (7
                ' characters); splitting that on "/" keeps "123", which yields the ?id=123 form.
                If Address.Contains("metacafe.com/watch/") Then Address = "http://www.metacafe.com/watch/?id=" & Split(Mid(Address, InStr(Address, "/watch/") + 7), "/")(0)
                ' For myspace, the text after the last "=" is kept as the video id.
                If Address.Contains("vidsearch.myspace") Then Address = "http://vidsearch.myspace.com/index.cfm?videoid=" & Mid(Address, InStrRev(Address, "=") + 1)
            Case "podcasts"
                ' The podcast id comes from PodCastArray, at the index held in the selected
                ' podcast row's Tag.
                Address = Chan.ChannelURL & "</url><id>" & frmCSWindow.PodCastArray(CInt(frmCSWindow.PodCastView.SelectedItems(0).Tag)).ChannelID & "</id>"
            Case Else
                Address = Chan.ChannelURL
        End Select
        PlayEntry(Chan, LinkType & "<url>" & Address)
    End Sub

    ''' <summary>
    ''' Puts the entry on the TV window, turns its actions on and hands the player the saved local
    ''' copy when that file exists, else ChannelURL. Share stays grey for the types that
    ''' ShareTrackLabel_Click builds no link for.
    ''' </summary>
    Private Sub PlayEntry(ByVal Chan As tChannels, ByVal Link As String)
        Dim Url As String = Chan.ChannelURL
        ' IO.File.Exists returns False for an empty or invalid path, so an entry without a saved
        ' copy plays from ChannelURL.
        If IO.File.Exists(Chan.ChannelLocalUrl) Then Url = Chan.ChannelLocalUrl
        Dim UrlColor As Color = Color.LightGray
        ' A white UrlLabel is what lets UrlLabel_Click open the link, so the label stays grey when
        ' LinkURL is empty.
        If Len(Chan.LinkURL) > 0 Then UrlColor = Color.White
        Dim ShareColor As Color = Color.White
        If Link.StartsWith("videocodes<") Or Link.StartsWith("adultvideo<") Then ShareColor = Color.LightGray
        ' LastLinkStarted keeps the link built by the caller, for the entry now being shown.
        LastLinkStarted = Link
        If QTI Then
            frmTVQT.ChannelNameLabel.Text = Chan.ChannelName
            frmTVQT.ChannelDescriptionLabel.Text = Chan.ChannelDescription
            frmTVQT.UrlLabel.Tag = Chan.LinkURL
            frmTVQT.UrlLabel.ForeColor = UrlColor
            frmTVQT.ShareTrackLabel.ForeColor = ShareColor
            ' Chat, comment and rate are turned on for every entry.
            frmTVQT.ChatLabel.ForeColor = Color.White
            frmTVQT.CommentTrackLabel.ForeColor = Color.White
            frmTVQT.RateTrackLabel.ForeColor = Color.White
            ' FileName is set before AdjustQTBoxSize runs, because that method reads it for the
            ' 15-high rule.
            frmTVQT.QTBox.FileName = Url
            ' The box is fitted into the area frmStart recorded and the audio panel fills the rest
            ' of it; an audio-only entry shows its picture there.
            AdjustQTBoxSize()
            If Chan.ChannelAudioOnly = 1 Then frmTVQT.AudioPanel.ImageLocation = Chan.AudioPicture
        Else
            frmTV.ChannelNameLabel.Text = Chan.ChannelName
            frmTV.ChannelDescriptionLabel.Text = Chan.ChannelDescription
            frmTV.UrlLabel.Tag = Chan.LinkURL
            frmTV.UrlLabel.ForeColor = UrlColor
            frmTV.ShareTrackLabel.ForeColor = ShareColor
            frmTV.ChatLabel.ForeColor = Color.White
            frmTV.CommentTrackLabel.ForeColor = Color.White
            frmTV.RateTrackLabel.ForeColor = Color.White
            ' frmTV's player is loaded through its URL property; TvBox_PlayStateChange then reacts
            ' to its play states.
            frmTV.TvBox.URL = Url
        End If
    End Sub

    ''' <summary>
    ''' Ends start-up once the channel types are in or have failed: the start window goes, a newer
    ''' version is offered, news not shown before is shown and the user's default video plays. e is
    ''' the channel browser's load arguments; nothing here reads them.
    ''' </summary>
    Friend Sub FinalizeStartup(ByVal e As Object)
        frmStart.Hide()

        ' LatestVersion is compared as a Version, part by part, so "1.2.10" counts as newer than
        ' "1.2.9". An empty value skips the offer.
        If LatestVersion.Length > 0 AndAlso New Version(LatestVersion) > My.Application.Info.Version Then
            If MsgBox("A new version of " & TVName & " (" & LatestVersion & ") is available, do you want to install it now?", MsgBoxStyle.YesNo, TVName) = MsgBoxResult.Yes Then
                ' frmDownloading fetches the updater into the updates folder and frmPerformUpdate
                ' starts it; this copy then ends so that it can be replaced.
                If Not IO.Directory.Exists(Application.StartupPath & "\updates") Then IO.Directory.CreateDirectory(Application.StartupPath & "\updates")
                Dim Download As New frmDownloading
                Download.Timer1.Start()
                Download.ShowDialog()
                If Not Download.DownloadFailed Then
                    Dim Updater As New frmPerformUpdate
                    Updater.ShowDialog()
                    ' End stops the whole program at once unless the updater is cancelled; in that
                    ' case both dialogs are disposed and start-up goes on.
                    If Not Updater.Cancel Then End
                    Updater.Dispose()
                End If
                Download.Dispose()
            End If
        End If

        ' The number of the news last shown is kept, so each news is shown once.
        If LatestNews > Val(GetSetting("Valnenia", "startup", "lastnews", "0")) Then
            SaveSetting("Valnenia", "startup", "lastnews", CStr(LatestNews))
            Dim News As New frmNews
            ' URLInsert is placed inside the host name, as in StartChat.
            News.WebBrowser1.Navigate("http://www.sample" & URLInsert & "site.example/appconnect/news_no_adult.php")
            If QTI Then
                News.TopMost = frmTVQT.TopMost
            Else
                News.TopMost = frmTV.TopMost
            End If
            News.ShowDialog()
            News.Dispose()
        End If

        ' The default video plays once, as a Video entry. A bare id is addressed as the play
        ' lists address their source "10".
        If DefaultVideo.Length > 0 Then
            Dim Chan As New tChannels
            Chan.ChannelName = TVName
            Chan.ChannelURL = DefaultVideo
            If Not DefaultVideo.StartsWith("http") Then Chan.ChannelURL = "http://youtube.com/watch?v=" & DefaultVideo
            PlayEntry(Chan, "video<url>" & Chan.ChannelURL)
            DefaultVideo = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens the web service's chat page for the channel in the comment window, with the free
    ''' account's id and password as the comment and rate pages get them.
    ''' </summary>
    Friend Sub StartChat(ByVal ChannelName As String)
        ' The id and password are read from the JalsaRelProfile settings and URL-encoded before
        ' they go into the query string; a setting never saved reads as the empty default.
        Dim SVid As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        Dim SVpw As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))
        ' If UrlEncode gives back Nothing, these lines make the parameter an empty string.
        If SVid = Nothing Then SVid = ""
        If SVpw = Nothing Then SVpw = ""
        frmComment.Text = "Chat on " & ChannelName
        frmComment.WebBrowser1.Navigate("http://www.stream" & URLInsert & "deck.example/mboxconnect/chat.asp?channel=" & UrlEncode(ChannelName) & "&id=" & SVid & "&p=" & SVpw)
        ' frmComment is shown without blocking, unlike the other dialogs here, and then takes the
        ' player's TopMost.
        frmComment.Show()
        If QTI Then
            frmComment.TopMost = frmTVQT.TopMost
        Else
            frmComment.TopMost = frmTV.TopMost
        End If
    End Sub

#End Region

End Module
