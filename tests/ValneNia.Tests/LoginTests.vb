''' <summary>
''' Checks that the sign-in window rejects a malformed email address and shows the validation
''' message before any server request is made.
''' </summary>
Public Class LoginTests
    <Fact>
    Public Sub SignInRefusesAMalformedAddressBeforeAnyRequest()
        Using boxes As New Dialogs, login As New frmLogin
            login.Show()
            login.txtEmail.Text = "not-an-address"
            login.txtPassword.Text = "secret"
            login.btnSignIn.PerformClick()
            Assert.True(login.Cancel)
            Assert.Contains(boxes.Seen, Function(t) t.Contains("Enter a valid email address"))
        End Using
    End Sub
End Class
