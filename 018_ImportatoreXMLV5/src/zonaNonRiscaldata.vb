''' <summary>
''' Plain data holder: identity, a serra flag, three Double values, a Byte classification, and a
''' two-value type that defaults to NON_CLIMATIZZATA when unset.
''' </summary>
Public Class zonaNonRiscaldata
    Public Property id As String
    Public Property descrizione As String
    Public Property serra As Boolean
    Public Property btr As Double
    Public Property Tinv As Double
    Public Property Test As Double
    Public Enum e_tipoZonaNonRiscaldata
        NON_CLIMATIZZATA
        CLIMATIZZATA
    End Enum
    Public Property tipo As e_tipoZonaNonRiscaldata
    Public Property classificazioneDPR412 As Byte
End Class
