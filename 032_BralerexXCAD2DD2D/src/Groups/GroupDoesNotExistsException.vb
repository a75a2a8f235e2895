' Exception that GroupCollection's string indexer raises when no group has the requested name.
Namespace Groups
Public Class GroupDoesNotExistsException
    Inherits Exception

#Region "New"

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal piMessage As String)
        MyBase.New(piMessage)
    End Sub

#End Region

End Class
End Namespace
