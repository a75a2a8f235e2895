' Stand-in for Syncfusion.DocIO.DLS.IEntity: any part of a document.
Namespace Syncfusion.DocIO.DLS
    Public Interface IEntity
        ReadOnly Property EntityType As EntityType
        ReadOnly Property Owner As Entity
    End Interface
End Namespace
