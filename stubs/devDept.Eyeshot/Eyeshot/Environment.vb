' Stand-in for devDept.Eyeshot.Environment: the base of the Model viewport: its selection and work-completed events, the
' overlay drawing step and the mapping between the control's pixels and the model's XY plane (a plain view from above:
' one unit per pixel, y upwards from the bottom edge, until the model fits its view to what it draws).
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class Environment
        Inherits System.Windows.Forms.UserControl

        ' The parameters of a drawing pass.
        Public Class DrawSceneParams
        End Class

        ' The entities that a selection change added and removed.
        Public Class SelectionChangedEventArgs
            Inherits EventArgs

            Public ReadOnly Property AddedItems As New List(Of Object)
            Public ReadOnly Property RemovedItems As New List(Of Object)
        End Class

        Public Event SelectionChanged As EventHandler
        Public Event WorkCompleted As EventHandler(Of WorkCompletedEventArgs)

        Protected ReadOnly Property renderContext As New devDept.Graphics.RenderContextBase()

        Protected Overridable Sub DrawOverlay(myParams As DrawSceneParams)
        End Sub

        Protected Sub OnSelectionChanged(e As SelectionChangedEventArgs)
            RaiseEvent SelectionChanged(Me, e)
        End Sub

        ' A work unit has run: it finishes its own step, then the event tells the owner.
        Friend Sub LavoroFinito(work As WorkUnit)
            work.Completa(Me)
            RaiseEvent WorkCompleted(Me, New WorkCompletedEventArgs(work))
        End Sub

        ' The view: pixels per unit and the pixel where the plane's origin falls (Nothing: the bottom-left corner).
        Protected Property Scala As Double = 1
        Protected Property Origine As System.Drawing.PointF?

        ' The pixel of a point of the XY plane (y of the control, downwards).
        Protected Function VersoSchermo(x As Double, y As Double) As System.Drawing.PointF
            Dim o = If(Origine, New System.Drawing.PointF(0, Height))
            Return New System.Drawing.PointF(CSng(o.X + x * Scala), CSng(o.Y - y * Scala))
        End Function

        Public Function ScreenToPlane(mousePos As System.Drawing.Point, plane As Plane, ByRef pt As Point3D) As Boolean
            Dim o = If(Origine, New System.Drawing.PointF(0, Height))
            pt = New Point3D((mousePos.X - o.X) / Scala, (o.Y - mousePos.Y) / Scala, 0)
            Return True
        End Function

        ' The screen point of a model point, y upwards from the bottom edge.
        Public Function WorldToScreen(p As Point3D) As Point3D
            If p Is Nothing Then Return New Point3D()
            Dim s = VersoSchermo(p.X, p.Y)
            Return New Point3D(s.X, Height - s.Y, 0)
        End Function

        Public Function WorldToScreen(x As Double, y As Double, z As Double) As Point3D
            Return WorldToScreen(New Point3D(x, y, z))
        End Function

        Public Function ScreenToPlane(mousePos As System.Drawing.Point, plane As Plane) As Point3D
            Dim pt As Point3D = Nothing
            ScreenToPlane(mousePos, plane, pt)
            Return pt
        End Function

        Public Function ScreenToPlane(mousePos As IList(Of System.Drawing.Point), plane As Plane) As Point3D()
            Return mousePos.Select(Function(p) ScreenToPlane(p, plane)).ToArray()
        End Function

        ' The mouse action the viewport is in (selection, zoom, pan ...): on the Environment, so code holding the
        ' viewport as an Environment sets it too.
        Public Property ActionMode As actionType = actionType.None
    End Class
End Namespace
