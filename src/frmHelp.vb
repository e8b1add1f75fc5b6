''' <summary>
''' Shows help pages in a browser control built at load time. Load puts a new mainmod.myWebBrowser
''' filling the form in WebBrowser1, with drag-drop and shortcuts turned off. On its first tick,
''' Timer1 goes once to the address held in Tag, and NavigateToURL goes to any other address.
''' </summary>
Public Class frmHelp

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        WebBrowser1.Navigate(Me.Tag)
    End Sub
    Friend Sub NavigateToURL(ByVal WhatURL As String)
        WebBrowser1.Navigate(WhatURL)
    End Sub
    Private Sub frmHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WebBrowser1 = New mainmod.myWebBrowser
        WebBrowser1.Name = "WebBrowser1"
        WebBrowser1.Top = 1
        WebBrowser1.Left = 1
        WebBrowser1.Width = Me.Width
        WebBrowser1.Height = Me.Height
        WebBrowser1.Visible = True
        WebBrowser1.Dock = DockStyle.Fill
        WebBrowser1.AllowWebBrowserDrop = False
        WebBrowser1.WebBrowserShortcutsEnabled = False
        Me.Controls.Add(WebBrowser1)

    End Sub
End Class
