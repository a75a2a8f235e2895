' Exception subclass whose constructors set nothing or pass a message.
Namespace TERMOLOG.Computi
Public Class clErrore
Inherits Exception

    Public Sub New()

    End Sub

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

End Class
End Namespace
