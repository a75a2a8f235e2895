' Stand-in for Vanara.IO.BackgroundCopyJobProgress: how much of the job is transferred.
Namespace Vanara.IO
    Public Class BackgroundCopyJobProgress
        Public Property PercentComplete As Byte
    End Class
End Namespace
