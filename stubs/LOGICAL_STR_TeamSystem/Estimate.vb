' Stand-in for the STR cloud's estimate (preventivo) of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Estimate
        Public Property EstimateId As String
        Public Property ProjectId As String
        Public Property MnemonicId As String
        Public Property Description As String
        ''' <summary>The estimate's number in the cloud (the tree nodes keep it as their tag).</summary>
        Public Property id As Integer
    End Class
End Namespace
