Partial Public Class frmCS
    Inherits System.Windows.Forms.Form
#Region " The Rest "

    ''' <summary>
    ''' Playback is skipped when the radio list has no rows, so StartChannel is only reached with at
    ''' least one station listed.
    ''' </summary>
    Private Sub PlayRadioButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayRadioButton.Click
        If RadioView.Items.Count = 0 Then Return
        StartChannel()
    End Sub

    ''' <summary>
    ''' Hiding instead of closing keeps the form instance and its loaded lists for the next time it
    ''' is shown.
    ''' </summary>
    Private Sub CloseChannelBrowserButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

#Region " Textbox validation "
    ''' <summary>
    ''' Handles the block-number box for the adult video pages. Digits and Backspace pass through,
    ''' Enter jumps to the typed block, and every other key is swallowed by setting Handled. A block
    ''' holds 100 results, so block n starts at offset 100 × (n − 1): typing 3 gives
    ''' BlockStartAdultVideo = 200.
    ''' </summary>
    Private Sub CurrentAdultVideoBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CurrentAdultVideoBlock.KeyPress
        Select Case e.KeyChar
            ' Listing these keys with an empty body leaves Handled false, so the characters reach
            ' the box.
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(Keys.Back)
            Case Chr(Keys.Enter)
                If CurrentAdultVideoBlock.TextLength = 0 Then
                    ' An empty box is refilled with the block already shown. For example,
                    ' BlockStartAdultVideo = 200 gives 200 / 100 + 1 = 3.
                    CurrentAdultVideoBlock.Text = CStr((Me.BlockStartAdultVideo / 100) + 1)
                Else
                    ' The label text from its fourth character on is read as the highest block
                    ' number, and a larger entry is clamped down to it.
                    If CLng(CurrentAdultVideoBlock.Text) > CLng(Mid(AdultVideoBlockLabel.Text, 4)) Then
                        CurrentAdultVideoBlock.Text = Trim(Mid(AdultVideoBlockLabel.Text, 4))
                    End If
                    ' Zero is raised to block 1, so the offset computed below is never negative.
                    If CLng(CurrentAdultVideoBlock.Text) < 1 Then CurrentAdultVideoBlock.Text = "1"
                    ' Clearing FirstSearch keeps the search from resetting the start offset to
                    ' zero. LoadChannels shows the same rule for blockstartFav.
                    FirstSearch = False
                    BlockStartAdultVideo = 100 * (CLng(CurrentAdultVideoBlock.Text) - 1)
                    ' The box stays disabled while the click runs the search, so keys typed in the
                    ' meantime are not acted on.
                    CurrentAdultVideoBlock.Enabled = False
                    VideoSearchButton.PerformClick()
                    CurrentAdultVideoBlock.Enabled = True
                End If
            Case Else
                ' Any other key, letters and punctuation included, is dropped, so only a block
                ' number can be typed.
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same block jump as the adult video box, applied to the radio pages through BlockStartRadio,
    ''' RadioBlockLabel and RadioSearchButton.
    ''' </summary>
    Private Sub CurrentRadioBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CurrentRadioBlock.KeyPress
        Select Case e.KeyChar
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(Keys.Back)
            Case Chr(Keys.Enter)
                If CurrentRadioBlock.TextLength = 0 Then
                    CurrentRadioBlock.Text = CStr((Me.BlockStartRadio / 100) + 1)
                Else
                    If CLng(CurrentRadioBlock.Text) > CLng(Mid(RadioBlockLabel.Text, 4)) Then
                        CurrentRadioBlock.Text = Trim(Mid(RadioBlockLabel.Text, 4))
                    End If
                    If CLng(CurrentRadioBlock.Text) < 1 Then CurrentRadioBlock.Text = "1"
                    FirstSearch = False
                    BlockStartRadio = 100 * (CLng(CurrentRadioBlock.Text) - 1)
                    CurrentRadioBlock.Enabled = False
                    RadioSearchButton.PerformClick()
                    CurrentRadioBlock.Enabled = True
                End If
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Same block jump for the video code pages through blockstartVid and VideoCodeBlockLabel. Only
    ''' this handler also sets a marker on the video search button's Tag before clicking it.
    ''' </summary>
    Private Sub CurrentVideoCodeBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CurrentVideoCodeBlock.KeyPress
        Select Case e.KeyChar
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(Keys.Back)
            Case Chr(Keys.Enter)
                If CurrentVideoCodeBlock.TextLength = 0 Then
                    CurrentVideoCodeBlock.Text = CStr((Me.blockstartVid / 100) + 1)
                Else
                    If CLng(CurrentVideoCodeBlock.Text) > CLng(Mid(VideoCodeBlockLabel.Text, 4)) Then
                        CurrentVideoCodeBlock.Text = Trim(Mid(VideoCodeBlockLabel.Text, 4))
                    End If
                    If CLng(CurrentVideoCodeBlock.Text) < 1 Then CurrentVideoCodeBlock.Text = "1"
                    FirstSearch = False
                    Me.blockstartVid = 100 * (CLng(CurrentVideoCodeBlock.Text) - 1)
                    ' The Tag value is set just before the click so the search handler sees it on
                    ' this run.
                    VideoSearchButton.Tag = "keeplastca"
                    CurrentVideoCodeBlock.Enabled = False
                    VideoSearchButton.PerformClick()
                    CurrentVideoCodeBlock.Enabled = True
                End If
            Case Else
                e.Handled = True
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Each letter link lists the video code artists for its letter; this one passes "z".
    ''' </summary>
    Private Sub vlinkz_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkz.LinkClicked
        LoadVideoCodeArtists("z")
    End Sub
    ''' <summary>
    ''' Deletes the selected favourite channel on the server and reloads the list on success. The
    ''' selected row's Tag must be numeric, because it is the index into Channels used to look up
    ''' the ChannelID sent with the request.
    ''' </summary>
    Private Sub DeleteChannelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteChannelButton.Click
        Dim strURL As String
        Dim DataType As Integer = 0
        If Me.ChannelsByName.Items.Count = 0 Then Return
        If Me.ChannelsByName.SelectedItems.Count = 0 Then Return
        If IsNumeric(Me.ChannelsByName.SelectedItems(0).Tag) = False Then Return
        ' Answering No leaves the channel untouched.
        If MsgBox("Are you sure?", MsgBoxStyle.YesNo, TVName) = MsgBoxResult.No Then Return
        Dim _UserId As String = UrlEncode(CurrentUser.UserID)
        Dim _UserPWd As String = UrlEncode(CurrentUser.UserPwd)
        ' Both values are forced to non-Nothing so the Length checks below cannot fail on them.
        If _UserId Is Nothing Then _UserId = ""
        If _UserPWd Is Nothing Then _UserPWd = ""
        ' Without both a user ID and a password, no request is made. The account dialog is offered
        ' instead, and the handler ends either way, so the user must press Delete again after
        ' signing up.
        If _UserId.Length = 0 Or _UserPWd.Length = 0 Then
            If MsgBox("You need to have a free account before you can delete a channel to your favourites, do you want to create an account first?", MsgBoxStyle.YesNo, TVName) = MsgBoxResult.No Then Return
            Dim MyDialog As New frmJalsaRelAccount
            MyDialog.ShowDialog()
            MyDialog.Dispose()
            Exit Sub
        End If
        strURL = "http://www.sample" & URLInsert & "tv.example/mboxconnect/deletechannel.asp?id=" & _UserId & "&p=" & _UserPWd
        ' The selected row's Tag, converted to Long, selects the Channels entry whose ChannelID
        ' goes into the "&cid=" parameter.
        strURL = strURL & "&cid=" & Channels(CLng(Me.ChannelsByName.SelectedItems(0).Tag)).ChannelID.ToString
        Dim temp As String = ""
        Try
            ' The request runs synchronously. An exception leaves temp empty, which falls through
            ' to the failure message below.
            temp = CStr(InetRadio.OpenURL(strURL, DataType))
        Catch
        End Try
        ' Success is judged only by an "<ok>" marker anywhere in the reply. The reply is
        ' lower-cased first, so "<OK>" also matches.
        If InStr(LCase(temp), "<ok>") > 0 Then
            ' Reloading refreshes the favourites list so the removed channel disappears from it.
            LoadChannels(True)
        Else
            MsgBox("Could not Remove channel, please check your internet connection and try again", MsgBoxStyle.OkOnly, TVName)
        End If
    End Sub

    Private Sub DeleteChannelButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeleteChannelButton.MouseDown
        ' Index 1 shows the pressed image while the button is held; MouseUp restores index 0.
        Me.DeleteChannelButton.ImageIndex = 1
    End Sub

    Private Sub DeleteChannelButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeleteChannelButton.MouseUp
        Me.DeleteChannelButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Collects the adult video reply once the request finishes and hands it to ProcessAdultVideos.
    ''' An error is passed on as an empty string, so a failed request goes through the same
    ''' processing path as an empty result.
    ''' </summary>
    Private Sub InetAdultVideos_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetAdultVideos.StateChanged
        Dim strResultSet As Object
        Dim data As String = ""
        Select Case e.state
            Case InetCtlsObjects.StateConstants.icError
                ProcessAdultVideos("")
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                ' GetChunk returns the reply in pieces of up to 1024. Reading stops at the first
                ' empty piece, which marks the end of the data.
                strResultSet = Me.InetAdultVideos.GetChunk(1024, 0)
                Do While Strings.Len(strResultSet) > 0
                    data = data & strResultSet
                    strResultSet = Me.InetAdultVideos.GetChunk(1024, 0)
                Loop
                ProcessAdultVideos(data)
        End Select
    End Sub

    ''' <summary>
    ''' Collects the favourites reply requested by LoadChannels and hands it to ProcessChannels. On
    ''' error, an empty string goes through the same path.
    ''' </summary>
    Private Sub inetFavs_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles inetFavs.StateChanged
        Dim strResultSet As Object
        Dim data As String = ""
        Select Case e.state
            Case InetCtlsObjects.StateConstants.icError
                ProcessChannels("")
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                strResultSet = Me.inetFavs.GetChunk(1024, 0)
                Do While Strings.Len(strResultSet) > 0
                    data = data & strResultSet
                    strResultSet = Me.inetFavs.GetChunk(1024, 0)
                Loop
                ' The "<LOG OUT>" marker means the account is in use elsewhere, so the user is
                ' told and the application is asked to exit.
                If InStr(data, "<LOG OUT>") > 0 Then
                    MsgBox("You are logged in on another computer, Press Ok to exit")
                    Application.Exit()
                End If
                ProcessChannels(data)
        End Select
    End Sub

    Private Sub TabControl1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.Click
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' The warning is shown at most once per session. After it is accepted,
        ' DisplayedAdultWarning stays True and later tab switches skip it.
        If Not DisplayedAdultWarning Then
            If e.TabPage.Tag = "adultvideo" Then
                Dim a As New frmAdultWarning
                a.TopMost = Me.TopMost
                a.ShowDialog()
                If a.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    ' Cancelling the warning cancels the tab change, so the previous tab stays
                    ' selected.
                    e.Cancel = True
                Else
                    DisplayedAdultWarning = True
                    TabControl1_Click(sender, e)
                End If
                a.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the channel-types reply, which LoadChannels triggers when the language list is
    ''' empty. On completion the data goes to ProcessChannelTypes. If startup is still pending
    ''' (NextAction = "load"), the rest of the startup sequence runs here.
    ''' </summary>
    Private Sub inetChannelTypes_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles inetChannelTypes.StateChanged
        Dim strResultSet As Object
        Dim data As String = ""
        Select Case e.state
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                strResultSet = Me.inetChannelTypes.GetChunk(1024, 0)
                Do While Strings.Len(strResultSet) > 0
                    data = data & strResultSet
                    strResultSet = Me.inetChannelTypes.GetChunk(1024, 0)
                Loop
                ProcessChannelTypes(data)
                If NextAction = "load" Then
                    ' NextAction is cleared first so a later channel-types reply does not rerun
                    ' the startup sequence.
                    NextAction = ""
                    LoadRadio(False)
                    LoadFeaturedArtists("")
                    ' FinalizeStartup runs after radio and featured artists are requested. A
                    ' shared playlist passed in at startup is loaded only after that.
                    FinalizeStartup(sender)
                    If PlayListToStart.Length > 0 Then LoadSharedPlayList(PlayListToStart)
                End If
            Case InetCtlsObjects.StateConstants.icError
                ' On failure the startup marker is also cleared and a hint is put in both lists.
                ' Startup is still finalised, so the form is not left half set up.
                NextAction = ""
                Me.TVView.Items.Add("Check connection and press 'Search'")
                Me.RadioView.Items.Add("Check Connection and press 'Search'")
                FinalizeStartup(tmpe)
                isChannelTypesBusy = False
        End Select
    End Sub

    Private Sub NextAdultVideoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextAdultVideoButton.Click
        FirstSearch = False
        ' Moves one block of 100 forward. Clearing FirstSearch keeps the search from resetting the
        ' offset.
        Me.BlockStartAdultVideo = Me.BlockStartAdultVideo + 100
        VideoSearchButton.PerformClick()
    End Sub

    Private Sub NextAdultVideoButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextAdultVideoButton.MouseDown
        Me.NextAdultVideoButton.ImageIndex = 1
    End Sub

    Private Sub NextAdultVideoButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextAdultVideoButton.MouseUp
        Me.NextAdultVideoButton.ImageIndex = 0
    End Sub

    Private Sub PrevAdultVideoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevAdultVideoButton.Click
        FirstSearch = False
        ' Moves one block back, clamped at zero, so pressing Previous on the first block reloads
        ' block one.
        Me.BlockStartAdultVideo = Me.BlockStartAdultVideo - 100
        If Me.BlockStartAdultVideo < 0 Then Me.BlockStartAdultVideo = 0
        VideoSearchButton.PerformClick()
    End Sub

    Private Sub PrevAdultVideoButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevAdultVideoButton.MouseDown
        Me.PrevAdultVideoButton.ImageIndex = 1
    End Sub

    Private Sub PrevAdultVideoButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevAdultVideoButton.MouseUp
        Me.PrevAdultVideoButton.ImageIndex = 0
    End Sub

    Private Sub PlayAdultVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayAdultVideo.Click
        ' Playback is skipped when the adult video list is empty.
        If Me.AdultVideoView.Items.Count = 0 Then Return
        StartChannel()
    End Sub

    Private Sub PlayAdultVideo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayAdultVideo.MouseDown
        Me.PlayAdultVideo.ImageIndex = 1
    End Sub

    Private Sub PlayAdultVideo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayAdultVideo.MouseUp
        Me.PlayAdultVideo.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Artists filed under digits are requested with the range "[0-9]" instead of a single letter.
    ''' </summary>
    Private Sub vlinkNo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkNo.LinkClicked
        LoadVideoCodeArtists("[0-9]")
    End Sub

#Region " Textbox validation "

    ''' <summary>
    ''' Same block jump for the favourites pages. A typed block n sets blockstartFav to 100 × (n −
    ''' 1), and FavouritesSearchButton runs the search; LoadChannels then sends that offset as
    ''' "&amp;start=".
    ''' </summary>
    Private Sub MyCurrentChannelBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyCurrentChannelBlock.KeyPress
        Select Case e.KeyChar
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", Chr(Keys.Back)
            Case Chr(Keys.Enter)
                If MyCurrentChannelBlock.TextLength = 0 Then
                    MyCurrentChannelBlock.Text = CStr((Me.blockstartFav / 100) + 1)
                Else
                    If CLng(MyCurrentChannelBlock.Text) > CLng(Mid(MyChannelBlockLabel.Text, 4)) Then
                        MyCurrentChannelBlock.Text = Trim(Mid(MyChannelBlockLabel.Text, 4))
                    End If
                    If CLng(MyCurrentChannelBlock.Text) < 1 Then MyCurrentChannelBlock.Text = "1"
                    FirstSearch = False
                    blockstartFav = 100 * (CLng(MyCurrentChannelBlock.Text) - 1)
                    MyCurrentChannelBlock.Enabled = False
                    FavouritesSearchButton.PerformClick()
                    MyCurrentChannelBlock.Enabled = True
                End If
            Case Else
                e.Handled = True
        End Select
    End Sub

#End Region

    Private Sub vlinka_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinka.LinkClicked
        LoadVideoCodeArtists("a")
    End Sub

    Private Sub vlinkb_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkb.LinkClicked
        LoadVideoCodeArtists("b")
    End Sub

    Private Sub vlinkc_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkc.LinkClicked
        LoadVideoCodeArtists("c")
    End Sub

    Private Sub vlinkd_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkd.LinkClicked
        LoadVideoCodeArtists("d")
    End Sub

    Private Sub vlinke_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinke.LinkClicked
        LoadVideoCodeArtists("e")
    End Sub

    Private Sub vlinkf_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkf.LinkClicked
        LoadVideoCodeArtists("f")
    End Sub

    Private Sub vlinkg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkg.LinkClicked
        LoadVideoCodeArtists("g")
    End Sub

    Private Sub vlinkh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkh.LinkClicked
        LoadVideoCodeArtists("h")
    End Sub

    Private Sub vlinki_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinki.LinkClicked
        LoadVideoCodeArtists("i")
    End Sub

    Private Sub vlinkj_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkj.LinkClicked
        LoadVideoCodeArtists("j")
    End Sub

    Private Sub vlinkk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkk.LinkClicked
        LoadVideoCodeArtists("k")
    End Sub

    Private Sub vlinkl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkl.LinkClicked
        LoadVideoCodeArtists("l")
    End Sub

    Private Sub vlinkm_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkm.LinkClicked
        LoadVideoCodeArtists("m")
    End Sub

    Private Sub vlinkn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkn.LinkClicked
        LoadVideoCodeArtists("n")
    End Sub

    Private Sub vlinko_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinko.LinkClicked
        LoadVideoCodeArtists("o")
    End Sub

    Private Sub vlinkp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkp.LinkClicked
        LoadVideoCodeArtists("p")
    End Sub

    Private Sub vlinkq_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkq.LinkClicked
        LoadVideoCodeArtists("q")
    End Sub

    Private Sub vlinkr_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkr.LinkClicked
        LoadVideoCodeArtists("r")
    End Sub

    Private Sub vlinks_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinks.LinkClicked
        LoadVideoCodeArtists("s")
    End Sub

    Private Sub vlinkt_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkt.LinkClicked
        LoadVideoCodeArtists("t")
    End Sub

    Private Sub vlinku_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinku.LinkClicked
        LoadVideoCodeArtists("u")
    End Sub

    Private Sub vlinkv_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkv.LinkClicked
        LoadVideoCodeArtists("v")
    End Sub

    Private Sub vlinkw_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkw.LinkClicked
        LoadVideoCodeArtists("w")
    End Sub

    Private Sub vlinkx_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinkx.LinkClicked
        LoadVideoCodeArtists("x")
    End Sub

    Private Sub vlinky_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles vlinky.LinkClicked
        LoadVideoCodeArtists("y")
    End Sub

  ''' <summary>
  ''' Requests the user's favourite channels from the server asynchronously. The reply arrives in
  ''' inetFavs_StateChanged, which passes it to ProcessChannels. Channels is cut to a single element
  ''' before the request, so the old list is gone whether or not a new one arrives.
  ''' </summary>
  Friend Sub LoadChannels(Optional ByVal CheckConnection As Boolean = True)
    Dim index As Integer = 0
    ' Channel types are fetched first when the language list has not been filled yet.
    If ChannelLanguage.Items.Count = 0 Then LoadChannelTypes()
    ReDim Me.Channels(0)
    Dim x As Date
    Dim s As String
    Dim _UserId As String = UrlEncode(CurrentUser.UserID)
    Dim _UserPWd As String = UrlEncode(CurrentUser.UserPwd)
    If _UserId Is Nothing Then _UserId = ""
    If _UserPWd Is Nothing Then _UserPWd = ""
    Dim Temp As String = ""
    s = ""
    ' A filter typed in the favourites search box is sent URL-encoded as "&cn=".
    If Me.FavouritesSearchBox.Text.Length > 0 Then
      s = s & "&cn=" & UrlEncode(Me.FavouritesSearchBox.Text.ToString)
    End If

    ' FirstSearch True means a fresh search starting at offset 0. The flag is then set back to
    ' True, so only a caller that sets it False just before this call keeps its offset, and only
    ' for that one call.
    If FirstSearch Then blockstartFav = 0
    FirstSearch = True
    ' An offset of 0 is left out; for example, blockstartFav = 200 adds "&start=200".
    If blockstartFav > 0 Then
      s = s & "&start=" & CStr(blockstartFav)
    End If

    x = Now()
    ' Without both a user ID and a password, nothing is requested and the favourites list stays
    ' reset.
    If Len(_UserId) > 0 And Len(_UserPWd) > 0 Then
      Try
        inetFavs.Execute("http://www.sample" & URLInsert & "tv.example/mboxconnect/radiotvguide.php?ipc=" & IPC & "&mt=wm&id=" & _UserId & "&p=" & _UserPWd & "&mac=" & CurrentUser.MacAddress & s, "POST", "", "")
      Catch
        ' If Execute throws, ProcessChannels gets an empty string, the same as a failed reply.
        ProcessChannels("")
      End Try

    End If
  End Sub
#End Region
End Class
