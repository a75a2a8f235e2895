' Stand-in for WW.Cad.Drawing.BoundsCalculator: the box around everything drawn of a model (frozen or off layers left out).
Imports WW.Math

Namespace WW.Cad.Drawing
    Public Class BoundsCalculator
        Public ReadOnly Property Bounds As New Bounds3D()

        Public Sub GetBounds(model As WW.Cad.Model.DxfModel)
            Dim g As New GDI.GDIGraphics3D(GraphicsConfig.WhiteBackground)
            g.CreateDrawables(model)
            g.BoundingBox(Bounds, Matrix4D.Identity)
        End Sub
    End Class
End Namespace
