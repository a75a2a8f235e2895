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

        Public Property Size As System.Drawing.Size
        Public Property Location As System.Drawing.Point
        Public Property Background As New devDept.Graphics.BackgroundSettings()
        Public Property ShowLabels As Boolean = True
        Public Property AutoHideLabels As Boolean
        Public Property Rotate As New RotateSettings()
        Public Property Zoom As New ZoomSettings()
        Public Property Pan As New PanSettings()
        Public Property OriginSymbol As New OriginSymbol()
        Public Property ViewCubeIcon As New ViewCubeIcon()
        Public Property CoordinateSystemIcon As New CoordinateSystemIcon()
        Public Property Grid As New Grid()

        ' The views a viewport keeps by number; the stand-in keeps their count only.
        Public Class SavedViewsManager
            Public Property Capacity As Integer

            Public Sub New(capacity As Integer)
                Me.Capacity = capacity
            End Sub
        End Class

        ' The legends of contour plots.
        Public Property Legends As Legend() = {New Legend()}

        ' The grids the viewport can show (the first is Grid).
        Public Property Grids As Grid()
            Get
                Return {Grid}
            End Get
            Set(value As Grid())
                If value IsNot Nothing AndAlso value.Length > 0 Then Grid = value(0)
            End Set
        End Property
    End Class
End Namespace
