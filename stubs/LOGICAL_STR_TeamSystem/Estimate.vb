' Stand-in for the STR cloud's estimate (preventivo) of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Estimate
        Public Property EstimateId As String
        Public Property ProjectId As String
        Public Property MnemonicId As String
        Public Property Description As String
    End Class
End Namespace
