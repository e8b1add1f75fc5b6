<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogin))
        Me.chkKeepSavedVids = New System.Windows.Forms.CheckBox
        Me.ForgotPassWord = New System.Windows.Forms.LinkLabel
        Me.btnSignIn = New System.Windows.Forms.Button
        Me.chkRememberUidPwd = New System.Windows.Forms.CheckBox
        Me.GetNewUserName = New System.Windows.Forms.LinkLabel
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkSignInAutomatically = New System.Windows.Forms.CheckBox
        Me.btnActivate = New System.Windows.Forms.Button
        Me.btnPurchase = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkKeepSavedVids
        '
        Me.chkKeepSavedVids.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkKeepSavedVids.AutoSize = True
        Me.chkKeepSavedVids.Location = New System.Drawing.Point(14, 3)
        Me.chkKeepSavedVids.Name = "chkKeepSavedVids"
        Me.chkKeepSavedVids.Size = New System.Drawing.Size(200, 17)
        Me.chkKeepSavedVids.TabIndex = 19
        Me.chkKeepSavedVids.Text = "Keep Local Videos after Logging Out"
        Me.chkKeepSavedVids.UseVisualStyleBackColor = True
        Me.chkKeepSavedVids.Visible = False
        '
        'ForgotPassWord
        '
        Me.ForgotPassWord.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ForgotPassWord.AutoSize = True
        Me.ForgotPassWord.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.ForgotPassWord.LinkColor = System.Drawing.Color.RoyalBlue
        Me.ForgotPassWord.Location = New System.Drawing.Point(85, 349)
        Me.ForgotPassWord.Name = "ForgotPassWord"
        Me.ForgotPassWord.Size = New System.Drawing.Size(115, 13)
        Me.ForgotPassWord.TabIndex = 18
        Me.ForgotPassWord.TabStop = True
        Me.ForgotPassWord.Text = "Forgot your Password?"
        '
        'btnSignIn
        '
        Me.btnSignIn.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSignIn.Location = New System.Drawing.Point(99, 296)
        Me.btnSignIn.Name = "btnSignIn"
        Me.btnSignIn.Size = New System.Drawing.Size(78, 24)
        Me.btnSignIn.TabIndex = 17
        Me.btnSignIn.Text = "Sign In"
        Me.btnSignIn.UseVisualStyleBackColor = True
        '
        'chkRememberUidPwd
        '
        Me.chkRememberUidPwd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkRememberUidPwd.AutoSize = True
        Me.chkRememberUidPwd.Location = New System.Drawing.Point(76, 237)
        Me.chkRememberUidPwd.Name = "chkRememberUidPwd"
        Me.chkRememberUidPwd.Size = New System.Drawing.Size(175, 17)
        Me.chkRememberUidPwd.TabIndex = 16
        Me.chkRememberUidPwd.Text = "Remember Email and Password"
        Me.chkRememberUidPwd.UseVisualStyleBackColor = True
        '
        'GetNewUserName
        '
        Me.GetNewUserName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.GetNewUserName.AutoSize = True
        Me.GetNewUserName.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.GetNewUserName.LinkColor = System.Drawing.Color.RoyalBlue
        Me.GetNewUserName.Location = New System.Drawing.Point(87, 204)
        Me.GetNewUserName.Name = "GetNewUserName"
        Me.GetNewUserName.Size = New System.Drawing.Size(113, 13)
        Me.GetNewUserName.TabIndex = 15
        Me.GetNewUserName.TabStop = True
        Me.GetNewUserName.Text = "Get a New Account ..."
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPassword.BackColor = System.Drawing.Color.White
        Me.txtPassword.Location = New System.Drawing.Point(77, 163)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(137, 20)
        Me.txtPassword.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(74, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Password :"
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Location = New System.Drawing.Point(76, 120)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(137, 20)
        Me.txtEmail.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(74, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Email:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(92, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(85, 73)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'chkSignInAutomatically
        '
        Me.chkSignInAutomatically.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.chkSignInAutomatically.AutoSize = True
        Me.chkSignInAutomatically.Location = New System.Drawing.Point(76, 260)
        Me.chkSignInAutomatically.Name = "chkSignInAutomatically"
        Me.chkSignInAutomatically.Size = New System.Drawing.Size(122, 17)
        Me.chkSignInAutomatically.TabIndex = 21
        Me.chkSignInAutomatically.Text = "Sign in automatically"
        Me.chkSignInAutomatically.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        Me.btnActivate.Image = CType(resources.GetObject("btnActivate.Image"), System.Drawing.Image)
        Me.btnActivate.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnActivate.Location = New System.Drawing.Point(155, 375)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(83, 43)
        Me.btnActivate.TabIndex = 23
        Me.btnActivate.Text = "Activate"
        Me.btnActivate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnPurchase
        '
        Me.btnPurchase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPurchase.Image = CType(resources.GetObject("btnPurchase.Image"), System.Drawing.Image)
        Me.btnPurchase.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPurchase.Location = New System.Drawing.Point(50, 375)
        Me.btnPurchase.Name = "btnPurchase"
        Me.btnPurchase.Size = New System.Drawing.Size(83, 43)
        Me.btnPurchase.TabIndex = 22
        Me.btnPurchase.Text = "Buy Now"
        Me.btnPurchase.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 430)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.btnPurchase)
        Me.Controls.Add(Me.chkSignInAutomatically)
        Me.Controls.Add(Me.chkKeepSavedVids)
        Me.Controls.Add(Me.ForgotPassWord)
        Me.Controls.Add(Me.btnSignIn)
        Me.Controls.Add(Me.chkRememberUidPwd)
        Me.Controls.Add(Me.GetNewUserName)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ValneNia Login"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkKeepSavedVids As System.Windows.Forms.CheckBox
    Friend WithEvents ForgotPassWord As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSignIn As System.Windows.Forms.Button
    Friend WithEvents chkRememberUidPwd As System.Windows.Forms.CheckBox
    Friend WithEvents GetNewUserName As System.Windows.Forms.LinkLabel
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkSignInAutomatically As System.Windows.Forms.CheckBox
    Friend WithEvents btnActivate As System.Windows.Forms.Button
    Friend WithEvents btnPurchase As System.Windows.Forms.Button
End Class
