''' <summary>
''' Carries the id of a selected element and, optionally, an integer kind code; the one-argument
''' constructor leaves Cosa at zero.
''' </summary>
Public Class EventArgsElementoSelezionato
    Public Property id As Integer
    Public Property Cosa As Integer
    Public Sub New(ByVal _id As Integer)
        id = _id
    End Sub
    Public Sub New(ByVal _id As Integer, ByVal _cosa As Integer)
        id = _id
        Cosa = _cosa
    End Sub
End Class
