''' <summary>
''' Dialog that reports its outcome through the Cancel field rather than DialogResult, so callers
''' read Cancel after it closes.
''' </summary>
Public Class frmMessageBox_notagain
    ''' <summary>
    ''' Starts True, so closing the form any way other than OK counts as cancelled.
    ''' </summary>
    Friend Cancel As Boolean = True
    Private Sub frmMessageBox_notagain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Cancel = False
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
