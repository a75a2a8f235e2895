' Stand-in for Jayrock.Json.Conversion.JsonConvert: exports objects to JSON text and imports them back, handed on to Newtonsoft.Json (member names from JsonMemberName).
Namespace Jayrock.Json.Conversion
    Partial Public NotInheritable Class JsonConvert
        Private Shared ReadOnly Settings As New Newtonsoft.Json.JsonSerializerSettings With {.ContractResolver = MemberNameResolver.Instance}

        Public Shared Function ExportToString(value As Object) As String
            Return Newtonsoft.Json.JsonConvert.SerializeObject(value, Settings)
        End Function

        Public Shared Function Import(Of T)(text As String) As T
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of T)(text, Settings)
        End Function

        Public Shared Function Import(type As Type, text As String) As Object
            Return Newtonsoft.Json.JsonConvert.DeserializeObject(text, type, Settings)
        End Function
    End Class
End Namespace
