''' <summary>
''' Holds one cadastral identification as six strings, filled either field by field after the empty
''' constructor or all at once by the six-argument constructor. No value is checked, trimmed or
''' normalized.
''' </summary>
Public Class APE_DatiGraffati
    Public ComuneCatastale As String
    Public CodiceCatastale As String
    Public Sezione As String
    Public Foglio As String
    Public Particella As String
    Public SubAlterno As String
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Arguments are stored in the order given, so a caller must pass ComuneCatastale before
    ''' CodiceCatastale and Sezione before Foglio, Particella and SubAlterno.
    ''' </summary>
    Public Sub New(comunecatastale As String,
                   codicecatastale As String,
                   sezione As String,
                   foglio As String,
                   particella As String,
                   subalterno As String)
        Me.ComuneCatastale = comunecatastale
        Me.CodiceCatastale = codicecatastale
        Me.Sezione = sezione
        Me.Foglio = foglio
        Me.Particella = particella
        Me.SubAlterno = subalterno
    End Sub
End Class
