' Plays a video page in a WebView2 control whose environment uses the proxy arguments from
' AbilitazioneManager and the local application data folder. The caller sets the address and an
' optional settings file name through AvviaVideo before the form is shown. Navigation happens once
' CoreWebView2 exists. On closing, the check box state is saved to that settings file under the
' INI folder.
Imports System.IO
Imports Microsoft.VisualBasic
Imports Abilitazione = LOGICAL.AbilitazioneManager
Imports RensaTra

Public Partial Class frmVideo

    Inherits LogicalForm

    Private pVideo As String
    Private pNomeFileINI As String



#Region "INIZIALIZZAZIONE ELEMENTI"

    Public Sub New()
        InitializeComponent()
        On Error Resume Next

        ' Inside the Visual Studio designer the WebView2 setup is skipped.
        If System.Windows.Forms.Application.ExecutablePath.IndexOf("devenv.exe", StringComparison.OrdinalIgnoreCase) > -1 Then
            Return
        End If

        Dim envOptions = New Microsoft.Web.WebView2.Core.CoreWebView2EnvironmentOptions(Nothing, Nothing, Nothing, False)
        envOptions.AdditionalBrowserArguments = Abilitazione.Cloud_GetProxy_WV2()


        Dim userFolder As Object = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData)


        ' The environment is created without blocking the UI thread. The proxy arguments and the
        ' LocalApplicationData folder apply to every page loaded here.
        ' Navigation runs from Shown or from InitializationCompleted, whichever finds
        ' CoreWebView2 ready.
        InizializzaWebView(CStr(userFolder), envOptions)

    End Sub

    ''' <summary>
    ''' Any failure in creating the environment or the core is swallowed, so CoreWebView2 stays
    ''' Nothing and naviga does nothing.
    ''' </summary>
    Private Async Sub InizializzaWebView(ByVal userFolder As String, ByVal envOptions As Microsoft.Web.WebView2.Core.CoreWebView2EnvironmentOptions)
        Try
            Dim environment = Await Microsoft.Web.WebView2.Core.CoreWebView2Environment.CreateAsync(Nothing, userFolder, envOptions)
            Await WebView21.EnsureCoreWebView2Async(environment)
        Catch
        End Try
    End Sub


#End Region


#Region "METODI PUBBLICI"

    Public Sub AvviaVideo(ByVal URLVideo As String, ByVal nomeFileINI As String)
        On Error Resume Next

        pVideo = URLVideo
        pNomeFileINI = nomeFileINI

        ' The check box panel appears only when a settings file name is given, since Chiudi has
        ' nowhere to save otherwise.
        Panel1.Visible = (nomeFileINI <> "")

    End Sub

#End Region

#Region "METODI PRIVATI"

    Private Sub Chiudi()
        On Error Resume Next

        If pNomeFileINI = "" Then
            Return
        End If

        Dim pathINI As String = Path.Combine(Programma.Folder_INI, pNomeFileINI)
        ' The encoding is inverted here: checked is stored as "0" and unchecked as "1".
        File.WriteAllText(pathINI, IIf(CheckBox1.Checked = True, "0", "1"))
    End Sub

    Private Sub frmVideo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Chiudi()

    End Sub

    Private Sub frmVideo_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        naviga()

    End Sub

    ''' <summary>
    ''' Both checks are needed because Shown can fire before the asynchronous initialization has
    ''' finished.
    ''' </summary>
    Private Sub naviga()
        If Not IsNothing(WebView21) Then
            If Not IsNothing(WebView21.CoreWebView2) Then
                WebView21.CoreWebView2.Navigate(pVideo)
            End If
        End If

    End Sub

#End Region


    Private Sub WebView21_CoreWebView2InitializationCompleted(ByVal sender As Object, ByVal e As Microsoft.Web.WebView2.Core.CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        naviga()
    End Sub

End Class
