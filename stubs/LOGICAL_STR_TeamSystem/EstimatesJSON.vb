' Stand-in for the STR cloud's list of estimates of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class EstimatesJSON
        Public Property Preventivi As New List(Of Estimate)

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property Count As Integer
            Get
                Return Preventivi.Count
            End Get
        End Property
    End Class
End Namespace
