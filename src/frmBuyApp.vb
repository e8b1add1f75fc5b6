Public Class frmBuyApp

    ''' <summary>
    ''' Callers put the shop address in Tag, start Timer1 and then Show the form, so the page is
    ''' opened once the window is up.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' One-shot: a later Timer1.Start from a caller opens the new Tag again.
        Timer1.Enabled = False
        WebBrowser1.Navigate(CStr(Me.Tag))
    End Sub
End Class
