<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTVQT
    Inherits frmTV

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.AudioPanel = New System.Windows.Forms.PictureBox
        Me.QTBox = New AxQTOControlLib.AxQTControl
        CType(Me.AudioPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QTBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AudioPanel
        '
        Me.AudioPanel.BackColor = System.Drawing.Color.Black
        Me.AudioPanel.Location = New System.Drawing.Point(0, 0)
        Me.AudioPanel.Name = "AudioPanel"
        Me.AudioPanel.Size = New System.Drawing.Size(480, 3)
        Me.AudioPanel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.AudioPanel.TabIndex = 15
        Me.AudioPanel.TabStop = False
        Me.AudioPanel.Visible = False
        '
        'QTBox
        '
        Me.QTBox.Enabled = True
        Me.QTBox.Location = New System.Drawing.Point(0, 0)
        Me.QTBox.Name = "QTBox"
        Me.QTBox.Size = New System.Drawing.Size(480, 360)
        Me.QTBox.Sizing = QTOControlLib.QTSizingModeEnum.qtMovieFitsControl
        Me.QTBox.TabIndex = 14
        '
        'frmTVQT
        '
        Me.Controls.Add(Me.AudioPanel)
        Me.Controls.Add(Me.QTBox)
        Me.QTBox.BringToFront()
        Me.AudioPanel.BringToFront()
        Me.Name = "frmTVQT"
        CType(Me.AudioPanel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QTBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AudioPanel As System.Windows.Forms.PictureBox
    Friend WithEvents QTBox As AxQTOControlLib.AxQTControl
End Class
