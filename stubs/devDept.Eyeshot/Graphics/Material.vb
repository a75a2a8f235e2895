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

        ' A material from its ambient, diffuse and specular colours, shininess and reflection (the rest kept out).
        Public Sub New(ambient As Color, diffuse As Color, specular As Color, shininess As Single, reflection As Single, ParamArray settings As Object())
            Me.Diffuse = diffuse
            Me.Ambient = ambient
            Me.Specular = specular
            Me.Shininess = shininess
            Me.Reflection = reflection
        End Sub
        Public Property Ambient As Color
        Public Property Specular As Color
        Public Property Shininess As Single
        Public Property Reflection As Single
    End Class
End Namespace
