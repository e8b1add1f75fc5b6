Module Routines
    ''' <summary>
    ''' Shows the message with a "don't show again" box until the user ticks it. False when the
    ''' user cancels.
    ''' </summary>
    Friend Function Msgbox_Once(ByVal WhatText As String) As Boolean
        Dim Key As String = CStr(WhatText.GetHashCode())
        If GetSetting("Valnenia", "msgboxonce", Key, "0") = "1" Then Return True
        Dim f As New frmMessageBox_notagain
        f.DisplayText.Text = WhatText
        f.ShowDialog()
        If f.NotAgain.Checked And Not f.Cancel Then SaveSetting("Valnenia", "msgboxonce", Key, "1")
        Msgbox_Once = Not f.Cancel
        f.Dispose()
    End Function

    Friend Function UrlEncode(ByVal WhatText As String) As String
        Return System.Net.WebUtility.UrlEncode(WhatText)
    End Function

    ''' <summary>
    ''' Hands a message to a window of this program. A mouse-down on the caption
    ''' (WM_NCLBUTTONDOWN, HTCAPTION) moves the window with the mouse until the button is let go.
    ''' A window of another process cannot be reached here and gets nothing.
    ''' </summary>
    Friend Function SendMessage(ByVal hWnd As Long, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Long
        Dim target As Control = Control.FromHandle(New IntPtr(hWnd))
        If target Is Nothing Then Return 0
        If wMsg = WM_NCLBUTTONDOWN And wParam = HTCAPTION Then
            Dim f As Form = target.FindForm
            Dim offset As New Size(Control.MousePosition.X - f.Left, Control.MousePosition.Y - f.Top)
            Do While Control.MouseButtons = MouseButtons.Left
                f.Location = Control.MousePosition - offset
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
        End If
        Return 0
    End Function

    ''' <summary>
    ''' A window of this program whose title is lpWindowName, or 0. Windows of other programs (the
    ''' browser frmStart looks for) cannot be seen here.
    ''' </summary>
    Friend Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
        For Each f As Form In Application.OpenForms
            If f.Text = lpWindowName Then Return f.Handle.ToInt32
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Brings the window of this program with that handle to the front; a window of another
    ''' process cannot be reached here and gets nothing.
    ''' </summary>
    Friend Function SetForegroundWindow(ByVal hWnd As Long) As Long
        Dim target As Control = Control.FromHandle(New IntPtr(hWnd))
        If target IsNot Nothing Then target.FindForm.Activate()
        Return 0
    End Function
End Module
