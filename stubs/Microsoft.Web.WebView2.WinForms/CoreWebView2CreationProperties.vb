' Stand-in for Microsoft.Web.WebView2.WinForms.CoreWebView2CreationProperties: what a WebView2 control's environment is made from.
Namespace Microsoft.Web.WebView2.WinForms
    Public Class CoreWebView2CreationProperties
        Public Property BrowserExecutableFolder As String
        Public Property UserDataFolder As String
        Public Property Language As String
        Public Property AdditionalBrowserArguments As String
    End Class
End Namespace
