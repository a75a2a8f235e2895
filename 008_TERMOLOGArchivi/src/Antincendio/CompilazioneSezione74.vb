' Models the answers of one form section about heating and cooking plants. It stores a
' new-or-existing choice, a yes/no flag for each plant type with its place of installation and/or
' capacity, and the gas density class. The enums list the selectable choices, with display text in
' their Description attributes. Computed properties derive totals and summaries from the stored
' answers on every read and never change them. CountCampi and CountCampiCompilati share one rule:
' a flag's follow-up questions are required and counted only while that flag is True, and FromJSON
' refills the instance by copying from a parsed temporary object.
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Antincendio

Namespace Antincendio
    Public Class CompilazioneSezione74
        Inherits CompilazioneSezione

        ''' <summary>
        ''' No explicit values are given, so members take 0, 1, 2 in declaration order, and
        ''' reordering or inserting members changes the number behind a stored choice. The
        ''' Description text is the label shown for each choice.
        ''' </summary>
        Public Enum TIPO_IMPIANTO
            <Description("Nuova installazione")> Nuovo
            <Description("Esistente")> Esistente
        End Enum

        Public Enum TIPO_LUOGO_INSTALLAZIONE_IMPIANTO
            <Description("All’aperto")> Aperto
            <Description("In locale esterno")> LocEsterno
            <Description("In apposito locale")> LocApposito
        End Enum

        Public Enum TIPO_LUOGO_INSTALLAZIONE_GENERATORI
            <Description("All’aperto")> Aperto
            <Description("In locale esterno")> LocEsterno
            <Description("In apposito locale inserito nella volumetria dell'edificio")> LocApposito
            <Description("In locali serviti")> LocServito
        End Enum

        Public Enum TIPO_LUOGO_INSTALLAZIONE_NASTRI
            <Description("All’aperto")> Aperto
            <Description("In locali serviti")> LocServito
        End Enum

        ''' <summary>
        ''' Unlike the other place enums, this one has no open-air choice. That is why
        ''' ImpiantiInstallatiAperto ignores LuogoCucine and ImpiantiInstallatiInterno counts any
        ''' set value.
        ''' </summary>
        Public Enum TIPO_LUOGO_INSTALLAZIONE_CUCINE
            <Description("In locale esterno")> LocEsterno
            <Description("In apposito locale inserito nella volumetria dell'edificio")> LocApposito
            <Description("In locale in cui avviene la consumazione pasti")> LocPasti
        End Enum

        Public Enum TIPO_DENSITA_GAS
            <Description("Inferiore o uguale a 0,8")> Inf08
            <Description("Superiore a 0,8")> Sup08
        End Enum

#Region "PARAMETRI"

        ''' <summary>
        ''' Every answer is nullable, and Nothing means unanswered. Each answer maps to a one-letter
        ''' JSON key; the letters run from a to t, skipping j and k.
        ''' </summary>
        <Jayrock.Json.Conversion.JsonMemberName("a")>
        Public Property Impianto As TIPO_IMPIANTO?

        <Jayrock.Json.Conversion.JsonMemberName("b")>
        Public Property Climatizzazione As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("c")>
        Public Property LuogoImpianto As TIPO_LUOGO_INSTALLAZIONE_IMPIANTO?

        <Jayrock.Json.Conversion.JsonMemberName("d")>
        Public Property PortataImpianto As Single?

        <Jayrock.Json.Conversion.JsonMemberName("e")>
        Public Property Generatori As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("f")>
        Public Property LuogoGneratori As TIPO_LUOGO_INSTALLAZIONE_GENERATORI?

        <Jayrock.Json.Conversion.JsonMemberName("g")>
        Public Property PortataGeneratori As Single?

        <Jayrock.Json.Conversion.JsonMemberName("h")>
        Public Property NastriRadianti As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("i")>
        Public Property LuogoNastri As TIPO_LUOGO_INSTALLAZIONE_NASTRI?

        <Jayrock.Json.Conversion.JsonMemberName("l")>
        Public Property PortataNastri As Single?

        <Jayrock.Json.Conversion.JsonMemberName("m")>
        Public Property ApparecchiA As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("n")>
        Public Property PortataA As Single?

        <Jayrock.Json.Conversion.JsonMemberName("o")>
        Public Property Forni As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("p")>
        Public Property PortataForni As Single?

        <Jayrock.Json.Conversion.JsonMemberName("q")>
        Public Property Cucine As Boolean?

        <Jayrock.Json.Conversion.JsonMemberName("r")>
        Public Property LuogoCucine As TIPO_LUOGO_INSTALLAZIONE_CUCINE?

        <Jayrock.Json.Conversion.JsonMemberName("s")>
        Public Property PortataCucine As Single?

        <Jayrock.Json.Conversion.JsonMemberName("t")>
        Public Property DensitàGas As TIPO_DENSITA_GAS?

#End Region

#Region "CALCOLATI"

        ''' <summary>
        ''' True if the plant, generator or radiant-strip place is open air, and an unset place
        ''' counts as not open. This and ImpiantiInstallatiInterno can both be True at once, for
        ''' example with LuogoImpianto = Aperto and LuogoNastri = LocServito.
        ''' </summary>
        Public ReadOnly Property ImpiantiInstallatiAperto As Boolean
            Get
                Return (LuogoImpianto.HasValue AndAlso LuogoImpianto.Value = TIPO_LUOGO_INSTALLAZIONE_IMPIANTO.Aperto) OrElse
                    (LuogoGneratori.HasValue AndAlso LuogoGneratori.Value = TIPO_LUOGO_INSTALLAZIONE_GENERATORI.Aperto) OrElse
                    (LuogoNastri.HasValue AndAlso LuogoNastri.Value = TIPO_LUOGO_INSTALLAZIONE_NASTRI.Aperto)
            End Get
        End Property

        ''' <summary>
        ''' True if any set place is not open air, and any set LuogoCucine counts because all its
        ''' choices are indoor. Both this and ImpiantiInstallatiAperto are False when no place is
        ''' set.
        ''' </summary>
        Public ReadOnly Property ImpiantiInstallatiInterno As Boolean
            Get
                Return (LuogoImpianto.HasValue AndAlso LuogoImpianto.Value <> TIPO_LUOGO_INSTALLAZIONE_IMPIANTO.Aperto) OrElse
                    (LuogoGneratori.HasValue AndAlso LuogoGneratori.Value <> TIPO_LUOGO_INSTALLAZIONE_GENERATORI.Aperto) OrElse
                    (LuogoNastri.HasValue AndAlso LuogoNastri.Value <> TIPO_LUOGO_INSTALLAZIONE_NASTRI.Aperto) OrElse
                    LuogoCucine.HasValue
            End Get
        End Property

        ''' <summary>
        ''' Sums the six capacities and treats unset ones as 0. The plant flags are not consulted,
        ''' so a capacity still set while its flag is False is included. For example,
        ''' PortataImpianto 30 and PortataCucine 20 with the rest unset gives 50.
        ''' </summary>
        Public ReadOnly Property Qtot As Single
            Get
                Dim totale As Single = 0

                If PortataImpianto.HasValue Then
                    totale += PortataImpianto.Value
                End If

                If PortataGeneratori.HasValue Then
                    totale += PortataGeneratori.Value
                End If

                If PortataNastri.HasValue Then
                    totale += PortataNastri.Value
                End If

                If PortataA.HasValue Then
                    totale += PortataA.Value
                End If

                If PortataForni.HasValue Then
                    totale += PortataForni.Value
                End If

                If PortataCucine.HasValue Then
                    totale += PortataCucine.Value
                End If

                Return totale
            End Get
        End Property

        ''' <summary>
        ''' While DensitàGas is unset, this and DensitàGasInferiore08 are both False, so a False
        ''' here does not by itself mean the density is 0.8 or less.
        ''' </summary>
        Public ReadOnly Property DensitàGasSuperiore08 As Boolean
            Get
                Return DensitàGas.HasValue AndAlso DensitàGas.Value = TIPO_DENSITA_GAS.Sup08
            End Get
        End Property

        Public ReadOnly Property DensitàGasInferiore08 As Boolean
            Get
                Return DensitàGas.HasValue AndAlso DensitàGas.Value = TIPO_DENSITA_GAS.Inf08
            End Get
        End Property

#End Region

#Region "DI STATO"

        ''' <summary>
        ''' Eight answers are always required: Impianto, the six plant flags and DensitàGas. Each
        ''' flag set to True adds its follow-ups: 2 for place and capacity, or 1 for ApparecchiA and
        ''' Forni, which have only a capacity. For example, Climatizzazione and Cucine True with the
        ''' rest False or unset gives 8 + 2 + 2 = 12.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampi As UInteger
            Get
                Dim out As UInteger = 8

                If Climatizzazione.HasValue AndAlso Climatizzazione.Value Then
                    out += 2
                End If

                If Generatori.HasValue AndAlso Generatori.Value Then
                    out += 2
                End If

                If NastriRadianti.HasValue AndAlso NastriRadianti.Value Then
                    out += 2
                End If

                If ApparecchiA.HasValue AndAlso ApparecchiA.Value Then
                    out += 1
                End If

                If Forni.HasValue AndAlso Forni.Value Then
                    out += 1
                End If

                If Cucine.HasValue AndAlso Cucine.Value Then
                    out += 2
                End If

                Return out
            End Get
        End Property

        ''' <summary>
        ''' Mirrors CountCampi question by question, so the result never exceeds it. Each base
        ''' answer counts once it has a value, and follow-ups count only while their flag is True.
        ''' Continuing the example, with all eight base answers plus LuogoImpianto and PortataCucine
        ''' set, it returns 10 of 12.
        ''' </summary>
        Public Overrides ReadOnly Property CountCampiCompilati As UInteger
            Get
                Dim out As UInteger = 0

                If Impianto.HasValue Then
                    out += 1
                End If

                If Climatizzazione.HasValue Then
                    out += 1
                End If

                ' A flag answered False still counts as filled above but skips this block, so
                ' place or capacity values left over from an earlier True are not counted.
                If Climatizzazione.HasValue AndAlso Climatizzazione.Value Then
                    If LuogoImpianto.HasValue Then
                        out += 1
                    End If

                    If PortataImpianto.HasValue Then
                        out += 1
                    End If
                End If

                If Generatori.HasValue Then
                    out += 1
                End If

                If Generatori.HasValue AndAlso Generatori.Value Then
                    If LuogoGneratori.HasValue Then
                        out += 1
                    End If

                    If PortataGeneratori.HasValue Then
                        out += 1
                    End If
                End If

                If NastriRadianti.HasValue Then
                    out += 1
                End If

                If NastriRadianti.HasValue AndAlso NastriRadianti.Value Then
                    If LuogoNastri.HasValue Then
                        out += 1
                    End If

                    If PortataNastri.HasValue Then
                        out += 1
                    End If
                End If

                If ApparecchiA.HasValue Then
                    out += 1
                End If

                If ApparecchiA.HasValue AndAlso ApparecchiA.Value Then
                    If PortataA.HasValue Then
                        out += 1
                    End If
                End If

                If Forni.HasValue Then
                    out += 1
                End If

                If Forni.HasValue AndAlso Forni.Value Then
                    If PortataForni.HasValue Then
                        out += 1
                    End If
                End If

                If Cucine.HasValue Then
                    out += 1
                End If

                If Cucine.HasValue AndAlso Cucine.Value Then
                    If LuogoCucine.HasValue Then
                        out += 1
                    End If

                    If PortataCucine.HasValue Then
                        out += 1
                    End If
                End If

                If DensitàGas.HasValue Then
                    out += 1
                End If

                Return out
            End Get
        End Property

#End Region

        Public Overrides Sub FromJSON(json As String)
            ' Every property is reassigned from the parsed object, so none of the previous answers
            ' survives. The computed properties reflect the new values immediately because they
            ' are recalculated on each read.
            Dim o As CompilazioneSezione74 = LOGICAL_Strumenti.Utility.Json.Json.Deserialize(json, GetType(CompilazioneSezione74))

            Me.Impianto = o.Impianto
            Me.Climatizzazione = o.Climatizzazione
            Me.LuogoImpianto = o.LuogoImpianto
            Me.PortataImpianto = o.PortataImpianto
            Me.Generatori = o.Generatori
            Me.LuogoGneratori = o.LuogoGneratori
            Me.PortataGeneratori = o.PortataGeneratori
            Me.NastriRadianti = o.NastriRadianti
            Me.LuogoNastri = o.LuogoNastri
            Me.PortataNastri = o.PortataNastri
            Me.ApparecchiA = o.ApparecchiA
            Me.PortataA = o.PortataA
            Me.Forni = o.Forni
            Me.PortataForni = o.PortataForni
            Me.Cucine = o.Cucine
            Me.LuogoCucine = o.LuogoCucine
            Me.PortataCucine = o.PortataCucine
            Me.DensitàGas = o.DensitàGas
        End Sub

    End Class
End Namespace
