' Stand-in for DevComponents.DotNetBar.DesktopAlertWindow: a borderless window showing an image and a text.
Namespace DevComponents.DotNetBar
    Public Class DesktopAlertWindow
        Inherits System.Windows.Forms.Form

        Public Property Image As System.Drawing.Image = New System.Drawing.Bitmap(1, 1)
        Public Property ImageTextPadding As Integer
        Public Property AlertsSpacing As Integer = 8
        Public Property AlertId As Long

        Public Sub New()
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = System.Windows.Forms.FormStartPosition.Manual
        End Sub

        ' Sizes the window to its image and text.
        Public Sub PerformAutoSize()
            Dim t = System.Windows.Forms.TextRenderer.MeasureText(Text, Font)
            Size = New System.Drawing.Size(Padding.Horizontal + Image.Width + ImageTextPadding + t.Width, Padding.Vertical + Math.Max(Image.Height, t.Height))
        End Sub

        Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawImage(Image, Padding.Left, Padding.Top)
            System.Windows.Forms.TextRenderer.DrawText(e.Graphics, Text, Font, New System.Drawing.Point(Padding.Left + Image.Width + ImageTextPadding, Padding.Top), ForeColor)
        End Sub
    End Class
End Namespace
