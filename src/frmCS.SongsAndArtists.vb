' Turns delimited text responses from a web service into lists of artists and songs shown in
' ListView controls. Each response holds records that start with Chr(1)&"00" and end with
' Chr(1)&"ff". Inside a record, each field is a two-character tag, then a value, then a Chr(1).
' ProcessVideoCodeArtists fills the artist list, grouped by country, and sets the paging controls.
' The two song routines parse records into the shared Vids and FeaturedSongs arrays, and each
' reads the artist currently selected in its artist view. Every routine ends by clearing its busy
' flag, so callers are expected to set that flag before requesting data.
Imports WMPLib
Imports AxWMPLib
Imports System.Text.RegularExpressions

Partial Public Class frmCS

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Vids from WebData and then fills VideoCodeSongView. Index 0 always holds either the
    ''' first parsed record or a placeholder message. VideoCodeArtistView must have a selected item,
    ''' or SelectedItems(0) throws.
    ''' </summary>
    Private Sub ProcessVideoCodeSongs(ByVal WebData As String)
        Dim k As Integer
        Dim i As Integer = 0
        Dim line As String
        Dim TempData As String
        Dim TempData2 As String

        ' The array is reset to one empty slot, so records from an earlier call never survive.
        ReDim Vids(0)
        ' Both markers are matched without regard to case, because WebData is lowercased before
        ' the search. If either marker is missing, the response is treated as having no records.
        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            Do While Len(WebData) > 0
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then
                    Exit Do
                Else
                    ' The record body starts just after the marker and the Chr(1) that follows it,
                    ' and runs through the Chr(1) that opens "ff". For example,
                    ' Chr(1)&"00"&Chr(1)&"0142"&Chr(1)&"ff" gives a marker at position 1 and "ff"
                    ' at position 9, so the length is 9-1-3=5 and line is "0142"&Chr(1). The
                    ' trailing Chr(1) is what lets the field loop end the last field.
                    line = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                    ' The rest of the response resumes just after the "ff" of the record just
                    ' read.
                    WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)
                End If
                ' Defaults are set once per record, before its fields are read, so a record
                ' without a given tag keeps these values.
                Vids(Vids.GetUpperBound(0)).AudioPicture = ""
                Vids(Vids.GetUpperBound(0)).LinkURL = ""
                Vids(Vids.GetUpperBound(0)).Personal = False
                Vids(Vids.GetUpperBound(0)).IsMain = False
                Vids(Vids.GetUpperBound(0)).ChannelType = ""
                ' The selected artist's name is used unless the record supplies a "03" field.
                Vids(Vids.GetUpperBound(0)).ChannelName = VideoCodeArtistView.SelectedItems(0).Text
                ' Each pass reads one field: the first two characters are the tag, and the value
                ' runs from character 3 up to the next Chr(1). Tags are compared case-sensitively,
                ' and unknown tags such as "07" are skipped.
                Do While Len(line) > 0
                    TempData = Mid(line, 1, 2)
                    If TempData = "01" Then
                        ' CLng raises an exception if the value is not numeric, which would abort
                        ' the whole parse.
                        Vids(Vids.GetUpperBound(0)).ChannelID = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                        ' The record URL is built from the ID when the "01" field is read, using
                        ' the URLInsert value current at that moment.
                        Vids(Vids.GetUpperBound(0)).ChannelURL = "http://www.stream" & URLInsert & "site.example/connect/" & "videocoderecord.php?id=" & Vids(Vids.GetUpperBound(0)).ChannelID
                    ElseIf TempData = "02" Then
                        Vids(Vids.GetUpperBound(0)).ChannelType = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "03" Then
                        Vids(Vids.GetUpperBound(0)).ChannelName = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "04" Then
                        Vids(Vids.GetUpperBound(0)).ChannelDescription = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "05" Then
                        Vids(Vids.GetUpperBound(0)).ChannelAudioOnly = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                    ElseIf TempData = "06" Then
                        Vids(Vids.GetUpperBound(0)).DefaultChannel = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                    ElseIf TempData = "08" Then
                        Vids(Vids.GetUpperBound(0)).AudioPicture = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "09" Then
                        Vids(Vids.GetUpperBound(0)).LinkURL = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0a" Then
                        Vids(Vids.GetUpperBound(0)).LinkURLDescription = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0f" Then
                        ' The "0f" and "10" flags ignore any value. The mere presence of the tag
                        ' sets them.
                        Vids(Vids.GetUpperBound(0)).Personal = True
                    ElseIf TempData = "10" Then
                        Vids(Vids.GetUpperBound(0)).IsMain = True
                    ElseIf TempData = "0b" Then
                        Vids(Vids.GetUpperBound(0)).SubCat = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0c" Then
                        Vids(Vids.GetUpperBound(0)).Country = Mid(line, 3, InStr(line, Chr(1)) - 3)
                        ' Only the first character keeps its case and the rest is lowercased, so
                        ' "UNITED STATES" becomes "United states".
                        Vids(Vids.GetUpperBound(0)).Country = Mid(Vids(Vids.GetUpperBound(0)).Country, 1, 1) & LCase(Mid(Vids(Vids.GetUpperBound(0)).Country, 2))
                    ElseIf TempData = "0d" Then
                        Vids(Vids.GetUpperBound(0)).Town = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0e" Then
                        Vids(Vids.GetUpperBound(0)).Language = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    End If
                    ' This drops the field just read, including its Chr(1) terminator.
                    line = Mid(line, InStr(line, Chr(1)) + 1)
                Loop
                ' A new slot is appended after every record, so the array always ends with one
                ' unfilled element whose ChannelID is 0.
                ReDim Preserve Vids(Vids.GetUpperBound(0) + 1)
            Loop
        ElseIf InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
            ' A database driver error in the response is shown as a single "no records"
            ' placeholder with ChannelID 0.
            Vids(0).ChannelName = "No channels found"
            Vids(0).LinkURL = ""
            Vids(0).LinkURLDescription = ""
            Vids(0).ChannelURL = ""
            Vids(0).ChannelAudioOnly = 0
            Vids(0).ChannelDescription = "No Records found - please Try Again"
            Vids(0).DefaultChannel = 1
            Vids(0).ChannelID = 0
        Else
            ' Any other response without record markers, such as an empty or failed download, gets
            ' the connection message instead.
            Vids(0).ChannelName = "No channels found"
            Vids(0).LinkURL = ""
            Vids(0).LinkURLDescription = ""
            Vids(0).ChannelURL = ""
            Vids(0).ChannelAudioOnly = 0
            Vids(0).ChannelDescription = "Check your connection and press Search"
            Vids(0).DefaultChannel = 1
            Vids(0).ChannelID = 0
        End If
        VideoCodeSongView.Items.Clear()

        ' The upper bound is evaluated once, so removing item 0 that many times empties the
        ' collection.
        For k = 1 To VideoCodeSongView.Groups.Count
            VideoCodeSongView.Groups.Remove(VideoCodeSongView.Groups.Item(0))
        Next

        ' Artists without a country fall into a group whose header is empty, and their songs get
        ' an empty group header as well.
        If VideoCodeArtistView.Groups(0).Header = "" Then
            VideoCodeSongView.Groups.Add("", "")
        Else
            VideoCodeSongView.Groups.Add("Songs by " + VideoCodeArtistView.SelectedItems(0).Text, "Songs by " + VideoCodeArtistView.SelectedItems(0).Text)
        End If

        For i = 0 To Vids.GetUpperBound(0)
            ' Element 0 is always listed, so a placeholder still shows. Later elements need a
            ' positive ChannelID, which drops the trailing empty slot.
            If i = 0 Or (i > 0 And Vids(i).ChannelID > 0) Then

                ' The item key is the ChannelID text, the visible text is the description, and
                ' ChannelAudioOnly is used as the image index.
                VideoCodeSongView.Items.Add(Vids(i).ChannelID.ToString, Vids(i).ChannelDescription, CInt(Vids(i).ChannelAudioOnly))
                ' Tag keeps the array index so that later code can find the full record from a
                ' selected item.
                VideoCodeSongView.Items.Item(Vids(i).ChannelID.ToString).Tag = i
                VideoCodeSongView.Items.Item(Vids(i).ChannelID.ToString).Group = VideoCodeSongView.Groups.Item(0)
            End If
        Next
        ' Selecting the first item lets selection-driven code run for it straight away.
        If VideoCodeSongView.Items.Count > 0 Then VideoCodeSongView.Items.Item(0).Selected = True

        ' Clearing the busy flag marks the song request as finished.
        Cursor.Current = Cursors.Default
        isMusicBusy = False
    End Sub

    ''' <summary>
    ''' Mirrors ProcessVideoCodeSongs for FeaturedSongs and FeaturedSongView, driven by the
    ''' selection in FeaturedArtistView. It differs in the "flv" default type and the fixed group
    ''' header.
    ''' </summary>
    Private Sub processFeaturedSongs(ByVal WebData As String)
        Dim k As Integer
        Dim i As Integer = 0

        Dim line As String
        Dim TempData As String
        Dim TempData2 As String

        ' FeaturedSongs is reset to a single empty slot, just as Vids is.
        ReDim FeaturedSongs(0)
        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            Do While Len(WebData) > 0
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then
                    Exit Do
                Else
                    ' The record extraction uses the same offsets as the song list. A record body
                    ' is kept through the Chr(1) that opens "ff".
                    line = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                    WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)
                End If
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).AudioPicture = ""
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).LinkURL = ""
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Personal = False
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).IsMain = False
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelType = ""
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelName = FeaturedArtistView.SelectedItems(0).Text
                ' Featured songs default to "flv" unless a "02" field supplies another type.
                ' As in the song list, these defaults are set once per record, before its fields
                ' are read.
                FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelType = "flv"
                Do While Len(line) > 0
                    TempData = Mid(line, 1, 2)
                    If TempData = "01" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelID = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelURL = "http://www.stream" & URLInsert & "site.example/connect/" & "videocoderecord.php?id=" & FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelID
                    ElseIf TempData = "02" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelType = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "03" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelName = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "04" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelDescription = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "05" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).ChannelAudioOnly = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                    ElseIf TempData = "06" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).DefaultChannel = CLng(Mid(line, 3, InStr(line, Chr(1)) - 3))
                    ElseIf TempData = "08" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).AudioPicture = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "09" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).LinkURL = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0a" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).LinkURLDescription = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0f" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Personal = True
                    ElseIf TempData = "10" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).IsMain = True
                    ElseIf TempData = "0b" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).SubCat = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0c" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Country = Mid(line, 3, InStr(line, Chr(1)) - 3)
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Country = Mid(FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Country, 1, 1) & LCase(Mid(FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Country, 2))
                    ElseIf TempData = "0d" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Town = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "0e" Then
                        FeaturedSongs(FeaturedSongs.GetUpperBound(0)).Language = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    End If
                    line = Mid(line, InStr(line, Chr(1)) + 1)
                Loop
                ' As with Vids, a trailing empty slot is left after the last record.
                ReDim Preserve FeaturedSongs(FeaturedSongs.GetUpperBound(0) + 1)
            Loop
        ElseIf InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
            FeaturedSongs(0).ChannelName = "No channels found"
            FeaturedSongs(0).LinkURL = ""
            FeaturedSongs(0).LinkURLDescription = ""
            FeaturedSongs(0).ChannelURL = ""
            FeaturedSongs(0).ChannelAudioOnly = 0
            FeaturedSongs(0).ChannelDescription = "No Records found - please Try Again"
            FeaturedSongs(0).DefaultChannel = 1
            FeaturedSongs(0).ChannelID = 0
        Else
            FeaturedSongs(0).ChannelName = "No channels found"
            FeaturedSongs(0).LinkURL = ""
            FeaturedSongs(0).LinkURLDescription = ""
            FeaturedSongs(0).ChannelURL = ""
            FeaturedSongs(0).ChannelAudioOnly = 0
            FeaturedSongs(0).ChannelDescription = "Check your connection and press Search"
            FeaturedSongs(0).DefaultChannel = 1
            FeaturedSongs(0).ChannelID = 0
        End If
        FeaturedSongView.Items.Clear()

        For k = 1 To FeaturedSongView.Groups.Count
            FeaturedSongView.Groups.Remove(FeaturedSongView.Groups.Item(0))
        Next
        ' Unlike the song list, the header always names the selected artist, whatever the artist
        ' view's groups contain.
        FeaturedSongView.Groups.Add("Songs by " + FeaturedArtistView.SelectedItems(0).Text, "Songs by " + FeaturedArtistView.SelectedItems(0).Text)

        For i = 0 To FeaturedSongs.GetUpperBound(0)
            ' Element 0 is kept whatever its ID. Later elements need a positive ChannelID.
            If i = 0 Or (i > 0 And FeaturedSongs(i).ChannelID > 0) Then
                FeaturedSongView.Items.Add(FeaturedSongs(i).ChannelID.ToString, FeaturedSongs(i).ChannelDescription, CInt(FeaturedSongs(i).ChannelAudioOnly))
                FeaturedSongView.Items.Item(FeaturedSongs(i).ChannelID.ToString).Tag = i
                FeaturedSongView.Items.Item(FeaturedSongs(i).ChannelID.ToString).Group = FeaturedSongView.Groups.Item(0)
            End If
        Next
        If FeaturedSongView.Items.Count > 0 Then FeaturedSongView.Items.Item(0).Selected = True

        Cursor.Current = Cursors.Default
        ' This clears the featured-artist flag, not the music flag used by the other two routines.
        isFeaturedArtistBusy = False
    End Sub

    ''' <summary>
    ''' Fills VideoCodeArtistView from WebData, grouping artists by country and updating the page
    ''' counter and Prev/Next buttons. Pages hold 100 artists, and blockstartVid is the offset of
    ''' the current page.
    ''' </summary>
    Private Sub ProcessVideoCodeArtists(ByVal WebData As String)

        Dim i As Integer = 0
        Dim line As String
        Dim TempData As String
        Dim Country As String
        Dim Exists As Boolean
        Dim k As Integer
        Dim l As Integer

        ' The total count comes from a <count> element. Without one, the page labels keep their
        ' previous text.
        If WebData IsNot Nothing AndAlso WebData.Contains("<count>") Then
            line = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)
            If line = "0" Then
                CurrentVideoCodeBlock.Text = "1"
                VideoCodeBlockLabel.Text = " / 1"
            Else
                ' Page number and total are derived from the offset and the count. For example,
                ' blockstartVid=200 and a count of 250 show "3" and " / 3".
                CurrentVideoCodeBlock.Text = CStr(blockstartVid / 100 + 1)
                VideoCodeBlockLabel.Text = " / " & Math.Ceiling(CLng(line) / 100)
            End If
        End If

        ' The list and all its groups are cleared before any record is added.
        VideoCodeArtistView.Items.Clear()

        For l = 1 To VideoCodeArtistView.Groups.Count
            VideoCodeArtistView.Groups.Remove(VideoCodeArtistView.Groups.Item(0))
        Next

        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            Do While Len(WebData) > 0
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then
                    Exit Do
                Else
                    line = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                    WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)
                End If
                ' Country is reset for each record, so an artist whose record lacks a "02" field
                ' goes under the empty-header group.
                Country = ""
                Do While Len(line) > 0
                    TempData = Mid(line, 1, 2)
                    If TempData = "02" Then
                        ' The "02" field must come before "03" within a record for the artist to
                        ' get that record's country.
                        Country = Mid(line, 3, InStr(line, Chr(1)) - 3)
                    ElseIf TempData = "03" Then
                        ' Each "03" field adds one artist item, named by the field value.
                        VideoCodeArtistView.Items.Add(Mid(line, 3, InStr(line, Chr(1)) - 3))
                        Exists = False
                        ' When a match is found, Exit For leaves k at the index of the existing
                        ' group.
                        For k = 0 To VideoCodeArtistView.Groups.Count - 1
                            If VideoCodeArtistView.Groups(k).Header = Country Then
                                Exists = True
                                Exit For
                            End If
                        Next
                        If Exists = False Then
                            VideoCodeArtistView.Groups.Add(Country, Country)
                            ' A new group is appended at the end, so the item just added is placed
                            ' in the last group.
                            VideoCodeArtistView.Items.Item(VideoCodeArtistView.Items.Count - 1).Group = VideoCodeArtistView.Groups.Item(VideoCodeArtistView.Groups.Count - 1)
                        Else
                            VideoCodeArtistView.Items.Item(VideoCodeArtistView.Items.Count - 1).Group = VideoCodeArtistView.Groups.Item(k)
                        End If
                    End If
                    line = Mid(line, InStr(line, Chr(1)) + 1)
                Loop

            Loop
        ElseIf InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
            ' The placeholder items count as one entry, so the Next button ends up disabled for
            ' them.
            VideoCodeArtistView.Items.Add("No Records found - please Try Again")
        Else
            VideoCodeArtistView.Items.Add("Check your connection and press Search")
        End If
        ' Prev is enabled only when the page is past the first one. Next is enabled only when the
        ' page is full, meaning 100 or more items, since a shorter page is taken to be the last.
        If blockstartVid = 0 Then
            PrevVideoCodeButton.Enabled = False
            If VideoCodeArtistView.Items.Count < 100 Then
                NextVideoCodeButton.Enabled = False
            Else
                NextVideoCodeButton.Enabled = True
            End If
        Else
            PrevVideoCodeButton.Enabled = True
            If VideoCodeArtistView.Items.Count < 100 Then
                NextVideoCodeButton.Enabled = False
            Else
                NextVideoCodeButton.Enabled = True
            End If
        End If
        ' This clears the same busy flag as the song list routine.
        isMusicBusy = False
    End Sub


End Class
