' Stand-in for Syncfusion.DocIO.DLS.Entity: the base of every document part: its kind, its owner and a deep copy.
Namespace Syncfusion.DocIO.DLS
    Public MustInherit Class Entity
        Implements IEntity

        Public MustOverride ReadOnly Property EntityType As EntityType Implements IEntity.EntityType
        Public Property Owner As Entity Implements IEntity.Owner

        ''' <summary>A deep copy without an owner.</summary>
        Public Overridable Function Clone() As Entity
            Dim c = CType(MemberwiseClone(), Entity)
            c.Owner = Nothing
            Return c
        End Function

        Public ReadOnly Property Document As WordDocument
            Get
                Dim e As Entity = Me
                While e IsNot Nothing AndAlso Not TypeOf e Is WordDocument
                    e = e.Owner
                End While
                Return CType(e, WordDocument)
            End Get
        End Property
    End Class
End Namespace
