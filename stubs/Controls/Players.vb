' Stand-ins for the Windows Media Player control (AxWMPLib / WMPLib) and the QuickTime control
' (AxQTOControlLib / QTOControlLib), renderers that are not to be had here. Setting URL fetches the
' media through HTTP (the program's proxy applies) and reports Playing (3); once PlaySeconds have
' passed it reports MediaEnded (8) then Ready (10). Nothing is drawn or heard.
Imports System.ComponentModel
Imports System.Net
Imports System.Threading

Namespace WMPLib
    Public Enum WMPPlayState
        wmppsUndefined = 0
        wmppsStopped = 1
        wmppsPaused = 2
        wmppsPlaying = 3
        wmppsMediaEnded = 8
        wmppsTransitioning = 9
        wmppsReady = 10
    End Enum

    Public Class IWMPMedia
        Public Property sourceURL As String = ""
        Public Property name As String = ""
        Public Property bytes As Integer
    End Class

    Public Class IWMPControls
        Private ReadOnly Player As AxWMPLib.AxWindowsMediaPlayer
        Friend Sub New(ByVal player As AxWMPLib.AxWindowsMediaPlayer)
            Me.Player = player
        End Sub
        Public Sub play()
            ' Fetches the media again and plays from the start, where the real control's play
            ' resumes paused media.
            Player.URL = Player.URL
        End Sub
        Public Sub [stop]()
            Player.StopPlaying()
        End Sub
    End Class
End Namespace

Namespace AxWMPLib
    Public Class _WMPOCXEvents_PlayStateChangeEvent
        Public newState As Integer
        Public Sub New(ByVal newState As Integer)
            Me.newState = newState
        End Sub
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    ''' <summary>A media player that fetches what it is given and plays it for PlaySeconds.</summary>
    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements ISupportInitialize

        Public Shared PlaySeconds As Double = 10
        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Private Generation As Integer
        Private ReadOnly EndTimer As New System.Windows.Forms.Timer()
        Public Property OcxState As AxHost.State
        Public Property uiMode As String = "full"
        Public ReadOnly Property currentMedia As New WMPLib.IWMPMedia()
        Public ReadOnly Property Ctlcontrols As WMPLib.IWMPControls
        ''' <summary>
        ''' Can be set from outside, where the real control's playState is read-only.
        ''' </summary>
        Public Property playState As WMPLib.WMPPlayState

        Public Sub New()
            Ctlcontrols = New WMPLib.IWMPControls(Me)
            AddHandler EndTimer.Tick, AddressOf MediaEnded
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Property URL As String
            Get
                Return currentMedia.sourceURL
            End Get
            Set(ByVal value As String)
                StopPlaying()
                currentMedia.sourceURL = value
                currentMedia.name = IO.Path.GetFileNameWithoutExtension(value)
                If String.IsNullOrEmpty(value) Then Return
                Dim context As SynchronizationContext = SynchronizationContext.Current
                Dim started As Integer = Generation
                Dim worker As New Thread(
                    Sub()
                        Dim ok As Boolean = True
                        Try
                            Using client As New WebClient()
                                currentMedia.bytes = If(IO.File.Exists(value), IO.File.ReadAllBytes(value), client.DownloadData(value)).Length
                            End Using
                        Catch
                            ok = False
                        End Try
                        Dim report As SendOrPostCallback =
                            Sub(o)
                                If started <> Generation Then Return
                                If ok Then
                                    ChangeState(WMPLib.WMPPlayState.wmppsPlaying)
                                    EndTimer.Interval = CInt(Math.Max(1, PlaySeconds * 1000))
                                    EndTimer.Start()
                                Else
                                    ChangeState(WMPLib.WMPPlayState.wmppsReady)
                                End If
                            End Sub
                        If context Is Nothing Then report(Nothing) Else context.Post(report, Nothing)
                    End Sub)
                worker.IsBackground = True
                worker.Start()
            End Set
        End Property

        Friend Sub StopPlaying()
            Generation += 1
            EndTimer.Stop()
            If playState = WMPLib.WMPPlayState.wmppsPlaying Then ChangeState(WMPLib.WMPPlayState.wmppsStopped)
        End Sub

        Private Sub MediaEnded(ByVal sender As Object, ByVal e As EventArgs)
            EndTimer.Stop()
            ChangeState(WMPLib.WMPPlayState.wmppsMediaEnded)
            ChangeState(WMPLib.WMPPlayState.wmppsReady)
        End Sub

        Private Sub ChangeState(ByVal state As WMPLib.WMPPlayState)
            playState = state
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent(state))
        End Sub
    End Class
End Namespace

Namespace QTOControlLib
    Public Enum QTSizingModeEnum
        qtControlFitsMovie
        qtMovieFitsControl
        qtMovieFitsControlMaintainAspectRatio
        qtMovieCenteredInControl
        qtManualSizing
    End Enum
End Namespace

Namespace AxQTOControlLib
    ''' <summary>The QuickTime control: the same player, addressed by URL or FileName.</summary>
    Public Class AxQTControl
        Inherits AxWMPLib.AxWindowsMediaPlayer

        Public Property Sizing As QTOControlLib.QTSizingModeEnum

        Public Property FileName As String
            Get
                Return URL
            End Get
            Set(ByVal value As String)
                URL = value
            End Set
        End Property
    End Class
End Namespace
