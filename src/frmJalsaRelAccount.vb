Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6.Support

''' <summary>
''' Edits a directory profile kept in the per-user settings store under the
''' "JalsaRelVOIP"/"JalsaRelProfile" section. Load fills the text boxes from saved values, builds
''' the pick lists (country and language from optional tab-separated def files) and reselects each
''' saved code. OK validates the input. If the ID, password or email differ from what is saved, it
''' registers with the directory server before saving every field back. UpdateDirectory and
''' GetIPAddress both send HTTP requests through the AxInet1 control, and the public Cancel flag
''' tells the caller whether the profile was saved.
''' </summary>
Public Class frmJalsaRelAccount
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays True from Load until OK has saved every setting, so closing with Cancel, the window's
    ''' close box or a failed validation all leave it True for the caller to read.
    ''' </summary>
    Public Cancel As Boolean


    ''' <summary>
    ''' Passed as the second argument of AxInet1.OpenURL so each request's response comes back as
    ''' text that InStr and Mid can search.
    ''' </summary>
    Const icString As Integer = 0
    Private Sub frmJalsaRelAccount_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Starts pessimistic; only the successful end of btnOK_Click clears it.
        Cancel = True

        ' Receives the leading numeric code of each def-file line before it is stored as item
        ' data.
        Dim a As Long


        JalsaRelID.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "")
        JalsaRelPassword.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "")
        ProfileEmail.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", "")
        ProfileFirstName.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilefirstname", "")
        ProfileLastName.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelastname", "")

        ' Every pick list gets a blank entry at index 0 with item data 0, so a saved code of 0
        ' reselects "no choice".
        ProfileGender.Items.Add("")
        SetItemData(ProfileGender, 0, 0)

        ProfileGender.Items.Add("Female")
        SetItemData(ProfileGender, 1, 1)

        ProfileGender.Items.Add("Male")
        SetItemData(ProfileGender, 2, 2)


        Dim tString As String
        Dim intFileNo As Integer
        Dim q As Short
        Dim ccValue As Long

        ' Saved codes are restored by matching item data, not list position. The stored text must
        ' be numeric for CShort to convert it, and a code with no matching entry leaves
        ' SelectedIndex at -1.
        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", "0"))
        For ccValue = 0 To ProfileGender.Items.Count - 1
            If q = GetItemData(ProfileGender, CInt(ccValue)) Then ProfileGender.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue

        ProfileBirthDay.Items.Add("")
        SetItemData(ProfileBirthDay, 0, 0)

        ' Days 1 to 31 are added at indexes equal to their value, so the item data and the index
        ' agree.
        For ccValue = 1 To 31
            ProfileBirthDay.Items.Add(CStr(ccValue))
            SetItemData(ProfileBirthDay, CInt(ccValue), CInt(ccValue))
        Next ccValue

        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", "0"))
        For ccValue = 0 To ProfileBirthDay.Items.Count - 1
            If q = GetItemData(ProfileBirthDay, CInt(ccValue)) Then ProfileBirthDay.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue

        ProfileBirthMonth.Items.Add("")
        SetItemData(ProfileBirthMonth, 0, 0)
        ProfileBirthMonth.Items.Add("January")
        SetItemData(ProfileBirthMonth, 1, 1)
        ProfileBirthMonth.Items.Add("February")
        SetItemData(ProfileBirthMonth, 2, 2)
        ProfileBirthMonth.Items.Add("March")
        SetItemData(ProfileBirthMonth, 3, 3)
        ProfileBirthMonth.Items.Add("April")
        SetItemData(ProfileBirthMonth, 4, 4)
        ProfileBirthMonth.Items.Add("May")
        SetItemData(ProfileBirthMonth, 5, 5)
        ProfileBirthMonth.Items.Add("June")
        SetItemData(ProfileBirthMonth, 6, 6)
        ProfileBirthMonth.Items.Add("July")
        SetItemData(ProfileBirthMonth, 7, 7)
        ProfileBirthMonth.Items.Add("August")
        SetItemData(ProfileBirthMonth, 8, 8)
        ProfileBirthMonth.Items.Add("September")
        SetItemData(ProfileBirthMonth, 9, 9)
        ProfileBirthMonth.Items.Add("October")
        SetItemData(ProfileBirthMonth, 10, 10)
        ProfileBirthMonth.Items.Add("November")
        SetItemData(ProfileBirthMonth, 11, 11)
        ProfileBirthMonth.Items.Add("December")
        SetItemData(ProfileBirthMonth, 12, 12)

        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", "0"))
        For ccValue = 0 To ProfileBirthMonth.Items.Count - 1
            If q = GetItemData(ProfileBirthMonth, CInt(ccValue)) Then ProfileBirthMonth.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue

        ProfileBirthYear.Items.Add("")
        SetItemData(ProfileBirthYear, 0, 0)
        ' The list grows by one entry each year because it runs up to the current year taken from
        ' the clock.
        For ccValue = 1900 To CLng(Year(Now))
            ProfileBirthYear.Items.Add(CStr(ccValue))
            ' Index 0 is the blank entry, so each year is stored one place past its offset from
            ' 1899 with the year itself as item data: 1900 lands at index 1 and 1985 at index 86,
            ' with data 1985.
            SetItemData(ProfileBirthYear, CInt(ccValue - 1899), CInt(ccValue))
        Next ccValue

        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", "0"))
        For ccValue = 0 To ProfileBirthYear.Items.Count - 1
            If q = GetItemData(ProfileBirthYear, CInt(ccValue)) Then ProfileBirthYear.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue


        ProfileCity.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecity", "")
        ProfileState.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilestate", "")

        ProfileCountry.Items.Add("")
        SetItemData(ProfileCountry, 0, 0)
        ' Country preselects the blank entry, so a saved code that matches nothing still shows a
        ' blank entry instead of no selection.
        ProfileCountry.SelectedIndex = 0

        ' Without cc.def in the GetPath folder, only two hard-coded countries are offered.
        ' Otherwise every line of the file becomes one entry.
        If System.IO.File.Exists(GetPath & "\cc.def") = False Then

            ProfileCountry.Items.Add("UNITED KINGDOM")
            SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, 225)

            ProfileCountry.Items.Add("UNITED STATES")
            SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, 226)

        Else
            intFileNo = FreeFile()

            FileOpen(intFileNo, GetPath & "\cc.def", OpenMode.Input, OpenAccess.Default)

            Do Until EOF(intFileNo) = True

                tString = LineInput(intFileNo)

                ' Val reads the leading number of a line such as "12<tab>Name" and gives 12. A
                ' line with no leading digits gives 0.
                a = CLng(Val(tString))

                ' Keeps the text after the first tab. If a line has no tab, InStr returns 0, so
                ' Mid starts at 1 and the whole line, number included, becomes the display text.
                tString = Mid(tString, InStr(tString, Chr(9)) + 1)

                tString = Trim(tString)

                ProfileCountry.Items.Add(tString)
                ' Entries are appended after the blank, so the new item's index is Items.Count -
                ' 1.
                SetItemData(ProfileCountry, ProfileCountry.Items.Count - 1, CInt(a))

            Loop

            FileClose(intFileNo)

        End If


        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", "0"))
        For ccValue = 0 To ProfileCountry.Items.Count - 1
            If q = GetItemData(ProfileCountry, CInt(ccValue)) Then ProfileCountry.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue

        ProfileLanguage.Items.Add("")
        SetItemData(ProfileLanguage, 0, 0)

        ' Same def-file scheme as the country list. The fallback adds a single language at fixed
        ' index 1.
        If System.IO.File.Exists(GetPath & "\ln.def") = False Then

            ProfileLanguage.Items.Add("English")
            SetItemData(ProfileLanguage, 1, 29)

        Else

            intFileNo = FreeFile()
            FileOpen(intFileNo, GetPath & "\ln.def", OpenMode.Input, OpenAccess.Default)

            Do Until EOF(intFileNo) = True
                tString = LineInput(intFileNo)

                a = CLng(Val(tString))
                tString = Mid(tString, InStr(tString, Chr(9)) + 1)
                tString = Trim(tString)

                ProfileLanguage.Items.Add(tString)
                SetItemData(ProfileLanguage, ProfileLanguage.Items.Count - 1, CInt(a))

            Loop
            FileClose(intFileNo)
        End If

        ' The default of 29 equals the item data given to the fallback English entry, so a profile
        ' never saved selects English when ln.def is absent.
        q = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", "29"))
        For ccValue = 0 To ProfileLanguage.Items.Count - 1
            If q = GetItemData(ProfileLanguage, CInt(ccValue)) Then ProfileLanguage.SelectedIndex = CInt(ccValue) : Exit For
        Next ccValue

        ProfileHomePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilehomephone", "")
        ProfileOfficePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileofficephone", "")
        ProfileMobilePhone.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilemobilephone", "")
        ProfileAboutME.Text = GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileaboutme", "")

        ' The check state is stored as its integer value. A missing setting defaults to Checked.
        ProfileDisplay.CheckState = CShort(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profiledisplay", CStr(System.Windows.Forms.CheckState.Checked)))

    End Sub
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        ' Trimming first means the space check below only rejects spaces inside the ID.
        JalsaRelID.Text = Trim(JalsaRelID.Text)

        If InStr(JalsaRelID.Text, " ") > 0 Then
            MsgBox("You cannot have spaces in your directory ID")
            Exit Sub
        End If

        JalsaRelPassword.Text = Trim(JalsaRelPassword.Text)

        ' The server is contacted only when the ID, password or email changed from the saved
        ' values. ID and email are compared without regard to case and the password exactly, so
        ' other profile edits are saved locally without a request.
        If LCase(JalsaRelID.Text) <> LCase(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", "")) Or JalsaRelPassword.Text <> GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", "") Or LCase(ProfileEmail.Text) <> LCase(GetSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", "")) Then


            ' Both buttons are disabled and the wait cursor shown during the request. Each early
            ' exit below has to restore both buttons and the cursor, or the form stays locked.
            btnOK.Enabled = False
            btnCancel.Enabled = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' When both ID and password are empty, validation and registration are skipped and the
            ' form falls through to save the profile locally.
            If Len(JalsaRelID.Text) > 0 Or Len(JalsaRelPassword.Text) > 0 Then


                If Len(JalsaRelID.Text) < 6 Then
                    MsgBox("The ID should be at least 6 characters")
                    btnOK.Enabled = True
                    btnCancel.Enabled = True

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    JalsaRelID.Focus()

                    Exit Sub
                End If
                If Len(JalsaRelPassword.Text) < 6 Then
                    MsgBox("The Password should be at least 6 characters")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    btnOK.Enabled = True
                    btnCancel.Enabled = True
                    JalsaRelPassword.Focus()
                    Exit Sub
                End If
                If ValidateEmailAddress(ProfileEmail.Text) = False Then
                    MsgBox("Please enter a valid email address")
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    btnOK.Enabled = True
                    btnCancel.Enabled = True
                    ProfileEmail.Focus()
                    Exit Sub


                End If


                Dim retn As String
                ' UpdateDirectory returns an empty string on success and a message otherwise, so
                ' any non-empty result is shown and the save is abandoned.
                retn = UpdateDirectory(JalsaRelID.Text, JalsaRelPassword.Text, GetIPAddress("WAN"))

                If Len(retn) > 0 Then
                    MsgBox(retn)
                    btnOK.Enabled = True
                    btnCancel.Enabled = True

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    Exit Sub
                End If

            End If


            ' Restores the cursor on the success path. The buttons are not re-enabled here because
            ' the form closes once saving ends.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If


        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileid", JalsaRelID.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilepassword", JalsaRelPassword.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilefirstname", ProfileFirstName.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelastname", ProfileLastName.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileemail", ProfileEmail.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecity", ProfileCity.Text)
        ' A SelectedIndex of -1 means nothing was chosen. It is saved as "0", the same code as the
        ' blank entry, so Load treats both alike.
        If ProfileCountry.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilecountry", CStr(GetItemData(ProfileCountry, ProfileCountry.SelectedIndex)))
        End If
        If ProfileGender.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilegender", CStr(GetItemData(ProfileGender, ProfileGender.SelectedIndex)))
        End If
        If ProfileBirthDay.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthday", CStr(GetItemData(ProfileBirthDay, ProfileBirthDay.SelectedIndex)))
        End If
        If ProfileBirthMonth.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthmonth", CStr(GetItemData(ProfileBirthMonth, ProfileBirthMonth.SelectedIndex)))
        End If
        If ProfileBirthYear.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilebirthyear", CStr(GetItemData(ProfileBirthYear, ProfileBirthYear.SelectedIndex)))
        End If
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilestate", ProfileState.Text)
        If ProfileLanguage.SelectedIndex = -1 Then
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", "0")
        Else
            SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilelanguage", CStr(GetItemData(ProfileLanguage, ProfileLanguage.SelectedIndex)))
        End If
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilehomephone", ProfileHomePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileofficephone", ProfileOfficePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profilemobilephone", ProfileMobilePhone.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profileaboutme", ProfileAboutME.Text)
        SaveSetting("JalsaRelVOIP", "JalsaRelProfile", "profiledisplay", CStr(ProfileDisplay.CheckState))

        ' Cleared only after every SaveSetting call, so the caller sees False only when the whole
        ' profile was written.
        Cancel = False

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub
    ''' <summary>
    ''' Sends the profile to the directory server as one GET query and returns "" on success, or a
    ''' message for the user to read.
    ''' </summary>
    Public Function UpdateDirectory(ByVal OceanID As String, ByVal OceanP As String, ByVal oceanIP As String) As String

        Dim retString As String = ""
        Dim oceanurl As String
        Dim boolPass As Boolean


        ' ID, password and the optional fields are URL-encoded. The IP is appended as given.
        oceanurl = "http://www.dir" & URLInsert & "svc.example/connect/directory_update.asp?ID=" & UrlEncode(OceanID)
        oceanurl = oceanurl & "&P=" & UrlEncode(OceanP)
        oceanurl = oceanurl & "&IP=" & oceanIP

        ' Optional fields are added only when non-empty, so the server leaves them out instead of
        ' getting blank values.
        If Len(ProfileFirstName.Text) > 0 Then
            oceanurl = oceanurl & "&FN=" & UrlEncode(ProfileFirstName.Text)
        End If
        If Len(ProfileLastName.Text) > 0 Then
            oceanurl = oceanurl & "&LN=" & UrlEncode(ProfileLastName.Text)
        End If
        If Len(ProfileEmail.Text) > 0 Then
            oceanurl = oceanurl & "&EM=" & UrlEncode(ProfileEmail.Text)
        End If
        If Len(ProfileCity.Text) > 0 Then
            oceanurl = oceanurl & "&CT=" & UrlEncode(ProfileCity.Text)
        End If
        ' Country is always sent, as 0 when nothing is selected, matching the code Load uses for
        ' the blank entry.
        If ProfileCountry.SelectedIndex = -1 Then
            oceanurl = oceanurl & "&CN=0"
        Else
            oceanurl = oceanurl & "&CN=" & CStr(GetItemData(ProfileCountry, ProfileCountry.SelectedIndex))
        End If

        oceanurl = oceanurl & "&PD=" & CStr(ProfileDisplay.CheckState)

        ' Stops any request still running on the shared control before starting this one.
        AxInet1.Cancel()

        Dim tstring As String
        tstring = ""
        ' Any exception from OpenURL is swallowed and leaves tstring empty, which the checks below
        ' report as a connection failure.
        Try
            tstring = AxInet1.OpenURL(oceanurl, icString)

        Catch
        End Try

        boolPass = True

        If tstring = "" Then
            boolPass = False
        End If

        ' A reply without the RESPONSE marker counts as no connection, even when it is non-empty.
        If InStr(tstring, "<RESPONSE>") = 0 Then
            boolPass = False
        End If

        ' Only the OK marker lets the function return "". The ERROR marker keeps boolPass True, so
        ' its explanatory message survives. Any other reply falls to the connection message, which
        ' replaces retString.
        If InStr(tstring, "<RESPONSE>OK</RESPONSE>") > 0 Then
        Else
            If InStr(tstring, "<RESPONSE>ERROR</RESPONSE>") > 0 Then
                retString = "If you used this id before, then you have entered an invalid password and/or email address." & vbCrLf & "If you are entering a new ID then this ID/and or email address already exists."
            Else
                boolPass = False
            End If
        End If


        If boolPass = False Then

            retString = "Could not connect to internet, please check connection"

        End If

        UpdateDirectory = retString

    End Function

    ''' <summary>
    ''' Asks the server how it sees this machine's address first. If that fails, it falls back to
    ''' WMI and reads the addresses of the first IP-enabled adapter whose description contains the
    ''' given name. Returns "" when neither gives a value.
    ''' </summary>
    Private Function GetIPAddress(ByVal Adapter As String) As String

        Dim GetIP As String
        Dim oWMI As Object
        Dim adapters As Object
        Dim adapte As Object

        Dim oceanurl As String

        GetIP = ""

        AxInet1.Cancel()
        oceanurl = "http://www.dir" & URLInsert & "svc.example/connect/stunned.asp"
        Dim tstring As String
        tstring = ""
        Try
            tstring = AxInet1.OpenURL(oceanurl, icString)
        Catch

        End Try

        Dim boolPass As Boolean
        boolPass = True
        If tstring = "" Then boolPass = False

        If InStr(tstring, "<IP_ADDRESS>") = 0 Then boolPass = False

        If boolPass = True Then

            ' Skips the 12 characters of "<IP_ADDRESS>" so GetIP starts at the value itself.
            GetIP = Mid(tstring, InStr(tstring, "<IP_ADDRESS>") + 12)


            ' Cuts at the next "<". For "<IP_ADDRESS>abc</IP_ADDRESS>" the result is "abc". The
            ' value must be followed by a "<", or Mid gets a negative length.
            GetIP = Mid(GetIP, 1, InStr(GetIP, "<") - 1)

        Else

            Dim adaptStr As String = Adapter

            ' Maps the name "Dialup Adapter" to "WAN" before the description search, so both names
            ' match the same adapters.
            If adaptStr = "Dialup Adapter" Then adaptStr = "WAN"

            oWMI = GetObject("winmgmts:")

            ' Only adapters with IP enabled are listed, so disabled adapters can't supply an
            ' address.
            adapters = oWMI.execquery("SELECT * FROM Win32_NetworkAdapterConfiguration where IPEnabled=True")
            For Each adapte In adapters
                If InStr(1, adapte.Description, adaptStr) > 0 Then
                    ' IPAddress is an array, and Join separates its entries with spaces, so an
                    ' adapter with several addresses returns them all in one string.
                    GetIP = Join(adapte.IPAddress)
                    Exit For
                End If
            Next adapte

        End If


        GetIPAddress = GetIP
    End Function

    ''' <summary>
    ''' Asks the server to email the account details for the entered address. Only a reply
    ''' containing "&lt;OK&gt;" counts as success.
    ''' </summary>
    Private Sub btnRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetrieve.Click

        ' Only an empty box is rejected here. The address is not checked with ValidateEmailAddress
        ' before sending.
        If ProfileEmail.Text.Length = 0 Then
            MsgBox("Please enter an e-mail address you want to retrieve the id and password for")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        Dim oceanurl As String
        oceanurl = "http://www.dir" & URLInsert & "svc.example/connect/retrieve_password.asp?em=" & UrlEncode(ProfileEmail.Text)

        AxInet1.Cancel()

        Dim tstring As String
        tstring = ""
        Try
            tstring = AxInet1.OpenURL(oceanurl, icString)
        Catch

        End Try

        Dim boolPass As Boolean
        boolPass = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If tstring = "" Then boolPass = False

        ' A swallowed exception, an empty reply and a server reply without "<OK>" all show the
        ' same connection message.
        If InStr(tstring, "<OK>") > 0 Then boolPass = True

        If boolPass = False Then
            MsgBox("Could not connect to the internet, please check your settings and try again")
        Else
            MsgBox("The account details linked to this email address have been sent to " & ProfileEmail.Text)
        End If


    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ' Opens the FAQ page with the system's default handler for the URL.
        System.Diagnostics.Process.Start("http://www.dir" & URLInsert & "svc.example/asp/faq.asp")

    End Sub
End Class
