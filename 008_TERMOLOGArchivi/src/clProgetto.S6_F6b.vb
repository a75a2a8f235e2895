Partial Public Class clProgetto
    ' Session 6 (F6b): when the insulation report was last written.
    Public Property DataRelazioneIsolamento As Date
End Class
