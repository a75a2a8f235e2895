' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2: the browser core; it keeps the address navigated to and tells its host.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2
        Public ReadOnly Property Environment As CoreWebView2Environment
        Public ReadOnly Property Settings As New CoreWebView2Settings()
        Public ReadOnly Property Source As String = "about:blank"

        ''' <summary>Raised after Navigate changes Source.</summary>
        Public Event SourceChanged As EventHandler

        Public Sub New(env As CoreWebView2Environment)
            Environment = env
        End Sub

        Public Sub Navigate(uri As String)
            _Source = uri
            RaiseEvent SourceChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
