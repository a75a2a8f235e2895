' Part of the WW.Cad stand-in: one entity found near a screen point by EntitySelector, with its distance in pixels.
Namespace WW.Cad.Drawing
    Public Class ClosestEntity
        Public ReadOnly Property Entity As WW.Cad.Model.Entities.DxfEntity
        Public ReadOnly Property Distance As Double

        Public Sub New(e As WW.Cad.Model.Entities.DxfEntity, d As Double)
            Entity = e
            Distance = d
        End Sub
    End Class
End Namespace
