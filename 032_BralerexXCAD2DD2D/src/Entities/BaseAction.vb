' Empty common base class; DeleteAction and DrawingAction both inherit from it.
Namespace Entities

    Public Class BaseAction
    End Class
End Namespace
