' Stand-in for WW.Cad.Model.Colors: the named entity colours.
Namespace WW.Cad.Model
    Public NotInheritable Class Colors
        Private Sub New()
        End Sub

        Public Shared ReadOnly ByBlock As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(0)
        Public Shared ReadOnly ByLayer As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(256)
        Public Shared ReadOnly Red As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(1)
        Public Shared ReadOnly Yellow As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(2)
        Public Shared ReadOnly Green As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(3)
        Public Shared ReadOnly Cyan As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(4)
        Public Shared ReadOnly Blue As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(5)
        Public Shared ReadOnly Magenta As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(6)
        Public Shared ReadOnly White As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(7)
        Public Shared ReadOnly Black As Entities.EntityColor = Entities.EntityColor.CreateFromRgb(0, 0, 0)
        Public Shared ReadOnly Gray As Entities.EntityColor = Entities.EntityColor.CreateFromColorIndex(8)
    End Class
End Namespace
