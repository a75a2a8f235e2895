' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2Environment: the browser environment (user data folder and options).
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2Environment
        Public ReadOnly Property BrowserExecutableFolder As String
        Public ReadOnly Property UserDataFolder As String
        Public ReadOnly Property Options As CoreWebView2EnvironmentOptions

        Private Sub New(browserFolder As String, dataFolder As String, opts As CoreWebView2EnvironmentOptions)
            BrowserExecutableFolder = browserFolder
            UserDataFolder = dataFolder
            Options = opts
        End Sub

        Public Shared Function CreateAsync(Optional browserExecutableFolder As String = Nothing, Optional userDataFolder As String = Nothing, Optional options As CoreWebView2EnvironmentOptions = Nothing) As Task(Of CoreWebView2Environment)
            Return Task.FromResult(New CoreWebView2Environment(browserExecutableFolder, userDataFolder, options))
        End Function
    End Class
End Namespace
