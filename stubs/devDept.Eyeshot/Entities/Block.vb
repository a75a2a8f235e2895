' Stand-in for devDept.Eyeshot.Block: a named group of entities that block references place.
Namespace devDept.Eyeshot
    Public Class Block
        Public Property Name As String
        Public ReadOnly Property Entities As New EntityList()

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class
End Namespace
