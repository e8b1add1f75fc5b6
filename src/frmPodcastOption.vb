''' <summary>
''' A three-way choice dialog. Each button sets WhatToDo, sets DialogResult and closes the form, so
''' the caller of ShowDialog reads both. Save and Play both return OK and differ only in WhatToDo,
''' while Cancel returns Cancel.
''' </summary>
Public Class frmPodcastOption
    ''' <summary>
    ''' Read by the caller after ShowDialog: "save", "play", or "" when the box was cancelled.
    ''' </summary>
    Public WhatToDo As String = ""

    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click
        WhatToDo = "save"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Play_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Play_Button.Click
        WhatToDo = "play"
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cleared so that a reused instance does not keep an earlier save or play choice.
        WhatToDo = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
