' Stand-in for devDept.Eyeshot's Material (devDept.Graphics): a named surface material, kept as set.
Namespace devDept.Graphics
    Public Class Material
        Public Property Name As String
        Public Property Diffuse As Color = Color.Gray

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        ' The FEM analysis's material data: plate thickness, the coefficient the heat elements read as conductivity,
        ' the element kind its region is meshed with, and a free description.
        Public Sub New()
        End Sub
        Public Property ElementThickness As Double
        Public Property CoeffOfThermalExp As Double
        Public Property ElementType As devDept.Eyeshot.Fem.elementType
        Public Property Description As String
    End Class
End Namespace
