' Stand-in for WW.Cad.Model.Entities.DxfMLine.Segment: one piece of a multiline: its start and direction.
Namespace WW.Cad.Model.Entities
    Public Class DxfMLineSegment
        Public Property Position As WW.Math.Point3D
        Public Property Direction As WW.Math.Vector3D
    End Class
End Namespace
