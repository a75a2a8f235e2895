' Models a fire-safety subsection about pipe sleeves: a set of three sleeve-type checkboxes plus
' thickness, diameter, joints and material. Checking the steel option makes thickness and diameter
' applicable. Both counters read that same checkbox, and FromJSON reloads all answers from
' serialized text.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility.Json

Namespace Antincendio
Public Class CompilazioneSezione74_2_3_3_1
    Inherits CompilazioneSezione

    Public Enum TIPO_GUAINA
        <Description("In vista")> Vista
        <Description("Di acciaio")> Acciaio
        <Description("Con almeno uno sfiato verso l'esterno")> Sfiato
    End Enum
    Public Enum TIPO_MATERIALE_GUAINA
        <Description("Metalliche")> Metalliche
        <Description("Di plastica")> Plastica
        <Description("Altro")> Altro
    End Enum

    ''' <summary>
    ''' One flag per TIPO_GUAINA member, indexed by the enum's zero-based value: Vista 0, Acciaio 1,
    ''' Sfiato 2. It is never Nothing by default, so the checkbox group always has a state.
    ''' </summary>
    <JsonMemberName("a")> Public Property TipoGuaina As Boolean() = New Boolean(2) {}
    <JsonMemberName("b")> Public Property Spessore As Single?
    <JsonMemberName("c")> Public Property Diametro As Single?
    <JsonMemberName("d")> Public Property Giunti As Boolean?
    <JsonMemberName("e")> Public Property Materiale As TIPO_MATERIALE_GUAINA?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            ' Counts the checkbox group, Giunti and Materiale. Acciaio checked adds thickness and
            ' diameter, giving 5.
            Dim Nr As UInteger = 3
            If Me.TipoGuaina(TIPO_GUAINA.Acciaio) Then Nr += 2
            Return Nr
        End Get
    End Property
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            ' Starts at 1 because the checkbox array always exists and is treated as answered,
            ' even when no box is checked.
            Dim Nr As UInteger = 1
            If Me.TipoGuaina(TIPO_GUAINA.Acciaio) Then
                If Me.Spessore.HasValue Then Nr += 1
                If Me.Diametro.HasValue Then Nr += 1
            End If
            If Me.Giunti.HasValue Then Nr += 1
            If Me.Materiale.HasValue Then Nr += 1
            Return Nr
        End Get
    End Property
    Public Overrides Sub FromJSON(ByVal json As String)
        Dim Temp As CompilazioneSezione74_2_3_3_1 = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74_2_3_3_1)), CompilazioneSezione74_2_3_3_1)

        ' This assigns the deserialized array itself rather than copying its elements.
        Me.TipoGuaina = Temp.TipoGuaina
        Me.Spessore = Temp.Spessore
        Me.Diametro = Temp.Diametro
        Me.Giunti = Temp.Giunti
        Me.Materiale = Temp.Materiale
    End Sub

End Class
End Namespace
