''' <summary>
''' The sign-in jobs: frmStart's start-up with frmLogin, remembered and offline sign-in, a new
''' account, a forgotten password, the settings and the free profile for favourites, through the
''' stand-in server.
''' </summary>
Public Class SignInTests
    Implements IDisposable

    ''' <summary>
    ''' Closes every news window that opens while a test waits. xUnit builds a new SignInTests for
    ''' each test, so each test gets its own watcher, and Dispose stops its timer.
    ''' </summary>
    Private ReadOnly News As New Answer(Of frmNews)(Sub(f) f.Close())

    ''' <summary>
    ''' Prepares the process for a start-up. It points SystemRoot at a temp tree that holds the file
    ''' start-up looks for, starts or reuses the stub server, clears any saved profile, then waits
    ''' until this test host is the only process with its name.
    ''' </summary>
    Public Sub New()
        ' Start-up looks for the Flash player under %SystemRoot%\system32\macromed\Flash.
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), "valnenia-windows")
        IO.Directory.CreateDirectory(IO.Path.Combine(root, "system32", "macromed", "Flash"))
        IO.File.WriteAllText(IO.Path.Combine(root, "system32", "macromed", "Flash", "flash10.ocx"), "")
        ' This sets the variable for the current process only, so the program under test, which
        ' runs in this process, sees the temp root while the real machine setting is left alone.
        Environment.SetEnvironmentVariable("SystemRoot", root)
        ' Ensure also points DefaultWebProxy back at the stub server, which undoes a dead proxy
        ' set by an earlier test.
        StubServer.Ensure()
        Try
            ' DeleteSetting throws ArgumentException when the section does not exist, so a run
            ' with no saved profile passes straight through.
            DeleteSetting("valnenia", "profile")
        Catch ex As ArgumentException
        End Try
        ' frmStart ends the program when another process has its name: wait while other test runs go.
        If Not Dialogs.WaitFor(Function() Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length = 1, 600) Then
            ' The wait returned False, meaning it gave up before the count fell to one.
            Throw New InvalidOperationException("another test host runs; frmStart would end this one")
        End If
    End Sub

    ''' <summary>
    ''' Runs after each test. Several tests point the proxy at a dead port, so Ensure restores it
    ''' before the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Reset()
        StubServer.Ensure()
        News.Dispose()
    End Sub

    ''' <summary>The program's default form instances (its My.Forms).</summary>
    Private Shared ReadOnly Property Forms As Global.ValneNia.My.MyProject.MyForms
        Get
            ' A My.Forms default instance that has been disposed is created anew on its next
            ' access, so after Reset disposes frmStart, the next Start gets a fresh form.
            Return Global.ValneNia.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Closes the program's windows so that the next start begins afresh.</summary>
    Private Shared Sub Reset()
        ' OpenForms is copied first, because disposing a form removes it from the collection being
        ' walked.
        For Each f As frmTV In Application.OpenForms.OfType(Of frmTV).ToArray()
            f.Dispose()
        Next
        ' The browser window is only hidden, so the same instance stays assigned to frmCSWindow
        ' for later tests.
        frmCSWindow.Hide()
        ' This makes Forms.frmStart a new instance on the next call to Start.
        Forms.frmStart.Dispose()
    End Sub

    ''' <summary>Shows the start form and waits for the TV window.</summary>
    Private Shared Function Start() As Boolean
        ' Returns False when no TV window is visible within the wait's limit of 30; the tests
        ' assert on this result.
        Forms.frmStart.Show()
        Return Dialogs.WaitFor(Function() Application.OpenForms.OfType(Of frmTV).Any(Function(f) f.Visible), 30)
    End Function

    ''' <summary>
    ''' Builds an action for Answer(Of frmLogin). Both remember boxes take the same value, so with
    ''' remember set to True the next start can sign in from the saved settings without the window.
    ''' </summary>
    Private Shared Function Fill(ByVal email As String, ByVal password As String, Optional ByVal remember As Boolean = False) As Action(Of frmLogin)
        Return Sub(f)
                   f.txtEmail.Text = email
                   f.txtPassword.Text = password
                   f.chkRememberUidPwd.Checked = remember
                   f.chkSignInAutomatically.Checked = remember
                   f.btnSignIn.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Fills the sign-up form with a fixed matching password pair, ticks the terms, and picks the
    ''' first entry in each birthday list. Only the address varies between callers.
    ''' </summary>
    Private Shared Sub SignUp(ByVal f As frmsignup, ByVal email As String)
        f.txtEmail.Text = email
        f.txtPassword.Text = "newpass1"
        f.txtPassWord2.Text = "newpass1"
        f.ConfirmTerms.Checked = True
        f.sexFemale.Checked = True
        f.Birthday_Day.SelectedIndex = 0
        f.Birthday_Month.SelectedIndex = 0
        f.Birthday_Year.SelectedIndex = 0
        f.btnSignUp.PerformClick()
    End Sub

    ''' <summary>
    ''' LinkLabel has no public way to click a link, so reflection calls its protected OnLinkClicked
    ''' with the first link. This raises LinkClicked as a user's click would.
    ''' </summary>
    Private Shared Sub ClickLink(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    <Fact>
    Public Sub SignInOnlineWritesThePlaylistsAndOpensTheTVWindowWithTheBrowser()
        ' A list of the demo account's own, as other tests may have changed its lists.
        Dim service As String = "http://www.mediahub.example/mediaconnect/"
        ' Creates a playlist named SignIn for the demo account straight from the service, so the
        ' test can check that sign-in writes it to disk.
        Dim made As String = New Net.WebClient().DownloadString(service & "newplaylist.php?id=demo&p=demo123&mac=x&playlist=SignIn")
        ' Splitting on both tags leaves the id at index 1. For example,
        ' "<A><LISTID>7</LISTID></A>" splits into {"<A>", "7", "</A>"}. A reply without the tag
        ' throws here.
        Dim id As String = made.Split({"<LISTID>", "</LISTID>"}, StringSplitOptions.None)(1)
        ' The Finally deletes the list even if an assertion fails, so the demo account's lists
        ' stay as other tests expect.
        Try
            Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Fill("demo@example.com", "demo123"))
                Assert.True(Start())
                Assert.True(Dialogs.WaitFor(Function() frmCSWindow.Visible))
                ' The playlist file path below is built from this DBID: users\<DBID>\<list id>.plt
                ' under the start-up folder.
                Assert.Equal("101", CurrentUser.DBID)
                Assert.Contains("<LISTNAME>SignIn</LISTNAME>", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "users", "101", id & ".plt")))
            End Using
        Finally
            Call New Net.WebClient().DownloadString(service & "deleteplaylist.php?id=demo&p=demo123&mac=x&playlistid=" & id)
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndTheSignInWindowComesAgain()
        ' The first window gets the wrong password and the second the right one. Any further
        ' window would get the second action again, so a Count of exactly 2 shows the window came
        ' back once after the refusal.
        Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Fill("demo@example.com", "wrong1"), Fill("demo@example.com", "demo123"))
            Assert.True(Start())
            Assert.Equal(2, login.Count)
            Assert.Contains("Incorrect Email and/or Password", boxes.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub RememberedSignInStartsWithoutTheWindowFromEncryptedSettings()
        ' Passing True ticks both remember boxes, which lets the second start below sign in
        ' without showing the window.
        Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Fill("demo@example.com", "demo123", True))
            Assert.True(Start())
            ' The first start's windows are closed so the second start runs on a fresh frmStart.
            Reset()
            Dim stored As String = GetSetting("valnenia", "profile", "lastprofileemail", "")
            ' The stored value must differ from the plain address yet decrypt back to it, which
            ' shows the setting is saved encrypted.
            Assert.NotEqual("demo@example.com", stored)
            Assert.Equal("demo@example.com", DecryptStuff(stored))
            ' Count is a public field; setting it to zero means any login window shown during the
            ' second start would make it nonzero.
            login.Count = 0
            Assert.True(Start())
            Assert.Equal(0, login.Count)
        End Using
    End Sub

    <Fact>
    Public Sub UnreachableServerOffersLocalVideosAndAcceptsAProfileSignedInBefore()
        ' The login answer outlives both starts. The first start signs in online, so the profile
        ' is known to the program before the server becomes unreachable.
        Using login As New Answer(Of frmLogin)(Fill("demo@example.com", "demo123"))
            Using boxes As New Dialogs
                Assert.True(Start())
                Reset()
            End Using
            ' Sends every request through the default proxy to port 1 on the local machine, so the
            ' second start cannot reach the server.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
            Using boxes As New Dialogs(DialogResult.Yes)
                Assert.True(Start())
                ' The second start still reaches the TV window, but signed in offline.
                Assert.False(CurrentUser.UserOnLine)
                Assert.Contains(boxes.Seen, Function(t) t.StartsWith("Could not Connect to Server"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NewAccountFromTheSignInWindowCanSignInAndHaveItsPasswordResent()
        ' Ticks make a new address on each run, so sign-up is not refused with the address-in-use
        ' message tested further down.
        Dim email As String = "new+" & Now.Ticks & "@example.com"
        Using boxes As New Dialogs,
              joining As New Answer(Of frmsignup)(Sub(f)
                                                      SignUp(f, email)
                                                      ' A refused address leaves the window open: it is closed, and the
                                                      ' known account signs in, so that the test ends and tells.
                                                      Dialogs.WaitFor(Function() f.btnCancel.Enabled)
                                                      If f.Cancel Then f.Close()
                                                  End Sub),
              login As New Answer(Of frmLogin)(Sub(f)
                                                   ' The link opens the sign-up window, which is
                                                   ' answered by the joining action above before this
                                                   ' code goes on.
                                                   ClickLink(f.GetNewUserName)
                                                   ' In a single-line If, both assignments after Then
                                                   ' run only when the box is empty. A filled box means
                                                   ' the new account's address is in place, and that is
                                                   ' checked against CurrentUser next.
                                                   If f.txtEmail.Text = "" Then f.txtEmail.Text = "demo@example.com" : f.txtPassword.Text = "demo123"
                                                   f.btnSignIn.PerformClick()
                                               End Sub)
            Assert.True(Start())
            Assert.Contains("Account has been created succesfully", boxes.Seen)
            Assert.Equal(email, CurrentUser.UserEmail)
            ' A separate forgot-password window is used with the new address; it hides once the
            ' resend is done.
            Using forgot As New frmForgotPassword
                forgot.Show()
                forgot.txtEmail.Text = email
                forgot.btnResend.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() Not forgot.Visible))
            End Using
            Assert.Contains("Your password has been resent. Please check your inbox", boxes.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub SignUpWithAnAddressInUseGetsTheProgramsMessageAndCancelLeaves()
        ' The sign-up window is shown on its own, without start-up.
        Using boxes As New Dialogs, f As New frmsignup
            f.Show()
            SignUp(f, "demo@example.com")
            ' The reply arrives while the test waits, so the box is waited for rather than read at
            ' once.
            Assert.True(Dialogs.WaitFor(Function() boxes.Seen.Count > 0))
            Assert.Equal("This Email Address is already in use", boxes.Seen(0))
            ' Cancel stays disabled while a request runs, so its return marks the end of the first
            ' attempt before the second click.
            Assert.True(Dialogs.WaitFor(Function() f.btnCancel.Enabled))
            ' A request that fails closes the wait window too.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
            f.btnSignUp.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() boxes.Seen.Count > 1))
            Assert.StartsWith("Could not Connect to Server", boxes.Seen(1))
            ' No visible form may still hold a "Please wait..." label after the failed request.
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(w) w.Visible AndAlso w.Controls.OfType(Of Label).Any(Function(l) l.Text = "Please wait..."))
            f.btnCancel.PerformClick()
            Assert.False(f.Visible)
            Assert.True(f.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub ForgotPasswordFromTheSignInWindowResendsIt()
        ' The forgot-password window that the link opens is answered by clicking Resend at once.
        Using boxes As New Dialogs, login As New frmLogin,
              forgot As New Answer(Of frmForgotPassword)(Sub(f) f.btnResend.PerformClick())
            login.Show()
            login.txtEmail.Text = "guest@example.com"
            ClickLink(login.ForgotPassWord)
            ' Exactly one forgot-password window appeared.
            Assert.Equal(1, forgot.Count)
            ' The sign-in window must be usable again once the forgot-password window has gone.
            Assert.True(login.Enabled)
            Assert.Contains("Your password has been resent. Please check your inbox", boxes.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub ForgotPasswordForAnUnknownAddressSaysSo()
        Using boxes As New Dialogs, f As New frmForgotPassword
            f.Show()
            f.txtEmail.Text = "nobody@example.com"
            ' A request that fails leaves the buttons to try again.
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
            f.btnResend.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() boxes.Seen.Count > 0))
            ' After the failure both buttons are enabled again, so the user can retry.
            Assert.True(f.btnResend.Enabled AndAlso f.btnCancel.Enabled)
            ' Cleared so that only the second attempt's boxes are compared below.
            boxes.Seen.Clear()
            ' Restores the proxy to the stub server, so the retry reaches it.
            StubServer.Ensure()
            f.btnResend.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() Not f.Visible))
            ' The unknown address yields exactly one box, with this text.
            Assert.Equal({"Invalid Username"}, boxes.Seen)
            Assert.True(f.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsFromTheTVWindowCloseWithOkAndSaveTheThreeTicks()
        ' Set by the second frmLogin action, because the settings window is the same form class as
        ' sign-in. These values are read after the menu click returns.
        Dim title As String = "", ok As Boolean
        Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Fill("demo@example.com", "demo123"),
                                                                    Sub(f)
                                                                        title = f.Text
                                                                        f.chkSignInAutomatically.Checked = False
                                                                        f.chkRememberUidPwd.Checked = True
                                                                        f.chkKeepSavedVids.Checked = True
                                                                        f.btnSignIn.PerformClick()
                                                                        ' Cancel still False after the click means the
                                                                        ' settings were accepted. Otherwise the window is
                                                                        ' closed so the test does not hang.
                                                                        ok = Not f.Cancel
                                                                        If Not ok Then f.Close()
                                                                    End Sub)
            Assert.True(Start())
            ' The asserts that follow rely on this click not returning until the settings window
            ' has been answered and closed.
            Forms.frmTV.ToolStripMenuSetup.PerformClick()
            Assert.Equal("Settings", title)
            Assert.True(ok)
            Assert.True(Forms.frmTV.Enabled)
            ' Each tick is stored as the string "0" or "1" in the program's profile section.
            Assert.Equal("0", GetSetting("valnenia", "profile", "autosignin", ""))
            Assert.Equal("1", GetSetting("valnenia", "profile", "rememberuid", ""))
            Assert.Equal("1", GetSetting("valnenia", "profile", "keeplocalvids", ""))
        End Using
    End Sub

    <Fact>
    Public Sub BuyNowBeforeSignInLeavesStartUpToTheTVWindowOnceShown()
        ' frmCSWindow gets a new browser instance for this start.
        frmCSWindow = New frmCS
        Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Sub(f)
                                                                        f.btnPurchase.PerformClick()
                                                                        ' The user looks at the shop a while before signing in.
                                                                        Dialogs.WaitFor(Function() False, 3)
                                                                        Forms.frmBuyApp.Close()
                                                                        ' Fill returns the action, which is then applied to
                                                                        ' this same window to sign in.
                                                                        Fill("demo@example.com", "demo123")(f)
                                                                    End Sub)
            Assert.True(Start())
            ' Start-up must still go on to the TV window and play there, even though the shop was
            ' opened first.
            Assert.True(Dialogs.WaitFor(Function() Forms.frmTV.TvBox.URL = "http://youtube.com/watch?v=yQ3kTq8ZbA1"))
        End Using
    End Sub

    <Fact>
    Public Sub FreeAccountIsCreatedStoredWhereItsReadersLookAndRetrieved()
        ' Ticks give each run an unused profile id.
        Dim id As String = "fav" & Now.Ticks
        Using boxes As New Dialogs, login As New Answer(Of frmLogin)(Fill("demo@example.com", "demo123")),
              account As New Answer(Of frmJalsaRelAccount)(Sub(f)
                                                               f.JalsaRelID.Text = id
                                                               f.JalsaRelPassword.Text = "secret1"
                                                               f.ProfileEmail.Text = id & "@example.com"
                                                               f.btnOK.PerformClick()
                                                           End Sub)
            Assert.True(Start())
            ' The menu item opens the account window, and the action above fills it in and clicks
            ' OK.
            Forms.frmTV.CreateAccountToolStripMenuItem.PerformClick()
            Assert.Equal(1, account.Count)
            Assert.True(Forms.frmTV.Enabled)
            ' The profile id is saved under its own application section, separate from the
            ' program's "valnenia" settings.
            Assert.Equal(id, GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", ""))
            Using again As New frmJalsaRelAccount
                again.Show()
                ' A new window reads the saved email back.
                Assert.Equal(id & "@example.com", again.ProfileEmail.Text)
                again.btnRetrieve.PerformClick()
                Assert.Contains("The account details linked to this email address have been sent to " & id & "@example.com", boxes.Seen)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Answers the forms of type T that show while a test waits (modal dialogs): each new one gets
    ''' the next action, the last action again when they run out.
    ''' </summary>
    Private Class Answer(Of T As Form)
        Implements IDisposable

        ''' <summary>
        ''' Counts the windows answered so far. It is public so tests can read it and reset it.
        ''' </summary>
        Public Count As Integer
        Private ReadOnly Actions As Action(Of T)()
        ''' <summary>
        ''' A form is compared only with the one answered most recently, so a window that stays
        ''' visible across ticks is answered once.
        ''' </summary>
        Private Last As T
        ''' <summary>
        ''' A Windows Forms timer that ticks on the UI thread while messages are pumped, which
        ''' includes while a modal dialog is open.
        ''' </summary>
        Private WithEvents Ticker As New Timer With {.Interval = 200}

        ''' <summary>
        ''' At least one action is needed; with none, the index computed in Ticker_Tick would be -1.
        ''' </summary>
        Public Sub New(ByVal ParamArray actions As Action(Of T)())
            Me.Actions = actions
            Ticker.Start()
        End Sub

        Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
            ' Copied first, because an action can open or close forms.
            For Each f As T In Application.OpenForms.OfType(Of T).ToArray()
                If f.Visible AndAlso f IsNot Last Then
                    Last = f
                    Count += 1
                    ' With two actions, the third window makes Count 3, and Min(3, 2) - 1 = 1
                    ' selects the second action again.
                    Actions(Math.Min(Count, Actions.Length) - 1)(f)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops the timer, so windows shown after the test are not answered.
            Ticker.Dispose()
        End Sub
    End Class
End Class
