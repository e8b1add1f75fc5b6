' Downloads one video or podcast episode per form instance. The form either shows its own progress
' bar (Opacity 1) or runs invisibly inside an export queue (Opacity 0) that it reports to through
' ExportParent. Timer1 starts the work; for video pages the Inet control fetches the page,
' StateChanged pulls the media address out of it, and StartDownloadFile runs a preliminary
' WebClient1 fetch before webClient downloads the media. The shared InitDownload value lets only
' one form at a time run that preliminary step: 0 is free, 1 is held, 2 releases waiters. On
' completion the form either encodes the video bytes into FlashDownload (optionally exporting
' them) or writes podcast sidecar files; finished or failed work ends in Hide or Close, and a Hide
' makes Closetimer close the form later.
Imports AxInetCtlsObjects

Public Class frmSaveFlash

    ''' <summary>
    ''' An empty value makes the first Timer1 tick hide the form without downloading.
    ''' </summary>
    Public DownloadURL As String = ""
    ''' <summary>
    ''' Shared between steps: it is set to a local target, replaced with the cache fix.tmp path by
    ''' BackgroundWorker1_DoWork, then set again to the real media target before webClient starts.
    ''' </summary>
    Public DownloadedFileName As String = ""
    Public DownLoadTitle As String = ""
    Public DownloadDescription As String = ""
    ''' <summary>
    ''' IsPodCast selects the podcast path, where PodCastFolder is the prefix for the saved file and
    ''' completion writes sidecar files instead of encoding bytes.
    ''' </summary>
    Public PodCastFolder As String, IsPodCast As Boolean = False
    Public isSubscriber As Boolean = False
    ''' <summary>
    ''' Destination of the encoded video bytes, which ExportFlashFile reads back; for podcasts
    ''' started through StartDownloadFile it is the direct download target.
    ''' </summary>
    Public FlashDownload As String = ""
    ''' <summary>
    ''' These output settings and CopyTo are passed unchanged to frmExportFFMpeg.
    ''' </summary>
    Public OutPutParam As String = " "
    Public OutPutFile As String = ""
    Public CopyTo As String = ""
    Public ExportFlash As Boolean = False
    ''' <summary>
    ''' Identifies this item to ExportParent in UpdateProgress and DownLoadComplete.
    ''' </summary>
    Public ProgressIndex As Integer = 0
    ''' <summary>
    ''' The address CancelMe matches against the playlist's ChannelURL to re-show that entry's save
    ''' button.
    ''' </summary>
    Public OrgDownloadURL As String = ""
    Public OrgMyspaceURL As String = ""
    ''' <summary>
    ''' Late-bound queue owner; when hidden, this form calls its UpdateProgress, DownLoadComplete
    ''' and btncancel members.
    ''' </summary>
    Friend ExportParent
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stops the timer first so it does not fire again while the DoEvents waits below are
        ' running.
        Timer1.Enabled = False
        Refresh()
        If DownloadURL = "" Then
            Me.Hide()
            Exit Sub
        End If

        ' The InitDownload gate: 0 means free, so this form claims it with 1; 1 means another form
        ' holds it, so the form retries on the next tick; 2 falls through unchanged.
        If InitDownload = 0 Then
            InitDownload = 1
        ElseIf InitDownload = 1 Then
            Timer1.Enabled = True
            Exit Sub
        End If

        If IsPodCast = False Then
            ' Direct media addresses skip page parsing; OrgDownloadURL takes the page address from
            ' OrgMyspaceURL for CancelMe's playlist lookup.
            If DownloadURL.Contains("http://content.movies.myspace.com") Then
                OrgDownloadURL = OrgMyspaceURL
                StartDownloadFile()
            Else
                OrgDownloadURL = DownloadURL
                ' Other pages are fetched through the Inet control, with the HTTP verb chosen by
                ' host; inetSaveVideo_StateChanged continues once the response completes.
                If DownloadURL.Contains("http://video.google.com") Then
                    inetSaveVideo.Execute(DownloadURL, "GET", "", "")
                Else
                    inetSaveVideo.Execute(DownloadURL, "POST", "", "")
                End If
            End If
        Else

            Dim DownLoadFolder As String = PodCastFolder
            Dim xDL As String

            xDL = My.Computer.FileSystem.GetTempFileName
            ' Mid is 1-based and LastIndexOf 0-based, so the last backslash is kept:
            ' "C:\T\tmp5A.tmp" gives "\tmp5A.tmp", which joins onto the folder as a path part.
            xDL = Mid(xDL, xDL.LastIndexOf("\") + 1)
            DownloadedFileName = DownLoadFolder + xDL
            BackgroundWorker1.RunWorkerAsync()
            ' Waits on the UI thread with DoEvents so Cancel clicks still arrive; a cancel shows
            ' up as btnCancel being disabled by CancelMe.
            Do While BackgroundWorker1.IsBusy
                Application.DoEvents()
            Loop

            If btnCancel.Enabled = False Then
                Me.Hide()
                Exit Sub

            End If
            While WebClient1.IsBusy

                System.Windows.Forms.Application.DoEvents()

            End While

            If btnCancel.Enabled = False Then
                Me.Hide()
                Exit Sub

            End If
            ' Releases the gate to other forms waiting in Timer1_Tick.
            InitDownload = 2
            ' Restores the target, because BackgroundWorker1_DoWork replaced DownloadedFileName
            ' with the fix.tmp path.
            DownloadedFileName = DownLoadFolder + xDL

            ' Mid's length argument equals the 0-based dot position, so everything before the last
            ' dot is kept: "D:\P\tmp5A.tmp" with a URL ending "ep.mp3" becomes "D:\P\tmp5A.mp3".
            DownloadedFileName = Mid(DownloadedFileName, 1, DownloadedFileName.LastIndexOf(".")) + PodCastFileExtension(DownloadURL)

            downloadProgressBar.Style = ProgressBarStyle.Blocks
            Try
                Dim uri As New Uri(DownloadURL)
                ' Start the download and copy the file to DownloadedFileName
                downloadProgressBar.Value = 0
                webClient.DownloadFileAsync(uri, DownloadedFileName)
            Catch ex As System.UriFormatException

                Me.Hide()
            End Try

        End If

    End Sub

    Private Function PodCastFileExtension(ByVal url As String) As String
        Dim parsed As Uri = Nothing
        If Not Uri.TryCreate(url, UriKind.Absolute, parsed) Then Return ".tmp"
        Dim segment As String = parsed.AbsolutePath
        segment = segment.Substring(segment.LastIndexOf("/") + 1)
        Dim dot As Integer = segment.LastIndexOf(".")
        If dot < 0 Then Return ".tmp"
        Dim ext As String = segment.Substring(dot)
        If ext.Length < 2 OrElse ext.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then Return ".tmp"
        Return ext
    End Function

    Private Sub webClient_DownloadFileCompleted(ByVal sender As Object, _
        ByVal e As System.ComponentModel.AsyncCompletedEventArgs) _
        Handles webClient.DownloadFileCompleted


        ' A completion that arrives while the shared name still points at the preliminary fix.tmp
        ' download is ignored, so that file is neither encoded nor handled as a podcast.
        If DownloadedFileName = Application.StartupPath + "\cache\fix.tmp" Then

            Exit Sub

        End If
        If e.Error Is Nothing And e.Cancelled = False Then

            Dim FileSystemObject, TheDrive
            Dim tmp1, tmp As String
            Dim i As Integer

            If IsPodCast = False Then


                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                ' A late-bound Scripting FileSystemObject reads the serial number of the drive
                ' that holds the application.
                TheDrive = FileSystemObject.GetDrive(FileSystemObject.GetDriveName(System.Windows.Forms.Application.StartupPath))

                ' Math.Abs drops any sign, and the loop keeps only digit characters; those digits
                ' become the repeating key.
                tmp = Math.Abs(TheDrive.SerialNumber)
                tmp1 = ""
                For i = 0 To tmp.Length - 1
                    If IsNumeric(tmp.Chars(i)) Then tmp1 = tmp1 + tmp.Chars(i)
                Next
                ' Fallback key for when no digits are found, so the loop below always has at least
                ' one digit to use.
                If tmp1 = "" Then tmp1 = "123483823"

                Dim y As Byte()
                y = My.Computer.FileSystem.ReadAllBytes(DownloadedFileName)
                Dim inttmp1 As Integer
                Dim zz As Integer
                zz = 0


                ' Adds the key digits in turn to bytes 0 to 200, wrapping above 255 by subtracting
                ' 255: byte 250 with digit 9 gives 259, stored as 4. ExportFlashFile subtracts the
                ' same digits to reverse this: 4 - 9 = -5, plus 255 = 250. Only the first 201
                ' bytes change.
                For i = 0 To 200

                    inttmp1 = y(i) + Val(tmp1.Chars(zz))
                    If inttmp1 > 255 Then
                        inttmp1 = inttmp1 - 255
                    End If

                    y(i) = inttmp1

                    zz = zz + 1
                    If zz >= tmp1.Length Then
                        zz = 0
                    End If

                Next

                Try
                    ' Writes the encoded bytes to FlashDownload, overwriting it; the export then
                    ' decodes that saved file.
                    My.Computer.FileSystem.WriteAllBytes(FlashDownload, y, False)
                    If ExportFlash = True Then ExportFlashFile()
                Catch ex As Exception
                    ' A failure is told; in the export queue the queue then goes on.
                    MsgBox("This file could not be saved" & vbCrLf & ex.Message)
                    If ExportFlash And Me.Opacity = 0 Then ExportParent.DownLoadComplete(ProgressIndex)
                End Try
            Else
                ' The podcast sidecars share the media file's base name: a .tma file holds the
                ' title, description and URL in tags, and a .new file marks the episode as new.
                Dim xmltext As String
                xmltext = "<tracktitle>" + DownLoadTitle + "</tracktitle>"
                xmltext = xmltext + "<trackdescription>" + DownloadDescription + "</trackdescription>"
                xmltext = xmltext + "<trackurl>" + DownloadURL + "</trackurl>"

                My.Computer.FileSystem.WriteAllText(Mid(DownloadedFileName, 1, DownloadedFileName.LastIndexOf(".")) + ".tma", xmltext, False)

                My.Computer.FileSystem.WriteAllText(Mid(DownloadedFileName, 1, DownloadedFileName.LastIndexOf(".")) + ".new", "new", False)

                ' Non-subscriber saves rescan local podcasts before the track list reloads;
                ' subscriber saves go on to the next subscribed podcast afterwards.
                If isSubscriber = False Then
                    frmCSWindow.ProcessLocalPodCasts()
                End If
                frmCSWindow.LoadPodCastTracks()

                If isSubscriber Then
                    frmCSWindow.CheckNextSubscriberPodcast()
                End If
            End If

        Else
            ' A failed or cancelled download leaves a partial file, which is deleted here,
            ' ignoring delete errors; subscriber runs restart SubscribeTimer so subscription
            ' checks resume.
            Try
                IO.File.Delete(DownloadedFileName)
            Catch ex As Exception
            End Try
            If isSubscriber = True Then
                frmCSWindow.SubscribeTimer.Start()
            End If
        End If

        Me.Hide()
    End Sub

    Private Sub webClient_DownloadProgressChanged(ByVal sender As Object, _
        ByVal e As System.Net.DownloadProgressChangedEventArgs) _
        Handles webClient.DownloadProgressChanged
        ' Visible forms drive their own bar; hidden queue items report to ExportParent, and a
        ' False return is treated as a cancel request unless a cancel is already under way.
        If Me.Opacity = 1 Then
            downloadProgressBar.Value = e.ProgressPercentage
        Else
            Dim ReturnCode
            ReturnCode = ExportParent.UpdateProgress("Downloading ", ProgressIndex, e.ProgressPercentage)
            If ReturnCode = False Then
                If btnCancel.Enabled = True Then
                    CancelMe()
                End If
            End If

            ' DoEvents keeps the queue window responsive between progress events.
            Application.DoEvents()
        End If

    End Sub
    Private Sub CancelMe()
        ' The disabled btnCancel is the cancel flag that the waits in Timer1_Tick and
        ' StartDownloadFile poll and the Inet handler checks.
        btnCancel.Enabled = False
        Text = "Cancelling - Please Wait"

        Dim i As Integer
        Dim xTag As Integer = 0

        ' In visible mode, finds the playlist entry whose ChannelURL matches OrgDownloadURL, then
        ' walks buttons named SavePlayListButton_0, _1 and so on until one whose Tag equals that
        ' entry's index, and shows it again. The walk stops when a name is not found.
        If Me.Opacity > 0 Then
            For i = 0 To UBound(frmCSWindow.PlayListArray) - 1
                If frmCSWindow.PlayListArray(i).ChannelURL = OrgDownloadURL Then

                    Dim ctrl() = frmCSWindow.PlayListPanel.Controls.Find("SavePlayListButton_" + xTag.ToString, False)
                    Do While ctrl.Length > 0
                        If ctrl(0).tag = i Then
                            ctrl(0).visible = True
                            Exit Do
                        Else
                            xTag += 1
                            ctrl = frmCSWindow.PlayListPanel.Controls.Find("SavePlayListButton_" + xTag.ToString, False)

                        End If
                    Loop


                    Exit For
                End If
            Next
        End If

        ' Cancels whichever async step is active, so the completion handlers run their cancel
        ' branches; with nothing running, a hidden form closes directly and a visible one hides.
        If webClient.IsBusy Then
            webClient.CancelAsync()
        ElseIf BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
        Else
            If Me.Opacity = 0 Then
                Me.Close()
            Else
                Me.Hide()
            End If

        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelMe()

    End Sub

    Private Sub inetSaveVideo_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles inetSaveVideo.StateChanged
        Dim chunk As Object, InetCodeString As String
        InetCodeString = ""

        Select Case e.state

            Case InetCtlsObjects.StateConstants.icError
                Me.Hide()

            Case InetCtlsObjects.StateConstants.icResponseCompleted
                ' Reads the finished response in 1024-unit pieces until an empty piece comes back.
                chunk = inetSaveVideo.GetChunk(1024, 0)


                While Len(chunk) > 0
                    InetCodeString = InetCodeString & chunk
                    chunk = inetSaveVideo.GetChunk(1024, 0)

                End While

                ' Only three page markers are recognised; a page with none of them is reported as
                ' not found.
                If InetCodeString.Contains("/watch_fullscreen?") = False And InetCodeString.Contains("/googleplayer.swf?&videoUrl=") = False And InetCodeString.Contains("videos.metacafe.com") = False Then

                    ' In the hidden queue the user chooses between going on and stopping; Cancel
                    ' disables ExportParent's cancel button, and ExportParent.DownLoadComplete is
                    ' called either way.
                    If Me.Opacity = 0 Then
                        frmMessageBox.Label1.Text = DownLoadTitle + " Could not be found"
                        If QTI = True Then
                            frmMessageBox.TopMost = frmTVQT.TopMost
                        Else
                            frmMessageBox.TopMost = frmTV.TopMost
                        End If

                        frmMessageBox.OK_Button.Text = "Next Video"
                        frmMessageBox.ShowDialog()
                        If frmMessageBox.DialogResult = Windows.Forms.DialogResult.Cancel Then
                            frmMessageBox.Dispose()
                            ExportParent.btncancel.enabled = False
                        Else
                            frmMessageBox.Dispose()
                        End If

                        ExportParent.DownLoadComplete(ProgressIndex)
                    Else
                        MsgBox(DownLoadTitle + " Could not be found")
                    End If

                    If Me.Opacity = 0 Then
                        ' This form was never shown, so Close raises no FormClosing to free the slot.
                        If InitDownload = 1 Then InitDownload = 0
                        Me.Close()
                    Else
                        Me.Hide()
                    End If
                Else

                    ' A cancel made during the page fetch ends here, before the media download
                    ' starts.
                    If btnCancel.Enabled = False Then
                        Me.Hide()
                        Exit Sub
                    End If

                    If InetCodeString.Contains("/watch_fullscreen?") Then
                        ' InStr is 1-based and the marker is 18 characters long, so Mid starts
                        ' right after it; the parameters run up to the next apostrophe, which the
                        ' 0-based length leaves out.
                        InetCodeString = Mid(InetCodeString, InStr(InetCodeString, "/watch_fullscreen?") + 18)
                        chunk = Mid(InetCodeString, 1, InetCodeString.IndexOf("'"))
                        chunk = "http://youtube.com/get_video?" & chunk
                    ElseIf InetCodeString.Contains("/googleplayer.swf?&videoUrl=") Then
                        ' Skips the 28-character marker the same way; the escaped address runs up
                        ' to "%26begin", and only the escapes for : / ? = & are decoded.
                        InetCodeString = Mid(InetCodeString, InStr(InetCodeString, "/googleplayer.swf?&videoUrl=") + 28)
                        chunk = Mid(InetCodeString, 1, InetCodeString.IndexOf("%26begin"))
                        chunk = Replace(chunk, "%3A", ":")
                        chunk = Replace(chunk, "%2F", "/")
                        chunk = Replace(chunk, "%3F", "?")
                        chunk = Replace(chunk, "%3D", "=")
                        chunk = Replace(chunk, "%26", "&")


                    Else
                        ' Skips the 10-character "&mediaURL=" and cuts before "&post", decoding
                        ' only brackets and spaces.
                        InetCodeString = Mid(InetCodeString, InStr(InetCodeString, "&mediaURL=") + 10)
                        chunk = Mid(InetCodeString, 1, InetCodeString.IndexOf("&post"))
                        chunk = Replace(chunk, "%5B", "[")
                        chunk = Replace(chunk, "%20", " ")
                        chunk = Replace(chunk, "%5D", "]")


                    End If
                    ' DownloadURL now names the media itself, while OrgDownloadURL still holds the
                    ' page for CancelMe.
                    DownloadURL = chunk
                    StartDownloadFile()
                End If
        End Select
    End Sub

    Private Sub StartDownloadFile()

        Dim xDL As String
        xDL = My.Computer.FileSystem.GetTempFileName
        Application.DoEvents()

        ' The cache folder must exist before the fix.tmp download writes into it.
        If IO.Directory.Exists(Application.StartupPath + "\cache") = False Then
            IO.Directory.CreateDirectory(Application.StartupPath + "\cache")
        End If
        ' Keeps only the temp file's name with its leading backslash, so "\tmp5A.tmp" becomes
        ' StartupPath + "\cache\tmp5A.tmp".
        xDL = Mid(xDL, xDL.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        DownloadedFileName = Application.StartupPath + "\cache" + xDL
        ' The worker only starts WebClient1's async download, so the first wait ends quickly and
        ' the second waits for WebClient1 itself; both loops pass a cancel on to whichever one is
        ' running.
        BackgroundWorker1.RunWorkerAsync()
        Do While BackgroundWorker1.IsBusy

            If btnCancel.Enabled = False Then
                BackgroundWorker1.CancelAsync()
            End If
            Application.DoEvents()
        Loop
        If btnCancel.Enabled = False Then
            Me.Hide()
            Exit Sub

        End If
        While WebClient1.IsBusy

            If btnCancel.Enabled = False Then
                WebClient1.CancelAsync()
            End If
            System.Windows.Forms.Application.DoEvents()
        End While

        If btnCancel.Enabled = False Then
            Me.Hide()
            Exit Sub

        End If
        ' Releases the gate, as in Timer1_Tick.
        InitDownload = 2

        ' Video bytes land in a fresh temp file and are encoded into FlashDownload on completion;
        ' podcasts go straight to FlashDownload.
        If IsPodCast = False Then
            DownloadedFileName = My.Computer.FileSystem.GetTempFileName
        Else
            DownloadedFileName = FlashDownload
        End If

        downloadProgressBar.Style = ProgressBarStyle.Blocks
        Try
            Dim uri As New Uri(DownloadURL)
            ' Start the download and copy the file to DownloadedFileName
            downloadProgressBar.Value = 0
            webClient.DownloadFileAsync(uri, DownloadedFileName)
        Catch ex As System.UriFormatException

            ' An address that cannot be parsed ends the job by hiding the form.
            Me.Hide()
        End Try

    End Sub

    Private Sub frmSaveFlash_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed


    End Sub

    Private Sub frmSaveFlash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A hidden form that is not exporting reports completion to frmDownLoadExport when it
        ' closes; the gate is released if still held, so waiting forms can proceed.
        If ExportFlash = False And Me.Opacity = 0 Then
            frmDownLoadExport.DownLoadComplete(ProgressIndex)
        End If
        If InitDownload = 1 Then
            InitDownload = 0
        End If

    End Sub

    Private Sub frmSaveFlash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Copies TopMost from whichever TV window QTI selects, so this form is not hidden behind
        ' it.
        If QTI = True Then
            If frmTVQT.TopMost = True Then
                Me.TopMost = True
            End If
        Else
            If frmTV.TopMost = True Then
                Me.TopMost = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread; it repoints DownloadedFileName at cache\fix.tmp and starts
    ''' WebClient1 without waiting for it.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim uri As New Uri("http://www.sample" + URLInsert + "host.example")
        DownloadedFileName = Application.StartupPath + "\cache\fix.tmp"
        WebClient1.DownloadFileAsync(uri, DownloadedFileName)

    End Sub
    Private Sub ExportFlashFile()
        ' Builds the same drive key as the completion handler, which is needed to reverse the
        ' encoding.
        Dim FileSystemObject, TheDrive
        Dim tmp1, tmp As String
        Dim i As Integer

        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        TheDrive = FileSystemObject.GetDrive(FileSystemObject.GetDriveName(System.Windows.Forms.Application.StartupPath))

        tmp = Math.Abs(TheDrive.SerialNumber)
        tmp1 = ""
        For i = 0 To tmp.Length - 1
            If IsNumeric(tmp.Chars(i)) Then tmp1 = tmp1 + tmp.Chars(i)
        Next
        If tmp1 = "" Then tmp1 = "123483823"
        Dim y As Byte()
        y = My.Computer.FileSystem.ReadAllBytes(FlashDownload)


        Dim inttmp1 As Integer
        Dim zz As Integer
        zz = 0


        ' Subtracts the key digits from the first 201 bytes, adding 255 when a result is below
        ' zero. A file shorter than 201 bytes fails the index, and the Catch reports that and
        ' gives up.
        For i = 0 To 200

            Try
                inttmp1 = y(i) - Val(tmp1.Chars(zz))
                If inttmp1 < 0 Then
                    inttmp1 = inttmp1 + 255
                End If
                y(i) = inttmp1
            Catch
                MsgBox("This file could not be exported")
                Exit Sub
            End Try
            zz = zz + 1
            If zz >= tmp1.Length Then
                zz = 0
            End If


        Next

        Dim xDL As String
        xDL = My.Computer.FileSystem.GetTempFileName

        ' Replaces the last three characters, so "tmp5A.tmp" becomes "tmp5A.flv" in the temp
        ' folder, where the decoded bytes are written.
        xDL = Mid(xDL, 1, xDL.Length - 3) + "flv"

        My.Computer.FileSystem.WriteAllBytes(xDL, y, False)

        ' The encoder form takes this form's output settings, visibility mode, queue position and
        ' parent, and its StartTimer starts the work.
        Dim FlashEncode As New frmExportFFMpeg
        ' The title keeps the text after the first space of this form's caption.
        FlashEncode.Text = "Exporting " + Mid(Me.Text, InStr(Me.Text, " ") + 1)
        FlashEncode.OutPutFile = OutPutFile

        FlashEncode.OutPutParam = OutPutParam
        FlashEncode.Inputfile = xDL
        FlashEncode.CopyTo = CopyTo
        FlashEncode.Opacity = Me.Opacity
        FlashEncode.ProgressIndex = ProgressIndex
        FlashEncode.ExportParent = ExportParent

        FlashEncode.StartTimer.Start()
        FlashEncode.Show()

    End Sub

    Private Sub frmSaveFlash_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown


    End Sub

    Private Sub frmSaveFlash_StyleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.StyleChanged

    End Sub

    Private Sub frmSaveFlash_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Hiding is how the form finishes; Closetimer then closes it.
        If Me.Visible = False Then
            Closetimer.Enabled = True
        End If
    End Sub

    Private Sub Closetimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Closetimer.Tick
        ' Closing waits while the Inet control is still executing, retrying on each tick; an error
        ' from that check also retries.
        Closetimer.Stop()
        Try
            If inetSaveVideo.StillExecuting Then
                Closetimer.Start()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Closetimer.Start()
        End Try

    End Sub
End Class
