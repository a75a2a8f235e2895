' Holds one section's answers as nullable flags and reports how many questions apply and how many
' are answered. Which questions apply depends on earlier answers. FromJSON fills the instance from
' text keyed by short member names. CountCampi and CountCampiCompilati read the same properties
' with the same branching, which is what keeps the two counts comparable.
Imports LOGICAL_Strumenti
Imports Jayrock.Json.Conversion

Namespace Antincendio
    Public Class CompilazioneSezione74_2_1_2
        Inherits CompilazioneSezione

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim c As UInteger
                c = 3
                ' A null Accessibilità tests as False here, so its follow-ups count only once it
                ' is True. Then a True or null AltezzaMinima gives 4, since Not of a null Boolean?
                ' is also null, and a False one gives 5.
                If Accessibilità Then
                    c += 1
                    If Not AltezzaMinima Then c += 1
                End If
                Return c
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger
                c = 0
                If Accessibilità.HasValue Then c += 1
                ' Mirrors CountCampi: AltezzaMinima2m counts only when AltezzaMinima is explicitly
                ' False, so a value left there after the answer changes adds nothing.
                If Accessibilità Then
                    If AltezzaMinima.HasValue Then c += 1
                    If Not AltezzaMinima Then
                        If AltezzaMinima2m.HasValue Then c += 1
                    End If
                End If
                If Coperture.HasValue Then c += 1
                If ApertureAerazione.HasValue Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Deserializes into a temporary instance and copies each property onto this one, so
            ' references to this object see the loaded values; a new property must also be copied
            ' here.
            Dim dati As CompilazioneSezione74_2_1_2 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_1_2))

            Accessibilità = dati.Accessibilità
            AltezzaMinima = dati.AltezzaMinima
            AltezzaMinima2m = dati.AltezzaMinima2m
            Coperture = dati.Coperture
            ApertureAerazione = dati.ApertureAerazione
        End Sub

#Region "Campi"

        ''' <summary>
        ''' Stored text uses these short keys, so renaming them stops existing data from loading
        ''' into these properties.
        ''' </summary>
        <JsonMemberName("a")>
        Public Property Accessibilità As Boolean?

        <JsonMemberName("b")>
        Public Property AltezzaMinima As Boolean?

        <JsonMemberName("c")>
        Public Property AltezzaMinima2m As Boolean?

        <JsonMemberName("d")>
        Public Property Coperture As Boolean?

        <JsonMemberName("e")>
        Public Property ApertureAerazione As Boolean?

#End Region


    End Class
End Namespace
