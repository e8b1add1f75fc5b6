Imports VB = Microsoft.VisualBasic

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two HTML embed snippets for the first selected item in VideoCodeSongView, one that
    ''' starts playback automatically and one that does not, and shows them in a new frmVideoCode
    ''' window. The item's Tag holds an index into Vids, which supplies the channel ID and the
    ''' audio-only flag.
    ''' </summary>
    Private Sub btnVideoCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVideoCode.Click
        Dim objVideoCode As New frmVideoCode
        ' With nothing selected the method leaves here, and the frmVideoCode created above is
        ' never shown.
        If VideoCodeSongView.SelectedItems.Count = 0 Then Exit Sub

        objVideoCode.AutoStartBox.Text = "<embed src='http://www.channelhub.example/pgs/code.asp?id="
        objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & (Vids(CInt(VideoCodeSongView.SelectedItems(0).Tag.ToString())).ChannelID.ToString)
        objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & "' type='application/x-mplayer2' width='300' height='"
        ' Audio-only channels (flag equal to 1) get a player 45 pixels tall; every other channel
        ' gets a square 300 by 300 player.
        If Vids(CInt(VideoCodeSongView.SelectedItems(0).Tag.ToString())).ChannelAudioOnly = 1 Then
            objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & "45"
        Else
            objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & "300"
        End If
        objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & "' ShowControls='1' ShowStatusBar='0' loop='true' EnableContextMenu='0'"
        ' Both snippets are identical up to this point. Copying here means they differ only in the
        ' autostart value, and then both receive the same trailing markup.
        objVideoCode.NoAutoStartBox.Text = objVideoCode.AutoStartBox.Text
        objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & "autostart='true'"
        objVideoCode.NoAutoStartBox.Text = objVideoCode.NoAutoStartBox.Text & "autostart='false'"
        objVideoCode.AutoStartBox.Text = objVideoCode.AutoStartBox.Text & " DisplaySize='0' pluginspage='http://www.microsoft.com/Windows/Downloads/Contents/Products/MediaPlayer/'></embed><div style=""font:Verdana; font-size: 8px; background-color:#000fff; width:300px; text-align:center;""><b><a target=""_blank"" href=""http://www.channelhub.example/pgs/f1.asp""><font color=""#FFFFFF"" face=""Arial"">TV/Radio/Video's and more!</font></a></b></div><br>"
        objVideoCode.NoAutoStartBox.Text = objVideoCode.NoAutoStartBox.Text & " DisplaySize='0' pluginspage='http://www.microsoft.com/Windows/Downloads/Contents/Products/MediaPlayer/'></embed><div style=""font:Verdana; font-size: 8px; background-color:#000fff; width:300px; text-align:center;""><b><a target=""_blank"" href=""http://www.channelhub.example/pgs/f1.asp""><font color=""#FFFFFF"" face=""Arial"">TV/Radio/Video's and more!</font></a></b></div><br>"
        objVideoCode.Text = objVideoCode.Text & " for " & VideoCodeSongView.SelectedItems(0).Text
        ' The new window takes its TopMost setting from whichever TV window is in use, as chosen
        ' by QTI.
        If QTI Then
            objVideoCode.TopMost = frmTVQT.TopMost
        Else
            objVideoCode.TopMost = frmTV.TopMost
        End If
        objVideoCode.Show()
    End Sub

    ''' <summary>
    ''' Each MouseDown/MouseUp pair in this class swaps the button's image list entry: index 1 while
    ''' the button is pressed, index 0 once it is released.
    ''' </summary>
    Private Sub btnVideoCode_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVideoCode.MouseDown
        btnVideoCode.ImageIndex = 1
    End Sub

    Private Sub btnVideoCode_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnVideoCode.MouseUp
        btnVideoCode.ImageIndex = 0
    End Sub
    Private Sub NextRadioButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextRadioButton.MouseDown
        NextRadioButton.ImageIndex = 1
    End Sub

    Private Sub NextRadioButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextRadioButton.MouseUp
        NextRadioButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Steps back one page of 100 TV channels and reruns the search. Clearing FirstSearch stops
    ''' LoadTV from resetting BlockStartTV to 0. Example: BlockStartTV 200 becomes 100 and the page
    ''' box shows 100 / 100 + 1 = 2. From 0 it stays at 0 and shows 1.
    ''' </summary>
    Private Sub PrevTVButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevTVButton.Click
        FirstSearch = False
        BlockStartTV = BlockStartTV - 100
        If BlockStartTV < 0 Then BlockStartTV = 0
        CurrentTVBlock.Text = BlockStartTV / 100 + 1
        TvSearchButton.PerformClick()
    End Sub

    Private Sub PrevTVButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevTVButton.MouseDown
        PrevTVButton.ImageIndex = 1
    End Sub

    Private Sub PrevTVButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevTVButton.MouseUp
        PrevTVButton.ImageIndex = 0
    End Sub

    Private Sub CurrentRadioBlock_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentRadioBlock.TextChanged

    End Sub

    ''' <summary>
    ''' Moves forward one page of 100 channels, with no upper bound checked here. From BlockStartTV
    ''' 100 it becomes 200 and the box shows 3.
    ''' </summary>
    Private Sub NextTVButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextTVButton.Click
        FirstSearch = False
        BlockStartTV = BlockStartTV + 100
        CurrentTVBlock.Text = BlockStartTV / 100 + 1
        TvSearchButton.PerformClick()
    End Sub

    Private Sub NextTVButton_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NextTVButton.KeyDown
    End Sub

    Private Sub NextTVButton_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles NextTVButton.KeyUp
    End Sub

    Private Sub NextTVButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextTVButton.MouseDown
        NextTVButton.ImageIndex = 1
    End Sub

    Private Sub NextTVButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextTVButton.MouseUp
        NextTVButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' StartChannel is only called when the list holds at least one item.
    ''' </summary>
    Private Sub PlayTVButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayTVButton.Click
        If TVView.Items.Count = 0 Then Exit Sub
        TvModule.StartChannel()
    End Sub

    Private Sub PlayTVButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayTVButton.MouseDown
        PlayTVButton.ImageIndex = 1
    End Sub

    Private Sub PlayTVButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayTVButton.MouseUp
        PlayTVButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Adds every selected TV channel to the user's online favourites, one request per channel,
    ''' then reloads the channel list. IsChannelsBusy stops a second click from starting an
    ''' overlapping run, and it is reset before each return that follows the point where it is set.
    ''' </summary>
    Private Sub BtnAddTV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddTV.Click
        Dim myurl As String
        Dim x As Integer
        Dim DataType As Integer = 0
        Dim data As String

        If TVView.Items.Count = 0 Then Exit Sub

        If IsChannelsBusy Then Exit Sub


        IsChannelsBusy = True

        ' Credentials come from the saved profile settings, and a missing setting reads as an
        ' empty string.
        Dim mylogin As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
        Dim mypassword As String = UrlEncode(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", ""))

        ' This guard keeps the length tests below from ever running on Nothing.
        If mylogin Is Nothing Then
            mylogin = ""
        End If
        If mypassword Is Nothing Then
            mypassword = ""
        End If

        ' Without both a login and a password no request is sent. The user may open the account
        ' form, but either way this click ends without adding anything.
        If mylogin.Length = 0 Or mypassword.Length = 0 Then
            If MsgBox("You need to have a free account before you can add a channel to your favourites, do you want to create an account first?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                IsChannelsBusy = False
                Exit Sub
            End If
            Dim objJalsaRelAccount As New frmJalsaRelAccount
            objJalsaRelAccount.ShowDialog()
            objJalsaRelAccount.Dispose()
            IsChannelsBusy = False
            Exit Sub
        End If

        LoadingProgress.Maximum = TVView.SelectedItems.Count
        LoadingProgress.Value = 0
        LoadingProgress.Visible = True

        ' Only channels with a positive ChannelID are sent; the others are skipped silently. The
        ' first failed request stops the remaining channels after one message, whether the call
        ' throws or the reply lacks "<ok>" in any letter case. Channels added before the failure
        ' stay added.
        For x = 0 To TVView.SelectedItems.Count - 1 Step 1
            LoadingProgress.Value = x
            data = ""
            If TVArray(CLng(TVView.SelectedItems(x).Tag)).ChannelID > 0 Then
                myurl = "http://www.crimson" & URLInsert & "crate.example/mboxconnect/addfavourite.asp?id=" & mylogin & "&p=" & mypassword
                myurl = myurl & "&cid=" & TVArray(CLng(TVView.SelectedItems(x).Tag)).ChannelID

                Try
                    data = InetTV.OpenURL(myurl, DataType)
                Catch exp As Exception

                    MsgBox("Could not add channel, please check your internet connection and try again")
                    Exit For
                End Try
                If InStr(LCase(data), "<ok>") = 0 Then
                    MsgBox("Could not add channel, please check your internet connection and try again")
                    Exit For
                End If
            End If
        Next

        LoadingProgress.Visible = False

        IsChannelsBusy = False
        ' LoadChannels(True) runs even after a failure, so the list shows whatever was added
        ' before the loop stopped.
        LoadChannels(True)
    End Sub

    Private Sub BtnAddTV_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnAddTV.MouseDown
        BtnAddTV.ImageIndex = 1
    End Sub

    Private Sub BtnAddTV_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BtnAddTV.MouseUp
        BtnAddTV.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Double-clicking a row plays it through the same path as the Play button, including that
    ''' button's empty-list check.
    ''' </summary>
    Private Sub TVView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TVView.DoubleClick
        PlayTVButton.PerformClick()
    End Sub

    Private Sub ChannelMediaType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelMediaType.SelectedIndexChanged

        ' The chosen media type is remembered only while the tab tagged "videocodes" is selected,
        ' and it is stored as an index in VideoCodeSongView.Tag.
        Select Case TabControl1.SelectedTab.Tag
            Case "videocodes"
                VideoCodeSongView.Tag = ChannelMediaType.SelectedIndex
        End Select

    End Sub

#Region "Inet_StateChanged"

    ''' <summary>
    ''' Shared handler for the four InetVideos controls. The tag set in LoadVideos picks the parser,
    ''' and the last character of the control's name gives the result row, so InetVideos2 writes row
    ''' 2. A per-source processing flag drops a second event for the same source while its parser is
    ''' still running. This matters because DoEvents lets other events in mid-parse.
    ''' </summary>
    Private Sub InetVideos_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetVideos0.StateChanged, InetVideos1.StateChanged, InetVideos2.StateChanged, InetVideos3.StateChanged
        Dim chunk As Object
        Dim PageData As String = ""
        Select Case e.state
            ' On disconnect or error the parser still runs, with empty text.
            ' ProcessVideos_MetaCafe and ProcessVideos_MySpace, given empty text, write only the
            ' end marker for their row and clear their busy flag, so LoadVideos can request that
            ' source again.
            Case InetCtlsObjects.StateConstants.icDisconnected, InetCtlsObjects.StateConstants.icError
                Select Case sender.tag
                    Case "youtube"
                        If isvideoProcessing_YouTube Then
                            Exit Sub
                        Else
                            isvideoProcessing_YouTube = True
                            System.Windows.Forms.Application.DoEvents()
                            ProcessVideos_YouTube("", CInt(Mid(sender.name, Len(sender.name))))
                            isvideoProcessing_YouTube = False
                        End If
                    Case "google"
                        If isVideoProcessing_Google Then
                            Exit Sub
                        Else
                            isVideoProcessing_Google = True
                            System.Windows.Forms.Application.DoEvents()
                            ProcessVideos_Google("", CInt(Mid(sender.name, Len(sender.name))))
                            isVideoProcessing_Google = False
                        End If
                    Case "metacafe"
                        If isVideoProcessing_MetaCafe Then
                            Exit Sub
                        Else
                            isVideoProcessing_MetaCafe = True
                            System.Windows.Forms.Application.DoEvents()
                            ProcessVideos_MetaCafe("", CInt(Mid(sender.name, Len(sender.name))))
                            isVideoProcessing_MetaCafe = False
                        End If
                    Case "myspace"
                        If IsVideoProcessing_MySpace Then
                            Exit Sub
                        Else
                            IsVideoProcessing_MySpace = True
                            System.Windows.Forms.Application.DoEvents()
                            ProcessVideos_MySpace("", CInt(Mid(sender.name, Len(sender.name))))
                            IsVideoProcessing_MySpace = False
                        End If
                End Select
            Case InetCtlsObjects.StateConstants.icResponseCompleted 'data fully downloaded
                ' Reads the completed response in pieces of up to 1024 characters, appending each
                ' piece until GetChunk returns an empty one.
                chunk = sender.GetChunk(1024, 0)
                System.Windows.Forms.Application.DoEvents()
                Do While Len(chunk) > 0
                    System.Windows.Forms.Application.DoEvents()
                    PageData = PageData & chunk
                    System.Windows.Forms.Application.DoEvents()
                    chunk = sender.GetChunk(1024, 0)
                Loop

                Select Case sender.tag
                    Case "youtube"
                        If isvideoProcessing_YouTube Then Exit Sub
                        isvideoProcessing_YouTube = True
                        System.Windows.Forms.Application.DoEvents()
                        ProcessVideos_YouTube(PageData, CInt(Mid(sender.name, Len(sender.name))))
                        isvideoProcessing_YouTube = False
                    Case "google"
                        If isVideoProcessing_Google Then Exit Sub
                        isVideoProcessing_Google = True
                        System.Windows.Forms.Application.DoEvents()
                        ProcessVideos_Google(PageData, CInt(Mid(sender.name, Len(sender.name))))
                        isVideoProcessing_Google = False
                    Case "metacafe"
                        If isVideoProcessing_MetaCafe Then Exit Sub
                        isVideoProcessing_MetaCafe = True
                        System.Windows.Forms.Application.DoEvents()
                        ProcessVideos_MetaCafe(PageData, CInt(Mid(sender.name, Len(sender.name))))
                        isVideoProcessing_MetaCafe = False
                    Case "myspace"
                        If IsVideoProcessing_MySpace Then Exit Sub
                        IsVideoProcessing_MySpace = True
                        System.Windows.Forms.Application.DoEvents()
                        ProcessVideos_MySpace(PageData, CInt(Mid(sender.name, Len(sender.name))))
                        IsVideoProcessing_MySpace = False
                End Select

        End Select

    End Sub

#End Region


    ''' <summary>
    ''' Starts a download of a playlist entry into SaveFile through a frmSaveFlash window and
    ''' returns the file name at once. The transfer is driven by that window's timer, so returning
    ''' does not mean the file exists yet.
    ''' </summary>
    Private Function SaveFlashVideo(ByVal SaveFile As String, ByVal SelectedVideoIndex As Long) As String
        Dim frmSave As New frmSaveFlash
        frmSave.DownloadDescription = PlayListArray(SelectedVideoIndex).ChannelName
        frmSave.Text = "Saving " & frmSave.DownloadDescription


        ' Entries whose URL contains the MySpace video search host get their download address from
        ' GetMySpaceFeed, which is passed the stored thumbnail URL. The original page URL is kept
        ' alongside it.
        If PlayListArray(SelectedVideoIndex).ChannelURL.Contains("vidsearch.myspace") Then
            frmSave.DownloadURL = GetMySpaceFeed(PlayListArray(SelectedVideoIndex).ThumbNailUrl)
            frmSave.OrgMyspaceURL = PlayListArray(SelectedVideoIndex).ChannelURL
        Else
            frmSave.DownloadURL = PlayListArray(SelectedVideoIndex).ChannelURL
        End If

        frmSave.FlashDownload = SaveFile

        Dim OutputFileName As String = frmSave.FlashDownload

        frmSave.ExportFlash = False
        frmSave.Opacity = 100
        frmSave.Show()
        frmSave.Timer1.Enabled = True

        Return OutputFileName
    End Function

    Private Sub VideoView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
    End Sub
    Private Sub VideoSearchBox_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoSearchBox.GotFocus
        ' Clears the placeholder prompt on focus but leaves any real query text alone.
        If VideoSearchBox.Text = "Enter your search criteria here" Then VideoSearchBox.Clear()
    End Sub

    Private Sub VideoSearchBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles VideoSearchBox.KeyUp
        ' Pressing Enter runs the same search as clicking VideoSearchButton.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then VideoSearchButton.PerformClick()
    End Sub

    ''' <summary>
    ''' Shows the next page of video results, up to the page count read from
    ''' MyCurrentVideoBlockLabel after its first two characters. In playlist mode it only redisplays
    ''' the playlist 9 items per page and clamps to the last page. For example, page 3 starts at
    ''' offset (3 - 1) * 9 = 18.
    ''' </summary>
    Private Sub NextVideoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextVideoButton.Click

        If BlockStartvideo >= CInt(Mid(MyCurrentVideoBlockLabel.Text, 3)) Then Exit Sub

        If PlayListInSearch Then
            MyCurrentVideoBlock.Text = CInt(MyCurrentVideoBlock.Text) + 1
            If CInt(MyCurrentVideoBlock.Text) > CInt(Mid(MyCurrentVideoBlockLabel.Text, 3)) Then MyCurrentVideoBlock.Text = Trim(Mid(MyCurrentVideoBlockLabel.Text, 3))
            DisplayPlayListInSearchResults((CInt(MyCurrentVideoBlock.Text) - 1) * 9)
        Else
            ' In search mode a changed query restarts from page 1 instead of advancing, so the
            ' page number always belongs to CurrentVideoQuery.
            FixVideoSearchBox()
            If CurrentVideoQuery <> VideoSearchBox.Text Then
                CurrentVideoQuery = VideoSearchBox.Text
                BlockStartvideo = 1
            Else
                BlockStartvideo = BlockStartvideo + 1
            End If

            CurrentVideoPageType = 2

            MyCurrentVideoBlock.Text = BlockStartvideo
            LoadVideos(False)
        End If

    End Sub

    ''' <summary>
    ''' Mirror of NextVideoButton_Click that goes back one page; on page 1 nothing happens in either
    ''' mode. A changed query still resets the page to 1.
    ''' </summary>
    Private Sub PrevVideoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevVideoButton.Click
        If PlayListInSearch Then
            If CInt(MyCurrentVideoBlock.Text) <= 1 Then Exit Sub
            MyCurrentVideoBlock.Text = CInt(MyCurrentVideoBlock.Text) - 1
            DisplayPlayListInSearchResults((CInt(MyCurrentVideoBlock.Text) - 1) * 9)
        Else
            If BlockStartvideo = 1 Then Exit Sub

            FixVideoSearchBox()
            If CurrentVideoQuery <> VideoSearchBox.Text Then
                CurrentVideoQuery = VideoSearchBox.Text
                BlockStartvideo = 1
            Else
                BlockStartvideo = BlockStartvideo - 1
            End If

            CurrentVideoPageType = 2

            MyCurrentVideoBlock.Text = BlockStartvideo
            LoadVideos(False)
        End If
    End Sub

    ''' <summary>
    ''' Lets only digits and Backspace into the page box and swallows every other key through
    ''' e.Handled. Enter jumps to the typed page.
    ''' </summary>
    Private Sub MyCurrentVideoBlock_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyCurrentVideoBlock.KeyPress

        Select Case e.KeyChar
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
            Case Chr(8)     'Backspace
            Case Chr(13)    'Enter
                FixVideoSearchBox()

                ' A typed page below 1, such as 0, becomes page 1.
                If MyCurrentVideoBlock.TextLength > 0 AndAlso CType(MyCurrentVideoBlock.Text, Integer) < 1 Then
                    MyCurrentVideoBlock.Text = "1"
                    BlockStartvideo = 1
                End If

                If CurrentVideoQuery <> VideoSearchBox.Text Then
                    CurrentVideoQuery = VideoSearchBox.Text
                    BlockStartvideo = 1
                End If


                ' When the box is empty, Enter falls back to the current page number.
                If MyCurrentVideoBlock.TextLength = 0 Then MyCurrentVideoBlock.Text = BlockStartvideo

                ' A page above the total read from MyCurrentVideoBlockLabel is clamped to that
                ' total.
                If CLng(MyCurrentVideoBlock.Text) > CLng(Mid(Trim(MyCurrentVideoBlockLabel.Text), 2)) Then MyCurrentVideoBlock.Text = Trim(Mid(Trim(MyCurrentVideoBlockLabel.Text), 2))
                If CLng(MyCurrentVideoBlock.Text) < 0 Then MyCurrentVideoBlock.Text = "1"

                If PlayListInSearch Then
                    DisplayPlayListInSearchResults((CInt(MyCurrentVideoBlock.Text) - 1) * 9)
                    MyCurrentVideoBlock.Enabled = True
                Else
                    BlockStartvideo = MyCurrentVideoBlock.Text
                    ' The box is disabled while LoadVideos runs, so another Enter cannot start an
                    ' overlapping load.
                    MyCurrentVideoBlock.Enabled = False

                    CurrentVideoPageType = 2
                    LoadVideos(False)
                    MyCurrentVideoBlock.Enabled = True
                End If
            Case Else
                e.Handled = True
        End Select

    End Sub

    Private Sub MyCurrentVideoBlock_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyCurrentVideoBlock.TextChanged
    End Sub

    Private Sub CurrentAdultVideoBlock_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CurrentAdultVideoBlock.TextChanged
    End Sub

    Private Sub PrevVideoButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevVideoButton.MouseDown
        PrevVideoButton.ImageIndex = 1
    End Sub

    Private Sub PrevVideoButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevVideoButton.MouseUp
        PrevVideoButton.ImageIndex = 0
    End Sub
    Private Sub NextVideoButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextVideoButton.MouseDown
        NextVideoButton.ImageIndex = 1
    End Sub

    Private Sub NextVideoButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextVideoButton.MouseUp
        NextVideoButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Turns an HTML-escaped title into plain text. It decodes four entities and drops bold tags.
    ''' If a CDATA wrapper is present, it keeps only the text after the opening marker and removes
    ''' every "]]&gt;". Because "&amp;amp;" is decoded first, "&amp;amp;quot;" ends up as a quote
    ''' mark. Example: "&lt;![CDATA[Tom &amp;amp; Jerry]]&gt;" becomes "Tom &amp; Jerry".
    ''' </summary>
    Private Function FixWebQuotes(ByVal strIn As String) As String
        Dim strOut As String = strIn
        strOut = VB.Replace(strOut, "&amp;", "&")
        strOut = VB.Replace(strOut, "&quot;", """")
        strOut = VB.Replace(strOut, "<b>", "")
        strOut = VB.Replace(strOut, "</b>", "")
        strOut = VB.Replace(strOut, "&#39;", "'")

        If strOut.Contains("[CDATA[") Then
            strOut = VB.Mid(strOut, VB.InStr(strOut, "[CDATA[") + 7)
            strOut = VB.Replace(strOut, "]]>", "")
        End If

        Return strOut
    End Function

    ''' <summary>
    ''' The timer disables itself before loading, so the channel types load once each time the timer
    ''' is enabled.
    ''' </summary>
    Private Sub LoadTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadTimer.Tick
        LoadTimer.Enabled = False
        LoadChannelTypes()
    End Sub


End Class
