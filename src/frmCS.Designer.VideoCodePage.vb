Partial Class frmCS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeVideoCodePage()
        ' Builds the "Music" tab page and sets up a large group of related controls. These include
        ' an A-Z strip of link labels beside an "Artist ->" caption, artist and song lists side by
        ' side in a split container, Prev/Next paging buttons around a page box, and Get Code and
        ' Preview buttons. It also configures a black panel of media-type, category, style,
        ' language and country drop-downs with action labels, a keyword row, three per-site slider
        ' rows, a scrolling tile panel and two timers. Only properties and fixed items are set; no
        ' list is filled from data. The resources manager supplies ActiveX states and one label
        ' image.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCS))
        ' Adds eight controls to the page: six letter links and the two paging buttons. Controls
        ' added earlier are drawn above those added later wherever they overlap.
        Me.VideoCodePage.Controls.Add(Me.vlinkg)
        Me.VideoCodePage.Controls.Add(Me.vlinkf)
        Me.VideoCodePage.Controls.Add(Me.vlinke)
        Me.VideoCodePage.Controls.Add(Me.vlinkc)
        Me.VideoCodePage.Controls.Add(Me.vlinkb)
        Me.VideoCodePage.Controls.Add(Me.vlinka)
        Me.VideoCodePage.Controls.Add(Me.PrevVideoCodeButton)
        Me.VideoCodePage.Controls.Add(Me.NextVideoCodeButton)
        ' A tab control sets the bounds of its pages itself, so these values only record the
        ' 467x514 area that the page's controls are laid out in. Tag holds the string
        ' "videocodes", which code can compare to identify this page whatever its visible "Music"
        ' caption says.
        Me.VideoCodePage.Location = New System.Drawing.Point(4, 22)
        Me.VideoCodePage.Name = "VideoCodePage"
        Me.VideoCodePage.Size = New System.Drawing.Size(467, 514)
        Me.VideoCodePage.TabIndex = 3
        Me.VideoCodePage.Tag = "videocodes"
        Me.VideoCodePage.Text = "Music"
        Me.VideoCodePage.UseVisualStyleBackColor = True
        '
        'btnVideoCode
        '
        Me.btnVideoCode.AutoSize = True
        ' AutoSize with the default GrowOnly mode lets the button widen for longer text but never
        ' shrink below 76x24. Flat style with a zero border and transparent hover and press colors
        ' draws only the white text, so how the button looks depends on what is painted behind it.
        Me.btnVideoCode.BackColor = System.Drawing.Color.Transparent
        Me.btnVideoCode.FlatAppearance.BorderSize = 0
        Me.btnVideoCode.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnVideoCode.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnVideoCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVideoCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVideoCode.ForeColor = System.Drawing.Color.White
        Me.btnVideoCode.ImageIndex = 0
        ' It spans x 308 to 384, then comes a 6-pixel gap before PlayVideoCodeButton at 390, which
        ' ends at 466, one pixel inside the page's 467 width.
        Me.btnVideoCode.Location = New System.Drawing.Point(308, 348)
        Me.btnVideoCode.Name = "btnVideoCode"
        Me.btnVideoCode.Size = New System.Drawing.Size(76, 24)
        Me.btnVideoCode.TabIndex = 158
        Me.btnVideoCode.Text = "Get Code"
        Me.btnVideoCode.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' The caption ends at x=77 (21 + 56). The "#" link starts at 83 and the letter links run
        ' from A at 96 to Z ending at 463, so the whole strip fits within the page's 467-pixel
        ' width.
        Me.Label4.Location = New System.Drawing.Point(21, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 15)
        Me.Label4.TabIndex = 157
        Me.Label4.Text = "Artist ->"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(2, 23)
        ' At 464 wide with a SplitterDistance of 220, Panel1 is 220 pixels and Panel2 gets 464 -
        ' 220 - 4 (the default splitter width) = 240. Those are the widths given to the artist and
        ' song lists below, so changing the container width or the distance changes both lists.
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.VideoCodeArtistView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.VideoCodeSongView)
        ' VideoCodeSongView was added first, so it lies above the two ActiveX controls added after
        ' it. Because it is docked to fill Panel2, it covers them.
        Me.SplitContainer1.Panel2.Controls.Add(Me.InetVideoCodeArtists)
        Me.SplitContainer1.Panel2.Controls.Add(Me.inetChannelTypes)
        Me.SplitContainer1.Size = New System.Drawing.Size(464, 323)
        Me.SplitContainer1.SplitterDistance = 220
        Me.SplitContainer1.TabIndex = 155
        '
        'VideoCodeArtistView
        '
        Me.VideoCodeArtistView.Activation = System.Windows.Forms.ItemActivation.OneClick
        ' OneClick activation raises ItemActivate on a single click and shows a hand cursor over
        ' items. MultiSelect False keeps at most one artist selected. HideSelection False keeps
        ' that row highlighted after focus moves elsewhere, for example to the song list.
        Me.VideoCodeArtistView.BackColor = System.Drawing.Color.Cornsilk
        Me.VideoCodeArtistView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13})
        Me.VideoCodeArtistView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VideoCodeArtistView.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoCodeArtistView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.VideoCodeArtistView.FullRowSelect = True
        Me.VideoCodeArtistView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.VideoCodeArtistView.HideSelection = False
        Me.VideoCodeArtistView.Location = New System.Drawing.Point(0, 0)
        Me.VideoCodeArtistView.MultiSelect = False
        Me.VideoCodeArtistView.Name = "VideoCodeArtistView"
        Me.VideoCodeArtistView.Size = New System.Drawing.Size(220, 323)
        Me.VideoCodeArtistView.TabIndex = 0
        Me.VideoCodeArtistView.UseCompatibleStateImageBehavior = False
        Me.VideoCodeArtistView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Artist"
        ' With the header hidden, the "Artist" title is never shown. The column is 21 pixels
        ' narrower than the 220-pixel list, which leaves room for the border and a vertical scroll
        ' bar.
        Me.ColumnHeader13.Width = 199
        '
        'VideoCodeSongView
        '
        Me.VideoCodeSongView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14})
        ' Both image lists are ChannelList, so each song row can carry a channel icon in any view.
        ' MultiSelect is left at its default, so unlike the artist list several songs can be
        ' selected at once.
        Me.VideoCodeSongView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.VideoCodeSongView.FullRowSelect = True
        Me.VideoCodeSongView.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.VideoCodeSongView.HideSelection = False
        Me.VideoCodeSongView.LargeImageList = Me.ChannelList
        Me.VideoCodeSongView.Location = New System.Drawing.Point(0, 0)
        Me.VideoCodeSongView.Name = "VideoCodeSongView"
        Me.VideoCodeSongView.Size = New System.Drawing.Size(240, 323)
        Me.VideoCodeSongView.SmallImageList = Me.ChannelList
        Me.VideoCodeSongView.TabIndex = 1
        Me.VideoCodeSongView.UseCompatibleStateImageBehavior = False
        Me.VideoCodeSongView.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Song"
        ' The column uses 215 of the list's 240 pixels, leaving 25 for the border and a scroll
        ' bar.
        Me.ColumnHeader14.Width = 215
        '
        'InetVideoCodeArtists
        '
        Me.InetVideoCodeArtists.Enabled = True
        Me.InetVideoCodeArtists.Location = New System.Drawing.Point(169, 280)
        Me.InetVideoCodeArtists.Name = "InetVideoCodeArtists"
        ' Restores this ActiveX control's saved properties from the form resources. They take
        ' effect when EndInit is called on it after setup.
        Me.InetVideoCodeArtists.OcxState = CType(resources.GetObject("InetVideoCodeArtists.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetVideoCodeArtists.Size = New System.Drawing.Size(38, 38)
        Me.InetVideoCodeArtists.TabIndex = 119
        '
        'inetChannelTypes
        '
        Me.inetChannelTypes.Enabled = True
        ' At y=311 and 38 high, this control extends to y=349, past the 323-pixel height of its
        ' panel, and the part below 323 is clipped.
        Me.inetChannelTypes.Location = New System.Drawing.Point(113, 311)
        Me.inetChannelTypes.Name = "inetChannelTypes"
        Me.inetChannelTypes.OcxState = CType(resources.GetObject("inetChannelTypes.OcxState"), System.Windows.Forms.AxHost.State)
        Me.inetChannelTypes.Size = New System.Drawing.Size(38, 38)
        Me.inetChannelTypes.TabIndex = 118
        '
        'vlinkNo
        '
        Me.vlinkNo.AutoSize = True
        Me.vlinkNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' The "#" link is bold italic, while the letter links are bold only, which sets it apart
        ' visually. Or combines the two styles into one FontStyle value, and TabStop lets the Tab
        ' key reach the link.
        Me.vlinkNo.Location = New System.Drawing.Point(83, 5)
        Me.vlinkNo.Name = "vlinkNo"
        Me.vlinkNo.Size = New System.Drawing.Size(15, 13)
        Me.vlinkNo.TabIndex = 154
        Me.vlinkNo.TabStop = True
        Me.vlinkNo.Text = "#"
        '
        'CurrentVideoCodeBlock
        '
        Me.CurrentVideoCodeBlock.Location = New System.Drawing.Point(77, 351)
        ' The box ends at x=113 (77 + 36), exactly where VideoCodeBlockLabel's " / 1" begins, so
        ' the two read as one piece. PrevVideoCodeButton (x 2 to 75) and NextVideoCodeButton (x
        ' 152 to 225) sit on either side.
        Me.CurrentVideoCodeBlock.Name = "CurrentVideoCodeBlock"
        Me.CurrentVideoCodeBlock.Size = New System.Drawing.Size(36, 20)
        Me.CurrentVideoCodeBlock.TabIndex = 153
        '
        'vlinkd
        '
        Me.vlinkd.AutoSize = True
        Me.vlinkd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkd.Location = New System.Drawing.Point(137, 5)
        Me.vlinkd.Name = "vlinkd"
        Me.vlinkd.Size = New System.Drawing.Size(16, 13)
        ' Tab order follows TabIndex within a container. The letters run from 123 (A) to 149 (Z),
        ' D has 152 and "#" has 154, so when all share a container, Tab visits A, B, C, E to Z,
        ' then D, then "#".
        Me.vlinkd.TabIndex = 152
        Me.vlinkd.TabStop = True
        Me.vlinkd.Text = "D"
        '
        'PlayVideoCodeButton
        '
        Me.PlayVideoCodeButton.AutoSize = True
        ' This button uses the same flat, transparent, white-text style as btnVideoCode beside it.
        ' The "&" in its text makes P the access key (Alt+P) and is not drawn.
        Me.PlayVideoCodeButton.BackColor = System.Drawing.Color.Transparent
        Me.PlayVideoCodeButton.FlatAppearance.BorderSize = 0
        Me.PlayVideoCodeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PlayVideoCodeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PlayVideoCodeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PlayVideoCodeButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayVideoCodeButton.ForeColor = System.Drawing.Color.White
        Me.PlayVideoCodeButton.ImageIndex = 0
        Me.PlayVideoCodeButton.Location = New System.Drawing.Point(390, 348)
        Me.PlayVideoCodeButton.Name = "PlayVideoCodeButton"
        Me.PlayVideoCodeButton.Size = New System.Drawing.Size(76, 24)
        Me.PlayVideoCodeButton.TabIndex = 122
        Me.PlayVideoCodeButton.Text = "&Preview"
        Me.PlayVideoCodeButton.UseVisualStyleBackColor = False
        '
        'AllVideos
        '
        Me.AllVideos.AutoArrange = False
        ' The three columns total 199 + 124 + 123 = 446 pixels inside a 338-pixel control, so when
        ' the hidden list is shown in Details view it needs a horizontal scroll bar. Rows can show
        ' ChannelList icons in a small 6.75-point font.
        Me.AllVideos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader10, Me.ColumnHeader11})
        Me.AllVideos.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AllVideos.FullRowSelect = True
        Me.AllVideos.HideSelection = False
        Me.AllVideos.Location = New System.Drawing.Point(53, 77)
        Me.AllVideos.Name = "AllVideos"
        Me.AllVideos.Size = New System.Drawing.Size(338, 239)
        Me.AllVideos.SmallImageList = Me.ChannelList
        Me.AllVideos.TabIndex = 0
        Me.AllVideos.UseCompatibleStateImageBehavior = False
        Me.AllVideos.View = System.Windows.Forms.View.Details
        Me.AllVideos.Visible = False
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Title"
        Me.ColumnHeader7.Width = 199
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Category"
        Me.ColumnHeader10.Width = 124
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Style"
        Me.ColumnHeader11.Width = 123
        '
        'VideoCodeBlockLabel
        '
        Me.VideoCodeBlockLabel.AutoSize = True
        Me.VideoCodeBlockLabel.Location = New System.Drawing.Point(113, 355)
        Me.VideoCodeBlockLabel.Name = "VideoCodeBlockLabel"
        Me.VideoCodeBlockLabel.Size = New System.Drawing.Size(24, 13)
        Me.VideoCodeBlockLabel.TabIndex = 151
        Me.VideoCodeBlockLabel.Text = " / 1"
        '
        'vlinkz
        '
        Me.vlinkz.AutoSize = True
        Me.vlinkz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Letter links are placed by hand: each one's x is roughly its left neighbour's x plus
        ' that neighbour's width, from A at 96 to Z at 448. Changing one letter's font or width
        ' therefore means shifting every link after it.
        Me.vlinkz.Location = New System.Drawing.Point(448, 5)
        Me.vlinkz.Name = "vlinkz"
        Me.vlinkz.Size = New System.Drawing.Size(15, 13)
        Me.vlinkz.TabIndex = 149
        Me.vlinkz.TabStop = True
        Me.vlinkz.Text = "Z"
        '
        'vlinky
        '
        Me.vlinky.AutoSize = True
        Me.vlinky.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinky.Location = New System.Drawing.Point(434, 5)
        Me.vlinky.Name = "vlinky"
        Me.vlinky.Size = New System.Drawing.Size(15, 13)
        Me.vlinky.TabIndex = 146
        Me.vlinky.TabStop = True
        Me.vlinky.Text = "Y"
        '
        'vlinkx
        '
        Me.vlinkx.AutoSize = True
        Me.vlinkx.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkx.Location = New System.Drawing.Point(420, 5)
        Me.vlinkx.Name = "vlinkx"
        Me.vlinkx.Size = New System.Drawing.Size(15, 13)
        Me.vlinkx.TabIndex = 145
        Me.vlinkx.TabStop = True
        Me.vlinkx.Text = "X"
        '
        'vlinkw
        '
        Me.vlinkw.AutoSize = True
        Me.vlinkw.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkw.Location = New System.Drawing.Point(402, 5)
        Me.vlinkw.Name = "vlinkw"
        Me.vlinkw.Size = New System.Drawing.Size(19, 13)
        Me.vlinkw.TabIndex = 144
        Me.vlinkw.TabStop = True
        Me.vlinkw.Text = "W"
        '
        'vlinkv
        '
        Me.vlinkv.AutoSize = True
        Me.vlinkv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkv.Location = New System.Drawing.Point(388, 5)
        Me.vlinkv.Name = "vlinkv"
        Me.vlinkv.Size = New System.Drawing.Size(15, 13)
        Me.vlinkv.TabIndex = 143
        Me.vlinkv.TabStop = True
        Me.vlinkv.Text = "V"
        '
        'vlinku
        '
        Me.vlinku.AutoSize = True
        Me.vlinku.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinku.Location = New System.Drawing.Point(373, 5)
        Me.vlinku.Name = "vlinku"
        Me.vlinku.Size = New System.Drawing.Size(16, 13)
        Me.vlinku.TabIndex = 142
        Me.vlinku.TabStop = True
        Me.vlinku.Text = "U"
        '
        'vlinkt
        '
        Me.vlinkt.AutoSize = True
        Me.vlinkt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkt.Location = New System.Drawing.Point(359, 5)
        Me.vlinkt.Name = "vlinkt"
        Me.vlinkt.Size = New System.Drawing.Size(15, 13)
        Me.vlinkt.TabIndex = 141
        Me.vlinkt.TabStop = True
        Me.vlinkt.Text = "T"
        '
        'vlinks
        '
        Me.vlinks.AutoSize = True
        Me.vlinks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinks.Location = New System.Drawing.Point(345, 5)
        Me.vlinks.Name = "vlinks"
        Me.vlinks.Size = New System.Drawing.Size(15, 13)
        Me.vlinks.TabIndex = 140
        Me.vlinks.TabStop = True
        Me.vlinks.Text = "S"
        '
        'vlinkr
        '
        Me.vlinkr.AutoSize = True
        Me.vlinkr.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkr.Location = New System.Drawing.Point(330, 5)
        Me.vlinkr.Name = "vlinkr"
        Me.vlinkr.Size = New System.Drawing.Size(16, 13)
        Me.vlinkr.TabIndex = 139
        Me.vlinkr.TabStop = True
        Me.vlinkr.Text = "R"
        '
        'vlinkq
        '
        Me.vlinkq.AutoSize = True
        Me.vlinkq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkq.Location = New System.Drawing.Point(315, 5)
        Me.vlinkq.Name = "vlinkq"
        Me.vlinkq.Size = New System.Drawing.Size(16, 13)
        Me.vlinkq.TabIndex = 138
        Me.vlinkq.TabStop = True
        Me.vlinkq.Text = "Q"
        '
        'vlinkp
        '
        Me.vlinkp.AutoSize = True
        Me.vlinkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkp.Location = New System.Drawing.Point(301, 5)
        Me.vlinkp.Name = "vlinkp"
        Me.vlinkp.Size = New System.Drawing.Size(15, 13)
        Me.vlinkp.TabIndex = 137
        Me.vlinkp.TabStop = True
        Me.vlinkp.Text = "P"
        '
        'vlinko
        '
        Me.vlinko.AutoSize = True
        Me.vlinko.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinko.Location = New System.Drawing.Point(286, 5)
        Me.vlinko.Name = "vlinko"
        Me.vlinko.Size = New System.Drawing.Size(16, 13)
        Me.vlinko.TabIndex = 136
        Me.vlinko.TabStop = True
        Me.vlinko.Text = "O"
        '
        'vlinkn
        '
        Me.vlinkn.AutoSize = True
        Me.vlinkn.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkn.Location = New System.Drawing.Point(271, 5)
        Me.vlinkn.Name = "vlinkn"
        Me.vlinkn.Size = New System.Drawing.Size(16, 13)
        Me.vlinkn.TabIndex = 135
        Me.vlinkn.TabStop = True
        Me.vlinkn.Text = "N"
        '
        'vlinkm
        '
        Me.vlinkm.AutoSize = True
        Me.vlinkm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkm.Location = New System.Drawing.Point(255, 5)
        Me.vlinkm.Name = "vlinkm"
        Me.vlinkm.Size = New System.Drawing.Size(17, 13)
        Me.vlinkm.TabIndex = 134
        Me.vlinkm.TabStop = True
        Me.vlinkm.Text = "M"
        '
        'vlinkl
        '
        Me.vlinkl.AutoSize = True
        Me.vlinkl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkl.Location = New System.Drawing.Point(242, 5)
        Me.vlinkl.Name = "vlinkl"
        Me.vlinkl.Size = New System.Drawing.Size(14, 13)
        Me.vlinkl.TabIndex = 133
        Me.vlinkl.TabStop = True
        Me.vlinkl.Text = "L"
        '
        'vlinkk
        '
        Me.vlinkk.AutoSize = True
        Me.vlinkk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkk.Location = New System.Drawing.Point(228, 5)
        Me.vlinkk.Name = "vlinkk"
        Me.vlinkk.Size = New System.Drawing.Size(15, 13)
        Me.vlinkk.TabIndex = 132
        Me.vlinkk.TabStop = True
        Me.vlinkk.Text = "K"
        '
        'vlinkj
        '
        Me.vlinkj.AutoSize = True
        Me.vlinkj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkj.Location = New System.Drawing.Point(216, 5)
        Me.vlinkj.Name = "vlinkj"
        Me.vlinkj.Size = New System.Drawing.Size(13, 13)
        Me.vlinkj.TabIndex = 131
        Me.vlinkj.TabStop = True
        Me.vlinkj.Text = "J"
        '
        'vlinki
        '
        Me.vlinki.AutoSize = True
        Me.vlinki.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinki.Location = New System.Drawing.Point(206, 5)
        Me.vlinki.Name = "vlinki"
        Me.vlinki.Size = New System.Drawing.Size(11, 13)
        Me.vlinki.TabIndex = 130
        Me.vlinki.TabStop = True
        Me.vlinki.Text = "I"
        '
        'vlinkh
        '
        Me.vlinkh.AutoSize = True
        Me.vlinkh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkh.Location = New System.Drawing.Point(191, 5)
        Me.vlinkh.Name = "vlinkh"
        Me.vlinkh.Size = New System.Drawing.Size(16, 13)
        Me.vlinkh.TabIndex = 129
        Me.vlinkh.TabStop = True
        Me.vlinkh.Text = "H"
        '
        'vlinkg
        '
        Me.vlinkg.AutoSize = True
        Me.vlinkg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkg.Location = New System.Drawing.Point(176, 5)
        Me.vlinkg.Name = "vlinkg"
        Me.vlinkg.Size = New System.Drawing.Size(16, 13)
        Me.vlinkg.TabIndex = 128
        Me.vlinkg.TabStop = True
        Me.vlinkg.Text = "G"
        '
        'vlinkf
        '
        Me.vlinkf.AutoSize = True
        Me.vlinkf.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkf.Location = New System.Drawing.Point(163, 5)
        Me.vlinkf.Name = "vlinkf"
        Me.vlinkf.Size = New System.Drawing.Size(14, 13)
        Me.vlinkf.TabIndex = 127
        Me.vlinkf.TabStop = True
        Me.vlinkf.Text = "F"
        '
        'vlinke
        '
        Me.vlinke.AutoSize = True
        Me.vlinke.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinke.Location = New System.Drawing.Point(149, 5)
        Me.vlinke.Name = "vlinke"
        Me.vlinke.Size = New System.Drawing.Size(15, 13)
        Me.vlinke.TabIndex = 126
        Me.vlinke.TabStop = True
        Me.vlinke.Text = "E"
        '
        'vlinkc
        '
        Me.vlinkc.AutoSize = True
        Me.vlinkc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkc.Location = New System.Drawing.Point(124, 5)
        Me.vlinkc.Name = "vlinkc"
        Me.vlinkc.Size = New System.Drawing.Size(15, 13)
        Me.vlinkc.TabIndex = 125
        Me.vlinkc.TabStop = True
        Me.vlinkc.Text = "C"
        '
        'vlinkb
        '
        Me.vlinkb.AutoSize = True
        Me.vlinkb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinkb.Location = New System.Drawing.Point(110, 5)
        Me.vlinkb.Name = "vlinkb"
        Me.vlinkb.Size = New System.Drawing.Size(15, 13)
        Me.vlinkb.TabIndex = 124
        Me.vlinkb.TabStop = True
        Me.vlinkb.Text = "B"
        '
        'vlinka
        '
        Me.vlinka.AutoSize = True
        Me.vlinka.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vlinka.Location = New System.Drawing.Point(96, 5)
        Me.vlinka.Name = "vlinka"
        Me.vlinka.Size = New System.Drawing.Size(15, 13)
        Me.vlinka.TabIndex = 123
        Me.vlinka.TabStop = True
        Me.vlinka.Text = "A"
        '
        'PrevVideoCodeButton
        '
        Me.PrevVideoCodeButton.AutoEllipsis = True
        ' Paging starts disabled on both buttons until code enables them. AutoEllipsis ends text
        ' that does not fit in the 73x21 button with "...", and the transparent press and hover
        ' colors keep the back color steady under the mouse.
        Me.PrevVideoCodeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PrevVideoCodeButton.BackColor = System.Drawing.Color.Transparent
        Me.PrevVideoCodeButton.Enabled = False
        Me.PrevVideoCodeButton.FlatAppearance.BorderSize = 0
        Me.PrevVideoCodeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.PrevVideoCodeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.PrevVideoCodeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PrevVideoCodeButton.ForeColor = System.Drawing.Color.White
        Me.PrevVideoCodeButton.ImageIndex = 0
        Me.PrevVideoCodeButton.Location = New System.Drawing.Point(2, 350)
        Me.PrevVideoCodeButton.Margin = New System.Windows.Forms.Padding(0)
        Me.PrevVideoCodeButton.Name = "PrevVideoCodeButton"
        Me.PrevVideoCodeButton.Size = New System.Drawing.Size(73, 21)
        Me.PrevVideoCodeButton.TabIndex = 121
        Me.PrevVideoCodeButton.Text = "<< Prev"
        Me.PrevVideoCodeButton.UseVisualStyleBackColor = False
        '
        'NextVideoCodeButton
        '
        Me.NextVideoCodeButton.AutoEllipsis = True
        Me.NextVideoCodeButton.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.NextVideoCodeButton.BackColor = System.Drawing.Color.Transparent
        Me.NextVideoCodeButton.Enabled = False
        Me.NextVideoCodeButton.FlatAppearance.BorderSize = 0
        Me.NextVideoCodeButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.NextVideoCodeButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.NextVideoCodeButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NextVideoCodeButton.ForeColor = System.Drawing.Color.White
        Me.NextVideoCodeButton.ImageIndex = 0
        Me.NextVideoCodeButton.Location = New System.Drawing.Point(152, 350)
        Me.NextVideoCodeButton.Margin = New System.Windows.Forms.Padding(0)
        Me.NextVideoCodeButton.Name = "NextVideoCodeButton"
        Me.NextVideoCodeButton.Size = New System.Drawing.Size(73, 21)
        Me.NextVideoCodeButton.TabIndex = 120
        Me.NextVideoCodeButton.Text = "Next >>"
        Me.NextVideoCodeButton.UseVisualStyleBackColor = False
        '
        'InetVideoCodeSongs
        '
        Me.InetVideoCodeSongs.Enabled = True
        Me.InetVideoCodeSongs.Location = New System.Drawing.Point(339, 92)
        Me.InetVideoCodeSongs.Name = "InetVideoCodeSongs"
        ' Restores the song ActiveX control's saved properties from the form resources, and they
        ' are applied when its EndInit runs.
        Me.InetVideoCodeSongs.OcxState = CType(resources.GetObject("InetVideoCodeSongs.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetVideoCodeSongs.Size = New System.Drawing.Size(38, 38)
        Me.InetVideoCodeSongs.TabIndex = 156
        '
        'InetAdultVideos
        '
        Me.InetAdultVideos.Enabled = True
        Me.InetAdultVideos.Location = New System.Drawing.Point(367, 92)
        Me.InetAdultVideos.Name = "InetAdultVideos"
        Me.InetAdultVideos.OcxState = CType(resources.GetObject("InetAdultVideos.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetAdultVideos.Size = New System.Drawing.Size(38, 38)
        Me.InetAdultVideos.TabIndex = 120
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Black
        ' Every caption inside this panel has white text on its black background, so any control
        ' added here needs a light ForeColor to be readable. Children are added front to back, so
        ' ShareTrackLabel is drawn on top and ChannelCountry at the back.
        Me.Panel2.Controls.Add(Me.ShareTrackLabel)
        Me.Panel2.Controls.Add(Me.WebSiteLabel)
        Me.Panel2.Controls.Add(Me.RateTrackLabel)
        Me.Panel2.Controls.Add(Me.CommentTrackLabel)
        Me.Panel2.Controls.Add(Me.ChatLabel)
        Me.Panel2.Controls.Add(Me.ChannelMediaType)
        Me.Panel2.Controls.Add(Me.ChannelStyle)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.ChannelLanguage)
        Me.Panel2.Controls.Add(Me.ChannelType)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ChannelCountry)
        Me.Panel2.Location = New System.Drawing.Point(27, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(480, 81)
        Me.Panel2.TabIndex = 117
        '
        'ShareTrackLabel
        '
        Me.ShareTrackLabel.AutoSize = True
        ' The action labels share one row at y=58. Rate (51 to 83), Web (79 to 111) and Share (108
        ' to 145) overlap by a few pixels, and Rate, Comment and Chat all start at (51,58). Rate
        ' was added before Chat, so it is drawn over Chat, and Comment is hidden.
        Me.ShareTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShareTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShareTrackLabel.ForeColor = System.Drawing.Color.White
        Me.ShareTrackLabel.Location = New System.Drawing.Point(108, 58)
        Me.ShareTrackLabel.Name = "ShareTrackLabel"
        Me.ShareTrackLabel.Size = New System.Drawing.Size(37, 15)
        Me.ShareTrackLabel.TabIndex = 145
        Me.ShareTrackLabel.Text = "Share"
        '
        'WebSiteLabel
        '
        Me.WebSiteLabel.AutoSize = True
        Me.WebSiteLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.WebSiteLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.WebSiteLabel.ForeColor = System.Drawing.Color.White
        Me.WebSiteLabel.Location = New System.Drawing.Point(79, 58)
        Me.WebSiteLabel.Name = "WebSiteLabel"
        Me.WebSiteLabel.Size = New System.Drawing.Size(32, 15)
        Me.WebSiteLabel.TabIndex = 144
        Me.WebSiteLabel.Text = "Web"
        '
        'RateTrackLabel
        '
        Me.RateTrackLabel.AutoSize = True
        Me.RateTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RateTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RateTrackLabel.ForeColor = System.Drawing.Color.White
        Me.RateTrackLabel.Location = New System.Drawing.Point(51, 58)
        Me.RateTrackLabel.Name = "RateTrackLabel"
        Me.RateTrackLabel.Size = New System.Drawing.Size(32, 15)
        Me.RateTrackLabel.TabIndex = 143
        Me.RateTrackLabel.Text = "Rate"
        '
        'CommentTrackLabel
        '
        Me.CommentTrackLabel.AutoSize = True
        Me.CommentTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CommentTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CommentTrackLabel.ForeColor = System.Drawing.Color.White
        Me.CommentTrackLabel.Location = New System.Drawing.Point(51, 58)
        Me.CommentTrackLabel.Name = "CommentTrackLabel"
        Me.CommentTrackLabel.Size = New System.Drawing.Size(53, 15)
        Me.CommentTrackLabel.TabIndex = 142
        Me.CommentTrackLabel.Text = "Comment"
        Me.CommentTrackLabel.Visible = False
        '
        'ChatLabel
        '
        Me.ChatLabel.AutoSize = True
        Me.ChatLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChatLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChatLabel.ForeColor = System.Drawing.Color.White
        Me.ChatLabel.Location = New System.Drawing.Point(51, 58)
        Me.ChatLabel.Name = "ChatLabel"
        Me.ChatLabel.Size = New System.Drawing.Size(31, 15)
        Me.ChatLabel.TabIndex = 141
        Me.ChatLabel.Text = "Chat"
        '
        'ChannelMediaType
        '
        Me.ChannelMediaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelMediaType.DropDownWidth = 62
        Me.ChannelMediaType.FormattingEnabled = True
        Me.ChannelMediaType.ItemHeight = 13
        ' Offers only the three fixed entries "both", "radio" and "tv". No item is preselected, so
        ' SelectedIndex stays -1 until the user or code picks one. Tag holds the string "-1". The
        ' box shares (51,29) with the hidden ChannelType and, being added first, is drawn above
        ' it.
        Me.ChannelMediaType.Items.AddRange(New Object() {"both", "radio", "tv"})
        Me.ChannelMediaType.Location = New System.Drawing.Point(51, 29)
        Me.ChannelMediaType.MaxDropDownItems = 25
        Me.ChannelMediaType.Name = "ChannelMediaType"
        Me.ChannelMediaType.Size = New System.Drawing.Size(62, 21)
        Me.ChannelMediaType.TabIndex = 83
        Me.ChannelMediaType.Tag = "-1"
        '
        'ChannelStyle
        '
        Me.ChannelStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' DropDownWidth 173 is wider than the 141-pixel box, so the opened list can show longer
        ' entries. ChannelLanguage (66), ChannelCountry (84) and ChannelTown (90) set values below
        ' their box widths, and those lists open at the box width instead.
        Me.ChannelStyle.DropDownWidth = 173
        Me.ChannelStyle.FormattingEnabled = True
        Me.ChannelStyle.ItemHeight = 13
        Me.ChannelStyle.Location = New System.Drawing.Point(265, 29)
        Me.ChannelStyle.MaxDropDownItems = 25
        Me.ChannelStyle.Name = "ChannelStyle"
        Me.ChannelStyle.Size = New System.Drawing.Size(141, 21)
        Me.ChannelStyle.TabIndex = 72
        Me.ChannelStyle.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        ' This caption pairs with ChannelStyle at x=265 on the same row. Both start hidden, and
        ' they need to be shown or hidden together, or a caption appears with no box beside it.
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(226, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 71
        Me.Label3.Text = "Style:"
        Me.Label3.Visible = False
        '
        'ChannelLanguage
        '
        Me.ChannelLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelLanguage.DropDownWidth = 66
        Me.ChannelLanguage.FormattingEnabled = True
        Me.ChannelLanguage.ItemHeight = 13
        Me.ChannelLanguage.Location = New System.Drawing.Point(265, 52)
        Me.ChannelLanguage.MaxDropDownItems = 25
        Me.ChannelLanguage.Name = "ChannelLanguage"
        Me.ChannelLanguage.Size = New System.Drawing.Size(141, 21)
        Me.ChannelLanguage.TabIndex = 82
        Me.ChannelLanguage.Visible = False
        '
        'ChannelType
        '
        Me.ChannelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' This box sits at the same (51,29) spot as ChannelMediaType, paired with Label2's "Cat.
        ' :" caption to its left, and both start hidden.
        Me.ChannelType.FormattingEnabled = True
        Me.ChannelType.ItemHeight = 13
        Me.ChannelType.Location = New System.Drawing.Point(51, 29)
        Me.ChannelType.MaxDropDownItems = 25
        Me.ChannelType.Name = "ChannelType"
        Me.ChannelType.Size = New System.Drawing.Size(161, 21)
        Me.ChannelType.TabIndex = 69
        Me.ChannelType.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(5, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Cat. :"
        Me.Label2.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        ' This caption pairs with ChannelLanguage at (265,52), as Label7 below pairs with
        ' ChannelCountry at (51,52). All four start hidden.
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(226, 60)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "Lang:"
        Me.Label9.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(5, 60)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 77
        Me.Label7.Text = "Cntry:"
        Me.Label7.Visible = False
        '
        'ChannelCountry
        '
        Me.ChannelCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ChannelCountry.DropDownWidth = 84
        Me.ChannelCountry.FormattingEnabled = True
        Me.ChannelCountry.ItemHeight = 13
        Me.ChannelCountry.Location = New System.Drawing.Point(51, 52)
        Me.ChannelCountry.MaxDropDownItems = 25
        Me.ChannelCountry.Name = "ChannelCountry"
        Me.ChannelCountry.Size = New System.Drawing.Size(161, 21)
        Me.ChannelCountry.TabIndex = 78
        Me.ChannelCountry.Visible = False
        '
        'ChannelTown
        '
        Me.ChannelTown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' This box starts hidden. Its 90-pixel DropDownWidth is less than its 114-pixel width, so
        ' its list opens at the box width.
        Me.ChannelTown.DropDownWidth = 90
        Me.ChannelTown.FormattingEnabled = True
        Me.ChannelTown.ItemHeight = 13
        Me.ChannelTown.Location = New System.Drawing.Point(184, 386)
        Me.ChannelTown.MaxDropDownItems = 25
        Me.ChannelTown.Name = "ChannelTown"
        Me.ChannelTown.Size = New System.Drawing.Size(114, 21)
        Me.ChannelTown.TabIndex = 80
        Me.ChannelTown.Visible = False
        '
        'SubscribeTimer
        '
        Me.SubscribeTimer.Interval = 60000
        ' The 60000 ms interval set above is one tick per minute once the timer is started. Like
        ' any Timer, it starts disabled.
        Me.SubscribeTimer.Tag = "check every 30 mins"
        '
        'MouseHoverTimer
        '
        Me.MouseHoverTimer.Interval = 250
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        ' Each slider row has a caption at x=331 and an HScrollBar from x=334 to 454 about 13
        ' pixels below it, with a "-" label at x=324 just left of the bar. The rows sit at y 204,
        ' 241 and 281, and this "+" sits at x=454 at the right end of the top bar.
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(454, 205)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 13)
        Me.Label21.TabIndex = 186
        Me.Label21.Text = "+"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(324, 281)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(10, 13)
        Me.Label22.TabIndex = 185
        Me.Label22.Text = "-"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(324, 242)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(10, 13)
        Me.Label23.TabIndex = 184
        Me.Label23.Text = "-"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(324, 204)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(10, 13)
        Me.Label24.TabIndex = 183
        Me.Label24.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(331, 178)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(98, 13)
        Me.Label25.TabIndex = 182
        Me.Label25.Text = "Content Spreading:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(331, 268)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 13)
        Me.Label26.TabIndex = 181
        Me.Label26.Text = "MetaCafe:"
        '
        'HScrollBar4
        '
        Me.HScrollBar4.Location = New System.Drawing.Point(334, 281)
        Me.HScrollBar4.Name = "HScrollBar4"
        Me.HScrollBar4.Size = New System.Drawing.Size(120, 14)
        Me.HScrollBar4.TabIndex = 180
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(331, 228)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 13)
        Me.Label27.TabIndex = 179
        Me.Label27.Text = "Google:"
        '
        'HScrollBar5
        '
        Me.HScrollBar5.Location = New System.Drawing.Point(334, 241)
        Me.HScrollBar5.Name = "HScrollBar5"
        Me.HScrollBar5.Size = New System.Drawing.Size(120, 14)
        Me.HScrollBar5.TabIndex = 178
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(331, 191)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(50, 13)
        Me.Label28.TabIndex = 177
        Me.Label28.Text = "Youtube:"
        '
        'HScrollBar6
        '
        Me.HScrollBar6.Location = New System.Drawing.Point(334, 204)
        Me.HScrollBar6.Name = "HScrollBar6"
        Me.HScrollBar6.Size = New System.Drawing.Size(120, 14)
        Me.HScrollBar6.TabIndex = 176
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        ' AutoScroll adds scroll bars only once a child reaches beyond the 315x307 area. The
        ' lowest child, Label29, ends at y=264 (204 + 60), so none show at first. Tiles are 90x60
        ' and stacked 100 pixels apart (y 4, 104, 204), with a caption label at y=66 under the
        ' first tile.
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Location = New System.Drawing.Point(3, 59)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(315, 307)
        Me.Panel1.TabIndex = 163
        '
        'Label29
        '
        Me.Label29.ImageKey = "Copy of metacafe_logo.jpg"
        ' ImageKey names an image in the label's ImageList. No ImageList is set on it here, so no
        ' picture shows until one holding that key is assigned. The tile starts hidden with Tag
        ' "-1", like the other tiles.
        Me.Label29.Location = New System.Drawing.Point(4, 204)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(90, 60)
        Me.Label29.TabIndex = 170
        Me.Label29.Tag = "-1"
        Me.Label29.Visible = False
        '
        'Label30
        '
        Me.Label30.ImageKey = "google.jpg"
        Me.Label30.Location = New System.Drawing.Point(4, 104)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(90, 60)
        Me.Label30.TabIndex = 169
        Me.Label30.Tag = "-1"
        Me.Label30.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        ' The caption starts empty and auto-sized, so it is 0 pixels wide at first. It grows with
        ' its text up to 90 wide and 27 high, which is two 13-pixel lines, sitting just below the
        ' tile at y 4 to 64.
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(4, 66)
        Me.Label31.MaximumSize = New System.Drawing.Size(90, 27)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(0, 13)
        Me.Label31.TabIndex = 14
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(4, 4)
        ' Label32 and Label33 occupy the same 90x60 spot at (4,4). Label32 was added to Panel1
        ' first, so it is drawn above Label33 whenever both are visible.
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(90, 60)
        Me.Label32.TabIndex = 13
        Me.Label32.Tag = "-1"
        '
        'Label33
        '
        Me.Label33.ImageKey = "pic_youtubelogo_123x63.gif"
        Me.Label33.Location = New System.Drawing.Point(4, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(90, 60)
        Me.Label33.TabIndex = 12
        Me.Label33.Tag = "-1"
        Me.Label33.Visible = False
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.CornflowerBlue
        ' This hidden blue 94x64 block spans x 40 to 134 and overlaps the right part of the (4,4)
        ' tiles. It was added last, so it lies beneath them.
        Me.Label34.Location = New System.Drawing.Point(40, 2)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(94, 64)
        Me.Label34.TabIndex = 20
        Me.Label34.Text = "Label16"
        Me.Label34.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(424, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(68, 57)
        Me.PictureBox2.TabIndex = 166
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'Label35
        '
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' The image is loaded from the form resources under "Label35.Image" and is centered by
        ' default. The label starts hidden inside its 90x60 border.
        Me.Label35.Image = CType(resources.GetObject("Label35.Image"), System.Drawing.Image)
        Me.Label35.Location = New System.Drawing.Point(94, 32)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(90, 60)
        Me.Label35.TabIndex = 166
        Me.Label35.Visible = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(331, 58)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(34, 13)
        Me.Label36.TabIndex = 175
        Me.Label36.Text = "Tags:"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.WhiteSmoke
        ' The button starts at x=408, four pixels right of TextBox1's end (63 + 341 = 404).
        ' Label42's "Keywords:" caption ends at x=62, just left of the box.
        Me.Button1.Location = New System.Drawing.Point(408, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(55, 19)
        Me.Button1.TabIndex = 161
        Me.Button1.Text = "Find"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(347, 375)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(117, 17)
        Me.CheckBox1.TabIndex = 174
        Me.CheckBox1.Text = "Auto Save on Drop"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Share (262 to 318) and Delete (204 to 260) continue the row at y=369 that starts with
        ' Button6's "New" (145 to 201), with 2 to 3 pixel gaps between the buttons.
        Me.Button3.Location = New System.Drawing.Point(262, 369)
        Me.Button3.Margin = New System.Windows.Forms.Padding(0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 23)
        Me.Button3.TabIndex = 173
        Me.Button3.Text = "Share"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(204, 369)
        Me.Button4.Margin = New System.Windows.Forms.Padding(0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(56, 23)
        Me.Button4.TabIndex = 172
        Me.Button4.Text = "Delete"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' This hidden DropDownList spans x 261 to 404 on the same row as TextBox2, and the hidden
        ' Browse button (Button5) starts at 407 just to its right.
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(261, 35)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(143, 21)
        Me.ComboBox1.TabIndex = 168
        Me.ComboBox1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(63, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(341, 20)
        Me.TextBox1.TabIndex = 84
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(407, 34)
        Me.Button5.Margin = New System.Windows.Forms.Padding(0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 21)
        Me.Button5.TabIndex = 170
        Me.Button5.Text = "Browse"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False

    End Sub

End Class
