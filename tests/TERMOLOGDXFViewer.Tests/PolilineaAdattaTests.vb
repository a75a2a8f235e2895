Imports System.IO
Imports System.Reflection
Imports BRALEREX.DXF_Viewer
Imports Xunit

Public Class PolilineaAdattaTests
    Private Shared Function Dxf(ParamArray entity As String()) As WW.Cad.Model.DxfModel
        Dim file = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dxf")
        IO.File.WriteAllText(file, String.Join(vbCrLf, {"0", "SECTION", "2", "ENTITIES"}.Concat(entity).Concat({"0", "ENDSEC", "0", "EOF", ""})))
        Return WW.Cad.IO.DxfReader.Read(file)
    End Function

    Private Shared Function Line(x As Integer, y As Integer) As String()
        Return {"0", "LINE", "8", "0", "10", x.ToString, "20", y.ToString, "30", "0", "11", (x + 30).ToString, "21", (y + 40).ToString, "31", "0"}
    End Function

    ' Clicking an open polyline (0,0)-(30,0)-(30,40) shows the sum of its two segments.
    <Fact>
    Public Sub OpenPolylineLengthIsTheSumOfItsSegments()
        Using f As New Form With {.ClientSize = New Size(200, 150)}, v As New DxfDwgViewControl With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.modello = Dxf("0", "LWPOLYLINE", "8", "0", "90", "3", "70", "0", "10", "0", "20", "0", "10", "30", "20", "0", "10", "30", "20", "40")
            Dim pct = v.Controls(0)
            GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pct, {New MouseEventArgs(MouseButtons.Left, 1, pct.Width \ 2, pct.Height \ 2, 0)})
            Dim tip = CType(GetType(DxfDwgViewControl).GetProperty("ToolTip1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(v), ToolTip)
            Assert.Contains(70.0.ToString("N5"), tip.GetToolTip(pct))
        End Using
    End Sub

    ' A second drawing is fitted to its own extents, not to those of both drawings.
    <Fact>
    Public Sub SecondDrawingIsFittedOnItsOwn()
        Using f As New Form With {.ClientSize = New Size(200, 150)}, v As New DxfDwgViewControl With {.Dock = DockStyle.Fill}
            f.Controls.Add(v)
            f.Show()
            v.modello = Dxf(Line(0, 0))
            v.modello = Dxf(Line(1000, 1000))
            Dim pct = v.Controls(0)
            Using b As New Bitmap(pct.Width, pct.Height), g = Graphics.FromImage(b)
                g.Clear(Color.White)
                GetType(Control).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pct, {New PaintEventArgs(g, pct.ClientRectangle)})
                Dim c = b.GetPixel(pct.Width \ 2, pct.Height \ 2)
                Assert.True(c.R < 128 AndAlso c.G < 128 AndAlso c.B < 128)
            End Using
        End Using
    End Sub
End Class
