' Stand-in for LOGICAL_Archivio.Base.DBItemArchRelCollection: a DBItemCollection of archive items, ordered by name.
Namespace Base
    <Serializable()>
    Public Class DBItemArchRelCollection(Of T As {DBItemArchRel, New})
        Inherits DBItemCollection(Of T)

        Public Overrides ReadOnly Property CampoRicerca As String
            Get
                Return "Nome"
            End Get
        End Property
    End Class
End Namespace
