' Action whose ShapeDeleted list of DeleteInfo entries starts empty rather than Nothing.
Namespace Entities

    Public Class DeleteAction
        Inherits BaseAction
        Public Property ShapeDeleted As List(Of DeleteInfo)

        Public Sub New()
            ShapeDeleted = New List(Of DeleteInfo)
        End Sub

    End Class
End Namespace
