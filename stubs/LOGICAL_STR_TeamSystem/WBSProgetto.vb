' Stand-in for the STR cloud's work breakdown elements (WBS) of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class WBSProgetto
        Public Class Elemento
            Public Property WorkBreakdownElementId As String
            Public Property MnemonicId As String
            Public Property Description As String
        End Class

        Public Class Tabella
            Public Property WorkBreakdownElement As New Valori(Of Elemento)
        End Class

        Public Property Values As New Tabella
    End Class
End Namespace
