' Stand-in for DevComponents.AdvTree.AdvTree (continued): a node's text in DotNetBar markup (<br/>, <b>, <i>,
' <font color=...>) is drawn as its words: a line per <br/>, bold, italic and coloured where the tags say; the rows grow
' to the most lines a node has. Plain texts are drawn here too.
Namespace DevComponents.AdvTree
    Partial Public Class AdvTree
        Private _righe As Integer = 1
        Private _altezzaRiga As Integer

        Protected Overrides Sub OnDrawNode(e As System.Windows.Forms.DrawTreeNodeEventArgs)
            MyBase.OnDrawNode(e)
            If e.Node Is Nothing OrElse String.IsNullOrEmpty(e.Node.Text) Then
                e.DrawDefault = True
                Return
            End If
            Dim carattere = If(e.Node.NodeFont, Font)
            Dim scelto = (e.State And System.Windows.Forms.TreeNodeStates.Selected) <> 0
            Dim colore = If(scelto, System.Drawing.SystemColors.HighlightText, If(e.Node.ForeColor.IsEmpty, ForeColor, e.Node.ForeColor))
            ' (plain text too: the view's own drawing leaves a selected node's text blank)
            Dim righe = If(e.Node.Text.Contains("<"), RigheDelMarkup(e.Node.Text), New List(Of List(Of Pezzo)) From {New List(Of Pezzo) From {New Pezzo With {.Testo = e.Node.Text}}})
            If righe.Count > _righe Then
                ' the rows grow once the drawing is done
                If _righe = 1 Then _altezzaRiga = ItemHeight
                _righe = righe.Count
                BeginInvoke(Sub() ItemHeight = _altezzaRiga + (_righe - 1) * Font.Height)
            End If
            Dim misure = righe.Select(Function(r) r.Sum(Function(p) Misura(e.Graphics, p, carattere).Width)).ToList()
            Using fondo As New System.Drawing.SolidBrush(If(e.Node.BackColor.IsEmpty, BackColor, e.Node.BackColor))
                e.Graphics.FillRectangle(fondo, e.Bounds)
            End Using
            If scelto Then e.Graphics.FillRectangle(System.Drawing.SystemBrushes.Highlight, New System.Drawing.Rectangle(e.Bounds.X, e.Bounds.Y, misure.Max() + 2, e.Bounds.Height))
            Dim y = e.Bounds.Y + (e.Bounds.Height - righe.Count * carattere.Height) \ 2
            For Each r In righe
                Dim x = e.Bounds.X + 1
                For Each p In r
                    Using f As New System.Drawing.Font(carattere, p.Stile)
                        System.Windows.Forms.TextRenderer.DrawText(e.Graphics, p.Testo, f, New System.Drawing.Point(x, y), If(scelto OrElse p.Colore.IsEmpty, colore, p.Colore), System.Windows.Forms.TextFormatFlags.NoPadding)
                    End Using
                    x += Misura(e.Graphics, p, carattere).Width
                Next
                y += carattere.Height
            Next
        End Sub

        Private Shared Function Misura(g As System.Drawing.Graphics, p As Pezzo, carattere As System.Drawing.Font) As System.Drawing.Size
            Using f As New System.Drawing.Font(carattere, p.Stile)
                Return System.Windows.Forms.TextRenderer.MeasureText(g, p.Testo, f, New System.Drawing.Size(Integer.MaxValue, Integer.MaxValue), System.Windows.Forms.TextFormatFlags.NoPadding)
            End Using
        End Function

        ' a piece of text in one style
        Private Class Pezzo
            Public Testo As String
            Public Stile As System.Drawing.FontStyle
            Public Colore As System.Drawing.Color
        End Class

        ' The markup's lines, each a list of pieces; the text's own line ends are spaces, as markup reads them.
        Private Shared Function RigheDelMarkup(markup As String) As List(Of List(Of Pezzo))
            Dim righe As New List(Of List(Of Pezzo)) From {New List(Of Pezzo)}
            Dim grassetto = 0, corsivo = 0
            Dim colori As New Stack(Of System.Drawing.Color)
            For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(markup.Replace(vbCr, "").Replace(vbLf, " "), "<(/?)(\w+)([^>]*)>|[^<]+")
                If Not m.Value.StartsWith("<") Then
                    righe.Last().Add(New Pezzo With {.Testo = System.Net.WebUtility.HtmlDecode(m.Value), .Stile = If(grassetto > 0, System.Drawing.FontStyle.Bold, System.Drawing.FontStyle.Regular) Or If(corsivo > 0, System.Drawing.FontStyle.Italic, System.Drawing.FontStyle.Regular), .Colore = If(colori.Count > 0, colori.Peek(), System.Drawing.Color.Empty)})
                    Continue For
                End If
                Dim chiude = m.Groups(1).Value = "/"
                Select Case m.Groups(2).Value.ToLowerInvariant()
                    Case "br"
                        righe.Add(New List(Of Pezzo))
                    Case "b"
                        grassetto += If(chiude, -1, 1)
                    Case "i"
                        corsivo += If(chiude, -1, 1)
                    Case "font"
                        If chiude Then
                            If colori.Count > 0 Then colori.Pop()
                        Else
                            Dim c = System.Text.RegularExpressions.Regex.Match(m.Groups(3).Value, "color\s*=\s*[""']?([^""'\s>]+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                            Dim colore = If(colori.Count > 0, colori.Peek(), System.Drawing.Color.Empty)
                            If c.Success Then
                                Try
                                    colore = System.Drawing.ColorTranslator.FromHtml(c.Groups(1).Value)
                                Catch ex As Exception
                                End Try
                            End If
                            colori.Push(colore)
                        End If
                End Select
            Next
            Return righe
        End Function
    End Class
End Namespace
