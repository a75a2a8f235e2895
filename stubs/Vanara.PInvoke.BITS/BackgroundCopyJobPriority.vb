' Stand-in for Vanara.IO.BackgroundCopyJobPriority (values as the service's).
Namespace Vanara.IO
    Public Enum BackgroundCopyJobPriority
        Foreground = 0
        High = 1
        Normal = 2
        Low = 3
    End Enum
End Namespace
