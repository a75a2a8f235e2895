' Stand-in for Microsoft.Web.WebView2.WinForms.WebView2: a panel that shows the page address as a link opening the machine's browser.
Imports Microsoft.Web.WebView2.Core

Namespace Microsoft.Web.WebView2.WinForms
    Public Class WebView2
        Inherits System.Windows.Forms.Panel
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly link As New System.Windows.Forms.LinkLabel With {.Dock = System.Windows.Forms.DockStyle.Fill}
        Private _core As CoreWebView2

        Public Event CoreWebView2InitializationCompleted As EventHandler(Of CoreWebView2InitializationCompletedEventArgs)
        Public Event NavigationStarting As EventHandler(Of CoreWebView2NavigationStartingEventArgs)
        Public Event NavigationCompleted As EventHandler(Of CoreWebView2NavigationCompletedEventArgs)
        Public Event WebMessageReceived As EventHandler(Of CoreWebView2WebMessageReceivedEventArgs)

        Public Sub New()
            Controls.Add(link)
            ' Where the machine has no browser to open the page (Mono finds no xdg-open), the click leaves the address as it is.
            AddHandler link.LinkClicked, Sub(s, e)
                                             Try : If _core IsNot Nothing AndAlso _core.Source <> "about:blank" Then Process.Start(_core.Source)
                                             Catch ex As System.ComponentModel.Win32Exception
                                             End Try
                                         End Sub
        End Sub

        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property ZoomFactor As Double = 1.0

        Public Property DefaultBackgroundColor As System.Drawing.Color
            Get
                Return BackColor
            End Get
            Set(value As System.Drawing.Color)
                BackColor = value
            End Set
        End Property

        Public ReadOnly Property CoreWebView2 As CoreWebView2
            Get
                Return _core
            End Get
        End Property

        Public Property Source As Uri
            Get
                Return If(_core Is Nothing, Nothing, New Uri(_core.Source))
            End Get
            Set(value As Uri)
                If _core Is Nothing Then EnsureCoreWebView2Async(Nothing)
                _core.Navigate(value.ToString())
            End Set
        End Property

        ''' <summary>Makes the browser core once and raises CoreWebView2InitializationCompleted.</summary>
        Public Function EnsureCoreWebView2Async(Optional environment As CoreWebView2Environment = Nothing) As Task
            If _core Is Nothing Then
                _core = New CoreWebView2(environment)
                AddHandler _core.SourceChanged, Sub(s, e) link.Text = _core.Source
                AddHandler _core.NavigationStarting, Sub(s, e) RaiseEvent NavigationStarting(Me, e)
                AddHandler _core.NavigationCompleted, Sub(s, e) RaiseEvent NavigationCompleted(Me, e)
                AddHandler _core.WebMessageReceived, Sub(s, e) RaiseEvent WebMessageReceived(Me, e)
                RaiseEvent CoreWebView2InitializationCompleted(Me, New CoreWebView2InitializationCompletedEventArgs(True, Nothing))
            End If
            Return Task.FromResult(True)
        End Function

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        ' No page runs in the stand-in: a script gives the JSON of no value ("null"), as a page without that function would.
        Public Function ExecuteScriptAsync(javaScript As String) As Task(Of String)
            Return Task.FromResult("null")
        End Function

        ' A page given as HTML: the stand-in shows the address of the first frame/link it holds (about:blank when none).
        Public Sub NavigateToString(htmlContent As String)
            If _core Is Nothing Then EnsureCoreWebView2Async(Nothing)
            Dim m = System.Text.RegularExpressions.Regex.Match(If(htmlContent, ""), "(?:src|href)\s*=\s*[""']([^""']+)[""']", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            _core.Navigate(If(m.Success, m.Groups(1).Value, "about:blank"))
        End Sub
    End Class
End Namespace
