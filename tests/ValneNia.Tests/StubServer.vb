''' <summary>
''' Starts the stand-in server (stubs/Server) for the tests that talk to the web service, unless
''' one is already listening, and sends this process's requests through it as the program's
''' .config does.
''' </summary>
Public Class StubServer
    Public Const Port As Integer = 8642
    Private Shared Started As Process

    Public Shared Sub Ensure()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & Port)
        If Listening() Then Return
        Dim exe As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Server/bin/Debug/net48/StubServer.exe"))
        ' Its output is drained here, so that the server holds no pipe of the test run open.
        Started = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Started.BeginOutputReadLine()
        Started.BeginErrorReadLine()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If Not Started.HasExited Then Started.Kill()
        Dialogs.WaitFor(AddressOf Listening)
    End Sub

    Private Shared Function Listening() As Boolean
        Try
            Using c As New Net.Sockets.TcpClient("127.0.0.1", Port)
                Return True
            End Using
        Catch ex As Net.Sockets.SocketException
            Return False
        End Try
    End Function
End Class
