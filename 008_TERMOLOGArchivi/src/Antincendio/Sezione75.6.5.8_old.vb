Imports System.ComponentModel
Imports Jayrock.Json.Conversion

Namespace Antincendio
Public Class CompilazioneSezione75_6_5_8_old
    Inherits CompilazioneSezione

    'Sezione :
    '    - 75.6.5.8 RUP26

    'Domanda : presenza di protezione manuale o automatica
    ' FORM
    Public Enum TIPO_PROTEZIONE_old
        <Description("Estintori")> Estintori
        <Description("Estintori per impianti e apparecchiature elettriche sotto tensione")> EstintoriImpianti
        <Description("Estintori per solventi polari")> EstintoriSolventi
        <Description("Reti idranti")> Idranti
        <Description("Sistemi automatici di inibizione, controllo o estinzione dell’incendio")> Automatici
        <Description("Nessuna")> Nessuna
    End Enum
    ' ENUM
    Public Enum TIPO_RETI_IDRANTI_old
        <Description("Protezione interna")> Interna
        <Description("Protezione esterna")> Esterna
        <Description("Protezione sia interna che esterna")> Entrambe
    End Enum

    ' RISPOSTA :
    ' 
    <JsonMemberName("a")>
    Public Property DispositivoEmergenza As Boolean?
    <JsonMemberName("b")>
    Public Property DispositivoEsterno As Boolean?
    <JsonMemberName("c")>
    Public Property MontaAuto As Boolean?
    <JsonMemberName("d")>
    Public Property Regolamento As Boolean?
    ''' <summary>
    ''' Prestazione uses TIPO_PRESTAZIONE_CONTROLLO, which is declared outside this class, unlike
    ''' the two nested enums.
    ''' </summary>
    <JsonMemberName("e")>
    Public Property Prestazione As TIPO_PRESTAZIONE_CONTROLLO?
    <JsonMemberName("f")>
    Public Property Protezione As TIPO_PROTEZIONE_old?
    <JsonMemberName("g")>
    Public Property EstintoriA As Single?
    <JsonMemberName("h")>
    Public Property EstintoriB As Single?
    <JsonMemberName("i")>
    Public Property EstintoriF As Single?
    <JsonMemberName("l")>
    Public Property RetiIdranti As TIPO_RETI_IDRANTI_old?
    ''' <summary>
    ''' Four answers are counted every time: DispositivoEmergenza, DispositivoEsterno, MontaAuto and
    ''' Protezione. The gates below add their follow-ups. For example, MontaAuto True with
    ''' Protezione Estintori gives 4 + 2 + 3 = 9, while MontaAuto Nothing with Protezione Nessuna
    ''' gives 4.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampi As UInteger
        Get
            Dim count As UInteger = 4
            If MontaAuto IsNot Nothing Then
                If MontaAuto.Value Then
                    ' count + Regolamento
                    count += 1
                    ' count + Prestazione
                    count += 1
                End If
            End If
            ' A protection kind other than Estintori or Idranti, or no choice at all, adds no
            ' follow-up fields.
            If Protezione IsNot Nothing Then
                If Protezione.Value = TIPO_PROTEZIONE_old.Estintori Then
                    count += 3
                End If
                If Protezione.Value = TIPO_PROTEZIONE_old.Idranti Then
                    count += 1
                End If
            End If
            Return count
        End Get
    End Property
    ''' <summary>
    ''' A follow-up value is counted only while its gate is open. An EstintoriA left over after
    ''' Protezione is switched to Idranti is ignored, so the result never exceeds CountCampi for the
    ''' same answers.
    ''' </summary>
    Public Overrides ReadOnly Property CountCampiCompilati As UInteger
        Get
            Dim count As UInteger = 0
            If DispositivoEmergenza IsNot Nothing Then count += 1
            If DispositivoEsterno IsNot Nothing Then count += 1
            If MontaAuto IsNot Nothing Then count += 1
            If MontaAuto IsNot Nothing Then
                If MontaAuto.Value Then
                    If Regolamento IsNot Nothing Then count += 1
                    If Prestazione IsNot Nothing Then count += 1
                End If
            End If
            If Protezione IsNot Nothing Then count += 1
            If Protezione IsNot Nothing Then
                If Protezione.Value = TIPO_PROTEZIONE_old.Estintori Then
                    If EstintoriA IsNot Nothing Then count += 1
                    If EstintoriB IsNot Nothing Then count += 1
                    If EstintoriF IsNot Nothing Then count += 1
                End If
                If Protezione.Value = TIPO_PROTEZIONE_old.Idranti Then
                    If RetiIdranti IsNot Nothing Then count += 1
                End If
            End If
            Return count
        End Get
    End Property

    Public Overrides Sub FromJSON(Json As String)
        ' Deserializes into a separate instance, then copies each property over, so this object
        ' keeps its identity and is updated in place.
        Dim r As CompilazioneSezione75_6_5_8_old = CType(LOGICAL_Strumenti.Utility.Json.Json.Deserialize(Json, GetType(CompilazioneSezione75_6_5_8_old)), CompilazioneSezione75_6_5_8_old)
        DispositivoEmergenza = r.DispositivoEmergenza
        DispositivoEsterno = r.DispositivoEsterno
        MontaAuto = r.MontaAuto
        Regolamento = r.Regolamento
        Prestazione = r.Prestazione
        Protezione = r.Protezione
        EstintoriA = r.EstintoriA
        EstintoriB = r.EstintoriB
        EstintoriF = r.EstintoriF

        RetiIdranti = r.RetiIdranti
    End Sub
End Class
End Namespace
