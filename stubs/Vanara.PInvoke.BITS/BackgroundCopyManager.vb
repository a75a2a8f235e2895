' Stand-in for Vanara.IO.BackgroundCopyManager: the jobs of this process.
Namespace Vanara.IO
    Public NotInheritable Class BackgroundCopyManager
        Public Shared ReadOnly Property Jobs As New BackgroundCopyJobCollection
    End Class
End Namespace
