' Stand-in for Jayrock.Json.JsonObject: a JSON object's members by name (values as text, numbers, booleans, JsonObject or lists).
Namespace Jayrock.Json
    Public Class JsonObject
        Inherits Dictionary(Of String, Object)

        Public Function Contains(name As String) As Boolean
            Return ContainsKey(name)
        End Function
    End Class
End Namespace
