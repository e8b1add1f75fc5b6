' Stand-in for the COM class Scripting.FileSystemObject, which CreateObject cannot make here.
' It answers from the real drives through System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Scripting
    <ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject
        Public Function GetDriveName(ByVal path As String) As String
            ' Gives the root with its separator, such as "C:\", where the COM class gives "C:".
            Return IO.Path.GetPathRoot(IO.Path.GetFullPath(path))
        End Function

        Public Function GetDrive(ByVal driveSpec As String) As Drive
            Return New Drive(driveSpec)
        End Function
    End Class

    Public Class Drive
        Private ReadOnly Info As DriveInfo

        Friend Sub New(ByVal driveSpec As String)
            Info = New DriveInfo(If(driveSpec = "", IO.Path.GetPathRoot(Directory.GetCurrentDirectory()), driveSpec))
        End Sub

        ''' <summary>A number that stays the same for the drive: built from its name and size.</summary>
        Public ReadOnly Property SerialNumber As Integer
            Get
                ' Not the volume serial number that the COM Drive reports.
                Return (Info.Name & ":" & Info.TotalSize).GetHashCode() And &H7FFFFFFF
            End Get
        End Property

        Public ReadOnly Property FreeSpace As Double
            Get
                Return Info.AvailableFreeSpace
            End Get
        End Property

        Public ReadOnly Property AvailableSpace As Double
            Get
                Return Info.AvailableFreeSpace
            End Get
        End Property

        Public ReadOnly Property TotalSize As Double
            Get
                Return Info.TotalSize
            End Get
        End Property

        Public ReadOnly Property DriveLetter As String
            Get
                Return Info.Name.TrimEnd("\"c, "/"c, ":"c)
            End Get
        End Property

        Public ReadOnly Property VolumeName As String
            Get
                Return Info.VolumeLabel
            End Get
        End Property
    End Class
End Namespace
