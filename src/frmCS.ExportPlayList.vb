Imports System.IO

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Exports the selected playlist by walking the panel controls PlayList_0, PlayList_1 and so
    ''' on, while each control's Tag is above -1. Each Tag is an index into PlayListArray, and each
    ''' entry is queued on one frmDownLoadExport window. The UnitType key picks the encoder options,
    ''' the file extension and the subfolder under the application's startup folder.
    ''' </summary>
    Private Sub ExportPlayList(ByVal UnitType As String)

        ' In demo mode the demo dialog is raised to the same TopMost level as the active TV
        ' window, which is frmTVQT when QTI is True and frmTV otherwise. If the user picks buying,
        ' the export is abandoned; any other outcome lets the export continue.
        If CheckIfDemo() Then
            Dim F As New frmDemo
            F.ShowDemo()
            If QTI = True Then
                F.TopMost = frmTVQT.TopMost
            Else
                F.TopMost = frmTV.TopMost
            End If


            F.ShowDialog()

            If F.Buying Then
                F.Dispose()
                Exit Sub
            End If
            F.Dispose()

        End If

        Dim k As Array

        k = frmCSWindow.PlayListPanel.Controls.Find("PlayList_0", False)

        ' A Tag of -1 on the first playlist control marks an empty playlist, so there is nothing
        ' to export.
        If k(0).tag = -1 Then Exit Sub

        Dim m As Integer
        Dim OutputParam As String = ""
        Dim FolderName As String = ""
        Dim OutString As String = ""
        Dim Extension As String = ""
        Dim ItemNumber As Integer = 0


        ' Turns the playlist name into a folder name by keeping characters that match the Like
        ' pattern and replacing every other character with an underscore. The bracket list also
        ' contains commas, so commas are kept. For example, "My Mix!" becomes "My_Mix_".
        For m = 1 To MyPlayLists.Text.Length
            If Mid(MyPlayLists.Text, m, 1) Like "[a-z,0-9,A-Z]" Then
                FolderName += Mid(MyPlayLists.Text, m, 1)
            Else
                FolderName += "_"
            End If
        Next

        If MyPlayLists.Items.Count = 0 Then Exit Sub

        ' Every case follows the same steps: preset the dialog path, set OutputParam and
        ' Extension, create StartupPath\<unit>\FolderName if it is missing, then ask for
        ' confirmation through Routines.Msgbox_Once. A False result aborts the export. A UnitType
        ' that matches no case leaves Extension and OutputParam empty and creates no folder.
        Select Case UnitType

            Case "archos"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\archos\" & FolderName

                Extension = ".avi"


                ' Archos output changes only the audio codec. The .avi extension set above names
                ' the file.
                OutputParam = " -acodec adpcm_ima_wav "



                If Directory.Exists(Application.StartupPath & "\archos\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\archos\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If
                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\archos\" & FolderName & "." & vbCrLf & "After export you can copy the file to the video directory on your Archos Player") = False Then
                    Exit Sub
                End If

            Case "sweexblizzard"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\sweexblizzard\" & FolderName
                OutputParam = " -vcodec mpeg4 -acodec aac "
                Extension = ".mp4"

                If Directory.Exists(Application.StartupPath & "\sweexblizzard\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\sweexblizzard\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If
                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\sweexblizzard\" & FolderName & "." & vbCrLf & "After export you can copy the file to the Video directory on your Blizard Player") = False Then
                    Exit Sub
                End If

            Case "sweexblaze"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\sweexblaze\" & FolderName
                ' Blaze output passes only a video tag option.
                OutputParam = " -vtag XVID "
                Extension = ".avi"

                If Directory.Exists(Application.StartupPath & "\sweexblaze\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\sweexblaze\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If

                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\sweexblaze\" & FolderName & "." & vbCrLf & "After export you can transfer the file your Blaze using the AMV convertor tool included on the Blaze cd") = False Then
                    Exit Sub
                End If


            Case "itunes"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\itunes\" & FolderName

                OutputParam = " -vcodec mpeg4 -acodec aac "
                Extension = ".mp4"


                If Directory.Exists(Application.StartupPath & "\itunes\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\itunes\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If


                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\itunes\" & FolderName & "." & vbCrLf & "You have chosen to export to format compatible with iTunes. In your iTunes software choose ""File""..and then ""Add File to Library"" from the drop down menu.") = False Then
                    Exit Sub
                End If


            Case "quicktime"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\quicktime\" & FolderName

                ' A single space means no extra encoder options. For quicktime, mp3 and wav only
                ' the extension differs.
                OutputParam = " "
                Extension = ".mov"


                If Directory.Exists(Application.StartupPath & "\quicktime\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\quicktime\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If


                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\quicktime\" & FolderName) = False Then
                    Exit Sub
                End If

            Case "mp3"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\mp3\" & FolderName

                OutputParam = " "
                Extension = ".mp3"


                If Directory.Exists(Application.StartupPath & "\mp3\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\mp3\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If


                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\mp3\" & FolderName) = False Then
                    Exit Sub
                End If


            Case "wav"
                ExportFolderDialog.SelectedPath = Application.StartupPath & "\wav\" & FolderName

                OutputParam = " "
                Extension = ".wav"


                If Directory.Exists(Application.StartupPath & "\wav\" & FolderName) = False Then
                    Try
                        Directory.CreateDirectory(Application.StartupPath & "\wav\" & FolderName)
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub

                    End Try
                End If


                If Routines.Msgbox_Once("Your files will be stored in " & Application.StartupPath & "\wav\" & FolderName) = False Then
                    Exit Sub
                End If


        End Select

        Dim frmDE As frmDownLoadExport
        k = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & ItemNumber, False)
        If k(0).tag > -1 Then
            frmDE = New frmDownLoadExport
        End If

        Dim Old As String = ""
        Dim NewNumber As Integer = 0
        Do While k(0).tag > -1

            ' OutString and NewNumber are reset for every item, so a collision suffix never
            ' carries over from the previous file.
            OutString = ""
            NewNumber = 0
            ' The channel name is sanitized with the same rule as the folder name. As a result,
            ' generated file names contain no parentheses before the collision loop below adds
            ' them.
            For m = 1 To PlayListArray(k(0).tag).ChannelName.Length
                If Mid(PlayListArray(k(0).tag).ChannelName, m, 1) Like "[a-z,0-9,A-Z]" Then
                    OutString += Mid(PlayListArray(k(0).tag).ChannelName, m, 1)
                Else
                    OutString += "_"
                End If
            Next

            ' The path reuses UnitType as the subfolder name, so each Select Case label must equal
            ' the folder that case created.
            OutString = Application.StartupPath & "\" & UnitType & "\" & FolderName & "\" & OutString & Extension

            ' Unit types starting with "psp" skip renaming and may overwrite an existing file of
            ' the same name.
            If Mid(UnitType, 1, 3) <> "psp" Then

                ' Appends or increments a "(n)" suffix until the name is free, and assumes a
                ' four-character extension, which holds for every extension set above. Trace:
                ' "Clip.avi" exists, so the base "Clip" gains no number and the name becomes
                ' "Clip(0).avi". If that also exists, the base "Clip(0)" ends with ")". It is
                ' reversed and its ")" dropped, the digits before "(" are read back as 0,
                ' incremented to 1, and "Clip" is cut at the last "(", giving "Clip(1).avi".
                Do While File.Exists(OutString) = True
                    Old = OutString
                    Old = Mid(Old, 1, Len(Old) - 4)
                    If Old.EndsWith(")") Then
                        Old = Mid(StrReverse(Old), 2)
                        NewNumber = Val(StrReverse(Mid(Old, 1, Old.IndexOf("("))))
                        NewNumber += 1
                        Old = StrReverse(Old)
                        Old = Mid(Old, 1, Old.LastIndexOf("("))
                    End If

                    OutString = Old & "(" & NewNumber.ToString & ")" & Mid(OutString, Len(OutString) - 3)
                Loop
            End If

            ' Writing a placeholder reserves the chosen name at once. A later item with the same
            ' channel name then sees the file exists and receives the next suffix, even before any
            ' download has written to it.
            File.WriteAllText(OutString, "empty")

            ' Passes the source URL, the local URL, the encoder options, the display name and the
            ' reserved target path for this item.
            frmDE.AddDownLoad(PlayListArray(k(0).tag).ChannelURL, PlayListArray(k(0).tag).ChannelLocalUrl, OutputParam, PlayListArray(k(0).tag).ChannelName, OutString, True)


            ' Setting the title and calling Show on every pass is harmless: once the form is
            ' visible, Show just keeps it visible.
            frmDE.Text = "Exporting " & MyPlayLists.Text
            frmDE.Show()

            ' The loop ends either when no control with the next index exists or, through the Do
            ' While test, when that control's Tag is -1.
            ItemNumber += 1
            k = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & ItemNumber, False)
            If k.Length = 0 Then
                Exit Do
            End If
        Loop


        ' ItemNumber equals the number of items queued, so the export timer starts only when
        ' something was added.
        If ItemNumber > 0 Then
            frmDE.StartTimer.Start()
        End If


    End Sub
    ''' <summary>
    ''' Each menu handler passes a key string that must match a Select Case label in ExportPlayList,
    ''' because the key also becomes the output folder name.
    ''' </summary>
    Private Sub Menu_ExportPlayList_Archos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_Archos.Click
        ExportPlayList("archos")

    End Sub

    Private Sub Menu_ExportPlayList_iTunes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_iTunes.Click
        ExportPlayList("itunes")

    End Sub

    Private Sub Menu_ExportPlayList_MP3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_MP3.Click
        ExportPlayList("mp3")
    End Sub

    Private Sub Menu_ExportPlayList_QuickTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_QuickTime.Click
        ExportPlayList("quicktime")
    End Sub

    Private Sub Menu_ExportPlayList_SweexBlaze_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_SweexBlaze.Click
        ExportPlayList("sweexblaze")
    End Sub

    Private Sub Menu_ExportPlayList_SweexBlizzard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_SweexBlizzard.Click
        ExportPlayList("sweexblizzard")

    End Sub

    Private Sub Menu_ExportPlayList_WAV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_ExportPlayList_WAV.Click
        ExportPlayList("wav")
    End Sub

    ''' <summary>
    ''' The PSP entries go to ExportVideo rather than ExportPlayList.
    ''' </summary>
    Private Sub menu_exportvideo_psp_widescreen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_exportvideo_psp_widescreen.Click
        ExportVideo("psp-widescreen")
    End Sub

    Private Sub menu_exportvideo_psp_normal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menu_exportvideo_psp_normal.Click

        ExportVideo("psp-normal")

    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint


    End Sub


    Private Sub InetSharedPlayList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles InetSharedPlayList.Enter


    End Sub

    Private Sub VideoPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoPage.Click


    End Sub


    ''' <summary>
    ''' Cancels all four search transfer controls together, so no partial search results keep
    ''' arriving.
    ''' </summary>
    Private Sub CancelSearch()

        InetVideos0.Cancel()
        InetVideos1.Cancel()
        InetVideos2.Cancel()
        InetVideos3.Cancel()

    End Sub


    Private Sub ButtonCancelSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancelSearch.Click
        CancelSearch()

    End Sub


    Private Sub VideoSearchBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles VideoSearchBox.TextChanged

    End Sub


    ''' <summary>
    ''' Renames the selected playlist. The current name is prefilled in a 45-character prompt, then
    ''' the new name is sent to the server. The method stops without a request on cancel, on an
    ''' empty name, on an unchanged name, or when another playlist already has the name.
    ''' </summary>
    Private Sub RenamePlayListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenamePlayListToolStripMenuItem.Click
        Dim m As Integer
        Dim DisplayString As String = ""
        Dim pid As String = ""

        If MyPlayLists.Items.Count = 0 Then Exit Sub
        frmEntersinglething.Text = "Enter a Playlist Name"
        frmEntersinglething.Label1.Text = "Playlist"


        ' SelectedIndex is used directly here, so an item must be selected. An index of -1 would
        ' make the Items lookup fail.
        frmEntersinglething.TextBox1.Text = MyPlayLists.Items(MyPlayLists.SelectedIndex).text
        frmEntersinglething.TopMost = frmCSWindow.TopMost
        frmEntersinglething.TextBox1.MaxLength = 45

        frmEntersinglething.ShowDialog()
        If frmEntersinglething.Cancel = True Then
            frmEntersinglething.Dispose()
            Exit Sub

        End If
        DisplayString = frmEntersinglething.TextBox1.Text
        frmEntersinglething.Dispose()


        If DisplayString = "" Then Exit Sub
        ' Exact comparison, so changing only the letter case of the current name passes this
        ' check.
        If DisplayString = MyPlayLists.Items(MyPlayLists.SelectedIndex).text Then
            Exit Sub
        End If

        For m = 0 To MyPlayLists.Items.Count - 1
            ' Case-insensitive match against every other playlist. The selected index is skipped,
            ' so a case-only rename of the same playlist is still allowed.
            If LCase(MyPlayLists.Items(m).Text) = LCase(DisplayString) And MyPlayLists.SelectedIndex <> m Then
                MsgBox("This Playlist Already Exists")
                Exit Sub
            End If
        Next


        ' The playlist id comes from the Tag path, cut to the text between the last backslash and
        ' the last dot. LastIndexOf is zero-based while Mid is one-based, hence the +2. For
        ' example, "...\ab12.xml" gives "ab12". A Tag with no dot gives Mid a length of -1, which
        ' raises an ArgumentException.
        pid = MyPlayLists.Items(MyPlayLists.SelectedIndex).tag

        pid = Mid(pid, pid.LastIndexOf("\") + 2)

        pid = Mid(pid, 1, pid.LastIndexOf("."))

        ' InetPlayList runs one request at a time, so a rename is refused while an earlier request
        ' is still running.
        If InetPlayList.StillExecuting = True Then

            MsgBox("Updating Database, please try again")
            Exit Sub
        End If

        LoadingLabel.Text = "Updating Database, please wait"

        LoadingLabel.Show()
        LoadingPicture.Show()

        ' Apostrophes are stripped from the new name before URL encoding. The user id, password
        ' field, playlist id and MAC address go in the query string.
        InetPlayList.Execute("http://www.video" & URLInsert & "hub.example/appconnect/renameplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlist=" & UrlEncode(Replace(DisplayString, "'", "")) & "&pid=" & pid & "&mac=" & CurrentUser.MacAddress, "POST", "", "")



    End Sub

    Private Sub InetPlayList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles InetPlayList.Enter

    End Sub


    ''' <summary>
    ''' Asks for confirmation once, derives the playlist id from the Tag exactly as the rename does,
    ''' and places a player link on the clipboard.
    ''' </summary>
    Private Sub CreateLinkToEmailToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateLinkToEmailToolStripMenuItem.Click

        If Routines.Msgbox_Once("A link will be created and put on your clipboard. Simply use 'Paste' or CTRL+V to paste the link into an email or messenger") = False Then
            Exit Sub
        End If

        Dim pid As String = ""

        pid = MyPlayLists.Items(MyPlayLists.SelectedIndex).tag

        pid = Mid(pid, pid.LastIndexOf("\") + 2)

        pid = Mid(pid, 1, pid.LastIndexOf("."))


        Clipboard.SetText("http://www.videohub.example/flash/player.php?playlistref=" & pid)


    End Sub

    ''' <summary>
    ''' Works like the email link, but wraps the URL in an HTML anchor that opens a new window,
    ''' using the playlist's display name as the link text.
    ''' </summary>
    Private Sub CreateLinkForBlogWebsiteToolstripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateLinkForBlogWebsiteToolstripMenuItem.Click


        If Routines.Msgbox_Once("A link will be created and put on your clipboard. Simply use 'Paste' or CTRL+V to paste the link into your blog or website") = False Then
            Exit Sub
        End If

        Dim pid As String = ""

        pid = MyPlayLists.Items(MyPlayLists.SelectedIndex).tag

        pid = Mid(pid, pid.LastIndexOf("\") + 2)

        pid = Mid(pid, 1, pid.LastIndexOf("."))


        Clipboard.SetText("<a href=""http://www.videohub.example/flash/player.php?playlistref=" & pid & """ target=""_blank"">" & MyPlayLists.Items(MyPlayLists.SelectedIndex).text & "</a>")

    End Sub

    ''' <summary>
    ''' On completion, the response is read in chunks of up to 1024 bytes and concatenated into
    ''' retvalue. Reading stops at the first empty chunk. The error state is matched but takes no
    ''' action.
    ''' </summary>
    Private Sub InetHistory_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetHistory.StateChanged
        Dim Chunk
        Dim retvalue As String = ""
        Dim response As String = ""
        Dim Finished As Boolean = False

        Select Case e.state
            Case InetCtlsObjects.StateConstants.icError


            Case InetCtlsObjects.StateConstants.icResponseCompleted



                Chunk = InetHistory.GetChunk(1024)
                Do While Len(Chunk) > 0
                    retvalue &= Chunk
                    Chunk = InetHistory.GetChunk(1024)


                Loop

        End Select

    End Sub

End Class
