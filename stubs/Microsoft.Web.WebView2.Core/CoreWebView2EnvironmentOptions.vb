' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2EnvironmentOptions: the options a browser environment is made with.
Namespace Microsoft.Web.WebView2.Core
    Public Class CoreWebView2EnvironmentOptions
        Public Property AdditionalBrowserArguments As String
        Public Property Language As String
        Public Property TargetCompatibleBrowserVersion As String
        Public Property AllowSingleSignOnUsingOSPrimaryAccount As Boolean

        Public Sub New(Optional additionalBrowserArguments As String = Nothing, Optional language As String = Nothing, Optional targetCompatibleBrowserVersion As String = Nothing, Optional allowSingleSignOnUsingOSPrimaryAccount As Boolean = False)
            Me.AdditionalBrowserArguments = additionalBrowserArguments
            Me.Language = language
            Me.TargetCompatibleBrowserVersion = targetCompatibleBrowserVersion
            Me.AllowSingleSignOnUsingOSPrimaryAccount = allowSingleSignOnUsingOSPrimaryAccount
        End Sub
    End Class
End Namespace
