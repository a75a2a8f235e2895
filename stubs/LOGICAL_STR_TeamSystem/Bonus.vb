' Stand-in for the STR cloud's bonus data of a job (caps by category, MiTE caps).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Bonus
        Public Property RealEstateUnitsGroupId As String
        Public Property LimitAmountGroupId As String
        Public Property MiteLimitAmountGroupId As String
        Public Property LimitAmounts As LimitAmount()
        Public Property MiteLimitAmounts As MiteLimitAmount()
    End Class
End Namespace
