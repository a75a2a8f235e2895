' Runs the hosted page's registra() script and replaces istanzaAPE with the clApeHtml deserialized
' from its JSON result.
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json

Partial Public Class ctrApeHtml
    Inherits System.Windows.Forms.UserControl

    Public Async Function leggiJson() As Task

        ' ExecuteScriptAsync returns the script's return value already serialized as JSON, so the
        ' next line can deserialize it directly.
        Dim stringaRisultatoJSON As String = Await WebView21.ExecuteScriptAsync(String.Format("registra();"))
        istanzaAPE = JsonConvert.DeserializeObject(Of clApeHtml)(stringaRisultatoJSON)


    End Function

End Class
