' Stand-in for DevComponents.DotNetBar.Controls.SymbolBox: a small clickable box showing a symbol.
Namespace DevComponents.DotNetBar.Controls
    Public Class SymbolBox
        Inherits System.Windows.Forms.Label

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property SymbolSet As eSymbolSet

        Public Property SymbolSize As Single
        Public Property SymbolColor As System.Drawing.Color
            Get
                Return ForeColor
            End Get
            Set(value As System.Drawing.Color)
                ForeColor = value
            End Set
        End Property

        ' The symbol is a code point of the symbol font; it is shown as that character.
        Public Property Symbol As String
            Get
                Return Text
            End Get
            Set(value As String)
                Dim code As Integer
                Text = If(Integer.TryParse(value, code), ChrW(code).ToString(), value)
            End Set
        End Property
    End Class
End Namespace
