' Describes one element through its glass and frame areas, glass perimeter, transmittances and
' type codes, and serializes it to JSON. A second element of the same type can be nested through
' secondoInfisso.
Imports Newtonsoft.Json

<Serializable>
Public Class serramento
    Property nome As String
    Property superficieDisperdente As Double
    Property areaVetro As Double
    Property perimetroVetro As Double
    Property areaTelaio As Double
    Property trasmittanza As Double
    Property trasmittanzaCorretta As Double
    Property deltaR As Double
    Property esposizione As Integer
    Property inclinazione As Integer
    Property nomeVetro As String
    Property trasmittanzaDistanziatore As Double
    Property trasmittanzaVetro As Double
    Property tipoVetro As Integer
    Property nomeTelaio As String 'L'id dell'interasse
    Property tipoTelaio As Integer
    Property trasmittanzaTelaio As Double
    ''' <summary>
    ''' Left null when there is none, so the JSON omits it. When it is set, it is written as a
    ''' nested object using the same settings.
    ''' </summary>
    Property secondoInfisso As serramento

    Public Function toJSON() As String
        Return JsonConvert.SerializeObject(Me, New JsonSerializerSettings With {.NullValueHandling = NullValueHandling.Ignore})
    End Function

End Class
