' Stand-in for the STR cloud's custom property: an item of a grouping (unit, category, bonus ...).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class CustomProperty
        Public Property id As String
        Public Property GroupId As String
        Public Property MnemonicId As String
        Public Property Description As String

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property CustomPropertyId As String
            Get
                Return id
            End Get
        End Property
    End Class
End Namespace
