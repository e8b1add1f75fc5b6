''' <summary>
''' Collects an email and password for sign-in and reports the outcome through Cancel, which stays
''' True until btnSignIn passes its checks. The sign-up and forgot-password links open their dialogs
''' modally and copy fields back only when those dialogs report not cancelled. Enter in either box
''' runs the same sign-in checks, and the remaining buttons start unlock.exe or open the purchase
''' window.
''' </summary>
Public Class frmLogin
    Public Cancel As Boolean = True

    Private Sub GetNewUserName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetNewUserName.LinkClicked

        Dim f As New frmsignup

        f.ShowDialog()
        ' The fields are read before Dispose on the next lines, so the sign-up dialog must still
        ' be alive here.
        If Not f.Cancel Then
            txtEmail.Text = f.txtEmail.Text
            txtPassword.Text = f.txtPassword.Text

        End If
        f.Dispose()

    End Sub

    Private Sub ForgotPassWord_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ForgotPassWord.LinkClicked

        Dim f As New frmForgotPassword
        ' The current email is prefilled so the user need not retype it.
        f.txtEmail.Text = txtEmail.Text
        f.ShowDialog()
        If Not f.Cancel Then
            txtEmail.Text = f.txtEmail.Text

        End If
        f.Dispose()

    End Sub
    Private Sub btnSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignIn.Click
        ' Empty fields are checked before the format check, and focus goes to the email box when
        ' both are empty.
        If txtPassword.TextLength = 0 Or txtEmail.TextLength = 0 Then
            MsgBox("Please enter your Email and Password")
            If txtEmail.TextLength = 0 Then
                txtEmail.Focus()
            Else
                txtPassword.Focus()
            End If
        ElseIf Not ValidateEmailAddress(txtEmail.Text) Then
            MsgBox("Enter a valid email address")
        Else
            Cancel = False
            ' Closing a form shown with ShowDialog ends it without disposing, so the caller can
            ' still read the entered email and password.
            Me.Close()
        End If
    End Sub
    Private Sub txtEmail_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyUp
        ' Enter goes through PerformClick, so the same validation and Cancel handling apply as for
        ' a mouse click.
        If e.KeyCode = Keys.Enter Then
            btnSignIn.PerformClick()
        End If
    End Sub
    Private Sub txtPassword_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnSignIn.PerformClick()
        End If
    End Sub


    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not CheckIfDemo() Then
            Me.Height = 384

        End If
    End Sub

    Private Sub BuyAppButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click

        If IO.File.Exists(Application.StartupPath & "\unlock.exe") Then
            ' AuthorizeFile is passed as the argument, and End then stops the whole application at
            ' once without the usual form closing events.
            System.Diagnostics.Process.Start(Application.StartupPath & "\unlock.exe ", AuthorizeFile)
            End
        Else
            MsgBox("Could not find unlock.exe, please reinstall software")
        End If

    End Sub
    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click

        frmBuyApp.Tag = "http://www.shop.example/asp/buycart_valnenia_app.asp?newproduct=1111&clearcache=1"
        frmBuyApp.Timer1.Start()
        frmBuyApp.Show()
        ' TopMost is matched to whichever main form QTI selects, so the buy window keeps that
        ' form's topmost setting.
        If QTI Then
            frmBuyApp.TopMost = frmTVQT.TopMost
        Else
            frmBuyApp.TopMost = frmTV.TopMost
        End If
    End Sub
End Class
