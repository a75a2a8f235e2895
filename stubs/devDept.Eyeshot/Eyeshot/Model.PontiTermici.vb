' Stand-in for devDept.Eyeshot.Model (continued): the settings and view commands the thermal-bridge drawing and FEM
' panels call. Settings are kept as set; the view commands repaint the control, as the stand-in keeps no camera.
Namespace devDept.Eyeshot
    Partial Public Class Model
        Public ReadOnly Property Flat As New DisplayModeSettings()
        Public ReadOnly Property TextStyles As New List(Of TextStyle) From {New TextStyle()}
        Public Property SelectionColor As System.Drawing.Color = System.Drawing.Color.Yellow
        Public Property MultipleSelection As Boolean
        Public Property AskForAntiAliasing As Boolean
        Public Property AntiAliasingSamples As devDept.Graphics.antialiasingSamplesNumberType

        Public Sub ZoomFitSelectedLeaves(margin As Integer)
            ZoomFit(margin)
        End Sub

        Public Sub PanCamera(fromPoint As System.Drawing.Point, toPoint As System.Drawing.Point)
            Invalidate()
        End Sub

        Public Sub UpdateVisibleSelection()
            Invalidate()
        End Sub

        Public Sub CompileUserInterfaceElements()
        End Sub

        Protected Sub PaintBackBuffer()
            Invalidate()
        End Sub

        Protected Sub SwapBuffers()
            Update()
        End Sub

        ' The control as drawn, scaled to the size asked for.
        Public Function RenderToBitmap(size As System.Drawing.Size) As System.Drawing.Bitmap
            Dim w = System.Math.Max(1, Width), h = System.Math.Max(1, Height)
            Using shot As New System.Drawing.Bitmap(w, h)
                DrawToBitmap(shot, New System.Drawing.Rectangle(0, 0, w, h))
                Dim bmp As New System.Drawing.Bitmap(System.Math.Max(1, size.Width), System.Math.Max(1, size.Height))
                Using g = System.Drawing.Graphics.FromImage(bmp)
                    g.DrawImage(shot, 0, 0, bmp.Width, bmp.Height)
                End Using
                Return bmp
            End Using
        End Function

        ' No vector renderer: the file gets the control's picture (PNG) at its own size.
        Public Sub WriteToFileVector(printerFriendly As Boolean, fileName As String)
            Using bmp = RenderToBitmap(Size)
                bmp.Save(fileName, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        End Sub
    End Class
End Namespace
