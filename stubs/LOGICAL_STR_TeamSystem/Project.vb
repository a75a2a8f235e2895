' Stand-in for the STR cloud's project (commessa).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Project
        Public Property ProjectId As String
        Public Property MnemonicId As String
        Public Property Description As String
        Public Property Data As Date
    End Class
End Namespace
