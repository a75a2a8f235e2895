Imports System.Drawing.Printing
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Xunit

Public Class CentraDisegnoTests
    <Fact>
    Public Sub CentresTheDrawingWithItsBackgroundImage()
        Dim bmpFile = IO.Path.Combine(IO.Path.GetTempPath(), "sfondo100E.png")
        Using bmp As New Bitmap(100, 40), g = Graphics.FromImage(bmp)
            g.Clear(Color.Blue)
            bmp.Save(bmpFile, Imaging.ImageFormat.Png)
        End Using
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d As New Designer2D With {.Dock = DockStyle.Fill}
            f.Controls.Add(d)
            d.LayerCollection.LayerAdd("L1")
            d.LayerCollection.LayerSelect("L1")
            ' a line 40 mm above the 100 x 40 mm background image centred on (100, 100)
            Dim s As New Shape
            s.BaseShapes.Add(New D2DLine(New D2DPoint(50, 40, DesignPattern.GetDefaultPattern), New D2DPoint(150, 40, DesignPattern.GetDefaultPattern), DesignPattern.GetDefaultPattern))
            d.LayerCollection.SelectedLayer.Shapes.Add(s)
            f.Show()
            Dim p = d.PrintOnPaper
            p.nomeBMP = bmpFile
            p.BMPP_Scala = 1
            p.DXFOxZ = 100
            p.DXFOyZ = 100
            p.ScaleFactor = 1
            p.ScalaEsterna = 1
            p.PreviewControllo = New PrintPreviewControl
            p.ShowPreview()
            Dim doc = p.PreviewControllo.Document
            doc.PrintController = New PreviewPrintController
            Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
                g.Clear(Color.White)
                Dim e As New PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), p.PageSettings)
                GetType(PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc, {e})
                Dim top = -1, bottom = -1
                For y = 0 To page.Height - 1
                    If page.GetPixel(425, y).ToArgb <> Color.White.ToArgb Then
                        If top < 0 Then top = y
                        bottom = y
                    End If
                Next
                ' the margin area runs from 48 to 1008 px: the line and the image sit in its middle
                Assert.InRange((top - 48) - (1008 - bottom), -4, 4)
            End Using
        End Using
    End Sub
End Class
