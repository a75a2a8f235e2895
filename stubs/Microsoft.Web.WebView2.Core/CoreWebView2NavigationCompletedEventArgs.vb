' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs: whether the navigation ended well, else why not.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2NavigationCompletedEventArgs
        Inherits EventArgs

        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property WebErrorStatus As CoreWebView2WebErrorStatus

        Public Sub New(success As Boolean, status As CoreWebView2WebErrorStatus)
            IsSuccess = success
            WebErrorStatus = status
        End Sub
    End Class
End Namespace
