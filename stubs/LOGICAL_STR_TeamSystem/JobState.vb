' Stand-in for the STR cloud's state of a job; Result holds what a report job worked out (JSON text).
Namespace LOGICAL_STR_TeamSystem.CPM
    Public Class JobState
        Public Class Risultato
            Public Property risultati As String

            Public Function risultatiJSON() As List(Of JSON.SummaryReport)
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of JSON.SummaryReport))(risultati)
            End Function
        End Class

        Public Property JobId As String
        Public Property Completed As Boolean
        Public Property ProgressPercentage As Integer
        Public Property Description As String
        Public Property Message As String
        Public Property Result As New Risultato
    End Class
End Namespace
