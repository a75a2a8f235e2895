' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs: whether the browser core came up.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2InitializationCompletedEventArgs
        Inherits EventArgs

        Public ReadOnly Property IsSuccess As Boolean
        Public ReadOnly Property InitializationException As Exception

        Public Sub New(success As Boolean, ex As Exception)
            IsSuccess = success
            InitializationException = ex
        End Sub
    End Class
End Namespace
