' Reply to AwsTempCredentialRequest. It echoes the bucket, keys and file name, and adds temporary
' credentials and an optional file id.
Imports TERMOLOG.Strumenti.API
Public Class AwsTempCredentialResponse
    Inherits BaseResponse
    Public Property Bucket As String
    Public Property Keys As List(Of String)
    Public Property FileName As String
    Public Property TempCredential As AwsTempCredential
    Public Property FileId As Guid?

End Class

Public Class AwsTempCredential
    Public Property SessionToken As String
    Public Property SecretAccessKey As String
    Public Property AccessKeyId As String
    Public Property Expiration As Date?
End Class
