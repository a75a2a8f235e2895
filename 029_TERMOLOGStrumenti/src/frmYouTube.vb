' Shows the address in the public url field inside a WebView2 control, set up like the video form
' with proxy arguments and the local application data folder. The field must be set before the
' form is shown. Navigation runs from Shown or after a successful initialization, whichever finds
' CoreWebView2 ready.
Imports Abilitazione = LOGICAL.AbilitazioneManager
Imports RensaTra

Public Class frmYouTube
    Inherits LogicalForm
    Public url As String 'YouTUbeURL

    Private Sub frmYouTube_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        MostraURL()
    End Sub

    Private Sub MostraURL()

        If Not IsNothing(WebView21) Then
            If Not IsNothing(WebView21.CoreWebView2) Then
                WebView21.CoreWebView2.Navigate(url)
            End If
        End If
    End Sub


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        On Error Resume Next

        ' Skips the WebView2 setup when running inside the Visual Studio designer.
        If System.Windows.Forms.Application.ExecutablePath.IndexOf("devenv.exe", StringComparison.OrdinalIgnoreCase) > -1 Then
            Return
        End If

        Dim envOptions = New Microsoft.Web.WebView2.Core.CoreWebView2EnvironmentOptions(Nothing, Nothing, Nothing, False)
        envOptions.AdditionalBrowserArguments = Abilitazione.Cloud_GetProxy_WV2()


        Dim userFolder As Object = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)


        ' The environment is created without blocking the UI thread.
        InizializzaWebView(CStr(userFolder), envOptions)


    End Sub

    ''' <summary>
    ''' Errors are swallowed, leaving CoreWebView2 as Nothing so MostraURL does nothing.
    ''' </summary>
    Private Async Sub InizializzaWebView(ByVal userFolder As String, ByVal envOptions As Microsoft.Web.WebView2.Core.CoreWebView2EnvironmentOptions)
        Try
            Dim environment = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, userFolder, envOptions)
            Await WebView21.EnsureCoreWebView2Async(environment)
        Catch
        End Try
    End Sub

    Private Sub WebView21_CoreWebView2InitializationCompleted(ByVal sender As Object, ByVal e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        ' A failed initialization leaves the control blank. On success the right-click menu is
        ' turned off before the page loads.
        If Not e.IsSuccess Then Return
        WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
        MostraURL()
    End Sub
End Class
