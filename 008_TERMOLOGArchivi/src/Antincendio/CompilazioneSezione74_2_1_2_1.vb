' Keeps four answers of a section, one yes/no and three numeric, and reports a fixed total of four
' fields together with how many are filled. FromJSON reloads all four from text keyed by single
' letters, replacing whatever the instance held before.
Imports LOGICAL_Strumenti
Imports Jayrock.Json.Conversion

Namespace Antincendio
    Public Class CompilazioneSezione74_2_1_2_1
        Inherits CompilazioneSezione

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim c As UInteger
                ' Every field here applies unconditionally, unlike sections whose total depends on
                ' earlier answers.
                c = 4
                Return c
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger
                c = 0
                ' A field counts as filled once it has any value, so a measurement of 0 counts the
                ' same as a positive one.
                If ComunicantiFuoriTerra.HasValue Then c += 1
                If SuperficieAerazione.HasValue Then c += 1
                If SuperficieAerazioneCalpestio.HasValue Then c += 1
                If DistanzaDaAltro.HasValue Then c += 1
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Copies from a temporary deserialized instance, so a key absent from the JSON leaves
            ' Nothing here and drops any earlier value.
            Dim dati As CompilazioneSezione74_2_1_2_1 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_1_2_1))

            ComunicantiFuoriTerra = dati.ComunicantiFuoriTerra
            SuperficieAerazione = dati.SuperficieAerazione
            SuperficieAerazioneCalpestio = dati.SuperficieAerazioneCalpestio
            DistanzaDaAltro = dati.DistanzaDaAltro
        End Sub

#Region "Campi"

        <JsonMemberName("a")>
        Public Property ComunicantiFuoriTerra As Boolean?

        <JsonMemberName("b")>
        Public Property SuperficieAerazione As Single?

        <JsonMemberName("c")>
        Public Property SuperficieAerazioneCalpestio As Single?

        <JsonMemberName("d")>
        Public Property DistanzaDaAltro As Single?

#End Region


    End Class
End Namespace
