' Stand-in for DevComponents.DotNetBar.LabelX: a Windows Forms Label.
Namespace DevComponents.DotNetBar
    Public Class LabelX
        Inherits System.Windows.Forms.Label

        Public Property TextLineAlignment As System.Drawing.StringAlignment

        Public ReadOnly Property BackgroundStyle As New ElementStyle

        ' Raised on a click on a label whose text holds a markup link (<a href="...">), with that link.
        Public Event MarkupLinkClick As EventHandler(Of MarkupLinkClickEventArgs)

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim m = System.Text.RegularExpressions.Regex.Match(If(Text, ""), "<a(?:\s+href=[""']?([^""'>]*)[""']?)?[^>]*>(.*?)</a>", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then RaiseEvent MarkupLinkClick(Me, New MarkupLinkClickEventArgs(m.Groups(2).Value, m.Groups(1).Value))
        End Sub
        Public Property SingleLineColor As System.Drawing.Color
        Public Property Style As eDotNetBarStyle
        Public Property Symbol As String = ""
        Public Property SymbolColor As System.Drawing.Color
        Public Property SymbolSize As Single

        Public Property FontBold As Boolean
            Get
                Return Font.Bold
            End Get
            Set(value As Boolean)
                Font = New System.Drawing.Font(Font, If(value, Font.Style Or System.Drawing.FontStyle.Bold, Font.Style And Not System.Drawing.FontStyle.Bold))
            End Set
        End Property

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout()
            Invalidate()
        End Sub

        Public Property WordWrap As Boolean

        Private _textAlignment As System.Drawing.StringAlignment

        Public Property TextAlignment As System.Drawing.StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As System.Drawing.StringAlignment)
                _textAlignment = value
                TextAlign = {System.Drawing.ContentAlignment.MiddleLeft, System.Drawing.ContentAlignment.MiddleCenter, System.Drawing.ContentAlignment.MiddleRight}(value)
            End Set
        End Property

        Public Property PaddingLeft As Integer
            Get
                Return Padding.Left
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(value, Padding.Top, Padding.Right, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingTop As Integer
            Get
                Return Padding.Top
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, value, Padding.Right, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingRight As Integer
            Get
                Return Padding.Right
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, Padding.Top, value, Padding.Bottom)
            End Set
        End Property

        Public Property PaddingBottom As Integer
            Get
                Return Padding.Bottom
            End Get
            Set(value As Integer)
                Padding = New System.Windows.Forms.Padding(Padding.Left, Padding.Top, Padding.Right, value)
            End Set
        End Property
        ' named by part 007 (Antincendio)
        Public Property BorderSide As eBorderSide
        Public Property BorderType As eBorderType
        Public Property ImagePosition As eImagePosition
        Public Property ImageTextSpacing As Integer

        ' The text's direction and, when vertical, whether it reads bottom to top (kept as set; drawn horizontally).
        Public Property TextOrientation As eOrientation
        Public Property VerticalTextTopUp As Boolean = True

        ' A text in DotNetBar markup (<b>, <br/>, <font ...>, <a ...>) is shown as its words, as markup reads: <br/> breaks the line, the text's own line ends are spaces, tags are left out.
        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            If Not If(Text, "").Contains("<") Then
                MyBase.OnPaint(e)
                Exit Sub
            End If
            Dim testo = TestoMarkup()
            e.Graphics.Clear(BackColor)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, testo, Font, ClientRectangle, ForeColor,
                System.Windows.Forms.TextFormatFlags.WordBreak Or If(TextAlign = System.Drawing.ContentAlignment.MiddleCenter, System.Windows.Forms.TextFormatFlags.HorizontalCenter, System.Windows.Forms.TextFormatFlags.Left))
        End Sub

        Private Function TestoMarkup() As String
            Dim testo = System.Text.RegularExpressions.Regex.Replace(Text.Replace(vbCr, "").Replace(vbLf, " "), "<br\s*/?>", vbLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(testo, "<[^>]+>", ""))
        End Function

        ' A label sized to its text (AutoSize) takes the size of the words a markup text shows, line by line.
        Public Overrides Function GetPreferredSize(proposedSize As System.Drawing.Size) As System.Drawing.Size
            If Not If(Text, "").Contains("<") Then Return MyBase.GetPreferredSize(proposedSize)
            Dim largo = If(proposedSize.Width > 1, proposedSize.Width - Padding.Horizontal, Integer.MaxValue)
            Return System.Windows.Forms.TextRenderer.MeasureText(TestoMarkup(), Font, New System.Drawing.Size(largo, Integer.MaxValue), System.Windows.Forms.TextFormatFlags.WordBreak) + Padding.Size
        End Function
    End Class
End Namespace
