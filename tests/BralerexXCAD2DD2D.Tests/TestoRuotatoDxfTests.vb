Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities
Imports Xunit

Public Class TestoRuotatoDxfTests
    <Fact>
    Public Sub RotatedTwoLineTextExportsToDxfAroundItsAnchor()
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d As New Designer2D With {.Dock = DockStyle.Fill}
            f.Controls.Add(d)
            d.LayerCollection.LayerAdd("L1")
            d.LayerCollection.LayerSelect("L1")
            Dim format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            Dim anchor As New D2DPoint(200, 150, DesignPattern.GetDefaultPattern)
            Dim txt As New D2DText("A" & vbCrLf & "B", New Font("Arial", 10), anchor, format, DesignPattern.GetDefaultPattern)
            txt.ApplyTransformation(New RotationFromPoint(90, anchor.X, anchor.Y, Common.nmDesigner2DStatus.e2DSelected, 0))
            Dim s As New Shape
            s.BaseShapes.Add(txt)
            d.LayerCollection.SelectedLayer.Shapes.Add(s)
            f.Show()
            d.Refresh()
            Dim file = IO.Path.GetTempFileName()
            ' a drawing scale of 2, as the sun chart's export passes its scale
            d.EsportaDxf(file, "0", New Font("Arial", 10), 2, 1)
            Dim texts = WW.Cad.IO.DxfReader.Read(file).Entities.OfType(Of WW.Cad.Model.Entities.DxfText)().ToList()
            Dim a = texts.Single(Function(t) t.Text = "A").AlignmentPoint1, b = texts.Single(Function(t) t.Text = "B").AlignmentPoint1
            Assert.NotEqual(a.X, b.X)
            ' the two lines sit one either side of the anchor, at half its X in the drawing's scale
            Assert.Equal(100.0, (a.X + b.X) / 2, 3)
        End Using
    End Sub
End Class
