' Stand-in for devDept.Eyeshot.Model (continued): the display settings, lights and view moves the solar 3D view calls;
' kept, as nothing is drawn.
Namespace devDept.Eyeshot
    Partial Public Class Model
        Public Property ProgressBar As ProgressBar
        Public Property Renderer As rendererType
        Public Property AskForHardwareAcceleration As Boolean
        Public Property AmbientLight As System.Drawing.Color
        Public Property AntiAliasing As Boolean
        Public Property PlanarShadowOpacity As Double
        Public ReadOnly Property HiddenLines As New HiddenLinesSettings()

        ' The licence key of the real library: the stand-in needs none.
        Public Sub Unlock(key As String)
        End Sub

        Public Sub AdjustNearAndFarPlanes()
        End Sub

        ' The view moves: the stand-in draws nothing, so only a repaint is asked for.
        Public Sub RotateUp()
            Invalidate()
        End Sub

        Public Sub RotateDown()
            Invalidate()
        End Sub

        Public Sub RotateLeft()
            Invalidate()
        End Sub

        Public Sub RotateRight()
            Invalidate()
        End Sub

        Public Sub ZoomIn(amount As Integer)
            ActiveViewport.Camera.ZoomFactor *= 1 + amount / 100.0
            Invalidate()
        End Sub

        Public Sub ZoomOut(amount As Integer)
            ActiveViewport.Camera.ZoomFactor /= 1 + amount / 100.0
            Invalidate()
        End Sub

        ' Fits the view leaving a margin in pixels: the stand-in keeps no view, so as ZoomFit.
        Public Sub ZoomFit(margin As Integer)
            ZoomFit()
        End Sub

        ' Copies what the control shows to the clipboard as an image of the given size.
        Public Sub CopyToClipboardRaster(size As Size)
            Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
                DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
                Using scaled As New Bitmap(bmp, New Size(Math.Max(1, size.Width), Math.Max(1, size.Height)))
                    Clipboard.SetImage(scaled)
                End Using
            End Using
        End Sub
    End Class
End Namespace
