' Stand-in for devDept.Eyeshot.Translators.IfcBlockReference: a block reference read from an IFC file.
Imports devDept.Geometry

Namespace devDept.Eyeshot.Translators
    Public Class IfcBlockReference
        Inherits devDept.Eyeshot.Entities.BlockReference

        Public Sub New(t As Transformation, blockName As String)
            MyBase.New(t, blockName)
        End Sub
    End Class
End Namespace
