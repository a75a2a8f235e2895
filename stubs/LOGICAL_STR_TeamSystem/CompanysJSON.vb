' Stand-in for the STR cloud's companies.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class CompanysJSON
        Public Class Company
            Public Property CompanyId As String
            Public Property MnemonicId As String
        End Class

        Public Property Aziende As New List(Of Company)
    End Class
End Namespace
