''' <summary>
''' A sign-up form that checks the entered email, password, terms box, gender and birthday, and then
''' sends them to a server through the InetCheckUser control. The load handler fills the day and
''' year lists. The click handler depends on the positions of those items when it checks the date.
''' The click handler only starts the request. The StateChanged handler reads the reply and reports
''' it. The two buttons stay disabled between those two steps. Cancel stays True unless the server
''' reply contains the &lt;OK&gt; tag.
''' </summary>
Public Class frmsignup
    ''' <summary>
    ''' Set to False only on a successful sign-up, just before the form closes, so it is the single
    ''' marker of a created account.
    ''' </summary>
    Friend Cancel As Boolean = True

    Private Sub TermsPrivacyLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles TermsPrivacyLabel.LinkClicked
        ' Opens the terms page with the system's default handler for the address, which has
        ' URLInsert spliced into the host name.
        Process.Start("http://www.portal" & URLInsert & "site.example/content/terms_privacy.php")
    End Sub

    Private Sub btnSignUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignUp.Click
        Dim IntMaxDays, i As Integer
        Dim strBirthday, sex As String

        sex = "" : strBirthday = ""
        'Validate Email address
        If txtEmail.TextLength < 5 Or Not ValidateEmailAddress(txtEmail.Text) Then
            MsgBox("Enter a valid Email Address") : txtEmail.Focus() : Exit Sub
        End If

        'Validate Password
        If txtPassword.TextLength < 6 Then
            MsgBox("The password must be at least 6 characters")
            txtPassword.Focus() : Exit Sub
        End If

        'check password contains only letters & numbers
        For i = 1 To txtPassword.TextLength
            ' Mid is 1-based, so the loop visits every character, from the first to the last, and
            ' rejects any character outside the Like pattern.
            If Not Mid(txtPassword.Text, i, 1) Like "[a-z,A-Z,0-9]" Then
                MsgBox("The password must contain letters and numbers only, cannot be blank and must be between 3 and 12 letters") : txtPassword.Focus() : Exit Sub
            End If
        Next i

        If txtPassword.Text <> txtPassWord2.Text Then
            MsgBox("Please confirm your password")
            txtPassWord2.Focus() : Exit Sub
        End If

        'check that terms have been read and accepted
        If ConfirmTerms.Checked = False Then
            MsgBox("Please agree to the terms and conditions")
            Exit Sub
        End If

        'check that a gender is checked
        If sexMale.Checked = False And sexFemale.Checked = False Then
            MsgBox("Please check Male or Female") : Exit Sub
        End If



        'check birthday has been selected
        If Birthday_Day.SelectedIndex = -1 Or Birthday_Month.SelectedIndex = -1 Or Birthday_Year.SelectedIndex = -1 Then
            MsgBox("Please select your birthday") : Exit Sub
        End If

        'find date of max days
        Select Case Birthday_Month.SelectedIndex
            Case 0  'January
                IntMaxDays = 31

            Case 1 'February
                If Val(Birthday_Year.Text) Mod 4 = 0 Then   'determine if February is 29 or 28 days - leap year
                    IntMaxDays = 29
                Else
                    IntMaxDays = 28
                End If

            Case 2 'March
                IntMaxDays = 31

            Case 3 'April
                IntMaxDays = 30

            Case 4 'May
                IntMaxDays = 31

            Case 5 'June
                IntMaxDays = 30

            Case 6 'July
                IntMaxDays = 31

            Case 7 ' August
                IntMaxDays = 31

            Case 8 'september
                IntMaxDays = 30

            Case 9 'October
                IntMaxDays = 31

            Case 10 ' November
                IntMaxDays = 30

            Case 11 ' December
                IntMaxDays = 31
        End Select

        ' For April, 30 becomes 29, so day index 30 (the 31st) fails the check below while index
        ' 29 (the 30th) passes.
        IntMaxDays = IntMaxDays - 1     ' combobox index starts at 0
        If Birthday_Day.SelectedIndex > IntMaxDays Then
            MsgBox("Please select a valid date") : Exit Sub
        End If

        'enable and disable buttons to allow only one click
        btnSignUp.Enabled = False : btnCancel.Enabled = False

        If sexMale.Checked = True Then   'strSex Holds the value recorded in DB, the males sext field is 'm' while females is 'f'
            sex = "m"
        Else : sex = "f" : End If

        ' The month number is not zero-padded, so year 1990, month index 2 and day 5 give
        ' "1990-3-5".
        strBirthday = (Birthday_Year.Text & "-" & (Birthday_Month.SelectedIndex + 1).ToString & "-" & Birthday_Day.Text)

        DisplayWaitWindow(TopMost)
        ' Only the password and email are URL-encoded. Execute only starts the request, and the
        ' reply is handled in InetCheckUser_StateChanged.
        InetCheckUser.Execute("http://www.portal" & URLInsert & "site.example/connect/signup_email.php?magic=YOUR_MAGIC_KEY&join_password1=" & UrlEncode(txtPassword.Text) & "&email=" & UrlEncode(txtEmail.Text) & "&sex=" & sex & "&birthday=" & strBirthday, "POST", "", "")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InetCheckUser_StateChanged(ByVal sender As System.Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetCheckUser.StateChanged
        Dim BufferHolder As String = ""
        ' Only the error and response-completed states are acted on. Other states fall through
        ' with no effect.
        Select Case e.state
            Case icError
                HideWaitWindow()
                MsgBox("Could not Connect to Server, check your internet settings and try again")
            Case icResponseCompleted
                ' GetChunk is called repeatedly until it returns an empty string. DoEvents lets
                ' the form keep processing messages between chunks.
                Dim result As String = InetCheckUser.GetChunk(1024, 0) 'read in chunks of 1024 characters
                Do While Len(result) > 0
                    BufferHolder = BufferHolder & result
                    Application.DoEvents()
                    result = InetCheckUser.GetChunk(1024, 0)
                Loop
                HideWaitWindow()
                ' Tags are tested in this order and the first match wins. A reply with none of the
                ' known tags is reported as a connection failure.
                If BufferHolder.Contains("<OK>") Then
                    MsgBox("Account has been created succesfully")
                    Me.Cancel = False : Me.Close()
                ElseIf BufferHolder.Contains("<INUSE>") Then
                    MsgBox("This UserName is already in use")
                ElseIf BufferHolder.Contains("<INVALIDEMAIL>") Then
                    MsgBox("The email address is not valid") : txtEmail.Focus()
                ElseIf BufferHolder.Contains("<INVALIDUSERNAME>") Then
                    MsgBox("The Username must contain letters and numbers only, cannot be blank and must be between 3 and 12 letters")
                ElseIf BufferHolder.Contains("<USERNAMEINUSE>") Then
                    MsgBox("This Username is already in use")
                ElseIf BufferHolder.Contains("<EMAILINUSE>") Then
                    MsgBox("This Email Address is already in use")
                ElseIf BufferHolder.Contains("<MAXREACHED>") Then
                    MsgBox("Unfortunately this community has reached its account limit and you are unable to join at this time.")
                Else
                    MsgBox("Could not connect to Server, check your internet settings and try again")
                End If

        End Select

        ' Runs after either final state. After <OK> the buttons are re-enabled on a form that is
        ' already closing.
        If e.state = icError Or e.state = icResponseCompleted Then btnSignUp.Enabled = True : btnCancel.Enabled = True
    End Sub

    Private Sub frmsignup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        'for day
        For i = 1 To 31
            Birthday_Day.Items.Add(i)
        Next i

        'for Year
        For i = 1900 To Now.Year - 12
            Birthday_Year.Items.Add(i)
        Next

    End Sub
End Class
