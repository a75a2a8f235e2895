' Stand-in for the STR cloud's list of projects.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class ProjectsJSON
        Public Property Progetti As New List(Of Project)

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property Count As Integer
            Get
                Return Progetti.Count
            End Get
        End Property
    End Class
End Namespace
