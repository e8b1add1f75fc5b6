' Runs the podcast and featured lists on the form: column sizing, hover tooltips, saving and
' deleting podcast tracks, and subscriptions. Each saved podcast is a .tmd settings file under
' saved_podcasts beside the executable, holding bare tags such as <podcasturl> and <subscribe>,
' plus a folder of the same name holding one .tma file per saved track. Subscription checks run as
' a chain. SubscribeTimer resets SubScribersChecked and calls CheckNextSubscriberPodcast, which
' requests one unchecked subscribed feed. The iNetSubscribedPodCasts StateChanged handler then
' starts a single download, or marks the feed checked and calls back, until no feed is left and
' the timer restarts.
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports WMPLib
Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

#Region " TCS Tab Object Events and Functions "

    ''' <summary>
    ''' A local track plays at once. For a remote track, DeletePodCastButton serves as the save
    ''' button because its caption is not "&amp;Delete" in that state. The user chooses between save
    ''' and play only when both buttons are enabled. Otherwise the only offer is to save.
    ''' </summary>
    Private Sub PodCastTrackView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.DoubleClick

        ' The selected item's Tag holds the key into PodCastTrackArray.
        If PodCastTrackArray(mainmod.frmCSWindow.PodCastTrackView.SelectedItems(0).Tag.ToString()).isLocal Then
            PlayPodCastButton.PerformClick()
        Else
            If PlayPodCastButton.Enabled And DeletePodCastButton.Enabled Then
                With frmPodcastOption
                    .TopMost = TopMost
                    .ShowDialog()
                    ' WhatToDo is read after ShowDialog returns and before Dispose, while the
                    ' form's fields are still readable.
                    If .WhatToDo = "save" Then
                        DeletePodCastButton.PerformClick()
                    ElseIf .WhatToDo = "play" Then
                        PlayPodCastButton.PerformClick()
                    End If
                    .Dispose()
                End With
            Else
                ' With play unavailable, answering Yes starts the save through the same button.
                If MsgBox("This podcast is too large to stream, Please Save first", MsgBoxStyle.SystemModal + MsgBoxStyle.YesNo, "ValneNia") = MsgBoxResult.Yes Then
                    DeletePodCastButton.PerformClick()
                End If
            End If
        End If

    End Sub
    Private Sub PodCastTrackView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PodCastTrackView.DragDrop

    End Sub

    Private Sub PodCastTrackView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PodCastTrackView.DragEnter

    End Sub

    Private Sub PodCastTrackView_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.DragLeave

    End Sub

    Private Sub PodCastTrackView_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles PodCastTrackView.DragOver

    End Sub

    ''' <summary>
    ''' The timer is restarted on each hover, so the tooltip appears only after the pointer has
    ''' rested on one item for a full timer interval.
    ''' </summary>
    Private Sub PodCastTrackView_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles PodCastTrackView.ItemMouseHover

        MouseHoverTimer.Stop()
        CurrentHoverItem = e.Item
        MouseHoverTimer.Start()
    End Sub

    ''' <summary>
    ''' Clearing CurrentHoverItem makes a pending MouseHoverTimer tick show nothing.
    ''' </summary>
    Private Sub PodCastTrackView_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.Leave
        CurrentHoverItem = Nothing
    End Sub

    Private Sub PodCastTrackView_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.MouseLeave
        CurrentHoverItem = Nothing
    End Sub

    ''' <summary>
    ''' Any movement cancels a pending hover. The first move after the tooltip is shown is skipped,
    ''' because MouseHoverTimer_Tick sets SkipMouseMove just before Show, so the new tooltip is not
    ''' hidden at once.
    ''' </summary>
    Private Sub PodCastTrackView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PodCastTrackView.MouseMove
        CurrentHoverItem = Nothing
        If SkipMouseMove Then
            SkipMouseMove = False
            Exit Sub
        End If
        frmToolTipText.Hide()

    End Sub

    Private Sub PodCastView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastView.SizeChanged

        ' The single column follows the list width less 20 pixels, and the progress bar follows it
        ' less 7.
        PodCastView.Columns(0).Width = PodCastView.Width - 20
        PodCastProgressBar.Width = PodCastView.Width - 7
    End Sub

    Private Sub PodCastTrackView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastTrackView.SizeChanged

        PodCastTrackView.Columns(0).Width = PodCastTrackView.Width - 20
        PodCastTrackProgressBar.Width = PodCastTrackView.Width - 7
    End Sub

    Private Sub VideoCodeArtistView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoCodeArtistView.SizeChanged

        VideoCodeArtistView.Columns(0).Width = VideoCodeArtistView.Width - 20
    End Sub

    Private Sub VideoCodeSongView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoCodeSongView.SizeChanged

        VideoCodeSongView.Columns(0).Width = VideoCodeSongView.Width - 20
    End Sub

    Private Sub FeaturedArtistView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeaturedArtistView.SizeChanged

        FeaturedArtistView.Columns(0).Width = FeaturedArtistView.Width - 20
    End Sub

    Private Sub FeaturedSongView_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeaturedSongView.SizeChanged
        FeaturedSongView.Columns(0).Width = FeaturedSongView.Width - 20
    End Sub

    ''' <summary>
    ''' Reads every .tma file in the folder and returns the path of the first one whose
    ''' &lt;trackurl&gt; text equals the given URL, ignoring case. Returns "" when the folder is
    ''' missing or nothing matches.
    ''' </summary>
    Friend Function PodCastTrackExists(ByVal PodCastFolder As String, ByVal PodCastTrackURL As String) As String
        Dim PodCastList() As String
        Dim nextfile As String
        Dim tFileData As String
        Dim tURL As String
        PodCastTrackExists = ""
        If Not Directory.Exists(PodCastFolder) Then
            Exit Function

        End If
        PodCastList = Directory.GetFiles(PodCastFolder, "*.tma")
        For Each nextfile In PodCastList
            tFileData = File.ReadAllText(nextfile)

            ' LastIndexOf is 0-based and Mid is 1-based, and "<trackurl>" is 10 characters long.
            ' For "<trackurl>abc</trackurl>" the open index is 0 and the close index is 13. That
            ' gives start 11, which is the "a", and length 13-0-10=3, which is "abc". The last tag
            ' pair in the file is the one used.
            tURL = Mid(tFileData, tFileData.LastIndexOf("<trackurl>") + 11, tFileData.LastIndexOf("</trackurl>") - tFileData.LastIndexOf("<trackurl>") - 10)
            If tURL.ToLower = PodCastTrackURL.ToLower Then
                PodCastTrackExists = nextfile
                Exit For
            End If
        Next

    End Function

    ''' <summary>
    ''' Returns a podcast's folder path, which is its .tmd path without the extension, or "" when
    ''' none is found and Create is False. SubScribe flips an existing
    ''' &lt;subscribe&gt;no&lt;/subscribe&gt; to yes. A PodCastID of 0 takes the lowercased PFolder
    ''' as the URL instead of PodCastArray.
    ''' </summary>
    Friend Function PodCastFolderExists(ByVal PodCastID As Long, ByVal SubScribe As Boolean, ByVal Create As Boolean, Optional ByVal PFolder As String = "") As String

        ' The base folder is created first so that GetFiles below cannot fail on a missing
        ' directory.
        If Not Directory.Exists(Application.StartupPath & "\saved_podcasts") Then
            Directory.CreateDirectory(Application.StartupPath & "\saved_podcasts")
        End If
        Dim PodCastList() As String
        Dim nextfile As String
        Dim tFileData As String
        Dim tURL As String
        Dim tFileName As String
        Dim tPodCastURL As String
        PodCastList = Directory.GetFiles(Application.StartupPath & "\saved_podcasts", "*.tmd")
        PodCastFolderExists = ""
        If PodCastID = 0 Then
            tPodCastURL = PFolder.ToLower
        Else
            tPodCastURL = PodCastArray(PodCastID).ChannelURL.ToLower
        End If

        'check to see if we already have the podcast
        If tPodCastURL.EndsWith(".tmd") Then
            'so no need to go through the list of podcasts
            If SubScribe Then
                ' Here the "URL" is already a local .tmd path, as SubscribePodCastButton_Click
                ' sets ChannelURL to LocalSettingsFile on unsubscribe. The file is therefore
                ' edited directly, with no search.
                tFileData = File.ReadAllText(tPodCastURL)
                tFileData = Replace(tFileData, "<subscribe>no</subscribe>", "<subscribe>yes</subscribe>")
                File.WriteAllText(tPodCastURL, tFileData)
            End If

            ' For "c:\app\saved_podcasts\tmpx.tmd" the 0-based index of the last dot is also the
            ' count of characters before it, so Mid returns "c:\app\saved_podcasts\tmpx". The
            ' result is lowercase, because tPodCastURL was lowercased.
            PodCastFolderExists = Mid(tPodCastURL, 1, tPodCastURL.LastIndexOf("."))

            ' A check is pulled forward only when the timer is already running. Restarting it at
            ' 3000 ms makes a pass run about three seconds later, and SubscribeTimer_Tick then
            ' sets the 1800000 ms interval back.
            If SubscribeTimer.Enabled Then
                SubscribeTimer.Enabled = False
                SubscribeTimer.Interval = 3000
                SubscribeTimer.Start()
            End If
            Exit Function
        End If

        For Each nextfile In PodCastList
            tFileData = File.ReadAllText(nextfile)

            ' This uses the same offset arithmetic as PodCastTrackExists, for the 12-character
            ' "<podcasturl>" tag: +13 to start and -12 for the length.
            tURL = Mid(tFileData, tFileData.LastIndexOf("<podcasturl>") + 13, tFileData.LastIndexOf("</podcasturl>") - tFileData.LastIndexOf("<podcasturl>") - 12)
            ' tPodCastURL is already lowercase, so the match ignores case.
            If tURL.ToLower = tPodCastURL Then
                PodCastFolderExists = Mid(nextfile, 1, nextfile.LastIndexOf("."))
                If SubScribe Then File.WriteAllText(nextfile, Replace(tFileData, "<subscribe>no</subscribe>", "<subscribe>yes</subscribe>"))
                Exit Function
            End If
        Next

        If Create Then
            ' GetTempFileName supplies a name that is not already in the temp folder. For
            ' "...\Temp\tmpAB.tmp", Mid from LastIndexOf("\")+1 starts at the backslash itself,
            ' which gives "\tmpAB.tmp", and the second Mid gives "\tmpAB". That leading backslash
            ' is why the lines below append tFileName to "\saved_podcasts" with no separator.
            tFileName = My.Computer.FileSystem.GetTempFileName()
            tFileName = Mid(tFileName, tFileName.LastIndexOf("\") + 1)
            tFileName = Mid(tFileName, 1, tFileName.LastIndexOf("."))

            Directory.CreateDirectory(Application.StartupPath & "\saved_podcasts" & tFileName)
            PodCastFolderExists = Application.StartupPath & "\saved_podcasts" & tFileName
            ' The settings text is a run of bare tags with no root element. Values are inserted as
            ' they are, and the searches elsewhere depend on these exact tag spellings.
            tFileData = "<podcasttitle>" & PodCastArray(PodCastID).ChannelName & "</podcasttitle>"
            tFileData = tFileData & "<podcastdescription>" & PodCastArray(PodCastID).ChannelDescription & "</podcastdescription>"
            tFileData = tFileData & "<podcasturl>" & PodCastArray(PodCastID).ChannelURL & "</podcasturl>"
            tFileData = tFileData & "<podcastid>" & PodCastArray(PodCastID).ChannelID & "</podcastid>"
            If SubScribe Then
                tFileData = tFileData & "<subscribe>yes</subscribe>"
            Else
                tFileData = tFileData & "<subscribe>no</subscribe>"

            End If
            File.WriteAllText(Application.StartupPath & "\saved_podcasts" & tFileName & ".tmd", tFileData)

            If SubscribeTimer.Enabled Then
                SubscribeTimer.Enabled = False
                SubscribeTimer.Interval = 3000
                SubscribeTimer.Start()
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows image 1 while the button is held; MouseUp restores image 0.
    ''' </summary>
    Private Sub DeletePodCastButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeletePodCastButton.MouseDown
        DeletePodCastButton.ImageIndex = 1
    End Sub

    Private Sub DeletePodCastButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DeletePodCastButton.MouseUp
        DeletePodCastButton.ImageIndex = 0
    End Sub
    ''' <summary>
    ''' Returns True and tries to remove both the folder and its .tmd file when the podcast is not
    ''' subscribed and its folder has no .tma files. A subscribed podcast is always kept. A failed
    ''' delete is swallowed, still returns True, and is retried on a later call.
    ''' </summary>
    Private Function IsSavedPodCastFolderEmpty(ByVal DirToCheck As String) As Boolean
        IsSavedPodCastFolderEmpty = False
        Dim tfiletext As String
        Dim PodCastList() As String
        tfiletext = File.ReadAllText(DirToCheck & ".tmd")
        If tfiletext.Contains("<subscribe>yes</subscribe>") Then Exit Function

        PodCastList = Directory.GetFiles(DirToCheck, "*.tma", SearchOption.TopDirectoryOnly)
        If PodCastList.Length = 0 Then
            Try
                Directory.Delete(DirToCheck, True)
                File.Delete(DirToCheck & ".tmd")
            Catch ex As Exception
                'will try next time
            End Try

            IsSavedPodCastFolderEmpty = True
        End If
    End Function
    Private Sub SubscribePodCastButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubscribePodCastButton.MouseDown
        SubscribePodCastButton.ImageIndex = 1
    End Sub
    Private Sub SubscribePodCastButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SubscribePodCastButton.MouseUp
        SubscribePodCastButton.ImageIndex = 0
    End Sub
    Private Sub NextFeaturedArtistButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextFeaturedArtistButton.Click
        FirstSearch = False
        ' Featured artists are paged 100 at a time, and LoadFeaturedArtists loads the block that
        ' starts at this offset.
        BlockStartFeaturedArtist += 100
        LoadFeaturedArtists("")
    End Sub

    Private Sub PrevFeaturedArtistButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrevFeaturedArtistButton.Click
        FirstSearch = False
        BlockStartFeaturedArtist -= 100
        ' Paging back is clamped so the offset never goes below 0.
        If BlockStartFeaturedArtist < 0 Then BlockStartFeaturedArtist = 0
        LoadFeaturedArtists("")
    End Sub

    ''' <summary>
    ''' The caption selects the action. "&amp;Subscribe" confirms with the user, then finds or
    ''' creates the podcast's folder with subscribe set to yes and reloads the local list. Any other
    ''' caption unsubscribes through the podcast's settings file.
    ''' </summary>
    Private Sub SubscribePodCastButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubscribePodCastButton.Click
        Dim tfilepath As String
        Dim tFileData As String
        If PodCastView.SelectedItems.Count = 0 Then Exit Sub

        If SubscribePodCastButton.Text = "&Subscribe" Then
            With frmsubscribeconfirm
                .TopMost = TopMost
                .ShowDialog()

                If .DialogResult = Windows.Forms.DialogResult.OK Then
                    ' The Tag string converts implicitly to the Long PodCastID. Create is True, so
                    ' a folder and .tmd file are made if none exist.
                    PodCastFolderExists(PodCastView.SelectedItems(0).Tag.ToString(), True, True)
                    ProcessLocalPodCasts()
                End If
                .Dispose()
            End With

        Else
            If Not Directory.Exists(Application.StartupPath & "\saved_podcasts") Then
                Exit Sub
            End If

            ' A podcast with no local settings file, or whose file is gone, is left unchanged.
            If PodCastArray(PodCastView.SelectedItems(0).Tag.ToString()).LocalSettingsFile = "" Then
                Exit Sub
            End If
            tfilepath = PodCastArray(PodCastView.SelectedItems(0).Tag.ToString()).LocalSettingsFile

            If Not File.Exists(tfilepath) Then
                Exit Sub
            End If
            tFileData = File.ReadAllText(tfilepath)
            tFileData = Replace(tFileData, "<subscribe>yes</subscribe>", "<subscribe>no</subscribe>")

            File.WriteAllText(tfilepath, tFileData)

            ' An ImageIndex of -1 removes the subscribed icon from the item.
            PodCastView.SelectedItems(0).ImageIndex = -1
            PodCastView.Refresh()

            ' Pointing ChannelURL at the .tmd path makes later PodCastFolderExists calls take
            ' their direct .tmd branch.
            PodCastArray(PodCastView.SelectedItems(0).Tag.ToString()).ChannelURL = PodCastArray(PodCastView.SelectedItems(0).Tag.ToString()).LocalSettingsFile
            PodCastArray(PodCastView.SelectedItems(0).Tag.ToString()).SubScribed = False
            LoadPodCastTracks()
        End If
    End Sub

    ''' <summary>
    ''' With the "&amp;Delete" caption, the selected saved tracks and their .tma files are deleted.
    ''' With any other caption the button acts as Save and starts downloads for the selected tracks.
    ''' </summary>
    Private Sub DeletePodCastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeletePodCastButton.Click
        Dim i As Integer
        Dim tname As String
        Dim FoundInUse As Boolean
        Dim ex As Exception
        Dim frmFlash As frmSaveFlash
        Dim MaxSimultaneous As Integer
        Dim tPodCastFolder As String

        If DeletePodCastButton.Text = "&Delete" Then

            If PodCastTrackView.Items.Count = 0 Then Exit Sub
            If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
            ' "No Tracks Found" is a placeholder item, not a track.
            If PodCastTrackView.SelectedItems(0).Text = "No Tracks Found" Then Exit Sub
            If MsgBox("Are you sure you want to delete the selected items?", MsgBoxStyle.YesNo) = vbYes Then
                tname = ""
                For i = 0 To PodCastTrackView.SelectedItems.Count - 1
                    Try
                        ' For a local track, ChannelURL is the media file path. The .tma file is
                        ' found by replacing the last three characters, so "...\tmpx\ep1.mp3"
                        ' becomes "...\tmpx\ep1.tma".
                        tname = PodCastTrackArray(PodCastTrackView.SelectedItems(i).Tag.ToString()).ChannelURL
                        If File.Exists(tname) Then File.Delete(tname)
                        tname = Mid(tname, 1, Len(tname) - 3) & "tma"
                        If File.Exists(tname) Then File.Delete(tname)
                    Catch ex
                        ' One failed delete sets the flag, but the loop still goes on to the
                        ' remaining items.
                        FoundInUse = True
                    End Try

                Next
                ' The folder comes from the last tname handled. "...\saved_podcasts\tmpx\ep1.tma"
                ' cut at its last backslash gives "...\saved_podcasts\tmpx". If that folder was
                ' removed, the podcast list is rebuilt; otherwise only the track list reloads.
                If IsSavedPodCastFolderEmpty(Mid(tname, 1, tname.LastIndexOf("\"))) Then
                    ProcessLocalPodCasts()
                Else
                    LoadPodCastTracks()
                End If
                If FoundInUse Then MsgBox("This podcast is in use and cannot be removed at the moment")
            End If

        Else
            If PodCastTrackView.Items.Count = 0 Then Exit Sub
            If PodCastTrackView.SelectedItems.Count = 0 Then Exit Sub
            ' At most two downloads are started per click. A larger selection is cut to the first
            ' two after a message.
            MaxSimultaneous = 2
            If PodCastTrackView.SelectedItems.Count > MaxSimultaneous Then
                MsgBox("Only the first " & MaxSimultaneous & " will be saved")

            Else
                MaxSimultaneous = PodCastTrackView.SelectedItems.Count
            End If
            For i = 0 To MaxSimultaneous - 1
                ' The folder is found, or created unsubscribed, for the podcast selected in
                ' PodCastView. It is the same folder for every track in this loop.
                tPodCastFolder = PodCastFolderExists(PodCastView.SelectedItems(0).Tag.ToString(), False, True)
                ' A track already present in that folder, matched by URL, is reported and skipped
                ' rather than downloaded again.
                If PodCastTrackExists(tPodCastFolder, PodCastTrackArray(PodCastTrackView.SelectedItems(i).Tag.ToString()).ChannelURL) = "" Then
                    frmFlash = New frmSaveFlash
                    frmFlash.DownLoadTitle = PodCastTrackView.SelectedItems(i).Text
                    frmFlash.DownloadDescription = PodCastTrackArray(PodCastTrackView.SelectedItems(i).Tag.ToString()).ChannelDescription
                    frmFlash.Text = "Saving " & frmFlash.DownLoadTitle

                    frmFlash.DownloadURL = PodCastTrackArray(PodCastTrackView.SelectedItems(i).Tag.ToString()).ChannelURL
                    frmFlash.PodCastFolder = tPodCastFolder
                    frmFlash.IsPodCast = True
                    frmFlash.Opacity = 1
                    frmFlash.Show()
                    frmFlash.Timer1.Enabled = True
                Else
                    MsgBox(PodCastTrackView.SelectedItems(i).Text & " already exists")
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' The timer stays off while a pass runs, and CheckNextSubscriberPodcast turns it back on at
    ''' the end of the chain. The interval returns to 1800000 ms, which is 30 minutes, after a 3000
    ''' ms early start.
    ''' </summary>
    Private Sub SubscribeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubscribeTimer.Tick

        SubscribeTimer.Enabled = False
        If SubscribeTimer.Interval <> 1800000 Then SubscribeTimer.Interval = 1800000
        ' SubScribersChecked keeps its last slot empty. Entries 0 to UpperBound-1 are the feed
        ' URLs already checked in this pass, so ReDim to (0) means none have been checked.
        ReDim SubScribersChecked(0)
        CheckNextSubscriberPodcast()
    End Sub
    ''' <summary>
    ''' Starts the request for the first subscribed feed not yet checked in this pass, then returns.
    ''' Its result arrives in iNetSubscribedPodCasts_StateChanged, which calls back here. When no
    ''' .tmd file is left to check, the timer restarts. CurrentSubscribeURL and
    ''' CurrentSubscribeFolder hand the feed and its folder over to that handler.
    ''' </summary>
    Friend Sub CheckNextSubscriberPodcast()
        Dim PodCastList() As String
        Dim nextfile As String
        Dim tFileData As String
        Dim Found As Boolean
        Dim index As Integer

        If Not Directory.Exists(Application.StartupPath & "\saved_podcasts") Then
            GoTo RestartTimer
        End If
        PodCastList = Directory.GetFiles(Application.StartupPath & "\saved_podcasts", "*.tmd")
        Found = False

        For Each nextfile In PodCastList
            tFileData = File.ReadAllText(nextfile)
            If tFileData.Contains("<subscribe>yes</subscribe>") Then
                ' InStr is 1-based and "<podcasturl>" is 12 characters long. With the tag at
                ' position 1, Mid from 13 begins at the first character of the URL, and the next
                ' line cuts just before "</podcasturl>".
                CurrentSubscribeURL = Mid(tFileData, InStr(tFileData, "<podcasturl>") + 12)
                CurrentSubscribeURL = Mid(CurrentSubscribeURL, 1, InStr(CurrentSubscribeURL, "</podcasturl>") - 1)
                Found = False

                ' The loop stops at UpperBound-1 because the last slot is always the empty one.
                For index = 0 To SubScribersChecked.GetUpperBound(0) - 1
                    If LCase(SubScribersChecked(index)) = LCase(CurrentSubscribeURL) Then
                        Found = True
                        Exit For
                    End If
                Next
                If Not Found Then
                    ' The folder is the .tmd path without its extension, created here if it has
                    ' been removed.
                    CurrentSubscribeFolder = Mid(nextfile, 1, nextfile.LastIndexOf("."))
                    If Not Directory.Exists(CurrentSubscribeFolder) Then
                        Directory.CreateDirectory(CurrentSubscribeFolder)
                    End If
                    ' Execute returns before the feed arrives, so this method exits and the chain
                    ' continues in the StateChanged handler.
                    iNetSubscribedPodCasts.Execute(CurrentSubscribeURL, "", "", "")
                    Exit Sub
                End If
            End If

        Next
RestartTimer:
        SubscribeTimer.Start()
    End Sub
    ''' <summary>
    ''' Handles one subscribed feed's response. The full text is read, then its &lt;item&gt; blocks
    ''' are walked in order. The first item whose enclosure has an accepted type and is not yet
    ''' saved gets one download window, and the handler returns without marking the feed checked.
    ''' Otherwise the feed is marked checked and the next one is requested.
    ''' </summary>
    Private Sub iNetSubscribedPodCasts_StateChanged(ByVal sender As System.Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles iNetSubscribedPodCasts.StateChanged
        Dim tempstring As Object
        Dim strData As String = ""
        Dim it As String
        Dim tenclosure As String
        Dim ttitle As String
        Dim tdescription As String
        Dim tFound As String
        Dim tNoGood As Boolean
        Dim tflash As frmSaveFlash

        Select Case e.state
            Case InetCtlsObjects.StateConstants.icError
                ' A feed that fails is counted as checked for this pass, so the next one is tried.
                SubScribersChecked(SubScribersChecked.GetUpperBound(0)) = CurrentSubscribeURL
                ' Growing with Preserve keeps the URLs already checked and opens a new empty last
                ' slot.
                ReDim Preserve SubScribersChecked(SubScribersChecked.GetUpperBound(0) + 1)
                CheckNextSubscriberPodcast()
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                With iNetSubscribedPodCasts
                    ' The response is read 1024 characters at a time until an empty chunk comes
                    ' back.
                    tempstring = .GetChunk(1024, 0)
                    Do While Len(tempstring) > 0
                        strData = strData & tempstring
                        tempstring = .GetChunk(1024, 0)
                    Loop

                End With
                If InStr(LCase(strData), "<item>") > 0 Then
                    Do While Len(strData) > 0
                        If InStr(LCase(strData), "<item>") = 0 Then Exit Do
                        ' Tags are found in an LCase copy, which has the same length as the
                        ' original, so the positions index strData as it stands. The slice starts
                        ' 7 after "<item>" and runs to the position of "</item>". Title,
                        ' description and enclosure are then found inside it by their own tags.
                        it = Mid(strData, InStr(LCase(strData), "<item>") + 7, InStr(LCase(strData), "</item>") - (InStr(LCase(strData), "<item>") + 6))
                        ' "</item>" is 7 characters long, so strData resumes right after the
                        ' closing tag, and the loop ends when no "<item>" remains.
                        strData = Mid(strData, InStr(LCase(strData), "</item>") + 7)
                        If InStr(it, "<enclosure") > 0 Then
                            Try
                                tNoGood = False
                                ' For "<title>Ep</title>" the open position is 1 and the close
                                ' position is 10. That gives start 8 and length 10-1-7=2, which is
                                ' "Ep". A missing tag gives a bad Mid argument, and the Catch
                                ' below then skips the item.
                                ttitle = FixWebQuotes(Mid(it, InStr(LCase(it), "<title>") + 7, InStr(LCase(it), "</title>") - InStr(LCase(it), "<title>") - 7))
                                tdescription = FixWebQuotes(Mid(it, InStr(LCase(it), "<description>") + 13, InStr(LCase(it), "</description>") - InStr(LCase(it), "<description>") - 13))
                                ' The attribute text after "<enclosure" is kept up to the next
                                ' "<". Single quotes become double quotes, so url='a.mp3' and
                                ' url="a.mp3" both yield a.mp3 from the text between url=" and the
                                ' next quote.
                                it = Mid(it, InStr(LCase(it), "<enclosure") + 10)
                                it = Mid(it, 1, InStr(it, "<"))
                                it = Replace(it, "'", Chr(34))
                                it = Mid(it, InStr(LCase(it), "url=""") + 5)
                                tenclosure = Trim(Mid(it, 1, InStr(it, """") - 1))

                                ' The type is judged by the URL's last three characters, and only
                                ' mp3, mp4, mov, m4a and m4v are accepted. A URL shorter than
                                ' three characters throws in Substring, and the Catch skips it.
                                Select Case LCase(tenclosure).Substring(Len(tenclosure) - 3)
                                    Case "mp3"
                                    Case "mp4"
                                    Case "mov"
                                    Case "m4a"
                                    Case "m4v"
                                    Case Else
                                        tNoGood = True
                                End Select
                                If Not tNoGood Then
                                    'NOw check to see if we have it and if not then add it to the download thing

                                    tFound = PodCastTrackExists(CurrentSubscribeFolder, tenclosure)
                                    If tFound.Length = 0 Then
                                        'ok not found so download
                                        tflash = New frmSaveFlash
                                        tflash.DownLoadTitle = ttitle
                                        tflash.DownloadDescription = tdescription
                                        tflash.Text = "Subscriber Download: " & tflash.DownLoadTitle
                                        tflash.DownloadURL = tenclosure
                                        tflash.PodCastFolder = CurrentSubscribeFolder
                                        tflash.IsPodCast = True
                                        tflash.isSubscriber = True
                                        tflash.Opacity = 1
                                        tflash.Show()
                                        tflash.Timer1.Enabled = True
                                        ' Only one download is started per response. Returning
                                        ' here leaves the feed unmarked, so the chain does not
                                        ' continue from this handler.
                                        Exit Sub
                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    Loop
                End If
                ' This point is reached when the feed had no items, or no new acceptable
                ' enclosure. The feed is marked checked and the next one is requested.
                SubScribersChecked(SubScribersChecked.GetUpperBound(0)) = CurrentSubscribeURL
                ReDim Preserve SubScribersChecked(SubScribersChecked.GetUpperBound(0) + 1)
                CheckNextSubscriberPodcast()
        End Select
    End Sub
    Private Sub PodCastView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PodCastView.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Fires once per hover, because it disables itself. If the pointer is still on an item, the
    ''' tooltip form is placed 22 pixels below the cursor and sized to its label. SkipMouseMove is
    ''' set first so the next MouseMove does not hide the tooltip straight away.
    ''' </summary>
    Private Sub MouseHoverTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MouseHoverTimer.Tick
        MouseHoverTimer.Enabled = False

        If CurrentHoverItem IsNot Nothing Then
            With frmToolTipText
                .TopMost = TopMost
                .Label1.Text = CurrentHoverItem.ToolTipText

                .Top = Control.MousePosition.Y + 22
                .Left = Control.MousePosition.X
                .Size = .Label1.Size
                SkipMouseMove = True
                .Show()

            End With
        End If
        CurrentHoverItem = Nothing
    End Sub
    Private Sub PodCastView_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PodCastView.MouseLeave
        CurrentHoverItem = Nothing
    End Sub

    Private Sub PodCastView_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PodCastView.Leave
        CurrentHoverItem = Nothing
    End Sub

    Private Sub frmCS_MinimumSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MinimumSizeChanged

    End Sub
    Private Sub frmCS_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseHover

    End Sub


    ''' <summary>
    ''' This is the same hover cancellation as PodCastTrackView_MouseMove, and it shares
    ''' SkipMouseMove and the tooltip form with it.
    ''' </summary>
    Private Sub PodCastView_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PodCastView.MouseMove
        CurrentHoverItem = Nothing
        If SkipMouseMove Then
            SkipMouseMove = False
            Exit Sub
        End If
        frmToolTipText.Hide()

    End Sub

    Private Sub iNetSubscribedPodCasts_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iNetSubscribedPodCasts.Enter

    End Sub

    Private Sub inetBadLink_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles inetBadLink.Enter

    End Sub
    Private Sub inetBadLink_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inetBadLink.SizeChanged

    End Sub
    Private Sub inetBadLink_StateChanged(ByVal sender As System.Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles inetBadLink.StateChanged
        Dim tempstring As Object
        Dim strData As String = ""

        Select Case e.state
            Case InetCtlsObjects.StateConstants.icResponseCompleted
                With inetBadLink
                    tempstring = .GetChunk(1024, 0)
                    Do While Len(tempstring) > 0
                        strData = strData & tempstring
                        tempstring = .GetChunk(1024, 0)
                    Loop

                End With


        End Select
    End Sub
    Private Sub FeaturedBuyNowbutton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FeaturedBuyNowbutton.MouseDown
        FeaturedBuyNowbutton.ImageIndex = 1
    End Sub

    Private Sub FeaturedBuyNowbutton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FeaturedBuyNowbutton.MouseUp
        FeaturedBuyNowbutton.ImageIndex = 0
    End Sub

    Private Sub FeaturedBuyNowbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeaturedBuyNowbutton.Click
        ' Process.Start passes the address to the shell, which opens it with the default browser.
        Process.Start("http://www.featured-music.example/asp/default.asp?area=featured")
    End Sub

#End Region


End Class
