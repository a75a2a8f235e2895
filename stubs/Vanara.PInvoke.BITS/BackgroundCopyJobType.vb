' Stand-in for Vanara.IO.BackgroundCopyJobType (values as the service's).
Namespace Vanara.IO
    Public Enum BackgroundCopyJobType
        Download = 0
        Upload = 1
        UploadReply = 2
    End Enum
End Namespace
