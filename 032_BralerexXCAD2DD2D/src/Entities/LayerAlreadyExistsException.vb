Namespace Entities
''' <summary>
''' La classe LayerAlreadyExistsException viene lanciata se si tenta di aggiungere o rinominare
''' un layer usando un nome che gia' esiste
''' </summary>
''' <remarks></remarks>
Public Class LayerAlreadyExistsException
    Inherits System.Exception

    ''' <summary>
    ''' Without a message the default Exception text is used, which does not name the clashing
    ''' layer.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub 'New
    Public Sub New(ByVal piMessage As String)
        MyBase.New(piMessage)
    End Sub 'New

End Class
End Namespace
