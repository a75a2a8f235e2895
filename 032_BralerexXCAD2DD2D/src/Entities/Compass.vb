Namespace Entities
    ''' <summary>
    ''' The compass drawn in the designer's corner: the compass image (the rhombus one when
    ''' Sostenibilita is set) turned by AngoloCompass degrees and scaled to the given width.
    ''' </summary>
    Public Class Compass
        Public Shared Sostenibilita As Boolean

        Public Property AngoloCompass As Single

        Public Sub Paint(g As Graphics, location As PointF, width As Single)
            Dim img As Bitmap = If(Sostenibilita, My.Resources.losanga1, My.Resources.BUSSOLA)
            Dim h As Single = If(img.Width > 0, width * img.Height / img.Width, width)
            Dim state = g.Save()
            g.TranslateTransform(location.X + width / 2, location.Y + h / 2)
            g.RotateTransform(AngoloCompass)
            g.DrawImage(img, -width / 2, -h / 2, width, h)
            g.DrawLine(Pens.Red, 0, 0, 0, -h / 2)
            g.DrawString("N", SystemFonts.DefaultFont, Brushes.Red, -4, -h / 2 - 14)
            g.Restore(state)
            img.Dispose()
        End Sub
    End Class
End Namespace
