' Stand-in for the STR cloud's data of the logged user.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class UserInfo
        Public Property UserName As String
        Public Property CompanyId As String
    End Class
End Namespace
