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

        ''' <summary>A saved camera, brought back by RestoreView.</summary>
        Public Class SavedViewsManager
            Public ReadOnly Property Views As New List(Of Camera)

            Public Sub New(capacity As Integer)
            End Sub
        End Class

        Public Property Location As Point
        Public Property Size As Size
        Public Property Background As New devDept.Graphics.BackgroundSettings()
        Public Property Grid As New Grid()
        Public Property OriginSymbol As New OriginSymbol()
        Public Property ViewCubeIcon As New ViewCubeIcon()
        Public Property Rotate As New RotateSettings()
        Public Property AutoHideLabels As Boolean
        Public Property SavedViews As New SavedViewsManager(8)

        ' The designer's form: where the view sits, its background, camera and settings (kept as set).
        Public Sub New(location As Point, size As Size, background As devDept.Graphics.BackgroundSettings, camera As Camera, toolBars As ToolBar(), legends As Legend(), displayMode As displayType, ParamArray settings As Object())
            Me.Location = location
            Me.Size = size
            Me.Background = background
            Me.Camera = camera
            Me.DisplayMode = displayMode
            For Each s In settings
                If TypeOf s Is Grid() AndAlso CType(s, Grid()).Length > 0 Then Me.Grid = CType(s, Grid())(0)
                If TypeOf s Is OriginSymbol() AndAlso CType(s, OriginSymbol()).Length > 0 Then Me.OriginSymbol = CType(s, OriginSymbol())(0)
                If TypeOf s Is RotateSettings Then Me.Rotate = CType(s, RotateSettings)
                If TypeOf s Is ViewCubeIcon Then Me.ViewCubeIcon = CType(s, ViewCubeIcon)
            Next
        End Sub

        ''' <summary>Keeps a copy of the camera as it is now.</summary>
        Public Sub SaveView(ByRef saved As Camera)
            saved = New Camera(Camera.Target, Camera.Distance, Camera.Rotation, Camera.ProjectionMode, Camera.FocalLength, Camera.ZoomFactor, False)
            SavedViews.Views.Add(saved)
        End Sub

        Public Sub RestoreView(saved As Camera)
            If saved IsNot Nothing Then Camera = New Camera(saved.Target, saved.Distance, saved.Rotation, saved.ProjectionMode, saved.FocalLength, saved.ZoomFactor, False)
        End Sub

        Public Property Pan As PanSettings
        Public Property Zoom As ZoomSettings
        Public Property ShowLabels As Boolean = True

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
