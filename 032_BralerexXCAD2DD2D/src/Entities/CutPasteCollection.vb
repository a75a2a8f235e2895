' Serializable list of strings with an explicit empty constructor; DragDropCollection extends it.
Namespace Entities
    <Serializable()> Public Class CutPasteCollection
        Inherits List(Of String)

        Public Sub New()

        End Sub

    End Class
End Namespace
