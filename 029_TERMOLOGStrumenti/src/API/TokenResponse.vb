' Holds an OAuth-style token reply. Deserialize unwraps doubly encoded JSON and maps any failure
' to a logged Nothing, and HasError tests the Error field.
Imports Newtonsoft.Json

Namespace API
Public Class TokenResponse
    Public access_token As String
    Public refresh_token As String
    Public id_token As String
    Public token_type As String
    Public code As String
    ''' <summary>
    ''' Starts empty so a reply without an error field reports no error.
    ''' </summary>
    Public [Error] As String = String.Empty
    Public ErrorUri As String
    Public ErrorDescription As String

    Public ReadOnly Property HasError As Boolean
        Get
            Return Not String.IsNullOrEmpty([Error])
        End Get
    End Property

    Public Shared Function Deserialize(json As String) As TokenResponse
        Try
            ' A reply that is itself a JSON string literal is decoded once to reach the inner
            ' object text.
            If json.StartsWith("""") Then json = JsonConvert.DeserializeObject(Of String)(json)
            Dim result As TokenResponse = JsonConvert.DeserializeObject(Of TokenResponse)(json)
            Return result
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try
    End Function
End Class
End Namespace
