''' <summary>
''' Request for temporary storage credentials covering a bucket, object keys, a file name and size,
''' an optional overwrite choice and an optional customer identity. The parameterless constructor
''' leaves RequestTime Nothing, while the full one stamps it with local time.
''' </summary>
Public Class AwsTempCredentialRequest
    Inherits BaseRequest
    Public Property Bucket As String
    Public Property Keys As List(Of String)
    Public Property FileName As String
    Public Property FileSize As Long
    Public Property Overwrite As OverwriteActions?
    Public Property CustomerId As Guid?
    Public Property CustomerCode As Integer?
    Public Property IsCustomerFile As Boolean = False
    Public Enum OverwriteActions
        NONE
        RENAME
        OVERWRITE
    End Enum
    Public Sub New()

    End Sub
    Public Sub New(bucket As String,
                   keys As List(Of String),
                   fileName As String,
                   fileSize As Long,
                   overwrite As OverwriteActions?,
                   customerId As Guid?,
                   customerCode As Integer?,
                   isCustomerFile As Boolean)
        Me.Bucket = bucket
        Me.Keys = keys
        Me.FileName = fileName
        Me.FileSize = fileSize
        Me.Overwrite = overwrite
        Me.CustomerId = customerId
        Me.CustomerCode = customerCode
        Me.IsCustomerFile = isCustomerFile
        RequestTime = Date.Now
    End Sub
End Class
