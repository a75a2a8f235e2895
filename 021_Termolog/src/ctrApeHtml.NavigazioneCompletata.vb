' Handles each completed WebView2 navigation: awaits the JSON send, runs one pending validation if
' requested, then sends the rest.
Partial Public Class ctrApeHtml
    Inherits System.Windows.Forms.UserControl

    Private Async Sub WebView21_NavigationCompleted(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2NavigationCompletedEventArgs) Handles WebView21.NavigationCompleted
        Await Me.inviaJson()
        If Me.richiediValidazione Then
            Await Me.valida(True)
            ' Cleared only after validation finishes, so later navigations skip it until it is
            ' requested again.
            Me.richiediValidazione = False
        End If
        Me.inviaGAIA()
        Me.inviaAnagrafiche(Me.paginaCorrente)
    End Sub

End Class
