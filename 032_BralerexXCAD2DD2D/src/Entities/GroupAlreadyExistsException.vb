Namespace Entities
''' <summary>
''' La classe GroupAlreadyExistsException viene lanciata se si tenta di aggiungere o rinominare o scambiare
''' un gruppo ad un layer usando un nome che gia' esiste
''' </summary>
''' <remarks></remarks>
Public Class GroupAlreadyExistsException
    Inherits System.Exception

    ''' <summary>
    ''' Without a message the base class supplies its default text, which does not name the clashing
    ''' group.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub 'New
    Public Sub New(ByVal piMessage As String)
        MyBase.New(piMessage)
    End Sub 'New

End Class
End Namespace
