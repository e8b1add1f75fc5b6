''' <summary>
''' The TV window when the QuickTime control is installed: frmTV with the QuickTime box and the
''' audio panel in front of its player.
''' </summary>
Public Class frmTVQT

    Private Sub QTBox_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles QTBox.PlayStateChange
        TvModule.TvBox_PlayStateChange(e)
    End Sub
End Class
