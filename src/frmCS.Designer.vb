Partial Class frmCS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCS))
        Me.ChannelList = New System.Windows.Forms.ImageList(Me.components)
        Me.ChannelBrowsePanel = New System.Windows.Forms.Panel
        Me.EmptyImage = New System.Windows.Forms.Label
        Me.InetRadio = New AxInetCtlsObjects.AxInet
        Me.InetVideoPicture = New AxInetCtlsObjects.AxInet
        Me.inetBadLink = New AxInetCtlsObjects.AxInet
        Me.iNetSubscribedPodCasts = New AxInetCtlsObjects.AxInet
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.VideoPage = New System.Windows.Forms.TabPage
        Me.InetHistory = New AxInetCtlsObjects.AxInet
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.MySpaceLabel = New System.Windows.Forms.Label
        Me.Content_Spread_MySpace = New System.Windows.Forms.HScrollBar
        Me.InetVideos3 = New AxInetCtlsObjects.AxInet
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Content_Spread_Others = New System.Windows.Forms.HScrollBar
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.InetPlayList = New AxInetCtlsObjects.AxInet
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Content_Spread_MetaCafe = New System.Windows.Forms.HScrollBar
        Me.Label14 = New System.Windows.Forms.Label
        Me.Content_Spread_Google = New System.Windows.Forms.HScrollBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.Content_Spread_YouTube = New System.Windows.Forms.HScrollBar
        Me.InetVideos2 = New AxInetCtlsObjects.AxInet
        Me.SearchListPanel = New System.Windows.Forms.Panel
        Me.ButtonCancelSearch = New System.Windows.Forms.Button
        Me.LoadingLabel = New System.Windows.Forms.Label
        Me.LoadingPicture = New System.Windows.Forms.PictureBox
        Me.NoResultsLabel = New System.Windows.Forms.Label
        Me.SearchPlayIndicator = New System.Windows.Forms.Label
        Me.SearchListLabel_8 = New System.Windows.Forms.Label
        Me.SearchList_8 = New System.Windows.Forms.Label
        Me.SearchListLabel_7 = New System.Windows.Forms.Label
        Me.SearchList_7 = New System.Windows.Forms.Label
        Me.SearchListLabel_6 = New System.Windows.Forms.Label
        Me.SearchList_6 = New System.Windows.Forms.Label
        Me.SearchListLabel_5 = New System.Windows.Forms.Label
        Me.SearchList_5 = New System.Windows.Forms.Label
        Me.SearchListLabel_4 = New System.Windows.Forms.Label
        Me.SearchList_4 = New System.Windows.Forms.Label
        Me.SearchListLabel_3 = New System.Windows.Forms.Label
        Me.SearchList_3 = New System.Windows.Forms.Label
        Me.SearchListLabel_2 = New System.Windows.Forms.Label
        Me.SearchList_2 = New System.Windows.Forms.Label
        Me.SearchListLabel_1 = New System.Windows.Forms.Label
        Me.SearchList_1 = New System.Windows.Forms.Label
        Me.SearchListLabel_0 = New System.Windows.Forms.Label
        Me.SearchList_0 = New System.Windows.Forms.Label
        Me.SelectedSearchListItemBorder = New System.Windows.Forms.Label
        Me.InetSharedPlayList = New AxInetCtlsObjects.AxInet
        Me.InetVideos1 = New AxInetCtlsObjects.AxInet
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.DefaultImage = New System.Windows.Forms.Label
        Me.InetVideos0 = New AxInetCtlsObjects.AxInet
        Me.Label13 = New System.Windows.Forms.Label
        Me.VideoSearchButton = New System.Windows.Forms.Button
        Me.AutoSaveDraggedItem = New System.Windows.Forms.CheckBox
        Me.SharePlayListButton = New System.Windows.Forms.Button
        Me.DeletePlayListButton = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MyPlayLists = New ComboIcon
        Me.PlayListDropDownImages = New System.Windows.Forms.ImageList(Me.components)
        Me.VideoSearchBox = New System.Windows.Forms.TextBox
        Me.NewPlayListButton = New System.Windows.Forms.Button
        Me.PlayListPanel = New System.Windows.Forms.Panel
        Me.PlayPlayIndicator = New System.Windows.Forms.Label
        Me.ScratchLabel = New System.Windows.Forms.Label
        Me.SavePlayListButton_0 = New System.Windows.Forms.Button
        Me.PlayList_0 = New System.Windows.Forms.Label
        Me.PlayListItemMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenamePlayListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateLinkToEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateLinkForBlogWebsiteToolstripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayPlaylistInSearchResultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.PlayListItemMenu_Delete = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_ExportVideo = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_exportvideo_psp_widescreen = New System.Windows.Forms.ToolStripMenuItem
        Me.menu_exportvideo_psp_normal = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_Exportvideo_iTunes = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportVideo_Archos = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportVideo_SweexBlaze = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportVideo_SweexBlizzard = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.QuicktimeMovieFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MP3AudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WAVAudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportPlaylistToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_iTunes = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_Archos = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_SweexBlaze = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_SweexBlizzard = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Menu_ExportPlayList_QuickTime = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_MP3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Menu_ExportPlayList_WAV = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectedPlayListItemBorder = New System.Windows.Forms.Label
        Me.PlayListLabel_0 = New System.Windows.Forms.Label
        Me.MyCurrentVideoBlock = New System.Windows.Forms.TextBox
        Me.MyCurrentVideoBlockLabel = New System.Windows.Forms.Label
        Me.VideoSearchLabel = New System.Windows.Forms.Label
        Me.PrevVideoButton = New System.Windows.Forms.Button
        Me.NextVideoButton = New System.Windows.Forms.Button
        Me.TVPage = New System.Windows.Forms.TabPage
        Me.TvSearchButton = New System.Windows.Forms.Button
        Me.TvSearchBox = New System.Windows.Forms.TextBox
        Me.TvSearchLabel = New System.Windows.Forms.Label
        Me.CurrentTVBlock = New System.Windows.Forms.TextBox
        Me.TVBlockLabel = New System.Windows.Forms.Label
        Me.InetTV = New AxInetCtlsObjects.AxInet
        Me.TVView = New System.Windows.Forms.ListView
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.PlayTVButton = New System.Windows.Forms.Button
        Me.PrevTVButton = New System.Windows.Forms.Button
        Me.NextTVButton = New System.Windows.Forms.Button
        Me.BtnAddTV = New System.Windows.Forms.Button
        Me.RadioPage = New System.Windows.Forms.TabPage
        Me.RadioSearchBox = New System.Windows.Forms.TextBox
        Me.RadioSearchButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.CurrentRadioBlock = New System.Windows.Forms.TextBox
        Me.RadioBlockLabel = New System.Windows.Forms.Label
        Me.RadioView = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.PlayRadioButton = New System.Windows.Forms.Button
        Me.PrevRadioButton = New System.Windows.Forms.Button
        Me.NextRadioButton = New System.Windows.Forms.Button
        Me.LoadingProgress = New System.Windows.Forms.ProgressBar
        Me.btnAddRadio = New System.Windows.Forms.Button
        Me.Podcastpage = New System.Windows.Forms.TabPage
        Me.PodcastSearchButton = New System.Windows.Forms.Button
        Me.PodcastSearchBox = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.SubscribePodCastButton = New System.Windows.Forms.Button
        Me.DeletePodCastButton = New System.Windows.Forms.Button
        Me.MyCurrentPodCastBlock = New System.Windows.Forms.TextBox
        Me.MyCurrentPodCastBlockLabel = New System.Windows.Forms.Label
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer
        Me.PodCastProgressBar = New System.Windows.Forms.ProgressBar
        Me.PodCastView = New System.Windows.Forms.ListView
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.PodCastTrackProgressBar = New System.Windows.Forms.ProgressBar
        Me.InetFeaturedArtist = New AxInetCtlsObjects.AxInet
        Me.InetFeaturedSongs = New AxInetCtlsObjects.AxInet
        Me.InetPodCastTracks = New AxInetCtlsObjects.AxInet
        Me.InetPodCasts = New AxInetCtlsObjects.AxInet
        Me.PodCastTrackView = New System.Windows.Forms.ListView
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.PlayPodCastButton = New System.Windows.Forms.Button
        Me.PrevPodCastButton = New System.Windows.Forms.Button
        Me.NextPodCastButton = New System.Windows.Forms.Button
        Me.FeaturedArtistPage = New System.Windows.Forms.TabPage
        Me.Label10 = New System.Windows.Forms.Label
        Me.FeaturedSearchButton = New System.Windows.Forms.Button
        Me.FeaturedBuyNowbutton = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.FeaturedArtistView = New System.Windows.Forms.ListView
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.FeaturedSongView = New System.Windows.Forms.ListView
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.AxInet3 = New AxInetCtlsObjects.AxInet
        Me.AxInet4 = New AxInetCtlsObjects.AxInet
        Me.FLinkNo = New System.Windows.Forms.LinkLabel
        Me.CurrentFeaturedArtistBlock = New System.Windows.Forms.TextBox
        Me.Flinkd = New System.Windows.Forms.LinkLabel
        Me.PlayFeaturedArtistButton = New System.Windows.Forms.Button
        Me.FeaturedArtistBlockLabel = New System.Windows.Forms.Label
        Me.ChannelName = New System.Windows.Forms.TextBox
        Me.Flinkz = New System.Windows.Forms.LinkLabel
        Me.Flinky = New System.Windows.Forms.LinkLabel
        Me.Flinkx = New System.Windows.Forms.LinkLabel
        Me.Flinkw = New System.Windows.Forms.LinkLabel
        Me.Flinkv = New System.Windows.Forms.LinkLabel
        Me.cDescriptNameLabel = New System.Windows.Forms.Label
        Me.Flinku = New System.Windows.Forms.LinkLabel
        Me.Flinkt = New System.Windows.Forms.LinkLabel
        Me.ChannelDescription = New System.Windows.Forms.TextBox
        Me.Flinks = New System.Windows.Forms.LinkLabel
        Me.Flinkr = New System.Windows.Forms.LinkLabel
        Me.Flinkq = New System.Windows.Forms.LinkLabel
        Me.Flinkp = New System.Windows.Forms.LinkLabel
        Me.Flinko = New System.Windows.Forms.LinkLabel
        Me.Flinkn = New System.Windows.Forms.LinkLabel
        Me.Flinkm = New System.Windows.Forms.LinkLabel
        Me.Flinkl = New System.Windows.Forms.LinkLabel
        Me.Flinkk = New System.Windows.Forms.LinkLabel
        Me.Flinkj = New System.Windows.Forms.LinkLabel
        Me.Flinki = New System.Windows.Forms.LinkLabel
        Me.Flinkh = New System.Windows.Forms.LinkLabel
        Me.Flinkg = New System.Windows.Forms.LinkLabel
        Me.Flinkf = New System.Windows.Forms.LinkLabel
        Me.Flinke = New System.Windows.Forms.LinkLabel
        Me.Flinkc = New System.Windows.Forms.LinkLabel
        Me.Flinkb = New System.Windows.Forms.LinkLabel
        Me.Flinka = New System.Windows.Forms.LinkLabel
        Me.PrevFeaturedArtistButton = New System.Windows.Forms.Button
        Me.NextFeaturedArtistButton = New System.Windows.Forms.Button
        Me.AdultPage = New System.Windows.Forms.TabPage
        Me.CurrentAdultVideoBlock = New System.Windows.Forms.TextBox
        Me.AdultVideoBlockLabel = New System.Windows.Forms.Label
        Me.AdultVideoView = New System.Windows.Forms.ListView
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.PlayAdultVideo = New System.Windows.Forms.Button
        Me.PrevAdultVideoButton = New System.Windows.Forms.Button
        Me.NextAdultVideoButton = New System.Windows.Forms.Button
        Me.FavPage = New System.Windows.Forms.TabPage
        Me.FavouritesSearchBox = New System.Windows.Forms.TextBox
        Me.FavouritesSearchButton = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.MyCurrentChannelBlock = New System.Windows.Forms.TextBox
        Me.MyChannelBlockLabel = New System.Windows.Forms.Label
        Me.PrevFavouritesButton = New System.Windows.Forms.Button
        Me.NextFavouritesbutton = New System.Windows.Forms.Button
        Me.SelectButton = New System.Windows.Forms.Button
        Me.inetFavs = New AxInetCtlsObjects.AxInet
        Me.ChannelsByName = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.DeleteChannelButton = New System.Windows.Forms.Button
        Me.VideoCodePage = New System.Windows.Forms.TabPage
        Me.btnVideoCode = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.VideoCodeArtistView = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.VideoCodeSongView = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.InetVideoCodeArtists = New AxInetCtlsObjects.AxInet
        Me.inetChannelTypes = New AxInetCtlsObjects.AxInet
        Me.vlinkNo = New System.Windows.Forms.LinkLabel
        Me.CurrentVideoCodeBlock = New System.Windows.Forms.TextBox
        Me.vlinkd = New System.Windows.Forms.LinkLabel
        Me.PlayVideoCodeButton = New System.Windows.Forms.Button
        Me.AllVideos = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.VideoCodeBlockLabel = New System.Windows.Forms.Label
        Me.vlinkz = New System.Windows.Forms.LinkLabel
        Me.vlinky = New System.Windows.Forms.LinkLabel
        Me.vlinkx = New System.Windows.Forms.LinkLabel
        Me.vlinkw = New System.Windows.Forms.LinkLabel
        Me.vlinkv = New System.Windows.Forms.LinkLabel
        Me.vlinku = New System.Windows.Forms.LinkLabel
        Me.vlinkt = New System.Windows.Forms.LinkLabel
        Me.vlinks = New System.Windows.Forms.LinkLabel
        Me.vlinkr = New System.Windows.Forms.LinkLabel
        Me.vlinkq = New System.Windows.Forms.LinkLabel
        Me.vlinkp = New System.Windows.Forms.LinkLabel
        Me.vlinko = New System.Windows.Forms.LinkLabel
        Me.vlinkn = New System.Windows.Forms.LinkLabel
        Me.vlinkm = New System.Windows.Forms.LinkLabel
        Me.vlinkl = New System.Windows.Forms.LinkLabel
        Me.vlinkk = New System.Windows.Forms.LinkLabel
        Me.vlinkj = New System.Windows.Forms.LinkLabel
        Me.vlinki = New System.Windows.Forms.LinkLabel
        Me.vlinkh = New System.Windows.Forms.LinkLabel
        Me.vlinkg = New System.Windows.Forms.LinkLabel
        Me.vlinkf = New System.Windows.Forms.LinkLabel
        Me.vlinke = New System.Windows.Forms.LinkLabel
        Me.vlinkc = New System.Windows.Forms.LinkLabel
        Me.vlinkb = New System.Windows.Forms.LinkLabel
        Me.vlinka = New System.Windows.Forms.LinkLabel
        Me.PrevVideoCodeButton = New System.Windows.Forms.Button
        Me.NextVideoCodeButton = New System.Windows.Forms.Button
        Me.InetVideoCodeSongs = New AxInetCtlsObjects.AxInet
        Me.InetAdultVideos = New AxInetCtlsObjects.AxInet
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ShareTrackLabel = New System.Windows.Forms.Label
        Me.WebSiteLabel = New System.Windows.Forms.Label
        Me.RateTrackLabel = New System.Windows.Forms.Label
        Me.CommentTrackLabel = New System.Windows.Forms.Label
        Me.ChatLabel = New System.Windows.Forms.Label
        Me.ChannelMediaType = New System.Windows.Forms.ComboBox
        Me.ChannelStyle = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.ChannelLanguage = New System.Windows.Forms.ComboBox
        Me.ChannelType = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChannelCountry = New System.Windows.Forms.ComboBox
        Me.ChannelTown = New System.Windows.Forms.ComboBox
        Me.LoadTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SubscribeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MouseHoverTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PlayItemToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.HScrollBar4 = New System.Windows.Forms.HScrollBar
        Me.Label27 = New System.Windows.Forms.Label
        Me.HScrollBar5 = New System.Windows.Forms.HScrollBar
        Me.Label28 = New System.Windows.Forms.Label
        Me.HScrollBar6 = New System.Windows.Forms.HScrollBar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label37 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.RedrawVideoTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ExportFolderDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.AxInet1 = New AxInetCtlsObjects.AxInet
        Me.AxInet2 = New AxInetCtlsObjects.AxInet
        Me.AxInet5 = New AxInetCtlsObjects.AxInet
        Me.AxInet6 = New AxInetCtlsObjects.AxInet
        Me.ComboIcon1 = New ComboIcon
        Me.ChannelBrowsePanel.SuspendLayout()
        CType(Me.InetRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideoPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inetBadLink, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.iNetSubscribedPodCasts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.VideoPage.SuspendLayout()
        CType(Me.InetHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideos3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetPlayList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideos2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SearchListPanel.SuspendLayout()
        CType(Me.LoadingPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetSharedPlayList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideos1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideos0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PlayListPanel.SuspendLayout()
        Me.PlayListItemMenu.SuspendLayout()
        Me.TVPage.SuspendLayout()
        CType(Me.InetTV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadioPage.SuspendLayout()
        Me.Podcastpage.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.InetFeaturedArtist, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetFeaturedSongs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetPodCastTracks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetPodCasts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FeaturedArtistPage.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.AxInet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxInet4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdultPage.SuspendLayout()
        Me.FavPage.SuspendLayout()
        CType(Me.inetFavs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VideoCodePage.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.InetVideoCodeArtists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.inetChannelTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetVideoCodeSongs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.InetAdultVideos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxInet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxInet5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxInet6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChannelList
        '
        Me.ChannelList.ImageStream = CType(resources.GetObject("ChannelList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ChannelList.TransparentColor = System.Drawing.Color.Transparent
        Me.ChannelList.Images.SetKeyName(0, "audio_video.ico")
        Me.ChannelList.Images.SetKeyName(1, "audio_only.ico")
        Me.ChannelList.Images.SetKeyName(2, "services.ico")
        Me.ChannelList.Images.SetKeyName(3, "new.ico")
        Me.ChannelList.Images.SetKeyName(4, "services_new.ico")
        Me.ChannelList.Images.SetKeyName(5, "audio_only_new.ico")
        Me.ChannelList.Images.SetKeyName(6, "audio_video_new.ico")
        '
        'ChannelBrowsePanel
        '
        Me.ChannelBrowsePanel.BackColor = System.Drawing.Color.Black
        Me.ChannelBrowsePanel.Controls.Add(Me.EmptyImage)
        Me.ChannelBrowsePanel.Controls.Add(Me.InetRadio)
        Me.ChannelBrowsePanel.Controls.Add(Me.InetVideoPicture)
        Me.ChannelBrowsePanel.Controls.Add(Me.inetBadLink)
        Me.ChannelBrowsePanel.Controls.Add(Me.iNetSubscribedPodCasts)
        Me.ChannelBrowsePanel.Controls.Add(Me.TabControl1)
        Me.ChannelBrowsePanel.Controls.Add(Me.InetVideoCodeSongs)
        Me.ChannelBrowsePanel.Controls.Add(Me.InetAdultVideos)
        Me.ChannelBrowsePanel.Controls.Add(Me.Panel2)
        Me.ChannelBrowsePanel.Controls.Add(Me.ChannelTown)
        Me.ChannelBrowsePanel.Location = New System.Drawing.Point(0, 0)
        Me.ChannelBrowsePanel.Name = "ChannelBrowsePanel"
        Me.ChannelBrowsePanel.Size = New System.Drawing.Size(530, 565)
        Me.ChannelBrowsePanel.TabIndex = 104
        '
        'EmptyImage
        '
        Me.EmptyImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EmptyImage.Location = New System.Drawing.Point(438, 481)
        Me.EmptyImage.Name = "EmptyImage"
        Me.EmptyImage.Size = New System.Drawing.Size(90, 60)
        Me.EmptyImage.TabIndex = 165
        Me.EmptyImage.Visible = False
        '
        'InetRadio
        '
        Me.InetRadio.Enabled = True
        Me.InetRadio.Location = New System.Drawing.Point(502, 394)
        Me.InetRadio.Name = "InetRadio"
        Me.InetRadio.OcxState = CType(resources.GetObject("InetRadio.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetRadio.Size = New System.Drawing.Size(38, 38)
        Me.InetRadio.TabIndex = 114
        '
        'InetVideoPicture
        '
        Me.InetVideoPicture.Enabled = True
        Me.InetVideoPicture.Location = New System.Drawing.Point(480, 101)
        Me.InetVideoPicture.Name = "InetVideoPicture"
        Me.InetVideoPicture.OcxState = CType(resources.GetObject("InetVideoPicture.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetVideoPicture.Size = New System.Drawing.Size(38, 38)
        Me.InetVideoPicture.TabIndex = 164
        '
        'inetBadLink
        '
        Me.inetBadLink.Enabled = True
        Me.inetBadLink.Location = New System.Drawing.Point(489, 251)
        Me.inetBadLink.Name = "inetBadLink"
        Me.inetBadLink.OcxState = CType(resources.GetObject("inetBadLink.OcxState"), System.Windows.Forms.AxHost.State)
        Me.inetBadLink.Size = New System.Drawing.Size(38, 38)
        Me.inetBadLink.TabIndex = 159
        '
        'iNetSubscribedPodCasts
        '
        Me.iNetSubscribedPodCasts.Enabled = True
        Me.iNetSubscribedPodCasts.Location = New System.Drawing.Point(502, 170)
        Me.iNetSubscribedPodCasts.Name = "iNetSubscribedPodCasts"
        Me.iNetSubscribedPodCasts.OcxState = CType(resources.GetObject("iNetSubscribedPodCasts.OcxState"), System.Windows.Forms.AxHost.State)
        Me.iNetSubscribedPodCasts.Size = New System.Drawing.Size(38, 38)
        Me.iNetSubscribedPodCasts.TabIndex = 158
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.VideoPage)
        Me.TabControl1.Controls.Add(Me.TVPage)
        Me.TabControl1.Controls.Add(Me.RadioPage)
        Me.TabControl1.Controls.Add(Me.Podcastpage)
        Me.TabControl1.Controls.Add(Me.FeaturedArtistPage)
        Me.TabControl1.Controls.Add(Me.AdultPage)
        Me.TabControl1.Controls.Add(Me.FavPage)
        Me.TabControl1.Controls.Add(Me.VideoCodePage)
        Me.TabControl1.Location = New System.Drawing.Point(8, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(475, 540)
        Me.TabControl1.TabIndex = 115
        '
        'VideoPage
        '
        Me.VideoPage.Controls.Add(Me.InetHistory)
        Me.VideoPage.Controls.Add(Me.Label8)
        Me.VideoPage.Controls.Add(Me.Label48)
        Me.VideoPage.Controls.Add(Me.MySpaceLabel)
        Me.VideoPage.Controls.Add(Me.Content_Spread_MySpace)
        Me.VideoPage.Controls.Add(Me.InetVideos3)
        Me.VideoPage.Controls.Add(Me.Label45)
        Me.VideoPage.Controls.Add(Me.Label46)
        Me.VideoPage.Controls.Add(Me.Label47)
        Me.VideoPage.Controls.Add(Me.Content_Spread_Others)
        Me.VideoPage.Controls.Add(Me.Label44)
        Me.VideoPage.Controls.Add(Me.Label43)
        Me.VideoPage.Controls.Add(Me.Label20)
        Me.VideoPage.Controls.Add(Me.InetPlayList)
        Me.VideoPage.Controls.Add(Me.Label19)
        Me.VideoPage.Controls.Add(Me.Label18)
        Me.VideoPage.Controls.Add(Me.Label17)
        Me.VideoPage.Controls.Add(Me.Label16)
        Me.VideoPage.Controls.Add(Me.Label15)
        Me.VideoPage.Controls.Add(Me.Content_Spread_MetaCafe)
        Me.VideoPage.Controls.Add(Me.Label14)
        Me.VideoPage.Controls.Add(Me.Content_Spread_Google)
        Me.VideoPage.Controls.Add(Me.Label5)
        Me.VideoPage.Controls.Add(Me.Content_Spread_YouTube)
        Me.VideoPage.Controls.Add(Me.InetVideos2)
        Me.VideoPage.Controls.Add(Me.SearchListPanel)
        Me.VideoPage.Controls.Add(Me.InetSharedPlayList)
        Me.VideoPage.Controls.Add(Me.InetVideos1)
        Me.VideoPage.Controls.Add(Me.PictureBox1)
        Me.VideoPage.Controls.Add(Me.DefaultImage)
        Me.VideoPage.Controls.Add(Me.InetVideos0)
        Me.VideoPage.Controls.Add(Me.Label13)
        Me.VideoPage.Controls.Add(Me.VideoSearchButton)
        Me.VideoPage.Controls.Add(Me.AutoSaveDraggedItem)
        Me.VideoPage.Controls.Add(Me.SharePlayListButton)
        Me.VideoPage.Controls.Add(Me.DeletePlayListButton)
        Me.VideoPage.Controls.Add(Me.MyPlayLists)
        Me.VideoPage.Controls.Add(Me.VideoSearchBox)
        Me.VideoPage.Controls.Add(Me.NewPlayListButton)
        Me.VideoPage.Controls.Add(Me.PlayListPanel)
        Me.VideoPage.Controls.Add(Me.MyCurrentVideoBlock)
        Me.VideoPage.Controls.Add(Me.MyCurrentVideoBlockLabel)
        Me.VideoPage.Controls.Add(Me.VideoSearchLabel)
        Me.VideoPage.Controls.Add(Me.PrevVideoButton)
        Me.VideoPage.Controls.Add(Me.NextVideoButton)
        Me.VideoPage.Location = New System.Drawing.Point(4, 22)
        Me.VideoPage.Name = "VideoPage"
        Me.VideoPage.Size = New System.Drawing.Size(467, 514)
        Me.VideoPage.TabIndex = 6
        Me.VideoPage.Tag = "video"
        Me.VideoPage.Text = "Video"
        Me.VideoPage.UseVisualStyleBackColor = True
        '
        'InetHistory
        '
        Me.InetHistory.Enabled = True
        Me.InetHistory.Location = New System.Drawing.Point(390, 154)
        Me.InetHistory.Name = "InetHistory"
        Me.InetHistory.OcxState = CType(resources.GetObject("InetHistory.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetHistory.Size = New System.Drawing.Size(38, 38)
        Me.InetHistory.TabIndex = 198
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(454, 321)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 13)
        Me.Label8.TabIndex = 197
        Me.Label8.Text = "+"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(324, 321)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(10, 13)
        Me.Label48.TabIndex = 196
        Me.Label48.Text = "-"
        '
        'MySpaceLabel
        '
        Me.MySpaceLabel.AutoSize = True
        Me.MySpaceLabel.ForeColor = System.Drawing.Color.Black
        Me.MySpaceLabel.Location = New System.Drawing.Point(331, 308)
        Me.MySpaceLabel.Name = "MySpaceLabel"
        Me.MySpaceLabel.Size = New System.Drawing.Size(55, 13)
        Me.MySpaceLabel.TabIndex = 195
        Me.MySpaceLabel.Text = "MySpace:"
        '
        'Content_Spread_MySpace
        '
        Me.Content_Spread_MySpace.Location = New System.Drawing.Point(334, 321)
        Me.Content_Spread_MySpace.Name = "Content_Spread_MySpace"
        Me.Content_Spread_MySpace.Size = New System.Drawing.Size(120, 14)
        Me.Content_Spread_MySpace.TabIndex = 194
        '
        'InetVideos3
        '
        Me.InetVideos3.Enabled = True
        Me.InetVideos3.Location = New System.Drawing.Point(320, 116)
        Me.InetVideos3.Name = "InetVideos3"
        Me.InetVideos3.OcxState = CType(resources.GetObject("InetVideos3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetVideos3.Size = New System.Drawing.Size(38, 38)
        Me.InetVideos3.TabIndex = 193
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(454, 352)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 13)
        Me.Label45.TabIndex = 192
        Me.Label45.Text = "+"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(324, 352)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(10, 13)
        Me.Label46.TabIndex = 191
        Me.Label46.Text = "-"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(331, 339)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 13)
        Me.Label47.TabIndex = 190
        Me.Label47.Text = "Others:"
        '
        'Content_Spread_Others
        '
        Me.Content_Spread_Others.Location = New System.Drawing.Point(334, 352)
        Me.Content_Spread_Others.Name = "Content_Spread_Others"
        Me.Content_Spread_Others.Size = New System.Drawing.Size(120, 14)
        Me.Content_Spread_Others.TabIndex = 8
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(454, 289)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(13, 13)
        Me.Label44.TabIndex = 188
        Me.Label44.Text = "+"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(454, 260)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(13, 13)
        Me.Label43.TabIndex = 187
        Me.Label43.Text = "+"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(454, 227)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(13, 13)
        Me.Label20.TabIndex = 186
        Me.Label20.Text = "+"
        '
        'InetPlayList
        '
        Me.InetPlayList.Enabled = True
        Me.InetPlayList.Location = New System.Drawing.Point(320, 154)
        Me.InetPlayList.Name = "InetPlayList"
        Me.InetPlayList.OcxState = CType(resources.GetObject("InetPlayList.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetPlayList.Size = New System.Drawing.Size(38, 38)
        Me.InetPlayList.TabIndex = 166
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(324, 289)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(10, 13)
        Me.Label19.TabIndex = 185
        Me.Label19.Text = "-"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(324, 260)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(10, 13)
        Me.Label18.TabIndex = 184
        Me.Label18.Text = "-"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(324, 226)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(10, 13)
        Me.Label17.TabIndex = 183
        Me.Label17.Text = "-"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(331, 195)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(84, 13)
        Me.Label16.TabIndex = 182
        Me.Label16.Text = "Content Spread:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(331, 276)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 13)
        Me.Label15.TabIndex = 181
        Me.Label15.Text = "MetaCafe:"
        '
        'Content_Spread_MetaCafe
        '
        Me.Content_Spread_MetaCafe.Location = New System.Drawing.Point(334, 289)
        Me.Content_Spread_MetaCafe.Name = "Content_Spread_MetaCafe"
        Me.Content_Spread_MetaCafe.Size = New System.Drawing.Size(120, 14)
        Me.Content_Spread_MetaCafe.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(331, 246)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 13)
        Me.Label14.TabIndex = 179
        Me.Label14.Text = "Google:"
        '
        'Content_Spread_Google
        '
        Me.Content_Spread_Google.Location = New System.Drawing.Point(334, 259)
        Me.Content_Spread_Google.Name = "Content_Spread_Google"
        Me.Content_Spread_Google.Size = New System.Drawing.Size(120, 14)
        Me.Content_Spread_Google.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(331, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 177
        Me.Label5.Text = "Youtube:"
        '
        'Content_Spread_YouTube
        '
        Me.Content_Spread_YouTube.Location = New System.Drawing.Point(334, 226)
        Me.Content_Spread_YouTube.Name = "Content_Spread_YouTube"
        Me.Content_Spread_YouTube.Size = New System.Drawing.Size(120, 14)
        Me.Content_Spread_YouTube.TabIndex = 5
        '
        'InetVideos2
        '
        Me.InetVideos2.Enabled = True
        Me.InetVideos2.Location = New System.Drawing.Point(355, 116)
        Me.InetVideos2.Name = "InetVideos2"
        Me.InetVideos2.OcxState = CType(resources.GetObject("InetVideos2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetVideos2.Size = New System.Drawing.Size(38, 38)
        Me.InetVideos2.TabIndex = 172
        '
        'SearchListPanel
        '
        Me.SearchListPanel.AutoScroll = True
        Me.SearchListPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.SearchListPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SearchListPanel.Controls.Add(Me.ButtonCancelSearch)
        Me.SearchListPanel.Controls.Add(Me.LoadingLabel)
        Me.SearchListPanel.Controls.Add(Me.LoadingPicture)
        Me.SearchListPanel.Controls.Add(Me.NoResultsLabel)
        Me.SearchListPanel.Controls.Add(Me.SearchPlayIndicator)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_8)
        Me.SearchListPanel.Controls.Add(Me.SearchList_8)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_7)
        Me.SearchListPanel.Controls.Add(Me.SearchList_7)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_6)
        Me.SearchListPanel.Controls.Add(Me.SearchList_6)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_5)
        Me.SearchListPanel.Controls.Add(Me.SearchList_5)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_4)
        Me.SearchListPanel.Controls.Add(Me.SearchList_4)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_3)
        Me.SearchListPanel.Controls.Add(Me.SearchList_3)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_2)
        Me.SearchListPanel.Controls.Add(Me.SearchList_2)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_1)
        Me.SearchListPanel.Controls.Add(Me.SearchList_1)
        Me.SearchListPanel.Controls.Add(Me.SearchListLabel_0)
        Me.SearchListPanel.Controls.Add(Me.SearchList_0)
        Me.SearchListPanel.Controls.Add(Me.SelectedSearchListItemBorder)
        Me.SearchListPanel.Location = New System.Drawing.Point(3, 59)
        Me.SearchListPanel.Name = "SearchListPanel"
        Me.SearchListPanel.Size = New System.Drawing.Size(315, 307)
        Me.SearchListPanel.TabIndex = 163
        '
        'ButtonCancelSearch
        '
        Me.ButtonCancelSearch.Location = New System.Drawing.Point(90, 222)
        Me.ButtonCancelSearch.Name = "ButtonCancelSearch"
        Me.ButtonCancelSearch.Size = New System.Drawing.Size(128, 51)
        Me.ButtonCancelSearch.TabIndex = 41
        Me.ButtonCancelSearch.Text = "&Cancel Search"
        Me.ButtonCancelSearch.UseVisualStyleBackColor = True
        Me.ButtonCancelSearch.Visible = False
        '
        'LoadingLabel
        '
        Me.LoadingLabel.AutoSize = True
        Me.LoadingLabel.BackColor = System.Drawing.Color.White
        Me.LoadingLabel.Location = New System.Drawing.Point(108, 197)
        Me.LoadingLabel.Name = "LoadingLabel"
        Me.LoadingLabel.Size = New System.Drawing.Size(91, 13)
        Me.LoadingLabel.TabIndex = 40
        Me.LoadingLabel.Text = "Search for Videos"
        Me.LoadingLabel.Visible = False
        '
        'LoadingPicture
        '
        Me.LoadingPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LoadingPicture.Image = CType(resources.GetObject("LoadingPicture.Image"), System.Drawing.Image)
        Me.LoadingPicture.Location = New System.Drawing.Point(-1, 0)
        Me.LoadingPicture.Name = "LoadingPicture"
        Me.LoadingPicture.Size = New System.Drawing.Size(311, 305)
        Me.LoadingPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LoadingPicture.TabIndex = 39
        Me.LoadingPicture.TabStop = False
        Me.LoadingPicture.Visible = False
        '
        'NoResultsLabel
        '
        Me.NoResultsLabel.AutoSize = True
        Me.NoResultsLabel.Location = New System.Drawing.Point(38, 135)
        Me.NoResultsLabel.Name = "NoResultsLabel"
        Me.NoResultsLabel.Size = New System.Drawing.Size(233, 13)
        Me.NoResultsLabel.TabIndex = 38
        Me.NoResultsLabel.Text = "No Videos matching your criteria could be found"
        Me.NoResultsLabel.Visible = False
        '
        'SearchPlayIndicator
        '
        Me.SearchPlayIndicator.BackColor = System.Drawing.Color.Red
        Me.SearchPlayIndicator.Location = New System.Drawing.Point(108, 87)
        Me.SearchPlayIndicator.Name = "SearchPlayIndicator"
        Me.SearchPlayIndicator.Size = New System.Drawing.Size(94, 2)
        Me.SearchPlayIndicator.TabIndex = 37
        Me.SearchPlayIndicator.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.SearchPlayIndicator.Visible = False
        '
        'SearchListLabel_8
        '
        Me.SearchListLabel_8.AutoSize = True
        Me.SearchListLabel_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_8.Location = New System.Drawing.Point(208, 266)
        Me.SearchListLabel_8.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_8.Name = "SearchListLabel_8"
        Me.SearchListLabel_8.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_8.TabIndex = 36
        Me.SearchListLabel_8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_8
        '
        Me.SearchList_8.Location = New System.Drawing.Point(208, 204)
        Me.SearchList_8.Name = "SearchList_8"
        Me.SearchList_8.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_8.TabIndex = 35
        Me.SearchList_8.Tag = "-1"
        '
        'SearchListLabel_7
        '
        Me.SearchListLabel_7.AutoSize = True
        Me.SearchListLabel_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_7.Location = New System.Drawing.Point(106, 266)
        Me.SearchListLabel_7.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_7.Name = "SearchListLabel_7"
        Me.SearchListLabel_7.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_7.TabIndex = 34
        Me.SearchListLabel_7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_7
        '
        Me.SearchList_7.Location = New System.Drawing.Point(106, 204)
        Me.SearchList_7.Name = "SearchList_7"
        Me.SearchList_7.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_7.TabIndex = 33
        Me.SearchList_7.Tag = "-1"
        '
        'SearchListLabel_6
        '
        Me.SearchListLabel_6.AutoSize = True
        Me.SearchListLabel_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_6.Location = New System.Drawing.Point(4, 266)
        Me.SearchListLabel_6.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_6.Name = "SearchListLabel_6"
        Me.SearchListLabel_6.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_6.TabIndex = 32
        Me.SearchListLabel_6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_6
        '
        Me.SearchList_6.Location = New System.Drawing.Point(4, 204)
        Me.SearchList_6.Name = "SearchList_6"
        Me.SearchList_6.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_6.TabIndex = 31
        Me.SearchList_6.Tag = "-1"
        '
        'SearchListLabel_5
        '
        Me.SearchListLabel_5.AutoSize = True
        Me.SearchListLabel_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_5.Location = New System.Drawing.Point(208, 166)
        Me.SearchListLabel_5.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_5.Name = "SearchListLabel_5"
        Me.SearchListLabel_5.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_5.TabIndex = 30
        Me.SearchListLabel_5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_5
        '
        Me.SearchList_5.Location = New System.Drawing.Point(208, 104)
        Me.SearchList_5.Name = "SearchList_5"
        Me.SearchList_5.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_5.TabIndex = 29
        Me.SearchList_5.Tag = "-1"
        '
        'SearchListLabel_4
        '
        Me.SearchListLabel_4.AutoSize = True
        Me.SearchListLabel_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_4.Location = New System.Drawing.Point(106, 166)
        Me.SearchListLabel_4.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_4.Name = "SearchListLabel_4"
        Me.SearchListLabel_4.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_4.TabIndex = 28
        Me.SearchListLabel_4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_4
        '
        Me.SearchList_4.Location = New System.Drawing.Point(106, 104)
        Me.SearchList_4.Name = "SearchList_4"
        Me.SearchList_4.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_4.TabIndex = 27
        Me.SearchList_4.Tag = "-1"
        '
        'SearchListLabel_3
        '
        Me.SearchListLabel_3.AutoSize = True
        Me.SearchListLabel_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_3.Location = New System.Drawing.Point(4, 166)
        Me.SearchListLabel_3.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_3.Name = "SearchListLabel_3"
        Me.SearchListLabel_3.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_3.TabIndex = 26
        Me.SearchListLabel_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_3
        '
        Me.SearchList_3.Location = New System.Drawing.Point(9, 104)
        Me.SearchList_3.Name = "SearchList_3"
        Me.SearchList_3.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_3.TabIndex = 25
        Me.SearchList_3.Tag = "-1"
        '
        'SearchListLabel_2
        '
        Me.SearchListLabel_2.AutoSize = True
        Me.SearchListLabel_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchListLabel_2.Location = New System.Drawing.Point(208, 66)
        Me.SearchListLabel_2.MaximumSize = New System.Drawing.Size(90, 27)
        Me.SearchListLabel_2.Name = "SearchListLabel_2"
        Me.SearchListLabel_2.Size = New System.Drawing.Size(0, 13)
        Me.SearchListLabel_2.TabIndex = 24
        Me.SearchListLabel_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SearchList_2
        '
        Me.SearchList_2.Location = New System.Drawing.Point(208, 4)
        Me.SearchList_2.Name = "SearchList_2"
        Me.SearchList_2.Size = New System.Drawing.Size(90, 60)
        Me.SearchList_2.TabIndex = 23
        Me.SearchList_2.Tag = "-1"
        '
        'SearchListLabel_1
        '
        Me.SearchListLabel_1.AutoSize = True
        Me.InitializeVideoTvRadioPages()
        Me.InitializeFeaturedAdultFavouritePages()
        Me.InitializeVideoCodePage()
        Me.FinishInitializeComponent()
    End Sub
End Class
