' Stand-in for Vanara.IO.BackgroundCopyJobState (values as the service's).
Namespace Vanara.IO
    Public Enum BackgroundCopyJobState
        Queued = 0
        Connecting = 1
        Transferring = 2
        Suspended = 3
        [Error] = 4
        TransientError = 5
        Transferred = 6
        Acknowledged = 7
        Cancelled = 8
    End Enum
End Namespace
