' Stand-in for an edge of a devDept.Eyeshot.Fem.Element: the positions (Indices) in the element's connection of its two
' end nodes.
Namespace devDept.Eyeshot.Fem
    Public Class Edge
        Public ReadOnly Property Indices As Integer()

        Public Sub New(a As Integer, b As Integer)
            Indices = {a, b}
        End Sub
    End Class
End Namespace
