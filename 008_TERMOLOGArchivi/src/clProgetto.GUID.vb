Partial Public Class clProgetto
    Private _GUID As String
End Class
