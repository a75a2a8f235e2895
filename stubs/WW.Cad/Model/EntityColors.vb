' Stand-in for WW.Cad.Model.Entities.EntityColors: named entity colours, as true colours where a plain black or grey is meant.
Namespace WW.Cad.Model.Entities
    Public NotInheritable Class EntityColors
        Private Sub New()
        End Sub

        Public Shared ReadOnly Black As Entities.EntityColor = Entities.EntityColor.CreateFromRgb(0, 0, 0)
        Public Shared ReadOnly Gray As Entities.EntityColor = Entities.EntityColor.CreateFromRgb(128, 128, 128)
        Public Shared ReadOnly White As Entities.EntityColor = Entities.EntityColor.CreateFromRgb(255, 255, 255)
        Public Shared ReadOnly Red As Entities.EntityColor = Entities.EntityColor.CreateFromRgb(255, 0, 0)
    End Class
End Namespace
