Imports System.Net
Imports System.Text.RegularExpressions

Module mainmod
    ''' <summary>
    ''' The one channel browser of the program; TvModule and frmCS reach it through this field.
    ''' </summary>
    Friend frmCSWindow As New frmCS

    ''' <summary>
    ''' A structure: changing a copy read from it leaves this field unchanged, so assign the whole
    ''' value back.
    ''' </summary>
    Friend CurrentUser As tUser
    Friend URLInsert As String = ""
    Friend IPC As String = ""
    Friend NextAction As String = ""
    Friend tmpe As EventArgs
    Friend PlayListToStart As String = ""
    Friend DefaultVideo As String = ""
    Friend TVName As String = "ValneNia"
    Friend LatestVersion As String = ""
    Friend LatestNews As Double
    Friend LatestAdultNews As Double
    Friend DisplayedAdultWarning As Boolean
    Friend BoxType As Integer
    Friend cBlnDragging As Boolean
    Friend InitDownload As Integer

    ''' <summary>
    ''' Win32 values: WM_NCLBUTTONDOWN with hit-test HTCAPTION makes a window treat the press as one
    ''' on its title bar, which starts a drag.
    ''' </summary>
    Friend Const WM_NCLBUTTONDOWN As Integer = &HA1
    Friend Const HTCAPTION As Integer = 2

    Friend Structure tUser
        Dim UserEmail As String
        Dim UserPwd As String
        Dim UserID As String
        Dim DBID As String
        Dim MacAddress As String
        Dim UserOnLine As Boolean
    End Structure

    ''' <summary>
    ''' Dim fields in a Structure are Public, so code using these records reads and writes each
    ''' field directly.
    ''' </summary>
    Friend Structure tChannels
        Dim ChannelID As Long
        Dim ChannelName As String
        Dim ChannelDescription As String
        Dim ChannelURL As String
        Dim ChannelLocalUrl As String
        Dim ChannelType As String
        Dim ChannelAudioOnly As Long
        Dim Country As String
        Dim Language As String
        Dim Town As String
        Dim SubCat As String
        Dim LinkURL As String
        Dim LinkURLDescription As String
        Dim ThumbNail As String
        Dim ThumbNailUrl As String
        Dim AudioPicture As String
        Dim DisplayIndex As Integer
        Dim DefaultChannel As Long
        Dim IsMain As Boolean
        Dim Personal As Boolean
        Dim isLocal As Boolean
        Dim SubScribed As Boolean
        Dim LocalSettingsFile As String
    End Structure

    Friend Structure tStyle
        Dim StyleID As String
        Dim StyleName As String
        Dim CategoryRef As String
    End Structure

    Friend Structure tTown
        Dim TownName As String
    End Structure

    ''' <summary>
    ''' An entry of a bound list: DisplayMember "Description", ValueMember "ID".
    ''' </summary>
    Friend Class ListBoxRecord
        ''' <summary>
        ''' Set once by the constructor; exposed as properties because list binding finds
        ''' DisplayMember and ValueMember as properties, not fields.
        ''' </summary>
        Private _Description As String
        Private _ID As String
        Public Sub New(ByVal Description As String, ByVal ID As String)
            _Description = Description
            _ID = ID
        End Sub
        Public ReadOnly Property Description() As String
            Get
                Return _Description
            End Get
        End Property
        Public ReadOnly Property ID() As String
            Get
                Return _ID
            End Get
        End Property
    End Class

    Friend Class myWebBrowser
        Inherits WebBrowser
    End Class

    ''' <summary>
    ''' True when the web service answers at all, an error page included.
    ''' </summary>
    Friend Function IsConnectionAvailable() As Boolean
        ' URLInsert is spliced into the middle of the host name. Create runs outside the Try, so a
        ' malformed address throws rather than returning False.
        Dim req As WebRequest = WebRequest.Create("http://www.media" & URLInsert & "portal.example/")
        ' Five seconds; a timeout surfaces as a WebException with no response, so as False.
        req.Timeout = 5000
        Try
            req.GetResponse().Close()
            Return True
        Catch ex As WebException
            ' An error status such as 404 or 500 still carries a response and gives True; a failed
            ' name lookup gives False. Exceptions other than WebException are not caught.
            Return ex.Response IsNot Nothing
        End Try
    End Function

    Friend Function EncryptStuff(ByVal WhatText As String) As String
        Return New Encryption(TVName).EncryptData(WhatText)
    End Function

    Friend Function DecryptStuff(ByVal WhatText As String) As String
        Return New Encryption(TVName).DecryptData(WhatText)
    End Function

    Friend Function ValidateEmailAddress(ByVal EmailAddress As String) As Boolean
        Return Regex.IsMatch(EmailAddress, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>
    ''' The program's folder, where the profile lists cc.def and ln.def are kept.
    ''' </summary>
    Friend Function GetPath() As String
        Return Application.StartupPath
    End Function

    ''' <summary>
    ''' Holds the one wait window; each DisplayWaitWindow must be paired with a HideWaitWindow
    ''' before the next, because a second show replaces this reference.
    ''' </summary>
    Private WaitWindow As Form

    Friend Sub DisplayWaitWindow(ByVal OnTop As Boolean)
        WaitWindow = New Form
        WaitWindow.Text = TVName
        WaitWindow.TopMost = OnTop
        WaitWindow.FormBorderStyle = FormBorderStyle.FixedToolWindow
        WaitWindow.StartPosition = FormStartPosition.CenterScreen
        WaitWindow.Size = New Size(220, 80)
        WaitWindow.Controls.Add(New Label With {.Text = "Please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        WaitWindow.Show()
        ' Show returns at once; Refresh paints the label now, so the text shows even while the
        ' caller keeps the UI thread busy.
        WaitWindow.Refresh()
    End Sub

    Friend Sub HideWaitWindow()
        If WaitWindow IsNot Nothing Then WaitWindow.Dispose()
        WaitWindow = Nothing
    End Sub

    ''' <summary>
    ''' The video folder of a PSP or PSP memory card attached as a drive, or "" when none is.
    ''' </summary>
    Friend Function FindPSPVideoFolder() As String
        For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
            ' IsReady skips drives without media; the first ready drive with that folder wins, in
            ' the order GetDrives lists them.
            If d.IsReady AndAlso IO.Directory.Exists(IO.Path.Combine(d.RootDirectory.FullName, "MP_ROOT\100MNV01")) Then
                Return IO.Path.Combine(d.RootDirectory.FullName, "MP_ROOT\100MNV01")
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Releases the mouse capture of the control under the mouse, so that the window can take
    ''' over the drag that SendMessage(WM_NCLBUTTONDOWN, HTCAPTION) starts.
    ''' </summary>
    Friend Function ReleaseCapture() As Boolean
        ' ActiveForm is Nothing while another application has the focus; then nothing is released
        ' and False is returned.
        Dim f As Form = Form.ActiveForm
        If f Is Nothing Then Return False
        Dim c As Control = f
        Do While c IsNot Nothing
            c.Capture = False
            ' Steps down to the child under the mouse at each level, using that control's own
            ' coordinates; GetChildAtPoint gives Nothing where no child lies, which ends the loop.
            c = c.GetChildAtPoint(c.PointToClient(Control.MousePosition))
        Loop
        Return True
    End Function
End Module
