' Stand-in for DevComponents.DotNetBar.ColorPickers.ColorCombControl: a grid of colour cells; clicking one makes it the selected colour.
Namespace DevComponents.DotNetBar.ColorPickers
    Public Class ColorCombControl
        Inherits System.Windows.Forms.Control

        Private Shared ReadOnly Colori As System.Drawing.Color() = Enumerable.Range(0, 48).Select(Function(i) If(i < 6, System.Drawing.Color.FromArgb(255 * i \ 5, 255 * i \ 5, 255 * i \ 5), System.Drawing.Color.FromArgb(255, CInt(((i - 6) Mod 7) * 42), CInt(((i - 6) \ 7) * 42), 255 - CInt(((i - 6) Mod 7) * 36)))).ToArray()
        Private _color As System.Drawing.Color

        Public Event SelectedColorChanged As EventHandler

        Public Property SelectedColor As System.Drawing.Color
            Get
                Return _color
            End Get
            Set(value As System.Drawing.Color)
                If value = _color Then Return
                _color = value
                Invalidate()
                RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Function Cella(i As Integer) As System.Drawing.Rectangle
            Dim w = Math.Max(1, Width \ 8), h = Math.Max(1, Height \ 6)
            Return New System.Drawing.Rectangle((i Mod 8) * w, (i \ 8) * h, w, h)
        End Function

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            For i = 0 To Colori.Length - 1
                Using b As New System.Drawing.SolidBrush(Colori(i))
                    e.Graphics.FillRectangle(b, Cella(i))
                End Using
                If Colori(i).ToArgb() = _color.ToArgb() Then e.Graphics.DrawRectangle(System.Drawing.Pens.Red, Cella(i))
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseClick(e)
            For i = 0 To Colori.Length - 1
                If Cella(i).Contains(e.Location) Then SelectedColor = Colori(i)
            Next
        End Sub
    End Class
End Namespace
