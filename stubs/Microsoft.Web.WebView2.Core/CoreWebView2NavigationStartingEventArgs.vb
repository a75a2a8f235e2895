' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2NavigationStartingEventArgs: the address about to be opened; Cancel stops it.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2NavigationStartingEventArgs
        Inherits EventArgs

        Public ReadOnly Property Uri As String
        Public Property Cancel As Boolean

        Public Sub New(uri As String)
            Me.Uri = uri
        End Sub
    End Class
End Namespace
