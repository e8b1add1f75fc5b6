''' <summary>
''' Runs the player's one-time startup. A timer tick checks the browser version and that a
''' flash*.ocx control exists, reads a playlist name from a "/valnenia:" command-line argument, and
''' closes the browser window that launched it. If another copy is already running, the tick hands
''' the playlist to that copy and exits. Otherwise the user signs in, either automatically from
''' saved registry settings or through frmLogin, and InetCheckUser sends the email, password and MAC
''' address to the server. The reply arrives asynchronously in InetCheckUser_StateChanged. On
''' success it caches the credentials, writes the user's playlists and calls ContinueStartup; on
''' failure it falls back to CheckUserNameOffline or reopens the login screen.
''' </summary>
Public Class frmStart
    ''' <summary>
    ''' WM_USER + 1, i.e. &amp;H401, is the application-defined message sent to an already running
    ''' copy to make it start the saved playlist.
    ''' </summary>
    Private Const WM_USER As Integer = (&H400)
    Private Const WM_CLOSE As Integer = &H10

    Private Declare Function InternetGetCookie Lib "wininet.dll" Alias "InternetGetCookieA" (ByVal lpszUrlName As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String, ByRef lpdwSize As Integer) As Boolean
    Private Declare Function InternetSetCookie Lib "wininet.dll" Alias "InternetSetCookieA" (ByVal lpszUrlName As String, ByVal lpszCookieName As String, ByVal lpszCookieData As String) As Boolean
    ''' <summary>
    ''' PostMessage queues the message and returns without waiting for the target window to handle
    ''' it.
    ''' </summary>
    Private Declare Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer


    Private Sub frmStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Each failed check below ends the process with End, so later steps can rely on the browser
    ''' version, the flash control and this being the only copy.
    ''' </summary>
    Private Sub StartTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartTimer.Tick
        Dim Version As String
        Dim sName As String
        Dim bFound As Boolean

        ' The timer is disabled first so the tick runs once; the body shows modal dialogs, during
        ' which the timer could otherwise fire again.
        StartTimer.Enabled = False

        activation.AuthorizeFile = "mbox"        'AuthorizeFile file name
        activation.DemoKey1 = "profile_m1"        'Demo key primary
        activation.DemoKey2 = "profile_m2"        'Demo key secondary

        'this checks for Internet Explorer version 6 or higher
        Version = Microsoft.Win32.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Internet Explorer", "Version", "6")
        ' GetValue returns the default "6" when the value is missing under an existing key, so
        ' that case passes. Val reads only the leading number, e.g. "11.0.9600" gives 11.
        If Val(Version) < 6 Then
            MsgBox("Please Install Internet Explorer 6 or later" & vbNewLine & "You can install this from www.microsoft.com" & vbNewLine & "After this restart ValneNia")
            End
        End If


        ' here is where we check if there is any version of flash installed (at least there should be only 1)
        ' as long as there is one installed, we just let the program load the ocx into the webbrowser object
        ' if there is no flash player installed, we ask the user to do so 
        ' ideal would be to check the flash player version as well so that a user does not have to update but that is for later (maybe)

        Dim lpFilename As String
        Dim DirName As String = ""
        bFound = False
        DirName = Environment.GetEnvironmentVariable("SystemRoot") & "\system32"
        If DirName.EndsWith("\") Then DirName = Mid(DirName, 1, DirName.Length - 1)
        ' Mid is 1-based and LastIndexOf is 0-based, so this keeps everything before the last
        ' backslash, e.g. "C:\Windows\system32" has its last backslash at 10 and yields
        ' "C:\Windows".
        DirName = Mid(DirName, 1, DirName.LastIndexOf("\"))
        ' SysWOW64 is searched when it exists beside system32; otherwise system32 is rebuilt from
        ' SystemRoot.
        If System.IO.Directory.Exists(DirName & "\SysWOW64") Then
            DirName = DirName & "\SysWOW64"
        Else
            DirName = Environment.GetEnvironmentVariable("SystemRoot") & "\system32"
        End If

        ' The search uses the macromed\Flash subfolder when present, else the system folder
        ' itself; the loop only tests whether any match exists.
        If System.IO.Directory.Exists(DirName & "\macromed\Flash") Then DirName = DirName & "\macromed\Flash"
        For Each lpFilename In System.IO.Directory.GetFiles(DirName, "flash*.ocx")
            bFound = True
            Exit For
        Next lpFilename
        ' Both answers end the program, so startup never continues without the control.
        If Not bFound Then
            If MsgBox("Please Install the Flash Player first before using ValneNia, do you want to do this now ?", MsgBoxStyle.YesNo) = vbYes Then
                MsgBox("The website for Adobe will now be opened, follow the installation instructions for the Flash Player. After this restart ValneNia")
                Process.Start("http://www.adobe.com/")
                End
            Else
                MsgBox("After you have Installed Flash, you will be able to use the ValneNia")
                End
            End If
        End If

        IPC = "" 'if we use the IPC to check if a program is running, then store the IPC code here
        If My.Application.CommandLineArgs.Count > 0 Then 'check if we have to play a playlist
            PlayListToStart = My.Application.CommandLineArgs.Item(0) ' play the playlist item in the listview containing the name of the playlist
            If PlayListToStart.Contains("/valnenia:") Then
                ' "/valnenia:" is 10 characters, and IndexOf is 0-based while Mid is 1-based,
                ' hence +11, e.g. "/valnenia:abc" has IndexOf 0 and yields "abc".
                PlayListToStart = Mid(PlayListToStart, PlayListToStart.IndexOf("/valnenia:") + 11)
                Dim hwnd2 As Integer

                ' we have to find the webbrowser window, so we send it a windows event to close and waiting for the window to open. We then
                ' use the windows event to trigger the generation of a new playlist window

                'this is the part that closes the window on facebook that triggered the player to run (no need to keep it open)
                sName = Nothing
                Dim FindtitleNS As String
                ' Three titles are tried in turn, each only when the previous lookup gave a zero
                ' handle: two with different browser-name suffixes, then the bare page address.
                FindtitleNS = "http://www.valnenia.com/plugins/facebook/playlist/redirect.php?playlist=" & PlayListToStart & " - Microsoft Internet Explorer"

                hwnd2 = FindWindow(sName, FindtitleNS)
                If hwnd2 = 0 Then
                    ' could be we are using ie7 or higher and the browser is in tabs and mai window
                    Dim sName1 As String = Nothing
                    Dim FindtitleWS As String
                    FindtitleWS = "http://www.valnenia.com/plugins/facebook/playlist/redirect.php?playlist=" & PlayListToStart & " - Windows Internet Explorer"
                    hwnd2 = FindWindow(sName1, FindtitleWS)
                End If
                If hwnd2 = 0 Then
                    ' could be we are using ie7 or higher and the browser is not has no parent tile yet
                    sName = Nothing
                    Dim FindtitleNM As String
                    FindtitleNM = "http://www.valnenia.com/plugins/facebook/playlist/redirect.php?playlist=" & PlayListToStart

                    hwnd2 = FindWindow(sName, FindtitleNM)
                End If
                ' If no title matched, Alt+Tab then Ctrl+W act on whichever window becomes active,
                ' so this fallback depends on the current window order.
                If hwnd2 <> 0 Then
                    PostMessage(hwnd2, WM_CLOSE, 0, 0)
                Else
                    System.Windows.Forms.SendKeys.SendWait("%{TAB}") ' switch to the webbrowser
                    System.Windows.Forms.SendKeys.SendWait("^w") ' close the current tab (or window)
                End If
            Else
                ' An argument without the marker is discarded rather than treated as a playlist
                ' name.
                PlayListToStart = ""
            End If
        End If

        Dim allproc As Process() 'check if the program is already running
        allproc = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
        ' The process list includes this process, so UBound > 0 means at least two copies; both
        ' branches end this second copy.
        If UBound(allproc) > 0 Then
            Dim mainhwnd As String = GetSetting("Valnenia", "startup", "mainhwnd", "")
            ' An empty setting means no main window handle was saved, so the user only gets a
            ' message.
            If mainhwnd = "" Then
                MsgBox("You can only run 1 copy of this program at the same time")
            Else
                ' The playlist is stored before the message is sent so that the running copy can
                ' read it when it handles WM_USER + 1.
                SaveSetting("Valnenia", "startup", "playlisttostart", PlayListToStart)
                SetForegroundWindow(mainhwnd) ' minimiertes Programm raus holen
                Application.DoEvents()
                Routines.SendMessage(CLng(mainhwnd), WM_USER + 1, 0, 0) ' trigger the play list to start in the already running window
                Application.DoEvents()
            End If

            End
        End If

        ' Automatic sign-in needs both settings to be "1"; the stored credentials were written
        ' with EncryptStuff and are decrypted here.
        If GetSetting("valnenia", "profile", "rememberuid", "0") = "1" And GetSetting("valnenia", "profile", "autosignin", "0") = "1" Then ' if the user choose to remember his logon
            CurrentUser.UserEmail = DecryptStuff(GetSetting("valnenia", "profile", "lastprofileemail", ""))
            CurrentUser.UserPwd = DecryptStuff(GetSetting("valnenia", "profile", "lastprofilepassword", ""))
            CheckUserNameOnLine()
        Else
            DisplayLoginScreen()
        End If
    End Sub


    ''' <summary>
    ''' Called again after each failed sign-in, so every failed attempt reopens this modal dialog
    ''' and then retries the online check.
    ''' </summary>
    Private Sub DisplayLoginScreen()

        If GetSetting("valnenia", "profile", "rememberuid", "0") = "1" Then
            frmLogin.txtEmail.Text = DecryptStuff(GetSetting("valnenia", "profile", "lastprofileemail", ""))
            frmLogin.txtPassword.Text = DecryptStuff(GetSetting("valnenia", "profile", "lastprofilepassword", ""))
        End If
        ' The saved strings convert implicitly to CheckState, "0" to Unchecked and "1" to Checked;
        ' autosignin defaults to checked when it has never been saved.
        frmLogin.chkRememberUidPwd.CheckState = GetSetting("valnenia", "profile", "rememberuid", "0")
        frmLogin.chkKeepSavedVids.CheckState = GetSetting("valnenia", "profile", "keeplocalvids", "0")

        frmLogin.chkSignInAutomatically.CheckState = GetSetting("valnenia", "profile", "autosignin", "1")
        Me.Visible = False
        frmLogin.BringToFront()
        frmLogin.ShowDialog()

        ' Cancelling the dialog ends the whole process.
        If frmLogin.Cancel Then
            End
        End If
        ' CStr of a CheckState saves its number, so the "1" tested in StartTimer_Tick means
        ' Checked.
        SaveSetting("valnenia", "profile", "autosignin", CStr(frmLogin.chkSignInAutomatically.CheckState))
        SaveSetting("valnenia", "profile", "rememberuid", CStr(frmLogin.chkRememberUidPwd.CheckState))
        SaveSetting("valnenia", "profile", "keeplocalvids", CStr(frmLogin.chkKeepSavedVids.CheckState))
        ' Unchecking blanks the saved email and password instead of leaving the old ones.
        If frmLogin.chkRememberUidPwd.CheckState = CheckState.Checked Then
            SaveSetting("valnenia", "profile", "lastprofileemail", EncryptStuff(frmLogin.txtEmail.Text))
            SaveSetting("valnenia", "profile", "lastprofilepassword", EncryptStuff(frmLogin.txtPassword.Text))
        Else
            SaveSetting("valnenia", "profile", "lastprofileemail", "")
            SaveSetting("valnenia", "profile", "lastprofilepassword", "")
        End If
        CurrentUser.UserEmail = frmLogin.txtEmail.Text
        CurrentUser.UserPwd = frmLogin.txtPassword.Text
        frmLogin.Dispose()
        Me.Visible = True
        Me.Refresh()
        CheckUserNameOnLine()
    End Sub

    ''' <summary>
    ''' Offline sign-in compares the entered credentials with the numbered slots that successful
    ''' online sign-ins saved.
    ''' </summary>
    Private Sub CheckUserNameOffline()
        Dim bOK As Boolean = False
        Dim cnt As Integer
        Dim sTmp As String
        Dim sPw As String
        Dim sId As String = ""
        cnt = 0
        ' Slots are read from 0 up to the first empty email, e.g. with email0 and email1 saved and
        ' email2 empty, only slots 0 and 1 are compared.
        Do While GetSetting("valnenia", "profile", "email" & CStr(cnt), "") <> ""
            sTmp = DecryptStuff(GetSetting("valnenia", "profile", "email" & CStr(cnt), ""))
            sPw = DecryptStuff(GetSetting("valnenia", "profile", "pp" & CStr(cnt), ""))
            sId = DecryptStuff(GetSetting("valnenia", "profile", "pdbid" & CStr(cnt), ""))
            If sTmp = CurrentUser.UserEmail And sPw = CurrentUser.UserPwd Then
                bOK = True
                Exit Do
            End If
            cnt += 1
        Loop
        If bOK Then
            ' An empty stored id becomes "1", the same default used when a new slot is saved
            ' online.
            If sId = "" Then sId = "1"
            CurrentUser.DBID = sId
            CurrentUser.UserOnLine = False
            ContinueStartup()
        Else
            MsgBox("Incorrect Email and/or Password")
            ' On a mismatch the login screen reopens, and it tries the online check first again.
            DisplayLoginScreen()
        End If
    End Sub


    Private Sub CheckUserNameOnLine()
        ' find the mac address and send it too
        Dim lpAddress As String = ""
        Dim lpAdapters As System.Net.NetworkInformation.NetworkInterface()
        lpAdapters = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        ' Takes the first interface with a non-empty physical address; PhysicalAddress.ToString
        ' gives bare hex digits, so it needs no URL encoding. With no such interface it stays
        ' empty.
        For Each adapter As System.Net.NetworkInformation.NetworkInterface In lpAdapters
            lpAddress = adapter.GetPhysicalAddress.ToString.Trim()
            If lpAddress.Length > 0 Then
                Exit For
            End If
        Next
        CurrentUser.MacAddress = lpAddress
        ' Execute only starts the request; the outcome is handled in InetCheckUser_StateChanged.
        ' Email and password are URL-encoded so that characters such as & or + cannot split the
        ' query.
        InetCheckUser.Execute("http://www.media" & URLInsert & "portal.example/mboxconnect/checkuser_email.php?email=" & System.Net.WebUtility.UrlEncode(CurrentUser.UserEmail) & "&p=" & System.Net.WebUtility.UrlEncode(CurrentUser.UserPwd) & "&mac=" & CurrentUser.MacAddress, "POST", "", "")
    End Sub


    Private Sub ContinueStartup()
        ' The presence of this file under Program Files chooses frmTVQT over frmTV; the box
        ' dimensions are read after Show.
        If System.IO.File.Exists(FileIO.SpecialDirectories.ProgramFiles.ToString & "\Quicktime\QTOControl.dll") Then

            TvModule.QTI = True
            frmTVQT.Show()
            TvModule.QTBoxHeight = frmTVQT.QTBox.Height
            TvModule.QTBoxWidth = frmTVQT.QTBox.Width
            TvModule.QTBoxTop = frmTVQT.QTBox.Top
        Else
            TvModule.QTI = False
            frmTV.Show()
        End If
    End Sub

    Private Sub InetCheckUser_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetCheckUser.StateChanged
        Dim sChunk As String
        Dim sData As String = ""
        ' Only the error and completion states act; every other state is ignored.
        Select Case e.state ' returns the current process being executed
            Case icError ' An error has occurred. 
                If MsgBox("Could not Connect to Server" & vbNewLine & "Do you want to play back your local videos instead?", MsgBoxStyle.YesNo) = vbYes Then
                    CheckUserNameOffline()
                Else
                    DisplayLoginScreen()
                End If
            Case icResponseCompleted ' A transaction is complete
                ' Chunks of up to 1024 are appended until an empty one arrives; DoEvents keeps the
                ' form responsive meanwhile.
                sChunk = InetCheckUser.GetChunk(1024, 0) ' collects the info from the checkuser transaction
                Do While Len(sChunk) > 0 ' if info
                    sData = sData & sChunk
                    Application.DoEvents()
                    sChunk = InetCheckUser.GetChunk(1024, 0)
                Loop
                If sData.Contains("<OK>") Then
                    ' InStr is 1-based and "<IDENT>" is 7 characters, e.g. "<OK><IDENT>42</IDENT>"
                    ' finds the tag at 5, starts at 12 and gives "42</IDENT>", which the next line
                    ' cuts before the close tag to "42".
                    CurrentUser.DBID = Mid(sData, InStr(sData, "<IDENT>") + 7)
                    CurrentUser.DBID = Mid(CurrentUser.DBID, 1, InStr(CurrentUser.DBID, "</IDENT>") - 1)
                    CurrentUser.UserID = Mid(sData, InStr(sData, "<USERNAME>") + 10)
                    CurrentUser.UserID = Mid(CurrentUser.UserID, 1, InStr(CurrentUser.UserID, "</USERNAME>") - 1)
                    ' DefaultVideo is changed only when the reply carries the tag.
                    If sData.Contains("<DEFAULTVIDEO>") Then
                        DefaultVideo = Mid(sData, InStr(sData, "<DEFAULTVIDEO>") + 14)
                        DefaultVideo = Mid(DefaultVideo, 1, InStr(DefaultVideo, "</DEFAULTVIDEO>") - 1)
                    End If
                    ' Stops at the first slot whose email matches, overwriting it, or at the first
                    ' empty slot, appending there, so each email occupies one slot.
                    Dim cnt As Long = 0
                    Do
                        If GetSetting("valnenia", "profile", "email" & CStr(cnt), "") = "" Then
                            If CurrentUser.DBID = "" Then CurrentUser.DBID = "1"
                            SaveSetting("valnenia", "profile", "email" & CStr(cnt), EncryptStuff(CurrentUser.UserEmail))
                            SaveSetting("valnenia", "profile", "pp" & CStr(cnt), EncryptStuff(CurrentUser.UserPwd))
                            SaveSetting("valnenia", "profile", "pdbid" & CStr(cnt), EncryptStuff(CurrentUser.DBID))
                            Exit Do
                        End If
                        If DecryptStuff(GetSetting("valnenia", "profile", "email" & CStr(cnt), "")) = CurrentUser.UserEmail Then
                            SaveSetting("valnenia", "profile", "email" & CStr(cnt), EncryptStuff(CurrentUser.UserEmail))
                            SaveSetting("valnenia", "profile", "pp" & CStr(cnt), EncryptStuff(CurrentUser.UserPwd))
                            SaveSetting("valnenia", "profile", "pdbid" & CStr(cnt), EncryptStuff(CurrentUser.DBID))
                            Exit Do
                        End If
                        cnt += 1
                    Loop
                    Dim UsersFolder As String = Application.StartupPath & "\users"
                    Dim UserFolder As String = UsersFolder & "\" & CurrentUser.DBID
                    ' When the DBID resolves outside the users folder, no folder or playlist file
                    ' is written, but sign-in still completes.
                    If IsInsideFolder(UsersFolder, UserFolder) Then
                        If Not System.IO.Directory.Exists(UserFolder) Then System.IO.Directory.CreateDirectory(UserFolder)
                        Dim FileArray As String()
                        Dim FileName As String
                        ' Old .plt files are removed so that only the lists in this reply remain;
                        ' a file that cannot be deleted is skipped silently.
                        FileArray = System.IO.Directory.GetFiles(UserFolder, "*.plt", System.IO.SearchOption.TopDirectoryOnly)
                        For Each FileName In FileArray
                            Try
                                System.IO.File.Delete(FileName)
                            Catch ex As Exception

                            End Try
                        Next
                        Dim playlist As String
                        Dim p As String
                        Dim listname As String
                        Dim PlaylistFile As String
                        Do While InStr(sData, "<PLAYLIST>") > 0
                            ' "</PLAYLIST>" is 11 characters, so +10 keeps the closing tag. The
                            ' block runs from the start of sData, so the first one also carries
                            ' whatever precedes it in the reply.
                            playlist = Mid(sData, 1, InStr(sData, "</PLAYLIST>") + 10)
                            sData = Mid(sData, InStr(sData, "</PLAYLIST>") + 11)
                            ' e.g. "<LISTID>7</LISTID>": the tag is at 1, the start is 9, the
                            ' close tag is at 10, and the length is 10-1-8=1, giving "7".
                            p = Mid(playlist, InStr(playlist, "<LISTID>") + 8, InStr(playlist, "</LISTID>") - InStr(playlist, "<LISTID>") - 8)
                            listname = Mid(playlist, InStr(playlist, "<LISTNAME>") + 10, InStr(playlist, "</LISTNAME>") - InStr(playlist, "<LISTNAME>") - 10)
                            PlaylistFile = UserFolder & "\" & p & ".plt"
                            ' A list id that would place the file outside the user folder is
                            ' skipped.
                            If IsInsideFolder(UserFolder, PlaylistFile) Then
                                System.IO.File.WriteAllText(PlaylistFile, playlist)
                            End If
                        Loop
                    End If
                    CurrentUser.UserOnLine = True
                    ContinueStartup()
                ElseIf sData.Contains("<NOK>") Then ' there is any information to receive
                    MsgBox("Incorrect Email and/or Password")
                    DisplayLoginScreen()
                Else
                    If MsgBox("Could not Connect to Server" & vbNewLine & "Do you want to play back your local videos instead?", MsgBoxStyle.YesNo) = vbYes Then
                        CheckUserNameOffline()
                    Else
                        DisplayLoginScreen()
                    End If
                End If
        End Select
    End Sub

    Private Sub InetCheckUser_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles InetCheckUser.Enter
    End Sub

    ''' <summary>
    ''' Appending the separator stops a sibling such as "users10" from matching base "users1".
    ''' Comparison ignores case, and any GetFullPath error, e.g. an invalid character, returns
    ''' False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal path As String) As Boolean
        Try
            Dim root As String = System.IO.Path.GetFullPath(baseFolder).TrimEnd(System.IO.Path.DirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
            Dim full As String = System.IO.Path.GetFullPath(path)
            Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
