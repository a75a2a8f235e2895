' Stand-in for the STR cloud's items of a grouping.
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class CustomPropertiesJSON
        Public Class Tabella
            Public Property CustomProperty As New Valori(Of CustomProperty)
        End Class

        Public Property Values As New Tabella

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property Count As Integer
            Get
                Return Values.CustomProperty.Count
            End Get
        End Property
    End Class
End Namespace
