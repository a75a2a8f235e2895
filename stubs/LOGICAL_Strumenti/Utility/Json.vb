' Stand-in for LOGICAL_Strumenti.Utility.Json.Json: objects to JSON text and back (member names from Jayrock's JsonMemberName), handed on to the Jayrock.Json stand-in.
Imports Jayrock.Json.Conversion

Namespace Utility.Json
    Public NotInheritable Class Json
        Public Shared Function Serialize(ByVal value As Object) As String
            Return JsonConvert.ExportToString(value)
        End Function

        Public Shared Function Deserialize(ByVal json As String, ByVal tipo As Type) As Object
            Return JsonConvert.Import(tipo, json)
        End Function
    End Class
End Namespace
