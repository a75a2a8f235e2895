' Stand-in for the STR cloud's spending cap of a category item.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class LimitAmount
        Public Property LimitAmountId As String
        Public Property Amount As Double
    End Class
End Namespace
