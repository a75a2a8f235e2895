Namespace EN_ISO_DIS_52016
    ' Part 001's engine counts an hour as discomfort when the temperature misses its set point by more than this (K).
    Partial Public Class clEN_ISO_DIS_52016_GeneralData
        Public Property Discomfort As Double
    End Class
End Namespace
