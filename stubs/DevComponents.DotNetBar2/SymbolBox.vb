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

        ' The symbol font is not at hand: as ButtonX, the box shows a caption from its name (btnhoverElimina: Elimina,
        ' btnHoverUp: Up), shrunk to fit; a designer's default name says nothing.
        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            Dim testo As String = System.Text.RegularExpressions.Regex.Replace(If(Name, ""), "^[a-z]*(Hover)?(?=[A-Z])", "")
            If testo = "" OrElse System.Text.RegularExpressions.Regex.IsMatch(testo, "^SymbolBox\d*$") Then Return
            Dim f As System.Drawing.Font = Font
            Do While f.Size > 6 AndAlso System.Windows.Forms.TextRenderer.MeasureText(testo, f).Width > Width - 2
                f = New System.Drawing.Font(f.FontFamily, f.Size - 1)
            Loop
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, f, ClientRectangle, ForeColor,
                System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter)
        End Sub
    End Class
End Namespace
