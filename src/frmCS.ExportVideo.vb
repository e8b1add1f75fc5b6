' Exports the channel chosen in the playlist item menu to a file under the application folder.
' Each menu handler passes a fixed key to ExportVideo, which picks the output folder, file
' extension and encoder options for that key, builds a free file name and then hands the work to
' one of two progress forms. When the channel's local copy is missing, frmSaveFlash gets the
' download URL. Otherwise the first bytes of the local copy are decoded with a key taken from the
' drive serial number and given to frmExportFFMpeg through a temporary file.
' PlayListItemMenu_Delete.Tag, the PlayList_ controls and PlayListArray are the shared state that
' ties the menu to the channel.
Imports System.ComponentModel
Imports System.Drawing.Graphics
Imports System.Runtime.InteropServices

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ' Array for keeping track of playlists

#Region "Export Video"
    ''' <summary>
    ''' Runs the whole export for one UnitType key: the checks, the demo prompt, naming per key, a
    ''' placeholder output file, then the hand-off to a progress form. The exits inside the Select
    ''' all happen before any file is written, except that the PSP branch saves its thumbnails
    ''' first.
    ''' </summary>
    Private Sub ExportVideo(ByVal UnitType As String)
        Dim RetVal
        Dim FoundPlayer As Boolean
        Dim PSPName As String = ""
        Dim DLChannels As Integer
        Dim Download As Boolean

        Dim name As String = ""
        Dim parameter As String
        Dim title As String = ""
        parameter = ""

        FoundPlayer = False
        DLChannels = 0
        Download = False

        ' Nothing is exported when there are no playlists or the menu's Tag is negative; the Tag
        ' is used as the number in the PlayList_ control name below.
        If MyPlayLists.Items.Count = 0 Then Exit Sub
        If PlayListItemMenu_Delete.Tag < 0 Then Exit Sub

        ' In demo mode the demo dialog takes its TopMost setting from whichever TV window
        ' TvModule.QTI selects. The export stops only if the user picks buying; otherwise it goes
        ' on.
        If activation.CheckIfDemo Then
            Dim frmD As New frmDemo
            frmD.ShowDemo()
            If TvModule.QTI = True Then
                frmD.TopMost = frmTVQT.TopMost
            Else
                frmD.TopMost = frmTV.TopMost
            End If
            frmD.ShowDialog()
            If frmD.Buying = True Then
                frmD.Dispose()
                Exit Sub
            End If
            frmD.Dispose()
        End If

        ' Searches direct children only. The found control's Tag indexes PlayListArray, and -1
        ' there marks a control with no channel.
        Dim myPlayList() = frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & PlayListItemMenu_Delete.Tag, False)

        If myPlayList(0).tag = -1 Then Exit Sub
        Dim g As Integer

        ' Builds two copies of the channel name one character at a time: name turns every other
        ' character into "_" for a file name, and title turns it into a space for the metadata
        ' tag. The pattern's character list also holds the comma, so commas are kept. For example,
        ' "Tech, Daily!" gives name "Tech,_Daily_" and title "Tech, Daily ". Because title keeps
        ' no double quote, it can sit inside the quoted -metadata title argument.
        For g = 1 To PlayListArray(myPlayList(0).tag).ChannelName.Length
            If Mid(PlayListArray(myPlayList(0).tag).ChannelName, g, 1) Like "[a-z,0-9,A-Z]" Then
                name = name & Mid(PlayListArray(myPlayList(0).tag).ChannelName, g, 1)
            Else
                name = name & "_"
            End If
            If Mid(PlayListArray(myPlayList(0).tag).ChannelName, g, 1) Like "[a-z,0-9,A-Z]" Then
                title = title & Mid(PlayListArray(myPlayList(0).tag).ChannelName, g, 1)
            Else
                title = title & " "
            End If
        Next g

        ' Each Case sets the full output path and encoder options, creates the export folder if
        ' needed, and ends the export on a False from Msgbox_Once. A key with no matching Case
        ' leaves name as the bare sanitized channel name and parameter empty.
        Select Case UnitType
            Case "archos"
                name = Application.StartupPath & "\archos\" & name & ".avi"
                parameter = " -acodec adpcm_ima_wav "
                ' A folder that cannot be created is told and stops the export.
                If Not IO.Directory.Exists(Application.StartupPath & "\archos") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\archos")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("Your file will be stored in " & Application.StartupPath & "\archos." & vbCrLf & _
                                "After export you can copy the file to the Video directory on your Archos Player") Then Exit Sub
            Case "sweexblizzard"
                name = Application.StartupPath & "\sweexblizzard\" & name & ".mp4"
                parameter = " -vcodec mpeg4 -acodec aac "
                If Not IO.Directory.Exists(Application.StartupPath & "\sweexblizzard") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\sweexblizzard")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("Your file will be stored in " & Application.StartupPath & "\sweexblizzard." & vbCrLf & _
                                "After export you can copy the file to the Video directory on your Blizard Player") Then Exit Sub
            Case "sweexblaze"
                name = Application.StartupPath & "\sweexblaze\" & name & ".avi"
                parameter = " -vtag XVID "
                If Not IO.Directory.Exists(Application.StartupPath & "\sweexblaze") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\sweexblaze")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("Your file will be stored in " & Application.StartupPath & "\sweexblaze." & vbCrLf & _
                                "After export you can transfer the file your Blaze using the AMV convertor tool included on the Blaze cd") Then Exit Sub
            Case "itunes"
                name = Application.StartupPath & "\itunes\" & name & ".mp4"
                parameter = " -vcodec mpeg4 -acodec aac "
                If Not IO.Directory.Exists(Application.StartupPath & "\itunes") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\itunes")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("Your file will be stored in " & Application.StartupPath & "\itunes." & vbCrLf & _
                                "After exporting, in your iTunes software choose ""File""..and then ""Add File to Library"" from the drop down menu and select the files you exported.") Then Exit Sub
            Case "quicktime"
                name = Application.StartupPath & "\quicktime\" & name & ".mov"
                parameter = " "
                If Not IO.Directory.Exists(Application.StartupPath & "\quicktime") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\quicktime")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("Your file will be stored in " & Application.StartupPath & "\quicktime.") Then Exit Sub
            Case "psp-normal", "psp-widescreen"
                name = Application.StartupPath & "\psp\" & name & ".mp4"
                ' The two PSP keys differ only in frame size: 368x192 for widescreen and 320x240
                ' otherwise.
                If UnitType = "psp-widescreen" Then
                    parameter = " -acodec aac -ab 128k -vcodec mpeg4 -b 1200k -ar 24000 -mbd 2 -flags +mv4+aic -trellis 1 -cmp 2 -subcmp 2 -s 368x192 -r 30000/1001 -metadata title=""" & title & """ -f psp "
                Else
                    parameter = " -acodec aac -ab 128k -vcodec mpeg4 -b 1200k -ar 24000 -mbd 2 -flags +mv4+aic -trellis 1 -cmp 2 -subcmp 2 -s 320x240 -r 30000/1001 -metadata title=""" & title & """ -f psp "
                End If

                If Not IO.Directory.Exists(Application.StartupPath & "\psp") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\psp")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If

                ' An empty result from FindPSPVideoFolder means no PSP was found. Answering Yes
                ' stops the export so the user can attach one, and No goes on with a local-only
                ' export.
                If FindPSPVideoFolder().Length = 0 Then
                    Dim PSPconnect = MsgBox("A PSP or PSP memorycard could not be found on the system" & vbCrLf & _
                           "Do you want to attach 1 now?", MsgBoxStyle.YesNo)
                    If PSPconnect = MsgBoxResult.Yes Then
                        MsgBox("Attach a PSP or PSP memorycard and export again.")
                        Exit Sub
                    End If
                Else
                    Dim PSPuse = MsgBox("A PSP or PSP Memorycard was found on the system" & vbCrLf & _
                           "Do you want to export the video straight to the PSP?", MsgBoxStyle.YesNo)
                    If PSPuse = MsgBoxResult.Yes Then FoundPlayer = True
                End If

                ' With FoundPlayer the video also goes to the PSP, under a number free in both folders.
                If FoundPlayer Then
                    If Not Msgbox_Once("The File will also be stored in " & Application.StartupPath & "\psp") Then Exit Sub
                Else
                    If Not Msgbox_Once("The File will be stored in " & Application.StartupPath & "\psp") Then Exit Sub
                End If
                ' Searches numbers 1 to 99999 for a name that is free locally and, when exporting
                ' to the PSP, also free in its video folder. PadRight acts on the literal before
                ' the concatenation: for aL = 1, "\psp\M4V" padded to 12 characters gives
                ' "\psp\M4V0000", so the file is M4V00001.MP4. On the PSP side, "\M4V" padded to 8
                ' characters gives the same M4V00001.MP4. At aL = 99999 no padding is added.
                For aL = 1 To 99999
                    If Not System.IO.File.Exists(Application.StartupPath & "\psp\M4V".PadRight(13 - aL.ToString.Length, "0") & aL.ToString & ".MP4") AndAlso Not (FoundPlayer AndAlso System.IO.File.Exists(FindPSPVideoFolder() & "\M4V".PadRight(9 - aL.ToString.Length, "0") & aL.ToString & ".MP4")) Then
                        name = Application.StartupPath & "\psp\M4V".PadRight(13 - aL.ToString.Length, "0") & aL.ToString & ".MP4"
                        If FoundPlayer Then PSPName = FindPSPVideoFolder() & "\M4V".PadRight(9 - aL.ToString.Length, "0") & aL.ToString & ".MP4"
                        Exit For
                    End If
                Next aL
                If name.Length = 0 Then
                    MsgBox(Application.StartupPath & "\psp is full, please remove some files first.")
                    Exit Sub
                End If
                ' The playlist control's background image becomes the thumbnail saved next to the
                ' video.
                PictureBox1.Image = myPlayList(0).backgroundimage
                ' The thumbnail shares the video's base name with a THM extension, so M4V00001.MP4
                ' gets M4V00001.THM. Image.Save gets the path with this system's separators.
                PictureBox1.Image.Save((Mid(name, 1, Len(name) - 3) & "THM").Replace("\", IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
                If FoundPlayer Then PictureBox1.Image.Save((Mid(PSPName, 1, Len(PSPName) - 3) & "THM").Replace("\", IO.Path.DirectorySeparatorChar), Imaging.ImageFormat.Jpeg)
            Case "mp3"
                name = Application.StartupPath & "\mp3\" & name & ".mp3"
                parameter = " -metadata title=""" & title & """ "
                If Not IO.Directory.Exists(Application.StartupPath & "\mp3") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\mp3")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("The file will be stored in " & Application.StartupPath & "\mp3.") Then Exit Sub
            Case "wav"
                name = Application.StartupPath & "\wav\" & name & ".wav"
                parameter = " "
                If Not IO.Directory.Exists(Application.StartupPath & "\wav") Then
                    Try
                        IO.Directory.CreateDirectory(Application.StartupPath & "\wav")
                    Catch ex As Exception
                        MsgBox("The export folder could not be created" & vbCrLf & ex.Message)
                        Exit Sub
                    End Try
                End If
                If Not Msgbox_Once("The file will be stored in " & Application.StartupPath & "\wav.") Then Exit Sub
        End Select

        Dim splitName As String = ""
        Dim FileCount As Integer = 0

        ' PSP exports already have a free number, so only the other keys go through the
        ' duplicate-name loop. A taken name gains "(0)", and each further clash raises the number:
        ' News.mp3 becomes News(0).mp3, then News(1).mp3. Both the Len - 4 cut and Mid(name,
        ' Len(name) - 3) assume a dot plus three letters, which every extension here has.
        If Mid(UnitType, 1, 3) <> "psp" Then
            Do While System.IO.File.Exists(name)
                splitName = name
                splitName = Mid(splitName, 1, Len(splitName) - 4)
                If splitName.EndsWith(")") Then
                    ' The name is reversed and its ")" dropped; the digits before the "(" are turned
                    ' back, so "(10)" reads as 10. LastIndexOf is zero-based while Mid is one-based,
                    ' so the cut keeps everything before the "(".
                    splitName = Mid(StrReverse(splitName), 2)
                    ' For "News(0)", reversed and trimmed to "0(sweN", IndexOf("(") is 1, so only
                    ' the digit "0" is read, and FileCount becomes 1.
                    FileCount = Val(StrReverse(Mid(splitName, 1, splitName.IndexOf("("))))
                    FileCount += 1
                    splitName = StrReverse(splitName)
                    splitName = Mid(splitName, 1, splitName.LastIndexOf("("))
                End If
                name = splitName & "(" & FileCount.ToString & ")" & Mid(name, Len(name) - 3)
            Loop
        End If

        ' Creates the output file with placeholder text, so the name is taken on disk before the
        ' export form runs. A later export then sees it through File.Exists and picks another
        ' name.
        IO.File.WriteAllText(name, "empty")

        ' A missing local copy sends the job to frmSaveFlash with the download URL and the local
        ' path. Otherwise the local copy is decoded here and sent to frmExportFFMpeg. Both forms
        ' get the same output name, options and CopyTo target, and CopyTo stays empty unless the
        ' PSP was chosen.
        If Not System.IO.File.Exists(PlayListArray(myPlayList(0).tag).ChannelLocalUrl) Then Download = True

        Dim aa

        If Download Then
            Dim Progress As New frmSaveFlash
            Progress.Text = "Downloading " & PlayListArray(myPlayList(0).tag).ChannelName
            Progress.DownloadURL = PlayListArray(myPlayList(0).tag).ChannelURL
            Progress.FlashDownload = PlayListArray(myPlayList(0).tag).ChannelLocalUrl
            Progress.ExportFlash = True
            Progress.OutPutFile = name
            Progress.OutPutParam = parameter
            Progress.CopyTo = PSPName
            Progress.Opacity = 1
            Progress.Show()
            Progress.Timer1.Enabled = True
        Else
            ' The key comes from the serial number of the drive holding the application, read
            ' through Scripting.FileSystemObject. Only its digits are kept, and the fixed fallback
            ' is used when none remain, so the result depends on which drive the application runs
            ' from.
            aa = CreateObject("Scripting.FileSystemObject")
            RetVal = aa.GetDrive(aa.GetDriveName(Application.StartupPath))

            Dim SerialString As String = CType(Math.Abs(RetVal.SerialNumber), String)
            Dim seckey As String = ""
            For SS = 0 To SerialString.Length - 1
                If IsNumeric(SerialString.Chars(SS)) = True Then seckey += SerialString.Chars(SS)
            Next SS
            If seckey = "" Then seckey = "123483823"

            Dim Byt() As Byte = My.Computer.FileSystem.ReadAllBytes(PlayListArray(myPlayList(0).tag).ChannelLocalUrl)

            Dim Val As Integer
            Dim VSN As Integer = 0

            ' Decodes only the first 201 bytes by subtracting the key digits in turn and wrapping
            ' negative results. With key "48", a byte of 10 becomes 6, the next byte of 2 gives -6
            ' and becomes 249, and then the key restarts at "4". Microsoft.VisualBasic.Val is
            ' spelled out because the local Val variable hides it. A file shorter than 201 bytes
            ' makes Byt(A) throw, which ends the export with a message.
            For A = 0 To 200
                Try
                    Val = Byt(A) - Microsoft.VisualBasic.Val(seckey.Chars(VSN))
                    If Val < 0 Then Val += 255
                    Byt(A) = CType(Val, Byte)
                Catch
                    MsgBox("This file could not be exported")
                    Exit Sub
                End Try
                VSN += 1
                If VSN >= seckey.Length Then VSN = 0
            Next A

            ' The temp file name's last three characters are swapped for "flv", and the decoded
            ' bytes are written there, so the cached copy itself is not changed.
            Dim AppTempFile As String = My.Computer.FileSystem.GetTempFileName
            AppTempFile = Mid(AppTempFile, 1, AppTempFile.Length - 3) & "flv"
            My.Computer.FileSystem.WriteAllBytes(AppTempFile, Byt, False)

            ' All inputs are set on the form before its StartTimer is started and the form is
            ' shown.
            Dim exportff As New frmExportFFMpeg
            exportff.OutPutFile = name
            exportff.OutPutParam = parameter
            exportff.Inputfile = AppTempFile
            exportff.CopyTo = PSPName
            exportff.Opacity = 1
            exportff.StartTimer.Start()
            exportff.Text = "Exporting " & PlayListArray(myPlayList(0).tag).ChannelName

            exportff.Show()
        End If
    End Sub
#End Region


#Region "Playlist Items Menu"


#Region "Export Item as Video"
    Private Sub PlayListItemMenu_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PlayListItemMenu.Opening
    End Sub

#Region "Archos Export Menu Item - Menu_ExportVideo_Archos_Click"
    ''' <summary>
    ''' Each menu handler passes a fixed key that must equal a Case label in ExportVideo for that
    ''' format's settings to apply.
    ''' </summary>
    Private Sub Menu_ExportVideo_Archos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ExportVideo_Archos.Click
        ExportVideo("archos")
    End Sub
#End Region
#Region "Apple Export Menu Item - Menu_Exportvideo_iTunes_Click"
    Private Sub Menu_Exportvideo_iTunes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Exportvideo_iTunes.Click
        ExportVideo("itunes")
    End Sub
#End Region
#Region "SweexBlaze Export Menu Item - Menu_ExportVideo_SweexBlaze_Click"
    Private Sub Menu_ExportVideo_SweexBlaze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ExportVideo_SweexBlaze.Click
        ExportVideo("sweexblaze")
    End Sub
#End Region
#Region "SweexBlizzard Export Menu Item - Menu_ExportVideo_SweexBlizzard_Click"
    Private Sub Menu_ExportVideo_SweexBlizzard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_ExportVideo_SweexBlizzard.Click
        ExportVideo("sweexblizzard")
    End Sub
#End Region
    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
    End Sub
#End Region

#End Region

#Region "Export Item as Audio"
#Region "Quicktime Export Menu Item - QuicktimeMovieFileToolStripMenuItem_Click"
    ''' <summary>
    ''' These three handlers use the same ExportVideo path as the video keys; only the key passed
    ''' differs.
    ''' </summary>
    Private Sub QuicktimeMovieFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuicktimeMovieFileToolStripMenuItem.Click
        ExportVideo("quicktime")
    End Sub
#End Region
#Region "MP3 Export Menu Item - MP3AudioToolStripMenuItem_Click"
    Private Sub MP3AudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MP3AudioToolStripMenuItem.Click
        ExportVideo("mp3")
    End Sub
#End Region
#Region "WAV Export Menu Item - WAVAudioToolStripMenuItem_Click"
    Private Sub WAVAudioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WAVAudioToolStripMenuItem.Click
        ExportVideo("wav")
    End Sub
#End Region

#End Region

End Class
