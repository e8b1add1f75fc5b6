Partial Class frmCS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this method instead of into it. The method
    ''' only assigns properties and builds parent–child links, so every control it names must
    ''' already be constructed when it runs. Assigning a property through a field that is still
    ''' Nothing raises NullReferenceException. All positions are absolute pixels relative to each
    ''' control's parent, so moving one control never shifts its neighbours.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeFeaturedAdultFavouritePages()
        ' The resource manager reads the resources compiled for frmCS and is used in this method
        ' only to fetch saved ActiveX state. Each lookup key is the control's Name followed by
        ' ".OcxState". If a hosted control is renamed without renaming its resource entry, the
        ' lookup no longer finds the saved state.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCS))
        ' Tab-key order among controls that share a parent follows ascending TabIndex, not screen
        ' position. The value 158 here places InetFeaturedArtist just ahead of InetFeaturedSongs
        ' at 159.
        Me.InetFeaturedArtist.TabIndex = 158
        Me.InetFeaturedSongs.Enabled = True
        ' Location is measured in the parent's client coordinates. InetFeaturedSongs therefore
        ' sits 154 pixels from the left and 31 from the top of whatever container holds it.
        Me.InetFeaturedSongs.Location = New System.Drawing.Point(154, 31)
        Me.InetFeaturedSongs.Name = "InetFeaturedSongs"
        ' OcxState restores the persisted property set of the hosted ActiveX control from the form
        ' resources. CType turns the returned Object into AxHost.State, so a resource entry of any
        ' other type raises InvalidCastException here.
        Me.InetFeaturedSongs.OcxState = CType(resources.GetObject("InetFeaturedSongs.OcxState"), System.Windows.Forms.AxHost.State)
        ' The hosted Inet controls in this method all share the same 38 by 38 footprint.
        Me.InetFeaturedSongs.Size = New System.Drawing.Size(38, 38)
        Me.InetFeaturedSongs.TabIndex = 159
        Me.InetPodCastTracks.Enabled = True
        ' InetPodCastTracks at x 145 and InetPodCasts at x 89 share row y 203. InetPodCasts spans
        ' 89 to 127, which leaves an 18-pixel gap before InetPodCastTracks begins.
        Me.InetPodCastTracks.Location = New System.Drawing.Point(145, 203)
        Me.InetPodCastTracks.Name = "InetPodCastTracks"
        ' The same name-plus-".OcxState" key rule applies; the key string must match the Name
        ' assigned just above.
        Me.InetPodCastTracks.OcxState = CType(resources.GetObject("InetPodCastTracks.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetPodCastTracks.Size = New System.Drawing.Size(38, 38)
        Me.InetPodCastTracks.TabIndex = 119
        Me.InetPodCasts.Enabled = True
        Me.InetPodCasts.Location = New System.Drawing.Point(89, 203)
        Me.InetPodCasts.Name = "InetPodCasts"
        Me.InetPodCasts.OcxState = CType(resources.GetObject("InetPodCasts.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetPodCasts.Size = New System.Drawing.Size(38, 38)
        Me.InetPodCasts.TabIndex = 118
        ' OneClick activation raises ItemActivate on a single click rather than a double click,
        ' and rows hot-track under the pointer.
        Me.PodCastTrackView.Activation = System.Windows.Forms.ItemActivation.OneClick
        ' AllowDrop lets the list view raise DragEnter, DragOver and DragDrop. Without it, no drop
        ' events reach any handler, whatever code is attached.
        Me.PodCastTrackView.AllowDrop = True
        ' The single column added here is the only column in Details view, so each item's own Text
        ' is what fills it.
        Me.PodCastTrackView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27})
        ' Dock Fill stretches the list over its parent's client area during layout. The Location
        ' and Size assigned below record the design-time state and are replaced once the parent
        ' lays out.
        Me.PodCastTrackView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PodCastTrackView.FullRowSelect = True
        ' With HeaderStyle None the header row is not drawn. The "Title" caption is therefore
        ' never visible, and ColumnClick cannot fire because there is nothing to click.
        Me.PodCastTrackView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ' HideSelection False keeps the selected row highlighted after focus moves elsewhere, for
        ' example to a button on the same page.
        Me.PodCastTrackView.HideSelection = False
        ' Both image lists point to the same ChannelList, so an item's ImageIndex refers to the
        ' same picture in either list. In Details view only SmallImageList is drawn;
        ' LargeImageList matters only if View is switched to LargeIcon.
        Me.PodCastTrackView.LargeImageList = Me.ChannelList
        Me.PodCastTrackView.Location = New System.Drawing.Point(0, 0)
        Me.PodCastTrackView.Name = "PodCastTrackView"
        Me.PodCastTrackView.Size = New System.Drawing.Size(265, 417)
        Me.PodCastTrackView.SmallImageList = Me.ChannelList
        Me.PodCastTrackView.TabIndex = 1
        Me.PodCastTrackView.UseCompatibleStateImageBehavior = False
        Me.PodCastTrackView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Title"
        ' The 260-pixel column sits 5 pixels inside the 265-pixel design width of the list.
        Me.ColumnHeader27.Width = 260
        '
        'PlayPodCastButton
        '
        Me.PlayPodCastButton.AutoSize = True
        ' With AutoSize True and the Button default AutoSizeMode of GrowOnly, the 76 by 24 Size is
        ' a minimum. A longer caption or larger font widens the button rightwards from x 391.
        Me.PlayPodCastButton.BackColor = System.Drawing.Color.Transparent
        ' A disabled button cannot be clicked or focused and is drawn greyed. It stays that way
        ' until some code sets Enabled to True.
        Me.PlayPodCastButton.Enabled = False
        ' The border width and hover or press colours in FlatAppearance are drawn only while
        ' FlatStyle is Flat. This method sets Flat only for the three buttons on AdultPage.
        Me.PlayPodCastButton.FlatAppearance.BorderSize = 0
        Me.PlayPodCastButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PlayPodCastButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        ' 8.25! is a Single literal because of the ! type character, and GraphicsUnit.Point
        ' measures it in points. The trailing byte is the GDI character-set argument of the Font
        ' constructor.
        Me.PlayPodCastButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayPodCastButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PlayPodCastButton.ImageIndex = 0
        Me.PlayPodCastButton.Location = New System.Drawing.Point(391, 56)
        Me.PlayPodCastButton.Name = "PlayPodCastButton"
        Me.PlayPodCastButton.Size = New System.Drawing.Size(76, 24)
        Me.PlayPodCastButton.TabIndex = 163
        ' The ampersand makes P the mnemonic: it is underlined instead of drawn, and Alt+P clicks
        ' the button while it is visible and enabled.
        Me.PlayPodCastButton.Text = "&Play"
        ' UseVisualStyleBackColor False is what lets the Transparent BackColor take effect instead
        ' of the themed button face.
        Me.PlayPodCastButton.UseVisualStyleBackColor = False
        '
        'PrevPodCastButton
        '
        Me.PrevPodCastButton.AutoEllipsis = True
        ' AutoSizeMode only applies while AutoSize is True, which this button never sets, so
        ' GrowAndShrink has no effect on its size.
        Me.PrevPodCastButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrevPodCastButton.BackColor = System.Drawing.Color.Transparent
        Me.PrevPodCastButton.Enabled = False
        Me.PrevPodCastButton.FlatAppearance.BorderSize = 0
        Me.PrevPodCastButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PrevPodCastButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PrevPodCastButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrevPodCastButton.ImageIndex = 0
        ' PrevPodCastButton spans x 2 to 75 and NextPodCastButton spans 152 to 225. Both sit on
        ' row y 58, 2 pixels below PlayPodCastButton at y 56.
        Me.PrevPodCastButton.Location = New System.Drawing.Point(2, 58)
        ' Margin is honoured only by layout containers such as FlowLayoutPanel and by designer
        ' snap lines. At an absolute Location, zero margin does not change placement.
        Me.PrevPodCastButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrevPodCastButton.Name = "PrevPodCastButton"
        Me.PrevPodCastButton.Size = New System.Drawing.Size(73, 21)
        Me.PrevPodCastButton.TabIndex = 166
        Me.PrevPodCastButton.Text = "<< Prev"
        Me.PrevPodCastButton.UseVisualStyleBackColor = False
        '
        'NextPodCastButton
        '
        Me.NextPodCastButton.AutoEllipsis = True
        Me.NextPodCastButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NextPodCastButton.BackColor = System.Drawing.Color.Transparent
        Me.NextPodCastButton.Enabled = False
        Me.NextPodCastButton.FlatAppearance.BorderSize = 0
        Me.NextPodCastButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NextPodCastButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NextPodCastButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NextPodCastButton.ImageIndex = 0
        ' NextPodCastButton copies PrevPodCastButton's settings apart from position, tab order and
        ' caption, so a style change to one usually needs the same change on the other.
        Me.NextPodCastButton.Location = New System.Drawing.Point(152, 58)
        Me.NextPodCastButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NextPodCastButton.Name = "NextPodCastButton"
        Me.NextPodCastButton.Size = New System.Drawing.Size(73, 21)
        Me.NextPodCastButton.TabIndex = 165
        Me.NextPodCastButton.Text = "Next >>"
        Me.NextPodCastButton.UseVisualStyleBackColor = False
        '
        'FeaturedArtistPage
        '
        Me.FeaturedArtistPage.Controls.Add(Me.Label10)
        Me.FeaturedArtistPage.Controls.Add(Me.FeaturedSearchButton)
        Me.FeaturedArtistPage.Controls.Add(Me.FeaturedBuyNowbutton)
        Me.FeaturedArtistPage.Controls.Add(Me.Label6)
        ' SplitContainer3 is added fifth, ahead of every letter control. Wherever they overlap, it
        ' would be drawn in front of them.
        Me.FeaturedArtistPage.Controls.Add(Me.SplitContainer3)
        Me.FeaturedArtistPage.Controls.Add(Me.FLinkNo)
        Me.FeaturedArtistPage.Controls.Add(Me.CurrentFeaturedArtistBlock)
        ' Flinkd is added early, between CurrentFeaturedArtistBlock and PlayFeaturedArtistButton,
        ' while the other letters follow in reverse order from Z down to A.
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkd)
        Me.FeaturedArtistPage.Controls.Add(Me.PlayFeaturedArtistButton)
        Me.FeaturedArtistPage.Controls.Add(Me.FeaturedArtistBlockLabel)
        Me.FeaturedArtistPage.Controls.Add(Me.ChannelName)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkz)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinky)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkx)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkw)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkv)
        Me.FeaturedArtistPage.Controls.Add(Me.cDescriptNameLabel)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinku)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkt)
        Me.FeaturedArtistPage.Controls.Add(Me.ChannelDescription)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinks)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkr)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkq)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkp)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinko)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkn)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkm)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkl)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkk)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkj)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinki)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkh)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkg)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkf)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinke)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkc)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinkb)
        Me.FeaturedArtistPage.Controls.Add(Me.Flinka)
        ' The Prev and Next artist buttons are added last, so they are rearmost.
        ' NextFeaturedArtistButton spans x 150 to 223 at y 50, under letters G to K at y 51, so
        ' those letters would draw over it if made visible.
        Me.FeaturedArtistPage.Controls.Add(Me.PrevFeaturedArtistButton)
        Me.FeaturedArtistPage.Controls.Add(Me.NextFeaturedArtistButton)
        ' FeaturedArtistPage, AdultPage and FavPage share the same Location of 4,22 and Size of
        ' 467 by 514. Every coordinate inside them is measured against that 467 by 514 area.
        Me.FeaturedArtistPage.Location = New System.Drawing.Point(4, 22)
        Me.FeaturedArtistPage.Name = "FeaturedArtistPage"
        Me.FeaturedArtistPage.Size = New System.Drawing.Size(467, 514)
        ' The position of a page in the tab strip comes from the order of the TabPages collection,
        ' not from this TabIndex.
        Me.FeaturedArtistPage.TabIndex = 8
        ' Tag holds a plain identifying string. Any code that finds a page by comparing Tag must
        ' use exactly "featuredartists", "adultvideo" or "fav".
        Me.FeaturedArtistPage.Tag = "featuredartists"
        ' Text is the caption shown on the page's tab.
        Me.FeaturedArtistPage.Text = "Featured"
        Me.FeaturedArtistPage.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        ' Label10 spans x 8 to 49 on its AutoSize width of 41, so it ends 6 pixels before the
        ' ChannelName box at x 55.
        Me.Label10.Location = New System.Drawing.Point(8, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 13)
        Me.Label10.TabIndex = 169
        Me.Label10.Text = "Name :"
        '
        'FeaturedSearchButton
        '
        Me.FeaturedSearchButton.BackColor = System.Drawing.Color.WhiteSmoke
        ' The Find button runs from y 29 to y 50, ending where the navigation row at y 49 to 51
        ' begins.
        Me.FeaturedSearchButton.Location = New System.Drawing.Point(111, 29)
        Me.FeaturedSearchButton.Name = "FeaturedSearchButton"
        Me.FeaturedSearchButton.Size = New System.Drawing.Size(90, 21)
        Me.FeaturedSearchButton.TabIndex = 168
        Me.FeaturedSearchButton.Text = "Find"
        Me.FeaturedSearchButton.UseVisualStyleBackColor = False
        '
        'FeaturedBuyNowbutton
        '
        Me.FeaturedBuyNowbutton.AutoSize = True
        Me.FeaturedBuyNowbutton.BackColor = System.Drawing.Color.Transparent
        Me.FeaturedBuyNowbutton.FlatAppearance.BorderSize = 0
        Me.FeaturedBuyNowbutton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.FeaturedBuyNowbutton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.FeaturedBuyNowbutton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FeaturedBuyNowbutton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FeaturedBuyNowbutton.ImageIndex = 0
        ' Buy Now spans x 309 to 385 and Play spans 387 to 463, a 2-pixel gap. Because both are
        ' AutoSize, a wider caption on Buy Now grows it into the Play button.
        Me.FeaturedBuyNowbutton.Location = New System.Drawing.Point(309, 49)
        Me.FeaturedBuyNowbutton.Name = "FeaturedBuyNowbutton"
        Me.FeaturedBuyNowbutton.Size = New System.Drawing.Size(76, 24)
        Me.FeaturedBuyNowbutton.TabIndex = 158
        Me.FeaturedBuyNowbutton.Text = "Buy Now"
        Me.FeaturedBuyNowbutton.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        ' Label6 is bold 9-point, slightly larger than the 8.25-point text around it.
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 15)
        Me.Label6.TabIndex = 157
        Me.Label6.Text = "Artist ->"
        ' The hidden label covers x 3 to 59 at y 50, the same area as PrevFeaturedArtistButton at
        ' x 0 to 73. Label6 was added earlier, so it would draw over that button if shown.
        Me.Label6.Visible = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 79)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.FeaturedArtistView)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.FeaturedSongView)
        ' AxInet3 and AxInet4 are added to Panel2 after FeaturedSongView, so they lie behind it in
        ' z-order. The Fill-docked song list covers them.
        Me.SplitContainer3.Panel2.Controls.Add(Me.AxInet3)
        Me.SplitContainer3.Panel2.Controls.Add(Me.AxInet4)
        Me.SplitContainer3.Size = New System.Drawing.Size(467, 406)
        ' SplitterDistance is Panel1's width. With the default 4-pixel splitter, Panel2 gets 467 −
        ' 221 − 4 = 242 pixels, which matches the 221 and 242 widths given to the two list views.
        Me.SplitContainer3.SplitterDistance = 221
        Me.SplitContainer3.TabIndex = 155
        '
        'FeaturedArtistView
        '
        Me.FeaturedArtistView.Activation = System.Windows.Forms.ItemActivation.OneClick
        ' The light steel blue background is the only colour difference between the artist list
        ' and the song list beside it.
        Me.FeaturedArtistView.BackColor = System.Drawing.Color.LightSteelBlue
        Me.FeaturedArtistView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader21})
        Me.FeaturedArtistView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeaturedArtistView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FeaturedArtistView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FeaturedArtistView.FullRowSelect = True
        Me.FeaturedArtistView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.FeaturedArtistView.HideSelection = False
        Me.FeaturedArtistView.Location = New System.Drawing.Point(0, 0)
        ' MultiSelect False means SelectedItems never holds more than one artist. Selecting a new
        ' row clears the previous one.
        Me.FeaturedArtistView.MultiSelect = False
        Me.FeaturedArtistView.Name = "FeaturedArtistView"
        Me.FeaturedArtistView.Size = New System.Drawing.Size(221, 406)
        Me.FeaturedArtistView.TabIndex = 0
        Me.FeaturedArtistView.UseCompatibleStateImageBehavior = False
        Me.FeaturedArtistView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Artist"
        ' The 199-pixel column leaves 22 pixels of the 221-pixel artist list unused.
        Me.ColumnHeader21.Width = 199
        '
        'FeaturedSongView
        '
        Me.FeaturedSongView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader22})
        Me.FeaturedSongView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FeaturedSongView.FullRowSelect = True
        Me.FeaturedSongView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.FeaturedSongView.HideSelection = False
        ' The song list draws item images from the same ChannelList as the podcast and favourites
        ' lists, so image indices mean the same picture in each of them.
        Me.FeaturedSongView.LargeImageList = Me.ChannelList
        Me.FeaturedSongView.Location = New System.Drawing.Point(0, 0)
        Me.FeaturedSongView.Name = "FeaturedSongView"
        Me.FeaturedSongView.Size = New System.Drawing.Size(242, 406)
        Me.FeaturedSongView.SmallImageList = Me.ChannelList
        Me.FeaturedSongView.TabIndex = 1
        Me.FeaturedSongView.UseCompatibleStateImageBehavior = False
        Me.FeaturedSongView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Song"
        ' The 215-pixel column sits 27 pixels inside the 242-pixel song list.
        Me.ColumnHeader22.Width = 215
        '
        'AxInet3
        '
        Me.AxInet3.Enabled = True
        ' AxInet3 at 169,280 and AxInet4 at 113,311 are placed in Panel2 coordinates, within its
        ' 242 by 406 area.
        Me.AxInet3.Location = New System.Drawing.Point(169, 280)
        Me.AxInet3.Name = "AxInet3"
        ' The resource key must match the Name "AxInet3" set just above.
        Me.AxInet3.OcxState = CType(resources.GetObject("AxInet3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet3.Size = New System.Drawing.Size(38, 38)
        Me.AxInet3.TabIndex = 119
        '
        'AxInet4
        '
        Me.AxInet4.Enabled = True
        Me.AxInet4.Location = New System.Drawing.Point(113, 311)
        Me.AxInet4.Name = "AxInet4"
        ' The resource key must match the Name "AxInet4" set just above.
        Me.AxInet4.OcxState = CType(resources.GetObject("AxInet4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet4.Size = New System.Drawing.Size(38, 38)
        Me.AxInet4.TabIndex = 118
        '
        'FLinkNo
        '
        Me.FLinkNo.AutoSize = True
        ' Bold and Italic are combined with Or, and CType turns the resulting integer back into a
        ' FontStyle for the Font constructor.
        Me.FLinkNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FLinkNo.Location = New System.Drawing.Point(65, 51)
        Me.FLinkNo.Name = "FLinkNo"
        Me.FLinkNo.Size = New System.Drawing.Size(15, 13)
        Me.FLinkNo.TabIndex = 154
        ' TabStop True lets Tab reach the control only while it is visible and enabled. Hidden
        ' controls are skipped by keyboard navigation.
        Me.FLinkNo.TabStop = True
        Me.FLinkNo.Text = "#"
        ' Every letter control and the "#" control on this page starts hidden.
        Me.FLinkNo.Visible = False
        '
        'CurrentFeaturedArtistBlock
        '
        Me.CurrentFeaturedArtistBlock.Location = New System.Drawing.Point(75, 51)
        Me.CurrentFeaturedArtistBlock.Name = "CurrentFeaturedArtistBlock"
        Me.CurrentFeaturedArtistBlock.Size = New System.Drawing.Size(36, 20)
        Me.CurrentFeaturedArtistBlock.TabIndex = 153
        '
        'Flinkd
        '
        Me.Flinkd.AutoSize = True
        Me.Flinkd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkd.Location = New System.Drawing.Point(119, 51)
        Me.Flinkd.Name = "Flinkd"
        Me.Flinkd.Size = New System.Drawing.Size(16, 13)
        ' TabIndex 152 puts D after Z (149) in Tab order, even though it sits between C and E on
        ' screen.
        Me.Flinkd.TabIndex = 152
        Me.Flinkd.TabStop = True
        Me.Flinkd.Text = "D"
        Me.Flinkd.Visible = False
        '
        'PlayFeaturedArtistButton
        '
        Me.PlayFeaturedArtistButton.AutoSize = True
        Me.PlayFeaturedArtistButton.BackColor = System.Drawing.Color.Transparent
        Me.PlayFeaturedArtistButton.FlatAppearance.BorderSize = 0
        Me.PlayFeaturedArtistButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PlayFeaturedArtistButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PlayFeaturedArtistButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayFeaturedArtistButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PlayFeaturedArtistButton.ImageIndex = 0
        Me.PlayFeaturedArtistButton.Location = New System.Drawing.Point(387, 49)
        Me.PlayFeaturedArtistButton.Name = "PlayFeaturedArtistButton"
        Me.PlayFeaturedArtistButton.Size = New System.Drawing.Size(76, 24)
        Me.PlayFeaturedArtistButton.TabIndex = 122
        Me.PlayFeaturedArtistButton.Text = "&Play"
        Me.PlayFeaturedArtistButton.UseVisualStyleBackColor = False
        '
        'FeaturedArtistBlockLabel
        '
        Me.FeaturedArtistBlockLabel.AutoSize = True
        Me.FeaturedArtistBlockLabel.Location = New System.Drawing.Point(111, 55)
        Me.FeaturedArtistBlockLabel.Name = "FeaturedArtistBlockLabel"
        Me.FeaturedArtistBlockLabel.Size = New System.Drawing.Size(24, 13)
        Me.FeaturedArtistBlockLabel.TabIndex = 151
        ' The leading space in " / 1" separates the total from the block field. As an AutoSize
        ' label, its width follows whatever text is set later.
        Me.FeaturedArtistBlockLabel.Text = " / 1"
        '
        'ChannelName
        '
        Me.ChannelName.Location = New System.Drawing.Point(55, 3)
        Me.ChannelName.Name = "ChannelName"
        Me.ChannelName.Size = New System.Drawing.Size(128, 20)
        Me.ChannelName.TabIndex = 74
        '
        'Flinkz
        '
        Me.Flinkz.AutoSize = True
        ' Z is the last letter in the row. It ends at x 445 on its 15-pixel width, inside the
        ' 467-pixel page.
        Me.Flinkz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkz.Location = New System.Drawing.Point(430, 51)
        Me.Flinkz.Name = "Flinkz"
        Me.Flinkz.Size = New System.Drawing.Size(15, 13)
        Me.Flinkz.TabIndex = 149
        Me.Flinkz.TabStop = True
        Me.Flinkz.Text = "Z"
        Me.Flinkz.Visible = False
        '
        'Flinky
        '
        Me.Flinky.AutoSize = True
        Me.Flinky.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinky.Location = New System.Drawing.Point(416, 51)
        Me.Flinky.Name = "Flinky"
        Me.Flinky.Size = New System.Drawing.Size(15, 13)
        Me.Flinky.TabIndex = 146
        Me.Flinky.TabStop = True
        Me.Flinky.Text = "Y"
        Me.Flinky.Visible = False
        '
        'Flinkx
        '
        Me.Flinkx.AutoSize = True
        Me.Flinkx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkx.Location = New System.Drawing.Point(402, 51)
        Me.Flinkx.Name = "Flinkx"
        Me.Flinkx.Size = New System.Drawing.Size(15, 13)
        Me.Flinkx.TabIndex = 145
        Me.Flinkx.TabStop = True
        Me.Flinkx.Text = "X"
        Me.Flinkx.Visible = False
        '
        'Flinkw
        '
        Me.Flinkw.AutoSize = True
        Me.Flinkw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Each letter starts one pixel before the previous letter's right edge: x of next = x +
        ' width − 1. For example, W at 384 with width 19 puts X at 402, and X at 402 with width 15
        ' puts Y at 416.
        Me.Flinkw.Location = New System.Drawing.Point(384, 51)
        Me.Flinkw.Name = "Flinkw"
        Me.Flinkw.Size = New System.Drawing.Size(19, 13)
        Me.Flinkw.TabIndex = 144
        Me.Flinkw.TabStop = True
        Me.Flinkw.Text = "W"
        Me.Flinkw.Visible = False
        '
        'Flinkv
        '
        Me.Flinkv.AutoSize = True
        Me.Flinkv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkv.Location = New System.Drawing.Point(370, 51)
        Me.Flinkv.Name = "Flinkv"
        Me.Flinkv.Size = New System.Drawing.Size(15, 13)
        Me.Flinkv.TabIndex = 143
        Me.Flinkv.TabStop = True
        Me.Flinkv.Text = "V"
        Me.Flinkv.Visible = False
        '
        'cDescriptNameLabel
        '
        Me.cDescriptNameLabel.AutoSize = True
        Me.cDescriptNameLabel.ForeColor = System.Drawing.SystemColors.ControlText
        ' The "Desc. :" label spans x 189 to 230 and sits just left of ChannelDescription at x
        ' 236.
        Me.cDescriptNameLabel.Location = New System.Drawing.Point(189, 6)
        Me.cDescriptNameLabel.Name = "cDescriptNameLabel"
        Me.cDescriptNameLabel.Size = New System.Drawing.Size(41, 13)
        Me.cDescriptNameLabel.TabIndex = 75
        Me.cDescriptNameLabel.Text = "Desc. :"
        '
        'Flinku
        '
        Me.Flinku.AutoSize = True
        Me.Flinku.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinku.Location = New System.Drawing.Point(355, 51)
        Me.Flinku.Name = "Flinku"
        Me.Flinku.Size = New System.Drawing.Size(16, 13)
        Me.Flinku.TabIndex = 142
        Me.Flinku.TabStop = True
        Me.Flinku.Text = "U"
        Me.Flinku.Visible = False
        '
        'Flinkt
        '
        Me.Flinkt.AutoSize = True
        Me.Flinkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkt.Location = New System.Drawing.Point(341, 51)
        Me.Flinkt.Name = "Flinkt"
        Me.Flinkt.Size = New System.Drawing.Size(15, 13)
        Me.Flinkt.TabIndex = 141
        Me.Flinkt.TabStop = True
        Me.Flinkt.Text = "T"
        Me.Flinkt.Visible = False
        '
        'ChannelDescription
        '
        Me.ChannelDescription.Location = New System.Drawing.Point(236, 3)
        Me.ChannelDescription.Name = "ChannelDescription"
        Me.ChannelDescription.Size = New System.Drawing.Size(166, 20)
        Me.ChannelDescription.TabIndex = 76
        '
        'Flinks
        '
        Me.Flinks.AutoSize = True
        Me.Flinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinks.Location = New System.Drawing.Point(327, 51)
        Me.Flinks.Name = "Flinks"
        Me.Flinks.Size = New System.Drawing.Size(15, 13)
        Me.Flinks.TabIndex = 140
        Me.Flinks.TabStop = True
        Me.Flinks.Text = "S"
        Me.Flinks.Visible = False
        '
        'Flinkr
        '
        Me.Flinkr.AutoSize = True
        Me.Flinkr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkr.Location = New System.Drawing.Point(312, 51)
        Me.Flinkr.Name = "Flinkr"
        Me.Flinkr.Size = New System.Drawing.Size(16, 13)
        Me.Flinkr.TabIndex = 139
        Me.Flinkr.TabStop = True
        Me.Flinkr.Text = "R"
        Me.Flinkr.Visible = False
        '
        'Flinkq
        '
        Me.Flinkq.AutoSize = True
        Me.Flinkq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkq.Location = New System.Drawing.Point(297, 51)
        Me.Flinkq.Name = "Flinkq"
        Me.Flinkq.Size = New System.Drawing.Size(16, 13)
        Me.Flinkq.TabIndex = 138
        Me.Flinkq.TabStop = True
        Me.Flinkq.Text = "Q"
        Me.Flinkq.Visible = False
        '
        'Flinkp
        '
        Me.Flinkp.AutoSize = True
        Me.Flinkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkp.Location = New System.Drawing.Point(283, 51)
        Me.Flinkp.Name = "Flinkp"
        Me.Flinkp.Size = New System.Drawing.Size(15, 13)
        Me.Flinkp.TabIndex = 137
        Me.Flinkp.TabStop = True
        Me.Flinkp.Text = "P"
        Me.Flinkp.Visible = False
        '
        'Flinko
        '
        Me.Flinko.AutoSize = True
        Me.Flinko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinko.Location = New System.Drawing.Point(268, 51)
        Me.Flinko.Name = "Flinko"
        Me.Flinko.Size = New System.Drawing.Size(16, 13)
        Me.Flinko.TabIndex = 136
        Me.Flinko.TabStop = True
        Me.Flinko.Text = "O"
        Me.Flinko.Visible = False
        '
        'Flinkn
        '
        Me.Flinkn.AutoSize = True
        Me.Flinkn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkn.Location = New System.Drawing.Point(253, 51)
        Me.Flinkn.Name = "Flinkn"
        Me.Flinkn.Size = New System.Drawing.Size(16, 13)
        Me.Flinkn.TabIndex = 135
        Me.Flinkn.TabStop = True
        Me.Flinkn.Text = "N"
        Me.Flinkn.Visible = False
        '
        'Flinkm
        '
        Me.Flinkm.AutoSize = True
        Me.Flinkm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' M is the widest letter after W, at 17 pixels, which places N at 237 + 17 − 1 = 253.
        Me.Flinkm.Location = New System.Drawing.Point(237, 51)
        Me.Flinkm.Name = "Flinkm"
        Me.Flinkm.Size = New System.Drawing.Size(17, 13)
        Me.Flinkm.TabIndex = 134
        Me.Flinkm.TabStop = True
        Me.Flinkm.Text = "M"
        Me.Flinkm.Visible = False
        '
        'Flinkl
        '
        Me.Flinkl.AutoSize = True
        Me.Flinkl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkl.Location = New System.Drawing.Point(224, 51)
        Me.Flinkl.Name = "Flinkl"
        Me.Flinkl.Size = New System.Drawing.Size(14, 13)
        Me.Flinkl.TabIndex = 133
        Me.Flinkl.TabStop = True
        Me.Flinkl.Text = "L"
        Me.Flinkl.Visible = False
        '
        'Flinkk
        '
        Me.Flinkk.AutoSize = True
        Me.Flinkk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkk.Location = New System.Drawing.Point(210, 51)
        Me.Flinkk.Name = "Flinkk"
        Me.Flinkk.Size = New System.Drawing.Size(15, 13)
        Me.Flinkk.TabIndex = 132
        Me.Flinkk.TabStop = True
        Me.Flinkk.Text = "K"
        Me.Flinkk.Visible = False
        '
        'Flinkj
        '
        Me.Flinkj.AutoSize = True
        Me.Flinkj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkj.Location = New System.Drawing.Point(198, 51)
        Me.Flinkj.Name = "Flinkj"
        Me.Flinkj.Size = New System.Drawing.Size(13, 13)
        Me.Flinkj.TabIndex = 131
        Me.Flinkj.TabStop = True
        Me.Flinkj.Text = "J"
        Me.Flinkj.Visible = False
        '
        'Flinki
        '
        Me.Flinki.AutoSize = True
        Me.Flinki.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinki.Location = New System.Drawing.Point(188, 51)
        Me.Flinki.Name = "Flinki"
        Me.Flinki.Size = New System.Drawing.Size(11, 13)
        Me.Flinki.TabIndex = 130
        Me.Flinki.TabStop = True
        Me.Flinki.Text = "I"
        Me.Flinki.Visible = False
        '
        'Flinkh
        '
        Me.Flinkh.AutoSize = True
        Me.Flinkh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkh.Location = New System.Drawing.Point(173, 51)
        Me.Flinkh.Name = "Flinkh"
        Me.Flinkh.Size = New System.Drawing.Size(16, 13)
        Me.Flinkh.TabIndex = 129
        Me.Flinkh.TabStop = True
        Me.Flinkh.Text = "H"
        Me.Flinkh.Visible = False
        '
        'Flinkg
        '
        Me.Flinkg.AutoSize = True
        Me.Flinkg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkg.Location = New System.Drawing.Point(158, 51)
        Me.Flinkg.Name = "Flinkg"
        Me.Flinkg.Size = New System.Drawing.Size(16, 13)
        Me.Flinkg.TabIndex = 128
        Me.Flinkg.TabStop = True
        Me.Flinkg.Text = "G"
        Me.Flinkg.Visible = False
        '
        'Flinkf
        '
        Me.Flinkf.AutoSize = True
        Me.Flinkf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkf.Location = New System.Drawing.Point(145, 51)
        Me.Flinkf.Name = "Flinkf"
        Me.Flinkf.Size = New System.Drawing.Size(14, 13)
        Me.Flinkf.TabIndex = 127
        Me.Flinkf.TabStop = True
        Me.Flinkf.Text = "F"
        Me.Flinkf.Visible = False
        '
        'Flinke
        '
        Me.Flinke.AutoSize = True
        Me.Flinke.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinke.Location = New System.Drawing.Point(131, 51)
        Me.Flinke.Name = "Flinke"
        Me.Flinke.Size = New System.Drawing.Size(15, 13)
        Me.Flinke.TabIndex = 126
        Me.Flinke.TabStop = True
        Me.Flinke.Text = "E"
        Me.Flinke.Visible = False
        '
        'Flinkc
        '
        Me.Flinkc.AutoSize = True
        Me.Flinkc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkc.Location = New System.Drawing.Point(106, 51)
        Me.Flinkc.Name = "Flinkc"
        Me.Flinkc.Size = New System.Drawing.Size(15, 13)
        Me.Flinkc.TabIndex = 125
        Me.Flinkc.TabStop = True
        Me.Flinkc.Text = "C"
        Me.Flinkc.Visible = False
        '
        'Flinkb
        '
        Me.Flinkb.AutoSize = True
        Me.Flinkb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Flinkb.Location = New System.Drawing.Point(92, 51)
        Me.Flinkb.Name = "Flinkb"
        Me.Flinkb.Size = New System.Drawing.Size(15, 13)
        Me.Flinkb.TabIndex = 124
        Me.Flinkb.TabStop = True
        Me.Flinkb.Text = "B"
        Me.Flinkb.Visible = False
        '
        'Flinka
        '
        Me.Flinka.AutoSize = True
        Me.Flinka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' A begins the chain at x 78. That overlaps the right part of the
        ' CurrentFeaturedArtistBlock field at 75 to 111, which is drawn in front because it was
        ' added earlier.
        Me.Flinka.Location = New System.Drawing.Point(78, 51)
        Me.Flinka.Name = "Flinka"
        Me.Flinka.Size = New System.Drawing.Size(15, 13)
        Me.Flinka.TabIndex = 123
        Me.Flinka.TabStop = True
        Me.Flinka.Text = "A"
        Me.Flinka.Visible = False
        '
        'PrevFeaturedArtistButton
        '
        Me.PrevFeaturedArtistButton.AutoEllipsis = True
        Me.PrevFeaturedArtistButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrevFeaturedArtistButton.BackColor = System.Drawing.Color.Transparent
        ' Both featured-artist navigation buttons start disabled, like the podcast and favourites
        ' navigation buttons.
        Me.PrevFeaturedArtistButton.Enabled = False
        Me.PrevFeaturedArtistButton.FlatAppearance.BorderSize = 0
        Me.PrevFeaturedArtistButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PrevFeaturedArtistButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PrevFeaturedArtistButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrevFeaturedArtistButton.ImageIndex = 0
        Me.PrevFeaturedArtistButton.Location = New System.Drawing.Point(0, 50)
        Me.PrevFeaturedArtistButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrevFeaturedArtistButton.Name = "PrevFeaturedArtistButton"
        Me.PrevFeaturedArtistButton.Size = New System.Drawing.Size(73, 21)
        Me.PrevFeaturedArtistButton.TabIndex = 121
        Me.PrevFeaturedArtistButton.Text = "<< Prev"
        Me.PrevFeaturedArtistButton.UseVisualStyleBackColor = False
        '
        'NextFeaturedArtistButton
        '
        Me.NextFeaturedArtistButton.AutoEllipsis = True
        Me.NextFeaturedArtistButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NextFeaturedArtistButton.BackColor = System.Drawing.Color.Transparent
        Me.NextFeaturedArtistButton.Enabled = False
        Me.NextFeaturedArtistButton.FlatAppearance.BorderSize = 0
        Me.NextFeaturedArtistButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NextFeaturedArtistButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NextFeaturedArtistButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NextFeaturedArtistButton.ImageIndex = 0
        ' NextFeaturedArtistButton at x 150 leaves x 73 to 150 for the block field and its " / 1"
        ' label.
        Me.NextFeaturedArtistButton.Location = New System.Drawing.Point(150, 50)
        Me.NextFeaturedArtistButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NextFeaturedArtistButton.Name = "NextFeaturedArtistButton"
        Me.NextFeaturedArtistButton.Size = New System.Drawing.Size(73, 21)
        Me.NextFeaturedArtistButton.TabIndex = 120
        Me.NextFeaturedArtistButton.Text = "Next >>"
        Me.NextFeaturedArtistButton.UseVisualStyleBackColor = False
        '
        'AdultPage
        '
        Me.AdultPage.Controls.Add(Me.CurrentAdultVideoBlock)
        Me.AdultPage.Controls.Add(Me.AdultVideoBlockLabel)
        Me.AdultPage.Controls.Add(Me.AdultVideoView)
        Me.AdultPage.Controls.Add(Me.PlayAdultVideo)
        Me.AdultPage.Controls.Add(Me.PrevAdultVideoButton)
        Me.AdultPage.Controls.Add(Me.NextAdultVideoButton)
        Me.AdultPage.Location = New System.Drawing.Point(4, 22)
        Me.AdultPage.Name = "AdultPage"
        Me.AdultPage.Size = New System.Drawing.Size(467, 514)
        Me.AdultPage.TabIndex = 4
        ' Tag "adultvideo" is the identifying string for this page.
        Me.AdultPage.Tag = "adultvideo"
        Me.AdultPage.Text = "Adult Video"
        Me.AdultPage.UseVisualStyleBackColor = True
        '
        'CurrentAdultVideoBlock
        '
        Me.CurrentAdultVideoBlock.Location = New System.Drawing.Point(83, 350)
        Me.CurrentAdultVideoBlock.Name = "CurrentAdultVideoBlock"
        Me.CurrentAdultVideoBlock.Size = New System.Drawing.Size(40, 20)
        Me.CurrentAdultVideoBlock.TabIndex = 130
        '
        'AdultVideoBlockLabel
        '
        Me.AdultVideoBlockLabel.AutoSize = True
        Me.AdultVideoBlockLabel.Location = New System.Drawing.Point(120, 354)
        Me.AdultVideoBlockLabel.Name = "AdultVideoBlockLabel"
        Me.AdultVideoBlockLabel.Size = New System.Drawing.Size(24, 13)
        Me.AdultVideoBlockLabel.TabIndex = 129
        Me.AdultVideoBlockLabel.Text = " / 1"
        '
        'AdultVideoView
        '
        Me.AdultVideoView.AutoArrange = False
        Me.AdultVideoView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12})
        ' Dock Top stretches the list across the page width but keeps its 346-pixel height. The
        ' controls below start at y 349 and 350 and stay uncovered.
        Me.AdultVideoView.Dock = System.Windows.Forms.DockStyle.Top
        Me.AdultVideoView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AdultVideoView.FullRowSelect = True
        Me.AdultVideoView.HideSelection = False
        Me.AdultVideoView.Location = New System.Drawing.Point(0, 0)
        Me.AdultVideoView.Name = "AdultVideoView"
        Me.AdultVideoView.Size = New System.Drawing.Size(467, 346)
        Me.AdultVideoView.SmallImageList = Me.ChannelList
        Me.AdultVideoView.TabIndex = 124
        Me.AdultVideoView.UseCompatibleStateImageBehavior = False
        Me.AdultVideoView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Title"
        ' The 446-pixel Title column sits 21 pixels inside the 467-pixel page width.
        Me.ColumnHeader12.Width = 446
        '
        'PlayAdultVideo
        '
        Me.PlayAdultVideo.AutoSize = True
        Me.PlayAdultVideo.BackColor = System.Drawing.Color.Transparent
        Me.PlayAdultVideo.FlatAppearance.BorderSize = 0
        Me.PlayAdultVideo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PlayAdultVideo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        ' FlatStyle Flat makes the FlatAppearance values take effect: a border width of 0 removes
        ' the outline, and the transparent press and hover colours suppress any highlight.
        Me.PlayAdultVideo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PlayAdultVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' White text is drawn over a transparent background, so it shows whatever the page paints
        ' behind it.
        Me.PlayAdultVideo.ForeColor = System.Drawing.Color.White
        Me.PlayAdultVideo.ImageIndex = 0
        Me.PlayAdultVideo.Location = New System.Drawing.Point(389, 349)
        Me.PlayAdultVideo.Name = "PlayAdultVideo"
        Me.PlayAdultVideo.Size = New System.Drawing.Size(76, 24)
        Me.PlayAdultVideo.TabIndex = 128
        Me.PlayAdultVideo.Text = "&Play"
        Me.PlayAdultVideo.UseVisualStyleBackColor = False
        '
        'PrevAdultVideoButton
        '
        Me.PrevAdultVideoButton.AutoEllipsis = True
        Me.PrevAdultVideoButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrevAdultVideoButton.BackColor = System.Drawing.Color.Transparent
        Me.PrevAdultVideoButton.Enabled = False
        Me.PrevAdultVideoButton.FlatAppearance.BorderSize = 0
        Me.PrevAdultVideoButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PrevAdultVideoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PrevAdultVideoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrevAdultVideoButton.ForeColor = System.Drawing.Color.White
        Me.PrevAdultVideoButton.ImageIndex = 0
        Me.PrevAdultVideoButton.Location = New System.Drawing.Point(3, 350)
        Me.PrevAdultVideoButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrevAdultVideoButton.Name = "PrevAdultVideoButton"
        Me.PrevAdultVideoButton.Size = New System.Drawing.Size(73, 21)
        Me.PrevAdultVideoButton.TabIndex = 127
        Me.PrevAdultVideoButton.Text = "<< Prev"
        Me.PrevAdultVideoButton.UseVisualStyleBackColor = False
        '
        'NextAdultVideoButton
        '
        Me.NextAdultVideoButton.AutoEllipsis = True
        Me.NextAdultVideoButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NextAdultVideoButton.BackColor = System.Drawing.Color.Transparent
        Me.NextAdultVideoButton.Enabled = False
        Me.NextAdultVideoButton.FlatAppearance.BorderSize = 0
        Me.NextAdultVideoButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NextAdultVideoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NextAdultVideoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NextAdultVideoButton.ForeColor = System.Drawing.Color.White
        Me.NextAdultVideoButton.ImageIndex = 0
        ' NextAdultVideoButton spans x 168 to 241 on the same row as Prev, which spans x 3 to 76.
        Me.NextAdultVideoButton.Location = New System.Drawing.Point(168, 350)
        Me.NextAdultVideoButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NextAdultVideoButton.Name = "NextAdultVideoButton"
        Me.NextAdultVideoButton.Size = New System.Drawing.Size(73, 21)
        Me.NextAdultVideoButton.TabIndex = 126
        Me.NextAdultVideoButton.Text = "Next >>"
        Me.NextAdultVideoButton.UseVisualStyleBackColor = False
        '
        'FavPage
        '
        Me.FavPage.Controls.Add(Me.FavouritesSearchBox)
        Me.FavPage.Controls.Add(Me.FavouritesSearchButton)
        Me.FavPage.Controls.Add(Me.Label11)
        Me.FavPage.Controls.Add(Me.MyCurrentChannelBlock)
        Me.FavPage.Controls.Add(Me.MyChannelBlockLabel)
        Me.FavPage.Controls.Add(Me.PrevFavouritesButton)
        Me.FavPage.Controls.Add(Me.NextFavouritesbutton)
        Me.FavPage.Controls.Add(Me.SelectButton)
        Me.FavPage.Controls.Add(Me.inetFavs)
        Me.FavPage.Controls.Add(Me.ChannelsByName)
        Me.FavPage.Controls.Add(Me.DeleteChannelButton)
        Me.FavPage.Location = New System.Drawing.Point(4, 22)
        Me.FavPage.Name = "FavPage"
        Me.FavPage.Size = New System.Drawing.Size(467, 514)
        Me.FavPage.TabIndex = 1
        ' Tag "fav" is the identifying string for the favourites page.
        Me.FavPage.Tag = "fav"
        Me.FavPage.Text = "Favourites"
        Me.FavPage.UseVisualStyleBackColor = True
        '
        'FavouritesSearchBox
        '
        Me.FavouritesSearchBox.Location = New System.Drawing.Point(61, 8)
        Me.FavouritesSearchBox.Name = "FavouritesSearchBox"
        Me.FavouritesSearchBox.Size = New System.Drawing.Size(341, 20)
        Me.FavouritesSearchBox.TabIndex = 169
        '
        'FavouritesSearchButton
        '
        Me.FavouritesSearchButton.BackColor = System.Drawing.Color.WhiteSmoke
        ' This Find button is 55 by 19, smaller than the 90 by 21 Find button on the featured
        ' page.
        Me.FavouritesSearchButton.Location = New System.Drawing.Point(406, 9)
        Me.FavouritesSearchButton.Name = "FavouritesSearchButton"
        Me.FavouritesSearchButton.Size = New System.Drawing.Size(55, 19)
        Me.FavouritesSearchButton.TabIndex = 170
        Me.FavouritesSearchButton.Text = "Find"
        Me.FavouritesSearchButton.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        ' Label11 uses fixed Black, unlike Label10's system ControlText, so it does not follow the
        ' system colour scheme.
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(4, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 13)
        Me.Label11.TabIndex = 168
        Me.Label11.Text = "Name :"
        '
        'MyCurrentChannelBlock
        '
        Me.MyCurrentChannelBlock.Location = New System.Drawing.Point(78, 36)
        Me.MyCurrentChannelBlock.Name = "MyCurrentChannelBlock"
        Me.MyCurrentChannelBlock.Size = New System.Drawing.Size(40, 20)
        Me.MyCurrentChannelBlock.TabIndex = 122
        '
        'MyChannelBlockLabel
        '
        Me.MyChannelBlockLabel.AutoSize = True
        Me.MyChannelBlockLabel.Location = New System.Drawing.Point(115, 39)
        Me.MyChannelBlockLabel.Name = "MyChannelBlockLabel"
        Me.MyChannelBlockLabel.Size = New System.Drawing.Size(24, 13)
        Me.MyChannelBlockLabel.TabIndex = 121
        Me.MyChannelBlockLabel.Text = " / 1"
        '
        'PrevFavouritesButton
        '
        Me.PrevFavouritesButton.AutoEllipsis = True
        Me.PrevFavouritesButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrevFavouritesButton.BackColor = System.Drawing.Color.Transparent
        Me.PrevFavouritesButton.Enabled = False
        Me.PrevFavouritesButton.FlatAppearance.BorderSize = 0
        Me.PrevFavouritesButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PrevFavouritesButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PrevFavouritesButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrevFavouritesButton.ImageIndex = 0
        Me.PrevFavouritesButton.Location = New System.Drawing.Point(3, 35)
        Me.PrevFavouritesButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrevFavouritesButton.Name = "PrevFavouritesButton"
        Me.PrevFavouritesButton.Size = New System.Drawing.Size(73, 21)
        Me.PrevFavouritesButton.TabIndex = 120
        Me.PrevFavouritesButton.Text = "<< Prev"
        Me.PrevFavouritesButton.UseVisualStyleBackColor = False
        '
        'NextFavouritesbutton
        '
        Me.NextFavouritesbutton.AutoEllipsis = True
        Me.NextFavouritesbutton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NextFavouritesbutton.BackColor = System.Drawing.Color.Transparent
        Me.NextFavouritesbutton.Enabled = False
        Me.NextFavouritesbutton.FlatAppearance.BorderSize = 0
        Me.NextFavouritesbutton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NextFavouritesbutton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NextFavouritesbutton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.NextFavouritesbutton.ImageIndex = 0
        ' NextFavouritesbutton spans x 163 to 236, after PrevFavouritesButton at x 3 to 76 and the
        ' block field between them.
        Me.NextFavouritesbutton.Location = New System.Drawing.Point(163, 35)
        Me.NextFavouritesbutton.Margin = New System.Windows.Forms.Padding(0)
        Me.NextFavouritesbutton.Name = "NextFavouritesbutton"
        Me.NextFavouritesbutton.Size = New System.Drawing.Size(73, 21)
        Me.NextFavouritesbutton.TabIndex = 119
        Me.NextFavouritesbutton.Text = "Next >>"
        Me.NextFavouritesbutton.UseVisualStyleBackColor = False
        '
        'SelectButton
        '
        Me.SelectButton.AutoSize = True
        Me.SelectButton.BackColor = System.Drawing.Color.Transparent
        Me.SelectButton.FlatAppearance.BorderSize = 0
        Me.SelectButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.SelectButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.SelectButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SelectButton.ImageIndex = 0
        ' SelectButton spans x 306 to 382, captioned "&Play", and DeleteChannelButton follows at
        ' 385 to 461.
        Me.SelectButton.Location = New System.Drawing.Point(306, 35)
        Me.SelectButton.Name = "SelectButton"
        Me.SelectButton.Size = New System.Drawing.Size(76, 24)
        Me.SelectButton.TabIndex = 104
        Me.SelectButton.Text = "&Play"
        Me.SelectButton.UseVisualStyleBackColor = False
        '
        'inetFavs
        '
        Me.inetFavs.Enabled = True
        ' inetFavs at 172,231 lies inside the list's area from y 92 to 514. Because it was added
        ' earlier, it is drawn over the list at that spot.
        Me.inetFavs.Location = New System.Drawing.Point(172, 231)
        Me.inetFavs.Name = "inetFavs"
        Me.inetFavs.OcxState = CType(resources.GetObject("inetFavs.OcxState"), System.Windows.Forms.AxHost.State)
        Me.inetFavs.Size = New System.Drawing.Size(38, 38)
        Me.inetFavs.TabIndex = 121
        '
        'ChannelsByName
        '
        Me.ChannelsByName.AutoArrange = False
        ' The four columns total 106 + 92 + 59 + 190 = 447 pixels, which is 20 less than the
        ' 467-pixel list width.
        Me.ChannelsByName.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader6})
        ' Dock Bottom holds the list against the page's lower edge: 92 + 422 = 514, the page
        ' height. The controls above it occupy y 8 to 59.
        Me.ChannelsByName.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ChannelsByName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChannelsByName.FullRowSelect = True
        Me.ChannelsByName.HideSelection = False
        Me.ChannelsByName.Location = New System.Drawing.Point(0, 92)
        Me.ChannelsByName.Name = "ChannelsByName"
        Me.ChannelsByName.Size = New System.Drawing.Size(467, 422)
        Me.ChannelsByName.SmallImageList = Me.ChannelList
        Me.ChannelsByName.TabIndex = 112
        Me.ChannelsByName.UseCompatibleStateImageBehavior = False
        Me.ChannelsByName.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Channel Name"
        Me.ColumnHeader1.Width = 106
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Style"
        Me.ColumnHeader2.Width = 92
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Location"
        Me.ColumnHeader3.Width = 59
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Description"
        Me.ColumnHeader6.Width = 190
        '
        'DeleteChannelButton
        '
        Me.DeleteChannelButton.AutoEllipsis = True
        Me.DeleteChannelButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.DeleteChannelButton.BackColor = System.Drawing.Color.Transparent
        Me.DeleteChannelButton.FlatAppearance.BorderSize = 0
        Me.DeleteChannelButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.DeleteChannelButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.DeleteChannelButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteChannelButton.ImageIndex = 0
        Me.DeleteChannelButton.Location = New System.Drawing.Point(385, 35)
        Me.DeleteChannelButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DeleteChannelButton.Name = "DeleteChannelButton"
        Me.DeleteChannelButton.Size = New System.Drawing.Size(76, 24)
        Me.DeleteChannelButton.TabIndex = 111
        ' The ampersand makes Alt+D the mnemonic for Delete while the button is visible and
        ' enabled.
        Me.DeleteChannelButton.Text = "&Delete"
        Me.DeleteChannelButton.UseVisualStyleBackColor = False
        '
        'VideoCodePage
        '
        Me.VideoCodePage.Controls.Add(Me.btnVideoCode)
        Me.VideoCodePage.Controls.Add(Me.Label4)
        Me.VideoCodePage.Controls.Add(Me.SplitContainer1)
        Me.VideoCodePage.Controls.Add(Me.vlinkNo)
        Me.VideoCodePage.Controls.Add(Me.CurrentVideoCodeBlock)
        Me.VideoCodePage.Controls.Add(Me.vlinkd)
        Me.VideoCodePage.Controls.Add(Me.PlayVideoCodeButton)
        Me.VideoCodePage.Controls.Add(Me.AllVideos)
        Me.VideoCodePage.Controls.Add(Me.VideoCodeBlockLabel)
        ' The vlink letter controls are added from Z downwards, in reverse alphabetical order, so
        ' in any overlap the later letter of the alphabet draws in front.
        Me.VideoCodePage.Controls.Add(Me.vlinkz)
        Me.VideoCodePage.Controls.Add(Me.vlinky)
        Me.VideoCodePage.Controls.Add(Me.vlinkx)
        Me.VideoCodePage.Controls.Add(Me.vlinkw)
        Me.VideoCodePage.Controls.Add(Me.vlinkv)
        Me.VideoCodePage.Controls.Add(Me.vlinku)
        Me.VideoCodePage.Controls.Add(Me.vlinkt)
        Me.VideoCodePage.Controls.Add(Me.vlinks)
        Me.VideoCodePage.Controls.Add(Me.vlinkr)
        Me.VideoCodePage.Controls.Add(Me.vlinkq)
        Me.VideoCodePage.Controls.Add(Me.vlinkp)
        Me.VideoCodePage.Controls.Add(Me.vlinko)
        Me.VideoCodePage.Controls.Add(Me.vlinkn)
        Me.VideoCodePage.Controls.Add(Me.vlinkm)
        Me.VideoCodePage.Controls.Add(Me.vlinkl)
        Me.VideoCodePage.Controls.Add(Me.vlinkk)
        Me.VideoCodePage.Controls.Add(Me.vlinkj)
        Me.VideoCodePage.Controls.Add(Me.vlinki)
        ' vlinkh is the last control added to VideoCodePage in this method.
        Me.VideoCodePage.Controls.Add(Me.vlinkh)
    End Sub

End Class
