' Parses video search responses into the shared VideoSearchArray, one row per search and one
' column per result, and drives the video page's pager and suggested tag links. The YouTube and
' Google feed handlers each save the raw response under the temp folder, walk its "<media:group>"
' blocks and fill one entry per block. Each handler then closes the row with a blank entry whose
' ChannelID is -1. The YouTube handler also gathers suggested tags from category keywords and
' result titles, shows up to five of them as link labels under Label13, and sets the page buttons
' from the feed's total result count. The older Google handler scrapes an HTML results page for
' the same fields instead of a feed. Clicking a tag link puts its text in the search box and
' starts a new search once the click has finished.
#Region "Imports"
Imports System.IO
Imports System.Security.Cryptography
Imports System.Net.Dns
Imports System.Text.RegularExpressions
Imports AxQTOControlLib
Imports Microsoft.Win32

Imports Microsoft.VisualBasic.Compatibility
#End Region

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Fills row WhatRow of VideoSearchArray from a YouTube feed, then builds tag links and the
    ''' pager from the same text. The array's first upper bound must already be 10, with WhatRow
    ''' inside it, because ReDim Preserve can change only the last dimension and the growth step
    ''' below keeps the first bound at 10.
    ''' </summary>
    Friend Sub ProcessVideos_YouTube(ByVal WebData As String, ByVal WhatRow As Integer)
        'Find a "<media:group>" or similar end tag.
        Dim FoundTags(0) As String
        ' FoundTags above always keeps one empty slot at its end: each new tag goes into the last
        ' slot and the array then grows by one, so its upper bound equals the number of tags found
        ' so far. CurrentVideoSearchResultID is the column being filled.
        Dim CurrentVideoSearchResultID As Integer = 0

        ' WebData is consumed block by block below, while the tag search and the result count need
        ' the whole response, so an untouched copy is kept.
        Dim WebDataOld As String = WebData
        ' One file per page number in BlockStartvideo; the temp folder must already exist or
        ' WriteAllText throws.
        IO.File.WriteAllText(Application.StartupPath & "\temp\page_youtube_" & BlockStartvideo & ".txt", WebData)


        Dim FoundGroupTag As String

        Dim GroupTag As String = "<media:group>"
        ' The start tag is matched on a lowercased copy, so its case does not matter; the end tag
        ' used to advance WebData is matched as written.
        If InStr(LCase(WebData), GroupTag) > 0 Then
            Do While Len(WebData) > 0
                If InStr(LCase(WebData), GroupTag) = 0 Then
                    Exit Do
                End If

                'Find the ending "</media:group>" tag.
                FoundGroupTag = Mid(WebData, InStr(LCase(WebData), "<media:group>") + 13)
                ' Cuts the block at its end tag, keeping that tag's "<", so the title, thumbnail
                ' and player searches stay inside this one result.
                FoundGroupTag = Mid(FoundGroupTag, 1, InStr(LCase(FoundGroupTag), "</media:group>"))
                ' Drops everything through this block's end tag so the next pass finds the
                ' following block.
                WebData = Mid(WebData, InStr(WebData, "</media:group>") + 14)

                'Say our found "group" tag was correct, now process it.

                'Find Channel Name
                'Original Channel Name
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:title") + 12)
                'Cleaned channel name
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, ">") + 1)
                ' The title runs from the first ">" after "<media:title" up to "</media:title>";
                ' for example "<media:title type='plain'>Cats</media:title>" gives "Cats".
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, "</media:title>") - 1)

                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = FixWebQuotes(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName)

                'Find Thumbnail
                'Original
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:thumbnail") + 16)
                'Cleaned Thumbnail
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, "'") + 1)
                ' Keeps the text between the first two single quotes after "<media:thumbnail", the
                ' first quoted attribute value in this feed; a value that does not start with
                ' "http" is dropped.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, "'") - 1)
                If Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, 1, 4) <> "http" Then
                    VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
                End If
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail

                'Find Link URL (Only one, so no channel link array)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:player") + 14)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, "'") + 1)
                ' The player URL is taken the same way, from the first single-quoted value after
                ' "<media:player", and it doubles as the result's link.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, "'") - 1)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = "Website"


                'Have video play audio only = 0
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
                'No channel id ( = 0)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = 0
                'No channel information.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
                'We don't do indexing with videos, so do NOT index it, so we don't have problems.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1

                ' After the column moves on, a column past the last one makes the array grow by
                ' one, so the closing blank entry below always has a slot.
                CurrentVideoSearchResultID = CurrentVideoSearchResultID + 1
                If CurrentVideoSearchResultID > VideoSearchArray.GetUpperBound(1) Then
                    ReDim Preserve VideoSearchArray(10, VideoSearchArray.GetUpperBound(1) + 1)
                End If

            Loop
        End If

        'Make sure the "end" of our array is blank. So list knows when to stop.
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DefaultChannel = 1
        ' ChannelID -1 marks the end of the row; real results carry 0, and both the title walk and
        ' the found-results test below rely on that difference.
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = ""

        'Do suggested tags.
        WebData = WebDataOld
        Dim TempW As String = ""
        Dim WholeTag As String
        ' Keyword tags come first: each text after "keywords.cat'>" up to "</category>", trimmed
        ' and lowercased, is kept only if it is longer than 4 characters and not already listed.
        Do While InStr(WebData, "keywords.cat'>") > 0
            WebData = Mid(WebData, InStr(WebData, "keywords.cat'>") + 14)
            TempW = Trim(Mid(WebData, 1, InStr(WebData, "</category>") - 1)).ToLower
            Dim i2 As Long
            Dim ff As Boolean = False 'matching found
            If TempW.Length > 4 Then
                For i2 = 0 To UBound(FoundTags, 1)
                    If FoundTags(i2) = TempW Then
                        ff = True
                        Exit For
                    End If
                Next i2
                If Not ff Then
                    FoundTags(UBound(FoundTags, 1)) = TempW
                    ReDim Preserve FoundTags(UBound(FoundTags, 1) + 1)
                End If
            End If
        Loop

        Dim f2 As Long
        Dim ff2 As Boolean

        ' With more than two results the index steps back from the closing blank entry to the last
        ' real result; with two or fewer it stays on the blank entry, which the ChannelID test
        ' skips on the first pass.
        If CurrentVideoSearchResultID > 2 Then
            CurrentVideoSearchResultID = CurrentVideoSearchResultID - 1
        End If

        ' Titles then add tags until there are five: results are visited from last to first, and
        ' each adds at most one word, its first word longer than 2 characters not yet listed,
        ' after stripping quotes, parentheses and commas. Example: "The (Big) Cat" adds "the" if
        ' that is new, otherwise "big".
        Do While UBound(FoundTags, 1) < 5
            If CurrentVideoSearchResultID < 0 Then
                Exit Do
            End If
            'Find a "channel suggestion" for a video, and save the suggestions in an array.

            If VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID > -1 Then
                If Not VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName Is Nothing Then
                    TempW = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName
                Else
                    TempW = ""
                End If
                Do While TempW.Length > 0
                    If TempW.Contains(" ") Then
                        WholeTag = Trim(Mid(TempW, 1, InStr(TempW, " ") - 1)).ToLower
                        ' Mid starts at the space itself, so Trim removes it along with any
                        ' further spaces before the next word.
                        TempW = Trim(Mid(TempW, InStr(TempW, " ")))
                    Else
                        WholeTag = TempW.ToLower
                        TempW = ""
                    End If
                    WholeTag = Replace(WholeTag, "'", "")
                    WholeTag = Replace(WholeTag, """", "")
                    WholeTag = Replace(WholeTag, "(", "")
                    WholeTag = Replace(WholeTag, ")", "")
                    WholeTag = Replace(WholeTag, ",", "")
                    ff2 = False 'Found 2? Not found yet.
                    If WholeTag.Length > 2 Then 'Only add tags with more then 2 letters.
                        'Go through, and see if the tag is in the array.
                        'See if we have this tag already
                        For f2 = 0 To UBound(FoundTags, 1)
                            ' The spare last slot is Nothing, hence the check before comparing.
                            If FoundTags(f2) IsNot Nothing AndAlso FoundTags(f2) = WholeTag Then
                                ff2 = True
                                Exit For
                            End If
                        Next f2
                        If Not ff2 Then
                            FoundTags(UBound(FoundTags, 1)) = WholeTag
                            ReDim Preserve FoundTags(UBound(FoundTags, 1) + 1)
                            ' Leaves only the word loop, so this result contributes a single tag
                            ' and the walk moves on to the previous result.
                            Exit Do
                        End If
                    End If
                Loop
            End If

            CurrentVideoSearchResultID = CurrentVideoSearchResultID - 1
        Loop

        ' Drops the empty spare slot, leaving the upper bound at the tag count minus one, so the
        ' test that follows needs at least two tags before any link is made.
        If FoundTags(UBound(FoundTags, 1)) Is Nothing And UBound(FoundTags, 1) > 0 Then
            ReDim Preserve FoundTags(UBound(FoundTags, 1) - 1)
        End If
        If UBound(FoundTags, 1) > 0 Then
            Dim LastTop As Long
            Dim Looper As Integer

            ' Links stack downward from just below Label13, at its left edge, 4 pixels apart.
            LastTop = Label13.Top + Label13.Height + 4

            Dim D2 As LinkLabel
            Looper = 1
            Dim ShownTags(10) As String
            Dim RandomTag As String
            Dim ShownTagIndex As Integer
            Dim AlreadyShown As Boolean
            Randomize()
            ' Looper runs from 1 and stops after five links or once every tag has one, whichever
            ' comes first. Example: three tags (upper bound 2) give links 1 to 3 showing tags 0 to
            ' 2 in order.
            Do While Looper < 6 AndAlso Looper <= UBound(FoundTags, 1) + 1
                D2 = New LinkLabel
                With D2
                    .Parent = VideoPage
                    .Top = LastTop
                    .Left = Label13.Left
                    ' Names run taglinklabel_1 up to taglinklabel_5 by position.
                    .Name = "taglinklabel_" & Looper

                    .Visible = True
                    .AutoSize = True
                    ' With more than six tags, five are chosen at random. ShownTags holds the ones
                    ' already shown, so none is shown twice.
                    If UBound(FoundTags, 1) > 5 Then
                        AlreadyShown = True
                        RandomTag = ""
                        Do While AlreadyShown
                            ' The draw repeats until it picks a tag not yet in ShownTags, whose
                            ' slot 0 stays empty because Looper starts at 1.
                            RandomTag = FoundTags(Int(UBound(FoundTags, 1) * Rnd()))
                            AlreadyShown = False
                            For ShownTagIndex = 0 To 10
                                If ShownTags(ShownTagIndex) = RandomTag Then
                                    AlreadyShown = True
                                End If
                            Next ShownTagIndex
                        Loop
                        .Text = RandomTag
                        ' Recorded at the link's own number so that later draws skip this tag.
                        ShownTags(Looper) = .Text
                    Else
                        .Text = FoundTags(Looper - 1)
                    End If
                    .Refresh()

                    ' Once a link reaches within 20 pixels of the page's right edge, the loop ends
                    ' before that link's click is wired or any further link is placed.
                    If .Width + .Left >= VideoPage.Width - 20 Then
                        Exit Do
                    End If

                    ' Every tag link shares TagLinkClick, which reads the clicked link's own text.
                    AddHandler .Click, AddressOf TagLinkClick
                    LastTop = LastTop + .Height + 4
                    Looper = Looper + 1
                End With
            Loop


        End If


        ' The tag walk above has moved CurrentVideoSearchResultID, so the first row tells whether
        ' this page found anything.
        If VideoSearchArray(WhatRow, 0).ChannelID > -1 Then
            isVideoBusy_Youtube = False

            Dim TotalResults As String = "99" 'So if we see this at end ("<openSearch:totalResults>"), we'll know something else has gone wrong.
            ' The count is the text after "<openSearch:totalResults>" up to the next "<"; without
            ' the tag, the default gives (99 + 8) \ 9 = 11 pages.
            If InStr(WebDataOld, "<openSearch:totalResults>") > 0 Then
                TotalResults = Mid(WebDataOld, InStr(WebDataOld, "<openSearch:totalResults>") + 25)
                TotalResults = Mid(TotalResults, 1, InStr(TotalResults, "<") - 1)
            End If
            ' Commas are stripped first; the text then becomes a Long by implicit conversion, so a
            ' count that is not a number raises an error here.
            Dim nr As Long = Replace(TotalResults, ",", "")
            MyCurrentVideoBlock.Text = BlockStartvideo

            ' The count is clamped to 9..990, so the page count (nr + 8) \ 9 stays between 1 and 110.
            ' Example: 500 results give 508 \ 9 = 56 pages, the last one partly filled.
            If nr > 990 Then
                nr = 990
            End If

            If nr < 9 Then
                nr = 9
            End If

            MyCurrentVideoBlockLabel.Text = "/ " & ((nr + 8) \ 9)

            ' Previous is off only on page 1.
            If BlockStartvideo = 1 Then
                PrevVideoButton.Enabled = False
            Else
                PrevVideoButton.Enabled = True
            End If

            ' Next is off on the last page; for example, with 20 results, page 3 equals (20 + 8) \
            ' 9 = 3 and disables Next.
            If BlockStartvideo = (nr + 8) \ 9 Then
                NextVideoButton.Enabled = False
            Else
                NextVideoButton.Enabled = True
            End If
            MyCurrentVideoBlock.Enabled = True
        Else
            ' With no results, the pager resets to page 1 of 1 and all its controls are disabled.
            CurrentVideoPage = 0
            PrevVideoButton.Enabled = False
            MyCurrentVideoBlock.Text = 1
            MyCurrentVideoBlockLabel.Text = "/ 1"
            NextVideoButton.Enabled = False
            MyCurrentVideoBlock.Enabled = False
            isVideoBusy_Youtube = False
        End If
        ' The busy flag has been cleared on both paths; the cursor goes back to the default last.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills row WhatRow of VideoSearchArray from a Google video feed in the same way as the
    ''' YouTube handler, but attributes are double-quoted and the play link is rebuilt from an id.
    ''' No tags or pager are produced here; the method ends by clearing isVideoBusy_Google. The same
    ''' first-bound rule of 10 applies to the array.
    ''' </summary>
    Friend Sub ProcessVideos_Google(ByVal WebData As String, ByVal WhatRow As Integer)
        'Find a "<media:group>" or similar end tag.


        Dim FoundGroupTag As String
        Dim CurrentVideoSearchResultID As Integer = 0
        Dim WebDataOld As String = WebData

        ' Saved under a separate file name per page, apart from the YouTube pages.
        IO.File.WriteAllText(Application.StartupPath & "\temp\page_google_" & BlockStartvideo & ".txt", WebData)

        If InStr(WebDataOld, "<openSearch:totalResults>") > 0 Then
            'This is the number of results we got from the video search.
            FoundGroupTag = Mid(WebDataOld, InStr(WebDataOld, "<openSearch:totalResults>") + 25)
            FoundGroupTag = Mid(FoundGroupTag, 1, InStr(FoundGroupTag, "<") - 1)
            ' A page that starts at or past the total count parses nothing, so the row holds only
            ' the closing entry. Example: with 20 results, page 4 gives 27 >= 20 and is emptied,
            ' while page 3 gives 18 and is parsed. Val turns non-numeric text into 0, which
            ' empties every page from 1 up.
            If (BlockStartvideo - 1) * 9 >= Val(FoundGroupTag) Then
                WebData = ""
            End If
        End If

        Dim GroupTag As String = "<media:group>"
        If InStr(LCase(WebData), GroupTag) > 0 Then
            Do While Len(WebData) > 0
                If InStr(LCase(WebData), GroupTag) = 0 Then
                    Exit Do
                End If

                'Find the ending "</media:group>" tag.
                FoundGroupTag = Mid(WebData, InStr(LCase(WebData), "<media:group>") + 13)
                FoundGroupTag = Mid(FoundGroupTag, 1, InStr(LCase(FoundGroupTag), "</media:group>"))
                WebData = Mid(WebData, InStr(WebData, "</media:group>") + 14)

                'Say our found "group" tag was correct, now process it.

                'Find Channel Name
                'Original Channel Name
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:title") + 12)
                'Cleaned channel name
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, ">") + 1)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName, "</media:title>") - 1)

                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = FixWebQuotes(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName)

                'Find Thumbnail
                'Original
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:thumbnail") + 16)
                'Cleaned Thumbnail
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, """") + 1)
                ' Here the thumbnail is the first double-quoted value after "<media:thumbnail",
                ' and it must start with "http" to be kept.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, """") - 1)
                If Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, 1, 4) <> "http" Then
                    VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
                End If
                ' The feed escapes "&" in URLs as "&amp;", which would break the thumbnail
                ' request.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Replace(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, "&amp;", "&")
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail

                'Find Link URL (Only one, so no channel link array)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(FoundGroupTag, InStr(FoundGroupTag, "<media:player") + 14)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, """") + 1)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, 1, InStr(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, """") - 1)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = FixWebQuotes(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL)

                ' FixWebQuotes has already run, so the "&" search sees its output. Only the text
                ' between the first "=" and the next "&" is kept: IndexOf is zero-based, so + 2
                ' starts Mid just after "=", and the zero-based index of "&" is the length to
                ' keep. Example: "a?docid=123&hl=x" gives "123".
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL.IndexOf("=") + 2)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL, 1, VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL.IndexOf("&"))
                ' The id is joined to the fixed play-page prefix, and that address also becomes
                ' the link below.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = "http://video.google.com/videoplay?docid=" & VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL

                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = "Website"

                'Have video play audio only = 0
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
                'No channel id ( = 0)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = 0
                'No channel information.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
                'We don't do indexing with videos, so do NOT index it, so we don't have problems.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1

                CurrentVideoSearchResultID = CurrentVideoSearchResultID + 1
                If CurrentVideoSearchResultID > VideoSearchArray.GetUpperBound(1) Then
                    ReDim Preserve VideoSearchArray(10, VideoSearchArray.GetUpperBound(1) + 1)
                End If

            Loop
        End If

        'Make sure the "end" of our array is blank. So list knows when to stop.
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DefaultChannel = 1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = ""
        ' Only this busy flag is reset; the pager and tag links are left as they were.
        isVideoBusy_Google = False

    End Sub

    ''' <summary>
    ''' Scrapes an HTML results page instead of a feed. Each result is found by its class="gpadding"
    ''' marker, and its id, thumbnail and title are read in that order from the text after the
    ''' marker, each search starting where the previous one stopped.
    ''' </summary>
    Friend Sub ProcessVideos_Google_Old(ByVal WebData As String, ByVal WhatRow As Integer)
        Dim CurrentVideoSearchEndTag As String
        Dim FoundGroupTag As String
        Dim WebDataOld As String

        WebDataOld = WebData
        Dim FoundTags(0) As String
        Dim CurrentVideoSearchResultID As Integer = 0

        IO.File.WriteAllText(Application.StartupPath & "\temp\page_google_" & BlockStartvideo & ".txt", WebData)


        'Find a "class="gpadding"" start tag.
        CurrentVideoSearchEndTag = "class=""gpadding"""
        ' The walk stops as soon as the rest of the page lacks either the marker or a "?docid=",
        ' so a marker after the last id adds nothing.
        If InStr(LCase(WebData), CurrentVideoSearchEndTag) > 0 Then
            Do While Len(WebData) > 0
                If InStr(LCase(WebData), CurrentVideoSearchEndTag) = 0 Then
                    Exit Do
                End If
                If InStr(LCase(WebData), "?docid=") = 0 Then
                    Exit Do
                End If

                FoundGroupTag = Mid(WebData, InStr(LCase(WebData), CurrentVideoSearchEndTag) + Len(CurrentVideoSearchEndTag))
                If FoundGroupTag.Contains("?docid") = False Then Exit Do
                FoundGroupTag = Mid(FoundGroupTag, InStr(FoundGroupTag, "?docid=") + 7)
                ' The id runs up to the escaped "&amp" that follows it in the page.
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = "http://video.google.com/videoplay?docid=" & Mid(FoundGroupTag, 1, InStr(FoundGroupTag, "&amp") - 1)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = 0
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = "Website"

                'Find Thumbnail
                If LCase(FoundGroupTag).Contains("img src=""") = False Then Exit Do
                ' When the Exit Do above is taken, the counter has not moved, so the closing blank
                ' entry overwrites that result's half-filled id. Otherwise the thumbnail is the
                ' text up to the next double quote.
                FoundGroupTag = Mid(FoundGroupTag, InStr(FoundGroupTag, "img src=""") + 9)
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Mid(FoundGroupTag, 1, InStr(LCase(FoundGroupTag), """") - 1)
                If Mid(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, 1, 4) <> "http" Then
                    VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
                End If
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = Replace(VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail, "&amp;", "&")
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail

                'Find a "Group" that has all the information we need.
                WebData = Mid(WebData, InStr(LCase(WebData), CurrentVideoSearchEndTag) + 22)

                'Find Channel Name
                FoundGroupTag = Mid(FoundGroupTag, InStr(FoundGroupTag, "<a href="))
                FoundGroupTag = Mid(FoundGroupTag, InStr(FoundGroupTag, ">") + 1)

                ' The title is the anchor text after the thumbnail: the cut at "</a>" keeps that
                ' tag's "<", and the next line drops it. Example: "<a href="v">My Clip</a>" gives
                ' "My Clip".
                FoundGroupTag = Mid(FoundGroupTag, 1, InStr(FoundGroupTag, "</a>"))
                FoundGroupTag = Mid(FoundGroupTag, 1, FoundGroupTag.Length - 1)

                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = FixWebQuotes(FoundGroupTag)

                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
                VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1
                ' WebData was moved past this marker earlier, so the next pass reads the following
                ' result; the counter advances only for a result that got this far.
                CurrentVideoSearchResultID = CurrentVideoSearchResultID + 1

                If CurrentVideoSearchResultID > VideoSearchArray.GetUpperBound(1) Then
                    ReDim Preserve VideoSearchArray(10, VideoSearchArray.GetUpperBound(1) + 1)
                End If

            Loop
        End If
        'Make sure the "end" of our array is blank. So list knows when to stop.
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelName = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).LinkURLDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelURL = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelAudioOnly = 0
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelDescription = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DefaultChannel = 1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ChannelID = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).DisplayIndex = -1
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNail = ""
        VideoSearchArray(WhatRow, CurrentVideoSearchResultID).ThumbNailUrl = ""
        ' As in the feed handlers, the row ends with a blank entry whose ChannelID is -1, and the
        ' Google busy flag is cleared.
        isVideoBusy_Google = False

    End Sub

    ''' <summary>
    ''' Handles clicks on the suggested tag links. The clicked link's text becomes the new search
    ''' term and is read late-bound from Sender, so any sender must have a Text property.
    ''' </summary>
    Friend Sub TagLinkClick(ByVal Sender As Object, ByVal e As System.EventArgs)

        VideoTagSearch = True
        ' VideoTagSearch is set before the deferred click, so the search it starts finds the flag
        ' already raised.
        VideoSearchBox.Text = Sender.text
        ' The search disposes the tag links, this one too, so it starts once its click is over.
        BeginInvoke(New MethodInvoker(AddressOf VideoSearchButton.PerformClick))

    End Sub
End Class
