' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2Settings: the browser's switches.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2Settings
        Public Property AreDefaultContextMenusEnabled As Boolean = True
        Public Property AreDevToolsEnabled As Boolean = True
        Public Property IsScriptEnabled As Boolean = True
    End Class
End Namespace
