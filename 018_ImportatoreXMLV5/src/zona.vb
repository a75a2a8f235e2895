' Models a zone as a tree of plain property bags: net area, volume and mean height, nested
' emission, regulation, ventilation and lighting settings, and an array of rooms that repeat the
' geometry fields. Nothing here validates or computes values; callers fill the properties, then
' call toJSON to get the whole graph as one Newtonsoft JSON string.
Imports Newtonsoft.Json
<Serializable()>
Public Class zona
    Public Property id As String
    Public Property descrizione As String
    Public Property superficieNetta As Decimal
    Public Property volumeNetto As Decimal
    Public Property altezzaNettaMedia As Decimal

#Disable Warning CA2235 ' Mark all non-serializable fields
    Public Property emissione As emissione

    Public Property regolazione As regolazione
    Public Property locali As locale()
    Public Property ventilazione As ventilazione
    Public Property illuminazione As illuminazione
#Enable Warning CA2235 ' Mark all non-serializable fields
    ''' <summary>
    ''' Explicit values fix the numbers Newtonsoft writes by default, so tipoZona = COOLING
    ''' serializes as 1.
    ''' </summary>
    Public Enum e_tipo_zona
        HEATING = 0
        COOLING = 1
        ACS = 2
        VENTILATION = 3
        LIGHTING = 4
    End Enum
    Public Property classificazioneDPR412 As Byte
    Public Property tipoZona As e_tipo_zona

    Public Function toJSON() As String
        ' Null references such as an unset locali array are left out, while Decimal, Byte and enum
        ' properties are always written, zeros included.
        Dim jsonSettings = New JsonSerializerSettings() With {
        .NullValueHandling = NullValueHandling.Ignore
        }

        Return JsonConvert.SerializeObject(Me, jsonSettings)
    End Function


End Class
<Serializable()>
Public Class emissione
    Public Property tipoEmettitore As Integer
    Public Property potenzaTermica As Decimal
    Public Property potenzaElettrica As Decimal
End Class
<Serializable()>
Public Class regolazione
    Public Property tipoRegolazione As Integer
    Public Property caratteristiche As Integer
End Class

<Serializable()>
Public Class locale
    Public Property id As String
    Public Property descrizione As String
    Public Property superficieNetta As Decimal
    Public Property volumeNetto As Decimal
    Public Property altezzaNettaMedia As Decimal
    ''' <summary>
    ''' H and C hold arrays of zone ids, while W and V hold a single id each.
    ''' </summary>
    Public Property idZonaH As String()
    Public Property idZonaW As String
    Public Property idZonaC As String()
    Public Property idZonaV As String
End Class

Public Class ventilazione
    Public Property meccanica As Boolean
    Public Property portataImmissione As Double
    Public Property portataEstrazione As Double
    Public Property temperaturaImmissione As Double
    Public Property facciateEsposte As Byte
    Public Property permeabilitaInvolucro As Byte
End Class

Public Class illuminazione
    Public Property tipoLampada As Integer
    Public Property lux As Double
End Class
