' Stores a single optional choice for one form section and reports a total of one field, with one
' or zero filled depending on whether that choice is set. FromJSON deserializes into a separate
' instance of this class and copies the value over, matching it by the JSON key "a".
Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_4_3_4
    Inherits CompilazioneSezione

#Region "ENUM"

    ''' <summary>
    ''' Significativo is 0 and NonSignificativo is 1, and the Description attribute gives each its
    ''' readable text.
    ''' </summary>
    Public Enum TIPO_RAMBIENTE
        <Description("Significativo")> Significativo
        <Description("Non significativo")> NonSignificativo
    End Enum

#End Region

    <JsonMemberName("a")>
    Public Property Rambiente As TIPO_RAMBIENTE?

    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim out As UInteger = 1

            Return out
        End Get
    End Property

    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim out As UInteger = 0

            ' A nullable enum with any value, including Significativo at 0, counts as filled, so
            ' only Nothing counts as empty.
            If Rambiente IsNot Nothing Then out += 1

            Return out
        End Get
    End Property

    Public Overrides Sub FromJSON(json As String)
        With CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione75_6_4_3_4)), CompilazioneSezione75_6_4_3_4)
            Rambiente = .Rambiente
        End With
    End Sub

End Class
End Namespace
