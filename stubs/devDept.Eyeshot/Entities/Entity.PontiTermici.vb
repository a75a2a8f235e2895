' Stand-in for devDept.Eyeshot.Entities.Entity (continued): the bounding box brought up to date from the entity's points.
Namespace devDept.Eyeshot.Entities
    Partial Public Class Entity
        Public Sub UpdateBoundingBox(Optional data As Object = Nothing)
            Regen(0)
        End Sub

        ' How the line type is chosen (kept as set), and the release of the entity's drawing data (the stand-in holds none).
        Public Property LineTypeMethod As colorMethodType = colorMethodType.byLayer

        Public Sub Dispose()
        End Sub
    End Class
End Namespace
