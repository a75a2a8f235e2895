Imports System.Drawing.Printing
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Xunit

Public Class DesignerTests
    Private Shared Function NewShape(ParamArray baseShapes As D2DShapeBase()) As Shape
        Dim s As New Shape
        For Each b In baseShapes
            s.BaseShapes.Add(b)
        Next
        Return s
    End Function

    Private Shared Function Designer(f As Form) As Designer2D
        Dim d As New Designer2D With {.Dock = DockStyle.Fill}
        f.Controls.Add(d)
        d.LayerCollection.LayerAdd("L1")
        d.LayerCollection.LayerSelect("L1")
        Return d
    End Function

    Private Shared Function Rect(x As Single, y As Single) As D2DRectangle
        Return New D2DRectangle(x, y, 50, 30, DesignPattern.GetDefaultPattern)
    End Function

    <Fact>
    Public Sub DrawsShapesAndGroupsThem()
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d = Designer(f)
            Dim s = NewShape(Rect(20, 20), New D2DLine(New D2DPoint(0, 0, DesignPattern.GetDefaultPattern), New D2DPoint(80, 60, DesignPattern.GetDefaultPattern), DesignPattern.GetDefaultPattern))
            d.LayerCollection.SelectedLayer.Shapes.Add(s)
            f.Show()
            d.Refresh()
            d.AddGroup("G1", New ShapeCollection From {s})
            Assert.Equal(0, d.Groups.FindGroupByName("G1"))
            Assert.Contains("G1", s.GroupIdReferences)
            Assert.Throws(Of Exception)(Sub() d.AddGroup("G1", New ShapeCollection From {s}))
        End Using
    End Sub

    <Fact>
    Public Sub SavesAndLoadsTheDrawing()
        Using f As New Form
            Dim d = Designer(f)
            d.LayerCollection.SelectedLayer.Shapes.Add(NewShape(Rect(10, 20)))
            f.Show()
            Application.DoEvents()
            Dim file = IO.Path.GetTempFileName()
            Using w As New Xml.XmlTextWriter(file, Text.Encoding.UTF8)
                d.Serialize(w)
            End Using
            Dim doc As New Xml.XmlDocument
            doc.Load(file)
            Assert.Equal("L1", doc.SelectSingleNode("//LAYER[@NAME='L1']").Attributes("NAME").Value)
            Dim one As New Xml.XmlDocument
            one.AppendChild(one.ImportNode(doc.SelectSingleNode("//SHAPE"), True))
            Dim back = Shape.Deserialize(one)
            Dim r = Assert.IsType(Of D2DRectangle)(back.BaseShapes(0))
            Assert.Equal(10.0F, r.Points(0).X)
            Assert.Equal(20.0F, r.Points(0).Y)
        End Using
    End Sub

    <Fact>
    Public Sub PrintsToPreview()
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d = Designer(f)
            d.LayerCollection.SelectedLayer.Shapes.Add(NewShape(Rect(20, 20)))
            f.Show()
            Dim p = d.PrintOnPaper
            p.PreviewControllo = New PrintPreviewControl
            p.ShowPreview()
            Dim doc = p.PreviewControllo.Document
            doc.PrintController = New PreviewPrintController
            ' No printer on this machine: the page handler is driven as a preview would drive it.
            Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
                g.Clear(Color.White)
                Dim e As New PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), p.PageSettings)
                GetType(PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(doc, {e})
                Assert.NotEqual(Color.White.ToArgb, page.GetPixel(425, 550).ToArgb)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SelectsOnlyVisibleShapes()
        Using f As New Form
            Dim d = Designer(f)
            Dim shown = NewShape(Rect(20, 20)), hidden = NewShape(Rect(90, 20))
            hidden.Visible = False
            d.LayerCollection.SelectedLayer.Shapes.AddRange({shown, hidden})
            d.SelectShapeFromID(shown.Id)
            d.SelectShapeFromID(hidden.Id)
            Assert.Equal({shown}, d.GetSelectedShape().ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub SnapsAnglesAndNamesCompassDirections()
        Assert.Equal(45.0F, Common.ApplyAngleSnap(47, 15))
        Assert.Equal(47.0F, Common.ApplyAngleSnap(47, 0))
        Using d As New Designer2D
            Assert.Equal("N", d.GetOrientamento(1, 0))
            Assert.Equal("E", d.GetOrientamento(0, 1))
            Assert.Null(d.GetOrientamento(1, 0.5))
        End Using
    End Sub

    <Fact>
    Public Sub ZoomHistoryIsLastInFirstOut()
        Using d As New Designer2D
            d.ScaleFactor = 1
            d.AddCurrentZoom()
            d.ScaleFactor = 2
            d.AddCurrentZoom()
            d.ScaleFactor = 4
            d.RestorePreviousZoom()
            Assert.Equal(2.0F, d.ScaleFactor)
            d.RestorePreviousZoom()
            Assert.Equal(1.0F, d.ScaleFactor)
        End Using
    End Sub
    <Fact>
    Public Sub TheDrawingAreaFillsTheDesigner()
        Using f As New Form With {.ClientSize = New Size(892, 673)}
            Dim d = Designer(f)
            f.Show()
            Application.DoEvents()
            Dim area = d.Controls.Find("pnlMain", True)(0)
            ' the scroll bars take 17 px on the right and at the bottom, the cell's margins 3 px on each side
            Assert.Equal(New Size(869, 650), area.Size)
        End Using
    End Sub
End Class
