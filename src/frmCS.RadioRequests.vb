Imports System.IO
Imports System.Security.Principal

Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts a radio search and marks isRadioBusy before sending. Here the flag is cleared only
    ''' when Execute throws, so whatever handles the reply has to clear it, or every later call
    ''' stops at the busy check.
    ''' </summary>
    Friend Sub LoadRadio(Optional ByVal CheckConnection As Boolean = True)
        ' With the check on and no connection, the list shows one message and no request is sent.
        ' The busy flag is left as it was.
        If CheckConnection = True Then
            If mainmod.IsConnectionAvailable = False Then
                RadioView.Items.Clear()
                RadioView.Items.Add("Check connection")
                Exit Sub
            End If
        End If
        If isRadioBusy = True Then Exit Sub
        Cursor.Current = Cursors.WaitCursor
        ' Channel types are requested only while ChannelLanguage is still empty, so they load
        ' once.
        If ChannelLanguage.Items.Count = 0 Then LoadChannelTypes()
        isRadioBusy = True
        RadioView.Items.Clear()
        RadioView.Sorting = SortOrder.None
        Application.DoEvents()

        Dim UID As String = Routines.UrlEncode(mainmod.CurrentUser.UserID)
        Dim UPW As String = Routines.UrlEncode(mainmod.CurrentUser.UserPwd)

        ' Guards against UrlEncode giving back Nothing, so the length tests below always get a
        ' string.
        If UID Is Nothing Then UID = ""
        If UPW Is Nothing Then UPW = ""

        Dim SearchString As String = ""

        If RadioSearchBox.Text.Length > 0 Then SearchString &= "&cn=" & Routines.UrlEncode(RadioSearchBox.Text.ToString)

        ' FullRadioList is decided before "&ao=1" is added, so it is True only when the search box
        ' is empty.
        If Len(SearchString) > 0 Then
            FullRadioList = False
        Else
            FullRadioList = True
        End If

        SearchString &= "&ao=1" ' ao = active only

        ' Once FirstSearch is True it stays True, so each call resets paging to 0. To page
        ' forward, a caller sets FirstSearch to False first. For example, BlockStartRadio 50 then
        ' adds "&start=50".
        If FirstSearch Then BlockStartRadio = 0
        FirstSearch = True
        If BlockStartRadio > 0 Then SearchString = SearchString & "&start=" & CStr(BlockStartRadio)
        ' Credentials go into the query only when both the ID and the password are non-empty.
        ' Otherwise the request has no id or p.
        If Len(UID) > 0 And Len(UPW) > 0 Then
            Try
                InetRadio.Execute( _
                    "http://www.stream" & mainmod.URLInsert & "guide.example/connect/radiotvguide.php?ipc=" & mainmod.IPC & _
                    "&mt=wm&id=" & UID & _
                    "&p=" & UPW & "&full=yes" & "&mac=" & mainmod.CurrentUser.MacAddress & SearchString, "POST", "", "")
            Catch
                ' Restores the cursor and clears the busy flag so the next search is not blocked.
                Cursor.Current = Cursors.Default
                isRadioBusy = False
            End Try
        Else
            Try
                InetRadio.Execute("http://www.stream" & mainmod.URLInsert & "guide.example/connect/radiotvguide.php?ipc=" & mainmod.IPC & "&mt=wm&full=yes&mac=" & mainmod.CurrentUser.MacAddress & SearchString, "POST", "", "")
            Catch
                Cursor.Current = Cursors.Default
                isRadioBusy = False
            End Try
        End If
    End Sub

    Private Sub LoadChannelTypes()
        ' An offline user gets the hint in both lists and startup is finished without channel
        ' types. The busy flag is also cleared.
        If mainmod.CurrentUser.UserOnLine = False Then
            mainmod.NextAction = ""
            TVView.Items.Add("Check connection and press 'Search'")
            RadioView.Items.Add("Check Connection and press 'Search'")
            TvModule.FinalizeStartup(mainmod.tmpe)
            isChannelTypesBusy = False
            Exit Sub
        End If
        If mainmod.IsConnectionAvailable Then
            ' Only one channel-types request runs at a time.
            If isChannelTypesBusy = True Then Exit Sub
            isChannelTypesBusy = True
            inetChannelTypes.Execute( _
            "http://www.stream" & mainmod.URLInsert & "guide.example/connect/radiotvtypes.php", "POST", "", "")
        Else
            ' No connection gives the same hint and startup finish as offline, but
            ' isChannelTypesBusy is left unchanged.
            mainmod.NextAction = ""
            TVView.Items.Add("Check connection and press 'Search'")
            RadioView.Items.Add("Check Connection and press 'Search'")
            TvModule.FinalizeStartup(mainmod.tmpe)
        End If
    End Sub

End Class
