''' <summary>
''' Saving, exporting and converting videos for the demo account, with the trial limit in force: the
''' Video page's playlist in a channel browser of its own, the download and export windows, and the
''' TV window's Convert menu. The stand-in server serves every video's media as its 30 s clip.
''' </summary>
Public Class ExportTests
    Implements IDisposable

    ''' <summary>
    ''' This path climbs from the test binaries' folder to the clip that every video's media is
    ''' served as.
    ''' </summary>
    Private Shared ReadOnly Clip As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Server/media/clip.flv"))
    ''' <summary>
    ''' These fields are set as each test's instance is built, so every test gets its own browser,
    ''' and Dispose puts back the one that was current before.
    ''' </summary>
    Private ReadOnly Before As frmCS = frmCSWindow
    Private ReadOnly Browser As New frmCS

    ''' <summary>
    ''' The demo account's playlist 201 as sign-in writes it to users\101, with no video saved yet,
    ''' on the Video page (the browser's own start-up loading is not needed here). The build links
    ''' ffmpeg.exe beside the program; the tests run it from their own folder.
    ''' </summary>
    Public Sub New()
        StubServer.Ensure()
        CurrentUser = New mainmod.tUser With {.UserEmail = "demo@example.com", .UserPwd = "demo123", .UserID = "demo", .DBID = "101", .UserOnLine = True}
        TvModule.QTI = False
        InitDownload = 0
        Dim ffmpeg As String = IO.Path.Combine(Application.StartupPath, "ffmpeg.exe")
        ' If ffmpeg is missing, ln links the system's ffmpeg under the name the program calls.
        If Not IO.File.Exists(ffmpeg) Then Process.Start("ln", "-sf /usr/bin/ffmpeg """ & ffmpeg & """").WaitForExit()
        Dim folder As String = IO.Path.Combine(Application.StartupPath, "users", "101")
        IO.Directory.CreateDirectory(folder)
        ' Old playlists and partly written files are removed, so each test starts with playlist
        ' 201 alone and no video saved.
        For Each f As String In IO.Directory.GetFiles(folder, "*.plt").Concat(IO.Directory.GetFiles(folder, "*.tmp"))
            IO.File.Delete(f)
        Next
        Dim reply As String = New Net.WebClient().DownloadString("http://www.mediaportal.example/mboxconnect/checkuser_email.php?email=demo@example.com&p=demo123&mac=x")
        ' The lazy match stops at the first closing PLAYLIST tag after list 201, so only that
        ' playlist is written.
        IO.File.WriteAllText(IO.Path.Combine(folder, "201.plt"), Text.RegularExpressions.Regex.Match(reply, "<PLAYLIST><LISTID>201</LISTID>.*?</PLAYLIST>").Value)
        Try
            ' DeleteSetting throws ArgumentException when the section doesn't exist, so that case
            ' is ignored. Clearing it makes the notices marked "Do not show again" show once more.
            DeleteSetting("Valnenia", "msgboxonce")
        Catch ex As ArgumentException
        End Try
        ' The program's own code reaches the browser through frmCSWindow, so this test's browser
        ' is the one it acts on.
        frmCSWindow = Browser
        Browser.Show()
        ' Stopping LoadTimer leaves the playlist as loaded, without the start-up requests.
        Browser.LoadTimer.Stop()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing while a save or export window is still open would pull the browser from under
        ' it, so the wait comes first.
        Dialogs.WaitFor(Function() Not Busy())
        Browser.Dispose()
        frmCSWindow = Before
        ' The output folders are removed, so each test finds no earlier export and names start
        ' without a number.
        For Each f As String In {"archos", "wav", "convert", "psp"}
            If IO.Directory.Exists(IO.Path.Combine(Application.StartupPath, f)) Then IO.Directory.Delete(IO.Path.Combine(Application.StartupPath, f), True)
        Next
    End Sub

    ''' <summary>Answers the program's own dialogs as they show, and records their texts.</summary>
    Private Class Answering
        Implements IDisposable
        Public ReadOnly Seen As New List(Of String)
        ''' <summary>
        ''' With Buy set, the demo notice is answered with Purchase instead of Continue.
        ''' </summary>
        Public Buy As Boolean
        Public Convert As Action(Of frmConvertFFMpeg)
        Private WithEvents Ticker As New Timer With {.Interval = 100}

        Public Sub New()
            Ticker.Start()
        End Sub

        ' Continue (or Buy) on the demo notice; OK, with "Do not show again" ticked, on the others.
        Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToArray()
                If TypeOf f Is frmDemo Then
                    Seen.Add(CType(f, frmDemo).Label1.Text)
                    If Buy Then CType(f, frmDemo).btnPurchase.PerformClick() Else CType(f, frmDemo).btnContinue.PerformClick()
                ElseIf TypeOf f Is frmMessageBox_notagain Then
                    Seen.Add(CType(f, frmMessageBox_notagain).DisplayText.Text)
                    CType(f, frmMessageBox_notagain).NotAgain.Checked = True
                    CType(f, frmMessageBox_notagain).OK_Button.PerformClick()
                ElseIf TypeOf f Is frmMessageBox Then
                    Seen.Add(CType(f, frmMessageBox).Label1.Text)
                    CType(f, frmMessageBox).OK_Button.PerformClick()
                ElseIf TypeOf f Is frmConvertFFMpeg AndAlso Convert IsNot Nothing Then
                    ' The action is taken out of the field before it runs, so it runs once even if
                    ' the dialog is still open on the next tick.
                    Dim choose As Action(Of frmConvertFFMpeg) = Convert
                    Convert = Nothing
                    choose(CType(f, frmConvertFFMpeg))
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Ticker.Dispose()
        End Sub
    End Class

    Private Shared Function Busy() As Boolean
        ' Work counts as finished once neither the save window nor the export window is open.
        Return Application.OpenForms.OfType(Of frmSaveFlash).Any() OrElse Application.OpenForms.OfType(Of frmExportFFMpeg).Any()
    End Function

    Private Function SaveButton(ByVal index As Integer) As Button
        ' Tiles are found by name with their index; the search stays at the panel's top level, and
        ' a missing tile throws.
        Return CType(Browser.PlayListPanel.Controls.Find("SavePlayListButton_" & index, False)(0), Button)
    End Function

    ' The playlist's export queue, run to its end; returns each row's last status.
    Private Shared Function RunQueue(ByVal menu As ToolStripMenuItem) As String()
        Dim rows As String() = Nothing
        menu.PerformClick()
        Dim queue As frmDownLoadExport = Application.OpenForms.OfType(Of frmDownLoadExport).Single()
        ' The statuses are read as the queue window closes, because its rows are gone afterwards.
        ' The second column holds each row's status.
        AddHandler queue.FormClosing, Sub() rows = queue.StatusList.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
        ' A whole playlist may take a while, so this wait allows 120 seconds.
        Assert.True(Dialogs.WaitFor(Function() rows IsNot Nothing AndAlso Not Busy(), 120))
        Return rows
    End Function

    Private Shared Function Seconds(ByVal file As String) As Double
        ' ffprobe prints only the duration in seconds; Val reads the leading number and gives 0 if
        ' nothing is printed.
        Dim probe As Process = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries format=duration -of csv=p=0 """ & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text As String = probe.StandardOutput.ReadToEnd()
        probe.WaitForExit()
        Return Val(text)
    End Function

    <Fact>
    Public Sub SavingAPlaylistVideoWritesItsLocalFileAndHidesTheSaveButton()
        ' The local path is read before saving; the save writes the file to exactly this path.
        Dim local As String = Browser.PlayListArray(0).ChannelLocalUrl
        Assert.True(SaveButton(0).Visible)
        SaveButton(0).PerformClick()
        Assert.False(SaveButton(0).Visible)
        Assert.True(Dialogs.WaitFor(Function() IO.File.Exists(local) AndAlso Not Busy()))
        ' The first 201 bytes carry the drive serial's digits; the rest is the media as the site sent it.
        Dim saved As Byte() = IO.File.ReadAllBytes(local), media As Byte() = IO.File.ReadAllBytes(Clip)
        Assert.Equal(media.Length, saved.Length)
        ' Equal lengths, differing first 201 bytes and identical remaining bytes together show
        ' that only the head was rewritten.
        Assert.NotEqual(media.Take(201), saved.Take(201))
        Assert.Equal(media.Skip(201), saved.Skip(201))
    End Sub

    <Fact>
    Public Sub ExportingAVideoDownloadsItFirstTellsOnceWhereItGoesAndStopsAfter20Seconds()
        Dim folder As String = IO.Path.Combine(Application.StartupPath, "archos")
        Using answers As New Answering
            ' The first export downloads and saves the video, the second decodes the saved copy.
            For run As Integer = 1 To 2
                Browser.PlayListItemMenu_Delete.Tag = 0 ' as a click on the first tile selects it
                Browser.Menu_ExportVideo_Archos.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() Not Busy(), 60))
            Next
            ' The demo notice comes on every export, but the folder notice comes only once because
            ' Answering ticked "Do not show again".
            Assert.Equal(2, answers.Seen.Where(Function(t) t.StartsWith("The first 20 seconds will be exported")).Count())
            Assert.Single(answers.Seen, Function(t) t.StartsWith("Your file will be stored in " & Application.StartupPath & "\archos."))
        End Using
        Assert.True(IO.File.Exists(Browser.PlayListArray(0).ChannelLocalUrl))
        ' The second export finds the first file's name taken and adds (0).
        For Each name As String In {"Sunset_over_the_harbour.avi", "Sunset_over_the_harbour(0).avi"}
            Assert.Equal(20.0, Seconds(IO.Path.Combine(folder, name)), 0)
        Next
    End Sub

    <Fact>
    Public Sub ExportingAVideoWhoseNumberedCopiesRunToTenNamesItsCopyEleven()
        Dim folder As String = IO.Path.Combine(Application.StartupPath, "archos")
        IO.Directory.CreateDirectory(folder)
        ' Range(-1, 12) gives -1 through 10: the plain name plus (0) to (10), twelve files, so the
        ' next free name is (11).
        Dim copies As String() = Enumerable.Range(-1, 12).Select(Function(n) IO.Path.Combine(folder, "Sunset_over_the_harbour" & If(n < 0, "", "(" & n & ")") & ".avi")).ToArray()
        For Each f As String In copies
            IO.File.WriteAllText(f, "an earlier export")
        Next
        ' Should the name search go round, the earlier copies are taken away after a while so the test ends.
        Using unblock As New Threading.Timer(Sub() Array.ForEach(copies, AddressOf IO.File.Delete), Nothing, 15000, Threading.Timeout.Infinite), answers As New Answering
            Browser.PlayListItemMenu_Delete.Tag = 0
            Browser.Menu_ExportVideo_Archos.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() Not Busy(), 60))
        End Using
        Assert.Equal(20.0, Seconds(IO.Path.Combine(folder, "Sunset_over_the_harbour(11).avi")), 0)
    End Sub

    <Fact>
    Public Sub AnExportWhoseFolderCannotBeMadeSaysSoAndStops()
        Dim blocker As String = IO.Path.Combine(Application.StartupPath, "archos")
        ' A file with the folder's name keeps the folder from being created.
        IO.File.WriteAllText(blocker, "a file where the folder would go")
        Try
            Using answers As New Answering, boxes As New Dialogs
                Browser.PlayListItemMenu_Delete.Tag = 0
                Browser.Menu_ExportVideo_Archos.PerformClick()
                Assert.Contains(boxes.Seen, Function(t) t.StartsWith("The export folder could not be created"))
            End Using
            ' After the failure no save or export window is left open.
            Assert.False(Busy())
        Finally
            IO.File.Delete(blocker)
        End Try
    End Sub

    <Fact>
    Public Sub AnsweringYesToExportStraightToAnAttachedPspPutsTheVideoAndItsThumbnailOnIt()
        ' A PSP's memory card is a drive whose MP_ROOT\100MNV01 folder holds its videos.
        Dim card As String = IO.Path.Combine(IO.Path.GetPathRoot(Application.StartupPath), "MP_ROOT", "100MNV01")
        ' The card folder is made at the root of the drive the program runs from.
        IO.Directory.CreateDirectory(card)
        Try
            ' Yes answers the question whether to write to the PSP that was found.
            Using answers As New Answering, boxes As New Dialogs(DialogResult.Yes)
                Browser.PlayListItemMenu_Delete.Tag = 0
                Browser.menu_exportvideo_psp_normal.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() Not Busy(), 60))
                Assert.Contains(boxes.Seen, Function(t) t.StartsWith("A PSP or PSP Memorycard was found"))
            End Using
            ' The first video on the card is named M4V00001, with its thumbnail beside it.
            Assert.Equal(20.0, Seconds(IO.Path.Combine(card, "M4V00001.MP4")), 0)
            Assert.True(IO.File.Exists(IO.Path.Combine(card, "M4V00001.THM")))
        Finally
            ' The whole MP_ROOT folder is removed, so no later test finds a PSP.
            IO.Directory.Delete(IO.Path.GetDirectoryName(card), True)
        End Try
    End Sub

    <Fact>
    Public Sub ExportingAPlaylistQueuesEveryVideoAndReportsEachDone()
        ' One video is saved already; the queue downloads the others.
        SaveButton(1).PerformClick()
        Assert.True(Dialogs.WaitFor(Function() IO.File.Exists(Browser.PlayListArray(1).ChannelLocalUrl) AndAlso Not Busy()))
        ' Only entries with a ChannelID above 0 count as videos in the playlist.
        Dim count As Integer = Browser.PlayListArray.Count(Function(c) c.ChannelID > 0)
        Using answers As New Answering
            Assert.Equal(Enumerable.Repeat("Done", count), RunQueue(Browser.Menu_ExportPlayList_WAV))
            ' The files go into a folder named after the playlist.
            Assert.Contains(answers.Seen, Function(t) t.StartsWith("Your files will be stored in " & Application.StartupPath & "\wav\Demo_mix"))
        End Using
        Dim files As String() = IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "wav", "Demo_mix"), "*.wav")
        Assert.Equal(count, files.Length)
        Assert.All(files, Sub(f) Assert.Equal(20.0, Seconds(f), 0))
    End Sub

    <Fact>
    Public Sub AnEncoderThatCannotStartIsReportedForEachVideoAndTheQueueEnds()
        Dim ffmpeg As String = IO.Path.Combine(Application.StartupPath, "ffmpeg.exe")
        ' Moving ffmpeg away keeps the encoder from starting; Finally moves it back for the tests
        ' that follow.
        IO.File.Move(ffmpeg, ffmpeg & ".away")
        Try
            Dim count As Integer = Browser.PlayListArray.Count(Function(c) c.ChannelID > 0)
            Using answers As New Answering, boxes As New Dialogs
                RunQueue(Browser.Menu_ExportPlayList_WAV)
                ' Each video in the queue gets its own failure box.
                Assert.Equal(count, boxes.Seen.Where(Function(t) t.StartsWith("This file could not be exported")).Count())
            End Using
        Finally
            IO.File.Move(ffmpeg & ".away", ffmpeg)
        End Try
    End Sub

    <Fact>
    Public Sub ConvertingAFileFromTheTvWindowsMenuWritesTheChosenTypeAndStopsAfter20Seconds()
        Dim target As String = IO.Path.Combine(Application.StartupPath, "convert", "clip.mp3")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
        Using answers As New Answering With {.Convert = Sub(f)
                                                            f.SourceBox.Text = Clip
                                                            ' IndexOf gives -1 if the type isn't listed, which
                                                            ' leaves no type chosen.
                                                            f.ConvertType.SelectedIndex = f.ConvertType.Items.IndexOf("MP3 - Audio (.mp3)")
                                                            f.TargetBox.Text = target
                                                            f.btnOK.PerformClick()
                                                        End Sub}
            Global.ValneNia.My.MyProject.Forms.frmTV.ConvertVideoToolStripMenuItem.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() IO.File.Exists(target) AndAlso Not Busy(), 30))
        End Using
        Assert.Equal(20.0, Seconds(target), 0)

        ' Cancel closes the dialog and converts nothing.
        Dim cancelled As Boolean
        Using answers As New Answering With {.Convert = Sub(f)
                                                            f.SourceBox.Text = Clip
                                                            ' FormClosing fires whether Cancel closes the dialog
                                                            ' or Close does.
                                                            AddHandler f.FormClosing, Sub() cancelled = True
                                                            f.btnCancel.PerformClick()
                                                            ' If Cancel didn't close the dialog, it is closed
                                                            ' here so the test isn't blocked, and the flag is
                                                            ' set back to False so the assertion below fails.
                                                            If Not cancelled Then f.Close() : cancelled = False
                                                        End Sub}
            Global.ValneNia.My.MyProject.Forms.frmTV.ConvertVideoToolStripMenuItem.PerformClick()
        End Using
        Assert.True(cancelled)
        Assert.False(Busy())
    End Sub

    <Fact>
    Public Sub TheDemoTellsOfTheLimitBeforeAnExportAndItsBuyButtonOpensTheShopInstead()
        ' The program runs as the demo, so the trial limit applies.
        Assert.True(activation.CheckIfDemo())
        Using boxes As New Dialogs, login As New frmLogin
            login.Show()
            ' Both buttons must lie fully inside the login window's client area.
            Assert.True(login.ClientRectangle.Contains(login.btnPurchase.Bounds) AndAlso login.ClientRectangle.Contains(login.btnActivate.Bounds))
            login.btnActivate.PerformClick()
            Assert.Contains(boxes.Seen, Function(t) t.Contains("Could not find unlock.exe"))
        End Using
        Using answers As New Answering With {.Buy = True}
            Browser.PlayListItemMenu_Delete.Tag = 0
            Browser.Menu_ExportVideo_Archos.PerformClick()
            ' Buying stops the export before it tells where the file would go.
            Assert.Single(answers.Seen, Function(t) t.StartsWith("The first 20 seconds will be exported"))
            ' Only the demo notice appears, and no folder notice follows it.
            Assert.Single(answers.Seen)
        End Using
        Assert.False(Busy())
        Dim shop As frmBuyApp = Global.ValneNia.My.MyProject.Forms.frmBuyApp
        Assert.True(shop.Visible)
        shop.Close()
    End Sub

    <Fact>
    Public Sub AVideoTheSiteNoLongerHasCouldNotBeFoundWhenSavedOrExportedWithItsPlaylist()
        Dim count As Integer = Browser.PlayListArray.Count(Function(c) c.ChannelID > 0)
        For i As Integer = 0 To count - 1
            ' Every video gets an address the site doesn't have, so each download fails.
            Browser.PlayListArray(i).ChannelURL = "http://youtube.com/watch?v=gone" & i
        Next
        Using boxes As New Dialogs
            SaveButton(0).PerformClick()
            Assert.True(Dialogs.WaitFor(Function() boxes.Seen.Count > 0 AndAlso Not Busy()))
            Assert.Contains(boxes.Seen, Function(t) t.EndsWith("Could not be found"))
        End Using
        ' The failed save leaves no local file behind.
        Assert.False(IO.File.Exists(Browser.PlayListArray(0).ChannelLocalUrl))
        ' In the playlist's export queue each one gets a box of its own and the queue goes on.
        Using answers As New Answering
            ' Each row still reports Done, and the queue runs to its end.
            Assert.Equal(Enumerable.Repeat("Done", count), RunQueue(Browser.Menu_ExportPlayList_WAV))
            Assert.Equal(count, answers.Seen.Where(Function(t) t.EndsWith("Could not be found")).Count())
        End Using
    End Sub
End Class
