' Stand-in for the STR cloud's groupings (raggruppatori) of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class ProjectGroups
        Public Class ProjectGroup
            Public Property GroupId As String
            Public Property MnemonicId As String
            Public Property Description As String
        End Class

        Public Property Values As New List(Of ProjectGroup)
    End Class
End Namespace
