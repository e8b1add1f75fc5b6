<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TvBox = New AxWMPLib.AxWindowsMediaPlayer
        Me.ChannelNameLabel = New System.Windows.Forms.Label
        Me.ChannelDescriptionLabel = New System.Windows.Forms.Label
        Me.UrlLabel = New System.Windows.Forms.Label
        Me.ShareTrackLabel = New System.Windows.Forms.Label
        Me.ChatLabel = New System.Windows.Forms.Label
        Me.CommentTrackLabel = New System.Windows.Forms.Label
        Me.RateTrackLabel = New System.Windows.Forms.Label
        Me.LabelPurchase = New System.Windows.Forms.Label
        Me.btnPurchase = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SetupButton = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.HelpButton = New System.Windows.Forms.Button
        Me.StartTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AlwaysOnTopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CreateAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ConvertVideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ReportBadLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutValneNiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.TvBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.HelpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'TvBox
        '
        Me.TvBox.Enabled = True
        Me.TvBox.Location = New System.Drawing.Point(0, 0)
        Me.TvBox.Name = "TvBox"
        Me.TvBox.Size = New System.Drawing.Size(480, 360)
        Me.TvBox.TabIndex = 0
        '
        'ChannelNameLabel
        '
        Me.ChannelNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChannelNameLabel.ForeColor = System.Drawing.Color.White
        Me.ChannelNameLabel.Location = New System.Drawing.Point(6, 364)
        Me.ChannelNameLabel.Name = "ChannelNameLabel"
        Me.ChannelNameLabel.Size = New System.Drawing.Size(328, 16)
        Me.ChannelNameLabel.TabIndex = 1
        '
        'ChannelDescriptionLabel
        '
        Me.ChannelDescriptionLabel.ForeColor = System.Drawing.Color.White
        Me.ChannelDescriptionLabel.Location = New System.Drawing.Point(6, 382)
        Me.ChannelDescriptionLabel.Name = "ChannelDescriptionLabel"
        Me.ChannelDescriptionLabel.Size = New System.Drawing.Size(328, 14)
        Me.ChannelDescriptionLabel.TabIndex = 2
        '
        'UrlLabel
        '
        Me.UrlLabel.AutoSize = True
        Me.UrlLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.UrlLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UrlLabel.ForeColor = System.Drawing.Color.LightGray
        Me.UrlLabel.Location = New System.Drawing.Point(6, 405)
        Me.UrlLabel.Name = "UrlLabel"
        Me.UrlLabel.Size = New System.Drawing.Size(32, 15)
        Me.UrlLabel.TabIndex = 3
        Me.UrlLabel.Text = "Web"
        Me.UrlLabel.UseCompatibleTextRendering = True
        '
        'ShareTrackLabel
        '
        Me.ShareTrackLabel.AutoSize = True
        Me.ShareTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ShareTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ShareTrackLabel.ForeColor = System.Drawing.Color.LightGray
        Me.ShareTrackLabel.Location = New System.Drawing.Point(42, 405)
        Me.ShareTrackLabel.Name = "ShareTrackLabel"
        Me.ShareTrackLabel.Size = New System.Drawing.Size(37, 15)
        Me.ShareTrackLabel.TabIndex = 4
        Me.ShareTrackLabel.Text = "Share"
        Me.ShareTrackLabel.UseCompatibleTextRendering = True
        '
        'ChatLabel
        '
        Me.ChatLabel.AutoSize = True
        Me.ChatLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ChatLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ChatLabel.ForeColor = System.Drawing.Color.LightGray
        Me.ChatLabel.Location = New System.Drawing.Point(83, 405)
        Me.ChatLabel.Name = "ChatLabel"
        Me.ChatLabel.Size = New System.Drawing.Size(31, 15)
        Me.ChatLabel.TabIndex = 5
        Me.ChatLabel.Text = "Chat"
        Me.ChatLabel.UseCompatibleTextRendering = True
        '
        'CommentTrackLabel
        '
        Me.CommentTrackLabel.AutoSize = True
        Me.CommentTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CommentTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CommentTrackLabel.ForeColor = System.Drawing.Color.LightGray
        Me.CommentTrackLabel.Location = New System.Drawing.Point(118, 405)
        Me.CommentTrackLabel.Name = "CommentTrackLabel"
        Me.CommentTrackLabel.Size = New System.Drawing.Size(53, 15)
        Me.CommentTrackLabel.TabIndex = 6
        Me.CommentTrackLabel.Text = "Comment"
        Me.CommentTrackLabel.UseCompatibleTextRendering = True
        '
        'RateTrackLabel
        '
        Me.RateTrackLabel.AutoSize = True
        Me.RateTrackLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RateTrackLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RateTrackLabel.ForeColor = System.Drawing.Color.LightGray
        Me.RateTrackLabel.Location = New System.Drawing.Point(175, 405)
        Me.RateTrackLabel.Name = "RateTrackLabel"
        Me.RateTrackLabel.Size = New System.Drawing.Size(32, 15)
        Me.RateTrackLabel.TabIndex = 7
        Me.RateTrackLabel.Text = "Rate"
        Me.RateTrackLabel.UseCompatibleTextRendering = True
        '
        'LabelPurchase
        '
        Me.LabelPurchase.AutoSize = True
        Me.LabelPurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelPurchase.ForeColor = System.Drawing.Color.White
        Me.LabelPurchase.Location = New System.Drawing.Point(215, 406)
        Me.LabelPurchase.Name = "LabelPurchase"
        Me.LabelPurchase.Size = New System.Drawing.Size(52, 13)
        Me.LabelPurchase.TabIndex = 8
        Me.LabelPurchase.Text = "Purchase"
        Me.LabelPurchase.Visible = False
        '
        'btnPurchase
        '
        Me.btnPurchase.BackColor = System.Drawing.SystemColors.Control
        Me.btnPurchase.Location = New System.Drawing.Point(338, 364)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(68, 23)
        Me.btnPurchase.TabIndex = 9
        Me.btnPurchase.Text = "Buy Now"
        Me.btnPurchase.UseVisualStyleBackColor = False
        Me.btnPurchase.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(338, 401)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(33, 23)
        Me.Button2.TabIndex = 10
        Me.Button2.Text = "<<"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(373, 401)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(33, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = ">>"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'SetupButton
        '
        Me.SetupButton.BackColor = System.Drawing.SystemColors.Control
        Me.SetupButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SetupButton.ImageIndex = 0
        Me.SetupButton.ImageList = Me.ImageList1
        Me.SetupButton.Location = New System.Drawing.Point(410, 364)
        Me.SetupButton.Name = "SetupButton"
        Me.SetupButton.Size = New System.Drawing.Size(66, 23)
        Me.SetupButton.TabIndex = 12
        Me.SetupButton.Text = "Setup"
        Me.SetupButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SetupButton.UseVisualStyleBackColor = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'HelpButton
        '
        Me.HelpButton.BackColor = System.Drawing.SystemColors.Control
        Me.HelpButton.Location = New System.Drawing.Point(410, 401)
        Me.HelpButton.Name = "HelpButton"
        Me.HelpButton.Size = New System.Drawing.Size(66, 23)
        Me.HelpButton.TabIndex = 13
        Me.HelpButton.Text = "Help"
        Me.HelpButton.UseVisualStyleBackColor = False
        '
        'StartTimer
        '
        Me.StartTimer.Interval = 1000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlwaysOnTopToolStripMenuItem, Me.CreateAccountToolStripMenuItem, Me.ToolStripMenuSetup, Me.ConvertVideoToolStripMenuItem, Me.ToolStripSeparator1, Me.ReportBadLinkToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(163, 120)
        '
        'AlwaysOnTopToolStripMenuItem
        '
        Me.AlwaysOnTopToolStripMenuItem.CheckOnClick = True
        Me.AlwaysOnTopToolStripMenuItem.Name = "AlwaysOnTopToolStripMenuItem"
        Me.AlwaysOnTopToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AlwaysOnTopToolStripMenuItem.Text = "Always on top"
        '
        'CreateAccountToolStripMenuItem
        '
        Me.CreateAccountToolStripMenuItem.Name = "CreateAccountToolStripMenuItem"
        Me.CreateAccountToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.CreateAccountToolStripMenuItem.Text = "Create account"
        '
        'ToolStripMenuSetup
        '
        Me.ToolStripMenuSetup.Name = "ToolStripMenuSetup"
        Me.ToolStripMenuSetup.Size = New System.Drawing.Size(162, 22)
        Me.ToolStripMenuSetup.Text = "Setup"
        '
        'ConvertVideoToolStripMenuItem
        '
        Me.ConvertVideoToolStripMenuItem.Name = "ConvertVideoToolStripMenuItem"
        Me.ConvertVideoToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ConvertVideoToolStripMenuItem.Text = "Convert video"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'ReportBadLinkToolStripMenuItem
        '
        Me.ReportBadLinkToolStripMenuItem.Name = "ReportBadLinkToolStripMenuItem"
        Me.ReportBadLinkToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ReportBadLinkToolStripMenuItem.Text = "Report bad link"
        '
        'HelpMenu
        '
        Me.HelpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.AboutValneNiaToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(163, 48)
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutValneNiaToolStripMenuItem
        '
        Me.AboutValneNiaToolStripMenuItem.Name = "AboutValneNiaToolStripMenuItem"
        Me.AboutValneNiaToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.AboutValneNiaToolStripMenuItem.Text = "About ValneNia"
        '
        'frmTV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(480, 430)
        Me.Controls.Add(Me.TvBox)
        Me.Controls.Add(Me.ChannelNameLabel)
        Me.Controls.Add(Me.ChannelDescriptionLabel)
        Me.Controls.Add(Me.UrlLabel)
        Me.Controls.Add(Me.ShareTrackLabel)
        Me.Controls.Add(Me.ChatLabel)
        Me.Controls.Add(Me.CommentTrackLabel)
        Me.Controls.Add(Me.RateTrackLabel)
        Me.Controls.Add(Me.LabelPurchase)
        Me.Controls.Add(Me.btnPurchase)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SetupButton)
        Me.Controls.Add(Me.HelpButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(520, 60)
        Me.MaximizeBox = False
        Me.Name = "frmTV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ValneNia"
        CType(Me.TvBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.HelpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TvBox As AxWMPLib.AxWindowsMediaPlayer
    Public WithEvents ChannelNameLabel As System.Windows.Forms.Label
    Friend WithEvents ChannelDescriptionLabel As System.Windows.Forms.Label
    Public WithEvents UrlLabel As System.Windows.Forms.Label
    Public WithEvents ShareTrackLabel As System.Windows.Forms.Label
    Public WithEvents ChatLabel As System.Windows.Forms.Label
    Public WithEvents CommentTrackLabel As System.Windows.Forms.Label
    Public WithEvents RateTrackLabel As System.Windows.Forms.Label
    Friend WithEvents LabelPurchase As System.Windows.Forms.Label
    Friend WithEvents btnPurchase As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SetupButton As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend Shadows WithEvents HelpButton As System.Windows.Forms.Button
    Friend WithEvents StartTimer As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AlwaysOnTopToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateAccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertVideoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReportBadLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutValneNiaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
