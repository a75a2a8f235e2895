' Stand-in for Microsoft.Web.WebView2.Core.CoreWebView2WebErrorStatus: why a navigation failed (the values of the library).
Namespace Microsoft.Web.WebView2.Core
    Public Enum CoreWebView2WebErrorStatus
        Unknown = 0
        CertificateCommonNameIsIncorrect = 1
        CertificateExpired = 2
        ClientCertificateContainsErrors = 3
        CertificateRevoked = 4
        CertificateIsInvalid = 5
        ServerUnreachable = 6
        Timeout = 7
        ErrorHttpInvalidServerResponse = 8
        ConnectionAborted = 9
        ConnectionReset = 10
        Disconnected = 11
        CannotConnect = 12
        HostNameNotResolved = 13
        OperationCanceled = 14
        RedirectFailed = 15
        UnexpectedError = 16
    End Enum
End Namespace
