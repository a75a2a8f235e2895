' Stand-in for WW.Cad.Base.DxfUtil: helpers; GetScaleTransform fits a box into a target box keeping proportions.
Imports WW.Math

Namespace WW.Cad.Base
    Public NotInheritable Class DxfUtil
        Private Sub New()
        End Sub

        ''' <summary>Maps fromCenter onto toCenter with one scale for all axes, the largest that fits the box from1-from2 into to1-to2; an axis whose targets run the other way (to1.Y &gt; to2.Y) is flipped.</summary>
        Public Shared Function GetScaleTransform(from1 As Point3D, from2 As Point3D, fromCenter As Point3D, to1 As Point3D, to2 As Point3D, toCenter As Point3D) As Matrix4D
            Dim s = Double.PositiveInfinity
            Dim fx = System.Math.Abs(from2.X - from1.X), fy = System.Math.Abs(from2.Y - from1.Y)
            If fx > 1.0E-12 Then s = System.Math.Min(s, System.Math.Abs(to2.X - to1.X) / fx)
            If fy > 1.0E-12 Then s = System.Math.Min(s, System.Math.Abs(to2.Y - to1.Y) / fy)
            If Double.IsInfinity(s) OrElse s = 0 Then s = 1
            Dim sx = If((to2.X - to1.X) * (from2.X - from1.X) < 0, -s, s)
            Dim sy = If((to2.Y - to1.Y) * (from2.Y - from1.Y) < 0, -s, s)
            Return Transformation4D.Translation(toCenter.X, toCenter.Y, toCenter.Z) * Transformation4D.Scaling(sx, sy, s) * Transformation4D.Translation(-fromCenter.X, -fromCenter.Y, -fromCenter.Z)
        End Function
    End Class
End Namespace
