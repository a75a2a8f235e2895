' Stand-in for devDept.Graphics.Material: the material of a mesh region, with the values the finite elements read
' (the program keeps the thermal conductivity in CoeffOfThermalExp).
Namespace devDept.Graphics
    Public Class Material
        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property CoeffOfThermalExp As Double
        Public Property ElementThickness As Double = 1
        Public Property ElementType As devDept.Eyeshot.Fem.elementType = devDept.Eyeshot.Fem.elementType.Tria3
    End Class
End Namespace
