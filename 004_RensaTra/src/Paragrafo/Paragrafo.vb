' Holds one paragraph record as public fields and turns it into JSON text and back with the
' Jayrock library. New records start with ID -1, empty strings and today's date.
Imports Jayrock.Json.Conversion
Imports Jayrock.Json
Namespace Paragrafo
Public Class Paragrafo
    'Classe per il salvataggio dei paragraphs
    Public ID As Integer
    Public Nome, Percorso, Descrizione As String
    Public Data As Date
    Public Link As String
    Public Sub New()
        'inizializzo
        ID = -1
        Nome = ""
        Percorso = ""
        Descrizione = ""
        Data = System.DateTime.Today
        Link = ""
    End Sub

    Public Function Serialize() As String
        Return JsonConvert.ExportToString(Me)
    End Function
    Public Shared Function Deserialize(ByVal text As String) As Paragrafo
        Return JsonConvert.Import(Of Paragrafo)(text)
    End Function
End Class
End Namespace
