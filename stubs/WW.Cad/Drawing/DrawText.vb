' Part of the WW.Cad stand-in: one text of a drawing: anchor, baseline and up vectors in model coordinates, alignment and colour.
Namespace WW.Cad.Drawing
    Friend Class DrawText
        Public Text As String
        Public Anchor As WW.Math.Point3D
        Public Baseline As WW.Math.Vector3D
        Public Up As WW.Math.Vector3D
        Public HAlign As Integer
        Public VAlign As Integer
        Public Color As WW.Cad.Model.Entities.EntityColor
        Public Owner As WW.Cad.Model.Entities.DxfEntity
    End Class
End Namespace
