''' <summary>
''' Works through a queue of clips one at a time. An item is downloaded through frmSaveFlash when
''' its local file is missing; otherwise it is decoded and passed to frmExportFFMpeg. Callers fill
''' the queue with AddDownLoad, and StartTimer_Tick starts the first item. Worker forms report back
''' through UpdateProgress and DownLoadComplete, and DownLoadComplete calls GetNextFile again.
''' DownLoadList keeps one spare empty slot at its end, so real items are 0 to UBound-1 and match
''' the StatusList rows.
''' </summary>
Public Class frmDownLoadExport
    Private Structure s_Download
        Dim OutputParam As String
        Dim LocalFile As String
        Dim DownLoadURL As String
        Dim Name As String
        Dim OutputFile As String
        Dim FileDone As Boolean
        Dim NeedsExporting As Boolean
    End Structure
    Dim DownLoadList(0) As s_Download
    ''' <summary>
    ''' Fills the spare slot, then grows the array to make a new spare. The new row is UBound-1:
    ''' after the first add, UBound is 1, so row 0 gets Pending.
    ''' </summary>
    Public Sub AddDownLoad(ByVal downloadURL As String, ByVal LocalFile As String, ByVal OutputParam As String, ByVal Name As String, ByVal OutPutFile As String, ByVal NeedsExporting As Boolean)
        DownLoadList(UBound(DownLoadList)).DownLoadURL = downloadURL
        DownLoadList(UBound(DownLoadList)).LocalFile = LocalFile
        DownLoadList(UBound(DownLoadList)).OutputParam = OutputParam
        DownLoadList(UBound(DownLoadList)).Name = Name
        DownLoadList(UBound(DownLoadList)).OutputFile = OutPutFile
        DownLoadList(UBound(DownLoadList)).FileDone = False
        DownLoadList(UBound(DownLoadList)).NeedsExporting = NeedsExporting
        ReDim Preserve DownLoadList(UBound(DownLoadList) + 1)
        StatusList.Items.Add(Name)
        StatusList.Items.Item(UBound(DownLoadList) - 1).SubItems.Add("Pending")
    End Sub
    Private Sub GetNextFile()
        ' A disabled Cancel button is the cancel signal and closes the form before another item
        ' starts.
        If btnCancel.Enabled = False Then
            Me.Close()
            Exit Sub
        End If

        Dim i As Integer

        For i = 0 To UBound(DownLoadList) - 1
            ' FileDone is set before work starts so the item is never picked twice. Only the first
            ' unfinished item is handled here; the next starts when DownLoadComplete calls back.
            If DownLoadList(i).FileDone = False Then
                If System.IO.File.Exists(DownLoadList(i).LocalFile) = False Then
                    DownLoadList(i).FileDone = True
                    DownloadFile(i)
                Else
                    DownLoadList(i).FileDone = True
                    ExportFile(i)
                End If
                Exit For
            End If
        Next

        ' The loop leaves i at UBound only when no unfinished item was found, so the form closes.
        If i >= UBound(DownLoadList) Then
            Me.Close()
        End If
    End Sub
    Private Sub DownloadFile(ByVal arrayIndex As Integer)
        Dim FrmDownload As New frmSaveFlash

        FrmDownload.Text = "Downloading " + DownLoadList(arrayIndex).Name
        FrmDownload.DownloadURL = DownLoadList(arrayIndex).DownLoadURL
        FrmDownload.FlashDownload = DownLoadList(arrayIndex).LocalFile
        FrmDownload.ExportFlash = DownLoadList(arrayIndex).NeedsExporting
        FrmDownload.OutPutFile = DownLoadList(arrayIndex).OutputFile
        FrmDownload.OutPutParam = DownLoadList(arrayIndex).OutputParam
        FrmDownload.ProgressIndex = arrayIndex
        FrmDownload.ExportParent = Me
        FrmDownload.Timer1.Enabled = True
    End Sub
    Private Sub ExportFile(ByVal ArrayIndex As Integer)
        Dim i As Integer
        Dim objFSO
        objFSO = CreateObject("Scripting.FileSystemObject")
        Dim currentDrive = objFSO.GetDrive(objFSO.GetDriveName(Application.StartupPath))

        ' The key is the digits of the absolute serial number of the program's drive, e.g. serial
        ' -1234 gives "1234".
        Dim temp As String = Math.Abs(currentDrive.SerialNumber)
        Dim temp3 As String = ""
        For i = 0 To temp.Length - 1
            If IsNumeric(temp.Chars(i)) Then
                temp3 = temp3 + temp.Chars(i)
            End If
        Next

        If temp3 = "" Then temp3 = "123483823"
        Dim binFile() As Byte
        binFile = My.Computer.FileSystem.ReadAllBytes(DownLoadList(ArrayIndex).LocalFile)
        Dim acount As Integer = 0
        Dim j As Integer = 0
        Dim tempNumber As Integer
        While j < 201
            ' A file shorter than 201 bytes throws here and is reported as not exportable, and the
            ' queue goes on with the next clip.
            Try

                ' Subtracts the next key digit from each of the first 201 bytes, cycling through
                ' the key. A negative result gets 255 added: byte 3 minus digit 7 gives -4, stored
                ' as 251.
                tempNumber = binFile(j) - Val(temp3.Chars(acount))
                If tempNumber < 0 Then
                    tempNumber = tempNumber + 255
                End If

                binFile(j) = tempNumber
            Catch ex As Exception
                MsgBox("This file could not be exported")
                DownLoadComplete(ArrayIndex)
                Exit Sub
            End Try

            acount = acount + 1
            If acount >= temp3.Length Then acount = 0
            j = j + 1

        End While

        Dim BinaryFilename As String = My.Computer.FileSystem.GetTempFileName
        ' Replaces the last three characters of the temp name with flv, so the decoded bytes go to
        ' a new file.
        BinaryFilename = Mid(BinaryFilename, 1, BinaryFilename.Length - 3) + "flv"
        My.Computer.FileSystem.WriteAllBytes(BinaryFilename, binFile, False)

        Dim frmExportFile As New frmExportFFMpeg()
        frmExportFile.OutPutFile = DownLoadList(ArrayIndex).OutputFile
        frmExportFile.OutPutParam = DownLoadList(ArrayIndex).OutputParam
        frmExportFile.Inputfile = BinaryFilename
        frmExportFile.ProgressIndex = ArrayIndex
        frmExportFile.ExportParent = Me
        frmExportFile.StartTimer.Start()
        frmExportFile.Show()
    End Sub
    Function UpdateProgress(ByVal action As String, ByVal WhatIndex As Integer, ByVal whatPercentage As Integer) As Boolean

        ' Each item spans 200 units: the first 100 for "exporting", the second 100 for any other
        ' action. With 3 items, item 1 at 50% of another action gives 1*200+100+50=350 of 600, so
        ' the bar shows 58.
        Dim maxprogress As Long = StatusList.Items.Count * 2 * 100
        Dim currentprogress As Long

        ProgressBar1.Style = ProgressBarStyle.Blocks

        If StatusList.Items.Item(WhatIndex).SubItems.Item(1).Text <> action & " " & whatPercentage & "%" Then
            StatusList.Items.Item(WhatIndex).SubItems.Item(1).Text = action & " " & whatPercentage & "%"
            If action = "exporting" Then
                currentprogress = WhatIndex * 2 * 100 + whatPercentage
            Else
                currentprogress = WhatIndex * 2 * 100 + 100 + whatPercentage
            End If
            If whatPercentage <= maxprogress Then
                ProgressBar1.Value = currentprogress / maxprogress * 100
            End If

            Me.Refresh()
        End If
        ' A False return means Cancel was pressed. DoEvents keeps the form and its Cancel button
        ' responsive.
        UpdateProgress = btnCancel.Enabled
        System.Windows.Forms.Application.DoEvents()
    End Function
    ''' <summary>
    ''' The export error path also calls this, so a failed item still moves the queue on.
    ''' </summary>
    Public Sub DownLoadComplete(ByVal WhatIndex As Integer)
        DownLoadList(WhatIndex).FileDone = True
        StatusList.Items.Item(WhatIndex).SubItems.Item(1).Text = "Done"
        System.Windows.Forms.Application.DoEvents()
        GetNextFile()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub StartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTimer.Tick
        StartTimer.Stop()
        GetNextFile()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Hides rather than closes; the next GetNextFile call closes the form.
        btnCancel.Enabled = False
        Me.Text = "Cancelling Export"
        Me.Hide()
    End Sub

    Private Sub frmDownLoadExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub frmDownLoadExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
