' Holds a longer section's answers: yes/no flags, three measurements, a four-element array of
' crossing types and a REI value. CountCampi starts from ten fixed fields and adds one for each
' conditional question that the current answers open. CountCampiCompilati counts filled fields
' under the same conditions. FromJSON restores every property from text keyed by single letters.
Imports LOGICAL_Strumenti
Imports System.ComponentModel
Imports Jayrock.Json.Conversion


Namespace Antincendio
    Public Class CompilazioneSezione74_2_3_1
        Inherits CompilazioneSezione

        ''' <summary>
        ''' Four members, the same count as the elements of AttraversamentoCondotte; each carries
        ''' readable text through System.ComponentModel's DescriptionAttribute.
        ''' </summary>
        Public Enum TIPO_ATTRAVERSAMENTO_CONDOTTE
            <Description("Luoghi sicuri (che non siano spazi coperti)")>
            Sicuri

            <Description("Vani scale")>
            Scale

            <Description("Vani ascensore")>
            Ascensore

            <Description("Locali in cui lavorazioni o materiali comportano rischio di esplosione e/o incendio")>
            LocaliRischio
        End Enum

        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim c As UInteger
                c = 10
                ' Either answer to Preisolate opens exactly one class question, non-insulated when
                ' False and pre-insulated when True, so a known value adds 1 and null adds
                ' nothing.
                If Preisolate.HasValue AndAlso Not Preisolate Then c += 1
                If Preisolate.HasValue AndAlso Preisolate Then c += 1
                ' Example: Preisolate True, AttraversanoPareti True and one crossing ticked gives
                ' 10+1+1+1 = 13.
                If AttraversanoPareti Then c += 1
                ' Any ticked crossing, not each one, adds the single REI question, so ticking all
                ' four still adds only 1.
                If AttraversamentoCondotte.Contains(True) Then c += 1
                Return c
            End Get
        End Property

        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim c As UInteger
                c = 1
                If CondotteAerotermiche.HasValue Then c += 1
                If Preisolate.HasValue Then c += 1
                ' Only the class question matching the chosen Preisolate answer is counted, so a
                ' value left in the other class property after a change is ignored.
                If Preisolate.HasValue AndAlso Not Preisolate Then
                    If ClasseNonPreisolate.HasValue Then c += 1
                End If
                If Preisolate.HasValue AndAlso Preisolate Then
                    If ClassePreisolate.HasValue Then c += 1
                End If
                If Incombustibile.HasValue Then c += 1
                If Spessore.HasValue Then c += 1
                If Lunghezza.HasValue Then c += 1
                If Diametro.HasValue Then c += 1
                If ClasseFuoco.HasValue Then c += 1
                If ClasseIsolanti.HasValue Then c += 1
                If AttraversanoPareti.HasValue Then c += 1
                ' SpazioSigillato counts only when AttraversanoPareti is True, matching the extra
                ' field CountCampi adds in that case.
                If AttraversanoPareti.HasValue AndAlso AttraversanoPareti Then
                    If SpazioSigillato.HasValue Then c += 1
                End If
                ' REI counts only when at least one crossing element is True, matching the
                ' condition in CountCampi.
                If AttraversamentoCondotte.Contains(True) Then
                    If REI.HasValue Then c += 1
                End If
                Return c
            End Get
        End Property

        Public Overrides Sub FromJSON(json As String)
            ' Each property is assigned from the temporary instance; the array is taken as
            ' deserialized, replacing the default set by the initializer.
            Dim dati As CompilazioneSezione74_2_3_1 = Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_3_1))

            CondotteAerotermiche = dati.CondotteAerotermiche
            Preisolate = dati.Preisolate
            ClasseNonPreisolate = dati.ClasseNonPreisolate
            ClassePreisolate = dati.ClassePreisolate
            Incombustibile = dati.Incombustibile
            Spessore = dati.Spessore
            Lunghezza = dati.Lunghezza
            Diametro = dati.Diametro
            ClasseFuoco = dati.ClasseFuoco
            ClasseIsolanti = dati.ClasseIsolanti
            AttraversanoPareti = dati.AttraversanoPareti
            SpazioSigillato = dati.SpazioSigillato
            AttraversamentoCondotte = dati.AttraversamentoCondotte
            REI = dati.REI
        End Sub

#Region "Campi"

        <JsonMemberName("a")>
        Public Property CondotteAerotermiche As Boolean?

        <JsonMemberName("b")>
        Public Property Preisolate As Boolean?

        <JsonMemberName("c")>
        Public Property ClasseNonPreisolate As Boolean?

        <JsonMemberName("d")>
        Public Property ClassePreisolate As Boolean?

        <JsonMemberName("e")>
        Public Property Incombustibile As Boolean?

        <JsonMemberName("f")>
        Public Property Spessore As Single?

        <JsonMemberName("g")>
        Public Property Lunghezza As Single?

        <JsonMemberName("h")>
        Public Property Diametro As Single?

        <JsonMemberName("i")>
        Public Property ClasseFuoco As Boolean?

        <JsonMemberName("l")>
        Public Property ClasseIsolanti As Boolean?

        <JsonMemberName("m")>
        Public Property AttraversanoPareti As Boolean?

        <JsonMemberName("n")>
        Public Property SpazioSigillato As Boolean?

        ''' <summary>
        ''' Starts as four False elements, so Contains(True) in both counts works on a new instance
        ''' before any load.
        ''' </summary>
        <JsonMemberName("o")>
        Public Property AttraversamentoCondotte As Boolean() = New Boolean(3) {}

        ''' <summary>
        ''' Nullable, so HasValue tells whether a rating was chosen.
        ''' </summary>
        <JsonMemberName("p")>
        Public Property REI As TIPO_REI?

#End Region

    End Class
End Namespace
