<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsignup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsignup))
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPassWord2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSignUp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.InetCheckUser = New AxInetCtlsObjects.AxInet
        Me.ConfirmTerms = New System.Windows.Forms.CheckBox
        Me.TermsPrivacyLabel = New System.Windows.Forms.LinkLabel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Birthday_Day = New System.Windows.Forms.ComboBox
        Me.Birthday_Month = New System.Windows.Forms.ComboBox
        Me.Birthday_Year = New System.Windows.Forms.ComboBox
        Me.sexMale = New System.Windows.Forms.RadioButton
        Me.sexFemale = New System.Windows.Forms.RadioButton
        CType(Me.InetCheckUser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtEmail
        '
        Me.txtEmail.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.txtEmail.Location = New System.Drawing.Point(112, 12)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(193, 20)
        Me.txtEmail.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(63, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Email : "
        '
        'txtPassword
        '
        Me.txtPassword.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPassword.BackColor = System.Drawing.Color.White
        Me.txtPassword.Location = New System.Drawing.Point(112, 38)
        Me.txtPassword.MaxLength = 16
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(193, 20)
        Me.txtPassword.TabIndex = 2
        Me.txtPassword.UseSystemPasswordChar = True
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(45, 41)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Password :"
        '
        'txtPassWord2
        '
        Me.txtPassWord2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtPassWord2.BackColor = System.Drawing.Color.White
        Me.txtPassWord2.Location = New System.Drawing.Point(112, 64)
        Me.txtPassWord2.MaxLength = 16
        Me.txtPassWord2.Name = "txtPassWord2"
        Me.txtPassWord2.Size = New System.Drawing.Size(193, 20)
        Me.txtPassWord2.TabIndex = 3
        Me.txtPassWord2.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Confirm Password :"
        '
        'btnSignUp
        '
        Me.btnSignUp.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnSignUp.Location = New System.Drawing.Point(37, 190)
        Me.btnSignUp.Name = "btnSignUp"
        Me.btnSignUp.Size = New System.Drawing.Size(109, 24)
        Me.btnSignUp.TabIndex = 34
        Me.btnSignUp.Text = "Sign Up"
        Me.btnSignUp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancel.Location = New System.Drawing.Point(187, 190)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(109, 24)
        Me.btnCancel.TabIndex = 35
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'InetCheckUser
        '
        Me.InetCheckUser.Enabled = True
        Me.InetCheckUser.Location = New System.Drawing.Point(311, 12)
        Me.InetCheckUser.Name = "InetCheckUser"
        Me.InetCheckUser.OcxState = CType(resources.GetObject("InetCheckUser.OcxState"), System.Windows.Forms.AxHost.State)
        Me.InetCheckUser.Size = New System.Drawing.Size(38, 38)
        Me.InetCheckUser.TabIndex = 166
        '
        'ConfirmTerms
        '
        Me.ConfirmTerms.AutoSize = True
        Me.ConfirmTerms.Location = New System.Drawing.Point(85, 145)
        Me.ConfirmTerms.Name = "ConfirmTerms"
        Me.ConfirmTerms.Size = New System.Drawing.Size(228, 17)
        Me.ConfirmTerms.TabIndex = 32
        Me.ConfirmTerms.Text = "I confirm that I have read and agree to  the"
        Me.ConfirmTerms.UseVisualStyleBackColor = True
        '
        'TermsPrivacyLabel
        '
        Me.TermsPrivacyLabel.AutoSize = True
        Me.TermsPrivacyLabel.Location = New System.Drawing.Point(100, 165)
        Me.TermsPrivacyLabel.Name = "TermsPrivacyLabel"
        Me.TermsPrivacyLabel.Size = New System.Drawing.Size(211, 13)
        Me.TermsPrivacyLabel.TabIndex = 33
        Me.TermsPrivacyLabel.TabStop = True
        Me.TermsPrivacyLabel.Text = "terms and conditions and the Privacy policy"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 169
        Me.Label1.Text = "Sex :"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(53, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(51, 13)
        Me.Label5.TabIndex = 172
        Me.Label5.Text = "Birthday :"
        '
        'Birthday_Day
        '
        Me.Birthday_Day.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Birthday_Day.FormattingEnabled = True
        Me.Birthday_Day.Location = New System.Drawing.Point(110, 115)
        Me.Birthday_Day.Name = "Birthday_Day"
        Me.Birthday_Day.Size = New System.Drawing.Size(36, 21)
        Me.Birthday_Day.TabIndex = 29
        '
        'Birthday_Month
        '
        Me.Birthday_Month.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Birthday_Month.FormattingEnabled = True
        Me.Birthday_Month.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.Birthday_Month.Location = New System.Drawing.Point(152, 115)
        Me.Birthday_Month.Name = "Birthday_Month"
        Me.Birthday_Month.Size = New System.Drawing.Size(89, 21)
        Me.Birthday_Month.TabIndex = 30
        '
        'Birthday_Year
        '
        Me.Birthday_Year.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Birthday_Year.FormattingEnabled = True
        Me.Birthday_Year.Location = New System.Drawing.Point(247, 115)
        Me.Birthday_Year.Name = "Birthday_Year"
        Me.Birthday_Year.Size = New System.Drawing.Size(58, 21)
        Me.Birthday_Year.TabIndex = 31
        '
        'sexMale
        '
        Me.sexMale.AutoSize = True
        Me.sexMale.Location = New System.Drawing.Point(110, 93)
        Me.sexMale.Name = "sexMale"
        Me.sexMale.Size = New System.Drawing.Size(48, 17)
        Me.sexMale.TabIndex = 27
        Me.sexMale.TabStop = True
        Me.sexMale.Text = "Male"
        Me.sexMale.UseVisualStyleBackColor = True
        '
        'sexFemale
        '
        Me.sexFemale.AutoSize = True
        Me.sexFemale.Location = New System.Drawing.Point(164, 92)
        Me.sexFemale.Name = "sexFemale"
        Me.sexFemale.Size = New System.Drawing.Size(59, 17)
        Me.sexFemale.TabIndex = 28
        Me.sexFemale.TabStop = True
        Me.sexFemale.Text = "Female"
        Me.sexFemale.UseVisualStyleBackColor = True
        '
        'frmsignup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 226)
        Me.Controls.Add(Me.sexFemale)
        Me.Controls.Add(Me.sexMale)
        Me.Controls.Add(Me.Birthday_Year)
        Me.Controls.Add(Me.Birthday_Month)
        Me.Controls.Add(Me.Birthday_Day)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TermsPrivacyLabel)
        Me.Controls.Add(Me.ConfirmTerms)
        Me.Controls.Add(Me.InetCheckUser)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSignUp)
        Me.Controls.Add(Me.txtPassWord2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmsignup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sign Up for ValneNia"
        CType(Me.InetCheckUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPassWord2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSignUp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents InetCheckUser As AxInetCtlsObjects.AxInet
    Friend WithEvents ConfirmTerms As System.Windows.Forms.CheckBox
    Friend WithEvents TermsPrivacyLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Birthday_Day As System.Windows.Forms.ComboBox
    Friend WithEvents Birthday_Month As System.Windows.Forms.ComboBox
    Friend WithEvents Birthday_Year As System.Windows.Forms.ComboBox
    Friend WithEvents sexMale As System.Windows.Forms.RadioButton
    Friend WithEvents sexFemale As System.Windows.Forms.RadioButton
End Class
