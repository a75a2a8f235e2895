' Holds three nullable answers for one section under one-letter JSON names. All three fields
' always apply, and each answer that is not Nothing counts as filled.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion
Imports LOGICAL_Strumenti.Utility
Namespace Antincendio
Public Class CompilazioneSezione74_2_3_4
    Inherits CompilazioneSezione

    <JsonMemberName("a")>
    Public Property RegolaArte As Boolean?

    <JsonMemberName("b")>
    Public Property PosizioneRaggiungibile As Boolean?

    <JsonMemberName("c")>
    Public Property Interruttore As TIPO_INSTALLAZIONE_INTERRUTORE?

    ''' <summary>
    ''' Options for the switch's installation place; the System.ComponentModel Description attribute
    ''' attaches a text to each option.
    ''' </summary>
    Public Enum TIPO_INSTALLAZIONE_INTERRUTORE
        <Description("Al di fuori dei locali stessi")> Esterno
        <Description("Eventuale disimpegno")> Disimpegno
        <Description("Filtro antincendio")> Filtro
        <Description("Intercapedine antincendio")> Intercapedine
        <Description("Altro")> Altro
    End Enum

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Return 3
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 0
            If RegolaArte IsNot Nothing Then count += 1
            If PosizioneRaggiungibile IsNot Nothing Then count += 1
            If Interruttore IsNot Nothing Then count += 1
            Return count
        End Get
    End Property

    ''' <summary>
    ''' The existing instance is filled in place by copying from a temporary deserialized one, so a
    ''' property left out here would keep its old value.
    ''' </summary>
    Public Overrides Sub FromJSON(jsonString As String)
        Dim copia = CType(Json.Json.Deserialize(jsonString, GetType(CompilazioneSezione74_2_3_4)), CompilazioneSezione74_2_3_4)
        RegolaArte = copia.RegolaArte
        PosizioneRaggiungibile = copia.PosizioneRaggiungibile
        Interruttore = copia.Interruttore
    End Sub
End Class
End Namespace
