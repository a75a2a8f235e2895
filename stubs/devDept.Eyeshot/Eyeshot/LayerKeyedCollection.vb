' Stand-in for devDept.Eyeshot.LayerKeyedCollection: the layers of a model, found by index or by name (case-insensitive).
Namespace devDept.Eyeshot
    Public Class LayerKeyedCollection
        Inherits List(Of Layer)

        Default Public Overloads ReadOnly Property Item(name As String) As Layer
            Get
                Return Me.FirstOrDefault(Function(l) String.Equals(l.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Overloads Function Contains(name As String) As Boolean
            Return Item(name) IsNot Nothing
        End Function

        Public Sub TurnAllOn()
            For Each l As Layer In Me
                l.Visible = True
            Next
        End Sub

        Public Sub TurnAllOff()
            For Each l As Layer In Me
                l.Visible = False
            Next
        End Sub
    End Class
End Namespace
