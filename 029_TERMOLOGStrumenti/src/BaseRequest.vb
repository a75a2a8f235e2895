''' <summary>
''' Base for requests. The nullable RequestTime stays Nothing unless a constructor sets it.
''' </summary>
Public Class BaseRequest
    Public Property RequestTime As Date?
End Class
