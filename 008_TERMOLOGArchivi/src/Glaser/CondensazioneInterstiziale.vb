' Computes a Glaser-style interstitial condensation check for a layered wall over twelve monthly
' conditions, and holds those conditions in a second class. The caller assigns Sandwich and
' CondizioniAmbientali, then calls Verifica. Verifica fills the result arrays in a fixed chain,
' each step reading the arrays of the previous one: temperatures, then saturation pressures, then
' vapour pressures, then their difference, then condensate. Every result array is indexed as
' (month 0 to 11, section), where section 0 is the inner face, NumeroStrati+1 is the outer face
' and the columns between are layer interfaces. CalcolaProfiliStrato refines one layer afterwards
' and reads arrays that only Verifica fills.
Namespace Glaser
Public Class CondensazioneInterstiziale

    ''' <summary>
    ''' Multiplies the pressure gradients in the condensate formula, together with the seconds in
    ''' the month.
    ''' </summary>
    Private Const PermeabilitaAlVaporeAria As Double = 0.0000000002

    ''' <summary>
    ''' Codes passed to Err.Raise; the conditions code has the same value as the one in
    ''' CondizioniTermoIgrometri.
    ''' </summary>
    Public Enum CondensazioneInterstizialeError
        CondensazioneInterstizialeErroreCondizioniTermoIdrometriche = &H80040201
        CondensazioneInterstizialeErroreSandwich = &H80040202
        CondensazioneInterstizialeErroreNumeroPassiNonValido = 524
        CondensazioneInterstizialeErroreValoreNullo = &H20D
    End Enum

    Private m_Sandwich As SandwichMateriali
    Private m_CondizioniTermoIdrometriche As CondizioniTermoIgrometri
    ''' <summary>
    ''' All result arrays are rebuilt with ReDim on every Verifica. The read-only properties return
    ''' these array objects themselves, so the caller holds the same instances until the next run
    ''' replaces them.
    ''' </summary>
    Private m_ProfiloTemperatura(,) As Double
    Private m_PressioneSaturazione(,) As Double
    Private m_PressioneVapore(,) As Double
    Private m_DifferenzaPressione(,) As Double
    Private m_FormazioneCondensa(,) As Double
    Private m_CondensaAccumulata(,) As Double
    Private m_Tempi(,) As Double
    Private m_NumeroPassi As Short
    Private m_ProfiliStrato(,) As Double
    ''' <summary>
    ''' Supplies CalcolaDelta on the path where ClassiConcentrazione is True; Verifica sets its
    ''' parameter and interpolation type before use.
    ''' </summary>
    Private m_classiconc As ClassiConcentrazione
    ''' <summary>
    ''' When True, Verifica derives the inner vapour pressure from m_classiconc instead of from
    ''' interior temperature and humidity.
    ''' </summary>
    Public Property ClassiConcentrazione As Boolean
    ''' <summary>
    ''' Only the values 0 to 3 select an interpolation type; any other value keeps whatever type
    ''' m_classiconc already had.
    ''' </summary>
    Public Property ClasseEdificio As Integer

    Public Sub New()
        m_classiconc = New ClassiConcentrazione
        Call Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Initialize_Renamed()
        m_Sandwich = Nothing
        m_CondizioniTermoIdrometriche = Nothing
        ' The value -1 marks the step count as unset; CalcolaProfiliStrato raises an error while
        ' it holds -1.
        m_NumeroPassi = -1
    End Sub

    Public Property Sandwich() As SandwichMateriali
        Get
            Sandwich = m_Sandwich
        End Get
        Set(ByVal Value As SandwichMateriali)
            m_Sandwich = Value
        End Set
    End Property

    Public Property CondizioniAmbientali() As CondizioniTermoIgrometri
        Get
            Return m_CondizioniTermoIdrometriche
        End Get
        Set(ByVal Value As CondizioniTermoIgrometri)
            m_CondizioniTermoIdrometriche = Value
        End Set
    End Property


    Public ReadOnly Property ProfiloTemperatura() As Double(,)
        Get
            Return m_ProfiloTemperatura
        End Get
    End Property

    Public ReadOnly Property PressioneSaturazione() As Double(,)
        Get
            Return m_PressioneSaturazione
        End Get
    End Property

    Public ReadOnly Property PressioneVapore() As Double(,)
        Get
            Return m_PressioneVapore
        End Get
    End Property

    Public ReadOnly Property FormazioneCondensa() As Double(,)
        Get
            Return m_FormazioneCondensa
        End Get
    End Property

    Public ReadOnly Property CondensaAccumulata() As Double(,)
        Get
            Return m_CondensaAccumulata
        End Get
    End Property

    Public ReadOnly Property Tempi() As Double(,)
        Get
            Return m_Tempi
        End Get
    End Property

    ''' <summary>
    ''' Preconditions: Sandwich and CondizioniAmbientali must both be assigned, and the sandwich
    ''' must have at least one layer.
    ''' </summary>
    Public Sub Verifica()

        If m_Sandwich.NumeroStrati = 0 Then
            Err.Raise(CondensazioneInterstizialeError.CondensazioneInterstizialeErroreSandwich, "CondesazioneInterstiziale::CalcoloProfiloTemperatura", "Inizializzare la classe SandwichMateriali")
        End If
        ' CondizioniTermoIgrometri fills every field with -1 at construction, so a -1 humidity for
        ' this month means the data were never entered. Only this one month and field are checked.
        If m_CondizioniTermoIdrometriche.UmiditaInterna(MeseCritico.Mesi.ottobre) = -1.0# Then
            Err.Raise(CondensazioneInterstizialeError.CondensazioneInterstizialeErroreCondizioniTermoIdrometriche, "CondensazioneInterstiziale::CalcoloProfiloTemperatura", "Inizializzare la classe CondizioneTermoIdrometriche")
        End If

        ' The order matters: saturation needs the temperature profile, the difference needs both
        ' pressure arrays, and the condensate needs the difference.
        CalcolaProfiloTemperatura()
        If (Not Me.ClassiConcentrazione) Then
            CalcolaPressioneSaturazione()
            CalcolaPressioneVapore()
        Else
            ' Inside this class the bare name ClassiConcentrazione resolves to the Boolean
            ' property, so the enum types are reached through their full path.
            m_classiconc.TipoParametro = Global.TERMOLOG.Archivi.Glaser.ClassiConcentrazione.TipologiaParametro.PressioneParziale
            Select Case Me.ClasseEdificio
                Case 0
                    m_classiconc.TipoInterpolazione = Global.TERMOLOG.Archivi.Glaser.ClassiConcentrazione.TipologiaInterpolazione.Tipo1
                Case 1
                    m_classiconc.TipoInterpolazione = Global.TERMOLOG.Archivi.Glaser.ClassiConcentrazione.TipologiaInterpolazione.Tipo2
                Case 2
                    m_classiconc.TipoInterpolazione = Global.TERMOLOG.Archivi.Glaser.ClassiConcentrazione.TipologiaInterpolazione.Tipo3
                Case 3
                    m_classiconc.TipoInterpolazione = Global.TERMOLOG.Archivi.Glaser.ClassiConcentrazione.TipologiaInterpolazione.Tipo4

            End Select

            CalcolaPressioneSaturazione()
            CalcolaPressioneVapore2()
        End If
        ' Negative entries in the difference array mark sections where vapour pressure exceeds
        ' saturation; the condensate step keys on them.
        CalcolaDifferenzaPressione()
        CalcolaCondensaInterstiziale()
    End Sub

    ''' <summary>
    ''' Splits layer Strato of month Mese into m_NumeroPassi steps. Row 0 of m_ProfiliStrato holds
    ''' temperatures, row 1 saturation pressure, row 2 vapour pressure and row 3 a 1/0 condensation
    ''' flag. It needs Verifica to have run, and Strato+1 must be a valid section.
    ''' </summary>
    Public Sub CalcolaProfiliStrato(ByVal Mese As MeseCritico.Mesi, ByVal Strato As Short)
        Dim I As Short
        Dim Delta, DeltaPressioni, Pressioni, Differenza As Double
        If m_NumeroPassi = -1 Then
            Err.Raise(CondensazioneInterstizialeError.CondensazioneInterstizialeErroreNumeroPassiNonValido, "CondesazioneIntrstuziale::CalcolaProfili", "Impostare il numero di passi")
        End If
        ' The end points are copied from the whole-wall arrays. Only the interior steps are
        ' computed below.
        m_ProfiliStrato(0, 0) = m_ProfiloTemperatura(Mese, Strato)
        m_ProfiliStrato(0, m_NumeroPassi) = m_ProfiloTemperatura(Mese, Strato + 1)
        m_ProfiliStrato(1, 0) = m_PressioneSaturazione(Mese, Strato)
        m_ProfiliStrato(1, m_NumeroPassi) = m_PressioneSaturazione(Mese, Strato + 1)
        m_ProfiliStrato(2, 0) = m_PressioneVapore(Mese, Strato)
        m_ProfiliStrato(2, m_NumeroPassi) = m_PressioneVapore(Mese, Strato + 1)

        ' The temperature falls linearly across the layer. For example, 15 to 5 °C with 4 steps
        ' gives a Delta of 2.5, so the steps are 15, 12.5, 10, 7.5, 5.
        Delta = (m_ProfiloTemperatura(Mese, Strato) - m_ProfiloTemperatura(Mese, Strato + 1)) / m_NumeroPassi
        For I = 0 To m_NumeroPassi
            m_ProfiliStrato(3, I) = 0.0#
        Next I
        For I = 1 To m_NumeroPassi - 1
            m_ProfiliStrato(0, I) = m_ProfiliStrato(0, I - 1) - Delta
        Next I
        For I = 1 To m_NumeroPassi - 1
            m_ProfiliStrato(1, I) = CalcolaPressioneSaturazioneDaTemperatura(m_ProfiliStrato(0, I))
        Next I
        ' A zero diffusion resistance would make the division below undefined, so it raises an
        ' error instead.
        If Sandwich.ResistenzaSpecificaDiffusioneVapore(Strato) = 0 Then
            Err.Raise(CondensazioneInterstizialeError.CondensazioneInterstizialeErroreValoreNullo, "CondensazioneInterstiziale::CalcolaProfili", "Valore nullo della resistenza specifica al vapore")
        Else
            Pressioni = Sandwich.ResistenzaSpecificaDiffusioneVapore(Strato)
            DeltaPressioni = Pressioni / m_NumeroPassi
        End If
        ' Differenza is the lower of saturation and vapour pressure at the inner end, minus the
        ' same lower value at the outer end.
        If m_ProfiliStrato(1, 0) > m_ProfiliStrato(2, 0) Then
            Differenza = m_ProfiliStrato(2, 0)
        Else
            Differenza = m_ProfiliStrato(1, 0)
        End If
        If m_ProfiliStrato(1, m_NumeroPassi) > m_ProfiliStrato(2, m_NumeroPassi) Then
            Differenza = Differenza - m_ProfiliStrato(2, m_NumeroPassi)
        Else
            Differenza = Differenza - m_ProfiliStrato(1, m_NumeroPassi)
        End If
        ' DeltaPressioni*Differenza/Pressioni reduces to Differenza/m_NumeroPassi. With Differenza
        ' 200 and 4 steps, each step lowers the pressure by 50 from the inner value.
        For I = 1 To m_NumeroPassi - 1
            m_ProfiliStrato(2, I) = m_ProfiliStrato(2, I - 1) - DeltaPressioni * Differenza / Pressioni
        Next I
        ' Flags with 1 every point, including both ends, where vapour pressure exceeds saturation.
        For I = 0 To m_NumeroPassi
            If m_ProfiliStrato(1, I) < m_ProfiliStrato(2, I) Then
                m_ProfiliStrato(3, I) = 1
            Else
                m_ProfiliStrato(3, I) = 0
            End If
        Next I
    End Sub


    ''' <summary>
    ''' Divides the inner-to-outer temperature drop among the layers in proportion to each layer's
    ''' thermal resistance.
    ''' </summary>
    Private Sub CalcolaProfiloTemperatura()
        Dim I, J, UltimaSezione As Short
        Dim S, Delta As Double
        ' Any runtime error here is skipped, and execution continues with the next statement.
        On Error Resume Next
        UltimaSezione = m_Sandwich.NumeroStrati + 1
        ReDim m_ProfiloTemperatura(11, UltimaSezione)
        For I = 0 To 11
            ' The default property of CondizioniTermoIgrometri is TemperaturaEsterna, so this
            ' reads the outdoor temperature of month I.
            m_ProfiloTemperatura(I, UltimaSezione) = m_CondizioniTermoIdrometriche(CType(I, MeseCritico.Mesi))
            m_ProfiloTemperatura(I, 0) = m_CondizioniTermoIdrometriche.TemperaturaInterna(CType(I, MeseCritico.Mesi))
        Next I
        S = 0
        For J = 0 To m_Sandwich.NumeroStrati - 1
            S = S + m_Sandwich.ResistenzaTermicaSpecifica(J)
        Next J
        For I = 0 To 11
            Delta = m_ProfiloTemperatura(I, 0) - m_ProfiloTemperatura(I, UltimaSezione)
            For J = 0 To m_Sandwich.NumeroStrati - 1
                ' Example: resistances 0.5 and 1.5 with 20 °C inside and 0 °C outside give 15 °C
                ' after the first layer and 0 °C after the second. Column NumeroStrati thus
                ' reaches the outdoor value, the same value as column UltimaSezione.
                m_ProfiloTemperatura(I, J + 1) = m_ProfiloTemperatura(I, J) - m_Sandwich.ResistenzaTermicaSpecifica(J) / S * Delta
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Converts every section temperature of every month into a saturation pressure.
    ''' </summary>
    Private Sub CalcolaPressioneSaturazione()
        Dim I, J As Short
        J = m_Sandwich.NumeroStrati + 1
        ReDim m_PressioneSaturazione(11, J)
        For I = 0 To 11
            For J = 0 To m_Sandwich.NumeroStrati + 1
                m_PressioneSaturazione(I, J) = CalcolaPressioneSaturazioneDaTemperatura(m_ProfiloTemperatura(I, J))
            Next J
        Next I
    End Sub

    Private Sub CalcolaPressioneSaturazione2()
        Dim I, J, UltimaSezione As Short
        UltimaSezione = m_Sandwich.NumeroStrati + 1
        ReDim m_PressioneSaturazione(11, UltimaSezione)
        For I = 0 To 11
            m_PressioneSaturazione(I, UltimaSezione) = CalcolaPressioneSaturazioneDaTemperatura(m_ProfiloTemperatura(I, UltimaSezione))
            For J = UltimaSezione - 1 To 0 Step -1
                m_PressioneSaturazione(I, J) = m_PressioneSaturazione(I, J + 1) + m_classiconc.CalcolaDelta(m_ProfiloTemperatura(I, J))
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Spreads the drop from indoor to outdoor vapour pressure across the layers in proportion to
    ''' each layer's vapour diffusion resistance.
    ''' </summary>
    Private Sub CalcolaPressioneVapore()
        Dim PresioneTemperaturaCaldaFredda As Double
        Dim I, J, UltimaSezione As Short
        UltimaSezione = m_Sandwich.NumeroStrati + 1
        ReDim m_PressioneVapore(11, UltimaSezione)
        For I = 0 To 11
            ' The outer face gets outdoor saturation pressure times the outdoor relative humidity,
            ' expressed as a percentage.
            m_PressioneVapore(I, UltimaSezione) = CalcolaPressioneSaturazioneDaTemperatura(m_CondizioniTermoIdrometriche(CType(I, MeseCritico.Mesi))) * (m_CondizioniTermoIdrometriche.UmiditaEsterna(CType(I, MeseCritico.Mesi)) / 100)
            ' Example: 20 °C at 50% gives 2337 × 0.5 = 1168.5 Pa.
            m_PressioneVapore(I, 0) = CalcolaPressioneSaturazioneDaTemperatura(m_CondizioniTermoIdrometriche.TemperaturaInterna(CType(I, MeseCritico.Mesi))) * (m_CondizioniTermoIdrometriche.UmiditaInterna(CType(I, MeseCritico.Mesi)) / 100)
        Next I
        Dim ResistenzaTotale As Double = 0
        For J = 0 To m_Sandwich.NumeroStrati - 1
            ResistenzaTotale = ResistenzaTotale + m_Sandwich.ResistenzaSpecificaDiffusioneVapore(J)
        Next J
        For I = 0 To 11
            ' This value is outdoor minus indoor, so it is usually negative, and adding the layer
            ' shares makes the pressure fall outward.
            PresioneTemperaturaCaldaFredda = (m_PressioneVapore(I, UltimaSezione) - m_PressioneVapore(I, 0))
            For J = 0 To m_Sandwich.NumeroStrati - 1
                ' With zero total resistance the interior columns stay at the zero left by ReDim.
                ' Example: 1170 Pa inside, 400 Pa outside and resistances 1 and 3 give 977.5 Pa,
                ' then 400 Pa.
                If ResistenzaTotale > 0 Then
                    m_PressioneVapore(I, J + 1) = m_PressioneVapore(I, J) + m_Sandwich.ResistenzaSpecificaDiffusioneVapore(J) / ResistenzaTotale * PresioneTemperaturaCaldaFredda
                End If
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Same distribution as CalcolaPressioneVapore, except that the indoor pressure is not taken
    ''' from interior humidity.
    ''' </summary>
    Private Sub CalcolaPressioneVapore2()
        Dim PresioneTemperaturaCaldaFredda As Double
        Dim I, J, UltimaSezione As Short
        UltimaSezione = m_Sandwich.NumeroStrati + 1
        ReDim m_PressioneVapore(11, UltimaSezione)
        For I = 0 To 11
            m_PressioneVapore(I, UltimaSezione) = CalcolaPressioneSaturazioneDaTemperatura(m_CondizioniTermoIdrometriche(CType(I, MeseCritico.Mesi))) * (m_CondizioniTermoIdrometriche.UmiditaEsterna(CType(I, MeseCritico.Mesi)) / 100)
            ' The inner face is the outdoor vapour pressure plus the value
            ' m_classiconc.CalcolaDelta gives for the outdoor temperature of the month.
            m_PressioneVapore(I, 0) = m_PressioneVapore(I, UltimaSezione) + m_classiconc.CalcolaDelta(m_ProfiloTemperatura(I, UltimaSezione))
        Next I

        Dim ResistenzaTotale As Double = 0
        For J = 0 To m_Sandwich.NumeroStrati - 1
            ResistenzaTotale = ResistenzaTotale + m_Sandwich.ResistenzaSpecificaDiffusioneVapore(J)
        Next J
        For I = 0 To 11
            PresioneTemperaturaCaldaFredda = (m_PressioneVapore(I, UltimaSezione) - m_PressioneVapore(I, 0))
            For J = 0 To m_Sandwich.NumeroStrati - 1
                If ResistenzaTotale > 0 Then
                    m_PressioneVapore(I, J + 1) = m_PressioneVapore(I, J) + m_Sandwich.ResistenzaSpecificaDiffusioneVapore(J) / ResistenzaTotale * PresioneTemperaturaCaldaFredda
                End If
            Next J
        Next I

    End Sub


    ''' <summary>
    ''' Saturation minus vapour pressure at each section; a value below zero is read as condensation
    ''' at that section.
    ''' </summary>
    Private Sub CalcolaDifferenzaPressione()
        Dim I, J As Short
        J = m_Sandwich.NumeroStrati + 1
        ReDim m_DifferenzaPressione(11, J)
        For I = 0 To 11
            For J = 0 To m_Sandwich.NumeroStrati + 1
                m_DifferenzaPressione(I, J) = m_PressioneSaturazione(I, J) - m_PressioneVapore(I, J)
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' Steps through twelve months starting from month index 9 and wrapping past 11 to 0. At each
    ''' section where the difference is negative, it computes the month's condensate from the flow
    ''' reaching the section minus the flow leaving it. It accumulates condensate month to month and
    ''' lets later months evaporate it.
    ''' </summary>
    Private Sub CalcolaCondensaInterstiziale()

        Dim I, J As Short
        Dim H As Short
        Dim ContatoreI As Integer
        Dim LimiteInferiore As Short
        Dim LimiteSuperiore As Short
        Dim FormazioneCondensa As Double
        Dim L3, Z, Z12, R12 As Double
        Dim Mese As Short
        Dim N As Integer
        Dim A(12) As Integer
        Dim S As Short
        Dim Sezioni(,) As Double

        On Error Resume Next

        '    dimensiono l array per la sezione
        '    sezione= s(i,j) dove i è lo strato j=0 spessore
        '                                          j=1 resistenza
        '                                         j=2 resistenza al vapor
        '                                             acqueo

        '     imposto i valori di tutti i mesi
        A(0) = 31
        ' Days per month with index 0 first; they turn the per-second flow into a monthly amount.
        A(1) = 28
        A(2) = 31
        A(3) = 30
        A(4) = 31
        A(5) = 30
        A(6) = 31
        A(7) = 31
        A(8) = 30
        A(9) = 31
        A(10) = 30
        A(11) = 31

        S = m_Sandwich.NumeroStrati + 1
        ReDim Sezioni(S, 4)
        For J = 0 To 4
            Sezioni(0, J) = 0
        Next J
        For I = 1 To S - 1
            Sezioni(I, 0) = m_Sandwich(I - 1)
            Sezioni(I, 1) = m_Sandwich.ResistenzaTermicaSpecifica(I - 1)
            Sezioni(I, 2) = m_Sandwich.FattoreResistenza(I - 1)
            Sezioni(I, 3) = m_Sandwich.SpessoreEquivalente(I - 1)
            Sezioni(I, 4) = m_Sandwich.ResistenzaSpecificaDiffusioneVapore(I - 1)
        Next I
        For J = 0 To 4
            Sezioni(S, J) = 0
        Next J

        ' Results are reset for every run, so nothing accumulated in an earlier Verifica carries
        ' over.
        ReDim m_FormazioneCondensa(11, S)
        ReDim m_CondensaAccumulata(11, S)
        ReDim m_Tempi(11, S)
        For I = 0 To 11
            For J = 0 To S
                m_FormazioneCondensa(I, J) = 0
                m_CondensaAccumulata(I, J) = 0
                m_Tempi(I, J) = 0
            Next J
        Next I

        ' The accumulation begins at this month index, so the month at index 9 starts with no
        ' prior condensate.
        Mese = 9

        ContatoreI = Mese
        For N = 0 To 11
            For J = 0 To S

                ' ContatoreI never changes, so this branch runs only on the first pass, where
                ' nothing has accumulated yet.
                If Mese = ContatoreI Then

                    If m_DifferenzaPressione(Mese, J) < 0 Then
                        L3 = 0
                        R12 = 0
                        Z = 0
                        Z12 = 0
                        ' The lower limit walks back from the section before J past sections with
                        ' positive margin. It stops at the first section at or below saturation,
                        ' or at the inner face. On this first pass J=0 and J=S keep the limit at
                        ' J.
                        LimiteInferiore = J
                        If LimiteInferiore < S AndAlso LimiteInferiore > 0 Then
                            LimiteInferiore = LimiteInferiore - 1
                            Do While m_DifferenzaPressione(Mese, LimiteInferiore) > 0 And LimiteInferiore <> 0
                                LimiteInferiore = LimiteInferiore - 1
                            Loop
                        End If

                        ' The upper limit walks forward in the same way, stopping at the first
                        ' non-positive margin or at S. On this first pass the walk starts only for
                        ' J>0.
                        LimiteSuperiore = J
                        If LimiteSuperiore > 0 Then
                            LimiteSuperiore = LimiteSuperiore + 1
                            Do While m_DifferenzaPressione(Mese, LimiteSuperiore) > 0 And LimiteSuperiore <> S

                                If LimiteSuperiore > S Then Exit Do
                                LimiteSuperiore = LimiteSuperiore + 1
                            Loop
                        End If

                        ' Z uses the lower of vapour and saturation pressure at the lower limit,
                        ' so it is the pressure drop toward J. Z12 is the summed weight of the
                        ' path to J.
                        If m_PressioneVapore(Mese, LimiteInferiore) > m_PressioneSaturazione(Mese, LimiteInferiore) Then

                            Z = m_PressioneSaturazione(Mese, LimiteInferiore)
                        Else

                            Z = m_PressioneVapore(Mese, LimiteInferiore)

                        End If

                        Z = Z - m_PressioneSaturazione(Mese, J)

                        For H = LimiteInferiore To J
                            Z12 = Z12 + Sezioni(H, 3)
                        Next H

                        ' L3 is the drop from J to the upper limit, again using the lower of the
                        ' two pressures there; R12 is that path's weight.
                        L3 = m_PressioneSaturazione(Mese, J)

                        If m_PressioneVapore(Mese, LimiteSuperiore) > m_PressioneSaturazione(Mese, LimiteSuperiore) Then

                            L3 = L3 - m_PressioneSaturazione(Mese, LimiteSuperiore)

                        Else

                            L3 = L3 - m_PressioneVapore(Mese, LimiteSuperiore)

                        End If

                        For H = J + 1 To LimiteSuperiore
                            R12 = R12 + Sezioni(H, 3)
                        Next H

                        FormazioneCondensa = 0

                        If R12 <> 0 And Z12 <> 0 Then

                            ' Inflow gradient minus outflow gradient, times the seconds in the
                            ' month and the constant. Example: Z=300, Z12=2, L3=100, R12=1 over 31
                            ' days gives 2678400 × 2e-10 × 50 = 0.026784.
                            FormazioneCondensa = A(Mese) * 60 * 60 * 24 * PermeabilitaAlVaporeAria * ((Z / Z12) - (L3 / R12))

                        End If

                        ' On the first pass only positive amounts are kept; a non-positive result
                        ' leaves the zeros in place.
                        If FormazioneCondensa > 0 Then

                            m_FormazioneCondensa(Mese, J) = FormazioneCondensa
                            m_CondensaAccumulata(Mese, J) = FormazioneCondensa
                        End If

                    End If

                Else

                    ' The previous month wraps, so index 0 reads the accumulation of index 11.
                    Dim MesePrecedente As Integer = Mese - 1
                    If MesePrecedente < 0 Then
                        MesePrecedente = 11
                    End If

                    ' A section is processed when it condenses now, or when it is below saturation
                    ' but still holds condensate from the month before, so that it can dry out.
                    If m_DifferenzaPressione(Mese, J) < 0 Or (m_DifferenzaPressione(Mese, J) > 0 And m_CondensaAccumulata(MesePrecedente, J) > 0) Then

                        L3 = 0
                        R12 = 0
                        Z = 0
                        Z12 = 0
                        LimiteInferiore = J
                        If LimiteInferiore > 0 Then
                            LimiteInferiore = LimiteInferiore - 1
                            Do While m_DifferenzaPressione(Mese, LimiteInferiore) > 0 And LimiteInferiore <> 0
                                LimiteInferiore = LimiteInferiore - 1
                            Loop
                        End If

                        LimiteSuperiore = J
                        If LimiteSuperiore < S Then
                            LimiteSuperiore = LimiteSuperiore + 1
                            Do While m_DifferenzaPressione(Mese, LimiteSuperiore) > 0 And LimiteSuperiore <> S
                                LimiteSuperiore = LimiteSuperiore + 1
                            Loop
                        End If

                        If m_PressioneVapore(Mese, LimiteInferiore) > m_PressioneSaturazione(Mese, LimiteInferiore) Then

                            Z = m_PressioneSaturazione(Mese, LimiteInferiore)
                        Else

                            Z = m_PressioneVapore(Mese, LimiteInferiore)

                        End If

                        Z = Z - m_PressioneSaturazione(Mese, J)

                        For H = LimiteInferiore To J
                            Z12 = Z12 + Sezioni(H, 3)
                        Next H

                        L3 = m_PressioneSaturazione(Mese, J)

                        If m_PressioneVapore(Mese, LimiteSuperiore) > m_PressioneSaturazione(Mese, LimiteSuperiore) Then

                            L3 = L3 - m_PressioneSaturazione(Mese, LimiteSuperiore)

                        Else

                            L3 = L3 - m_PressioneVapore(Mese, LimiteSuperiore)

                        End If

                        For H = J + 1 To LimiteSuperiore
                            R12 = R12 + Sezioni(H, 3)
                        Next H

                        FormazioneCondensa = 0
                        If Z12 <> 0 And R12 <> 0 Then

                            FormazioneCondensa = 86400 * A(Mese) * PermeabilitaAlVaporeAria * ((Z / Z12) - (L3 / R12))

                        End If


                        If FormazioneCondensa > 0 Then

                            m_FormazioneCondensa(Mese, J) = FormazioneCondensa
                            ' Condensate adds onto the previous month's stored amount at the same
                            ' section.
                            m_CondensaAccumulata(Mese, J) = m_CondensaAccumulata(MesePrecedente, J) + FormazioneCondensa

                        Else

                            ' A non-positive result with stored condensate is recorded as a
                            ' negative formation, which is evaporation, and subtracted from the
                            ' stored amount.
                            If m_CondensaAccumulata(MesePrecedente, J) > 0 Then

                                m_FormazioneCondensa(Mese, J) = FormazioneCondensa

                                If (m_CondensaAccumulata(MesePrecedente, J) + FormazioneCondensa) > 0 Then

                                    m_CondensaAccumulata(Mese, J) = m_CondensaAccumulata(MesePrecedente, J) + FormazioneCondensa

                                Else

                                    m_CondensaAccumulata(Mese, J) = 0
                                    ' Stored condensate that would drop below zero is cleared.
                                    ' m_Tempi gets the days, out of 30, needed to evaporate it:
                                    ' 0.01 stored against −0.02 formation gives 15.
                                    m_Tempi(Mese, J) = (-m_CondensaAccumulata(MesePrecedente, J) * 30) / m_FormazioneCondensa(Mese, J)

                                End If

                            End If

                        End If

                    End If

                End If

            Next J

            ' Moves to the next month, wrapping from 11 back to 0.
            Mese = Mese + 1
            If Mese = 12 Then
                Mese = 0
            End If

        Next N

    End Sub

    ''' <summary>
    ''' Saturation vapour pressure in pascals from a temperature in °C. Above freezing it uses
    ''' constants for water, below freezing constants for ice, and both give 610.5 Pa at 0 °C.
    ''' </summary>
    Private Function CalcolaPressioneSaturazioneDaTemperatura(ByVal Temperatura As Double) As Double
        On Error Resume Next
        If Temperatura >= 0 Then
            ' Example: 20 °C gives 610.5 × exp(345.38/257.3) ≈ 2337 Pa.
            CalcolaPressioneSaturazioneDaTemperatura = 610.5 * Math.Exp((17.269 * Temperatura) / (237.3 + Temperatura))
        Else
            ' Example: −10 °C gives 610.5 × exp(−218.75/255.5) ≈ 259.3 Pa.
            CalcolaPressioneSaturazioneDaTemperatura = 610.5 * Math.Exp((21.875 * Temperatura) / (265.5 + Temperatura))
        End If
    End Function


End Class

''' <summary>
''' Holds indoor and outdoor temperature and relative humidity for each of twelve months, indexed by
''' MeseCritico.Mesi.
''' </summary>
Public Class CondizioniTermoIgrometri

    Public Enum CondizioniTermoIgrometricheError
        CondizioniTermoIgrometricheParametroNonCorretto = &H80040201
    End Enum

    ''' <summary>
    ''' Rows are months. Column 0 holds indoor temperature, 1 indoor humidity, 2 outdoor temperature
    ''' and 3 outdoor humidity.
    ''' </summary>
    Private m_Condizioni(,) As Double

    Public Sub New()
        Call Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Initialize_Renamed()
        Dim J, I As Short
        ' Every field starts at -1, which Verifica reads as "not entered".
        ReDim m_Condizioni(11, 3)
        For J = 0 To 11
            For I = 0 To 3
                m_Condizioni(J, I) = -1.0#
            Next I
        Next J
    End Sub

    '    Proprietà'

    Public Property TemperaturaInterna(ByVal Mese As MeseCritico.Mesi) As Double
        Get
            TemperaturaInterna = m_Condizioni(Mese, 0)
        End Get
        Set(ByVal Value As Double)
            m_Condizioni(Mese, 0) = Value
        End Set
    End Property

    ''' <summary>
    ''' Being the default property, it lets callers write instance(mese) for the outdoor
    ''' temperature.
    ''' </summary>
    Default Public Property TemperaturaEsterna(ByVal Mese As MeseCritico.Mesi) As Double
        Get
            TemperaturaEsterna = m_Condizioni(Mese, 2)
        End Get
        Set(ByVal Value As Double)
            m_Condizioni(Mese, 2) = Value
        End Set
    End Property

    Public Property UmiditaEsterna(ByVal Mese As MeseCritico.Mesi) As Double
        Get
            UmiditaEsterna = m_Condizioni(Mese, 3)
        End Get
        Set(ByVal Value As Double)
            ' Negative humidity raises an error and leaves the stored value unchanged; no upper
            ' limit is enforced. Temperatures are stored without any check.
            If Value >= 0 Then
                m_Condizioni(Mese, 3) = Value
            Else
                Err.Raise(CondizioniTermoIgrometricheError.CondizioniTermoIgrometricheParametroNonCorretto, "CondizioniTermoIdrometriche::Property Let UmiditaEsterna", "Il parametro non puo' essere negativo")
            End If
        End Set
    End Property

    Public Property UmiditaInterna(ByVal Mese As MeseCritico.Mesi) As Double
        Get
            UmiditaInterna = m_Condizioni(Mese, 1)
        End Get
        Set(ByVal Value As Double)
            If Value >= 0 Then
                m_Condizioni(Mese, 1) = Value
            Else
                Err.Raise(CondizioniTermoIgrometricheError.CondizioniTermoIgrometricheParametroNonCorretto, "CondizioniTermoIdrometriche::Property Let UmiditaEsterna", "Il parametro non puo' essere negativo")
            End If
        End Set
    End Property

    '    Metodi'

    Public Sub InserisciMese(ByVal Mese As MeseCritico.Mesi, ByVal TemperaturaInterna As Double, ByVal TemperaturaEsterna As Double, ByVal UmiditaInterna As Double, ByVal UmiditaEsterna As Double)
        ' Both humidities are validated before any field is written, so a rejected call leaves the
        ' month unchanged.
        If UmiditaInterna < 0 Or UmiditaEsterna < 0 Then
            Err.Raise(CondizioniTermoIgrometricheError.CondizioniTermoIgrometricheParametroNonCorretto, "CondizioniTermoIgrometriche::Property Let UmiditaEsterna", "Il parametro non puo' essere negativo")
        End If
        m_Condizioni(Mese, 0) = TemperaturaInterna
        m_Condizioni(Mese, 1) = UmiditaInterna
        m_Condizioni(Mese, 2) = TemperaturaEsterna
        m_Condizioni(Mese, 3) = UmiditaEsterna
    End Sub


End Class
End Namespace
