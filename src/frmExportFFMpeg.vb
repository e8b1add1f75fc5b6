Imports System.Text
Imports System.Threading
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Runs ffmpeg.exe from the application folder and turns its Duration and time= lines into a
''' percentage. With Opacity 0 the form stays invisible and reports to ExportParent instead.
''' </summary>
Public Class frmExportFFMpeg
    Dim MyProcess As System.Diagnostics.Process
    Dim m_OutPutThread As Thread
    Dim m_ErrorThread As Thread
    Dim m_TextToAdd As String
    Dim m_TextLock As New Object
    Friend Inputfile As String
    Friend OutPutFile As String
    Friend OutPutParam As String
    ''' <summary>Where the finished file is copied to as well, e.g. a PSP; empty for none.</summary>
    Friend CopyTo As String = ""
    Dim TotalTime As Integer
    Dim TotalFrames As Integer
    Friend ProgressIndex As Integer = 0
    Friend ExportParent As Object

    ''' <summary>
    ''' Each step has its own Try, so a process or thread never created, because StartTimer had not
    ''' fired, does not skip the later steps.
    ''' </summary>
    Private Sub frmExportFFMpeg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If MyProcess.HasExited = False Then MyProcess.Kill()
        Catch ex As Exception

        End Try
        Try
            MyProcess.Close()
        Catch ex As Exception

        End Try
        Try
            m_OutPutThread.Abort()
        Catch ex As Exception

        End Try
        Try
            m_ErrorThread.Abort()
        Catch ex As Exception

        End Try
        If Me.Opacity = 0 Then
            ExportParent.DownLoadComplete(ProgressIndex)
        End If
    End Sub

    Private Sub frmExportFFMpeg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub StartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTimer.Tick
        StartTimer.Stop()
        If CheckIfDemo() Then
            OutPutParam = OutPutParam & " -t 00:00:20 "
        End If
        MyProcess = New System.Diagnostics.Process
        MyProcess.StartInfo.FileName = Application.StartupPath & "\ffmpeg.exe"
        ' OutPutParam needs a leading and trailing space, e.g. " -b 500k " gives -y -i "a.avi" -b
        ' 500k "b.mp4". -y lets ffmpeg replace the "empty" placeholder that claimed the output name,
        ' and ffmpeg gets the output path with this system's separators.
        MyProcess.StartInfo.Arguments = "-y -i """ & Inputfile & """" & OutPutParam & """" & OutPutFile.Replace("\", IO.Path.DirectorySeparatorChar) & """"
        MyProcess.StartInfo.RedirectStandardError = True
        MyProcess.StartInfo.RedirectStandardInput = True
        MyProcess.StartInfo.RedirectStandardOutput = True
        MyProcess.StartInfo.UseShellExecute = False
        MyProcess.StartInfo.CreateNoWindow = True
        Try
            MyProcess.Start()
            ' create a thread to constantly read the output of the process
            m_OutPutThread = New Thread(AddressOf StreamOutput)
            m_OutPutThread.IsBackground = True
            m_OutPutThread.Start()
            ' create a thread to constantly read the error output of the process
            m_ErrorThread = New Thread(AddressOf StreamError)
            m_ErrorThread.IsBackground = True
            m_ErrorThread.Start()
        Catch ex As Exception
            ' An encoder that cannot start is told, and the form closes so that ExportParent hears
            ' of it.
            MsgBox("This file could not be exported" & vbCrLf & ex.Message)
            CloseTimer.Start()
        End Try
    End Sub

    Private Sub StreamOutput()
        ' This function will read each line in the stream returned from the process, then pass the line on

        Dim sLine As String = MyProcess.StandardOutput.ReadLine()
        Try
            ' The loop ends only when ReadLine returns Nothing at end of stream and Length throws;
            ' the Catch then posts a final line.
            While sLine.Length >= 0

                If sLine.Length > 0 Then
                    AddText(ConvertFromOEM(sLine))
                End If
                sLine = MyProcess.StandardOutput.ReadLine()
            End While
        Catch ex As Exception
            AddText("Done")
        End Try

    End Sub

    Private Function ConvertFromOEM(ByVal text As String) As String
        Try
            Return Encoding.GetEncoding(System.Globalization.CultureInfo.InstalledUICulture.TextInfo.OEMCodePage).GetString(Encoding.Default.GetBytes(text))
        Catch ex As Exception
            Return "nothing"
        End Try

    End Function

    Private Sub StreamError()
        ' This function will read each line in the error stream returned from the process, then pass the line on
        Dim sLine As String = MyProcess.StandardError.ReadLine()
        Try
            While sLine.Length >= 0

                If sLine.Length > 0 Then
                    AddText(ConvertFromOEM(sLine))
                End If
                sLine = MyProcess.StandardError.ReadLine()
            End While
        Catch ex As Exception
            AddText("Done Exporting")
        End Try

    End Sub

    Private Sub AddText(ByVal Text As String)
        ' Invoke runs on the UI thread and blocks until it finishes, and the lock keeps the other
        ' reader thread out meanwhile, so m_TextToAdd is not overwritten before it is read.
        SyncLock m_TextLock
            m_TextToAdd = Text
            Me.Invoke(New MethodInvoker(AddressOf AddTextToTextBox))
        End SyncLock
    End Sub

    Private Sub AddTextToTextBox()

        ' add the exptected whole length of time
        Dim newval As Integer
        Dim valu As String
        ' Example: "Duration: 00:01:30.40, start..." gives 0*3600 + 1*60 + CLng(30.40) = 90
        ' seconds. Only the first Duration line counts, and "Duration: N/A" (a stream) leaves it 0.
        If InStr(m_TextToAdd, "Duration", CompareMethod.Binary) > 0 And TotalTime = 0 And InStr(m_TextToAdd, "Duration: N/A", CompareMethod.Binary) = 0 Then

            valu = VB.Mid(m_TextToAdd, InStr(m_TextToAdd, "Duration") + 9)
            valu = Trim(VB.Mid(valu, 1, InStr(valu, ",") - 1))
            TotalTime = CLng(VB.Mid(valu, 1, InStr(valu, ":") - 1)) * 60 * 60
            valu = VB.Mid(valu, InStr(valu, ":") + 1)
            TotalTime = TotalTime + (CLng(VB.Mid(valu, 1, (InStr(valu, ":") - 1))) * 60)
            valu = VB.Mid(valu, InStr(valu, ":") + 1)
            TotalTime = TotalTime + CLng(valu)

        End If
        ' work out total frames
        If InStr(m_TextToAdd, "fps", CompareMethod.Binary) > 0 And TotalFrames = 0 Then
            valu = VB.Mid(m_TextToAdd, InStrRev(m_TextToAdd, ",", -1, CompareMethod.Binary) + 1)
            TotalFrames = Val(valu)
            TotalFrames = TotalTime * TotalFrames
        End If
        ' display time, once the whole length is known
        If InStr(m_TextToAdd, "time=", CompareMethod.Binary) > 0 And TotalTime > 0 Then
            m_TextToAdd = VB.Mid(m_TextToAdd, InStr(m_TextToAdd, "time=") + 5)
            ' Example: time=45.00 gives 45; with TotalTime 90 that is 50. Values above 100 are
            ' skipped because the bar's Maximum is 100.
            newval = Val(m_TextToAdd)
            SaveProgress.Style = System.Windows.Forms.ProgressBarStyle.Blocks
            newval = newval / TotalTime * 100
            If newval <= 100 Then

                If SaveProgress.Value <> newval Then SaveProgress.Value = newval
                If Me.Opacity = 0 Then ExportParent.UpdateProgress("exporting", ProgressIndex, newval)

            End If
            Application.DoEvents()
        End If

        ' below checks the exiting of the module; the streams' last lines ("Done", "Done Exporting")
        ' come as ffmpeg exits, before HasExited may tell it, so for them the exit is waited for
        If m_TextToAdd.StartsWith("Done") Then MyProcess.WaitForExit()
        If MyProcess.HasExited Then
            ' Closing is left to CloseTimer a second later rather than done inside this Invoke
            ' callback.
            CloseTimer.Start()
            Exit Sub
        End If


    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        CloseTimer.Stop()
        ' Once ffmpeg has written the file whole, it is copied to CopyTo.
        If CopyTo <> "" Then
            Try
                If MyProcess.ExitCode = 0 Then IO.File.Copy(OutPutFile, CopyTo)
            Catch ex As Exception
                MsgBox("The file could not be copied to " & CopyTo & vbCrLf & ex.Message)
            End Try
        End If
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
End Class
