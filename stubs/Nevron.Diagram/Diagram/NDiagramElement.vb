' Stand-in for Nevron.Diagram.NDiagramElement: an element of a drawing, with a unique id and a name.
Namespace Nevron.Diagram
    Public MustInherit Class NDiagramElement
        Implements Dom.INNode
        Private ReadOnly mUniqueId As Guid = Guid.NewGuid()
        Public Property Name As String

        Public ReadOnly Property UniqueId As Guid
            Get
                Return mUniqueId
            End Get
        End Property
    End Class
End Namespace
