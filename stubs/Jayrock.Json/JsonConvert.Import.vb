' Stand-in for Jayrock.Json.Conversion.JsonConvert (untyped import): JSON text read as a JsonObject, a list or a plain value.
Namespace Jayrock.Json.Conversion
    Partial Public NotInheritable Class JsonConvert
        Public Shared Function Import(text As String) As Object
            Return Valore(Newtonsoft.Json.Linq.JToken.Parse(text))
        End Function

        Private Shared Function Valore(t As Newtonsoft.Json.Linq.JToken) As Object
            Select Case t.Type
                Case Newtonsoft.Json.Linq.JTokenType.Object
                    Dim o As New JsonObject()
                    For Each p As Newtonsoft.Json.Linq.JProperty In CType(t, Newtonsoft.Json.Linq.JObject).Properties()
                        o(p.Name) = Valore(p.Value)
                    Next
                    Return o
                Case Newtonsoft.Json.Linq.JTokenType.Array
                    Return CType(t, Newtonsoft.Json.Linq.JArray).Select(Function(x) Valore(x)).ToList()
                Case Newtonsoft.Json.Linq.JTokenType.Null
                    Return Nothing
                Case Else
                    Return CType(t, Newtonsoft.Json.Linq.JValue).Value
            End Select
        End Function
    End Class
End Namespace
