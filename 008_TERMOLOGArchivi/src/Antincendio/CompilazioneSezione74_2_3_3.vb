' Models a longer fire-safety form section about piping and valve placement, using nullable
' answers and two enums for choice fields. Fifteen questions always apply. Three more become
' applicable depending on other answers: GruppoMisura True enables GruppoMisuraConforme, Androni
' True enables ProtezionePavimento, and Guaine explicitly False enables TubazioniSaldate.
' CountCampi and CountCampiCompilati apply these same three rules, so a filled-to-total ratio
' stays consistent. FromJSON copies all eighteen answers from a deserialized temporary instance.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio
Public Class CompilazioneSezione74_2_3_3
    Inherits CompilazioneSezione

    ''' <summary>
    ''' Each Description holds the display label for a choice. The underlying values are zero-based
    ''' in declaration order.
    ''' </summary>
    Public Enum TIPO_POSA
        <Description("In appositi alloggiamenti antincendio")> Alloggiamenti
        <Description("In guaina d'acciaio")> Guaina
    End Enum

    Public Enum TIPO_INSTALLAZIONE_VALVOLA
        <Description("All'esterno dei locali")> Esterno
        <Description("Nel vano disimpegno")> Disimpegno
        <Description("Nel filtro antincendio")> Filtro
        <Description("Nell'intercapedine antincendio")> Intercapedine
        <Description("Assente")> Assente
    End Enum

    ''' <summary>
    ''' JsonMemberName maps each answer to a short key, "a" to "t" skipping "j" and "k". FromJSON
    ''' expects exactly these keys.
    ''' </summary>
    <JsonMemberName("a")> Public Property DisposizioniComunitarie As Boolean?
    <JsonMemberName("b")> Public Property Dimensionamento As Boolean?
    <JsonMemberName("c")> Public Property ProvaTenuta As Boolean?
    <JsonMemberName("d")> Public Property GruppoMisura As Boolean?
    <JsonMemberName("e")> Public Property GruppoMisuraConforme As Boolean?
    <JsonMemberName("f")> Public Property Posa As TIPO_POSA?
    <JsonMemberName("g")> Public Property TubazioniVista As Boolean?
    <JsonMemberName("h")> Public Property AtraversamentoPortanti As Boolean?
    <JsonMemberName("i")> Public Property SpesoreGuaina As Single?
    <JsonMemberName("l")> Public Property IntercapedineSigillata As Boolean?
    <JsonMemberName("m")> Public Property Androni As Boolean?
    <JsonMemberName("n")> Public Property ProtezionePavimento As Boolean?
    <JsonMemberName("o")> Public Property AttivitàIndustriali As Boolean?
    <JsonMemberName("p")> Public Property RiduttoriEsterni As Boolean?
    <JsonMemberName("q")> Public Property PreseLibere As Boolean?
    <JsonMemberName("r")> Public Property InstallazioneValvola As TIPO_INSTALLAZIONE_VALVOLA?
    <JsonMemberName("s")> Public Property Guaine As Boolean?
    <JsonMemberName("t")> Public Property TubazioniSaldate As Boolean?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' Fifteen is the number of unconditional questions, counted from
            ' DisposizioniComunitarie to Guaine minus the three dependent ones. For example,
            ' GruppoMisura True, Androni Nothing and Guaine False gives 15+1+1 = 17.
            Dim Nr As UInteger = 15
            If Me.GruppoMisura Then Nr += 1
            If Me.Androni Then Nr += 1
            ' Guaine = False yields Nothing when Guaine is Nothing, and If treats that as False,
            ' so only an explicit False answer adds TubazioniSaldate. This is the reverse of the
            ' True gates above.
            If Me.Guaine = False Then Nr += 1
            Return Nr
        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim Nr As UInteger = 0
            If Me.DisposizioniComunitarie.HasValue Then Nr += 1
            If Me.Dimensionamento.HasValue Then Nr += 1
            If Me.ProvaTenuta.HasValue Then Nr += 1
            If Me.GruppoMisura.HasValue Then Nr += 1

            ' A dependent answer is counted only while its gate holds. A stale
            ' GruppoMisuraConforme left after GruppoMisura becomes False or Nothing is therefore
            ' not counted.
            If Me.GruppoMisura Then
                If Me.GruppoMisuraConforme.HasValue Then Nr += 1
            End If

            If Me.Posa.HasValue Then Nr += 1
            If Me.TubazioniVista.HasValue Then Nr += 1
            If Me.AtraversamentoPortanti.HasValue Then Nr += 1
            If Me.SpesoreGuaina.HasValue Then Nr += 1
            If Me.IntercapedineSigillata.HasValue Then Nr += 1
            If Me.Androni.HasValue Then Nr += 1

            If Me.Androni Then
                If Me.ProtezionePavimento.HasValue Then Nr += 1
            End If

            If Me.AttivitàIndustriali.HasValue Then Nr += 1
            If Me.RiduttoriEsterni.HasValue Then Nr += 1
            If Me.PreseLibere.HasValue Then Nr += 1
            If Me.InstallazioneValvola.HasValue Then Nr += 1
            If Me.Guaine.HasValue Then Nr += 1

            ' Uses the same explicit-False test as CountCampi, so the filled count never exceeds
            ' the applicable count for this field.
            If Me.Guaine = False Then
                If Me.TubazioniSaldate.HasValue Then Nr += 1
            End If

            Return Nr
        End Get
    End Property
    Public Overrides Sub FromJSON(ByVal json As String)

        ' The result is cast to this class and then copied field by field into Me. Any new
        ' property must be added both here and to the counters.
        Dim Temp As CompilazioneSezione74_2_3_3 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_3_3)), CompilazioneSezione74_2_3_3)

        Me.DisposizioniComunitarie = Temp.DisposizioniComunitarie
        Me.Dimensionamento = Temp.Dimensionamento
        Me.ProvaTenuta = Temp.ProvaTenuta
        Me.GruppoMisura = Temp.GruppoMisura
        Me.GruppoMisuraConforme = Temp.GruppoMisuraConforme
        Me.Posa = Temp.Posa
        Me.TubazioniVista = Temp.TubazioniVista
        Me.AtraversamentoPortanti = Temp.AtraversamentoPortanti
        Me.SpesoreGuaina = Temp.SpesoreGuaina
        Me.IntercapedineSigillata = Temp.IntercapedineSigillata
        Me.Androni = Temp.Androni
        Me.ProtezionePavimento = Temp.ProtezionePavimento
        Me.AttivitàIndustriali = Temp.AttivitàIndustriali
        Me.RiduttoriEsterni = Temp.RiduttoriEsterni
        Me.PreseLibere = Temp.PreseLibere
        Me.InstallazioneValvola = Temp.InstallazioneValvola
        Me.Guaine = Temp.Guaine
        Me.TubazioniSaldate = Temp.TubazioniSaldate
    End Sub

End Class
End Namespace
