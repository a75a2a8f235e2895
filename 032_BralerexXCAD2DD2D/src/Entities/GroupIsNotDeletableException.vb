Imports System.Exception
Namespace Entities
''' <summary>
''' La classe GroupIsNotDeletableException viene lanciata se si tenta di rimuovere un gruppo 
''' che non e' eliminabile perche' ad esempio agganciato ad un bordo/gruppo
''' </summary>
''' <remarks></remarks>
Public Class GroupIsNotDeletableException
    Inherits System.Exception

    ''' <summary>
    ''' Uses the default Exception message. Pass a message through the other constructor to name the
    ''' group.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)    ' passes the message to Exception's constructor
    End Sub
End Class
End Namespace
