' Stand-in for WW.Cad.Model.Colors: the named entity colours.
Namespace WW.Cad.Model
    Public NotInheritable Class Colors
        Private Sub New()
        End Sub

        Public Shared ReadOnly ByBlock As EntityColor = EntityColor.CreateFromColorIndex(0)
        Public Shared ReadOnly ByLayer As EntityColor = EntityColor.CreateFromColorIndex(256)
        Public Shared ReadOnly Red As EntityColor = EntityColor.CreateFromColorIndex(1)
        Public Shared ReadOnly Yellow As EntityColor = EntityColor.CreateFromColorIndex(2)
        Public Shared ReadOnly Green As EntityColor = EntityColor.CreateFromColorIndex(3)
        Public Shared ReadOnly Cyan As EntityColor = EntityColor.CreateFromColorIndex(4)
        Public Shared ReadOnly Blue As EntityColor = EntityColor.CreateFromColorIndex(5)
        Public Shared ReadOnly Magenta As EntityColor = EntityColor.CreateFromColorIndex(6)
        Public Shared ReadOnly White As EntityColor = EntityColor.CreateFromColorIndex(7)
        Public Shared ReadOnly Gray As EntityColor = EntityColor.CreateFromColorIndex(8)
        Public Shared ReadOnly Black As EntityColor = EntityColor.CreateFromRgb(0, 0, 0)
    End Class
End Namespace
