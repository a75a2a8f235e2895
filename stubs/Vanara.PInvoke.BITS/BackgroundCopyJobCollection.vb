' Stand-in for Vanara.IO.BackgroundCopyJobCollection: Add makes a suspended job.
Namespace Vanara.IO
    Public Class BackgroundCopyJobCollection
        Implements IEnumerable(Of BackgroundCopyJob)

        Private ReadOnly _jobs As New List(Of BackgroundCopyJob)

        Public Function Add(displayName As String, Optional description As String = "", Optional jobType As BackgroundCopyJobType = BackgroundCopyJobType.Download) As BackgroundCopyJob
            Dim j As New BackgroundCopyJob(displayName, description, jobType)
            SyncLock _jobs
                _jobs.Add(j)
            End SyncLock
            Return j
        End Function

        Public Function GetEnumerator() As IEnumerator(Of BackgroundCopyJob) Implements IEnumerable(Of BackgroundCopyJob).GetEnumerator
            SyncLock _jobs
                Return _jobs.ToList().GetEnumerator()
            End SyncLock
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace
