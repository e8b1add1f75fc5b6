<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportFFMpeg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportFFMpeg))
        Me.StartTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SaveProgress = New System.Windows.Forms.ProgressBar()
        Me.CloseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'StartTimer
        '
        Me.StartTimer.Interval = 2000
        '
        'SaveProgress
        '
        Me.SaveProgress.Location = New System.Drawing.Point(12, 12)
        Me.SaveProgress.Name = "SaveProgress"
        Me.SaveProgress.Size = New System.Drawing.Size(241, 18)
        Me.SaveProgress.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.SaveProgress.TabIndex = 0
        '
        'CloseTimer
        '
        Me.CloseTimer.Interval = 1000
        '
        'frmExportFFMpeg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(265, 42)
        Me.ControlBox = False
        Me.Controls.Add(Me.SaveProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportFFMpeg"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Exporting ...."
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StartTimer As System.Windows.Forms.Timer
    Friend WithEvents SaveProgress As System.Windows.Forms.ProgressBar
    Friend WithEvents CloseTimer As System.Windows.Forms.Timer
End Class
