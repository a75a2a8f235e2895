' Stand-in for Vanara.IO.BackgroundCopyFileCollection: the job's files, remote address -> local path.
Namespace Vanara.IO
    Public Class BackgroundCopyFileCollection
        Inherits List(Of KeyValuePair(Of String, String))

        Public Overloads Sub Add(remoteFilePath As String, localFilePath As String)
            MyBase.Add(New KeyValuePair(Of String, String)(remoteFilePath, localFilePath))
        End Sub
    End Class
End Namespace
