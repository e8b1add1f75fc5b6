Partial Class frmCS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub FinishInitializeComponent()
        ' Finishes setting up the frmCS window: it gives position, size, text and look to a set of
        ' labels, buttons, a scrolling panel, four ActiveX controls and an owner-drawn combo box,
        ' then sets the form's own window properties. Only ChannelBrowsePanel is added straight to
        ' the form here; the other controls shown are placed inside their containers. The closing
        ' block calls ResumeLayout, and where needed PerformLayout, on each container and EndInit
        ' on each ActiveX and picture control, ending with the form's own ResumeLayout(False).
        ' Every control it touches must already exist when it runs. The resources manager supplies
        ' the ActiveX states and the window icon.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCS))
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(222, 38)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(41, 13)
        Me.Label37.TabIndex = 169
        ' ChrW(13) & ChrW(10) append a carriage return and line feed, so the label's text ends
        ' with a line break after the word.
        Me.Label37.Text = "Friends" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label37.Visible = False
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ' Its x range of 145 to 201 lines up with Button4 (204 to 260) and Button3 (262 to 318) at
        ' the same y. ComboIcon1 ends at x=142 just to its left, so moving one of these means
        ' shifting the others to keep the 2 to 3 pixel gaps.
        Me.Button6.Location = New System.Drawing.Point(145, 369)
        Me.Button6.Margin = New System.Windows.Forms.Padding(0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(56, 23)
        Me.Button6.TabIndex = 167
        Me.Button6.Text = "New"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        ' AutoScroll shows scroll bars only once a child reaches past the 461x113 area, and the
        ' children here all end by y=78. Controls added first are drawn on top, so Button7 lies
        ' above Label38, which lies above Label39.
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Button7)
        Me.Panel3.Controls.Add(Me.Label38)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.Label40)
        Me.Panel3.Location = New System.Drawing.Point(3, 398)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(461, 113)
        Me.Panel3.TabIndex = 164
        '
        'Button7
        '
        Me.Button7.ImageIndex = 0
        ' ImageIndex 0 picks the first image in PlayListDropDownImages. The hidden 21x21 button at
        ' (5,42) falls inside the lower-left corner of Label38's area (x 4 to 94, y 4 to 64).
        Me.Button7.ImageList = Me.PlayListDropDownImages
        Me.Button7.Location = New System.Drawing.Point(5, 42)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(21, 21)
        Me.Button7.TabIndex = 20
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'Label38
        '
        Me.Label38.AllowDrop = True
        ' AllowDrop lets the label raise drag-and-drop events, and its right-click menu is
        ' PlayListItemMenu. Tag holds the string "-1", not a number, so code that reads it must
        ' convert it.
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.ContextMenuStrip = Me.PlayListItemMenu
        Me.Label38.Location = New System.Drawing.Point(4, 4)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(90, 60)
        Me.Label38.TabIndex = 11
        Me.Label38.Tag = "-1"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.CornflowerBlue
        ' At (2,2) and 94x64, this label is two pixels larger on every side than Label38 (90x60 at
        ' (4,4)). Label38 was added first and lies on top, so showing this one leaves a 2-pixel
        ' blue band around Label38.
        Me.Label39.Location = New System.Drawing.Point(2, 2)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(94, 64)
        Me.Label39.TabIndex = 19
        Me.Label39.Text = "Label16"
        Me.Label39.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        ' With AutoSize and a MaximumSize of 90x27, the caption grows with its text up to 90 wide
        ' and then wraps. It can grow up to 27 high, which is two full 12-pixel lines; anything
        ' more is cut off. It starts at y=66, just under Label38's bottom edge at 64.
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(3, 66)
        Me.Label40.MaximumSize = New System.Drawing.Size(90, 27)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(64, 12)
        Me.Label40.TabIndex = 6
        Me.Label40.Text = "This is the text"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(78, 35)
        ' The box ends at x=114 (78 + 36), exactly where Label41's " / 1" begins, so the two read
        ' as one piece. Button8 (ending at 76) and Button9 (starting at 141) sit on either side of
        ' them.
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(36, 20)
        Me.TextBox2.TabIndex = 162
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(114, 39)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(24, 13)
        Me.Label41.TabIndex = 161
        Me.Label41.Text = " / 1"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(6, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(56, 13)
        Me.Label42.TabIndex = 73
        Me.Label42.Text = "Keywords:"
        '
        'Button8
        '
        Me.Button8.AutoEllipsis = True
        ' Both paging buttons start disabled and cannot be clicked until code enables them. The
        ' transparent press and hover colors keep the back color from changing under the mouse.
        Me.Button8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.Enabled = False
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button8.ImageIndex = 0
        Me.Button8.Location = New System.Drawing.Point(3, 34)
        Me.Button8.Margin = New System.Windows.Forms.Padding(0)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(73, 21)
        Me.Button8.TabIndex = 160
        Me.Button8.Text = "<< Prev"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.AutoEllipsis = True
        Me.Button9.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Button9.BackColor = System.Drawing.Color.Transparent
        Me.Button9.Enabled = False
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.Button9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.Button9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button9.ImageIndex = 0
        Me.Button9.Location = New System.Drawing.Point(141, 34)
        Me.Button9.Margin = New System.Windows.Forms.Padding(0)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(73, 21)
        Me.Button9.TabIndex = 159
        Me.Button9.Text = "Next >>"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'RedrawVideoTimer
        '
        Me.RedrawVideoTimer.Interval = 400
        '
        'AxInet1
        '
        Me.AxInet1.Enabled = True
        Me.AxInet1.Location = New System.Drawing.Point(433, 160)
        Me.AxInet1.Name = "AxInet1"
        ' OcxState restores the ActiveX control's saved properties from the form resources under
        ' this key. They are applied when EndInit is called on the control in the closing block,
        ' so that call has to come after this assignment.
        Me.AxInet1.OcxState = CType(resources.GetObject("AxInet1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet1.Size = New System.Drawing.Size(38, 38)
        Me.AxInet1.TabIndex = 172
        '
        'AxInet2
        '
        Me.AxInet2.Enabled = True
        Me.AxInet2.Location = New System.Drawing.Point(437, 298)
        Me.AxInet2.Name = "AxInet2"
        Me.AxInet2.OcxState = CType(resources.GetObject("AxInet2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet2.Size = New System.Drawing.Size(38, 38)
        Me.AxInet2.TabIndex = 167
        '
        'AxInet5
        '
        Me.AxInet5.Enabled = True
        Me.AxInet5.Location = New System.Drawing.Point(425, 204)
        Me.AxInet5.Name = "AxInet5"
        Me.AxInet5.OcxState = CType(resources.GetObject("AxInet5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet5.Size = New System.Drawing.Size(38, 38)
        Me.AxInet5.TabIndex = 171
        '
        'AxInet6
        '
        Me.AxInet6.Enabled = True
        Me.AxInet6.Location = New System.Drawing.Point(426, 116)
        Me.AxInet6.Name = "AxInet6"
        Me.AxInet6.OcxState = CType(resources.GetObject("AxInet6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxInet6.Size = New System.Drawing.Size(38, 38)
        Me.AxInet6.TabIndex = 157
        '
        'ComboIcon1
        '
        Me.ComboIcon1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        ' OwnerDrawFixed means a DrawItem handler paints every item at the fixed 17-pixel
        ' ItemHeight. The box height is ItemHeight plus 6, which gives the 23 below. DropDownList
        ' allows picking only listed items, never typing.
        Me.ComboIcon1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboIcon1.FormattingEnabled = True
        Me.ComboIcon1.ImageList = Me.PlayListDropDownImages
        Me.ComboIcon1.ItemHeight = 17
        Me.ComboIcon1.Location = New System.Drawing.Point(6, 370)
        Me.ComboIcon1.Name = "ComboIcon1"
        Me.ComboIcon1.Size = New System.Drawing.Size(136, 23)
        Me.ComboIcon1.TabIndex = 171
        '
        'frmCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        ' Font scaling multiplies every size by the current font's character size divided by the
        ' recorded 6x13. For example, a 7x15 font scales widths by 7/6 and heights by 15/13, so
        ' the 491x558 client area becomes about 573x644.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(491, 558)
        Me.Controls.Add(Me.ChannelBrowsePanel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCS"
        ' The window starts fully transparent and shows nothing until code raises Opacity above 0,
        ' up to 1 for fully opaque.
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        ' CenterParent centers the window over its owner when it is shown with ShowDialog.
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ValneNia Studio   Web 3.0 Neural Search - Beta"
        ' ResumeLayout(False) lets each container lay out again without forcing a pass now;
        ' PerformLayout, where it follows, runs one pass at once. Inner containers are resumed
        ' before the form so that the form's pass sees settled children.
        Me.ChannelBrowsePanel.ResumeLayout(False)
        ' EndInit tells each ActiveX or picture control that batch setup is over, so it applies
        ' the properties assigned while it was initializing, such as OcxState.
        CType(Me.InetRadio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideoPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inetBadLink, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.iNetSubscribedPodCasts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.VideoPage.ResumeLayout(False)
        Me.VideoPage.PerformLayout()
        CType(Me.InetHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideos3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetPlayList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideos2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SearchListPanel.ResumeLayout(False)
        Me.SearchListPanel.PerformLayout()
        CType(Me.LoadingPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetSharedPlayList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideos1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideos0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PlayListPanel.ResumeLayout(False)
        Me.PlayListPanel.PerformLayout()
        Me.PlayListItemMenu.ResumeLayout(False)
        Me.TVPage.ResumeLayout(False)
        Me.TVPage.PerformLayout()
        CType(Me.InetTV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadioPage.ResumeLayout(False)
        Me.RadioPage.PerformLayout()
        Me.Podcastpage.ResumeLayout(False)
        Me.Podcastpage.PerformLayout()
        ' A SplitContainer's two panels are resumed before the container itself, so the split is
        ' laid out with the panel contents already in place.
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.InetFeaturedArtist, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetFeaturedSongs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetPodCastTracks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetPodCasts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FeaturedArtistPage.ResumeLayout(False)
        Me.FeaturedArtistPage.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.AxInet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxInet4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdultPage.ResumeLayout(False)
        Me.AdultPage.PerformLayout()
        Me.FavPage.ResumeLayout(False)
        Me.FavPage.PerformLayout()
        CType(Me.inetFavs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VideoCodePage.ResumeLayout(False)
        Me.VideoCodePage.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.InetVideoCodeArtists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.inetChannelTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetVideoCodeSongs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.InetAdultVideos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.AxInet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxInet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxInet5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxInet6, System.ComponentModel.ISupportInitialize).EndInit()
        ' The form is resumed last, after every child container, and False means no extra layout
        ' pass is forced here.
        Me.ResumeLayout(False)

    End Sub

End Class
