' Stand-in for the STR cloud client's connection: the cloud's address comes from the setting ServerCPM (appSettings;
' default the stand-in on this machine, http://127.0.0.1:8735/cpm/); forzaBaseUrl only names the web front end for links.
' Every call is a POST of {"Sessione", "Argomenti"} to address + operation, answered with the result as JSON.
Imports Newtonsoft.Json

Namespace LOGICAL_STR_TeamSystem.CPM
    Public Module VisionCPM
        Private pBaseUrl As String = ""
        Public Property Indirizzo As String = "http://127.0.0.1:8735/cpm/"
        Public Property FolderTemp As String = IO.Path.GetTempPath()

        Public Sub forzaBaseUrl(ByVal url As String)
            pBaseUrl = url
        End Sub

        Public Sub settaBaseUrl()
            Dim s As String = Configuration.ConfigurationManager.AppSettings("ServerCPM")
            If Not String.IsNullOrEmpty(s) Then Indirizzo = s
        End Sub

        Public Sub settaFolderTemp(ByVal cartella As String)
            If cartella <> "" Then FolderTemp = cartella
        End Sub

        Public Function getBaseURL() As String
            Return pBaseUrl
        End Function

        ''' <summary>Asks the cloud; a refusal or an unreachable cloud raises a WebException.</summary>
        Friend Function Chiama(Of T)(ByVal sessione As String, ByVal operazione As String, ParamArray argomenti() As Object) As T
            Using c As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
                c.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
                Dim r As String = c.UploadString(Indirizzo & operazione, JsonConvert.SerializeObject(New With {.Sessione = sessione, .Argomenti = argomenti}))
                Return JsonConvert.DeserializeObject(Of T)(r)
            End Using
        End Function
    End Module
End Namespace
