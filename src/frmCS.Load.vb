Imports System.IO
Imports System.ComponentModel
Imports Microsoft.VisualBasic

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing runs after the form has closed; everything the form needs at shutdown is done in
    ''' FormClosing below.
    ''' </summary>
    Private Sub frmCS_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub frmCS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is cancelled and the form is only hidden, so its lists and settings
        ' are still there the next time it is shown. Closes for any other reason, such as an
        ' application exit or a system shutdown, go ahead normally.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Start-up resets the paging offsets, trims unused columns and tabs, loads the user's
    ''' playlists from disk, and restores the slider values. It then starts LoadTimer.
    ''' </summary>
    Private Sub frmCS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim playListFile As String
        Dim content As String = ""

        Dim DirectoryList() As String

        'keeps track of where we are in the favourites collection
        blockstartFav = 0
        BlockStartRadio = 0
        blockstartVid = 0
        ' With FirstSearch True, the first podcast request begins at offset zero.
        FirstSearch = True

        BoxType = 1


        ' Columns are removed from the highest index down. Each RemoveAt shifts the later columns
        ' left, so removing index 1 first would move the original column 2 to index 1 and
        ' RemoveAt(2) would then hit a different column.
        AllVideos.Columns.RemoveAt(2)
        AllVideos.Columns.RemoveAt(1)

        TVView.Columns.RemoveAt(2)
        TVView.Columns.RemoveAt(1)

        RadioView.Columns.RemoveAt(2)
        RadioView.Columns.RemoveAt(1)

        ' Tab pages are removed in descending order for the same reason, so 7, 6, 5, 3 and 1 all
        ' refer to the original positions. BoxType was set to 1 just above, so page 6 is always
        ' removed here.
        TabControl1.TabPages.RemoveAt(7)
        If BoxType = 1 Then
            TabControl1.TabPages.RemoveAt(6)
        End If

        TabControl1.TabPages.RemoveAt(5)
        TabControl1.TabPages.RemoveAt(3)
        TabControl1.TabPages.RemoveAt(1)


        NextAction = "load"

        ' ReDim without Preserve replaces both arrays with fresh default elements. The search
        ' array keeps its declared 11 by 1 shape, and VideoArray gets 9 slots, 0 to 8.
        ReDim VideoSearchArray(10, 0)
        ReDim VideoArray(8)

        PlayListLabel_0.Text = ""


        ' Set up folders and do playlists
        If Directory.Exists(Application.StartupPath & "\users\") = False Then
            Directory.CreateDirectory(Application.StartupPath & "\users\")
        End If

        ' Playlists live in a folder per user, named by DBID. An existing folder has each .plt
        ' file listed; a missing one is created empty.
        If Directory.Exists(Application.StartupPath & "\users\" & CurrentUser.DBID) = True Then
            Dim content1 As String
            content1 = ""
            'take all the .PLT files in the folder, add them as playlists
            DirectoryList = Directory.GetFiles((Application.StartupPath & "\users\" & CurrentUser.DBID), "*.plt")

            For Each item As String In DirectoryList
                playListFile = Application.StartupPath & "\users\" & CurrentUser.DBID & "\" & Path.GetFileName(item)
                content = File.ReadAllText(playListFile)
                content1 = content
                ' InStr is one-based, so the name starts 10 characters, the tag's length, after
                ' the opening tag. Example: "<LISTNAME>" at 1 and "</LISTNAME>" at 20 give 20 - 1
                ' - 10 = 9 characters, positions 11 to 19.
                content = Mid(content, InStr(content, "<LISTNAME>") + 10, InStr(content, "</LISTNAME>") - InStr(content, "<LISTNAME>") - 10)
                ' content now holds only the name, so the shared flag is read from the full text
                ' kept in content1. It is the single character after the 12-character
                ' "<LISTSHARED>" tag, converted by CInt.
                MyPlayLists.Items.Add(New ComboBoxIconItem(content, CInt(Mid(content1, InStr(content1, "<LISTSHARED>") + 12, 1)), playListFile))

            Next

        Else
            'create a directory if one does not exist
            Directory.CreateDirectory((Application.StartupPath & "\users\" & CurrentUser.DBID))
        End If


        ' make sure at least one is selected
        If MyPlayLists.Items.Count > 0 Then MyPlayLists.SelectedIndex = 0

        tmpe = e


        'content sliders
        Content_Spread_YouTube.Value = GetSetting("Valnenia", "content", "youtube", "50")
        ' Like YouTube above, each slider reads its value from the stored "content" settings,
        ' defaulting to "50". The returned string is converted implicitly to the slider's Value.
        Content_Spread_Google.Value = GetSetting("Valnenia", "content", "google", "50")
        Content_Spread_MetaCafe.Value = GetSetting("Valnenia", "content", "metacafe", "50")
        Content_Spread_MySpace.Value = GetSetting("Valnenia", "content", "myspace", "50")
        Content_Spread_Others.Value = GetSetting("Valnenia", "content", "others", "50")


        SearchList_0.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_1.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_2.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_3.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_4.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_5.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_6.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_7.BackgroundImageLayout = ImageLayout.Zoom
        SearchList_8.BackgroundImageLayout = ImageLayout.Zoom

        ' Start-up selects the first featured artist and reads it back to load its songs before the
        ' Featured page is shown; Mono's ListView lists its selection only once it has a handle.
        Dim FeaturedArtistHandle As IntPtr = FeaturedArtistView.Handle

        ' The timer is enabled as the last step, so its ticks start only after all of the set-up
        ' above has run.
        LoadTimer.Enabled = True
    End Sub

    Private Sub RadioView_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioView.DoubleClick
        PlayRadioButton.PerformClick()
    End Sub

    Private Sub AllVideos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AllVideos.DoubleClick
        PlayVideoCodeButton.PerformClick()
    End Sub

    Private Sub btnAddRadio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRadio.Click
        Dim up, response, userid, userpassword As String
        Dim i, DataType As Integer

        DataType = 0

        If RadioView.Items.Count = 0 Then Exit Sub


        ' IsChannelsBusy stops a second click from starting another batch, and every exit path
        ' below clears it again.
        If IsChannelsBusy = True Then Exit Sub

        IsChannelsBusy = True

        userid = UrlEncode(CurrentUser.UserID)
        userpassword = UrlEncode(CurrentUser.UserPwd)

        ' UrlEncode returns Nothing for a Nothing input, so these lines make the Length checks
        ' below safe to call.
        If userid Is Nothing Then userid = ""
        If userpassword Is Nothing Then userpassword = ""

        ' If either credential is missing, the user is offered the account dialog. Both answers
        ' leave without adding anything, and the modal dialog is disposed once it closes.
        If userid.Length = 0 Or userpassword.Length = 0 Then
            If MsgBox("You need to have a free account before you can add a channel to your favourites, do you want to create an account first?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                IsChannelsBusy = False
                Exit Sub
            Else
                Dim MyDialog As New frmJalsaRelAccount
                MyDialog.ShowDialog()
                MyDialog.Dispose()
                IsChannelsBusy = False
                Exit Sub
            End If
        Else

            LoadingProgress.Maximum = RadioView.SelectedItems.Count
            LoadingProgress.Value = 0
            LoadingProgress.Visible = True

            For i = 0 To RadioView.SelectedItems.Count - 1
                LoadingProgress.Value = i

                response = ""

                ' The row's Tag is an index into RadioArray. Rows whose ChannelID is zero or less
                ' are skipped without a request.
                If RadioArray(CLng(RadioView.SelectedItems(i).Tag)).ChannelID > 0 Then
                    up = "http://www.media" & URLInsert & "portal.example/connect/" & "addfavourite.asp" & "?" & _
                        "id=" & userid & "&" & "p=" & userpassword
                    up = up & "&cid=" & RadioArray(CLng(RadioView.SelectedItems(i).Tag)).ChannelID
                    Try
                        ' OpenURL waits for the whole reply. A thrown error, or a reply without
                        ' "<ok>" in any letter case, shows the message and stops the loop, so the
                        ' remaining selected channels are not sent.
                        response = InetRadio.OpenURL(up, DataType)
                    Catch
                        MsgBox("Could not add channel, please check your internet connection and try again")
                        Exit For
                    End Try

                    If InStr(LCase(response), "<ok>") = 0 Then
                        MsgBox("Could not add channel, please check your internet connection and try again")
                        Exit For
                    End If
                End If
            Next

        End If
        ' This runs whether the loop finished or broke off early, so the channel list is reloaded
        ' even after a partial failure.
        LoadingProgress.Visible = False

        IsChannelsBusy = False

        LoadChannels(True)
    End Sub

    Private Sub btnAddRadio_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddRadio.MouseDown
        btnAddRadio.ImageIndex = 1
    End Sub

    Private Sub btnAddRadio_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAddRadio.MouseUp
        btnAddRadio.ImageIndex = 0
    End Sub

    Private Sub ChannelsByName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChannelsByName.DoubleClick
        SelectButton.PerformClick()
    End Sub

    Private Sub ChannelType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChannelType.SelectedIndexChanged
        Dim j As Long
        Dim li As ArrayList
        Dim BlankLR As ListBoxRecord
        li = New ArrayList

        Try

            'This fills a listbox with Styles
            If CLng(ChannelType.SelectedValue) > 0 Then

                Try

                    ' The DataSource is cleared before Items.Clear because a bound ComboBox does
                    ' not allow its Items to be changed while a DataSource is set.
                    ChannelStyle.DataSource = Nothing
                    ChannelStyle.Items.Clear()

                Catch
                End Try


                ' The blank entry with ID "-1" comes first, and SelectedIndex 0 below selects it,
                ' so no style is picked until the user chooses one.
                BlankLR = New ListBoxRecord("", "-1")
                li.Add(BlankLR)

                ' The loop stops one short of the upper bound, so the last slot of Styles is never
                ' read. Example: with an upper bound of 5, only slots 0 to 4 are matched.
                For j = 0 To Styles.GetUpperBound(0) - 1
                    If Styles(j).CategoryRef = CLng(ChannelType.SelectedValue) Then
                        li.Add(New ListBoxRecord(Styles(j).StyleName, Styles(j).StyleID))
                    End If
                Next
                ChannelStyle.DataSource = li
                ' These name the ListBoxRecord properties that the control reads for each row's
                ' value and display text.
                ChannelStyle.ValueMember = "ID"
                ChannelStyle.DisplayMember = "Description"
                ChannelStyle.SelectedIndex = 0

            Else
                Try

                    ChannelStyle.DataSource = Nothing
                    ChannelStyle.Items.Clear()

                Catch
                End Try

                BlankLR = New ListBoxRecord("", "-1")
                li.Add(BlankLR)

                ChannelStyle.DataSource = li
                ChannelStyle.ValueMember = "ID"
                ChannelStyle.DisplayMember = "Description"
                ChannelStyle.SelectedIndex = 0

            End If

        Catch
        End Try
    End Sub

End Class
