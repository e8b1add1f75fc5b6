<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVideoCode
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
        Me.AutoStartLabel = New System.Windows.Forms.Label
        Me.AutoStartBox = New System.Windows.Forms.TextBox
        Me.NoAutoStartLabel = New System.Windows.Forms.Label
        Me.NoAutoStartBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'AutoStartLabel
        '
        Me.AutoStartLabel.AutoSize = True
        Me.AutoStartLabel.Location = New System.Drawing.Point(12, 9)
        Me.AutoStartLabel.Name = "AutoStartLabel"
        Me.AutoStartLabel.Size = New System.Drawing.Size(250, 13)
        Me.AutoStartLabel.TabIndex = 0
        Me.AutoStartLabel.Text = "Code to paste in your page (starts playing at once):"
        '
        'AutoStartBox
        '
        Me.AutoStartBox.Location = New System.Drawing.Point(12, 25)
        Me.AutoStartBox.Multiline = True
        Me.AutoStartBox.Name = "AutoStartBox"
        Me.AutoStartBox.ReadOnly = True
        Me.AutoStartBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.AutoStartBox.Size = New System.Drawing.Size(410, 90)
        Me.AutoStartBox.TabIndex = 1
        '
        'NoAutoStartLabel
        '
        Me.NoAutoStartLabel.AutoSize = True
        Me.NoAutoStartLabel.Location = New System.Drawing.Point(12, 127)
        Me.NoAutoStartLabel.Name = "NoAutoStartLabel"
        Me.NoAutoStartLabel.Size = New System.Drawing.Size(262, 13)
        Me.NoAutoStartLabel.TabIndex = 2
        Me.NoAutoStartLabel.Text = "Code to paste in your page (starts when play is clicked):"
        '
        'NoAutoStartBox
        '
        Me.NoAutoStartBox.Location = New System.Drawing.Point(12, 143)
        Me.NoAutoStartBox.Multiline = True
        Me.NoAutoStartBox.Name = "NoAutoStartBox"
        Me.NoAutoStartBox.ReadOnly = True
        Me.NoAutoStartBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.NoAutoStartBox.Size = New System.Drawing.Size(410, 90)
        Me.NoAutoStartBox.TabIndex = 3
        '
        'frmVideoCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(434, 245)
        Me.Controls.Add(Me.NoAutoStartBox)
        Me.Controls.Add(Me.NoAutoStartLabel)
        Me.Controls.Add(Me.AutoStartBox)
        Me.Controls.Add(Me.AutoStartLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVideoCode"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Video Code"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AutoStartLabel As System.Windows.Forms.Label
    Friend WithEvents AutoStartBox As System.Windows.Forms.TextBox
    Friend WithEvents NoAutoStartLabel As System.Windows.Forms.Label
    Friend WithEvents NoAutoStartBox As System.Windows.Forms.TextBox
End Class
