' Stand-in for LOGICAL_Strumenti's log: appends timed lines to its file.
Public Class LogWriter
    Private ReadOnly pFile As String

    Public Sub New(ByVal file As String)
        pFile = file
    End Sub

    Public Sub WriteMessageDirect(ByVal messaggio As String)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(pFile))
        IO.File.AppendAllText(pFile, Now.ToString("s") & " " & messaggio & Environment.NewLine)
    End Sub
End Class
