''' <summary>
''' Demo-version dialog that says only the first 20 seconds will be exported and offers three exits:
''' launching unlock.exe, opening frmBuyApp on the vendor's cart, or continuing. ShowDemo fills in
''' the message, and Buying records whether the purchase path closed the form.
''' </summary>
Public Class frmDemo
    Friend Buying As Boolean = False
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If System.IO.File.Exists(Application.StartupPath & "\unlock.exe") Then
            ' The unlock program gets activation.AuthorizeFile as its argument, and End then stops
            ' the whole application.
            System.Diagnostics.Process.Start(Application.StartupPath & "\unlock.exe ", activation.AuthorizeFile)
            End
        Else
            MsgBox("Could not find unlock.exe, please reinstall software")
        End If
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        frmBuyApp.Tag = "http://www.vendor.example/asp/buycart_valnenia_app.asp?newproduct=1111&clearcache=1"
        frmBuyApp.Timer1.Start()
        frmBuyApp.Show()
        ' The buy window copies the TopMost setting of whichever main form QTI selects.
        If QTI Then
            frmBuyApp.TopMost = frmTVQT.TopMost
        Else
            frmBuyApp.TopMost = frmTV.TopMost
        End If

        Buying = True
        Me.Close()
    End Sub

    Private Sub frmDemo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Me.Close()
    End Sub

    Public Sub ShowDemo()
        Label1.Text = "The first 20 seconds will be exported. To Export the in full,"
        Label1.Text = Label1.Text + vbNewLine + vbNewLine + "please upgrade to the full version."
    End Sub
End Class
