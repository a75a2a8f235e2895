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
            Dim inizio As New CoreWebView2NavigationStartingEventArgs(uri)
            RaiseEvent NavigationStarting(Me, inizio)
            If inizio.Cancel Then
                RaiseEvent NavigationCompleted(Me, New CoreWebView2NavigationCompletedEventArgs(False, CoreWebView2WebErrorStatus.OperationCanceled))
                Return
            End If
            _Source = uri
            RaiseEvent SourceChanged(Me, EventArgs.Empty)
            RaiseEvent NavigationCompleted(Me, New CoreWebView2NavigationCompletedEventArgs(True, CoreWebView2WebErrorStatus.Unknown))
        End Sub

        ''' <summary>Raised before Navigate changes Source; a handler may cancel.</summary>
        Public Event NavigationStarting As EventHandler(Of CoreWebView2NavigationStartingEventArgs)
        ''' <summary>Raised when a navigation ends (IsSuccess False when cancelled).</summary>
        Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)
        ''' <summary>Raised for a message posted to the host (no page runs here: only PostWebMessageAsJson raises it).</summary>
        Public Event WebMessageReceived As EventHandler(Of CoreWebView2WebMessageReceivedEventArgs)

        Private ReadOnly _scripts As New List(Of String)

        ''' <summary>The scripts to run on every new document (kept; no page runs them here).</summary>
        Public ReadOnly Property Scripts As IReadOnlyList(Of String)
            Get
                Return _scripts
            End Get
        End Property

        Public Function AddScriptToExecuteOnDocumentCreatedAsync(javaScript As String) As Task(Of String)
            _scripts.Add(javaScript)
            Return Task.FromResult(CStr(_scripts.Count))
        End Function

        ''' <summary>Navigation here completes at once, so there is nothing left to stop.</summary>
        Public Sub [Stop]()
        End Sub

        Public Sub PostWebMessageAsJson(webMessageAsJson As String)
            RaiseEvent WebMessageReceived(Me, New CoreWebView2WebMessageReceivedEventArgs(Source, webMessageAsJson))
        End Sub
    End Class
End Namespace
