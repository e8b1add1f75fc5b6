<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Answers the message boxes that the program shows while a test drives it: each box's text is
''' recorded and the box is closed with the given answer.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New Collections.Generic.List(Of String)
    Private ReadOnly Answer As DialogResult
    Private WithEvents Closer As New Timer With {.Interval = 100}

    Public Sub New(Optional ByVal answer As DialogResult = DialogResult.OK)
        Me.Answer = answer
        Closer.Start()
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType.Name = "MessageBoxForm" Then
                Seen.Add(CStr(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
    End Sub
End Class
