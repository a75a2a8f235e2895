' Stand-in for Vanara.IO.BackgroundCopyJobEventArgs: the job that raised the event.
Namespace Vanara.IO
    Public Class BackgroundCopyJobEventArgs
        Inherits EventArgs
        Public ReadOnly Property Job As BackgroundCopyJob
        Friend Sub New(job As BackgroundCopyJob)
            Me.Job = job
        End Sub
    End Class
End Namespace
