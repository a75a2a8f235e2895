' Stand-in for Jayrock.Json.Conversion.JsonConvert: exports objects to JSON text and imports them back, handed on to Newtonsoft.Json.
Namespace Jayrock.Json.Conversion
    Public NotInheritable Class JsonConvert
        Public Shared Function ExportToString(value As Object) As String
            Return Newtonsoft.Json.JsonConvert.SerializeObject(value)
        End Function

        Public Shared Function Import(Of T)(text As String) As T
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(text)
        End Function
    End Class
End Namespace
