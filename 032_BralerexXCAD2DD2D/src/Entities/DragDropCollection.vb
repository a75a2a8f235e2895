' String list that also records the source designer id and starting center coordinates; its only
' constructor requires all three, unlike its parameterless base.
Namespace Entities
    Public Class DragDropCollection
        Inherits CutPasteCollection

        Public Property CenterStartX As Single
        Public Property CenterStartY As Single
        Public Property SourceDesignerId As String

        Public Sub New(piSourceDesignerId As String, piCenterStartX As Single, piCenterStartY As Single)
            SourceDesignerId = piSourceDesignerId
            CenterStartX = piCenterStartX
            CenterStartY = piCenterStartY
        End Sub
    End Class
End Namespace
