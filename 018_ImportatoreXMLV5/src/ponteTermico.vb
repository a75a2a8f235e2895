' Stores a description, an integer category, a linear transmittance and a length, and serializes
' them to JSON without a null descrizione.
Imports Newtonsoft.Json

<Serializable>
Public Class ponteTermico
    Property descrizione As String
    Property categoria As Integer
    Property trasmittanzaLineare As Double
    Property lunghezza As Double


    Public Function toJSON() As String
        Return JsonConvert.SerializeObject(Me, New JsonSerializerSettings With {.NullValueHandling = NullValueHandling.Ignore})
    End Function
End Class
