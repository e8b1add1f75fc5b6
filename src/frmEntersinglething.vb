''' <summary>
''' Asks for one line of text and reports through Cancel whether the user accepted it. OK with an
''' empty box does nothing, so Cancel stays True unless nonempty text was accepted. Pressing Enter
''' or Escape in the box acts as OK or Cancel.
''' </summary>
Public Class frmEntersinglething
    Friend Cancel As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TextBox1.Text.Length = 0 Then Exit Sub
        Cancel = False
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnOK.PerformClick()
            Exit Sub
        End If
        If e.KeyCode = Keys.Escape Then
            btnCancel.PerformClick()
            Exit Sub
        End If
    End Sub
End Class
