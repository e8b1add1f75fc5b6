<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNews
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNews))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.OK_Button = New System.Windows.Forms.Button
        Me.LoadingPicture = New System.Windows.Forms.PictureBox
        Me.LoadingLabel = New System.Windows.Forms.Label
        CType(Me.LoadingPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.AllowWebBrowserDrop = False
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Top
        Me.WebBrowser1.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(435, 270)
        Me.WebBrowser1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(184, 279)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(66, 23)
        Me.OK_Button.TabIndex = 2
        Me.OK_Button.Text = "OK"
        '
        'LoadingPicture
        '
        Me.LoadingPicture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.LoadingPicture.Image = CType(resources.GetObject("LoadingPicture.Image"), System.Drawing.Image)
        Me.LoadingPicture.Location = New System.Drawing.Point(72, 12)
        Me.LoadingPicture.Name = "LoadingPicture"
        Me.LoadingPicture.Size = New System.Drawing.Size(278, 251)
        Me.LoadingPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LoadingPicture.TabIndex = 40
        Me.LoadingPicture.TabStop = False
        '
        'LoadingLabel
        '
        Me.LoadingLabel.AutoSize = True
        Me.LoadingLabel.BackColor = System.Drawing.Color.White
        Me.LoadingLabel.Location = New System.Drawing.Point(171, 172)
        Me.LoadingLabel.Name = "LoadingLabel"
        Me.LoadingLabel.Size = New System.Drawing.Size(75, 13)
        Me.LoadingLabel.TabIndex = 41
        Me.LoadingLabel.Text = "Loading News"
        '
        'frmNews
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 309)
        Me.Controls.Add(Me.LoadingLabel)
        Me.Controls.Add(Me.LoadingPicture)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.WebBrowser1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNews"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ValneNia News!"
        CType(Me.LoadingPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents LoadingPicture As System.Windows.Forms.PictureBox
    Friend WithEvents LoadingLabel As System.Windows.Forms.Label
End Class
