''' <summary>
''' Lets the user pick a source file, an output format and a destination, then hands them to
''' frmExportFFMpeg to run the conversion. Load fills the ConvertType list and the TargetTypes array
''' in the same order, so a list index also indexes its format key. Browsing for a target needs an
''' existing source file and builds the save filter and default name from the chosen item's text. OK
''' turns the format key into extra FFmpeg options, passes paths and options to the export form,
''' starts that form's timer and closes this one.
''' </summary>
Public Class frmConvertFFMpeg

    ''' <summary>
    ''' Format keys stored at the same index as their ConvertType item; after Load the array holds
    ''' one extra empty slot at the end, because each add grows it after filling.
    ''' </summary>
    Private TargetTypes() As String


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'preparing the FFmpeg command

        Dim OutputParam As String = "" ' with that variable i will add some special options depending of the targetext Selected
        ' Depends on TargetTypes and ConvertType.Items staying in the same order; Load selects
        ' index 0, so a valid index is expected here.
        Dim ext As String = TargetTypes(ConvertType.SelectedIndex) ' get the type selected

        If ext = "flv" Then
            OutputParam = " -y -ab 64 -ar 22050 -b 200 -r 25 "
        ElseIf ext = "archos" Then
            OutputParam = " -acodec adpcm_ima_wav "
            ' If required to avoid showing the same msgbox everytime
            If Not Msgbox_Once("After conversion you can copy the file to the Video directory on your Archos Player") Then Exit Sub
        ElseIf ext = "sweexblizzard" Then
            OutputParam = " -vcodec mpeg4 -acodec aac "
            ' A False result from Msgbox_Once leaves the handler before the export form is
            ' created, so nothing starts and this form stays open.
            If Not Msgbox_Once("After conversion you can copy the file to the Video directory on your Blizard Player") Then Exit Sub
        ElseIf ext = "sweexblaze" Then
            OutputParam = " -vtag XVID "
            If Not Msgbox_Once("After conversion you can transfer the file your Blaze using the AMV convertor tool included on the Blaze cd") Then Exit Sub
        ElseIf ext = "itunes" Then
            OutputParam = " -vcodec mpeg4 -acodec aac "
            If Not Msgbox_Once("You have chosen to convert to format compatible with iTunes. In your iTunes software choose ""File""..and then ""Add File to Library"" from the drop down menu.") Then Exit Sub
        ElseIf ext = "quicktime" Then
            ' These three formats add no options, so only the target file's name, including its
            ' extension, guides the output.
            OutputParam = " "
        ElseIf ext = "mp3" Then
            OutputParam = " "
        ElseIf ext = "wav" Then
            OutputParam = " "
        End If
        Dim frm As New frmExportFFMpeg
        frm.OutPutFile = TargetBox.Text
        frm.OutPutParam = OutputParam
        frm.Inputfile = SourceBox.Text
        frm.Opacity = 1
        ' The export form's timer is started before the form is shown.
        frm.StartTimer.Start()
        ' The title comes from the save dialog, which btwBrowseTarget_Click sets to "Select
        ' Destination"; if the target was typed without browsing, it is whatever title the dialog
        ' already had.
        frm.Text = SaveFileDialog1.Title
        frm.Show()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmConvertFFMpeg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts with one slot; each block fills the last slot and then grows the array, keeping
        ' key i aligned with item i.
        ReDim TargetTypes(0)

        ConvertType.Items.Add("iTunes - Video, Optimized (.avi)")
        TargetTypes(UBound(TargetTypes)) = "itunes"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Flash Video (.flv)")
        TargetTypes(UBound(TargetTypes)) = "flv"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Archos - Video, Optimized (.avi)")
        TargetTypes(UBound(TargetTypes)) = "archos"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Sweex Blizzard - Video, Optimized (.mp4)")
        TargetTypes(UBound(TargetTypes)) = "sweexblizzard"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Sweex Blaze - Video, Optimized (.avi)")
        TargetTypes(UBound(TargetTypes)) = "sweexblaze"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Quicktime - Video, Optimized (.mov)")
        TargetTypes(UBound(TargetTypes)) = "quicktime"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("MP3 - Audio (.mp3)")
        TargetTypes(UBound(TargetTypes)) = "mp3"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ConvertType.Items.Add("Wave file - Audio (.wav)")
        TargetTypes(UBound(TargetTypes)) = "wav"
        ReDim Preserve TargetTypes(UBound(TargetTypes) + 1)

        ' Guarantees a selection, so SelectedIndex is valid when OK is pressed.
        ConvertType.SelectedIndex = 0
    End Sub

    Private Sub btnBrowseSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseSource.Click
        OpenFileDialog1.Title = "Select File to Convert"
        ' Clears the previous choice so the dialog does not open with an old file name.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        SourceBox.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub btwBrowseTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseTarget.Click
        ' The default target name is derived from the source path, so a source must exist first.
        If Not IO.File.Exists(SourceBox.Text) Then MsgBox("Select a Source File") : Exit Sub
        SaveFileDialog1.Title = "Select Destination"

        Dim Ext As String
        Dim StrTitle As String
        ' For "Flash Video (.flv)", "(" is at position 13, so StrTitle is "Flash Video " and Ext
        ' starts as ".flv)"; the next step drops the ")" to give ".flv".
        StrTitle = Mid(ConvertType.Text, 1, InStr(ConvertType.Text, "(") - 1)
        Ext = Mid(ConvertType.Text, InStr(ConvertType.Text, "(") + 1)
        Ext = Mid(Ext, 1, Ext.Length - 1)
        ' The source's extension is swapped for the target's, e.g. "C:\clip.3gp" becomes
        ' "C:\clip.flv"; a source name with no extension just gets it added.
        SaveFileDialog1.FileName = IO.Path.ChangeExtension(SourceBox.Text, Ext)
        ' The filter takes the form "description|pattern", here "Flash Video |*.flv".
        SaveFileDialog1.Filter = StrTitle & "|*" & Ext
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Cancelling the dialog exits above and leaves any earlier target unchanged.
        TargetBox.Text = SaveFileDialog1.FileName
    End Sub

End Class
