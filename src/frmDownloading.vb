''' <summary>
''' Downloads an update executable inside a dialog and records in DownloadFailed whether it
''' succeeded. A timer tick drives the whole sequence: a background worker starts a first download
''' into a temporary file, and once that is idle, the tick starts the main download into the updates
''' folder. Progress events fill the bar, Cancel stops the client, and completion closes the form.
''' </summary>
Public Class frmDownloading
    ''' <summary>
    ''' Starts True, so closing after a cancel, an error or a bad address still reads as a failure;
    ''' only an error-free completion clears it.
    ''' </summary>
    Public DownloadFailed As Boolean = True
    Public WhatToDownload As String = ""
    Public WhereToDownload As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmDownloading_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabling the timer first makes the sequence run only once.
        Timer1.Enabled = False
        BackgroundWorker1.RunWorkerAsync()
        ' Pumping messages keeps the dialog responsive while waiting; the main download starts
        ' only after both the worker and its client are idle.
        While BackgroundWorker1.IsBusy
            Application.DoEvents()
        End While

        While WebClient1.IsBusy
            Application.DoEvents()
        End While

        ' Dots are removed from LatestVersion, so a version of 1.2.3 becomes 123 in the file name.
        WhatToDownload = _
            "http://www.updates" + URLInsert + "server.example/downloads/app/upd_app" + Replace(LatestVersion, ".", "") + ".exe"
        WhereToDownload = Application.StartupPath + "\updates\upd_mbox.exe"
        'Parse the URI of what you want to download, then download it if the uri is ok
        Dim uri As Uri
        Try
            uri = New Uri(WhatToDownload)
            downloadProgressBar.Value = 0
            webClient.DownloadFileAsync(uri, WhereToDownload)
        Catch exceptionObject As UriFormatException
            MessageBox.Show(exceptionObject.Message)
        End Try

    End Sub

    Private Sub webClient_DownloadFileCompleted(ByVal sender As Object, _
        ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles webClient.DownloadFileCompleted
        If e.Error Is Nothing Then
            DownloadFailed = False
        Else
            MessageBox.Show( _
                "Download Not Complete: " + e.Error.Message)
        End If
        ' Close, not Hide, ends the dialog: under Mono a dialog ended by Hide leaves the other
        ' windows disabled.
        Close()
    End Sub

    Private Sub webClient_DownloadProgressChanged(ByVal sender As Object, _
        ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles webClient.DownloadProgressChanged
        ' The bar stays in marquee mode until the first progress report, then switches to blocks
        ' so the percentage can show.
        If downloadProgressBar.Style = ProgressBarStyle.Marquee Then
            downloadProgressBar.Style = ProgressBarStyle.Blocks
        End If
        downloadProgressBar.Value = e.ProgressPercentage
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        webClient.CancelAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim uri As Uri = New Uri("http://www.updates" + URLInsert + "server.example")
        WebClient1.DownloadFileAsync(uri, Application.StartupPath & "\f.tmp")
    End Sub
End Class
