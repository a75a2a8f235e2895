' Holds one element's data: transmittance and an integer code for its source, orientation, shading
' values, extra flux and solar gain arrays, and an ordered array of materiale layers. toJSON turns
' the whole object into JSON text.
Imports Newtonsoft.Json

<Serializable>
Public Class opaca
    Property nome As String
    Property id As String
    Property tipo As Integer

    Property trasmittanza As Double
    Property fonteTrasmittanza As Integer 'sconosciuta, DLgs192/05, DM 26/6/2015 strato 1-n, DM 26/6/2015 case ZERO o semplici
    Property colore As Integer
    Property espozione As Integer
    Property inclinazione As Integer
    Property capacitàTermica As Double
    Property fattoreOmbreggiaturaDiffusa As Double
    Property fattoreOmbreggiatura As Double()
    Property extraFlusso As Double()
    Property apportiSolari As Double()
    Property strati As materiale()
    Property verso As String

    Public Function toJSON() As String
        ' Null properties, such as unset arrays or nome, are left out of the JSON instead of being
        ' written as null. Double and Integer values are always written, zeros included.
        Return JsonConvert.SerializeObject(Me, New JsonSerializerSettings With {.NullValueHandling = NullValueHandling.Ignore})
    End Function
End Class
