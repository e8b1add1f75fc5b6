' Stand-in for the Internet Transfer ActiveX control (AxInetCtlsObjects.AxInet), which is not to be
' had here. A plain HTTP client: Execute runs the request in the background and raises StateChanged
' on the thread that called it, OpenURL is the blocking form. Requests go through HttpWebRequest, so
' the proxy in the program's .config applies.
Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Threading

Namespace InetCtlsObjects
    Public Enum StateConstants
        icNone = 0
        icHostResolvingHost = 1
        icHostResolved = 2
        icConnecting = 3
        icConnected = 4
        icRequesting = 5
        icRequestSent = 6
        icReceivingResponse = 7
        icResponseReceived = 8
        icDisconnecting = 9
        icDisconnected = 10
        icError = 11
        icResponseCompleted = 12
    End Enum
End Namespace

Namespace AxInetCtlsObjects
    Public Class DInetEvents_StateChangedEvent
        Public state As Short
        Public Sub New(ByVal state As Short)
            Me.state = state
        End Sub
    End Class

    Public Delegate Sub DInetEvents_StateChangedEventHandler(ByVal sender As Object, ByVal e As DInetEvents_StateChangedEvent)

    Public Class AxInet
        Inherits Control
        Implements ISupportInitialize

        Public Event StateChanged As DInetEvents_StateChangedEventHandler

        Private Reply As Byte() = New Byte() {}
        Private ReplyPos As Integer
        Private Request As HttpWebRequest
        Private Busy As Boolean

        ''' <summary>
        ''' Only stored in this stub; on the AxHost wrapper, setting OcxState restores the control's
        ''' persisted properties, which nothing here reads.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property URL As String = ""

        Public ReadOnly Property StillExecuting As Boolean
            Get
                Return Busy
            End Get
        End Property

        Public Sub New()
            Visible = False
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Starts a request; StateChanged reports 12 with the reply ready for GetChunk, or 11.</summary>
        Public Sub Execute(Optional ByVal url As Object = Nothing, Optional ByVal operation As Object = Nothing,
                           Optional ByVal inputData As Object = Nothing, Optional ByVal inputHdrs As Object = Nothing)
            If url IsNot Nothing Then Me.URL = CStr(url)
            Dim method As String = If(operation Is Nothing OrElse CStr(operation) = "", "GET", CStr(operation).ToUpperInvariant())
            Dim body As String = If(inputData Is Nothing, "", CStr(inputData))
            Dim headers As String = If(inputHdrs Is Nothing, "", CStr(inputHdrs))
            Dim context As SynchronizationContext = SynchronizationContext.Current
            Dim target As String = Me.URL
            ' Busy is not checked first: a second Execute here starts another request, where the
            ' real control raises a "still executing" error while one is running.
            Busy = True
            Dim worker As New Thread(
                Sub()
                    ' Only this final state is raised in this stub; the real control also reports
                    ' intermediate states such as connecting and response received.
                    Dim state As Short = InetCtlsObjects.StateConstants.icResponseCompleted
                    Dim data As Byte() = New Byte() {}
                    Try
                        data = Fetch(target, method, body, headers)
                    Catch ex As Exception
                        state = InetCtlsObjects.StateConstants.icError
                    End Try
                    Dim finish As SendOrPostCallback =
                        Sub(o)
                            If Not Busy Then Return
                            Reply = data
                            ReplyPos = 0
                            Busy = False
                            RaiseEvent StateChanged(Me, New DInetEvents_StateChangedEvent(state))
                        End Sub
                    If context Is Nothing Then finish(Nothing) Else context.Post(finish, Nothing)
                End Sub)
            worker.IsBackground = True
            worker.Start()
        End Sub

        ''' <summary>Hands out the reply of the last Execute in pieces, then "" (or an empty array).</summary>
        Public Function GetChunk(ByVal size As Integer, Optional ByVal dataType As Object = Nothing) As Object
            Dim count As Integer = Math.Max(0, Math.Min(size, Reply.Length - ReplyPos))
            Dim piece(count - 1) As Byte
            Array.Copy(Reply, ReplyPos, piece, 0, count)
            ReplyPos += count
            If dataType IsNot Nothing AndAlso CInt(dataType) = 1 Then Return piece
            Return System.Text.Encoding.GetEncoding(28591).GetString(piece)
        End Function

        ''' <summary>Fetches an address and returns its text, or its bytes when dataType is 1.</summary>
        Public Function OpenURL(Optional ByVal url As Object = Nothing, Optional ByVal dataType As Object = Nothing) As Object
            If url IsNot Nothing Then Me.URL = CStr(url)
            Dim data As Byte() = Fetch(Me.URL, "GET", "", "")
            If dataType IsNot Nothing AndAlso CInt(dataType) = 1 Then Return data
            Return System.Text.Encoding.GetEncoding(28591).GetString(data)
        End Function

        ''' <summary>Drops the running request; StateChanged then reports 10 (disconnected).</summary>
        Public Sub Cancel()
            If Not Busy Then Return
            Busy = False
            Dim pending As HttpWebRequest = Request
            If pending IsNot Nothing Then pending.Abort()
            RaiseEvent StateChanged(Me, New DInetEvents_StateChangedEvent(InetCtlsObjects.StateConstants.icDisconnected))
        End Sub

        Private Function Fetch(ByVal target As String, ByVal method As String, ByVal body As String, ByVal headers As String) As Byte()
            Dim req As HttpWebRequest = CType(WebRequest.Create(target), HttpWebRequest)
            Request = req
            req.Method = method
            For Each line As String In headers.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim colon As Integer = line.IndexOf(":"c)
                If colon > 0 Then req.Headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
            Next
            If method = "POST" Then
                Dim bytes As Byte() = System.Text.Encoding.GetEncoding(28591).GetBytes(body)
                If req.ContentType Is Nothing Then req.ContentType = "application/x-www-form-urlencoded"
                req.ContentLength = bytes.Length
                Using s As Stream = req.GetRequestStream()
                    s.Write(bytes, 0, bytes.Length)
                End Using
            End If
            Using resp As WebResponse = req.GetResponse(), s As Stream = resp.GetResponseStream(), m As New MemoryStream()
                s.CopyTo(m)
                Return m.ToArray()
            End Using
        End Function
    End Class
End Namespace
