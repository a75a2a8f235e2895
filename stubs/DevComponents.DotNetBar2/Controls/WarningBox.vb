' Stand-in for DevComponents.DotNetBar.Controls.WarningBox: a coloured strip showing a message, with an optional close button that hides it.
Namespace DevComponents.DotNetBar.Controls
    Public Class WarningBox
        Inherits System.Windows.Forms.Label

        Private ReadOnly _close As New System.Windows.Forms.Button With {.Text = "x", .Dock = System.Windows.Forms.DockStyle.Right, .Width = 22, .FlatStyle = System.Windows.Forms.FlatStyle.Flat}

        Private ReadOnly _options As New System.Windows.Forms.Button With {.Text = "...", .Dock = System.Windows.Forms.DockStyle.Right, .Width = 28, .Visible = False}

        Public Event OptionsClick As EventHandler

        Public Property OptionsButtonVisible As Boolean
            Get
                Return _options.Visible
            End Get
            Set(value As Boolean)
                _options.Visible = value
            End Set
        End Property

        Public Event CloseClick As EventHandler

        Public Sub New()
            BackColor = System.Drawing.Color.LightYellow
            TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            AddHandler _close.Click, Sub()
                                         Visible = False
                                         RaiseEvent CloseClick(Me, EventArgs.Empty)
                                     End Sub
            Controls.Add(_close)
            AddHandler _options.Click, Sub() RaiseEvent OptionsClick(Me, EventArgs.Empty)
            Controls.Add(_options)
        End Sub

        Public Property CloseButtonVisible As Boolean
            Get
                Return _close.Visible
            End Get
            Set(value As Boolean)
                _close.Visible = value
            End Set
        End Property

        Public Property ColorScheme As eWarningBoxColorScheme = eWarningBoxColorScheme.Default

        ' The text of the options button.
        Public Property OptionsText As String
            Get
                Return _options.Text
            End Get
            Set(value As String)
                _options.Text = value
            End Set
        End Property
        Public Property AutoSizeMode As System.Windows.Forms.AutoSizeMode

        ''' <summary>Paints the box in its colour scheme (the default is the light yellow it starts with).</summary>
        Public Sub UpdateColorScheme()
            Select Case ColorScheme
                Case eWarningBoxColorScheme.Default : BackColor = System.Drawing.Color.LightYellow
                Case eWarningBoxColorScheme.Green : BackColor = System.Drawing.Color.PaleGreen
                Case eWarningBoxColorScheme.Yellow : BackColor = System.Drawing.Color.Khaki
                Case eWarningBoxColorScheme.Red : BackColor = System.Drawing.Color.LightPink
            End Select
        End Sub
    End Class
End Namespace
