Imports Microsoft.VisualBasic.My
Imports System.Deployment.Application
Imports System.Windows.Forms
Imports System.Net.Mail

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

#Region "Search Buttons"
    ''' <summary>
    ''' Deletes the whole selected playlist after confirmation. The id is the file name in the
    ''' item's Tag path without its extension. "C:\lists\123.xml" gives LastIndexOf("\") = 8, and
    ''' Mid from 10 gives "123.xml". LastIndexOf(".") = 3 then leaves "123".
    ''' </summary>
    Private Sub DeletePlayListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePlayListButton.Click
        If MyPlayLists.Items.Count = 0 Then Exit Sub
        If MsgBox("Are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' InetPlayList carries one request at a time. While one is running, the user is told
            ' to retry and nothing is queued.
            If InetPlayList.StillExecuting Then
                MsgBox("Updating Database, Please try again", MsgBoxStyle.OkOnly)
            Else
                Dim sPlayListId As String
                sPlayListId = MyPlayLists.SelectedItem.tag
                sPlayListId = Mid$(sPlayListId, sPlayListId.LastIndexOf("\") + 2)
                sPlayListId = Mid$(sPlayListId, 1, sPlayListId.LastIndexOf("."))

                InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/deleteplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlistid=" & sPlayListId & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes one item from the selected playlist. The menu's Tag holds the cell index set by
    ''' PlayListItem_Click, and -1 means nothing is selected.
    ''' </summary>
    Private Sub PlayListItemMenu_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayListItemMenu_Delete.Click
        If MyPlayLists.Items.Count = 0 Then Exit Sub
        If PlayListItemMenu_Delete.Tag < 0 Then Exit Sub
        Dim FoundControl As Array
        FoundControl = (frmCSWindow.PlayListPanel.Controls.Find("PlayList_" & PlayListItemMenu_Delete.Tag, False))
        ' A cell tagged -1 is an empty slot with no array entry behind it.
        If FoundControl(0).tag = -1 Then Exit Sub
        If InetPlayList.StillExecuting Then
            MsgBox("Updating Database, Please try again", MsgBoxStyle.OkOnly)
        Else
            Dim sPlayListId As String = Mid$(MyPlayLists.SelectedItem.tag, _
            MyPlayLists.SelectedItem.tag.ToString.LastIndexOf("\") + 2)
            ' Drops the last four characters, so "123.xml" becomes "123". This assumes a dot plus
            ' a three-letter extension.
            sPlayListId = Mid$(sPlayListId, 1, sPlayListId.Length - 4)
            ' The cell's Tag is its index into PlayListArray, and that entry's ChannelID is the
            ' item id the server expects.
            Dim sPlayListItemId As String = PlayListArray(FoundControl(0).tag).ChannelID
            InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/deletevideofromplaylist.php?id=" & CurrentUser.UserID & "&p=" & CurrentUser.UserPwd & "&playlistid=" & sPlayListId & "&playlistitemid=" & sPlayListItemId & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
        End If
    End Sub

    Private Sub ChannelBrowsePanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles ChannelBrowsePanel.Paint

    End Sub

    ''' <summary>
    ''' The busy check runs before the empty-list check here. The clicking control's Text is sent as
    ''' the action parameter, so the button caption decides what the server does.
    ''' </summary>
    Private Sub SharePlayListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SharePlayListButton.Click
        If InetPlayList.StillExecuting Then
            MsgBox("Updating Database, Please try again", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If MyPlayLists.Items.Count = 0 Then Exit Sub

        Dim sPlayListId As String = MyPlayLists.SelectedItem.tag

        sPlayListId = Mid$(sPlayListId, sPlayListId.LastIndexOf("\") + 2)
        sPlayListId = Mid$(sPlayListId, 1, sPlayListId.LastIndexOf("."))

        ' The loading indicators are shown here, and this handler never hides them.
        LoadingLabel.Text = "Updating Database, please wait"
        LoadingLabel.Show()
        LoadingPicture.Show()
        InetPlayList.Execute("http://www.media" & URLInsert & "hub.example/mediaconnect/shareplaylist.php?id=" & CurrentUser.UserID & "&p=" & _
        CurrentUser.UserPwd & "&playlistid=" & sPlayListId & "&action=" & sender.text & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
    End Sub

    Private Sub RadioSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioSearchButton.Click
        ' Radio searches from the button always test the connection first.
        LoadRadio(True)
    End Sub

    Private Sub VideoSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideoSearchButton.Click
        PlayListInSearch = False
        ' The temp folder must exist before GetFiles, which would fail on a missing folder.
        If Not IO.Directory.Exists((Application.StartupPath & "\temp")) Then IO.Directory.CreateDirectory((Application.StartupPath & "\temp"))
        FixVideoSearchBox()
        ' The busy check comes after the search box is adjusted but before any cached files are
        ' deleted.
        If isVideoBusy_Redraw = True Then Exit Sub
        Dim OneFile As String
        Dim FilesToRemove() As String

        ' Clears only top-level *.txt and *.jpg files in temp, which includes the URL thumbnail
        ' cache. Files in temp\load stay. A file that cannot be deleted, such as one still in use,
        ' is skipped.
        FilesToRemove = IO.Directory.GetFiles((Application.StartupPath & "\temp\"), "*.txt", IO.SearchOption.TopDirectoryOnly)
        For Each OneFile In FilesToRemove
            Try
                IO.File.Delete(OneFile)
            Catch ex As Exception

            End Try
        Next
        FilesToRemove = IO.Directory.GetFiles((Application.StartupPath & "\temp\"), "*.jpg", IO.SearchOption.TopDirectoryOnly)
        For Each OneFile In FilesToRemove
            Try
                IO.File.Delete(OneFile)
            Catch ex As Exception

            End Try
        Next


        ' Video paging starts at 1 and radio paging at 0.
        BlockStartvideo = 1
        ' The query is stored so later paging reuses it instead of rereading the box.
        CurrentVideoQuery = VideoSearchBox.Text
        CurrentVideoPageType = 2
        ' VideoTagSearch is one-shot: it passes True to LoadVideos once, then resets.
        If VideoTagSearch Then
            VideoTagSearch = False
            LoadVideos(True)
        Else
            LoadVideos(False)
        End If
    End Sub

    Private Sub TvSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TvSearchButton.Click
        ' Clears any value left in the button's Tag before a fresh TV search.
        TvSearchButton.Tag = ""
        LoadTV(True)
    End Sub

    Private Sub TvSearchBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TvSearchBox.KeyUp
        ' Enter runs the button's Click handler through PerformClick, the same path as clicking.
        If e.KeyCode = Keys.Enter Then
            TvSearchButton.PerformClick()
        End If
    End Sub

    Private Sub RadioSearchBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioSearchBox.KeyUp
        If e.KeyCode = Keys.Enter Then
            RadioSearchButton.PerformClick()
        End If
    End Sub

    Private Sub FeaturedSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeaturedSearchButton.Click
        LoadFeaturedArtists("")
    End Sub
    Private Sub FavouritesSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FavouritesSearchButton.Click

        LoadChannels(True)
    End Sub

    Private Sub PodcastSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PodcastSearchButton.Click
        ' Restarts podcast paging at 1 and keeps the query for later pages.
        BlockStartPodCast = 1
        CurrentPodCastQuery = PodcastSearchBox.Text
        LoadPodCasts()
    End Sub

    Private Sub PodcastSearchBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles PodcastSearchBox.KeyUp
        If e.KeyCode = Keys.Enter Then
            PodcastSearchButton.PerformClick()
        End If
    End Sub

    Private Sub FavouritesSearchBox_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FavouritesSearchBox.KeyUp
        If e.KeyCode = Keys.Enter Then
            FavouritesSearchButton.PerformClick()
        End If
    End Sub
#End Region
End Class
