' Stand-in for Vanara.IO.BackgroundCopyException: the job's last error.
Namespace Vanara.IO
    Public Class BackgroundCopyException
        Inherits Exception
        Public ReadOnly Property ErrorCode As Integer
        Friend Sub New(inner As Exception)
            MyBase.New(inner.Message, inner)
            ErrorCode = inner.HResult
        End Sub
    End Class
End Namespace
