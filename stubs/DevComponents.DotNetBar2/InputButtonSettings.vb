' Stand-in for DevComponents.DotNetBar.Controls.InputButtonSettings: the settings of a button shown inside a TextBoxX, applied to that button.
Namespace DevComponents.DotNetBar.Controls
    Public Class InputButtonSettings
        Private ReadOnly _owner As System.Windows.Forms.Control
        Private ReadOnly _button As System.Windows.Forms.Button
        Private _symbol As String

        Friend Sub New(owner As System.Windows.Forms.Control, button As System.Windows.Forms.Button)
            _owner = owner
            _button = button
        End Sub

        Public Property DisplayPosition As Integer
        Public Property Tooltip As String
            Get
                Return _tooltip
            End Get
            Set(value As String)
                _tooltip = value
                Aggiorna()
            End Set
        End Property
        Private _tooltip As String

        Private Sub Aggiorna()
            If TypeOf _owner Is TextBoxX Then DirectCast(_owner, TextBoxX).AggiornaPulsanti()
        End Sub
        Public Property SymbolColor As System.Drawing.Color
        Public Property SymbolSet As eSymbolSet
        Public Property Shortcut As eShortcut

        Public Property Visible As Boolean
            Get
                Return _button.Visible
            End Get
            Set(value As Boolean)
                ' The button joins the box only once shown, so a box without buttons stays a plain text box; a TextBoxX keeps
                ' it in its frame.
                If value AndAlso _button.Parent Is Nothing AndAlso Not TypeOf _owner Is TextBoxX Then _owner.Controls.Add(_button)
                _button.Visible = value
                Aggiorna()
            End Set
        End Property

        Public Property Image As System.Drawing.Image
            Get
                Return _button.Image
            End Get
            Set(value As System.Drawing.Image)
                _button.Image = value
                Aggiorna()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _button.Text
            End Get
            Set(value As String)
                _button.Text = value
                Aggiorna()
            End Set
        End Property

        ' The symbol is a code point of the symbol font; the button shows it as that character.
        Public Property Symbol As String
            Get
                Return _symbol
            End Get
            Set(value As String)
                _symbol = value
                Dim code As Integer
                If Integer.TryParse(value, code) Then _button.Text = ChrW(code)
                Aggiorna()
            End Set
        End Property
    End Class
End Namespace
