' Stand-in for the STR cloud's MiTE cap of a work breakdown element (unit price × quantity).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class MiteLimitAmount
        Public Property MiteLimitAmountId As String
        Public Property UnitPrice As Double
        Public Property Unit As String
        Public Property Quantity As Double
    End Class
End Namespace
