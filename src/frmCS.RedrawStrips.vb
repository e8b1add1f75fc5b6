Option Explicit On
Imports System.IO

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the playlist strip so that cell N shows PlayListArray(N). Existing cells are reused
    ''' and missing ones are made by offsetting from cell N-1. Cells past the array end are
    ''' disposed. An entry with ChannelID &gt; 0 is a real item; any other entry gives an empty cell
    ''' tagged -1.
    ''' </summary>
    Private Sub RedrawPlayListArray()

        '
        ' start with first item
        '
        SelectedPlayListItemBorder.Hide()  ' deselect all
        PlayPlayIndicator.Hide() ' no item is playing

        PlayListItemMenu_Delete.Tag = -1  ' no active context menu selection
        SelectedPlayListItem = -1         ' deselect everything

        '
        ' fill up as many cells as needed
        '
        Dim X As Integer
        ' Must run in ascending order, because a new cell is placed next to cell X-1, which has to
        ' exist already.
        For X = 0 To PlayListArray.GetUpperBound(0)

            ' prefetch ThumbNail if it hasn't been done previously
            If PlayListArray(X).ChannelID > 0 AndAlso _
                Not IO.File.Exists(PlayListArray(X).ThumbNail) Then
                ' This download blocks, and it runs only when the cached thumbnail file is
                ' missing, so each thumbnail is fetched once.
                Dim TempBuffer() As Byte = CType(InetPlayList.OpenURL(PlayListArray(X).ThumbNailUrl, 1), Byte())
                System.IO.File.WriteAllBytes(PlayListArray(X).ThumbNail, TempBuffer)
            End If

            ' current cell already exists
            ' then update thumbnail, menuselection array, and the displayed text
            Dim p As Array = PlayListPanel.Controls.Find("PlayList_" & X, False)
            ' When the thumbnail cell exists, its label and save button with the same index are
            ' taken to exist too, since p(0) is used without a length check.
            If p.Length > 0 Then
                p(0).BackgroundImageLayout = ImageLayout.Zoom
                If PlayListArray(X).ChannelID > 0 Then
                    If IO.File.Exists(PlayListArray(X).ThumbNail) Then

                        ' update image
                        Try
                            ' A file that Image.FromFile cannot load falls back to the default
                            ' image instead of throwing.
                            p(0).BackgroundImage = Image.FromFile(Path.GetFullPath(PlayListArray(X).ThumbNail))
                        Catch ex As Exception
                            p(0).BackgroundImage = DefaultImage.Image
                        End Try
                    Else

                        ' update thumbnail
                        p(0).BackgroundImage = DefaultImage.Image
                    End If

                    ' update menu selector
                    p(0).Tag = X

                    ' update tooltip
                    PlayItemToolTip.SetToolTip(p(0), PlayListArray(X).ChannelName)

                Else

                    ' update thumbnail
                    p(0).BackgroundImage = EmptyImage.Image

                    ' update menu selector
                    p(0).Tag = -1

                    ' update tooltip
                    PlayItemToolTip.SetToolTip(p(0), "")

                End If

                ' update table data
                p = PlayListPanel.Controls.Find("PlayListLabel_" & X, False)
                If PlayListArray(X).ChannelID > 0 Then
                    p(0).Text = PlayListArray(X).ChannelName
                Else
                    p(0).Text = ""
                End If

                ' update save to playlist menu button visibility
                p = PlayListPanel.Controls.Find("SavePlayListButton_" & X, False)
                If PlayListArray(X).ChannelID > 0 Then
                    If IO.File.Exists(PlayListArray(X).ChannelLocalUrl) Then
                        p(0).Visible = False
                    Else
                        p(0).Visible = True
                    End If
                    ' The tag carries the array index that SavePlayListButton_Click receives
                    ' through the sender.
                    p(0).Tag = X
                Else
                    p(0).Visible = False
                End If
            Else
                ' new cell has to be created

                ' duplicate label then paste with offsets
                p = PlayListPanel.Controls.Find("PlayList_" & X - 1, False)

                ' create new playlist thumbnail label 
                Dim newPlayListItem As New Label()
                With newPlayListItem
                    .Parent = PlayListPanel

                    ' position
                    .Top = CInt(p(0).Top)
                    .Height = 60
                    .Width = 90
                    ' Four-pixel gap after the previous cell. A previous cell at Left 10 with
                    ' Width 90 puts this one at Left 104.
                    .Left = CInt(p(0).Left + p(0).Width + 4)
                    .Visible = True

                    ' unique label control name
                    .Name = "PlayList_" & X

                    ' tag with its candidacy to become a menu selector
                    If PlayListArray(X).ChannelID > 0 Then
                        .Tag = X

                        ' draw thumbnail
                        If IO.File.Exists(PlayListArray(X).ThumbNail) Then

                            ' update image
                            Try
                                .BackgroundImage = Image.FromFile(Path.GetFullPath(PlayListArray(X).ThumbNail))
                            Catch ex As Exception
                                .BackgroundImage = DefaultImage.Image
                            End Try
                        Else

                            ' update thumbnail
                            .BackgroundImage = DefaultImage.Image
                        End If

                        ' tooltip
                        PlayItemToolTip.SetToolTip(newPlayListItem, PlayListArray(X).ChannelName)
                    Else
                        .Tag = -1
                    End If

                    ' establish event triggers
                    AddHandler .Click, AddressOf PlayListItem_Click
                    AddHandler .DoubleClick, AddressOf PlayListItem_DoubleClick
                    AddHandler .DragEnter, AddressOf PlayListItem_DragEnter
                    AddHandler .DragDrop, AddressOf PlayListItem_DragDrop
                    AddHandler .MouseMove, AddressOf PlayList_MouseMove
                    AddHandler .DragOver, AddressOf PlayList_DragOver
                    ' Hovering runs the same handler as clicking, so hovering over an item also
                    ' selects it.
                    AddHandler .MouseHover, AddressOf PlayListItem_Click
                    .BackgroundImageLayout = ImageLayout.Zoom
                    .BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    .AllowDrop = True

                    ' right click menu
                    .ContextMenuStrip = PlayListItemMenu
                End With
                ' Lets the window repaint while a long strip is being built.
                Application.DoEvents()

                ' create new playlist text label
                p = PlayListPanel.Controls.Find("PlayListLabel_" & X - 1, False)
                Dim newPlayListLabel As New Label()
                With newPlayListLabel
                    .MaximumSize = PlayListLabel_0.MaximumSize
                    .Parent = PlayListPanel

                    ' position
                    .Top = CInt(p(0).Top)
                    .Height = CInt(p(0).Height)
                    .Width = CInt(p(0).Width)
                    ' The step uses MaximumSize.Width rather than the previous label's width,
                    ' because AutoSize can shrink a label. That keeps the stride fixed at
                    ' MaximumSize.Width + 4.
                    .Left = CInt(p(0).Left + .MaximumSize.Width + 4)
                    .AutoSize = True
                    .Visible = True

                    ' unique label control name
                    .Name = "PlayListLabel_" & X

                    ' assign text
                    .Text = PlayListArray(X).ChannelName

                    ' assign font
                    .Font = p(0).Font
                End With
                Application.DoEvents()

                ' create new savetoplaylist up arrow button
                p = PlayListPanel.Controls.Find("SavePlayListButton_" & X - 1, False)
                Dim newSavePlayListButton As New Button()
                With newSavePlayListButton
                    .Top = CInt(p(0).Top)
                    .Parent = PlayListPanel

                    ' position
                    .Height = CInt(p(0).Height)
                    .Width = CInt(p(0).Width)
                    ' 90 + 4 matches the thumbnail width plus the gap, so buttons line up under
                    ' the thumbnails.
                    .Left = CInt(p(0).Left + 90 + 4)
                    .Name = "SavePlayListButton_" & X

                    ' set visibility state
                    If PlayListArray(X).ChannelID > 0 Then
                        If IO.File.Exists(PlayListArray(X).ChannelLocalUrl) Then
                            .Visible = False
                        Else
                            .Visible = True
                        End If
                    Else
                        .Visible = False
                    End If

                    ' set click event
                    AddHandler .Click, AddressOf SavePlayListButton_Click

                    ' init
                    .BringToFront()

                    ' set tag to unique id
                    .Tag = X

                    ' set image
                    .ImageList = PlayListDropDownImages
                    .ImageIndex = 0
                End With
            End If
        Next

        ' if there is an image on the label then
        ' disable hintmessage
        If PlayList_0.BackgroundImage Is Nothing Then
            ' && is needed because a single & in label text is taken as a mnemonic marker.
            PlayList_0.Text = "Drag && Drop" & vbCrLf & "Video here"
        Else
            PlayList_0.Text = ""
        End If

        ' kill off excess cells that require removal
        Dim C As Array = PlayListPanel.Controls.Find("PlayList_" & X, False)
        While C.Length > 0
            C(0).Dispose()
            Application.DoEvents()
            C = PlayListPanel.Controls.Find("PlayListLabel_" & X, False)
            ' The caption label is assumed to exist alongside its thumbnail cell. The save button
            ' is checked because it may be absent.
            C(0).Dispose()

            C = PlayListPanel.Controls.Find("SavePlayListButton_" & X, False)
            If C.Length > 0 Then C(0).Dispose()

            X += 1
            C = PlayListPanel.Controls.Find("PlayList_" & X, False)
        End While
    End Sub

    ''' <summary>
    ''' Fills the fixed search slots 0 to 8 and stops at the first entry with a negative ChannelID.
    ''' VideoArray therefore needs nine entries or a negative marker before its end. ChannelID 0 is
    ''' still shown here.
    ''' </summary>
    Private Sub RedrawSearchArray()

        ' set default selection buttons to hidden
        ' nothing is playing
        SearchPlayIndicator.Hide()
        SelectedSearchListItemBorder.Hide()

        ' deselect any selected items
        SelectedSearchListItem = -1

        For X As Integer = 0 To 8
            If VideoArray(X).ChannelID < 0 Then Exit For

            ' add item
            Dim p As Array = SearchListPanel.Controls.Find("searchList_" & X, False)
            Try

                ' set backgroundimage
                p(0).BackgroundImage = Image.FromFile(Path.GetFullPath(RetrieveVideoPicture(VideoArray(X).ThumbNail, X)))
            Catch ex As Exception
                ' If placeholder.jpg itself cannot be loaded, this exception leaves the method.
                p(0).BackgroundImage = Image.FromFile(Path.GetFullPath(Application.StartupPath & "\placeholder.jpg"))
            End Try
            p(0).Tag = X
            PlayItemToolTip.SetToolTip(p(0), VideoArray(X).ChannelName)

            ' set caption data
            p = SearchListPanel.Controls.Find("searchListLabel_" & X, False)
            p(0).Text = VideoArray(X).ChannelName
        Next
    End Sub

    ''' <summary>
    ''' Returns a path to a fresh copy under temp\load, so each display gets its own file. URL
    ''' thumbnails are also cached in temp under a name made from the URL. When FileIn is Nothing,
    ''' the placeholder path is returned.
    ''' </summary>
    Private Function RetrieveVideoPicture(ByVal FileIn As String, ByVal X As Integer) As String
        Dim TempName As String
        Dim TempFilename As String
        Dim Buffer() As Byte

        RetrieveVideoPicture = ""
        ' set up the image caching scratch area
        If Not Directory.Exists(Application.StartupPath & "\temp") Then
            Directory.CreateDirectory(Application.StartupPath & "\temp")
        End If

        If Not Directory.Exists(Application.StartupPath & "\temp\load") Then
            Directory.CreateDirectory(Application.StartupPath & "\temp\load")
        End If

        ' get random temporary filename
        TempFilename = My.Computer.FileSystem.GetTempFileName
        ' GetTempFileName creates an empty file in the system temp folder, and only its name is
        ' reused here. Mid is 1-based and LastIndexOf is 0-based, so +2 starts just after the last
        ' separator. "C:\T\tmpA1.tmp" gives "tmpA1.tmp".
        TempFilename = Mid(TempFilename, TempFilename.LastIndexOf(Path.DirectorySeparatorChar) + 2)
        ' Keeps the part before the last dot, so "tmpA1.tmp" becomes "tmpA1".
        TempFilename = Mid(TempFilename, 1, TempFilename.LastIndexOf("."))

        ' load thumbnail image
        If FileIn IsNot Nothing Then
            If FileIn.Length > 0 Then
                ' get image
                If Mid(FileIn, 1, 4) = "http" Then
                    TempName = FileIn

                    ' strip out invalid characters
                    TempName = Replace(TempName, "/", "_")
                    TempName = Replace(TempName, ":", "_")
                    TempName = Replace(TempName, "=", "_")
                    TempName = Replace(TempName, " ", "_")
                    TempName = Replace(TempName, "-", "_")
                    TempName = Replace(TempName, "?", "_")
                    For Each InvalidChar As Char In Path.GetInvalidFileNameChars()
                        TempName = Replace(TempName, InvalidChar, "_")
                    Next

                    If File.Exists(Application.StartupPath & "\temp\" & TempName & ".jpg") Then
                        ' local file exists so copy to load folder for transport
                        Application.DoEvents()
                        File.Copy(Application.StartupPath & "\temp\" & TempName & ".jpg", _
                            Application.StartupPath & "\temp\load" & "\tmp" & TempFilename & ".jpg")
                    Else
                        ' local file is non-existant so retrieve it
                        Application.DoEvents()
                        ' Downloads VideoArray(X).ThumbNail, which is the same string as FileIn
                        ' when called from RedrawSearchArray.
                        Buffer = CType(InetVideoPicture.OpenURL(VideoArray(X).ThumbNail, 1), Byte())

                        ' Write raw bytes from imagefile into a file
                        File.WriteAllBytes(Application.StartupPath & "\temp\load" & "\tmp" & TempFilename & ".jpg", Buffer)
                        Application.DoEvents()
                        ' The second copy fills the cache, so the next call takes the File.Copy
                        ' path instead of downloading.
                        File.WriteAllBytes(Application.StartupPath & "\temp\" & TempName & ".jpg", Buffer)
                        Application.DoEvents()
                    End If
                Else
                    ' load other images
                    If File.Exists(FileIn) Then
                        ' Overwrites in case a file with this temp-derived name is already in the
                        ' load folder. The path is returned even when nothing was copied, and the
                        ' caller's Catch then uses the placeholder.
                        File.Copy(FileIn, Application.StartupPath & _
                            "\temp\load" & "\tmp" & TempFilename & ".jpg", True)
                        Application.DoEvents()
                    End If
                End If
            End If

            ' return location of temporary image
            RetrieveVideoPicture = Application.StartupPath & "\temp\load\" & "tmp" & TempFilename & ".jpg"
        End If

        ' draw default thumbnail if no image exists
        If RetrieveVideoPicture = "" Then
            ' no thumbnail available so force default to be used
            RetrieveVideoPicture = Application.StartupPath & "\placeholder.jpg"
        End If
    End Function

    ''' <summary>
    ''' A tag below zero marks an empty cell, which cannot be selected. The selected index is taken
    ''' from the digits after "_" in the control name, not from the tag.
    ''' </summary>
    Private Sub PlayListItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlayList_0.MouseHover, PlayList_0.Click
        ' is item enabled?
        If sender.Tag < 0 Then Exit Sub

        ' draw border around selected item
        SelectedPlayListItemBorder.Left = sender.Left - 2
        ' Only Left moves, since every cell shares one row. The border starts 2 px to the left of
        ' the cell to frame it.
        SelectedPlayListItemBorder.Visible = True
        ' Keeps the border behind the thumbnail so only its edge shows.
        SelectedPlayListItemBorder.SendToBack()

        ' redraw areas of displayed data
        SelectedSearchListItemBorder.Hide()

        ' assign unique ID that correlates to array index to assigned label index
        ' numbered immediately following the label name
        PlayListItemMenu_Delete.Tag = CLng(Mid(sender.name, InStr(sender.name, "_") + 1))
    End Sub

End Class
