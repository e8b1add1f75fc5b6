Public Class frmTV
    Private Const WM_USER As Integer = (&H400)

    ''' <summary>
    ''' The handle is stored so a second copy of the program (see frmStart) can find this window and
    ''' send it WM_USER + 1. The "Always on top" choice saved by the menu item is restored. The
    ''' start timer, which opens the channel browser, starts only now that the window is shown:
    ''' the sign-in window's Buy Now creates this form before sign-in.
    ''' </summary>
    Private Sub frmTV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        StartTimer.Start()
        SaveSetting("Valnenia", "startup", "mainhwnd", Me.Handle.ToString)
        AlwaysOnTopToolStripMenuItem.Checked = (GetSetting("Valnenia", "startup", "alwaysontop", "0") = "1")
        Me.TopMost = AlwaysOnTopToolStripMenuItem.Checked
    End Sub

    ''' <summary>
    ''' WM_USER + 1 comes from a second copy of the program, which first stored the play list to
    ''' start under Valnenia/startup/playlisttostart. Under Mono the same number is the toolkit's
    ''' own mouse-enter message, sent each time the pointer enters the window, and no other process
    ''' can reach this window there; so there it is left to the toolkit.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_USER + 1 AndAlso Type.GetType("Mono.Runtime") Is Nothing Then
            frmCSWindow.LoadSharedPlayList(GetSetting("Valnenia", "startup", "playlisttostart", ""))
        End If
        MyBase.WndProc(m)
    End Sub

    ' This is the main window after frmStart, so closing it ends the program. The channel
    ' browser's place is kept first; StartTimer_Tick opens it there on the next start.
    Private Sub frmTV_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        SaveSetting("Valnenia", "frmcs", "x", CStr(frmCSWindow.Left))
        SaveSetting("Valnenia", "frmcs", "y", CStr(frmCSWindow.Top))
        End
    End Sub

    Private Sub StartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTimer.Tick
        TvModule.StartTimer_Tick()
    End Sub

    Private Sub TvBox_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles TvBox.PlayStateChange
        TvModule.TvBox_PlayStateChange(e)
    End Sub

    ' Next and previous only move the selection in the channel browser, so the entry is started
    ' here, as TvModule.TvBox_PlayStateChange does after Button1_Click.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TvModule.Button1_Click()
        TvModule.StartChannel()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TvModule.Button2_Click()
        TvModule.StartChannel()
    End Sub

    ' TvModule reads the labels through Me late-bound, which finds only Public members, so
    ' ChannelNameLabel and the five action labels are declared Public.
    Private Sub UrlLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UrlLabel.Click
        TvModule.UrlLabel_Click(Me)
    End Sub

    Private Sub ShareTrackLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShareTrackLabel.Click
        TvModule.ShareTrackLabel_Click(Me)
    End Sub

    Private Sub ChatLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChatLabel.Click
        TvModule.ChatLabel_Click(Me)
    End Sub

    Private Sub CommentTrackLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CommentTrackLabel.Click
        TvModule.CommentTrackLabel_Click(Me)
    End Sub

    Private Sub RateTrackLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RateTrackLabel.Click
        TvModule.RateTrackLabel_Click(Me)
    End Sub

    Private Sub Label_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UrlLabel.MouseEnter, ShareTrackLabel.MouseEnter, ChatLabel.MouseEnter, CommentTrackLabel.MouseEnter, RateTrackLabel.MouseEnter
        TvModule.Label_MouseEnter(sender)
    End Sub

    Private Sub Label_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles UrlLabel.MouseLeave, ShareTrackLabel.MouseLeave, ChatLabel.MouseLeave, CommentTrackLabel.MouseLeave, RateTrackLabel.MouseLeave
        TvModule.Label_MouseLeave(sender)
    End Sub

    Private Sub LabelPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelPurchase.Click
        TvModule.labelPurchase_Click()
    End Sub

    Private Sub LabelPurchase_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelPurchase.MouseEnter
        TvModule.labelPurchase_MouseEnter(sender)
    End Sub

    Private Sub LabelPurchase_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelPurchase.MouseLeave
        TvModule.labelPurchase_MouseLeave(sender)
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        TvModule.btnPurchase_Click()
    End Sub

    Private Sub SetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupButton.Click
        TvModule.SetupButton_Click()
    End Sub

    Private Sub SetupButton_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SetupButton.MouseDown
        TvModule.SetupButton_MouseDown()
    End Sub

    Private Sub SetupButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SetupButton.MouseUp
        TvModule.SetupButton_MouseUp()
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        TvModule.HelpButton_Click()
    End Sub

    Private Sub AlwaysOnTopToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlwaysOnTopToolStripMenuItem.Click
        TvModule.AlwaysOnTopToolStripMenuItem_Click()
    End Sub

    Private Sub CreateAccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateAccountToolStripMenuItem.Click
        TvModule.CreateAccountToolStripMenuItem_Click()
    End Sub

    Private Sub ToolStripMenuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuSetup.Click
        TvModule.ToolStripMenuSetup_Click()
    End Sub

    Private Sub ConvertVideoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertVideoToolStripMenuItem.Click
        TvModule.ConvertVideo()
    End Sub

    Private Sub ReportBadLinkToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportBadLinkToolStripMenuItem.Click
        TvModule.ReportBadLink()
    End Sub

    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        TvModule.HelpToolStripMenuItem_Click()
    End Sub

    Private Sub AboutValneNiaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutValneNiaToolStripMenuItem.Click
        TvModule.AboutValneNiaToolStripMenuItem_Click()
    End Sub
End Class
