Option Strict Off
Option Explicit On


Imports System.Net
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Printing


Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses a channel-list reply into the Channels array and rebuilds the ChannelsByName list
    ''' view, its groups and the favourites paging buttons. Each record in the reply fills the last
    ''' array slot, then the array grows by one. A reply with no record markers leaves a single
    ''' placeholder in slot 0. IsChannelsBusy is cleared at the end on every path.
    ''' </summary>
    Friend Sub ProcessChannels(ByVal WebData As String)
        Dim ExitFor As Boolean
        Dim I As Integer
        Dim CurIndex As Integer = 0
        Dim X As Integer
        Dim RetVal As String
        Dim Type As String

        'Update block data
        If WebData IsNot Nothing Then
            If WebData.Contains("<count>") Then
                RetVal = Mid(WebData, InStr(LCase(WebData), "<count>") + Len("<count>"), InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - Len("<count>"))
                ' A count of "0" shows "1 / 1". Otherwise the total is the count divided by 100,
                ' rounded up, so a count of 250 shows " / 3".
                If RetVal = "0" Then
                    MyCurrentChannelBlock.Text = "1"
                    MyChannelBlockLabel.Text = " / 1"
                Else
                    MyCurrentChannelBlock.Text = CStr(blockstartFav / 100 + 1)
                    MyChannelBlockLabel.Text = " / " & Math.Ceiling(CLng(RetVal) / 100)
                End If
            End If
        End If
        ' Records are only parsed when both the start and end markers occur somewhere in the
        ' reply. Otherwise the else branch writes a placeholder channel.
        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then
            Do While Len(WebData) > 0
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then
                    Exit Do
                End If
                ' Takes the text from four characters past the start marker through the first
                ' character of the end marker. With the start marker at 1 and the end marker at
                ' 20, Mid starts at 5 and takes 16 characters (5 to 20). RetVal therefore ends
                ' with the Chr(1) that terminates its last field.
                RetVal = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, _
                InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                ' Drops the reply through the end marker (+3 is its length), so the next pass
                ' finds the following record.
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)
                ' These fields are set only when their code appears in the record, so the slot
                ' first gets known values for them.
                Channels(Channels.GetUpperBound(0)).AudioPicture = ""
                Channels(Channels.GetUpperBound(0)).LinkURL = ""
                Channels(Channels.GetUpperBound(0)).Personal = False
                Channels(Channels.GetUpperBound(0)).IsMain = False
                ' Each field is a two-character code followed by a value that runs up to the next
                ' Chr(1). For "03Name" & Chr(1) the Chr(1) is at 7, so Mid(RetVal, 3, 4) gives
                ' "Name". Unknown codes are consumed with no effect.
                Do Until Len(RetVal) <= 0
                    Type = Mid(RetVal, 1, 2)
                    If Type = "01" Then
                        ' ChannelURL is built as soon as the ID field is read, from the ID and the
                        ' current user's encoded credentials.
                        Channels(Channels.GetUpperBound(0)).ChannelID = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                        Channels(Channels.GetUpperBound(0)).ChannelURL = "http://www.stream" & URLInsert & "hub.example/svcconnect/radiotvrecord.php?id=" & _
                        Channels(Channels.GetUpperBound(0)).ChannelID & "&login=" & UrlEncode(CurrentUser.UserID) & "&p=" & UrlEncode(CurrentUser.UserPwd)
                    ElseIf Type = "02" Then 'Channel type
                        Channels(Channels.GetUpperBound(0)).ChannelType = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "03" Then 'Channel
                        Channels(Channels.GetUpperBound(0)).ChannelName = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "04" Then 'Channel Description
                        Channels(Channels.GetUpperBound(0)).ChannelDescription = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "05" Then 'Audio only
                        Channels(Channels.GetUpperBound(0)).ChannelAudioOnly = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "06" Then 'Default
                        Channels(Channels.GetUpperBound(0)).DefaultChannel = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "08" Then 'Audio Only image file
                        Channels(Channels.GetUpperBound(0)).AudioPicture = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "09" Then 'Link
                        Channels(Channels.GetUpperBound(0)).LinkURL = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "0a" Then 'Link URL Description
                        Channels(Channels.GetUpperBound(0)).LinkURLDescription = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "0f" Then 'User created channel
                        Channels(Channels.GetUpperBound(0)).Personal = True
                    ElseIf Type = "10" Then 'Main Channel
                        Channels(Channels.GetUpperBound(0)).IsMain = True
                    ElseIf Type = "0b" Then
                        Channels(Channels.GetUpperBound(0)).SubCat = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "0c" Then
                        Channels(Channels.GetUpperBound(0)).Country = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                        ' Same capitalisation as the country list, e.g. "FRANCE" becomes "France".
                        Channels(Channels.GetUpperBound(0)).Country = Mid(Channels(Channels.GetUpperBound(0)).Country, 1, 1) & LCase(Mid(Channels(Channels.GetUpperBound(0)).Country, 2))
                    ElseIf Type = "0d" Then
                        Channels(Channels.GetUpperBound(0)).Town = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    ElseIf Type = "0e" Then
                        Channels(Channels.GetUpperBound(0)).Language = Mid(RetVal, 3, InStr(RetVal, Chr(1)) - 3)
                    End If
                    ' Moves past the field's terminating Chr(1). The flag codes "0f" and "10" are
                    ' consumed the same way.
                    RetVal = Mid(RetVal, InStr(RetVal, Chr(1)) + 1)
                Loop
                ' Each complete record grows the array by one, so after parsing the final slot is
                ' the unfilled one.
                ReDim Preserve Channels(Channels.GetUpperBound(0) + 1)
            Loop
        Else
            ' The placeholder's description depends on whether the reply carries an ODBC provider
            ' error text. In both cases ChannelID is 0.
            If InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
                Channels(0).ChannelName = "No Channels found"
                Channels(0).LinkURL = ""
                Channels(0).LinkURLDescription = ""
                Channels(0).ChannelURL = ""
                Channels(0).ChannelAudioOnly = 0
                Channels(0).ChannelDescription = "No Records found - Please Try again"
                Channels(0).DefaultChannel = 1
                Channels(0).ChannelID = 0
            Else
                Channels(0).ChannelName = "No Channels found"
                Channels(0).LinkURL = ""
                Channels(0).LinkURLDescription = ""
                Channels(0).ChannelURL = ""
                Channels(0).ChannelAudioOnly = 0
                Channels(0).ChannelDescription = "Check connection and press Search"
                Channels(0).DefaultChannel = 1
                Channels(0).ChannelID = 0
            End If
        End If
        ChannelsByName.Items.Clear()
        ' The For bound is evaluated once, so this removes the first group as many times as there
        ' were groups at the start, which empties the collection.
        For X = 1 To ChannelsByName.Groups.Count
            ChannelsByName.Groups.Remove(ChannelsByName.Groups(0))
        Next
        For I = 0 To Channels.GetUpperBound(0)
            ' Index 0 is always listed so that a placeholder in slot 0 appears. Later slots are
            ' listed only with a positive ChannelID.
            If I = 0 Or (I > 0 And Channels(I).ChannelID > 0) Then
                ChannelsByName.Items.Add(Channels(I).ChannelID.ToString, _
                Channels(I).ChannelName, CInt(Channels(I).ChannelAudioOnly))
                ' Items are keyed by the ChannelID string. Tag keeps the array index so a selected
                ' row can be traced back to its Channels entry.
                ChannelsByName.Items(Channels(I).ChannelID.ToString).Tag = I
                ChannelsByName.Items(Channels(I).ChannelID.ToString).SubItems.Add(Channels(I).SubCat)
                ChannelsByName.Items(Channels(I).ChannelID.ToString).SubItems.Add(Channels(I).Town)
                ChannelsByName.Items(Channels(I).ChannelID.ToString).SubItems.Add(Channels(I).ChannelDescription)
            End If

            ' Only channels with a positive ID are grouped. The group header is "Country,
            ' ChannelType, Language".
            If Channels(I).ChannelID > 0 Then
                ExitFor = False
                For CurIndex = 0 To ChannelsByName.Groups.Count - 1
                    ' On a match, Exit For leaves CurIndex at the matching group's index, which
                    ' the else branch below uses.
                    If ChannelsByName.Groups(CurIndex).Header = Channels(I).Country & ", " & Channels(I).ChannelType & ", " & Channels(I).Language Then
                        ExitFor = True
                        Exit For
                    End If
                Next
                If Not ExitFor Then
                    ChannelsByName.Groups.Add(Channels(I).Country & ", " & Channels(I).ChannelType & ", " & Channels(I).Language, Channels(I).Country & ", " & Channels(I).ChannelType & ", " & Channels(I).Language)
                    ' The item just added is the last one. It is put either in a newly appended
                    ' group or in the matching group found above.
                    ChannelsByName.Items(ChannelsByName.Items.Count - 1).Group = ChannelsByName.Groups(ChannelsByName.Groups.Count - 1)
                Else
                    ChannelsByName.Items(ChannelsByName.Items.Count - 1).Group = ChannelsByName.Groups(CurIndex)
                End If
            End If
        Next
        If ChannelsByName.Items.Count > 0 Then ChannelsByName.Items.Item(0).Selected = True
        ' Previous is disabled only at offset 0. Next is enabled only when the list has 100 or
        ' more items, which means a full block was returned.
        If blockstartFav = 0 Then
            PrevFavouritesButton.Enabled = False
            If ChannelsByName.Items.Count < 100 Then
                NextFavouritesbutton.Enabled = False
            Else
                NextFavouritesbutton.Enabled = True
            End If
        Else
            PrevFavouritesButton.Enabled = True
            If ChannelsByName.Items.Count < 100 Then
                NextFavouritesbutton.Enabled = False
            Else
                NextFavouritesbutton.Enabled = True
            End If
        End If
        Cursor.Current = System.Windows.Forms.Cursors.Default

        IsChannelsBusy = False
    End Sub

    Private Sub SelectButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectButton.Click
        ' With an empty channel list, StartChannel is never called.
        If ChannelsByName.Items.Count = 0 Then Exit Sub
        StartChannel()

    End Sub

    ''' <summary>
    ''' Releasing the mouse capture and then sending a caption-area left-button-down message makes
    ''' Windows treat the drag as a title-bar drag, so the form moves with the mouse.
    ''' </summary>
    Private Sub Label1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseMove
        cBlnDragging = True
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim lngResult As Long
            ReleaseCapture()
            lngResult = SendMessage(Me.Handle.ToInt32, WM_NCLBUTTONDOWN, HTCAPTION, 0)
        End If
        cBlnDragging = False
    End Sub


    Private Sub SelectButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectButton.MouseDown
        SelectButton.ImageIndex = 1
    End Sub

    Private Sub SelectButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectButton.MouseUp
        SelectButton.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Builds the artist query and starts an InetVideoCodeArtists request.
    ''' InetVideoCodeArtists_StateChanged then processes the reply and calls LoadVideoCodeSongs.
    ''' </summary>
    Friend Sub LoadVideoCodeArtists(Optional ByVal CA As String = "")
        Dim st As Integer = 0

        ' A second call while a request is in flight is ignored. With no connection, the views
        ' show "Check Connection" and the busy flag is left unset.
        If isMusicBusy Then Exit Sub
        If Not IsConnectionAvailable() Then
            VideoCodeArtistView.Items.Clear()
            VideoCodeSongView.Items.Clear()
            VideoCodeArtistView.Items.Add("Check Connection")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ' The flag is set before DoEvents, so clicks handled during DoEvents hit the busy check
        ' above and return.
        isMusicBusy = True
        Application.DoEvents()
        ReDim Vids(0)
        VideoCodeArtistView.Items.Clear()
        VideoCodeSongView.Items.Clear()
        VideoCodeArtistView.HotTracking = False
        VideoCodeSongView.HotTracking = False

        Dim strSearch As String = ""
        Dim WebResponse As String = ""

        ' A non-empty CA is remembered in LastCA. While LastCA is set, the name and description
        ' filters are not sent.
        If CA.Length > 0 Then LastCA = CA
        If LastCA.Length > 0 Then
            strSearch += "&ca=" & LastCA
        Else
            If ChannelName.Text.Length > 0 Then
                strSearch += "&cn=" & UrlEncode(ChannelName.Text.ToString)
            End If
            If ChannelDescription.Text.Length > 0 Then
                strSearch += "&cd=" & UrlEncode(ChannelDescription.Text.ToString)
            End If
        End If
        ' Media type index 1 sends ao=1, index 2 sends ao=0, and index 0 adds no filter.
        If ChannelMediaType.SelectedIndex = 1 Then
            strSearch += "&ao=1"
        ElseIf ChannelMediaType.SelectedIndex = 2 Then
            strSearch += "&ao=0"
        End If
        ' The offset resets unless a paging handler set FirstSearch to False first. FirstSearch is
        ' then set back to True so the next plain search starts at block 1.
        If FirstSearch Then
            blockstartVid = 0
        End If
        FirstSearch = True
        If blockstartVid > 0 Then
            strSearch += "&start=" & blockstartVid
        End If

        ' The flag is only cleared here if Execute throws. LoadVideoCodeSongs, which the response
        ' handler calls right after processing the artists, exits early while isMusicBusy is still
        ' True.
        Try
            InetVideoCodeArtists.Execute("http://www.stream" & URLInsert & "hub.example/svcconnect/videocodeguide_artist.php?full=yes" & strSearch, "POST", "", "")
        Catch
            Cursor.Current = Cursors.Default
            isMusicBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as LoadVideoCodeArtists, but for the featured views. It uses its own busy flag,
    ''' offset and remembered LastFeatured, adds ft=1 to the query, and shares FirstSearch with the
    ''' other searches.
    ''' </summary>
    Friend Sub LoadFeaturedArtists(Optional ByVal CA As String = "")
        Dim st As Integer = 0

        If isFeaturedArtistBusy Then Exit Sub
        If Not IsConnectionAvailable() Then
            FeaturedArtistView.Items.Clear()
            FeaturedSongView.Items.Clear()
            FeaturedArtistView.Items.Add("Check Connection")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        isFeaturedArtistBusy = True
        Application.DoEvents()
        ' Only FeaturedSongs is reset here. Vids and the video-code views are untouched.
        ReDim FeaturedSongs(0)
        FeaturedArtistView.Items.Clear()
        FeaturedSongView.Items.Clear()
        FeaturedArtistView.HotTracking = False
        FeaturedSongView.HotTracking = False

        Dim strSearch As String = ""

        If CA.Length > 0 Then LastFeatured = CA
        If LastFeatured.Length > 0 Then
            strSearch += "&ca=" & LastFeatured
        Else
            If ChannelName.Text.Length > 0 Then
                strSearch += "&cn=" & UrlEncode(ChannelName.Text.ToString)
            End If
            If ChannelDescription.Text.Length > 0 Then
                strSearch += "&cd=" & UrlEncode(ChannelDescription.Text.ToString)
            End If
        End If
        If ChannelMediaType.SelectedIndex = 1 Then
            strSearch += "&ao=1"
        ElseIf ChannelMediaType.SelectedIndex = 2 Then
            strSearch += "&ao=0"
        End If
        If FirstSearch Then
            BlockStartFeaturedArtist = 0
        End If
        FirstSearch = True
        If BlockStartFeaturedArtist > 0 Then
            strSearch += "&start=" & BlockStartFeaturedArtist
        End If

        Try
            InetFeaturedArtist.Execute("http://www.stream" & URLInsert & "hub.example/svcconnect/videocodeguide_artist.php?ft=1&full=yes" & strSearch, "POST", "", "")
        Catch
            Cursor.Current = Cursors.Default
            isFeaturedArtistBusy = False
        End Try

    End Sub

    ''' <summary>
    ''' Requests the songs of the selected artist, or of the first artist when none is selected. It
    ''' shares isMusicBusy with LoadVideoCodeArtists.
    ''' </summary>
    Friend Sub LoadVideoCodeSongs()
        Dim st As Integer = 0
        If VideoCodeArtistView.Items.Count = 0 Then Exit Sub
        ' The first artist is selected before the busy check, so this happens even when the call
        ' then exits.
        If VideoCodeArtistView.SelectedItems.Count = 0 Then VideoCodeArtistView.Items(0).Selected = True

        If isMusicBusy Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        isMusicBusy = True
        Application.DoEvents()

        Dim strSearch As String = ""
        If ChannelDescription.Text.Length > 0 Then
            strSearch += "&cd=" & UrlEncode(ChannelDescription.Text.ToString)
        End If
        If ChannelMediaType.SelectedIndex = 1 Then
            strSearch += "&ao=1"
        ElseIf ChannelMediaType.SelectedIndex = 2 Then
            strSearch += "&ao=0"
        End If
        ' Only the description and media-type filters are sent with the artist. Name and
        ' remembered-category filters are not.
        strSearch += "&artist=" & UrlEncode(VideoCodeArtistView.SelectedItems(0).Text)
        Try
            InetVideoCodeSongs.Execute("http://www.stream" & URLInsert & "hub.example/svcconnect/videocodeguide_song.php?mt='wmv'" & strSearch, "POST", "", "")
        Catch
            Cursor.Current = Cursors.Default
            isMusicBusy = False
        End Try

    End Sub
    ''' <summary>
    ''' Featured counterpart of LoadVideoCodeSongs. It uses isFeaturedArtistBusy and the featured
    ''' views, and adds ft=1 to the query.
    ''' </summary>
    Friend Sub LoadFeaturedSongs()

        Dim st As Integer = 0
        If FeaturedArtistView.Items.Count = 0 Then Exit Sub
        ' As with the video-code songs, a missing selection falls back to the first featured
        ' artist before the busy check.
        If FeaturedArtistView.SelectedItems.Count = 0 Then FeaturedArtistView.Items(0).Selected = True

        If isFeaturedArtistBusy Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        isFeaturedArtistBusy = True
        Application.DoEvents()


        Dim strSearch As String = ""
        If ChannelDescription.Text.Length > 0 Then
            strSearch += "&cd=" & UrlEncode(ChannelDescription.Text.ToString)
        End If
        If ChannelMediaType.SelectedIndex = 1 Then
            strSearch += "&ao=1"
        ElseIf ChannelMediaType.SelectedIndex = 2 Then
            strSearch += "&ao=0"
        End If
        strSearch += "&artist=" & UrlEncode(FeaturedArtistView.SelectedItems(0).Text)
        Try
            InetFeaturedSongs.Execute("http://www.stream" & URLInsert & "hub.example/svcconnect/videocodeguide_song.php?ft=1" & strSearch, "POST", "", "")
        Catch
            Cursor.Current = Cursors.Default
            isFeaturedArtistBusy = False
        End Try

    End Sub


End Class
