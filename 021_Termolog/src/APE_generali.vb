''' <summary>
''' Holds header values and region flags; the Booleans are independent, so nothing prevents more
''' than one being True, and validoFino defaults to Date.MinValue.
''' </summary>
Public Class APE_generali
    Public Logo_Regione As String
    Public codiceIdentificativo As String
    Public validoFino As Date

    Public isEmilia As Boolean

    Public isTrento As Boolean
    Public isLiguria As Boolean
    Public isPiemonte As Boolean
    Public cened As Boolean
    Public interoEdificio As Boolean
    Public apeConvenevlarix As Boolean
    Public cenedSU As Boolean
End Class
