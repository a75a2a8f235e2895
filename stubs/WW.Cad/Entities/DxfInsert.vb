' Stand-in for WW.Cad.Model.Entities.DxfInsert: a placed block, moved, scaled and turned.
Namespace WW.Cad.Model.Entities
    Public Class DxfInsert
        Inherits DxfEntity

        Public Property Block As WW.Cad.Model.DxfBlock
        Public Property InsertionPoint As WW.Math.Point3D
        Public Property ScaleFactor As New WW.Math.Vector3D(1, 1, 1)
        Public Property Rotation As Double

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            If Block Is Nothing OrElse c.Depth > 16 Then Return
            Dim saved = c.Transform, savedColor = c.BlockColor, savedLayer = c.BlockLayer
            c.BlockColor = c.ResolveColor(Me)
            c.BlockLayer = If(Layer, c.BlockLayer)
            c.Transform = saved * WW.Math.Transformation4D.Translation(InsertionPoint.X, InsertionPoint.Y, InsertionPoint.Z) *
                WW.Math.Transformation4D.RotateZ(Rotation * System.Math.PI / 180) *
                WW.Math.Transformation4D.Scaling(ScaleFactor.X, ScaleFactor.Y, ScaleFactor.Z) *
                WW.Math.Transformation4D.Translation(-Block.BasePoint.X, -Block.BasePoint.Y, -Block.BasePoint.Z)
            c.Depth += 1
            For Each e In Block.Entities
                c.Add(e)
            Next
            c.Depth -= 1
            c.Transform = saved
            c.BlockColor = savedColor
            c.BlockLayer = savedLayer
        End Sub
    End Class
End Namespace
