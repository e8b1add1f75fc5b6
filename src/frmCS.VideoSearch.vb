Imports System.IO

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

#Region "Featured Artists Like Fingers at your computer"

    ''' <summary>
    ''' Fills FeaturedArtistView from a server reply and sets the page counter and the paging
    ''' buttons. The reply may carry a total between &lt;count&gt; tags. Each record block runs from
    ''' Chr(1)+"00" to Chr(1)+"ff". Inside a block, each field is a two-character code followed by
    ''' text up to the next Chr(1). Code "02" sets the current group heading, and code "03" adds an
    ''' item under that heading.
    ''' </summary>
    Private Sub ProcessFeaturedArtists(ByVal WebData As String)

        Dim j As Integer

        Dim FirstRow As Integer = 0
        Dim TempQuery As String

        Dim GroupFound As Boolean
        Dim FoundCitation As Integer
        If WebData IsNot Nothing Then
            If WebData.Contains("<count>") Then
                ' The text between the <count> tags is the total number of rows.
                TempQuery = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)

                If TempQuery = "0" Then
                    Me.CurrentFeaturedArtistBlock.Text = "1"
                    Me.FeaturedArtistBlockLabel.Text = " / 1"
                Else
                    ' Pages hold 100 items. A total of 250 gives Ceiling(2.5) = 3, and
                    ' BlockStartFeaturedArtist 100 shows as page 2 of 3.
                    Me.CurrentFeaturedArtistBlock.Text = CStr(BlockStartFeaturedArtist / 100 + 1)
                    Me.FeaturedArtistBlockLabel.Text = " / " + CStr(Math.Ceiling(CLng(TempQuery) / 100))
                End If
            End If
        End If


        FeaturedArtistView.Items.Clear()
        ' Removing item 0 once for each of the original groups empties the collection without
        ' indexing past its shrinking end.
        For j = 1 To FeaturedArtistView.Groups.Count
            FeaturedArtistView.Groups.Remove(FeaturedArtistView.Groups.Item(0))
        Next


        '///////////////////////////////////////////////////////////////////////////////
        If InStr(LCase(WebData), Chr(1) + "00") > 0 And InStr(LCase(WebData), Chr(1) + "ff") > 0 Then

            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), Chr(1) + "ff") = 0 Then Exit Do

                'break into blocks
                TempQuery = Mid(WebData, (InStr(LCase(WebData), Chr(1) + "00") + 4), InStr(LCase(WebData), Chr(1) + "ff") - InStr(LCase(WebData), Chr(1) + "00") - 3)
                ' Drops the block just taken and continues after its end marker.
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) + "ff") + 3)

                'reset group and TEXT data
                Dim MyCitation As String = ""

                Do While Len(TempQuery) > 0
                    Dim TempString As String
                    TempString = Mid(TempQuery, 1, 2)

                    Select Case TempString
                        Case Is = "02"
                            'get text
                            MyCitation = Mid(TempQuery, 3, InStr(TempQuery, Chr(1)) - 3)
                        Case Is = "03"

                            FeaturedArtistView.Items.Add(Mid(TempQuery, 3, InStr(TempQuery, Chr(1)) - 3))

                            GroupFound = False
                            ' Items that share a heading go into one group. A new heading adds a
                            ' group keyed and titled by that heading, and the item goes into the
                            ' group just added. Items that come before any "02" field use an empty
                            ' heading.
                            For FoundCitation = 0 To FeaturedArtistView.Groups.Count - 1
                                If FeaturedArtistView.Groups(FoundCitation).Header = MyCitation Then
                                    GroupFound = True
                                    Exit For
                                End If
                            Next

                            If GroupFound = False Then


                                FeaturedArtistView.Groups.Add(MyCitation, MyCitation)
                                FeaturedArtistView.Items(FeaturedArtistView.Items.Count - 1).Group = FeaturedArtistView.Groups(FeaturedArtistView.Groups.Count - 1)
                            Else
                                FeaturedArtistView.Items(FeaturedArtistView.Items.Count - 1).Group = FeaturedArtistView.Groups(FoundCitation)
                            End If
                    End Select

                    ' Skips past the next Chr(1) to reach the next field.
                    TempQuery = Mid(TempQuery, InStr(TempQuery, Chr(1)) + 1)
                Loop
            Loop

        ElseIf InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then

            ' This database driver error text in the reply is treated as an empty result.
            FeaturedArtistView.Items.Add("No Records found - please Try Again")

        Else
            FeaturedArtistView.Items.Add("Check your connection and press Search")
        End If

        ' Previous is enabled only after the first page. Next is enabled only when this page
        ' filled all 100 slots, so a last page of exactly 100 items still enables Next.
        If BlockStartFeaturedArtist = 0 Then
            PrevFeaturedArtistButton.Enabled = False

            If FeaturedArtistView.Items.Count < 100 Then
                NextFeaturedArtistButton.Enabled = False
            Else
                NextFeaturedArtistButton.Enabled = True
            End If
        Else
            PrevFeaturedArtistButton.Enabled = True

            If FeaturedArtistView.Items.Count < 100 Then
                NextFeaturedArtistButton.Enabled = False
            Else
                NextFeaturedArtistButton.Enabled = True
            End If
        End If


        ' The busy flag is cleared on every path through this method, including an empty or
        ' unrecognised reply.
        isFeaturedArtistBusy = False

    End Sub

#End Region

#Region "TV Guide - Read Text source"

    ''' <summary>
    ''' Requests the TV and radio guide. With CheckConnection set, an unavailable connection puts a
    ''' single "Check Connection" row in the list and returns before the busy check. isTVBusy stops
    ''' a second request while one is outstanding. It is set before the request and cleared here
    ''' only if Execute throws, so after a successful call it stays set.
    ''' </summary>
    Friend Sub LoadTV(Optional CheckConnection As Boolean = True)
        TvSearchButton.Tag = ""

        If CheckConnection Then
            If IsConnectionAvailable() = False Then

                Me.TVView.Items.Clear()
                With TVView.Items
                    .Add("Check Connection")
                End With

                Exit Sub
            End If
        End If

        If isTVBusy Then Exit Sub


        Cursor.Current = Cursors.WaitCursor

        ' Channel type choices are loaded on first use, while the language list is still empty.
        If ChannelLanguage.Items.Count = 0 Then
            LoadChannelTypes()
        End If

        isTVBusy = True

        TVView.Items.Clear()
        TVView.Sorting = SortOrder.None

        Application.DoEvents()

        Dim MyQuery As String
        Dim S1 As String
        Dim S2 As String

        S1 = UrlEncode(CurrentUser.UserID)
        S2 = UrlEncode(CurrentUser.UserPwd)

        ' If encoding yields Nothing, the value becomes empty text. The credentials are sent only
        ' when both the user ID and the password are non-empty.
        If S1 Is Nothing Then S1 = ""
        If S2 Is Nothing Then S2 = ""

        MyQuery = ""
        ' Search text is sent as the cn parameter. With no text the whole list is requested, and
        ' FullTVList records that.
        If TvSearchBox.Text.Length > 0 Then
            MyQuery = MyQuery + "&cn=" + UrlEncode(TvSearchBox.Text.ToString())
        End If

        If Len(MyQuery) > 0 Then
            FullTVList = False
        Else
            FullTVList = True
        End If

        MyQuery = MyQuery + "&ao=0"

        ' A normal search starts from block 0. The offset survives only when PrevTVButton_Click or
        ' NextTVButton_Click have cleared FirstSearch. FirstSearch is then set back to True at
        ' once, so the following search starts over.
        If FirstSearch = True Then BlockStartTV = 0

        '/////////// if the search let-up is shorter.. do a quick search
        FirstSearch = True

        ' A zero offset leaves out the start parameter; BlockStartTV 200 appends "&start=200".
        If BlockStartTV > 0 Then MyQuery = MyQuery + "&start=" + CStr(BlockStartTV)

        '///////////////////////////////
        If Len(S1) > 0 And Len(S2) > 0 Then

            Try
                InetTV.Execute("http://www.media" + URLInsert + "guide.example/connect/radiotvguide.php?ipc=" + IPC + "&mt=wm&id=" + S1 + "&p=" + S2 + "&full=yes&mac=" + CurrentUser.MacAddress + MyQuery, "POST", "", "")
            Catch
                Cursor.Current = Cursors.Default
                isTVBusy = False
            End Try

        Else

            Try
                InetTV.Execute("http://www.media" + URLInsert + "guide.example/connect/radiotvguide.php?ipc=" + IPC + "&mt=wm&full=yes&mac=" + CurrentUser.MacAddress + MyQuery, "POST", "", "")
            Catch
                Cursor.Current = Cursors.Default
                isTVBusy = False
            End Try

        End If

    End Sub
#End Region

#Region "VIDEO search - mult sources"


    '/////////////////////////////////////////////////////////////////////////////////////////


    Friend Sub LoadVideos(Optional tTag As Boolean = False)

        ' Resets the 9 result tiles and starts each of the four video sources for page
        ' BlockStartvideo of CurrentVideoQuery. isVideoBusy_Redraw blocks re-entry. A source whose
        ' own busy flag is still set is skipped. A page already fetched is parsed at once from its
        ' cache file under temp. Otherwise an asynchronous request is sent, and
        ' InetVideos_StateChanged parses the reply into the row named by the control.
        ' RedrawVideoTimer is started last.
        If isVideoBusy_Redraw Then Exit Sub


        isVideoBusy_Redraw = True

        VideoQueryInProcess = VideoSearchBox.Text
        VideoQueryPageInProcess = MyCurrentVideoBlock.Text

        ' An empty page box is recorded as page 1.
        If VideoQueryPageInProcess = "" Then VideoQueryPageInProcess = "1"


        '10 columns, 9 rows
        SearchPlayIndicator.Hide()
        NoResultsLabel.Hide()
        Dim i As Integer
        ' Sets all 9 tiles to the empty image with a Tag of "-1", and clears their tooltip and
        ' caption.
        For i = 0 To 8
            Dim FoundControls As Array = SearchListPanel.Controls.Find("searchList_" + CStr(i), False)


            FoundControls(0).backgroundimage = EmptyImage.Image
            FoundControls(0).tag = "-1"

            PlayItemToolTip.SetToolTip(FoundControls(0), "")

            FoundControls = SearchListPanel.Controls.Find("searchListLabel_" + CStr(i), False)
            FoundControls(0).text = ""


        Next

        'This removes labels from the tags
        Dim tagnumber As Integer = 1


        Dim FindTag As Array
        '//////////////////////////////////////////////////////////////
        FindTag = VideoPage.Controls.Find("taglinklabel_" + CStr(tagnumber), False)
        Do While FindTag.Length > 0
            FindTag(0).dispose()
            Application.DoEvents()
            tagnumber = tagnumber + 1


            FindTag = VideoPage.Controls.Find("taglinklabel_" + CStr(tagnumber), False)
        Loop

        LoadingPicture.Show()
        ButtonCancelSearch.Show()
        LoadingLabel.Show()

        Me.SelectedSearchListItemBorder.Visible = False
        '//////////////////////////////////////////////////////////////

        'check YOUTUBE

        If isVideoBusy_Youtube = False Then
            isVideoBusy_Youtube = True

            ' Each cache file is named by source and page number; row 0 is passed here, matching
            ' InetVideos0.
            If File.Exists(Application.StartupPath + "\temp\page_youtube_" + CStr(BlockStartvideo) + ".txt") Then
                Me.ProcessVideos_YouTube(File.ReadAllText(Application.StartupPath + "\temp\page_youtube_" + CStr(BlockStartvideo) + ".txt"), 0)
            Else
                InetVideos0.Tag = "youtube"
                Application.DoEvents()

                ' The feed returns nine results per page with a 1-based start index, so page 3
                ' asks for items 19 to 27.
                InetVideos0.Execute("http://gdata.youtube.com/feeds/videos?vq=" + UrlEncode(Trim(CurrentVideoQuery)) + "&start-index=" + CStr(((BlockStartvideo - 1) * 9 + 1)) + "&max-results=9&alt=rss", "GET", "", "")
            End If


        End If

        'check google

        If isVideoBusy_Google = False Then
            isVideoBusy_Google = True

            If File.Exists(Application.StartupPath + "\temp\page_google_" + CStr(BlockStartvideo) + ".txt") Then
                ProcessVideos_Google(File.ReadAllText(Application.StartupPath + "\temp\page_google_" + CStr(BlockStartvideo) + ".txt"), 1)
            Else

                InetVideos1.Tag = "google"
                Application.DoEvents()

                ' Same paging with a 0-based start, so page 3 starts at 18.
                InetVideos1.Execute("http://video.google.com/videofeed?type=search&q=" + UrlEncode(CurrentVideoQuery) + "+site%3Agoogle.com&si=0&num=9&output=rss&start=" + CStr((BlockStartvideo - 1) * 9), "GET", "", "")
            End If
        End If

        'check metacafe
        If isVideoBusy_MetaCafe = False Then
            isVideoBusy_MetaCafe = True

            If File.Exists(Application.StartupPath + "\temp\page_metacafe_" + CStr(BlockStartvideo) + ".txt") Then
                Me.ProcessVideos_MetaCafe(File.ReadAllText(Application.StartupPath + "\temp\page_metacafe_" + CStr(BlockStartvideo) + ".txt"), 2)
            Else

                InetVideos2.Tag = "metacafe"
                Application.DoEvents()

                ' The first page uses the bare tag path and later pages add "page-N/". Spaces in
                ' the query become underscores.
                If BlockStartvideo = 1 Then
                    InetVideos2.Execute("http://www.metacafe.com/tags/" + UrlEncode(Replace(CurrentVideoQuery, " ", "_")) + "/", "POST", "", "")
                Else
                    InetVideos2.Execute("http://www.metacafe.com/tags/" + UrlEncode(Replace(CurrentVideoQuery, " ", "_")) + "/page-" + CStr(BlockStartvideo) + "/", "POST", "", "")
                End If
            End If
        End If

        If IsVideoBusy_MySpace = False Then
            IsVideoBusy_MySpace = True

            If File.Exists(Application.StartupPath + "\temp\page_myspace_" + CStr(BlockStartvideo) + ".txt") Then
                Me.ProcessVideos_MySpace(File.ReadAllText(Application.StartupPath + "\temp\page_myspace_" + CStr(BlockStartvideo) + ".txt"), 3)
            Else

                InetVideos3.Tag = "myspace"
                Application.DoEvents()


                ' This source takes a 0-based page number, so page 1 sends page=0. Spaces become
                ' plus signs.
                InetVideos3.Execute("http://vidsearch.myspace.com/index.cfm?fuseaction=vids.search&q=" + UrlEncode(Replace(CurrentVideoQuery, " ", "+")) + "&page=" + CStr(BlockStartvideo - 1), "GET", "", "")


            End If
        End If

        RedrawVideoTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Parses a MetaCafe results page into row WhatRow of VideoSearchArray, then writes an end
    ''' marker after the last entry and clears isVideoBusy_MetaCafe. The raw page is first saved as
    ''' the cache file that LoadVideos reads for this page number. Markers are searched for in a
    ''' lower-cased copy, while text is cut from the original.
    ''' </summary>
    Friend Sub ProcessVideos_MetaCafe(ByVal WebData As String, ByVal WhatRow As Integer)

        Dim MyTotal As Integer = 0
        Dim TempQuery As String


        '/////////////////////////////////////////////////////////////////////////////////////////
        Dim TempString As String
        Dim ItemsFound() As String
        Dim DisplayIndex As Integer


        TempString = WebData
        ReDim ItemsFound(0)
        DisplayIndex = 0

        '////////////////////////////////////////////////////////////////////
        IO.File.WriteAllText(Application.StartupPath + "\temp\page_metacafe_" + CStr(BlockStartvideo) + ".txt", WebData)

        '/////////////////////////////////////////////////////////////////////////////////////////////////////


        Dim MyBlock As String = "class=""imgandtime"""

        ' If the first marker is absent, the page is scanned for the alternative list-item marker
        ' instead.
        If InStr(LCase(WebData), MyBlock) = 0 Then MyBlock = "<li id=""i1"

        If InStr(LCase(WebData), MyBlock) > 0 Then

            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), MyBlock) = 0 Then Exit Do

                TempQuery = Mid(WebData, InStr(LCase(WebData), MyBlock) + Len(MyBlock))
                ' The link is the text up to the next quote after the first <a href=", made
                ' absolute with the site prefix.
                TempQuery = Mid(TempQuery, InStr(TempQuery, "<a href=""") + 9)

                VideoSearchArray(WhatRow, DisplayIndex).ChannelURL = "http://www.metacafe.com" + Mid(TempQuery, 1, InStr(TempQuery, """") - 1)
                VideoSearchArray(WhatRow, DisplayIndex).ChannelAudioOnly = 0
                VideoSearchArray(WhatRow, DisplayIndex).ChannelID = 0
                VideoSearchArray(WhatRow, DisplayIndex).LinkURL = VideoSearchArray(WhatRow, DisplayIndex).ChannelURL
                VideoSearchArray(WhatRow, DisplayIndex).LinkURLDescription = "Website"

                ' A result without an image tag ends the scan. The half-built entry is left at
                ' this index, and the end marker below overwrites it.
                If LCase(TempQuery).Contains("img src=""") = False Then Exit Do

                TempQuery = Mid(TempQuery, InStr(TempQuery, "img src=""") + 9)
                VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = Mid(TempQuery, 1, InStr(LCase(TempQuery), """") - 1)
                ' Thumbnails that are not absolute http addresses are blanked.
                If Mid(VideoSearchArray(WhatRow, DisplayIndex).ThumbNail, 1, 4) <> "http" Then VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = ""

                VideoSearchArray(WhatRow, DisplayIndex).ThumbNailUrl = VideoSearchArray(WhatRow, DisplayIndex).ThumbNail


                ' Advances the remaining page past this result's marker, so the next pass finds
                ' the following result.
                WebData = Mid(WebData, InStr(LCase(WebData), MyBlock) + 22)

                TempQuery = Mid(TempQuery, InStr(TempQuery, "alt=""") + 5)
                ' The title comes from the image's alt text, cleaned by FixWebQuotes.
                VideoSearchArray(WhatRow, DisplayIndex).ChannelName = FixWebQuotes(Mid(TempQuery, 1, InStr(LCase(TempQuery), """") - 1))
                VideoSearchArray(WhatRow, DisplayIndex).ChannelDescription = ""
                VideoSearchArray(WhatRow, DisplayIndex).DisplayIndex = -1

                DisplayIndex = DisplayIndex + 1

                ' ReDim Preserve can only grow the last dimension, so the first bound stays at 10
                ' and one slot is added per row. This keeps a free slot for the next entry or for
                ' the end marker.
                If DisplayIndex > UBound(VideoSearchArray, 2) Then
                    ReDim Preserve VideoSearchArray(10, UBound(VideoSearchArray, 2) + 1)
                End If

            Loop

        End If

        ' End marker: an empty name and URL with ChannelID -1 mark where this row's results stop.
        ' With no results it lands at index 0.
        VideoSearchArray(WhatRow, DisplayIndex).ChannelName = ""
        VideoSearchArray(WhatRow, DisplayIndex).LinkURL = ""
        VideoSearchArray(WhatRow, DisplayIndex).LinkURLDescription = ""
        VideoSearchArray(WhatRow, DisplayIndex).ChannelURL = ""
        VideoSearchArray(WhatRow, DisplayIndex).ChannelAudioOnly = 0

        VideoSearchArray(WhatRow, DisplayIndex).ChannelDescription = ""
        VideoSearchArray(WhatRow, DisplayIndex).DefaultChannel = 1
        VideoSearchArray(WhatRow, DisplayIndex).ChannelID = -1

        VideoSearchArray(WhatRow, DisplayIndex).DisplayIndex = -1

        VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = ""
        VideoSearchArray(WhatRow, DisplayIndex).ThumbNailUrl = ""

        isVideoBusy_MetaCafe = False

    End Sub

    ''' <summary>
    ''' Runs the same scan as ProcessVideos_MetaCafe over MySpace search pages. Result blocks start
    ''' at the "still" table cell, and links get the vidsearch host prefix, which SaveFlashVideo
    ''' checks for. Titles come from the link text under the h2 title heading. This source uses its
    ''' own cache file and busy flag.
    ''' </summary>
    Friend Sub ProcessVideos_MySpace(ByVal WebData As String, ByVal WhatRow As Integer)

        Dim MyTotal As Integer = 0
        Dim TempQuery As String


        '/////////////////////////////////////////////////////////////////////////////////////////
        Dim TempString As String
        Dim ItemsFound() As String
        Dim DisplayIndex As Integer


        TempString = WebData
        ReDim ItemsFound(0)
        DisplayIndex = 0

        '////////////////////////////////////////////////////////////////////
        IO.File.WriteAllText(Application.StartupPath + "\temp\page_myspace_" + CStr(BlockStartvideo) + ".txt", WebData)

        '/////////////////////////////////////////////////////////////////////////////////////////////////////


        Dim MyBlock As String = "<td class=""still"">"

        If InStr(LCase(WebData), MyBlock) > 0 Then
            Do Until Len(WebData) = 0
                If InStr(LCase(WebData), MyBlock) = 0 Then Exit Do

                TempQuery = Mid(WebData, InStr(LCase(WebData), MyBlock) + Len(MyBlock))
                TempQuery = Mid(TempQuery, InStr(TempQuery, "<a href=""") + 9)

                VideoSearchArray(WhatRow, DisplayIndex).ChannelURL = "http://vidsearch.myspace.com" + Mid(TempQuery, 1, InStr(TempQuery, """") - 1)
                VideoSearchArray(WhatRow, DisplayIndex).ChannelAudioOnly = 0
                VideoSearchArray(WhatRow, DisplayIndex).ChannelID = 0
                VideoSearchArray(WhatRow, DisplayIndex).LinkURL = VideoSearchArray(WhatRow, DisplayIndex).ChannelURL
                VideoSearchArray(WhatRow, DisplayIndex).LinkURLDescription = "Website"

                If LCase(TempQuery).Contains("img src=""") = False Then Exit Do

                TempQuery = Mid(TempQuery, InStr(TempQuery, "img src=""") + 9)
                VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = Mid(TempQuery, 1, InStr(LCase(TempQuery), """") - 1)
                If Mid(VideoSearchArray(WhatRow, DisplayIndex).ThumbNail, 1, 4) <> "http" Then VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = ""

                VideoSearchArray(WhatRow, DisplayIndex).ThumbNailUrl = VideoSearchArray(WhatRow, DisplayIndex).ThumbNail


                WebData = Mid(WebData, InStr(LCase(WebData), MyBlock) + 22)

                ' Skips to the title heading, then past the closing > of the link inside it, and
                ' takes the text up to </a>.
                TempQuery = Mid(TempQuery, InStr(TempQuery, "<h2 class=""title"">") + 18)
                TempQuery = Mid(TempQuery, InStr(TempQuery, ">") + 1)
                VideoSearchArray(WhatRow, DisplayIndex).ChannelName = FixWebQuotes(Mid(TempQuery, 1, InStr(LCase(TempQuery), "</a>") - 1))
                VideoSearchArray(WhatRow, DisplayIndex).ChannelDescription = ""
                VideoSearchArray(WhatRow, DisplayIndex).DisplayIndex = -1

                DisplayIndex = DisplayIndex + 1

                If DisplayIndex > UBound(VideoSearchArray, 2) Then
                    ReDim Preserve VideoSearchArray(10, UBound(VideoSearchArray, 2) + 1)
                End If

            Loop

        End If

        VideoSearchArray(WhatRow, DisplayIndex).ChannelName = ""
        VideoSearchArray(WhatRow, DisplayIndex).LinkURL = ""
        VideoSearchArray(WhatRow, DisplayIndex).LinkURLDescription = ""
        VideoSearchArray(WhatRow, DisplayIndex).ChannelURL = ""
        VideoSearchArray(WhatRow, DisplayIndex).ChannelAudioOnly = 0

        VideoSearchArray(WhatRow, DisplayIndex).ChannelDescription = ""
        VideoSearchArray(WhatRow, DisplayIndex).DefaultChannel = 1
        VideoSearchArray(WhatRow, DisplayIndex).ChannelID = -1

        VideoSearchArray(WhatRow, DisplayIndex).DisplayIndex = -1

        VideoSearchArray(WhatRow, DisplayIndex).ThumbNail = ""
        VideoSearchArray(WhatRow, DisplayIndex).ThumbNailUrl = ""

        ' Clearing the flag lets the next LoadVideos call request this source again.
        IsVideoBusy_MySpace = False

    End Sub

#End Region

End Class
