Public Class frmPerformUpdate
    Friend Cancel As Boolean = False
    Friend RetryCounter As Integer = 0

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stop before trying so no tick starts a second attempt during this one; the catch
        ' restarts it to retry.
        Timer1.Stop()
        Try
            'Perform Update
            Shell(Application.StartupPath + "\updates\upd_mbox.exe", AppWinStyle.NormalFocus, False)
            'If the application opened properly, close this form (as below, Close and not Hide,
            'which under Mono leaves the other windows disabled)
            Me.Close()
        Catch ex As Exception
            'If something went wrong, warn the user, however, if it keeps having trouble after ten tries, just give up
            If RetryCounter > 10 Then
                ' Reached on the failure after RetryCounter hits 11, the twelfth attempt, about
                ' 500 ms apart.
                MsgBox("Could not perform update this time, ValneNia will try to update again on next startup")
                ' Lets the caller see the updater never started.
                Cancel = True
                Me.Close()
                Exit Sub
            End If
            RetryCounter += 1
            Timer1.Start()
        End Try

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub frmPerformUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
