' Declares the form's shared state fields with their starting values, builds the designer controls
' in the constructor, and releases the designer's component container on disposal. Nothing here
' reads or changes the fields after they are set up.
Imports ShockwaveFlashObjects
Imports System.ComponentModel
Imports System.Threading
Imports System.Console
Imports System.Drawing.Printing
Imports System.Web
Imports System.Runtime.InteropServices.Marshal
Partial Public Class frmCS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Fields"

    ''' <summary>
    ''' Each Boolean flag in this region starts False and each String starts as an empty string.
    ''' </summary>
    Friend IsChannelsBusy As Boolean = False

    Friend LastCA As String = ""

    Dim isAdultVideoBusy As Boolean = False

    Dim isRadioBusy As Boolean = False

    Friend FullRadioList As Boolean = True

    Dim IsPodCastBusy As Boolean = False

    Dim isPodCastTrackBusy As Boolean = False

    Dim isTVBusy As Boolean = False

    Friend FullTVList As Boolean = True

    Dim isMusicBusy As Boolean = False

    Dim isFavouritesBusy As Boolean = False

    Dim isFeaturedArtistBusy As Boolean = False

    Dim LastFeatured As String = ""

    Dim isVideoBusy_Youtube As Boolean = False

    Dim isvideoProcessing_YouTube As Boolean = False

    Dim isVideoBusy_Google As Boolean = False

    Dim isVideoProcessing_Google As Boolean = False

    Dim isVideoBusy_MetaCafe As Boolean = False

    Dim isVideoProcessing_MetaCafe As Boolean = False

    Dim IsVideoBusy_MySpace As Boolean = False

    Dim IsVideoProcessing_MySpace As Boolean = False

    Dim isVideoBusy_Redraw As Boolean = False

    Friend CurrentSubscribeFolder As String = ""

    Friend CurrentSubscribeURL As String = ""

    Friend SkipMouseMove As Boolean = False

    Dim isChannelTypesBusy As Boolean = False

    ''' <summary>
    ''' Starts at -1, which lies outside any zero-based index.
    ''' </summary>
    Friend SelectedPlayListItem As Long = -1

    ''' <summary>
    ''' VB array bounds are inclusive upper limits, so (10, 0) gives 11 rows by 1 column of
    ''' tChannels, 11 elements in all.
    ''' </summary>
    Friend VideoSearchArray(10, 0) As tChannels

    Friend SelectedSearchListItem As Long = -1

    Friend selectedPlaySearchItem As Long = -1

    Friend VideoTagSearch As Boolean = False

    Friend PlayListBusy As Boolean = False

    Friend PlayListInSearch As Boolean = False

    Friend VideoQueryInProcess As String = ""

    Friend VideoQueryPageInProcess As String = ""
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, so the designer controls exist before anything else on
    ''' the form touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose. When disposing is False, or
        ' the container was never created, this step is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs in every case, after the container has been released.
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows InetCtl Vars"
#End Region

#Region " Windows Form Designer generated code "

#End Region

End Class
