' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2WebMessageReceivedEventArgs: a message a page posted, as JSON.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2WebMessageReceivedEventArgs
        Inherits EventArgs

        Public ReadOnly Property Source As String
        Public ReadOnly Property WebMessageAsJson As String

        Public Sub New(source As String, webMessageAsJson As String)
            Me.Source = source
            Me.WebMessageAsJson = webMessageAsJson
        End Sub
    End Class
End Namespace
