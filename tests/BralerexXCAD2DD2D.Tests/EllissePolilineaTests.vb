Imports System.Drawing.Printing
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Xunit

Public Class EllissePolilineaTests

    <Fact>
    Public Sub AnEllipseOfMoreThan360PointsIsBuilt()
        Dim t = Task.Run(Function() New D2DEllipse(100, 100, 40, 20, 400, DesignPattern.GetDefaultPattern))
        Assert.True(t.Wait(10000))
        Assert.Equal(360, t.Result.Points.Count)
    End Sub

    <Fact>
    Public Sub PrintsAClosedPolylineWithAPenOnItsClosingSegment()
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d As New Designer2D With {.Dock = DockStyle.Fill}
            f.Controls.Add(d)
            d.LayerCollection.LayerAdd("L1")
            d.LayerCollection.LayerSelect("L1")
            Dim pat = DesignPattern.GetDefaultPattern
            Dim pl As New D2DPolyLine(New List(Of D2DPoint) From {New D2DPoint(20, 20, pat), New D2DPoint(80, 20, pat), New D2DPoint(80, 60, pat)}, pat)
            pl.Closed = True
            ' The pen on the last point draws the segment back to point 0, as Paint draws it.
            pl.AddColor(New PolyPattern(2, New Pen(Color.Red, 3), New Pen(Color.Red, 3), New Pen(Color.Red, 3), New Pen(Color.Red, 3)))
            Dim s As New Shape
            s.BaseShapes.Add(pl)
            d.LayerCollection.SelectedLayer.Shapes.Add(s)
            f.Show()
            Dim p = d.PrintOnPaper
            p.PreviewControllo = New PrintPreviewControl
            p.ShowPreview()
            Dim doc = p.PreviewControllo.Document
            doc.PrintController = New PreviewPrintController
            Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
                g.Clear(Color.White)
                Dim e As New PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), p.PageSettings)
                GetType(PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc, {e})
                Dim red = False
                For x = 0 To page.Width - 1
                    For y = 0 To page.Height - 1
                        If page.GetPixel(x, y).ToArgb = Color.Red.ToArgb Then red = True : Exit For
                    Next
                    If red Then Exit For
                Next
                Assert.True(red)
            End Using
        End Using
    End Sub
End Class
