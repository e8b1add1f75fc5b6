Public Class frmAboutValneNia

    ''' <summary>
    ''' Name and version come from the assembly's attributes through My.Application.Info; without
    ''' a title attribute the assembly's name is shown.
    ''' </summary>
    Private Sub frmAboutValneNia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = "About " & ApplicationTitle
        LabelProductName.Text = ApplicationTitle
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
    End Sub
End Class
