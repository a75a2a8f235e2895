' Stand-in for devDept.Eyeshot.HiddenLinesViewOnPaper: the vector print of a view. The hidden-line removal is the
' renderer's work, which the stand-in has not: Print draws the picture of the model control into PrintRect.
Namespace devDept.Eyeshot
    Public Class HiddenLinesViewOnPaper
        Inherits WorkUnit

        Public ReadOnly Property Settings As HiddenLinesViewSettings
        Public Property PrintRect As System.Drawing.RectangleF
        Public Property LineWeightUnits As devDept.Geometry.lineWeightPrintingUnitsType

        Public Sub New(settings As HiddenLinesViewSettings)
            Me.Settings = settings
        End Sub

        Public Overrides Sub DoWork()
        End Sub

        Public Sub Print(e As System.Drawing.Printing.PrintPageEventArgs)
            Dim c As System.Windows.Forms.Control = Settings.Model
            If c Is Nothing OrElse c.Width <= 0 OrElse c.Height <= 0 Then Exit Sub
            Using bmp As New System.Drawing.Bitmap(c.Width, c.Height)
                c.DrawToBitmap(bmp, New System.Drawing.Rectangle(0, 0, c.Width, c.Height))
                e.Graphics.DrawImage(bmp, PrintRect)
            End Using
        End Sub
    End Class
End Namespace
