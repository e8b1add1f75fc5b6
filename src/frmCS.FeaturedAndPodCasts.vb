' Form code that fetches featured artists, featured songs and podcast listings from the hub site
' and shows them in list views. Each web request runs on an Inet control; its StateChanged handler
' joins the response chunks and passes the text, or an empty string on error, to the matching
' Process routine. For podcasts, LoadPodCasts builds the query and sets IsPodCastBusy.
' ProcessPodCasts parses delimited records into PodCastArray, fills PodCastView and the paging
' buttons, then calls ProcessLocalPodCasts to append channels saved on disk. Each list item's Tag
' is its PodCastArray index, which LoadPodCastTracks uses to find the channel URL for the track
' request.
Partial Public Class frmCS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the state changes of the featured artists webcall
    ''' </summary>
    Private Sub InetFeaturedArtist_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetFeaturedArtist.StateChanged

        Dim Webdata As String
        Dim Chunk
        Webdata = ""

        Select Case e.state

            ' On a failed request, processing still runs with an empty string so the routine's
            ' no-data path runs.
            Case InetCtlsObjects.StateConstants.icError 'error in web communication
                ProcessFeaturedArtists("")

            Case InetCtlsObjects.StateConstants.icResponseCompleted '+ 12:get data completed
                ' GetChunk is called until it returns an empty chunk, and each chunk is appended,
                ' so Webdata holds the whole response before it is parsed.
                Chunk = InetFeaturedArtist.GetChunk(1024, 0)  'set chunk size to your buffer size. 0 is a byte forth param here
                While Len(Chunk) > 0
                    Webdata = Webdata & Chunk
                    Chunk = InetFeaturedArtist.GetChunk(1024, 0)
                End While
                ProcessFeaturedArtists(Webdata)
                ' Featured songs are only requested after a completed artist response, not on
                ' error.
                LoadFeaturedSongs()
        End Select
    End Sub

    Private Sub InetFeaturedSongs_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles InetFeaturedSongs.Enter

    End Sub

    ''' <summary>
    ''' Handles the state changes of the featured songs webcall
    ''' </summary>
    Private Sub InetFeaturedSongs_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetFeaturedSongs.StateChanged

        Dim Webdata As String
        Dim Chunk
        Webdata = ""

        Select Case e.state

            Case InetCtlsObjects.StateConstants.icError 'error in web communication
                processFeaturedSongs("")

            Case InetCtlsObjects.StateConstants.icResponseCompleted '+ 12:get data completed
                Chunk = InetFeaturedSongs.GetChunk(1024, 0)  'set chunk size to your buffer size. 0 is a byte forth param here
                While Len(Chunk) > 0
                    Webdata = Webdata & Chunk
                    Chunk = InetFeaturedSongs.GetChunk(1024, 0)
                End While
                processFeaturedSongs(Webdata)

        End Select
    End Sub

    ''' <summary>
    ''' Code for the featured artist click event
    ''' </summary>
    Private Sub FeaturedArtistView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeaturedArtistView.Click
        ' HotTracking switches what a click does: while it is on, the click opens the hub site in
        ' the default browser instead of loading songs for the selected artist.
        If FeaturedArtistView.HotTracking Then
            System.Diagnostics.Process.Start("http://www.stream" & URLInsert & "hub.example")
        Else
            LoadFeaturedSongs()

        End If
    End Sub
    Private Sub FeaturedArtistView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeaturedArtistView.SelectedIndexChanged

    End Sub

    Private Sub VideoCodeSongView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoCodeSongView.SelectedIndexChanged

    End Sub

    Private Sub FeaturedSongView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeaturedSongView.Click

        If FeaturedSongView.HotTracking Then
            System.Diagnostics.Process.Start("http://www.stream" & URLInsert & "hub.example")
        End If

    End Sub
    Private Sub FeaturedSongView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FeaturedSongView.DoubleClick
        ' A double-click goes through the play button, so it gets the same empty-list check before
        ' StartChannel runs.
        PlayFeaturedArtistButton.PerformClick()
    End Sub
    Private Sub FeaturedSongView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeaturedSongView.SelectedIndexChanged

    End Sub
    Private Sub PlayFeaturedArtistButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayFeaturedArtistButton.Click

        If FeaturedSongView.Items.Count = 0 Then
            Exit Sub
        End If


        StartChannel()

    End Sub

    Private Sub PlayFeaturedArtistButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayFeaturedArtistButton.MouseDown

        ' ImageIndex 1 gives a pressed look while the mouse is held down. MouseUp puts back image
        ' 0.
        PlayFeaturedArtistButton.ImageIndex = 1
    End Sub

    Private Sub PlayFeaturedArtistButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PlayFeaturedArtistButton.MouseUp
        PlayFeaturedArtistButton.ImageIndex = 0
    End Sub


    Private Sub LoadPodCasts()

        Dim i As Integer = 0
        ' Re-entry guard. The flag is cleared at the end of ProcessPodCasts, or here on the
        ' no-connection exit.
        If IsPodCastBusy Then
            Exit Sub
        End If
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        IsPodCastBusy = True
        ' Lets the wait cursor show before the lists are cleared and the request starts.
        Application.DoEvents()

        ' Both arrays restart with one empty slot. ProcessPodCasts always fills the slot at the
        ' upper bound and then grows the array by one.
        ReDim PodCastTrackArray(0)
        ReDim PodCastArray(0)

        PodCastView.Items.Clear()
        PodCastTrackView.Items.Clear()
        PodCastView.HotTracking = False
        PodCastTrackView.HotTracking = False

        ' With no connection, a placeholder item is shown and the progress bar is never made
        ' visible.
        If Not IsConnectionAvailable() Then
            Me.PodCastView.Items.Add("Check Connection")
            IsPodCastBusy = False
            Exit Sub
        End If

        Dim SearchString As String = ""
        ' A keyword search sends kw. An empty box sends ft=1, which ProcessPodCasts later checks
        ' so it shows no connection hint for that request.
        If PodcastSearchBox.Text.Length > 0 Then
            SearchString = SearchString & "&kw=" & UrlEncode(PodcastSearchBox.Text.ToString)
        Else
            SearchString = SearchString & "&ft=1"
        End If


        ' If FirstSearch is True on entry, paging restarts at block 0. Because it is then set
        ' True, a nonzero start offset only survives when FirstSearch is False at entry.
        If FirstSearch Then
            BlockStartPodCast = 0
        End If
        FirstSearch = True
        ' The offset is only sent when nonzero. For example, BlockStartPodCast = 200 appends
        ' "&start=200".
        If BlockStartPodCast > 0 Then
            SearchString = SearchString & "&start=" & BlockStartPodCast
        End If
        Try
            PodCastProgressBar.Visible = True
            ' The request is asynchronous. Results come back through InetPodCasts_StateChanged,
            ' which calls ProcessPodCasts.
            InetPodCasts.Execute("http://www.stream" & URLInsert & "hub.example/hubconnect/podcastguide.php?full=yes" & SearchString, "POST", "", "")
        Catch
            ' Handled as the error state is: the progress bar is hidden and the busy flag cleared.
            ProcessPodCasts("")
        End Try

    End Sub

    ''' <summary>
    ''' Build the PodCast array and display the podcasts
    ''' </summary>
    Private Sub ProcessPodCasts(ByVal WebData As String)

        Dim i As Integer = 0
        Dim ResultCount As String
        Dim PodCastRecord As String
        Dim FieldCode As String

        If Not WebData Is Nothing Then
            If WebData.Contains("<count>") Then
                ' Takes the text between <count> and </count>, where +7 is the length of
                ' "<count>". For example, "<count>250</count>" gives "250".
                ResultCount = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)
                If ResultCount = "0" Then
                    MyCurrentPodCastBlock.Text = "1"
                    MyCurrentPodCastBlockLabel.Text = " / 1"
                Else
                    ' Blocks hold 100 results. A start of 200 with a count of 250 shows block
                    ' 200/100+1 = 3 of Ceiling(250/100) = 3.
                    MyCurrentPodCastBlock.Text = (BlockStartPodCast / 100) + 1
                    MyCurrentPodCastBlockLabel.Text = " / " & Math.Ceiling(CType(ResultCount, Long) / 100)
                End If
            End If
        End If

        ' Always removes index 0. The loop count is fixed at the starting group count, so every
        ' group is removed.
        For i = 1 To PodCastView.Groups.Count
            PodCastView.Groups.Remove(PodCastView.Groups(0))
        Next


        ' Later code addresses the groups by index: 0 holds saved podcasts and 1 holds web
        ' results, so the order matters.
        PodCastView.Groups.Add("0", "Saved PodCasts")
        PodCastView.Groups.Add("1", "Search Results")


        ' A record starts with Chr(1)&"00" and ends with Chr(1)&"ff". Parsing only runs when both
        ' markers are present.
        If InStr(LCase(WebData), Chr(1) & "00", CompareMethod.Binary) > 0 And InStr(LCase(WebData), Chr(1) & "ff", CompareMethod.Binary) > 0 Then

            While Len(WebData) > 0

                If InStr(LCase(WebData), Chr(1) & "ff", CompareMethod.Binary) = 0 Then
                    Exit While
                End If

                ' The record starts at the start marker position + 4, which skips the
                ' three-character marker and one more character. It runs through the Chr(1) of the
                ' end marker, so the last field is terminated too. With the start at 5 and the end
                ' at 40, the record is characters 9 to 40.
                PodCastRecord = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00", CompareMethod.Binary) + 4, InStr(LCase(WebData), Chr(1) & "ff", CompareMethod.Binary) - InStr(LCase(WebData), Chr(1) & "00", CompareMethod.Binary) - 3)
                ' Drops everything up to the end of the end marker (+3), so the next loop pass
                ' finds the following record.
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff", CompareMethod.Binary) + 3)

                ' Defaults are set first because a record may leave out any field, and the
                ' description and settings file are later read with .Length.
                PodCastArray(PodCastArray.GetUpperBound(0)).AudioPicture = ""
                PodCastArray(PodCastArray.GetUpperBound(0)).Personal = False
                PodCastArray(PodCastArray.GetUpperBound(0)).IsMain = False

                PodCastArray(PodCastArray.GetUpperBound(0)).LinkURL = ""
                PodCastArray(PodCastArray.GetUpperBound(0)).ChannelDescription = ""
                PodCastArray(PodCastArray.GetUpperBound(0)).LocalSettingsFile = ""

                ' Each field is a two-digit code followed by its value, ending at the next Chr(1).
                ' For example, "03Jazz Hour" followed by Chr(1) sets ChannelName to "Jazz Hour".
                ' Unknown codes are stepped over.
                While Len(PodCastRecord) > 0
                    '01 ID
                    '02 URL
                    '03 Name
                    '04 Description
                    '09 Linkurl
                    FieldCode = Mid(PodCastRecord, 1, 2)
                    If FieldCode = "01" Then
                        PodCastArray(PodCastArray.GetUpperBound(0)).ChannelID = CType(Mid(PodCastRecord, 3, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) - 3), Long)
                    ElseIf FieldCode = "02" Then
                        PodCastArray(PodCastArray.GetUpperBound(0)).ChannelURL = Mid(PodCastRecord, 3, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) - 3)
                    ElseIf FieldCode = "03" Then
                        PodCastArray(PodCastArray.GetUpperBound(0)).ChannelName = Mid(PodCastRecord, 3, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) - 3)
                    ElseIf FieldCode = "04" Then
                        PodCastArray(PodCastArray.GetUpperBound(0)).ChannelDescription = Mid(PodCastRecord, 3, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) - 3)
                    ElseIf FieldCode = "09" Then
                        PodCastArray(PodCastArray.GetUpperBound(0)).LinkURL = Mid(PodCastRecord, 3, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) - 3)
                    End If
                    PodCastRecord = Mid(PodCastRecord, InStr(PodCastRecord, Chr(1), CompareMethod.Binary) + 1)
                End While

                ' ChannelURL is left Nothing when field 02 is missing. An empty string keeps the
                ' Trim and Length check in LoadPodCastTracks simple.
                If PodCastArray(PodCastArray.GetUpperBound(0)).ChannelURL Is Nothing Then
                    PodCastArray(PodCastArray.GetUpperBound(0)).ChannelURL = ""
                End If

                ' Grows the array so the next record gets a fresh slot. After the loop the top
                ' slot is blank, with ChannelID 0, and ProcessLocalPodCasts fills it first.
                ReDim Preserve PodCastArray(PodCastArray.GetUpperBound(0) + 1)

            End While

            For i = 0 To PodCastArray.GetUpperBound(0)
                ' And binds tighter than Or, so the test is i = 0 Or (i > 0 And ChannelID > 0).
                ' Slot 0 is always listed, and the blank top slot is skipped when it is not slot
                ' 0.
                If (i = 0 Or i > 0 And PodCastArray(i).ChannelID > 0) Then

                    ' Items are keyed by the ChannelID text. Tag stores the array index that
                    ' LoadPodCastTracks reads back.
                    PodCastView.Items.Add(PodCastArray(i).ChannelID.ToString, PodCastArray(i).ChannelName, -1)
                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).Tag = i
                    If PodCastArray(i).isLocal Then
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).Group = PodCastView.Groups(0)
                    Else
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).Group = PodCastView.Groups(1)
                    End If


                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText = PodCastArray(i).ChannelName
                    If PodCastArray(i).ChannelDescription.Length > 0 Then
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText = PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText & vbCrLf & PodCastArray(i).ChannelDescription
                    End If
                    If PodCastArray(i).SubScribed Then
                        ' Image 2 marks a subscribed channel.
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).ImageIndex = 2
                    End If
                End If
            Next

        ElseIf InStr(LCase(WebData), "microsoft ole db provider for odbc drivers", CompareMethod.Binary) > 0 Then

            PodCastTrackView.Items.Add("No Records found - please Try Again")

        Else
            ' The ft=1 featured request stays silent when it returns nothing. Only keyword
            ' searches show the hint.
            If InetPodCasts.URL.Contains("ft=1") = False Then
                PodCastTrackView.Items.Add("Check your connection and press Search")
            End If
        End If

        ' Prev is enabled on any block after the first. Next is enabled only when at least 100
        ' items are listed, meaning a full block. Local items have not been added yet at this
        ' point.
        If BlockStartPodCast = 0 Then
            PrevPodCastButton.Enabled = False
            If PodCastView.Items.Count < 100 Then
                NextPodCastButton.Enabled = False
            Else
                NextPodCastButton.Enabled = True
            End If
        Else
            PrevPodCastButton.Enabled = True
            If PodCastView.Items.Count < 100 Then
                NextPodCastButton.Enabled = False
            Else
                NextPodCastButton.Enabled = True
            End If

        End If

        PodCastProgressBar.Visible = False

        ' Saved channels are appended after the web results. The busy flag is cleared last, so a
        ' new search cannot start partway through.
        ProcessLocalPodCasts()

        IsPodCastBusy = False


    End Sub
    ''' <summary>
    ''' Add locally saved podcasts to the bottom of the web search
    ''' </summary>
    Friend Sub ProcessLocalPodCasts()

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim WebData As String

        Dim StartNum As Integer

        ' Existing local items are taken out of the view first so they are not listed twice. A
        ' missing key makes Items(key) return Nothing, and the resulting exception is swallowed.
        For i = 0 To PodCastArray.GetUpperBound(0)
            If PodCastArray(i).isLocal Then
                Try
                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).Remove()
                Catch ex As Exception
                End Try
            End If
        Next

        Dim ChannelFiles As String() 'Folder list

        ' Each saved channel is a *.tmd settings file with a folder of the same name, without the
        ' extension, next to it.
        If IO.Directory.Exists(Application.StartupPath & "\saved_podcasts") Then

            ' Local entries start in the blank top slot left by ProcessPodCasts. StartNum records
            ' it for the display loop below.
            StartNum = PodCastArray.GetUpperBound(0)
            ChannelFiles = IO.Directory.GetFiles(Application.StartupPath + "\saved_podcasts", "*.tmd")
            For Each s As String In ChannelFiles
                ' LastIndexOf is zero-based, so it equals the number of characters before the dot,
                ' and Mid returns the path without its extension. "…\show.tmd" becomes "…\show".
                If Not IsSavedPodCastFolderEmpty(Mid(s, 1, s.LastIndexOf("."))) Then

                    PodCastArray(PodCastArray.GetUpperBound(0)).AudioPicture = ""
                    PodCastArray(PodCastArray.GetUpperBound(0)).LinkURL = ""
                    PodCastArray(PodCastArray.GetUpperBound(0)).Personal = False
                    PodCastArray(PodCastArray.GetUpperBound(0)).IsMain = False
                    ' The ID is derived from the slot index, so slot 7 gets 2500007. It also
                    ' serves as the list item key.
                    PodCastArray(PodCastArray.GetUpperBound(0)).ChannelID = 2500000 + PodCastArray.GetUpperBound(0)
                    ' By default the channel URL is the .tmd path, which LoadPodCastTracks
                    ' recognises by its ending. A subscribed channel's URL is replaced by its
                    ' podcasturl so its tracks come from the web.
                    PodCastArray(PodCastArray.GetUpperBound(0)).ChannelURL = s
                    PodCastArray(PodCastArray.GetUpperBound(0)).isLocal = True
                    WebData = IO.File.ReadAllText(s)
                    If WebData.Contains("<subscribe>yes</subscribe>") Then
                        ' LastIndexOf is zero-based and Mid is one-based, so +13 lands just after
                        ' the 12-character "<podcasturl>". With the tag at 10 and the closing tag
                        ' at 40, Mid starts at 23 and takes 40-10-12 = 18 characters. The title
                        ' (14) and description (20) use the same pattern.
                        PodCastArray(PodCastArray.GetUpperBound(0)).ChannelURL = Mid(WebData, WebData.LastIndexOf("<podcasturl>") + 13, WebData.LastIndexOf("</podcasturl>") - WebData.LastIndexOf("<podcasturl>") - 12)
                        PodCastArray(PodCastArray.GetUpperBound(0)).SubScribed = True
                    End If

                    PodCastArray(PodCastArray.GetUpperBound(0)).ChannelName = Mid(WebData, WebData.LastIndexOf("<podcasttitle>") + 15, WebData.LastIndexOf("</podcasttitle>") - WebData.LastIndexOf("<podcasttitle>") - 14)
                    PodCastArray(PodCastArray.GetUpperBound(0)).ChannelDescription = Mid(WebData, WebData.LastIndexOf("<podcastdescription>") + 21, WebData.LastIndexOf("</podcastdescription>") - WebData.LastIndexOf("<podcastdescription>") - 20)
                    PodCastArray(PodCastArray.GetUpperBound(0)).LocalSettingsFile = s
                    ReDim Preserve PodCastArray(PodCastArray.GetUpperBound(0) + 1)
                End If
            Next

            ' Stops one short of the upper bound because the top slot is the new blank one.
            For i = StartNum To PodCastArray.GetUpperBound(0) - 1
                If (i = 0 Or i > 0 And PodCastArray(i).ChannelID > 0) Then

                    PodCastView.Items.Add(PodCastArray(i).ChannelID.ToString, PodCastArray(i).ChannelName, -1)
                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).Tag = i
                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).Group = PodCastView.Groups(0)

                    PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText = PodCastArray(i).ChannelName
                    If PodCastArray(i).ChannelDescription.Length > 0 Then
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText = PodCastView.Items(PodCastArray(i).ChannelID.ToString).ToolTipText & vbCrLf & PodCastArray(i).ChannelDescription
                    End If
                    If PodCastArray(i).SubScribed Then
                        PodCastView.Items(PodCastArray(i).ChannelID.ToString).ImageIndex = 2
                    End If

                    ' A *.new file in the channel folder marks new content. It replaces icon 2
                    ' with 4 when subscribed, otherwise 3.
                    If PodCastArray(i).LocalSettingsFile.Length > 0 Then
                        ChannelFiles = IO.Directory.GetFiles(Mid(PodCastArray(i).LocalSettingsFile, 1, PodCastArray(i).LocalSettingsFile.LastIndexOf(".")), "*.new")
                        If ChannelFiles.GetLength(0) > 0 Then
                            If PodCastArray(i).SubScribed Then
                                PodCastView.Items(PodCastArray(i).ChannelID.ToString).ImageIndex = 4
                            Else
                                PodCastView.Items(PodCastArray(i).ChannelID.ToString).ImageIndex = 3
                            End If
                        End If
                    End If
                End If
            Next
        End If

    End Sub


    Private Sub InetPodCasts_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetPodCasts.StateChanged

        Dim Webdata As String
        Dim Chunk
        Webdata = ""

        Select Case e.state

            Case InetCtlsObjects.StateConstants.icError 'error in web communication
                ' An empty string still runs ProcessPodCasts, which hides the progress bar and
                ' clears IsPodCastBusy.
                ProcessPodCasts("")

            Case InetCtlsObjects.StateConstants.icResponseCompleted '+ 12:get data completed
                Chunk = InetPodCasts.GetChunk(1024, 0)  'set chunk size to your buffer size. 0 is a byte forth param here
                While Len(Chunk) > 0
                    Webdata = Webdata & Chunk
                    Chunk = InetPodCasts.GetChunk(1024, 0)
                End While
                ProcessPodCasts(Webdata)

        End Select

    End Sub
    ''' <summary>
    ''' Main call to start the podcast track webrequest
    ''' </summary>
    Friend Sub LoadPodCastTracks()

        ' Needs a selected channel. The busy flag below stops a second track request from
        ' overlapping the first.
        If PodCastView.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        If isPodCastTrackBusy Then
            Exit Sub
        End If

        isPodCastTrackBusy = True

        PodCastTrackView.Items.Clear()
        SubscribePodCastButton.Enabled = False
        DeletePodCastButton.Enabled = False

        PlayPodCastButton.Enabled = False

        ReDim PodCastTrackArray(0)

        ' The Tag set when the item was added is the PodCastArray index of the channel.
        Dim GetCast As String = Trim(PodCastArray(CType(Val(PodCastView.SelectedItems(0).Tag.ToString), Integer)).ChannelURL)

        If GetCast.Length = 0 Then
            ' The flag is cleared here because no request is started.
            isPodCastTrackBusy = False
            Exit Sub ' Oops
        End If

        ' A saved channel's .tmd path is passed to ProcessPodCastTracks as is, with no web
        ' request. Any other URL is fetched asynchronously and handled in
        ' InetPodCastTracks_StateChanged.
        If GetCast.EndsWith("tmd") Then
            ProcessPodCastTracks(GetCast)
        Else
            PodCastTrackProgressBar.Style = ProgressBarStyle.Marquee
            PodCastTrackProgressBar.Visible = True
            InetPodCastTracks.Execute(GetCast, "", "", "")
        End If
    End Sub

    ''' <summary>
    ''' Handles the results of the podcast track webcall
    ''' </summary>
    Private Sub InetPodCastTracks_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetPodCastTracks.StateChanged

        Dim Webdata As String
        Dim Chunk
        Webdata = ""

        Select Case e.state

            Case InetCtlsObjects.StateConstants.icError 'error in web communication
                ' On error ProcessPodCastTracks gets an empty string. On completion it gets the
                ' joined chunks, as in the other handlers.
                ProcessPodCastTracks("")
            Case InetCtlsObjects.StateConstants.icResponseCompleted '+ 12:get data completed
                Chunk = InetPodCastTracks.GetChunk(1024, 0)  'set chunk size to your buffer size. 0 is a byte forth param here
                While Len(Chunk) > 0
                    Webdata = Webdata & Chunk
                    Chunk = InetPodCastTracks.GetChunk(1024, 0)
                End While

                ProcessPodCastTracks(Webdata)

        End Select

    End Sub

End Class
