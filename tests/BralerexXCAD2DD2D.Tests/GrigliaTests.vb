Imports Bralerex.XCAD2D.D2D.Designer
Imports Xunit

Public Class GrigliaTests
    <Fact>
    Public Sub GridLinesReachTheBottomWithTheGridOriginAbove()
        Using f As New Form With {.Size = New Size(500, 400)}
            Dim d As New Designer2D With {.Dock = DockStyle.Fill}
            f.Controls.Add(d)
            ' as IG sets it after the grid origin is picked above the drawing's origin
            d.ShowGrid = True
            d.GridX = 20
            d.GridY = 20
            d.scala_e = 1
            d.griglia_oy = -100
            d.setColoreGriglia(Color.Red)
            d.setColoreGrigliaChiaro(Color.Red)
            f.Show()
            Application.DoEvents()
            Dim pic = d.Controls.Find("picMain", True)(0)
            Using bmp As New Bitmap(pic.Width, pic.Height)
                pic.DrawToBitmap(bmp, New Rectangle(0, 0, pic.Width, pic.Height))
                Dim righe As Integer = 0
                For y = pic.Height - 80 To pic.Height - 1
                    Dim rossi As Integer = 0
                    For x = 0 To pic.Width - 1
                        If bmp.GetPixel(x, y).ToArgb = Color.Red.ToArgb Then rossi += 1
                    Next
                    If rossi > pic.Width \ 2 Then righe += 1
                Next
                Assert.True(righe > 0)
            End Using
        End Using
    End Sub
End Class
