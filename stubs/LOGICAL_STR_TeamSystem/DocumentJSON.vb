' Stand-in for the STR cloud's document instantiated from an estimate (its data is a JSON text).
Namespace LOGICAL_STR_TeamSystem.CPM.JSON
    Public Class DocumentJSON
        Public Class Dato
            Public Property Value As String
        End Class

        Public Class Documento
            Public Property Data As New Dato
        End Class

        Public Class Tabella
            Public Property Document As New Valori(Of Documento)
        End Class

        Public Property Values As New Tabella
    End Class
End Namespace
