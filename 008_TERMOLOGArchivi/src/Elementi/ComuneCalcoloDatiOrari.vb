Namespace Elementi

    ''' <summary>
    ''' The data of a comune the hourly model needs to build its climate (ArchiviUI's comune editor fills it
    ''' from the form and its weather station, and hands it to the hourly climate controls).
    ''' </summary>
    <Serializable()>
    Public Class ComuneCalcoloDatiOrari
        Public Property ID As Integer
        Public Property GUID As String = ""
        Public Property Nome As String = ""
        Public Property Italiano As Boolean
        Public Property Latitudine As Double
        Public Property Longitudine As Double
        Public Property Altezza As Integer
        Public Property ZonaGeografica As String = ""
        Public Property StazioneProvincia As String = ""
        Public Property StazioneAltezza As Double
        Public Property TimeZone As Double
    End Class

End Namespace
