' Stand-in for devDept.Eyeshot.Viewport: one view of a model, keeping its camera, display mode and labels.
Namespace devDept.Eyeshot
    Public Class Viewport
        Public Property Camera As New Camera()
        Public Property DisplayMode As displayType = displayType.Rendered
        Public Property Labels As New List(Of Labels.Label)
        Public Property ViewType As viewType = viewType.Trimetric

        Public Sub New()
        End Sub

        ' The stand-in draws nothing, so there is no view to fit: the camera stays as it is.
        Public Sub ZoomFit()
        End Sub
    End Class
End Namespace
