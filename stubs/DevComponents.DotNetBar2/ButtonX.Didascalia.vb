' Stand-in for DevComponents.DotNetBar.ButtonX (continued): a button shown by its symbol or image alone (no text) draws
' its super tooltip's header or tooltip, else its name in words, in place of the glyph the stand-in has no font for (images are blank placeholders),
' as the ribbon's buttons do.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            If DisegnaMarkup(e) Then Return
            MyBase.OnPaint(e)
            If Not String.IsNullOrEmpty(Text) OrElse (String.IsNullOrEmpty(Symbol) AndAlso Image Is Nothing) Then Return
            Dim testo As String = Didascalia()
            If testo = "" Then Return
            Dim f As System.Drawing.Font = Font
            Do While f.Size > 6 AndAlso System.Windows.Forms.TextRenderer.MeasureText(testo, f).Width > Width - 4
                f = New System.Drawing.Font(f.FontFamily, f.Size - 1)
            Loop
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, f, ClientRectangle, ForeColor,
                System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.WordBreak)
        End Sub

        ''' <summary>The super tooltip's header, the tooltip, else the name without its lower-case prefix and up to its last underscore (btnIndietro: Indietro); none for a default name.</summary>
        Friend Function Didascalia() As String
            Dim info As SuperTooltipInfo = Nothing
            If SuperTooltip.DiOgniElemento.TryGetValue(Me, info) AndAlso Not String.IsNullOrEmpty(info.HeaderText) Then Return info.HeaderText
            If Not String.IsNullOrEmpty(Tooltip) Then Return Tooltip
            ' a designer's default name (ButtonX1) says nothing
            If String.IsNullOrEmpty(Name) OrElse System.Text.RegularExpressions.Regex.IsMatch(Name, "^ButtonX\d*$") Then Return ""
            Dim n As String = Name.Substring(Name.LastIndexOf("_"c) + 1)
            Return System.Text.RegularExpressions.Regex.Replace(n, "^[a-z]+(?=[A-Z])", "")
        End Function
    End Class
End Namespace
