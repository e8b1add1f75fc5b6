Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses a delimited TV channel listing into TVArray, then rebuilds TVView from it. Rows are
    ''' grouped by country, type and language, and the paging controls are updated. Each item's Tag
    ''' stores its array index, which the link-label handlers use to find the record again.
    ''' </summary>
    Private Sub ProcessTV(ByVal WebData As String)

        Dim SubCat As String
        Dim p As Integer
        Dim Cntr As Integer

        Dim IsNew As Boolean
        Dim IsOK As Boolean

        Dim gl As Integer

        Dim sTemp As String
        Dim s As String


        p = 0

        'Work out Block 

        If Not WebData Is Nothing Then

            ' The <count> value is the total number of matches on the server, used to show
            ' "current page / total pages" for pages of 100.
            If WebData.Contains("<count>") Then

                ' The offset of 7 is the length of "<count>", so this takes the text between the
                ' two tags. For "<count>250</count>" it yields "250".
                sTemp = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)

                ' A zero count still shows page 1 of 1 rather than 0.
                If sTemp = "0" Then
                    CurrentTVBlock.Text = "1"
                    TVBlockLabel.Text = " / 1"
                Else
                    ' BlockStartTV is the offset of the first record on this page. With
                    ' BlockStartTV = 200 and count 250, the labels read "3" and " / 3" (Ceiling of
                    ' 2.5).
                    CurrentTVBlock.Text = CStr((CDbl(BlockStartTV) / 100) + 1)
                    TVBlockLabel.Text = " / " & CStr(Math.Ceiling(CLng(sTemp) / 100))
                End If

            End If

        End If

        'Delete actual Remote list

        ReDim TVArray(0)

        'Process Web Page

        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            ' Before this loop, TVArray is reset to a single element. Records sit between a
            ' Chr(1)&"00" start marker and a Chr(1)&"ff" end marker, matched case-insensitively.
            ' If either marker is missing, the placeholder branch below runs instead.
            Do While Len(WebData) > 0

                ' The loop ends once no end marker remains, so trailing text after the last record
                ' is ignored.
                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then Exit Do

                ' The record body starts four characters after the start marker, skipping the
                ' marker and one more character. It runs through the Chr(1) that begins the end
                ' marker, so the last field is always Chr(1)-terminated. Example: markers at 10
                ' and 30 give Mid(…, 14, 17), which covers 14 to 30.
                sTemp = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                ' Resumes just after "ff", which is end-marker position + 3, so the next pass
                ' finds the following record's markers.
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)

                ' These fields are given explicit defaults because a record may omit their tags.
                TVArray(TVArray.GetUpperBound(0)).AudioPicture = ""
                TVArray(TVArray.GetUpperBound(0)).LinkURL = ""
                TVArray(TVArray.GetUpperBound(0)).Personal = False
                TVArray(TVArray.GetUpperBound(0)).IsMain = False

                ' Each field is a two-character tag, then its value, then Chr(1). Tags are
                ' compared case-sensitively, and unknown tags are skipped.
                Do While Len(sTemp) > 0

                    s = Mid(sTemp, 1, 2)

                    If s = "01" Then
                        ' The value runs from the third character up to the next Chr(1). For "01"
                        ' & "42" & Chr(1), Chr(1) sits at 5, so Mid(…, 3, 2) gives "42".
                        ' Non-numeric text here makes CLng throw.
                        TVArray(TVArray.GetUpperBound(0)).ChannelID = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                        ' The record URL embeds the ID plus the current user's login and password,
                        ' each URL-encoded.
                        TVArray(TVArray.GetUpperBound(0)).ChannelURL = "http://www.media" & URLInsert & "hub.example/connect/radiotvrecord.php?id=" & TVArray(TVArray.GetUpperBound(0)).ChannelID & "&login=" & UrlEncode(CurrentUser.UserID) & _
                                                                        "&p=" & UrlEncode(CurrentUser.UserPwd)
                    ElseIf s = "02" Then
                        TVArray(TVArray.GetUpperBound(0)).ChannelType = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "03" Then
                        TVArray(TVArray.GetUpperBound(0)).ChannelName = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "04" Then
                        TVArray(TVArray.GetUpperBound(0)).ChannelDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "05" Then
                        TVArray(TVArray.GetUpperBound(0)).ChannelAudioOnly = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "06" Then
                        TVArray(TVArray.GetUpperBound(0)).DefaultChannel = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "08" Then
                        TVArray(TVArray.GetUpperBound(0)).AudioPicture = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "09" Then
                        TVArray(TVArray.GetUpperBound(0)).LinkURL = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0a" Then
                        TVArray(TVArray.GetUpperBound(0)).LinkURLDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0f" Then
                        ' Flag tags set True based on the tag alone, and their value text is
                        ' skipped.
                        TVArray(TVArray.GetUpperBound(0)).Personal = True
                    ElseIf s = "10" Then
                        TVArray(TVArray.GetUpperBound(0)).IsMain = True
                    ElseIf s = "0b" Then
                        TVArray(TVArray.GetUpperBound(0)).SubCat = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0c" Then
                        TVArray(TVArray.GetUpperBound(0)).Country = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                        ' The first letter is kept and the rest lowercased, so "UNITED KINGDOM"
                        ' becomes "United kingdom".
                        TVArray(TVArray.GetUpperBound(0)).Country = Mid(TVArray(TVArray.GetUpperBound(0)).Country, 1, 1) & LCase(Mid(TVArray(TVArray.GetUpperBound(0)).Country, 2))
                    ElseIf s = "0d" Then
                        TVArray(TVArray.GetUpperBound(0)).Town = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0e" Then
                        TVArray(TVArray.GetUpperBound(0)).Language = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    End If

                    ' Drops the consumed field and its Chr(1) so the next tag is at the front.
                    sTemp = Mid(sTemp, InStr(sTemp, Chr(1)) + 1)

                Loop

                ' Grows the array after each record. The last element is therefore always a blank
                ' slot, whose ChannelID was never set, and the view loop skips it.
                ReDim Preserve TVArray(TVArray.GetUpperBound(0) + 1)


            Loop

        Else

            ' An ODBC provider error in the response selects a "try again" message. Any other
            ' response without markers is treated as a connection problem. Both cases leave a
            ' single ChannelID-0 entry.
            If InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then

                TVArray(0).ChannelName = "No channels found"
                TVArray(0).LinkURL = ""
                TVArray(0).LinkURLDescription = ""
                TVArray(0).ChannelURL = ""
                TVArray(0).ChannelAudioOnly = 0
                TVArray(0).ChannelDescription = "No Records found - Please Try Again"
                TVArray(0).DefaultChannel = 1
                TVArray(0).ChannelID = 0

            Else

                TVArray(0).ChannelName = "No channels found"
                TVArray(0).LinkURL = ""
                TVArray(0).LinkURLDescription = ""
                TVArray(0).ChannelURL = ""
                TVArray(0).ChannelAudioOnly = 0
                TVArray(0).ChannelDescription = "Check your connection and press Search"
                TVArray(0).DefaultChannel = 1
                TVArray(0).ChannelID = 0

            End If

        End If

        ' Items and groups are both cleared so that nothing from the previous page survives.
        TVView.Items.Clear()

        ' The count is fixed when the loop starts, and removing index 0 each time empties every
        ' group.
        For p = 1 To TVView.Groups.Count
            TVView.Groups.Remove(TVView.Groups(0))
        Next

        For p = 0 To TVArray.GetUpperBound(0)

            IsNew = False

            ' Element 0 is always listed, so the placeholder appears. Later elements need a
            ' positive ChannelID, which drops the trailing blank slot.
            If p = 0 Or (p > 0 And TVArray(p).ChannelID > 0) Then
                ' The ChannelID string is the item key and ChannelAudioOnly is the image index.
                ' The next lines find the item again by that key.
                TVView.Items.Add(TVArray(p).ChannelID.ToString, TVArray(p).ChannelName, CInt(TVArray(p).ChannelAudioOnly))
                ' The Tag holds the array index so that the link handlers can reach the full
                ' record.
                TVView.Items.Item(TVArray(p).ChannelID.ToString).Tag = p
                TVView.Items.Item(TVArray(p).ChannelID.ToString).SubItems.Add(TVArray(p).ChannelDescription)
            End If


            If TVArray(p).ChannelID > 0 Then

                IsOK = False

                ' The group header is "Country, Type, Language", or "Type, Language" when the
                ' country is blank. For example: "France, News, French".
                If Trim(TVArray(p).Country).Length = 0 Then
                    SubCat = TVArray(p).ChannelType & ", " & TVArray(p).Language
                Else
                    SubCat = TVArray(p).Country & ", " & TVArray(p).ChannelType & ", " & TVArray(p).Language
                End If

                ' This is a linear search for an existing group with the same header. On a match,
                ' gl keeps that group's index.
                For gl = 0 To TVView.Groups.Count - 1
                    If TVView.Groups(gl).Header = SubCat Then
                        IsOK = True
                        Exit For
                    End If
                Next

                If IsOK = False Then

                    TVView.Groups.Add(SubCat, SubCat)
                    ' Items(Count - 1) is the item just added. A new group is appended, so it is
                    ' the last one.
                    TVView.Items(TVView.Items.Count - 1).Group = TVView.Groups(TVView.Groups.Count - 1)
                Else
                    TVView.Items(TVView.Items.Count - 1).Group = TVView.Groups(gl)
                End If

            End If

        Next

        ' Selecting the first row gives the link labels a selection to act on.
        If TVView.Items.Count > 0 Then
            TVView.Items(0).Selected = True
        End If

        ' Previous is enabled only when this is not the first page. Next is enabled only when the
        ' page holds 100 or more items, meaning a full page of 100.
        If BlockStartTV = 0 Then
            PrevTVButton.Enabled = False
            If TVView.Items.Count < 100 Then
                NextTVButton.Enabled = False
            Else
                NextTVButton.Enabled = True
            End If
        Else
            PrevTVButton.Enabled = True
            If TVView.Items.Count < 100 Then
                NextTVButton.Enabled = False
            Else
                NextTVButton.Enabled = True
            End If
        End If

        ' This is reached only if parsing finished. A CLng exception on bad field text exits
        ' before the cursor and isTVBusy are reset.
        Cursor.Current = Cursors.Default
        isTVBusy = False

    End Sub

    ''' <summary>
    ''' Works the same way as ProcessTV, but for radio: it parses into RadioArray, fills RadioView,
    ''' and uses BlockStartRadio and the radio paging controls. It clears isRadioBusy at the end.
    ''' </summary>
    Private Sub ProcessRadio(ByVal WebData As String)

        Dim SubCat As String
        Dim p As Integer
        Dim Cntr As Integer

        Dim IsNew As Boolean
        Dim IsOK As Boolean

        Dim gl As Integer

        Dim sTemp As String
        Dim s As String


        p = 0

        If Not WebData Is Nothing Then

            If WebData.Contains("<count>") Then

                ' The text between <count> and </count> is the total number of matches on the
                ' server.
                sTemp = Mid(WebData, InStr(LCase(WebData), "<count>") + 7, InStr(LCase(WebData), "</count>") - InStr(LCase(WebData), "<count>") - 7)
                'work out block
                If sTemp = "0" Then
                    CurrentRadioBlock.Text = "1"
                    RadioBlockLabel.Text = " / 1"
                Else
                    ' The current page is BlockStartRadio/100 + 1. For example, 100 with a count
                    ' of 101 gives "2" and " / 2".
                    CurrentRadioBlock.Text = CStr((CDbl(BlockStartRadio) / 100) + 1)
                    RadioBlockLabel.Text = " / " & CStr(Math.Ceiling(CLng(sTemp) / 100))
                End If

            End If

        End If
       
        ' The array restarts with one slot. Each parsed record fills the last slot, and the array
        ' then grows by one.
        ReDim RadioArray(0)

        ' The same Chr(1)&"00" and Chr(1)&"ff" record markers as the TV list are used. Without
        ' both markers, a single placeholder entry is built instead.
        If InStr(LCase(WebData), Chr(1) & "00") > 0 And InStr(LCase(WebData), Chr(1) & "ff") > 0 Then

            Do While Len(WebData) > 0

                If InStr(LCase(WebData), Chr(1) & "ff") = 0 Then Exit Do

                ' These offsets match the TV parser. The body starts four characters after the
                ' start marker and runs through the end marker's Chr(1).
                sTemp = Mid(WebData, InStr(LCase(WebData), Chr(1) & "00") + 4, InStr(LCase(WebData), Chr(1) & "ff") - InStr(LCase(WebData), Chr(1) & "00") - 3)
                WebData = Mid(WebData, InStr(LCase(WebData), Chr(1) & "ff") + 3)

                RadioArray(RadioArray.GetUpperBound(0)).AudioPicture = ""
                RadioArray(RadioArray.GetUpperBound(0)).LinkURL = ""
                RadioArray(RadioArray.GetUpperBound(0)).Personal = False
                RadioArray(RadioArray.GetUpperBound(0)).IsMain = False

                Do While Len(sTemp) > 0

                    s = Mid(sTemp, 1, 2)

                    If s = "01" Then
                        ' The ID must parse as a number. It is also embedded with the user's
                        ' encoded credentials in ChannelURL.
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelID = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelURL = "http://www.media" & URLInsert & "hub.example/connect/radiotvrecord.php?id=" & RadioArray(RadioArray.GetUpperBound(0)).ChannelID & "&login=" & UrlEncode(CurrentUser.UserID) & "&p=" & UrlEncode(CurrentUser.UserPwd)
                    ElseIf s = "02" Then
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelType = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "03" Then
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelName = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "04" Then
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "05" Then
                        RadioArray(RadioArray.GetUpperBound(0)).ChannelAudioOnly = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "06" Then
                        RadioArray(RadioArray.GetUpperBound(0)).DefaultChannel = CLng(Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3))
                    ElseIf s = "08" Then
                        RadioArray(RadioArray.GetUpperBound(0)).AudioPicture = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "09" Then
                        RadioArray(RadioArray.GetUpperBound(0)).LinkURL = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0a" Then
                        RadioArray(RadioArray.GetUpperBound(0)).LinkURLDescription = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0f" Then
                        RadioArray(RadioArray.GetUpperBound(0)).Personal = True
                    ElseIf s = "10" Then
                        RadioArray(RadioArray.GetUpperBound(0)).IsMain = True
                    ElseIf s = "0b" Then
                        RadioArray(RadioArray.GetUpperBound(0)).SubCat = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0c" Then
                        RadioArray(RadioArray.GetUpperBound(0)).Country = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                        ' Country names are normalised to an initial capital, e.g. "SPAIN" becomes
                        ' "Spain".
                        RadioArray(RadioArray.GetUpperBound(0)).Country = Mid(RadioArray(RadioArray.GetUpperBound(0)).Country, 1, 1) & LCase(Mid(RadioArray(RadioArray.GetUpperBound(0)).Country, 2))
                    ElseIf s = "0d" Then
                        RadioArray(RadioArray.GetUpperBound(0)).Town = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    ElseIf s = "0e" Then
                        RadioArray(RadioArray.GetUpperBound(0)).Language = Mid(sTemp, 3, InStr(sTemp, Chr(1)) - 3)
                    End If

                    sTemp = Mid(sTemp, InStr(sTemp, Chr(1)) + 1)


                Loop

                ' This leaves a trailing blank slot, which the view loop skips because its
                ' ChannelID is not positive.
                ReDim Preserve RadioArray(RadioArray.GetUpperBound(0) + 1)

            Loop

        Else

            ' The placeholder message depends on whether the response contains an ODBC provider
            ' error.
            If InStr(LCase(WebData), "microsoft ole db provider for odbc drivers") > 0 Then
                RadioArray(0).ChannelName = "No channels found"
                RadioArray(0).LinkURL = ""
                RadioArray(0).LinkURLDescription = ""
                RadioArray(0).ChannelURL = ""
                RadioArray(0).ChannelAudioOnly = 0
                RadioArray(0).ChannelDescription = "No Records found - Please Try Again"
                RadioArray(0).DefaultChannel = 1
                RadioArray(0).ChannelID = 0

            Else

                RadioArray(0).ChannelName = "No channels found"
                RadioArray(0).LinkURL = ""
                RadioArray(0).LinkURLDescription = ""
                RadioArray(0).ChannelURL = ""
                RadioArray(0).ChannelAudioOnly = 0
                RadioArray(0).ChannelDescription = "Check your connection and press Search"
                RadioArray(0).DefaultChannel = 1
                RadioArray(0).ChannelID = 0

            End If

        End If

        RadioView.Items.Clear()

        For p = 1 To RadioView.Groups.Count
            RadioView.Groups.Remove(RadioView.Groups(0))
        Next

        For p = 0 To RadioArray.GetUpperBound(0)

            IsNew = False

            ' Element 0 is always shown, so an empty result still displays its placeholder row.
            If p = 0 Or (p > 0 And RadioArray(p).ChannelID > 0) Then
                RadioView.Items.Add(RadioArray(p).ChannelID.ToString, RadioArray(p).ChannelName, CInt(RadioArray(p).ChannelAudioOnly))
                RadioView.Items.Item(RadioArray(p).ChannelID.ToString).Tag = p
                RadioView.Items.Item(RadioArray(p).ChannelID.ToString).SubItems.Add(RadioArray(p).ChannelDescription)
            End If


            If RadioArray(p).ChannelID > 0 Then

                IsOK = False

                If Trim(RadioArray(p).Country).Length = 0 Then
                    SubCat = RadioArray(p).ChannelType & ", " & RadioArray(p).Language
                Else
                    SubCat = RadioArray(p).Country & ", " & RadioArray(p).ChannelType & ", " & RadioArray(p).Language
                End If

                For gl = 0 To RadioView.Groups.Count - 1
                    If RadioView.Groups(gl).Header = SubCat Then
                        IsOK = True
                        Exit For
                    End If
                Next

                If IsOK = False Then

                    ' A new header creates its group at the end of the collection. The newest item
                    ' is then assigned to it.
                    RadioView.Groups.Add(SubCat, SubCat)
                    RadioView.Items(RadioView.Items.Count - 1).Group = RadioView.Groups(RadioView.Groups.Count - 1)
                Else
                    RadioView.Items(RadioView.Items.Count - 1).Group = RadioView.Groups(gl)
                End If

            End If

        Next

        If RadioView.Items.Count > 0 Then
            RadioView.Items(0).Selected = True
        End If

        ' Next stays disabled on short pages (fewer than 100 items), and Previous stays disabled
        ' on the first page.
        If BlockStartRadio = 0 Then
            PrevRadioButton.Enabled = False
            If RadioView.Items.Count < 100 Then
                NextRadioButton.Enabled = False
            Else
                NextRadioButton.Enabled = True
            End If
        Else
            PrevRadioButton.Enabled = True
            If RadioView.Items.Count < 100 Then
                NextRadioButton.Enabled = False
            Else
                NextRadioButton.Enabled = True
            End If
        End If

        ' The cursor and the busy flag are reset only when the whole parse completes.
        Cursor.Current = Cursors.Default
        isRadioBusy = False

    End Sub

End Class
