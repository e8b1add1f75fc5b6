' Declares the state of a Windows Forms form: the controls it shows, several ActiveX Internet
' transfer controls, and the arrays and counters that hold listing data and paging positions. The
' DesignerGenerated attribute marks the class as one the Windows Forms designer maintains, and
' Partial lets this declaration combine with other Partial Class frmCS declarations into a single
' class. Every control field is declared WithEvents, so a method with a Handles clause can bind to
' that control's events. Most fields are Friend, so any code in the same assembly can read or
' replace them. The arrays start as Nothing and the numeric positions start at zero until
' something assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as the IContainer interface and Nothing until assigned. Unlike the control fields
    ''' below, it is Private and not WithEvents, so only code inside frmCS can reach it and no
    ''' Handles clause can bind to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' An ImageList only stores images. A ListView shows them by index or key once its image-list
    ''' property points at this instance.
    ''' </summary>
    Friend WithEvents ChannelList As System.Windows.Forms.ImageList
    Friend WithEvents ChannelBrowsePanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each AxInet field wraps a separate ActiveX control instance through an interop class, so
    ''' each keeps its own state and raises its own events. Because the field is WithEvents,
    ''' assigning a new instance to it moves any Handles-bound methods onto that new instance.
    ''' </summary>
    Friend WithEvents inetFavs As AxInetCtlsObjects.AxInet
    Friend WithEvents InetAdultVideos As AxInetCtlsObjects.AxInet
    Friend WithEvents InetVideoCodeArtists As AxInetCtlsObjects.AxInet
    Friend WithEvents inetChannelTypes As AxInetCtlsObjects.AxInet
    Friend WithEvents VideoSearchBox As System.Windows.Forms.TextBox
    Friend WithEvents ChannelMediaType As System.Windows.Forms.ComboBox
    Friend WithEvents ChannelStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChannelName As System.Windows.Forms.TextBox
    Friend WithEvents ChannelLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents ChannelType As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents VideoSearchLabel As System.Windows.Forms.Label
    Friend WithEvents cDescriptNameLabel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ChannelDescription As System.Windows.Forms.TextBox
    Friend WithEvents ChannelCountry As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents VideoCodePage As System.Windows.Forms.TabPage
    Friend WithEvents vlinkNo As System.Windows.Forms.LinkLabel
    Friend WithEvents CurrentVideoCodeBlock As System.Windows.Forms.TextBox
    Friend WithEvents vlinkd As System.Windows.Forms.LinkLabel
    Friend WithEvents PlayVideoCodeButton As System.Windows.Forms.Button
    Friend WithEvents AllVideos As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents VideoCodeBlockLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' vlinkz down to vlinka form one run of LinkLabel fields, but vlinkd is declared earlier
    ''' beside CurrentVideoCodeBlock, and vlinkNo is declared on its own. They are separate fields
    ''' rather than an array, so code that works across all of them must name each field.
    ''' </summary>
    Friend WithEvents vlinkz As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinky As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkx As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkw As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkv As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinku As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkt As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinks As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkr As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkq As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkp As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinko As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkn As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkm As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkl As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkk As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkj As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinki As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkh As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkg As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkf As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinke As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkc As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinkb As System.Windows.Forms.LinkLabel
    Friend WithEvents vlinka As System.Windows.Forms.LinkLabel
    Friend WithEvents PrevVideoCodeButton As System.Windows.Forms.Button
    Friend WithEvents NextVideoCodeButton As System.Windows.Forms.Button
    Friend WithEvents FavPage As System.Windows.Forms.TabPage
    Friend WithEvents MyCurrentChannelBlock As System.Windows.Forms.TextBox
    Friend WithEvents MyChannelBlockLabel As System.Windows.Forms.Label
    Friend WithEvents PrevFavouritesButton As System.Windows.Forms.Button
    Friend WithEvents NextFavouritesbutton As System.Windows.Forms.Button
    Friend WithEvents SelectButton As System.Windows.Forms.Button
    Friend WithEvents ChannelsByName As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents DeleteChannelButton As System.Windows.Forms.Button
    Friend WithEvents RadioPage As System.Windows.Forms.TabPage
    Friend WithEvents CurrentRadioBlock As System.Windows.Forms.TextBox
    Friend WithEvents RadioBlockLabel As System.Windows.Forms.Label
    Friend WithEvents RadioView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PlayRadioButton As System.Windows.Forms.Button
    Friend WithEvents PrevRadioButton As System.Windows.Forms.Button
    Friend WithEvents NextRadioButton As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning a Value outside the bar's Minimum to Maximum range throws
    ''' ArgumentOutOfRangeException, so progress figures must be clamped before they are set.
    ''' </summary>
    Friend WithEvents LoadingProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents btnAddRadio As System.Windows.Forms.Button
    Friend WithEvents AdultPage As System.Windows.Forms.TabPage
    Friend WithEvents CurrentAdultVideoBlock As System.Windows.Forms.TextBox
    Friend WithEvents AdultVideoBlockLabel As System.Windows.Forms.Label
    Friend WithEvents AdultVideoView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PlayAdultVideo As System.Windows.Forms.Button
    Friend WithEvents PrevAdultVideoButton As System.Windows.Forms.Button
    Friend WithEvents NextAdultVideoButton As System.Windows.Forms.Button
    Friend WithEvents InetRadio As AxInetCtlsObjects.AxInet
    Friend WithEvents ChannelTown As System.Windows.Forms.ComboBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents VideoCodeArtistView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents VideoCodeSongView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents InetVideoCodeSongs As AxInetCtlsObjects.AxInet
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TVPage As System.Windows.Forms.TabPage
    Friend WithEvents CurrentTVBlock As System.Windows.Forms.TextBox
    Friend WithEvents TVBlockLabel As System.Windows.Forms.Label
    Friend WithEvents TVView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PlayTVButton As System.Windows.Forms.Button
    Friend WithEvents PrevTVButton As System.Windows.Forms.Button
    Friend WithEvents NextTVButton As System.Windows.Forms.Button
    Friend WithEvents BtnAddTV As System.Windows.Forms.Button
    Friend WithEvents InetTV As AxInetCtlsObjects.AxInet
    Friend WithEvents btnVideoCode As System.Windows.Forms.Button
    Friend WithEvents InetVideos0 As AxInetCtlsObjects.AxInet
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch these controls
    ''' directly. It does not tick until it is enabled or started, and a long handler delays both
    ''' later ticks and the whole form.
    ''' </summary>
    Friend WithEvents LoadTimer As System.Windows.Forms.Timer
    Friend WithEvents FeaturedArtistPage As System.Windows.Forms.TabPage
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents FeaturedArtistView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents FeaturedSongView As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents AxInet3 As AxInetCtlsObjects.AxInet
    Friend WithEvents AxInet4 As AxInetCtlsObjects.AxInet
    Friend WithEvents FLinkNo As System.Windows.Forms.LinkLabel
    Friend WithEvents CurrentFeaturedArtistBlock As System.Windows.Forms.TextBox
    Friend WithEvents Flinkd As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents QuicktimeMovieFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MP3AudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WAVAudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportPlaylistToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_Archos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_iTunes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_SweexBlaze As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_SweexBlizzard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Menu_ExportPlayList_QuickTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_MP3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_ExportPlayList_WAV As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' SelectedPath holds a usable folder only after ShowDialog returns DialogResult.OK. On Cancel,
    ''' the path is left at whatever it held before.
    ''' </summary>
    Friend WithEvents ExportFolderDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents menu_exportvideo_psp_widescreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_exportvideo_psp_normal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents InetVideos3 As AxInetCtlsObjects.AxInet
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents MySpaceLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' When the user drags the scroll bar, Value can only reach Maximum minus LargeChange plus one.
    ''' For example, with Maximum 100 and LargeChange 10, the highest value a drag gives is 91,
    ''' although code can still set it to 100.
    ''' </summary>
    Friend WithEvents Content_Spread_MySpace As System.Windows.Forms.HScrollBar
    Friend WithEvents ButtonCancelSearch As System.Windows.Forms.Button
    Friend WithEvents RenamePlayListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateLinkToEmailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateLinkForBlogWebsiteToolstripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InetHistory As AxInetCtlsObjects.AxInet

#Region "declarations"

    ''' <summary>
    ''' As a 64-bit Long, it holds 0 until a channel is chosen.
    ''' </summary>
    Friend CurrentChannelID As Long 'the channel's unique id
    Friend CurrentChannelIndex As Long
    ''' <summary>
    ''' An array declared without bounds is Nothing until ReDim or an assignment gives it storage.
    ''' UBound or indexing before then throws, so each of these tChannels arrays must be allocated
    ''' before it is read.
    ''' </summary>
    Friend Channels() As tChannels ' this type holds the detail of the channel
    Friend Vids() As tChannels 'this just caches some extra vids, which are not initially used to fill the listview
    Friend AdultVideoArray() As tChannels
    ''' <summary>
    ''' This is a Private Long that starts at 0. Only frmCS can move this position, but the array it
    ''' refers to is Friend and can be resized anywhere in the assembly, so a stored start can end
    ''' up past that array's upper bound.
    ''' </summary>
    Private BlockStartAdultVideo As Long 'this just keeps the place of the block at hand
    Friend RadioArray() As tChannels
    Private BlockStartRadio As Long
    Friend PodCastTrackArray() As tChannels
    Friend PodCastArray() As tChannels
    Private BlockStartPodCast As Long
    Friend TVArray() As tChannels
    Private BlockStartTV As Long
    ''' <summary>
    ''' Styles and Towns are Private arrays, Nothing until assigned, and reachable only inside
    ''' frmCS.
    ''' </summary>
    Private Styles() As tStyle
    Private Towns() As tTown
    Private blockstartFav As Long
    Private blockstartVid As Long
    ''' <summary>
    ''' A Boolean field starts as False, so the search box counts as not new until code sets this to
    ''' True.
    ''' </summary>
    Private FirstSearch As Boolean 'this is for when the search box is still new
    ''' <summary>
    ''' Unlike the other block positions, this one is a 32-bit Integer. Copying a Long position into
    ''' it raises an OverflowException once the value passes 2,147,483,647.
    ''' </summary>
    Private BlockStartFeaturedArtist As Integer
    Friend FeaturedSongs() As tChannels
    Private CurrentVideoPage As Integer
    Private CurrentVideoQuery As String
    Private CurrentPodCastQuery As String
    ''' <summary>
    ''' The page type is a Long, while CurrentVideoPage beside it is an Integer. Moving a value
    ''' between the two narrows it and can overflow in the same way.
    ''' </summary>
    Private CurrentVideoPageType As Long
    Private BlockStartvideo As Integer
    Friend VideoArray() As tChannels
    ''' <summary>
    ''' An array of strings that stays Nothing until allocated. An element that has never been
    ''' assigned is also Nothing, not an empty string.
    ''' </summary>
    Friend SubScribersChecked() As String
    ''' <summary>
    ''' This holds a reference to a ListViewItem, not a copy. If the item is removed from its
    ''' ListView, this field still points at it until the field is reassigned.
    ''' </summary>
    Friend CurrentHoverItem As ListViewItem
    ''' <summary>
    ''' The four drag fields are typed Object, so they accept any value. Members used on them are
    ''' resolved at run time, and a missing member fails only when the call runs.
    ''' </summary>
    Friend WhatSearchDragSource As Object
    Friend FirstWhatSearchDragSource As Object
    Friend DragTargetItem As Object
    Friend FinalSearchDragSource As Object
    ''' <summary>
    ''' Both playlist arrays follow the same rule as the other tChannels arrays: they are Nothing
    ''' until allocated.
    ''' </summary>
    Friend PlayListArray() As tChannels
    Friend PlayListSearchArray() As tChannels
    ''' <summary>
    ''' An Integer field that starts at 0 until code assigns it.
    ''' </summary>
    Friend NewPlayList As Integer

#End Region

End Class
