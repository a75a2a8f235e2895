Namespace ElementiGrafici

    ''' <summary>
    ''' Log of the drawing classes: each line goes to the program's log as an error.
    ''' </summary>
    Friend Module lDim
        Sub ScriviLog(ByVal messaggio As String)
            Strumenti.LogWriter.Log.WriteMessage(messaggio, TraceEventType.Error)
        End Sub
    End Module

End Namespace
