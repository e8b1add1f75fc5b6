''' <summary>
''' Gathers UI actions that open secondary forms: a settings dialog built from the login form, video
''' conversion, and the purchase window, plus a helper that rebuilds a video file address from a
''' thumbnail address. The QTI flag chooses which main form (frmTVQT or frmTV) supplies TopMost and
''' Tag values. Settings are read from and written back to the "valnenia" application settings
''' store.
''' </summary>
Module TvModule
    ''' <summary>
    ''' When True, frmTVQT is the source of TopMost and button Tags; otherwise frmTV is.
    ''' </summary>
    Friend QTI As Boolean

    Public Sub ToolStripMenuSetup_Click()
        If QTI = True Then
            frmLogin.TopMost = frmTVQT.TopMost
        Else
            frmLogin.TopMost = frmTV.TopMost
        End If
        frmLogin.txtEmail.Enabled = False
        frmLogin.txtPassword.Enabled = False
        frmLogin.ForgotPassWord.Hide()
        frmLogin.GetNewUserName.Hide()
        frmLogin.Text = "Settings"
        frmLogin.btnSignIn.Text = "Ok"
        ' Stored credentials are encrypted and are used only when "rememberuid" is "1".
        If GetSetting("valnenia", "profile", "rememberuid", "0") = "1" Then
            frmLogin.txtEmail.Text = DecryptStuff(GetSetting("valnenia", "profile", "lastprofileemail", ""))
            frmLogin.txtPassword.Text = DecryptStuff(GetSetting("valnenia", "profile", "lastprofilepassword", ""))
        Else
            ' Ok checks the disabled boxes as sign-in does, so they show the signed-in user.
            frmLogin.txtEmail.Text = CurrentUser.UserEmail
            frmLogin.txtPassword.Text = CurrentUser.UserPwd
        End If
        ' The stored "0"/"1" text converts to Unchecked/Checked, and SaveSetting later writes the
        ' enum back as its numeric text, so the round trip stays consistent.
        frmLogin.chkSignInAutomatically.CheckState = GetSetting("valnenia", "profile", "autosignin", "0")
        frmLogin.chkRememberUidPwd.CheckState = GetSetting("valnenia", "profile", "rememberuid", "0")
        frmLogin.chkKeepSavedVids.CheckState = GetSetting("valnenia", "profile", "keeplocalvids", "0")
        ' ShowDialog blocks, so the three settings are saved only after the dialog closes, however
        ' it was closed.
        frmLogin.ShowDialog()
        SaveSetting("valnenia", "profile", "autosignin", frmLogin.chkSignInAutomatically.CheckState)
        SaveSetting("valnenia", "profile", "rememberuid", frmLogin.chkRememberUidPwd.CheckState)
        SaveSetting("valnenia", "profile", "keeplocalvids", frmLogin.chkKeepSavedVids.CheckState)
        ' Disposing the default instance means the next use of frmLogin gets a fresh form.
        frmLogin.Dispose()
    End Sub

    Public Sub ConvertVideo()
        frmConvertFFMpeg.ShowDialog()
        frmConvertFFMpeg.Dispose()
    End Sub
    Public Sub btnPurchase_Click()
        If QTI = True Then
            ' The Tag is set before Show, so frmBuyApp and its timer can read it once the window
            ' opens.
            frmBuyApp.Tag = frmTVQT.btnPurchase.Tag
        Else
            frmBuyApp.Tag = frmTV.btnPurchase.Tag
        End If
        frmBuyApp.Timer1.Start()
        frmBuyApp.Show()
        If QTI = True Then
            frmBuyApp.TopMost = frmTVQT.TopMost
        Else
            frmBuyApp.TopMost = frmTV.TopMost
        End If
    End Sub
    Public Sub labelPurchase_Click()
        If QTI = True Then
            frmBuyApp.Tag = frmTVQT.LabelPurchase.Tag
        Else
            frmBuyApp.Tag = frmTV.LabelPurchase.Tag
        End If
        frmBuyApp.Timer1.Start()
        frmBuyApp.Show()
        If QTI = True Then
            frmBuyApp.TopMost = frmTVQT.TopMost
        Else
            frmBuyApp.TopMost = frmTV.TopMost
        End If
    End Sub

    Public Function GetMySpaceFeed(ByVal WhatThumbNail As String) As String
        Dim strBaseUrl As String
        Dim strContent As String
        Dim strPartyID As String
        Dim strFileName As String
        Dim strBaseUL As String = ""
        Dim strThumbNail As String = WhatThumbNail
        strBaseUrl = ""
        strContent = ""
        strPartyID = ""
        strFileName = ""
        ' Each step drops text up to the next separator; if a "/" is missing, InStr returns 0 and
        ' Mid gets length -1, which raises an ArgumentException.
        strThumbNail = Mid(strThumbNail, InStr(strThumbNail, "//") + 2)
        strThumbNail = Mid(strThumbNail, InStr(strThumbNail, "/") + 1)
        strBaseUrl = Mid(strThumbNail, 1, InStr(strThumbNail, "/") - 1)
        strThumbNail = Mid(strThumbNail, InStr(strThumbNail, "/") + 1)
        strContent = Mid(strThumbNail, 1, InStr(strThumbNail, "/") - 1)
        strThumbNail = Mid(strThumbNail, InStr(strThumbNail, "/") + 1)
        strPartyID = Mid(strThumbNail, 1, InStr(strThumbNail, "/") - 1)
        strThumbNail = Mid(strThumbNail, InStr(strThumbNail, "/") + 1)
        strFileName = Mid(strThumbNail, 1, InStr(strThumbNail, "_") - 1)
        ' The prefix length is the digit count of the first path segment plus one, e.g. segment
        ' "12" takes 3 characters, so file name "4567890" gives "456", which is padded to
        ' "0000456".
        strBaseUL = Mid$(strFileName, 1, Len(CStr(Val(strBaseUrl))) + 1)
        While Len(strBaseUL) < 7
            strBaseUL = "0" + strBaseUL
        End While
        GetMySpaceFeed = "http://content.movies.myspace.com/" & strBaseUL & "/" & strContent & "/" & strPartyID & "/" & strFileName & ".flv"
    End Function

End Module
