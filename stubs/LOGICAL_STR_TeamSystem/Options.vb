' Stand-in for the STR cloud's job options: which project and estimate the job writes.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Options
        Public Property Author As String
        Public Property Version As String
        Public Property LanguageId As String
        Public Property CompanyId As String
        Public Property ProjectId As String
        Public Property EstimateId As String
        Public Property ModelId As String
        Public Property ProjectDescription As String
        Public Property EstimateDescription As String
        Public Property VatPerc As Double
        Public Property ModelTypeId As Integer
    End Class
End Namespace
