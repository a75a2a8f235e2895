Imports System.Exception
Namespace Entities
''' <summary>
''' Exception type for a refused layer removal. It carries no data beyond the message.
''' </summary>
Public Class CannotRemoveLayerException
    Inherits System.Exception

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal piMessage As String)
        MyBase.New(piMessage)    ' passes the message to Exception's constructor
    End Sub

End Class
End Namespace
