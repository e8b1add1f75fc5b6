' Builds and shows the track list for the selected podcast, and handles the podcast pane's buttons
' and page box. ProcessPodCastTracks reads feed text, or skips it when given a path ending in
' ".tmd". It adds one entry to PodCastTrackArray for each item with a usable enclosure, then adds
' downloaded files from the podcast folder, and finally fills PodCastTrackView. PodCastTrackArray
' keeps a spare slot at its upper bound: a track is written there and kept by growing the array,
' so the kept entries are 0 to UBound-1. Each list item's Tag holds its array index, which the
' click and play handlers use to look up ChannelType and isLocal.
Imports System.IO

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects PodCastTrackArray to hold only its spare slot or earlier entries; new tracks go into
    ''' the slot at GetUpperBound(0) and are kept only when the array is grown by one.
    ''' </summary>
    Private Sub ProcessPodCastTracks(ByVal WebData As String)

        Dim Counter As Integer = 0

        Dim TrackChannelImage As String

        Dim TrackData As String
        Dim TrackName As String = ""
        Dim TrackURL As String = ""
        Dim TrackDescription As String = ""

        Dim PodCastFolder As String

        Dim LocalCopy As String
        Dim TrackExists As Boolean

        TrackDescription = ""
        PodCastFolder = ""
        LocalCopy = ""

        Dim OriginalPodCastFile As String = WebData

        ' A ".tmd" argument is a local path rather than feed text, so feed parsing is skipped and
        ' the folder is derived from the path further down.
        If WebData.EndsWith(".tmd") Then
        Else
            PodCastFolder = PodCastFolderExists(0, False, False, Me.InetPodCastTracks.URL.ToString)

            Dim lngCounter As Integer
            Dim TrackImage As String

            ' Without any "<item>" the feed adds nothing, but the local folder scan below still
            ' runs.
            If InStr(LCase(WebData), "<item>") > 0 Then
                TrackImage = ""
                If InStr(LCase(WebData), "<image>") > 0 Then
                    ' The channel picture URL is read once from the feed-level <image><url> and
                    ' later stored as AudioPicture on every track from this feed.
                    TrackData = Mid(WebData, InStr(LCase(WebData), "<image>") + 8, InStr(LCase(WebData), "</image>") - InStr(LCase(WebData), "<image>") - 7)
                    If InStr(LCase(TrackData), "<url>") > 0 Then
                        TrackImage = Mid(TrackData, InStr(LCase(TrackData), "<url>") + 5, InStr(LCase(TrackData), "</url>") - InStr(LCase(TrackData), "<url>") - 5)
                    End If
                End If

                ' Each pass cuts out the first item body and then drops everything through its
                ' "</item>" (7 characters), so WebData shrinks until no "<item>" is left.
                While Len(WebData) > 0

                    If InStr(LCase(WebData), "<item>") = 0 Then Exit While

                    TrackData = Mid(WebData, InStr(LCase(WebData), "<item>") + 7, InStr(LCase(WebData), "</item>") - InStr(LCase(WebData), "<item>") - 6)
                    WebData = Mid(WebData, InStr(LCase(WebData), "</item>") + 7)

                    ' The "<enclosure" test is case-sensitive, unlike the lowercase searches used
                    ' for the other tags.
                    If InStr(TrackData, "<enclosure") > 0 Then


                        ' Any exception while filling the slot, such as a missing tag, a URL
                        ' shorter than 3 characters or no selected podcast, drops this item; the
                        ' spare slot is simply overwritten by the next one.
                        Try

                            ' TrackExists here is only a skip flag, set when the URL's extension
                            ' is not one the players handle.
                            TrackExists = False

                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelName = FixWebQuotes(Mid(TrackData, InStr(LCase(TrackData), "<title>") + 7, InStr(LCase(TrackData), "</title>") _
                                                     - InStr(LCase(TrackData), "<title>") - 7))

                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelDescription = FixWebQuotes(Mid(TrackData, InStr(LCase(TrackData), "<description>") + 13, InStr(LCase(TrackData), "</description>") _
                                                     - InStr(LCase(TrackData), "<description>") - 13))

                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelAudioOnly = 1
                            ' ChannelID is the 1-based position, e.g. slot 0 gets ID 1; it becomes
                            ' the list item key later.
                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelID = PodCastTrackArray.GetUpperBound(0) + 1

                            TrackData = Mid(TrackData, InStr(LCase(TrackData), "<enclosure") + 10)

                            ' Cuts the enclosure tag off at the next "<", so the "video/" and url=
                            ' searches only see this tag's attributes.
                            TrackData = Mid(TrackData, 1, InStr(TrackData, "<"))

                            ' Turning single quotes into double quotes lets url='...' be parsed
                            ' the same way as url="...".
                            TrackData = Replace(TrackData, "'", Chr(34))

                            If InStr(TrackData, "video/") > 0 Then PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelAudioOnly = 0

                            ' The +5 skips the five characters of url and the opening quote; the
                            ' URL runs up to the next quote.
                            TrackData = Mid(TrackData, InStr(LCase(TrackData), "url=" & Chr(34)) + 5)
                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL = Trim(Mid(TrackData, 1, InStr(TrackData, Chr(34)) - 1))

                            ' The type comes from the last three characters of the URL: mp3 plays
                            ' as "wmv", the QuickTime extensions as "qt", and anything else is
                            ' left out.
                            Select Case LCase(PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL).Substring(Len(PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL) - 3)
                                Case "mp3" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "wmv"
                                Case "mp4", "mov", "m4a", "m4v" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "qt"
                                Case Else : TrackExists = True ' dont include
                            End Select

                            If Not TrackExists Then

                                If PodCastFolder.Length > 0 Then

                                    ' When a local copy is found, its path minus extension is used
                                    ' to look for any sibling file with an extension starting with
                                    ' "m"; the first match replaces the remote URL.
                                    LocalCopy = PodCastTrackExists(PodCastFolder, PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL)
                                    If LocalCopy.Length > 0 Then

                                        LocalCopy = Mid(LocalCopy, 1, LocalCopy.LastIndexOf("."))

                                        ' Directory is the text before the last backslash and the
                                        ' pattern is the rest plus ".m*", e.g. "C:\pod\ep1.x"
                                        ' gives folder "C:\pod" and pattern "ep1.m*"; no match
                                        ' makes files1(0) throw and the item is dropped.
                                        Dim files1() As String = System.IO.Directory.GetFiles(Mid(LocalCopy, 1, LocalCopy.LastIndexOf("\")), _
                                                            Mid(LocalCopy, LocalCopy.LastIndexOf("\") + 2) & ".m*", IO.SearchOption.TopDirectoryOnly)

                                        PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL = files1(0)
                                        PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).isLocal = True
                                        ' A downloaded QuickTime track changes from "qt" to "qtp",
                                        ' which the play handler starts directly instead of
                                        ' pressing the Save/Delete button.
                                        If PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "qt" Then
                                            PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "qtp"
                                        End If

                                    Else

                                        PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).isLocal = False

                                    End If
                                End If


                                ' The website link comes from the podcast currently selected in
                                ' PodCastView, whose Tag holds its PodCastArray index.
                                PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).LinkURL = PodCastArray(CLng(Me.PodCastView.SelectedItems(0).Tag.ToString)).LinkURL
                                PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).LinkURLDescription = "Website"

                                PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).AudioPicture = TrackImage

                                ' Growing the array keeps this slot and opens a fresh spare slot
                                ' for the next track.
                                ReDim Preserve PodCastTrackArray(PodCastTrackArray.GetUpperBound(0) + 1)


                            End If


                        Catch

                        End Try

                    End If
                End While


            End If
        End If

        ' In the ".tmd" case the folder is the given path without its extension.
        If PodCastFolder = "" Then
            If WebData.EndsWith(".tmd") Then
                PodCastFolder = Mid(WebData, 1, WebData.LastIndexOf("."))
            End If
        End If

        If PodCastFolder.Length > 0 Then

            ' Every "*.m*" file in the folder is a candidate, but only those with a same-named
            ' ".tma" file are listed.
            Dim files As String() = System.IO.Directory.GetFiles(PodCastFolder, "*.m*", IO.SearchOption.TopDirectoryOnly)

            For Each strFile As String In files
                TrackExists = False
                If File.Exists(Mid(strFile, 1, strFile.LastIndexOf(".")) & ".tma") Then 'Lets now process it

                    WebData = File.ReadAllText(Mid(strFile, 1, strFile.LastIndexOf(".")) & ".tma")
                    ' Tags are found with 0-based LastIndexOf and cut with 1-based Mid, hence the
                    ' +1 on the start: "<tracktitle>" is 12 characters, so the start is index+13
                    ' and the length is end-index minus start-index minus 12.
                    TrackName = Mid(WebData, WebData.LastIndexOf("<tracktitle>") + 13, WebData.LastIndexOf("</tracktitle>") - WebData.LastIndexOf("<tracktitle>") - 12)
                    TrackDescription = Mid(WebData, WebData.LastIndexOf("<trackdescription>") + 19, WebData.LastIndexOf("</trackdescription>") - WebData.LastIndexOf("<trackdescription>") - 18)
                    TrackURL = Mid(WebData, WebData.LastIndexOf("<trackurl>") + 11, WebData.LastIndexOf("</trackurl>") - WebData.LastIndexOf("<trackurl>") - 10)

                    ' Fields are written into the spare slot before the duplicate check; if the
                    ' file is skipped the slot is reused next time.
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelName = TrackName
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelDescription = TrackDescription
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelAudioOnly = 1
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelID = PodCastTrackArray.GetUpperBound(0) + 1
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL = strFile
                    Select Case LCase(PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL).Substring(Len(PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelURL) - 3)
                        Case "mp3" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "wmv"
                        ' For local files the extension decides audio versus video, and the type
                        ' is always "qtp" for QuickTime formats since the file is already on disk.
                        Case "mp4", "mov", "m4v" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "qtp" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelAudioOnly = 0
                        Case "m4a" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelType = "qtp" : PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).ChannelAudioOnly = 1
                        Case Else : TrackExists = True ' dont include
                    End Select

                Else
                    TrackExists = True

                End If

                ' Only kept entries (0 to UBound-1) are compared, ignoring case, so a file already
                ' matched to a feed item is not listed twice.
                For lngCounter = 0 To PodCastTrackArray.GetUpperBound(0) - 1
                    If PodCastTrackArray(lngCounter).ChannelURL.ToLower = strFile.ToLower Then
                        TrackExists = True
                        Exit For
                    End If
                Next

                If Not TrackExists Then

                    'Lets add the file to the array
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).isLocal = True

                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).LinkURL = ""
                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).LinkURLDescription = ""

                    PodCastTrackArray(PodCastTrackArray.GetUpperBound(0)).AudioPicture = ""

                    ReDim Preserve PodCastTrackArray(PodCastTrackArray.GetUpperBound(0) + 1)

                End If
            Next

        End If

        ' An upper bound of 0 means nothing was kept, so a placeholder entry with ID 0 is kept
        ' instead and the list is never empty.
        If PodCastTrackArray.GetUpperBound(0) = 0 Then
            PodCastTrackArray(0).ChannelName = "Currently no podcasts available"
            PodCastTrackArray(0).LinkURL = ""
            PodCastTrackArray(0).LinkURLDescription = ""
            PodCastTrackArray(0).ChannelURL = ""
            PodCastTrackArray(0).ChannelAudioOnly = 0
            PodCastTrackArray(0).ChannelDescription = ""
            PodCastTrackArray(0).DefaultChannel = 1

            PodCastTrackArray(0).ChannelID = 0

            ReDim Preserve PodCastTrackArray(PodCastTrackArray.GetUpperBound(0) + 1)

        End If

        ' Clearing the flag lets PodCastView_Click handle clicks again.
        Me.isPodCastTrackBusy = False

        For Counter = 0 To PodCastTrackArray.GetUpperBound(0) - 1
            Try
                ' The image index is ChannelAudioOnly, 0 for video and 1 for audio; the item is
                ' keyed by ChannelID so it can be looked up by key below.
                PodCastTrackView.Items.Add(PodCastTrackArray(Counter).ChannelID.ToString, PodCastTrackArray(Counter).ChannelName, CInt(PodCastTrackArray(Counter).ChannelAudioOnly))
                ' Tag keeps the array index that the click and play handlers use to reach this
                ' track.
                PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).Tag = Counter
                PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).ToolTipText = PodCastTrackArray(Counter).ChannelName

                If PodCastTrackArray(Counter).ChannelDescription.Length > 0 Then
                    PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).ToolTipText &= vbCrLf & PodCastTrackArray(Counter).ChannelDescription
                End If

                'Highlight Bold downloaded items
                If PodCastTrackArray(Counter).isLocal Then
                    PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).Font = New Drawing.Font(PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).Font, FontStyle.Bold)
                    ' A ".new" file beside a downloaded track marks it as unplayed: image 0
                    ' (video) becomes 6, and any other index becomes 5.
                    If File.Exists(Mid(PodCastTrackArray(Counter).ChannelURL, 1, PodCastTrackArray(Counter).ChannelURL.LastIndexOf(".")) & ".new") Then
                        If PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).ImageIndex = 0 Then
                            PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).ImageIndex = 6
                        Else
                            PodCastTrackView.Items(PodCastTrackArray(Counter).ChannelID.ToString).ImageIndex = 5
                        End If
                    End If
                End If
            Catch

            End Try

        Next

        System.Windows.Forms.Cursor.Current = Cursors.Default
        PodCastTrackProgressBar.Visible = False
        PodCastTrackProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Blocks

        ' The first item is selected and the Share, Comment, Rate and Website labels are greyed
        ' for local or "qt" tracks, as in PodCastTrackView_Click.
        If PodCastTrackView.Items.Count > 0 Then
            PodCastTrackView.Items(0).Selected = True
            If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).isLocal Then

                ShareTrackLabel.ForeColor = Color.LightGray
                CommentTrackLabel.ForeColor = Color.LightGray
                RateTrackLabel.ForeColor = Color.LightGray
                WebSiteLabel.ForeColor = Color.LightGray

            ElseIf PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag.ToString).ChannelType = "qt" Then

                ShareTrackLabel.ForeColor = Color.LightGray
                CommentTrackLabel.ForeColor = Color.LightGray
                RateTrackLabel.ForeColor = Color.LightGray
                WebSiteLabel.ForeColor = Color.LightGray

            Else

                ShareTrackLabel.ForeColor = Color.White
                CommentTrackLabel.ForeColor = Color.White
                RateTrackLabel.ForeColor = Color.White
                WebSiteLabel.ForeColor = Color.White
            End If
        End If

        SubscribePodCastButton.Enabled = True
        DeletePodCastButton.Enabled = True
        PlayPodCastButton.Enabled = True

    End Sub

    Private Sub PodCastView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastView.Click

        ' While the track list is being built the flag stays set, so clicks are ignored until
        ' ProcessPodCastTracks clears it.
        If isPodCastTrackBusy Then Exit Sub
        If Me.PodCastView.Items.Count = 0 Then Exit Sub

        If Me.PodCastView.SelectedItems.Count = 0 Then Exit Sub

        ' The button label shows the opposite of the podcast's current subscription state.
        If PodCastArray(Val(Me.PodCastView.SelectedItems(0).Tag.ToString)).SubScribed Then
            SubscribePodCastButton.Text = "&Unsubscribe"
        Else
            SubscribePodCastButton.Text = "&Subscribe"
        End If

        LoadPodCastTracks()

    End Sub


    Private Sub PodCastView_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles PodCastView.ItemMouseHover
        ' Restarting the timer on every hover makes its tick count from the latest item hovered,
        ' which is stored for the tick to use.
        MouseHoverTimer.Stop()
        CurrentHoverItem = e.Item
        MouseHoverTimer.Start()
    End Sub

    Private Sub PlayPodCastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayPodCastButton.Click

        If Me.PodCastTrackView.Items.Count = 0 Then Exit Sub

        If Me.PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub

        ' The selection is read through mainmod.frmCSWindow; types other than the three below,
        ' such as the placeholder's empty type, do nothing.
        Select Case PodCastTrackArray(mainmod.frmCSWindow.PodCastTrackView.SelectedItems(0).Tag.ToString).ChannelType

            Case "qt"

                ' A remote "qt" track is not played directly; this presses DeletePodCastButton,
                ' which PodCastTrackView_Click labels "&Save" for tracks that are not local.
                DeletePodCastButton.PerformClick()

            Case "wmv"

                Call TvModule.StartChannel()

            Case "qtp" 'QuicktimePlayer

                ' "qtp" tracks need QuickTime, which TvModule.QTI reports; otherwise the user is
                ' told to install it.
                If TvModule.QTI Then
                    Call TvModule.StartChannel()
                Else

                    MsgBox("To Play this podcast you need to install QuickTime" & vbCrLf & _
                           "You can find QuickTime on www.quicktime.com")
                End If

        End Select


    End Sub

    Private Sub PlayPodCastButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayPodCastButton.MouseDown
        ' Shows the pressed image while the mouse button is down; MouseUp restores image 0.
        Me.PlayPodCastButton.ImageIndex = 1
    End Sub

    Private Sub PlayPodCastButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayPodCastButton.MouseUp
        Me.PlayPodCastButton.ImageIndex = 0
    End Sub

    Private Sub NextPodCastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextPodCastButton.Click

        ' A changed search text starts paging again from result 0; otherwise the window moves
        ' forward 100 results.
        If CurrentPodCastQuery <> PodcastSearchBox.Text Then
            CurrentPodCastQuery = PodcastSearchBox.Text
            BlockStartPodCast = 0
        Else
            BlockStartPodCast = BlockStartPodCast + 100
        End If

        ' The page shown is start/100 + 1, e.g. a start of 200 shows page 3.
        MyCurrentPodCastBlock.Text = (BlockStartPodCast / 100) + 1

        FirstSearch = False
        LoadPodCasts()

    End Sub


    Private Sub MyCurrentPodCastBlock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyCurrentPodCastBlock.KeyPress
        ' Only digits, backspace and Enter reach the box; every other key is marked handled and
        ' dropped.
        Select Case e.KeyChar
            Case "0" To "9" 'Number
            Case vbBack 'allow backspace
            Case vbCr ' ENTER Pressed

                ' A new search text resets the start, but it is replaced from the typed page
                ' number below.
                If CurrentPodCastQuery <> PodcastSearchBox.Text Then
                    CurrentPodCastQuery = PodcastSearchBox.Text
                    BlockStartPodCast = 1
                End If

                'Check row number
                If MyCurrentPodCastBlock.TextLength = 0 Then MyCurrentPodCastBlock.Text = (BlockStartPodCast / 100) + 1
                ' The highest page is read from the label's text from the fourth character on,
                ' e.g. a label "of 12" gives 12, and larger entries are clamped to it.
                If CLng(MyCurrentPodCastBlock.Text) > CLng(Mid(MyCurrentPodCastBlockLabel.Text, 4)) Then MyCurrentPodCastBlock.Text = Trim(Mid(MyCurrentPodCastBlockLabel.Text, 4))
                ' An empty box was refilled from BlockStartPodCast above; a start of 1 gives
                ' "1.01", which CLng reads as page 1.
                If CLng(MyCurrentPodCastBlock.Text) < 1 Then MyCurrentPodCastBlock.Text = 1

                ' Page n starts at result 100 * (n - 1), e.g. page 3 starts at 200.
                FirstSearch = False
                BlockStartPodCast = 100 * (CLng(MyCurrentPodCastBlock.Text) - 1)
                ' The box is disabled while LoadPodCasts runs and enabled again once it returns.
                MyCurrentPodCastBlock.Enabled = False
                Me.LoadPodCasts()
                MyCurrentPodCastBlock.Enabled = True


            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub MyCurrentPodCastBlock_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyCurrentPodCastBlock.TextChanged

    End Sub

    Private Sub NextPodCastButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextPodCastButton.MouseDown
        Me.NextPodCastButton.ImageIndex = 1
    End Sub

    Private Sub NextPodCastButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NextPodCastButton.MouseUp
        Me.NextPodCastButton.ImageIndex = 0
    End Sub

    Private Sub PrevPodCastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevPodCastButton.Click

        ' Same as the Next button, but stepping back 100 results.
        If CurrentPodCastQuery <> PodcastSearchBox.Text Then
            CurrentPodCastQuery = PodcastSearchBox.Text
            BlockStartPodCast = 0
        Else
            BlockStartPodCast = BlockStartPodCast - 100
        End If

        ' Going back from the first page is clamped, e.g. 0 - 100 becomes 0 and page 1 is shown.
        If BlockStartPodCast < 0 Then BlockStartPodCast = 0

        MyCurrentPodCastBlock.Text = (BlockStartPodCast / 100) + 1
        FirstSearch = False
        LoadPodCasts()

    End Sub

    Private Sub PrevPodCastButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevPodCastButton.MouseDown
        Me.PrevPodCastButton.ImageIndex = 1
    End Sub

    Private Sub PrevPodCastButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PrevPodCastButton.MouseUp
        Me.PrevPodCastButton.ImageIndex = 0
    End Sub

    Private Sub PodCastTrackView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.Click

        If PodCastTrackView.Items.Count > 0 Then
            If PodCastTrackView.SelectedItems.Count > 0 Then
                ' Local tracks and remote "qt" tracks have the Share, Comment, Rate and Website
                ' labels greyed; all others show them in white.
                If PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag).isLocal Then
                    ShareTrackLabel.ForeColor = Color.LightGray
                    CommentTrackLabel.ForeColor = Color.LightGray
                    RateTrackLabel.ForeColor = Color.LightGray
                    WebSiteLabel.ForeColor = Color.LightGray
                ElseIf PodCastTrackArray(PodCastTrackView.SelectedItems(0).Tag.ToString).ChannelType = "qt" Then
                    ShareTrackLabel.ForeColor = Color.LightGray
                    CommentTrackLabel.ForeColor = Color.LightGray
                    RateTrackLabel.ForeColor = Color.LightGray
                    WebSiteLabel.ForeColor = Color.LightGray
                Else
                    ShareTrackLabel.ForeColor = Color.White
                    CommentTrackLabel.ForeColor = Color.White
                    RateTrackLabel.ForeColor = Color.White
                    WebSiteLabel.ForeColor = Color.White
                End If
            End If

        End If

        If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
        ' Play is disabled only for remote "qt" tracks; for other types the button keeps its
        ' current state.
        Select Case PodCastTrackArray(mainmod.frmCSWindow.PodCastTrackView.SelectedItems(0).Tag.ToString).ChannelType

            Case "qt"

                PlayPodCastButton.Enabled = False

            Case "wmv"
                PlayPodCastButton.Enabled = True

            Case "qtp" 'QuicktimePlayer
                PlayPodCastButton.Enabled = True


        End Select


        ' Tracks not yet on disk offer Save, and downloaded ones offer Delete, which also decides
        ' what the Play button does for "qt" tracks.
        If Not PodCastTrackArray(mainmod.frmCSWindow.PodCastTrackView.SelectedItems(0).Tag.ToString).isLocal Then
            DeletePodCastButton.Text = "&Save"
        Else
            DeletePodCastButton.Text = "&Delete"
        End If


    End Sub

End Class
