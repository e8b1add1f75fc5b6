' Asks a web server to resend a forgotten password for the entered email address. A click on
' btnResend checks the address, disables both buttons and posts the request through InetCheckUser.
' The reply comes later in its StateChanged handler, which either re-enables the buttons after a
' connection error or reads the whole response and closes the form.
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Stays True unless the server reply confirms the resend, so a cancelled, failed or unrecognised
''' request all read as cancelled after Close.
''' </summary>
Public Class frmForgotPassword
    Friend Cancel As Boolean = True

    Private Sub btnResend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResend.Click
        Dim Sender_Email As String

        Sender_Email = txtEmail.Text.ToLower
        If txtEmail.TextLength < 3 Then
            MsgBox("The email must contain letters and numbers only, cannot be blank and must be between 3 and 40 letters")
            txtEmail.Focus()
            Exit Sub
        End If
        If ValidateEmailAddress(txtEmail.Text) = False Then
            MsgBox("The email must be a valid email address")
            txtEmail.Focus()
            Exit Sub
        End If
        ' Both buttons stay disabled while the request is pending, so no second request is sent
        ' and the form cannot be closed mid-request. Only icError turns them back on.
        btnResend.Enabled = False
        btnCancel.Enabled = False
        InetCheckUser.Execute("http://www.sample" & URLInsert & "host.example/_invite/forgotten_password.php?" _
            & "magic=YOUR_MAGIC_KEY" _
            & "&password_request_name=" & UrlEncode(txtEmail.Text) _
        & "&action=invite_password_email", "POST", "", "")
    End Sub

    Private Sub InetCheckUser_StateChanged(ByVal sender As Object, ByVal e As AxInetCtlsObjects.DInetEvents_StateChangedEvent) Handles InetCheckUser.StateChanged
        Dim PageData As String
        Dim ServerResponse As String = ""

        Select Case e.state
            Case icError
                MsgBox("Could not Connect to Server, check your internet settings and try again")
                btnResend.Enabled = True
                btnCancel.Enabled = True
            Case icResponseCompleted
                ' The reply is read in chunks of up to 1024 characters until an empty chunk comes
                ' back, then joined, so the success text is found even when it spans two chunks.
                PageData = InetCheckUser.GetChunk(1024)
                Do While Len(PageData) > 0
                    ServerResponse = ServerResponse & PageData
                    Application.DoEvents()
                    PageData = InetCheckUser.GetChunk(1024)
                Loop
                If ServerResponse.Contains("Your password was sent") Then
                    MsgBox("Your password has been resent. Please check your inbox")
                    Cancel = False
                    Me.Close()
                Else
                    MsgBox("Invalid Username")
                    Me.Close()
                End If
        End Select
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
