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
    End Class
End Namespace
