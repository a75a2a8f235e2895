' Stand-in for WW.Cad.Model.Entities.DxfLine: a straight line between two points.
Namespace WW.Cad.Model.Entities
    Public Class DxfLine
        Inherits DxfEntity

        Public Property Start As WW.Math.Point3D
        Public Property [End] As WW.Math.Point3D

        Public Sub New()
        End Sub

        Public Sub New(start As WW.Math.Point3D, [end] As WW.Math.Point3D)
            Me.Start = start
            Me.End = [end]
        End Sub

        Friend Overrides Sub Collect(c As WW.Cad.Drawing.DrawingCollector)
            c.AddPath(Me, {Start, [End]}, False)
        End Sub
    End Class
End Namespace
