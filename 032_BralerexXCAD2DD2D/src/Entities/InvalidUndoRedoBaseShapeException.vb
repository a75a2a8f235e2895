' Exception offering only a parameterless constructor, so it carries no custom message.
Imports Bralerex.XCAD2D.D2D.Entities

Namespace Entities
    Public Class InvalidUndoRedoBaseShapeException
        Inherits Exception

        Public Sub New()

        End Sub
    End Class
End Namespace
