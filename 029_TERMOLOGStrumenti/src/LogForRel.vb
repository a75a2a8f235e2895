''' <summary>
''' Appends the text as given, with no newline added, to history.txt in the given folder.
''' </summary>
Public Class LogForRel

    Public Shared Sub Write(folder As String, messaggio As String)
        On Error Resume Next
        Dim pathlog As String = IO.Path.Combine(folder, "history.txt")
        IO.File.AppendAllText(pathlog, messaggio)
    End Sub

End Class
