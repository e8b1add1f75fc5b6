Partial Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is declared WithEvents, so any handler in this partial class that names it in a
    ''' Handles clause is attached when the field is assigned and moved to the new instance whenever
    ''' the field is reassigned.
    ''' </summary>
    Friend WithEvents SubscribePodCastButton As System.Windows.Forms.Button
    Friend WithEvents DeletePodCastButton As System.Windows.Forms.Button
    Friend WithEvents PodCastTrackProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents PodCastProgressBar As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the form's UI thread, so its handlers can update
    ''' these controls directly without Invoke.
    ''' </summary>
    Friend WithEvents SubscribeTimer As System.Windows.Forms.Timer
    Friend WithEvents iNetSubscribedPodCasts As AxInetCtlsObjects.AxInet
    Friend WithEvents MouseHoverTimer As System.Windows.Forms.Timer
    Friend WithEvents inetBadLink As AxInetCtlsObjects.AxInet
    ''' <summary>
    ''' These labels are Public rather than Friend, so code outside this assembly can also read or
    ''' change them.
    ''' </summary>
    Public WithEvents ShareTrackLabel As System.Windows.Forms.Label
    Public WithEvents WebSiteLabel As System.Windows.Forms.Label
    Public WithEvents RateTrackLabel As System.Windows.Forms.Label
    Public WithEvents CommentTrackLabel As System.Windows.Forms.Label
    Public WithEvents ChatLabel As System.Windows.Forms.Label
    Friend WithEvents VideoSearchButton As System.Windows.Forms.Button
    Friend WithEvents InetVideoPicture As AxInetCtlsObjects.AxInet
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PlayListDropDownImages As System.Windows.Forms.ImageList
    Friend WithEvents EmptyImage As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolTip is a component, not a control; it shows text only for controls registered with it
    ''' through SetToolTip.
    ''' </summary>
    Friend WithEvents PlayItemToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents VideoPage As System.Windows.Forms.TabPage
    Friend WithEvents DeletePlayListButton As System.Windows.Forms.Button
    Friend WithEvents MyPlayLists As ComboIcon
    Friend WithEvents NewPlayListButton As System.Windows.Forms.Button
    Friend WithEvents PlayListPanel As System.Windows.Forms.Panel
    Friend WithEvents PlayList_0 As System.Windows.Forms.Label
    Friend WithEvents SelectedPlayListItemBorder As System.Windows.Forms.Label
    Friend WithEvents PlayListLabel_0 As System.Windows.Forms.Label
    Friend WithEvents SearchListPanel As System.Windows.Forms.Panel
    Friend WithEvents SearchListLabel_0 As System.Windows.Forms.Label
    Friend WithEvents SearchList_0 As System.Windows.Forms.Label
    Friend WithEvents SelectedSearchListItemBorder As System.Windows.Forms.Label
    Friend WithEvents MyCurrentVideoBlock As System.Windows.Forms.TextBox
    Friend WithEvents MyCurrentVideoBlockLabel As System.Windows.Forms.Label
    Friend WithEvents PrevVideoButton As System.Windows.Forms.Button
    Friend WithEvents NextVideoButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Declaring the menu and its item links nothing: the item appears in the strip only after it
    ''' is added to the strip's Items collection, and the strip opens only for controls whose
    ''' ContextMenuStrip is set to it.
    ''' </summary>
    Friend WithEvents PlayListItemMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PlayListItemMenu_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SharePlayListButton As System.Windows.Forms.Button
End Class
