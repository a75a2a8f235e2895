Namespace Elementi
''' <summary>
''' Impact noise index, either from a measured spectrum (16 third-octave values in vf or 5 octave
''' values in vfb) or from the formula named in formula. Under On Error Resume Next a failing
''' statement is skipped and the fields it would set keep their previous values.
''' </summary>
Public Class Acustica_Ln

    'Variabili di Ingresso

    Public bandeottava As Boolean
    Public vf(15) As Double
    'rapporto in terzi di ottava / ottava
    Public vfb(4) As Double

    Public massa As Double
    Public indice As Double

    'Variabili di Uscita
    Public cRiferimento(15) As Double
    Public formula As String
    Public formula_Commento As String
    Public formula_Parametri As String

    Public Ln_origine As BaseAcustica.ETIPORWLNW
    Public FormuleUtente As List(Of Formula)

    Public SommaScarti As Double
    Public Frisonanza As Double
    Public cl As Double
    Public Rw As Double
    Public RadioSpettro As Boolean

    ''' <summary>
    ''' Raises the reference curve 1 dB per pass until the sum of positive (measured − reference)
    ''' differences is at most 32 dB (thirds) or 10 dB (octaves). Rw is then read at index 7
    ''' (thirds, base 60) or index 2 (octaves, base 65). Example: if the first accepted shift is +3,
    ''' thirds give Rw = 63.
    ''' </summary>
    Public Function Calcolaf() As Double
        On Error Resume Next

        'IL CALCOLO DELL'INDICE DI VALUTAZIONE RW

        'ISO3382-1 REGOLA DI SOMMA DEI MINORI SCARTI
        'INDICE RW DEVE ESSERE NELLA TOLLERANZA MASSIMA DI 32db

        'RIFERIMENTO PER IMPOSTARE LA TRASLAZIONE (SE RICHIESTO)

        Dim i As Integer
        Dim vl(15) As Double
        Dim n As Integer

        'SE SI TRATTA DI BANDE 1/3 OTTAVA

        If Not bandeottava Then
            vl(i) = 62
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 61
            i += 1
            vl(i) = 60
            i += 1
            vl(i) = 59
            i += 1
            vl(i) = 58
            i += 1
            vl(i) = 57
            i += 1
            vl(i) = 54
            i += 1
            vl(i) = 51
            i += 1
            vl(i) = 48
            i += 1
            vl(i) = 45
            i += 1
            vl(i) = 42
ND:         n = 15
        Else
            'SE SI TRATTA DI BANDE 1/1 OTTAVA
            vl(i) = 67
            i += 1
            vl(i) = 67
            i += 1
            vl(i) = 65
            i += 1
            vl(i) = 62
            i += 1
            vl(i) = 49
ND1:        n = 4
        End If

        'VALORE MAX DELLE SOMME DEI MINORI SCARTI(IN DB) APPLICABILI
        Dim th As Double = IIf(bandeottava, 10, 32)
        'VARIABILI
        Dim k As Integer
        Dim sOld As Double
        Dim SommaScartiCorrente As Double
        'TRASLAZIONE PER L'OTTIMIZZAZIONE
        For i = 0 To n
            ' The search starts 167 dB below the base curve and moves up, so the first shift
            ' within the limit is the lowest one.
            vl(i) -= 167.0
        Next
        Dim SommaScartiMinima As Double = Double.MaxValue
        Do
            SommaScartiCorrente = 0.0
            For i = 0 To n
                If Not bandeottava Then
                    If vf(i) - vl(i) > 0.0 Then
                        SommaScartiCorrente += vf(i) - vl(i)
                    End If
                Else
                    If vfb(i) - vl(i) > 0.0 Then
                        SommaScartiCorrente += vfb(i) - vl(i)
                    End If
                End If
            Next
            'SE LA SOMMA DEGLI SCARTI È PIÙ PICCOLA DI TH E DIVERSA DA ZERO SIGNIFICA CHE ABBIAMO SCOVATO L'RW
            'TRASLARE LA CURVA DI RIFERIMENTO IN AVANTI DI 1DB
            For i = 0 To n
                vl(i) += 1
            Next
            ' A zero sum here exits without setting Rw. One pass lowers the sum by at most 1 dB
            ' per band, so it cannot drop from above the limit to zero; zero can only come on the
            ' first pass.
            If (SommaScartiCorrente <= th) Then
                'SE LA DIFFERENZA TRA LA SOMMA DEGLI SCARTI ATTUALMENTE CALCOLATA E QUELLA RISPETTO A CUI SI VA'
                'A FAR RIFERIMENTO È MAGGIORE DEI N DB RICHIESTI SI IMPOSTA TALE DIFFERENZA A 0
                If (SommaScartiMinima > SommaScartiCorrente) And SommaScartiCorrente <> 0.0 Then
                    'TRASLARE LA CURVA DI RIFERIMENTO ALL'INDIETRO DI 1DB
                    For i = 0 To n
                        vl(i) -= 1
                    Next
                    'una volta fatta la saturazione anche del valore corrispondente viene visualizzato la differenza tra l'intersezione delle due in dB
                    SommaScartiMinima = SommaScartiCorrente      'ESCO E MEMORIZZO L'INDICE IN F(N)
                    If bandeottava Then
                        Rw = vl(2)
                    Else
                        Rw = vl(7)
                    End If
                    Exit Do         'USCENDO SE L'RW è RISPETTATO AL RIFERIMENTO NEL RANGE MASSIMO RICHIESTO

                Else    'se non rispetta il valore cercato esce
                    Exit Do

                End If
            End If
            sOld = SommaScartiCorrente
            k += 1
            ' Reaching 500 passes means no shift was accepted, so Rw becomes 0. SommaScarti then
            ' holds the last sum computed.
            If k > 500 Then         'AL 500° GIRO ESCO E ASSUMO IN OGNI CASO QUELLO CHE TROVO
                If SommaScartiMinima = Double.MaxValue Then
                    Rw = 0
                End If
                Exit Do
            End If
        Loop
        ' In octave mode only entries 0–4 were shifted; entries 5–15 stay 0.
        For i = 0 To 15         'RIMPOSTO I VALORI DELL,ARRAY CON QUELLI CHE MI HANNO DATO IL RISULTATO
            cRiferimento(i) = vl(i)
        Next
        SommaScarti = SommaScartiCorrente     'VALORE DELLE TOLLERANZE RISPETTO AL RIFERIMENTO
        cl = Calcola_Cl(Rw)

        Return Rw

    End Function

    ''' <summary>
    ''' Cl = round(10·log10 Σ 10^(L/10)) − 15 − rw; it is 0 when rw ≤ 0. Example: 16 bands at 50 dB
    ''' give 62.04, rounded to 62, so rw 60 gives Cl = −13.
    ''' </summary>
    Public Function Calcola_Cl(ByVal rw As Double) As Double
        On Error Resume Next
        If rw <= 0 Then Return 0
        Dim n As Integer
        Dim j As Double
        If Not bandeottava Then
            n = 15
        Else
            n = 4
        End If

        For i As Integer = 0 To n
            If bandeottava Then
                j += 10 ^ (Me.vfb(i) / 10)
            Else
                j += 10 ^ (Me.vf(i) / 10)
            End If
        Next
        ' CInt rounds to the nearest integer, halves to even.
        Calcola_Cl = CInt(10 * Math.Log10(j)) - 15 - rw         'Cl
    End Function

    ''' <summary>
    ''' Returns the index in a freshly filled combo, otherwise the index in FormuleUtente, otherwise
    ''' -1. Each call reads the formula database.
    ''' </summary>
    Public Function idFormula() As Integer
        On Error Resume Next

        Dim b As New ComboBox
        RiempiCombo(b)
        For i As Integer = 0 To b.Items.Count - 1
            If b.Items(i) = formula Then Return i
        Next
        For i As Integer = 0 To FormuleUtente.Count - 1
            If FormuleUtente(i).Nome = formula Then Return i
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Order is the two fixed entries, then a separator only if some formula has Ln set, then those
    ''' formulas.
    ''' </summary>
    Public Sub RiempiCombo(ByVal combo As ComboBox)
        On Error Resume Next

        Dim f As New Formule
        f.readFromDB(Nothing, "")

        Dim first As Boolean = True
        combo.BeginUpdate()
        combo.Items.Clear()

        combo.Items.Add("UNI 12354-2:2017 formula B.5")
        combo.Items.Add("UNI 12354-2:2017 formula B.6")

        If FormuleUtente Is Nothing Then FormuleUtente = New List(Of Formula)
        FormuleUtente.Clear()
        For i As Integer = 0 To f.Count - 1
            If f(i).Ln = True Then
                If first Then
                    combo.Items.Add("--------------------------")
                    first = False
                End If
                combo.Items.Add(f(i).Nome)
                FormuleUtente.Add(f(i))
            End If
        Next
        combo.EndUpdate()

    End Sub

    Public Sub Calcola()

        On Error Resume Next

        If Me.RadioSpettro Then
            Calcolaf()
        Else
            Dim id As Integer = Me.idFormula()
            If id = 0 Then
                formula_Commento = My.Resources.UNI_12354_2_La_massa_deve_esse
                ' Outside 100–600 kg/m² Rw keeps its previous value, though the validity note is
                ' still set. Example: massa 200 gives 164 − 35·2.301 = 83.464, stored as 83.5.
                If Me.massa >= 100 And Me.massa <= 600 Then
                    ' Rounds to one decimal by formatting and reparsing in the current culture.
                    Me.Rw = CDbl((164 - 35 * Math.Log10(Me.massa)).ToString("0.0"))
                End If
            ElseIf id = 1 Then
                ' Formula B.6 is B.5 lowered by 4 dB, with the same mass range.
                formula_Commento = My.Resources.UNI_12354_2_La_massa_deve_esse
                If Me.massa >= 100 And Me.massa <= 600 Then
                    Me.Rw = CDbl((160 - 35 * Math.Log10(Me.massa)).ToString("0.0"))
                End If
            Else
                Rw = FormuleUtente(id - 3).Calcola(massa, 0, 0)
                Me.formula_Commento = FormuleUtente(id - 3).Valida
            End If
        End If
    End Sub
End Class
End Namespace
