' Holds the answers to one form section as three nullable fields, where Nothing means not yet
' answered, and reports how many fields the section has and how many are filled. FromJSON
' deserializes the string into a separate instance of this class through the shared JSON utility,
' then copies each field onto the current object. The JsonMemberName keys "a", "b" and "c" tie
' each property to its member in the stored JSON.
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_4_3_3
    Inherits CompilazioneSezione

#Region "ENUM"

    ''' <summary>
    ''' The members take the numeric values 0 to 3 in order, while each Description attribute holds
    ''' a separate text from "1" to "4".
    ''' </summary>
    Public Enum TIPO_RBENI
        <Description("1")> B1
        <Description("2")> B2
        <Description("3")> B3
        <Description("4")> B4
    End Enum

#End Region

    <JsonMemberName("a")>
    Public Property Strategico As Boolean?

    <JsonMemberName("b")>
    Public Property Vincolato As Boolean?

    <JsonMemberName("c")>
    Public Property Rbeni As TIPO_RBENI?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 3

            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0

            If Strategico IsNot Nothing Then out += 1
            If Vincolato IsNot Nothing Then out += 1
            If Rbeni IsNot Nothing Then out += 1

            Return out
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        ' Reading into a new object keeps this instance in place, and every field is copied, so a
        ' value set before the call is overwritten even when the JSON leaves that member out.
        With CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_3_3)), CompilazioneSezione75_6_4_3_3)
            Strategico = .Strategico
            Vincolato = .Vincolato
            Rbeni = .Rbeni
        End With
    End Sub

End Class
End Namespace
