''' <summary>
''' Hosts a news page in WebBrowser1 and hides the loading indicator once navigation completes.
''' Navigation to any other address is sent to the system instead of the embedded browser.
''' </summary>
Public Class frmNews

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

    End Sub

    Private Sub frmNews_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowser1.Navigated
        ' Other addresses are cancelled before loading, so in practice this runs once the news
        ' page itself has arrived.
        LoadingLabel.Hide()
        LoadingPicture.Hide()
    End Sub

    Private Sub WebBrowser1_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles WebBrowser1.Navigating
        ' Only this exact news address, built around URLInsert, loads inside the form; anything
        ' else, such as a clicked link, is cancelled here.
        If e.Url.ToString <> "http://www.sample" + URLInsert + "site.example/appconnect/news_no_adult.php" Then
            'Create a circular reference so that when the link is clicked, this cancels it, but then navigates away from the page to the link specified
            e.Cancel = True
            ' Only http and https addresses are passed to Process.Start; links with any other
            ' scheme are dropped.
            If e.Url.Scheme = Uri.UriSchemeHttp OrElse e.Url.Scheme = Uri.UriSchemeHttps Then
                System.Diagnostics.Process.Start(e.Url.AbsoluteUri)
            End If
        End If
    End Sub
End Class
