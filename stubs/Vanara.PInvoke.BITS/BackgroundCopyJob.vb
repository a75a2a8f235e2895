' Stand-in for Vanara.IO.BackgroundCopyJob: Resume downloads the files (to "<local>.tmp") one after the other on a
' worker thread, raising Modified while transferring, Completed at the end or Error; Complete renames the files.
Namespace Vanara.IO
    Public Class BackgroundCopyJob
        Public ReadOnly Property ID As Guid = Guid.NewGuid()
        Public ReadOnly Property DisplayName As String
        Public ReadOnly Property Description As String
        Public ReadOnly Property JobType As BackgroundCopyJobType
        Public ReadOnly Property Files As New BackgroundCopyFileCollection
        Public Property MinimumNotificationInterval As TimeSpan
        Public Property MinimumRetryDelay As TimeSpan
        Public Property NoProgressTimeout As TimeSpan
        Public Property Priority As BackgroundCopyJobPriority
        Public ReadOnly Property State As BackgroundCopyJobState = BackgroundCopyJobState.Suspended
        Public ReadOnly Property Progress As New BackgroundCopyJobProgress
        Public ReadOnly Property LastError As BackgroundCopyException

        Public Event Completed As EventHandler(Of BackgroundCopyJobEventArgs)
        Public Event [Error] As EventHandler(Of BackgroundCopyJobEventArgs)
        Public Event Modified As EventHandler(Of BackgroundCopyJobEventArgs)

        Private _client As System.Net.WebClient

        Friend Sub New(displayName As String, description As String, jobType As BackgroundCopyJobType)
            Me.DisplayName = displayName
            Me.Description = description
            Me.JobType = jobType
        End Sub

        Public Sub [Resume]()
            If _State = BackgroundCopyJobState.Transferring OrElse _State = BackgroundCopyJobState.Connecting Then Exit Sub
            _State = BackgroundCopyJobState.Connecting
            RaiseEvent Modified(Me, New BackgroundCopyJobEventArgs(Me))
            Threading.Tasks.Task.Run(AddressOf Trasferisci)
        End Sub

        Private Sub Trasferisci()
            Try
                For Each f In Files
                    _client = New System.Net.WebClient()
                    AddHandler _client.DownloadProgressChanged, Sub(s, e)
                                                                   _State = BackgroundCopyJobState.Transferring
                                                                   _Progress = New BackgroundCopyJobProgress With {.PercentComplete = CByte(Math.Max(0, Math.Min(100, e.ProgressPercentage)))}
                                                                   RaiseEvent Modified(Me, New BackgroundCopyJobEventArgs(Me))
                                                               End Sub
                    _client.DownloadFileTaskAsync(New Uri(f.Key), f.Value & ".tmp").Wait()
                Next
                If _State = BackgroundCopyJobState.Suspended OrElse _State = BackgroundCopyJobState.Cancelled Then Exit Sub
                _State = BackgroundCopyJobState.Transferred
                _Progress = New BackgroundCopyJobProgress With {.PercentComplete = 100}
                RaiseEvent Completed(Me, New BackgroundCopyJobEventArgs(Me))
            Catch ex As Exception
                If _State = BackgroundCopyJobState.Suspended OrElse _State = BackgroundCopyJobState.Cancelled Then Exit Sub
                _State = BackgroundCopyJobState.Error
                _LastError = New BackgroundCopyException(If(ex.InnerException, ex))
                RaiseEvent [Error](Me, New BackgroundCopyJobEventArgs(Me))
            End Try
        End Sub

        Public Sub Suspend()
            _State = BackgroundCopyJobState.Suspended
            If _client IsNot Nothing Then _client.CancelAsync()
        End Sub

        Public Sub Cancel()
            _State = BackgroundCopyJobState.Cancelled
            If _client IsNot Nothing Then _client.CancelAsync()
            For Each f In Files
                If System.IO.File.Exists(f.Value & ".tmp") Then System.IO.File.Delete(f.Value & ".tmp")
            Next
        End Sub

        Public Sub Complete()
            For Each f In Files
                If System.IO.File.Exists(f.Value) Then System.IO.File.Delete(f.Value)
                System.IO.File.Move(f.Value & ".tmp", f.Value)
            Next
            _State = BackgroundCopyJobState.Acknowledged
        End Sub
    End Class
End Namespace
