Partial Public Class clProgetto
    ' When the insulation report was last written.
    Public Property DataRelazioneIsolamento As Date
End Class
