Public Class Stringatore

    ' Uso: metto nel main subito una variabile (stopwatch) in cumulo e ogni metodo su cui potrebbe servire
    ' tenere traccia aggiunge una stringa (con begin name)
    ' l'ultimo la scrive

    Private stringa As New System.Text.StringBuilder
    Private tempo As New Stopwatch

    Public Sub New()
        ' The clock starts at construction, so every line is timed from when this object was
        ' created.
        tempo.Start()
    End Sub

    Public Sub AppendLine(ByVal messaggio As String)
        On Error Resume Next
        ' Each line is "milliseconds;message", e.g. "1520;Carica", which is easy to split as CSV.
        messaggio = tempo.ElapsedMilliseconds.ToString & ";" & messaggio
        stringa.AppendLine(messaggio)
    End Sub

    Public Overrides Function ToString() As String
        Return stringa.ToString
    End Function

End Class
