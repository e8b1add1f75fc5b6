''' <summary>
''' Dialog that closes with OK or Cancel from its buttons, and also closes itself as OK when
''' MessageBoxTimer fires, so a box left unattended is treated as accepted.
''' </summary>
Public Class frmMessageBox

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmMessageBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub MessageBoxTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageBoxTimer.Tick
        ' The timer is disabled first so a later tick cannot run Close again while the form is
        ' shutting down.
        MessageBoxTimer.Enabled = False
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
