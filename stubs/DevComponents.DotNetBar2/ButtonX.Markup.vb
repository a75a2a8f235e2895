' Stand-in for DevComponents.DotNetBar.ButtonX (continued): EnableMarkup, whether the text is read as DotNetBar markup; a markup text is shown as its words (tags left out, <br/> a new line), as LabelX shows it.
Namespace DevComponents.DotNetBar
    Partial Public Class ButtonX
        Public Property EnableMarkup As Boolean = True

        ''' <summary>Draws a markup text's button (its face, then the words); False for a plain text, which the button draws itself.</summary>
        Private Function DisegnaMarkup(e As System.Windows.Forms.PaintEventArgs) As Boolean
            If Not EnableMarkup OrElse Not If(Text, "").Contains("<") Then Return False
            Dim testo = System.Text.RegularExpressions.Regex.Replace(Text.Replace(vbCr, "").Replace(vbLf, " "), "<br\s*/?>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            testo = System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(testo, "<[^>]+>", ""))
            System.Windows.Forms.ControlPaint.DrawButton(e.Graphics, ClientRectangle, If(Checked, System.Windows.Forms.ButtonState.Pushed, System.Windows.Forms.ButtonState.Normal))
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, Font, ClientRectangle, If(Enabled, ForeColor, System.Drawing.SystemColors.GrayText),
                System.Windows.Forms.TextFormatFlags.HorizontalCenter Or System.Windows.Forms.TextFormatFlags.VerticalCenter Or System.Windows.Forms.TextFormatFlags.WordBreak)
            Return True
        End Function
    End Class
End Namespace
