' Stand-in for the STR cloud's JSON list wrapper ("Values": [...]).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class Valori(Of T)
        Public Property Values As New List(Of T)

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property Count As Integer
            Get
                Return Values.Count
            End Get
        End Property
    End Class
End Namespace
