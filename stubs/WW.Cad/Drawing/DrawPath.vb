' Part of the WW.Cad stand-in: one polyline of a drawing, in model coordinates, with its colour and the top-level entity it comes from.
Namespace WW.Cad.Drawing
    Friend Class DrawPath
        Public Points As New List(Of WW.Math.Point3D)
        Public Closed As Boolean
        Public Color As WW.Cad.Model.Entities.EntityColor
        Public Owner As WW.Cad.Model.Entities.DxfEntity
    End Class
End Namespace
