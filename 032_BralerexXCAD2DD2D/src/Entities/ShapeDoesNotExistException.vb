' Raised by ShapeCollection when no shape has the requested id.
Namespace Entities
Public Class ShapeDoesNotExistException
    Inherits System.Exception

    Public Sub New()
        MyBase.New()
    End Sub 'New
    Public Sub New(ByVal piMessage As String)
        MyBase.New(piMessage)
    End Sub 'New
End Class
End Namespace
