' Stand-in for devDept.Eyeshot's Material (devDept.Graphics): a named surface material, kept as set.
Namespace devDept.Graphics
    Public Class Material
        Public Property Name As String
        Public Property Diffuse As Color = Color.Gray

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
