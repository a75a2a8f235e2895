Imports Bralerex.XCAD2D.D2D.Entities
Imports Xunit

Public Class BordoTestoCerchioTests
    Private Shared Function PaintShape(s As Shape) As Bitmap
        Dim bmp As New Bitmap(300, 300)
        Using g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            s.Paint(New PaintEventArgs(g, New Rectangle(0, 0, 300, 300), Nothing), Function(v) v)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub BorderOfCentredTextEnclosesIt()
        Dim pn As New Pen(Color.Red, 1)
        Dim pattern As New DesignPattern(pn, pn, pn, Brushes.Black, Brushes.Black, Brushes.Black)
        Dim font As New Font(FontFamily.GenericSansSerif, 12)
        Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        Dim t As New D2DText("Locale 1", font, New D2DPoint(150, 150, pattern), sf, pattern) With {.Bordo = True}
        Dim s As New Shape
        s.BaseShapes.Add(t)
        Using bmp = PaintShape(s), g = Graphics.FromImage(bmp)
            Dim h = CInt(g.MeasureString("Locale 1", font, New PointF(150, 150), sf).Height)
            ' the border's top side runs 3 px above the centred text, through the anchor's column
            Dim topY = 150 - h \ 2 - 3
            Assert.Contains(Color.Red.ToArgb, {bmp.GetPixel(150, topY - 1).ToArgb, bmp.GetPixel(150, topY).ToArgb, bmp.GetPixel(150, topY + 1).ToArgb})
        End Using
    End Sub

    <Fact>
    Public Sub CircleIsDrawnRound()
        Dim pattern As New DesignPattern(Pens.Blue, Pens.Blue, Pens.Blue, Brushes.Blue, Brushes.Blue, Brushes.Blue)
        Dim s As New Shape
        s.BaseShapes.Add(New D2DRectangle(150, 150, 100, pattern))
        Using bmp = PaintShape(s)
            ' 98 px from the centre at 15 degrees lies inside the circle of radius 100
            Dim a = 15 * Math.PI / 180
            Assert.Equal(Color.Blue.ToArgb, bmp.GetPixel(CInt(150 + 98 * Math.Cos(a)), CInt(150 + 98 * Math.Sin(a))).ToArgb)
        End Using
    End Sub
End Class
