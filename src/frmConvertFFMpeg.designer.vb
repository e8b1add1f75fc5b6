<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConvertFFMpeg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConvertFFMpeg))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SourceBox = New System.Windows.Forms.TextBox()
        Me.btnBrowseSource = New System.Windows.Forms.Button()
        Me.btnBrowseTarget = New System.Windows.Forms.Button()
        Me.TargetBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ConvertType = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(164, 153)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 23)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "&Start"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(242, 153)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "&Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Source :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SourceBox
        '
        Me.SourceBox.Location = New System.Drawing.Point(75, 18)
        Me.SourceBox.Name = "SourceBox"
        Me.SourceBox.Size = New System.Drawing.Size(322, 20)
        Me.SourceBox.TabIndex = 25
        '
        'btnBrowseSource
        '
        Me.btnBrowseSource.Location = New System.Drawing.Point(403, 16)
        Me.btnBrowseSource.Name = "btnBrowseSource"
        Me.btnBrowseSource.Size = New System.Drawing.Size(72, 23)
        Me.btnBrowseSource.TabIndex = 26
        Me.btnBrowseSource.Text = "&Browse"
        '
        'btnBrowseTarget
        '
        Me.btnBrowseTarget.Location = New System.Drawing.Point(403, 127)
        Me.btnBrowseTarget.Name = "btnBrowseTarget"
        Me.btnBrowseTarget.Size = New System.Drawing.Size(72, 23)
        Me.btnBrowseTarget.TabIndex = 29
        Me.btnBrowseTarget.Text = "&Browse"
        '
        'TargetBox
        '
        Me.TargetBox.Location = New System.Drawing.Point(75, 127)
        Me.TargetBox.Name = "TargetBox"
        Me.TargetBox.Size = New System.Drawing.Size(322, 20)
        Me.TargetBox.TabIndex = 28
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(25, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Target :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConvertType
        '
        Me.ConvertType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ConvertType.FormattingEnabled = True
        Me.ConvertType.Location = New System.Drawing.Point(75, 49)
        Me.ConvertType.Name = "ConvertType"
        Me.ConvertType.Size = New System.Drawing.Size(322, 21)
        Me.ConvertType.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Convert To :"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Supported File Types (.3gp;.mov)|*.3gp;*.mov|All Files (*.*)|*.*"
        '
        'frmConvertFFMpeg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 186)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ConvertType)
        Me.Controls.Add(Me.btnBrowseTarget)
        Me.Controls.Add(Me.TargetBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnBrowseSource)
        Me.Controls.Add(Me.SourceBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConvertFFMpeg"
        Me.Text = "Convert Video"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SourceBox As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowseSource As System.Windows.Forms.Button
    Friend WithEvents btnBrowseTarget As System.Windows.Forms.Button
    Friend WithEvents TargetBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ConvertType As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

End Class
