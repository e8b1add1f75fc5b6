' Turns the server's tagged reply into the channel type, country and language lists and the Styles
' array, and pages the favourites, radio, TV and video-code results in blocks of 100 rows. Each
' pager moves its shared block-start field, refreshes the block number shown to the user, clears
' FirstSearch and then clicks the matching search button so that search runs again at the new
' offset. The Inet StateChanged handlers join the response text chunk by chunk and pass it to the
' matching Process routine, or pass an empty string on error. A panel and a label let the window
' be dragged by the mouse.
Imports ValneNia.mainmod

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads top-level values from the reply first and then walks it record by record. Each record
    ''' loop cuts WebData past the closing tag it used, so record groups must come in order: types,
    ''' then styles, then countries, then languages. Records of a later group that appear before an
    ''' earlier group's last closing tag are cut away unread.
    ''' </summary>
    Private Sub ProcessChannelTypes(ByVal WebData As String)
        Dim current As String
        Dim lbr As ArrayList
        Dim currentCat As String

        ' String.Contains is case-sensitive, so only a lowercase tag enters this branch, even
        ' though the position is then found on the lowercased copy.
        If WebData.Contains("<news>") Then
            ' InStr is 1-based and the tag is 6 characters long, so Mid starts just after it. Val
            ' then reads the leading number and stops at the next "<". For example,
            ' "<news>42</news>" gives 42.
            current = Mid(WebData, InStr(LCase(WebData), "<news>") + 6)
            LatestNews = Val(current)
        End If

        If WebData.Contains("<anews>") Then
            current = Mid(WebData, InStr(LCase(WebData), "<anews>") + 7)
            LatestAdultNews = Val(current)
        End If

        If WebData.Contains("<latestversion>") Then
            current = Mid(WebData, InStr(LCase(WebData), "<latestversion>") + 15)
            ' IndexOf is 0-based, so it equals the count of characters before the first "<". For
            ' "1.2.3</latestversion>" it is 5, and Mid returns "1.2.3". A "<" must follow the
            ' value, or IndexOf returns -1 and Mid rejects the negative length.
            LatestVersion = Mid(current, 1, current.IndexOf("<"))

        End If

        If WebData.Contains("<disabledmessage>") Then
            current = Mid(WebData, InStr(LCase(WebData), "<disabledmessage>") + 17)
            Dim retmessage As String = Mid(current, 1, current.IndexOf("<"))
            MsgBox(retmessage)
            ' Application.Exit returns to this method, so the parsing below still runs after the
            ' message is closed.
            System.Windows.Forms.Application.Exit()

        End If

        current = ""
        ' A reply with no <tpr> record at all counts as a failed download and leads to the message
        ' in the Else branch.
        If InStr(LCase(WebData), "<tpr>") > 0 Then
            lbr = New ArrayList
            ' Each list starts with a blank entry whose ID is "-1", and SelectedIndex 0 selects it
            ' below, so a new list shows no choice.
            lbr.Add(New ListBoxRecord("", "-1"))
            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), "</tpr>") = 0 Then Exit Do
                ' Takes the text between the first <tpr> and the first </tpr>. For "<tpr>X</tpr>",
                ' the start is 1+5=6 and the length is 7-1-5=1, which gives "X".
                current = Mid(WebData, InStr(LCase(WebData), "<tpr>") + 5, InStr(LCase(WebData), "</tpr>") - InStr(LCase(WebData), "<tpr>") - 5)
                ' Drops everything up to and including that </tpr> (6 characters), so the next
                ' pass finds the next record. The loop ends once no closing tag is left.
                WebData = Mid(WebData, InStr(LCase(WebData), "</tpr>") + 6)
                If current.Contains("<t>") Then
                    ' The same start and length pattern, with case-insensitive tag search, pulls
                    ' the <t> text and the <tid> value. For "<t>News</t>" the start is 1+3=4 and
                    ' the length is 8-3-1=4, which gives "News".
                    lbr.Add(New ListBoxRecord(Mid(current, InStr(1, current, "<t>", CompareMethod.Text) + Len("<t>"), InStr(1, current, "</t>", CompareMethod.Text) - Len("<t>") - InStr(1, current, "<t>", CompareMethod.Text)), Mid(current, InStr(1, current, "<tid>", CompareMethod.Text) + Len("<tid>"), InStr(1, current, "</tid>", CompareMethod.Text) - Len("<tid>") - InStr(1, current, "<tid>", CompareMethod.Text))))
                End If
            Loop
            ' Styles always holds one unfilled slot at the end. Each complete record fills the
            ' last slot and then grows the array by one, so after two records Styles(0) and
            ' Styles(1) are set, Styles(2) is empty, and the upper bound equals the record count.
            ReDim Styles(0)
            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), "</stpr>") = 0 Then Exit Do
                current = Mid(WebData, InStr(LCase(WebData), "<stpr>") + 6, InStr(LCase(WebData), "</stpr>") - InStr(LCase(WebData), "<stpr>") - 6)
                WebData = Mid(WebData, InStr(LCase(WebData), "</stpr>") + 7)
                ' A style record is kept only if all three tags are present. A record missing any
                ' of them is skipped, and no slot is used.
                If current.Contains("<st>") And current.Contains("<stid>") And current.Contains("<tf>") Then
                    Styles(Styles.GetUpperBound(0)).CategoryRef = Mid(current, InStr(1, current, "<tf>", CompareMethod.Text) + Len("<tf>"), InStr(1, current, "</tf>", CompareMethod.Text) - Len("<tf>") - InStr(1, current, "<tf>", CompareMethod.Text))
                    Styles(Styles.GetUpperBound(0)).StyleID = Mid(current, InStr(1, current, "<stid>", CompareMethod.Text) + Len("<stid>"), InStr(1, current, "</stid>", CompareMethod.Text) - Len("<stid>") - InStr(1, current, "<stid>", CompareMethod.Text))
                    Styles(Styles.GetUpperBound(0)).StyleName = Mid(current, InStr(1, current, "<st>", CompareMethod.Text) + Len("<st>"), InStr(1, current, "</st>", CompareMethod.Text) - Len("<st>") - InStr(1, current, "<st>", CompareMethod.Text))
                    ReDim Preserve Styles(Styles.GetUpperBound(0) + 1)
                End If
            Loop
            ' The types list is bound only after the styles loop, but it was filled entirely by
            ' the first loop.
            ChannelType.DataSource = lbr
            ChannelType.ValueMember = "ID"
            ChannelType.DisplayMember = "Description"
            ChannelType.SelectedIndex = 0
            lbr = New ArrayList
            lbr.Add(New ListBoxRecord("", "-1"))
            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), "</cntr>") = 0 Then Exit Do
                current = Mid(WebData, InStr(LCase(WebData), "<cntr>") + 6, InStr(LCase(WebData), "</cntr>") - InStr(LCase(WebData), "<cntr>") - 6)
                WebData = Mid(WebData, InStr(LCase(WebData), "</cntr>") + 7)
                If current.Contains("<c>") Then
                    currentCat = Mid(current, InStr(1, current, "<c>", CompareMethod.Text) + Len("<c>"), InStr(1, current, "</c>", CompareMethod.Text) - Len("<c>") - InStr(1, current, "<c>", CompareMethod.Text))
                    ' Keeps the first character as sent and lowercases the rest, so "FRANCE"
                    ' becomes "France" and "UNITED KINGDOM" becomes "United kingdom".
                    currentCat = Mid(currentCat, 1, 1) + LCase(Mid(currentCat, 2))
                    lbr.Add(New ListBoxRecord(currentCat, Mid(current, InStr(1, current, "<cid>", CompareMethod.Text) + Len("<cid>"), InStr(1, current, "</cid>", CompareMethod.Text) - Len("<cid>") - InStr(1, current, "<cid>", CompareMethod.Text))))
                End If
            Loop
            ChannelCountry.DataSource = lbr
            ChannelCountry.ValueMember = "ID"
            ChannelCountry.DisplayMember = "Description"
            ChannelCountry.SelectedIndex = 0
            lbr = New ArrayList
            lbr.Add(New ListBoxRecord("", "-1"))
            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), "</langr>") = 0 Then Exit Do
                current = Mid(WebData, InStr(LCase(WebData), "<langr>") + 7, InStr(LCase(WebData), "</langr>") - InStr(LCase(WebData), "<langr>") - 7)
                WebData = Mid(WebData, InStr(LCase(WebData), "</langr>") + 8)
                If current.Contains("<l>") Then
                    lbr.Add(New ListBoxRecord(Mid(current, InStr(1, current, "<l>", CompareMethod.Text) + Len("<l>"), InStr(1, current, "</l>", CompareMethod.Text) - Len("<l>") - InStr(1, current, "<l>", CompareMethod.Text)), Mid(current, InStr(1, current, "<lid>", CompareMethod.Text) + Len("<lid>"), InStr(1, current, "</lid>", CompareMethod.Text) - Len("<lid>") - InStr(1, current, "<lid>", CompareMethod.Text))))
                End If
            Loop
            ChannelLanguage.DataSource = lbr
            ChannelLanguage.ValueMember = "ID"
            ChannelLanguage.DisplayMember = "Description"
            ChannelLanguage.SelectedIndex = 0
        Else
            MsgBox("Could not connect to internet to retrieve channel types, please check your connection and try again", MsgBoxStyle.OkOnly, TVName)
        End If
        ' These two lines run after both branches, so the busy flag is cleared whether the reply
        ' parsed or the failure message was shown.
        ChannelMediaType.SelectedIndex = 0
        isChannelTypesBusy = False
    End Sub
    ''' <summary>
    ''' Image 1 is shown while the button is held down, and the MouseUp handler restores image 0.
    ''' The other MouseDown/MouseUp pairs below follow the same pattern.
    ''' </summary>
    Private Sub PlayRadioButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayRadioButton.MouseDown
        PlayRadioButton.ImageIndex = 1
    End Sub

    Private Sub PlayRadioButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayRadioButton.MouseUp
        PlayRadioButton.ImageIndex = 0
    End Sub

    Private Sub PlayVideoCodeButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayVideoCodeButton.Click
        ' Playing needs at least one listed song. A double-click on the list also arrives here
        ' through PerformClick.
        If VideoCodeSongView.Items.Count = 0 Then Exit Sub
        StartChannel()
    End Sub

    Private Sub PlayVideoCodeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayVideoCodeButton.MouseDown
        PlayVideoCodeButton.ImageIndex = 1
    End Sub

    Private Sub PlayVideoCodeButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayVideoCodeButton.MouseUp
        PlayVideoCodeButton.ImageIndex = 0
    End Sub

    Private Sub PrevFavouritesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevFavouritesButton.Click
        FirstSearch = False
        ' Steps back one block of 100 and clamps at 0. From 100, it goes to 0 and the block number
        ' shows 1.
        blockstartFav -= 100
        If blockstartFav < 0 Then blockstartFav = 0
        ' The block number is 1-based: blockstartFav / 100 + 1. With a start of 200 it shows 3.
        MyCurrentChannelBlock.Text = (blockstartFav / 100) + 1
        ' PerformClick runs the search handler at once, so blockstartFav and FirstSearch must be
        ' set before this call.
        FavouritesSearchButton.PerformClick()
    End Sub

    Private Sub PrevFavouritesButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevFavouritesButton.MouseDown
        PrevFavouritesButton.ImageIndex = 1
    End Sub

    Private Sub PrevFavouritesButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevFavouritesButton.MouseEnter
    End Sub

    Private Sub PrevFavouritesButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevFavouritesButton.MouseUp
        PrevFavouritesButton.ImageIndex = 0
    End Sub
    Private Sub NextFavouritesbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextFavouritesbutton.Click
        FirstSearch = False
        ' Moves forward one block. From 0 it goes to 100, and the block number shows 2.
        blockstartFav += 100
        MyCurrentChannelBlock.Text = (blockstartFav / 100) + 1
        FavouritesSearchButton.PerformClick()

    End Sub

    Private Sub NextFavouritesbutton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextFavouritesbutton.MouseDown
        NextFavouritesbutton.ImageIndex = 1
    End Sub

    Private Sub NextFavouritesbutton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextFavouritesbutton.MouseUp
        NextFavouritesbutton.ImageIndex = 0
    End Sub
    Private Sub PrevRadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevRadioButton.Click
        FirstSearch = False
        ' The same clamped step back as the favourites pager, applied to the radio block start.
        BlockStartRadio -= 100
        If BlockStartRadio < 0 Then BlockStartRadio = 0
        CurrentRadioBlock.Text = (BlockStartRadio / 100) + 1
        RadioSearchButton.PerformClick()
    End Sub
    Private Sub PrevRadioButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevRadioButton.MouseDown
        PrevRadioButton.ImageIndex = 1
    End Sub

    Private Sub PrevRadioButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevRadioButton.MouseUp
        PrevRadioButton.ImageIndex = 0
    End Sub
    Private Sub NextRadioButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextRadioButton.Click
        FirstSearch = False
        ' Adds 100 to BlockStartRadio, and the radio search then runs from that offset.
        BlockStartRadio += 100

        CurrentRadioBlock.Text = (BlockStartRadio / 100) + 1
        RadioSearchButton.PerformClick()

    End Sub
    Private Sub PrevVideoCodeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevVideoCodeButton.Click
        FirstSearch = False
        blockstartVid -= 100
        If blockstartVid < 0 Then blockstartVid = 0
        CurrentVideoCodeBlock.Text = (blockstartVid / 100) + 1

        ' The tag is set before the click so the VideoSearchButton handler sees "keeplastca" while
        ' it runs. The Next pager sets the same tag.
        VideoSearchButton.Tag = "keeplastca"
        VideoSearchButton.PerformClick()
    End Sub
    Private Sub NextVideoCodeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextVideoCodeButton.Click
        FirstSearch = False
        blockstartVid += 100
        CurrentVideoCodeBlock.Text = (blockstartVid / 100) + 1

        VideoSearchButton.Tag = "keeplastca"
        VideoSearchButton.PerformClick()
    End Sub
    Private Sub ChannelBrowsePanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ChannelBrowsePanel.MouseMove
        ' cBlnDragging is True only while the SendMessage call below is running, and is set back
        ' to False afterwards.
        cBlnDragging = True
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Releasing the mouse capture that the control took on button-down lets the window's
            ' own non-client handling take over the mouse.
            ReleaseCapture()
            ' Posing as a left-button press on the caption makes Windows start its normal
            ' window-move loop. The call returns only when the user lets go of the button.
            Dim Result As Long = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
            Me.Refresh()

        End If
        cBlnDragging = False
    End Sub
    Private Sub VideoCodeArtistView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoCodeArtistView.Click
        ' With hot tracking on, a click opens the web address in the default browser. Otherwise it
        ' loads the songs for the clicked artist.
        If VideoCodeArtistView.HotTracking = True Then
            ' The address is built by placing URLInsert between two fixed parts.
            Dim newURL As String = ("http://www.sample" & URLInsert & "site.example")
            System.Diagnostics.Process.Start(newURL)
        Else
            LoadVideoCodeSongs()
        End If
    End Sub

    Private Sub VideoCodeSongView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoCodeSongView.Click
        If VideoCodeSongView.HotTracking = True Then
            Dim newURL As String = ("http://www.sample" & URLInsert & "site.example")
            System.Diagnostics.Process.Start(newURL)
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking reuses the Play button's click path, including its empty-list check.
    ''' </summary>
    Private Sub VideoCodeSongView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoCodeSongView.DoubleClick
        PlayVideoCodeButton.PerformClick()
    End Sub
    Private Sub PrevVideoCodeButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevVideoCodeButton.MouseDown
        PrevVideoCodeButton.ImageIndex = 1
    End Sub

    Private Sub PrevVideoCodeButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevVideoCodeButton.MouseUp
        PrevVideoCodeButton.ImageIndex = 0
    End Sub
    Private Sub NextVideoCodeButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextVideoCodeButton.MouseDown
        NextVideoCodeButton.ImageIndex = 1
    End Sub

    Private Sub NextVideoCodeButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextVideoCodeButton.MouseUp
        NextVideoCodeButton.ImageIndex = 0
    End Sub
    Private Sub Label5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseMove

        cBlnDragging = True
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ReleaseCapture()
            Dim Result As Long = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)

        End If
        cBlnDragging = False


    End Sub

    Private Sub AdultVideoView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdultVideoView.DoubleClick
        ' Double-clicking starts the video through the PlayAdultVideo button's click handler.
        PlayAdultVideo.PerformClick()
    End Sub

    Private Sub InetRadio_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetRadio.StateChanged
        Const icResponseCompleted As Short = 12
        Const icError As Short = 11
        Dim vtData As Object
        Dim strData As String = ""
        Dim intChunkSize As Integer


        Select Case e.state
            Case icError
                ' On error, an empty string is passed, so ProcessRadio handles failure through the
                ' same path as a reply with no data.
                ProcessRadio("")
            Case icResponseCompleted
                intChunkSize = 1024
                vtData = InetRadio.GetChunk(intChunkSize, 0)
                ' Reads 1024 characters at a time and appends each chunk. The loop ends at the
                ' first empty chunk, which marks the end of the response.
                Do While Len(vtData) > 0
                    strData = strData & vtData
                    intChunkSize = 1024
                    vtData = InetRadio.GetChunk(intChunkSize, 0)
                Loop

                ' InStr uses binary comparison here, so only the exact uppercase "<LOG OUT>"
                ' triggers the forced exit.
                If InStr(strData, "<LOG OUT>") > 0 Then
                    MsgBox("You are logged in on another computer, Press Ok to exit")
                    System.Windows.Forms.Application.Exit()

                End If

                ' Application.Exit returns, so this call still runs even after the log-out
                ' message.
                ProcessRadio(strData)
        End Select
    End Sub
    Private Sub RadioBlockLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBlockLabel.Click

    End Sub
    Private Sub CurrentTVBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CurrentTVBlock.KeyPress
        Select Case e.KeyChar
            ' Digits and Backspace fall through without setting Handled, so the text box accepts
            ' them. The Keys digit values match the character codes for "0" to "9".
            Case Chr(Keys.D0), Chr(Keys.D1), Chr(Keys.D2), Chr(Keys.D3), Chr(Keys.D4), Chr(Keys.D5), Chr(Keys.D6), Chr(Keys.D7), Chr(Keys.D8), Chr(Keys.D9)

            Case Chr(8)

            Case Chr(13)
                ' Pressing Enter on an empty box restores the current block number, (BlockStartTV
                ' / 100) + 1, and searches nothing.
                If CurrentTVBlock.TextLength = 0 Then
                    CurrentTVBlock.Text = (BlockStartTV / 100) + 1
                    Exit Sub
                End If
                ' The highest block is read from TVBlockLabel's text from its fourth character on.
                ' For example, label text "of 12" gives 12, so typing 15 becomes 12. CLng rejects
                ' digit strings too long for a Long.
                If CLng(Me.CurrentTVBlock.Text) > CLng(Mid(TVBlockLabel.Text, 4)) Then Me.CurrentTVBlock.Text = Trim(Mid(TVBlockLabel.Text, 4))
                If CLng(Me.CurrentTVBlock.Text) < 1 Then Me.CurrentTVBlock.Text = "1"
                FirstSearch = False
                ' Block n starts at row 100*(n-1), so entering 3 sets BlockStartTV to 200.
                BlockStartTV = 100 * (CLng(CurrentTVBlock.Text) - 1)
                ' PerformClick runs synchronously, so the box stays disabled only while the TV
                ' search handler runs.
                Me.CurrentTVBlock.Enabled = False
                Me.TvSearchButton.PerformClick()
                Me.CurrentTVBlock.Enabled = True
            ' These listed characters are swallowed exactly as Case Else swallows every other key.
            ' Only digits, Backspace and Enter reach the box.
            Case Chr(9), Chr(11), Chr(12), Chr(14), Chr(16) To Chr(32), Chr(33), Chr(34), Chr(35), Chr(36), Chr(37), Chr(38), Chr(39), Chr(40), Chr(41), Chr(42), Chr(43), Chr(44), Chr(45), Chr(46), Chr(47)
                e.Handled = True
            Case Else
                e.Handled = True
        End Select

    End Sub
    Private Sub CurrentTVBlock_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CurrentTVBlock.TextChanged

    End Sub
    Private Sub InetVideoCodeArtists_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetVideoCodeArtists.StateChanged
        Const icResponseCompleted As Short = 12
        Const icError As Short = 11
        Dim vtData As Object
        Dim strData As String = ""
        Dim intChunkSize As Integer


        Select Case e.state
            Case icError
                ProcessVideoCodeArtists("")
            Case icResponseCompleted
                intChunkSize = 1024
                vtData = InetVideoCodeArtists.GetChunk(intChunkSize, 0)
                Do While Len(vtData) > 0
                    strData = strData & vtData
                    intChunkSize = 1024
                    vtData = InetVideoCodeArtists.GetChunk(intChunkSize, 0)
                Loop

                ' The song list is loaded only after the artists reply is processed, and only on
                ' completion. The error path processes an empty artists reply and loads no songs.
                ProcessVideoCodeArtists(strData)
                LoadVideoCodeSongs()
        End Select
    End Sub

    Private Sub InetVideoCodeSongs_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetVideoCodeSongs.StateChanged
        Const icResponseCompleted As Short = 12
        Const icError As Short = 11
        Dim vtData As Object
        Dim strData As String = ""
        Dim intChunkSize As Integer


        Select Case e.state
            Case icError
                ProcessVideoCodeSongs("")
            Case icResponseCompleted
                intChunkSize = 1024
                vtData = InetVideoCodeSongs.GetChunk(intChunkSize, 0)
                Do While Len(vtData) > 0
                    strData = strData & vtData
                    intChunkSize = 1024
                    vtData = InetVideoCodeSongs.GetChunk(intChunkSize, 0)
                Loop

                ' The songs reply goes to ProcessVideoCodeSongs, which also receives an empty
                ' string on error.
                ProcessVideoCodeSongs(strData)

        End Select
    End Sub
    Private Sub InetTV_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetTV.StateChanged
        Const icResponseCompleted As Short = 12
        Const icError As Short = 11
        Dim vtData As Object
        Dim strData As String = ""
        Dim intChunkSize As Integer


        Select Case e.state
            Case icError
                ProcessTV("")
            Case icResponseCompleted
                intChunkSize = 1024
                vtData = InetTV.GetChunk(intChunkSize, 0)
                Do While Len(vtData) > 0
                    strData = strData & vtData
                    intChunkSize = 1024
                    vtData = InetTV.GetChunk(intChunkSize, 0)
                Loop

                ' Same forced exit as the radio handler. ProcessTV below still receives the reply
                ' because Application.Exit returns.
                If InStr(strData, "<LOG OUT>") > 0 Then
                    MsgBox("You are logged in on another computer, Press Ok to exit")
                    System.Windows.Forms.Application.Exit()
                End If

                ProcessTV(strData)

        End Select
    End Sub

End Class
