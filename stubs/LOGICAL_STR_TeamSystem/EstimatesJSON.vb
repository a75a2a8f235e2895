' Stand-in for the STR cloud's list of estimates of a project.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class EstimatesJSON
        Public Property Preventivi As Estimate() = {}

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property Count As Integer
            Get
                Return Preventivi.Length
            End Get
        End Property
    End Class
End Namespace
