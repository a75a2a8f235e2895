' Stand-in for devDept.Eyeshot.MaterialKeyedCollection: the model's materials, each under its name.
Namespace devDept.Eyeshot
    Public Class MaterialKeyedCollection
        Inherits List(Of devDept.Graphics.Material)

        Public Overloads Sub Add(name As String, material As devDept.Graphics.Material)
            material.Name = name
            Add(material)
        End Sub
    End Class
End Namespace
