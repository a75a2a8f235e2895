' Computes the weighted sound reduction index Rw of a wall or floor in one of two ways. The
' spectrum path uses the measured third-octave values in vf or octave values in vfb, fits a
' shifted reference curve to them, then derives the adaptation terms C, Ctr and, for floors, Cl.
' The formula path uses surface mass and, for light walls, d and e. RiempiCombo lists the built-in
' formulas for the current wall or floor type, followed by user formulas from the database.
' idFormula locates the formula name by its position in that list, and Calcola maps the position
' to an equation. Results stay in the public fields.
Namespace Elementi
Public Class Acustica_RW

    'Variabili di Ingresso
    Public vf(15) As Double
    'rapporto in terzi/ottavi
    Public vfb(4) As Double

    ''' <summary>
    ''' Selects the data set: when False, Calcolaf and the Calcola_* functions read the 16 entries
    ''' of vf; when True, they read the 5 entries of vfb. The matching reference curves are picked
    ''' the same way.
    ''' </summary>
    Public BandeOttava As Boolean
    Public massa As Double

    ''' <summary>
    ''' doppia, leggera and solaio choose the formula family shown by RiempiCombo and evaluated by
    ''' Calcola, so combo positions mean different equations for each combination.
    ''' </summary>
    Public doppia As Boolean

    Public leggera As Boolean
    ''' <summary>
    ''' For floors, the spectrum Rw is lowered by 5 dB in Calcolaf, Cl is computed as well, and the
    ''' built-in list is the same whatever leggera and doppia are.
    ''' </summary>
    Public solaio As Boolean

    'solo se seleziono solai leggeri e doppia
    Public d As Double
    ''' <summary>
    ''' d and e enter the light-wall equations and the massive double-wall case 1, and are passed to
    ''' every user formula as Calcola(massa, d, e).
    ''' </summary>
    Public e As Double

    'Variabili di Uscita
    Public formula As String
    Public formula_Commento As String
    Public formula_Parametri As String

    Public Rw_origine As BaseAcustica.ETIPORWLNW
    Public FormuleUtente As List(Of Formula)

    ''' <summary>
    ''' Number of built-in entries RiempiCombo placed before the separator. A user formula at combo
    ''' position p is FormuleUtente(p - nz - 1).
    ''' </summary>
    Public nz As Integer

    ''' <summary>
    ''' True selects the measured-spectrum path in Calcola; False selects the formula path.
    ''' </summary>
    Public RadioSpettro As Boolean

    ''' <summary>
    ''' Sum of unfavourable deviations from the last loop pass of Calcolaf, which is the pass that
    ''' produced rw when a curve was accepted.
    ''' </summary>
    Public sommascarti As Double

    ''' <summary>
    ''' Reference curve at the accepted shift, kept for display. In octave mode only indices 0 to 4
    ''' are filled and the others stay 0.
    ''' </summary>
    Public cRiferimento(15) As Double

    Public rw As Double

    ''' <summary>
    ''' c, ctr and cl are written by Calcola_C, Calcola_Ctr and Calcola_Cl, which also return them.
    ''' </summary>
    Public c As Double

    Public ctr As Double

    Public cl As Double

    ''' <summary>
    ''' Starts the reference curve 167 dB above its base and lowers it 1 dB per pass. On each pass
    ''' it sums the bands where the curve lies above the measured values. The first curve whose sum
    ''' is within 32 dB (thirds) or 10 dB (octaves) gives rw, so rw comes from the highest curve
    ''' that meets the limit. Example: accepted at +8 dB over the base, rw = 52 + 8 = 60.
    ''' </summary>
    Public Function Calcolaf() As Double

        On Error Resume Next

        'IL CALCOLO DEL VALORE DI Rw DELL'INTERO SPETTRO A TERZI DI 1/3 OTTAVA

        'ISO3382-1 REGOLA DI SOMMA DEI MINORI SCARTI

        '(RIF. DICHIARAZ. E NORMATIVE CI52105 vol10 b3 sez6 pag 2.2)
        'INDICE rw DEVE ESSERE NELLA TOLLERANZA MASSIMA DI 32db

        'IL VETTORE RIFERIMENTO DA FISSARE SECONDO LA NORMATIVA è DA 33-56db;
        'RIFERIMENTO PER IMPOSTARE LA TRASLAZIONE (SE RICHIESTO)

        'SE SI TRATTA DI BANDE 1/3D'OTTAVA
        Dim i As Integer
        Dim vl(15) As Double
        Dim n As Integer

        ' Base reference curve. The value read for rw is index 7 (third octaves) or index 2
        ' (octaves), and both are 52 dB at zero shift.
        If Not BandeOttava Then
            vl(i) = 33
            i += 1
            vl(i) = 36
            i += 1
            vl(i) = 39
            i += 1
            vl(i) = 42
            i += 1
            vl(i) = 45
            i += 1
            vl(i) = 48
            i += 1
            vl(i) = 51
            i += 1
            vl(i) = 52
            i += 1
            vl(i) = 53
            i += 1
            vl(i) = 54
            i += 1
            vl(i) = 55
            i += 1
            vl(i) = 56
            i += 1
            vl(i) = 56
            i += 1
            vl(i) = 56
            i += 1
            vl(i) = 56
            i += 1
            vl(i) = 56
ND:         n = 15
        Else
            'SE SI TRATTA DI BANDE 1/1 OTTAVA
            vl(i) = 36
            i += 1
            vl(i) = 45
            i += 1
            vl(i) = 52
            i += 1
            vl(i) = 55
            i += 1
            vl(i) = 56
ND1:        n = 4
        End If

        'VALORE MAX DELLE SOMME DEI MINORI SCARTI(IN DB) APPLICABILI
        Dim th As Double = IIf(BandeOttava, 10, 32)

        'VARIABILI
        Dim k As Integer
        Dim sOld As Double
        Dim SommaScartiCorrente As Double
        ' Starts at Double.MaxValue, so the first sum that is within th and non-zero is always
        ' accepted.
        Dim SommaScartiMinima As Double = Double.MaxValue
        'TRASLAZIONE PER L'OTTIMIZZAZIONE
        For i = 0 To n
            ' Raising the curve by 167 dB makes the deviation sum large at the start. It then
            ' falls as the curve is lowered, and the loop stops at the first position within th.
            vl(i) += 167.0
        Next

        Do
            SommaScartiCorrente = 0.0
            ' Only bands where the reference exceeds the measured value count. Bands where the
            ' measurement is higher add nothing.
            For i = 0 To n
                If Not BandeOttava Then
                    If vl(i) - vf(i) > 0.0 Then
                        SommaScartiCorrente += vl(i) - vf(i)
                    End If
                Else
                    If vl(i) - vfb(i) > 0.0 Then
                        SommaScartiCorrente += vl(i) - vfb(i)
                    End If
                End If
            Next
            'SE LA SOMMA DEGLI SCARTI È PIÙ PICCOLA DI TH E DIVERSA DA ZERO SIGNIFICA CHE ABBIAMO SCOVATO L'RW
            'TRASLARE LA CURVA DI RIFERIMENTO ALL'INDIETRO DI 1DB
            For i = 0 To n
                ' The curve is lowered before the test, so an accepted pass must raise it back by
                ' 1 dB to recover the position that produced the sum.
                vl(i) -= 1
            Next
            ' A sum within th ends the loop in both branches. The else branch is reached only when
            ' the sum is exactly 0, and it exits without assigning rw.
            If (SommaScartiCorrente <= th) Then
                'SE LA DIFFERENZA TRA LA SOMMA DEGLI SCARTI ATTUALMENTE CALCOLATA E QUELLA RISPETTO A CUI SI VA'
                'A FAR RIFERIMENTO È MAGGIORE DEI N DB RICHIESTI SI IMPOSTA TALE DIFFERENZA A 0
                If (SommaScartiMinima > SommaScartiCorrente) And SommaScartiCorrente <> 0.0 Then
                    'TRASLARE LA CURVA DI RIFERIMENTO IN AVANTI DI 1DB
                    For i = 0 To n
                        ' Undoes the pre-emptive lowering, so vl and cRiferimento match the
                        ' accepted curve. Pass j leaves the curve at base + 167 - j.
                        vl(i) += 1
                    Next
                    'UNA VOLTA FATTA LA SATURAZIONE ANCHE DEL VALORE CORRISPONDENTE VIENE VISUALIZZATO LA DIFFERENZA TRA L'INTERSEZIONE DELLE DUE IN DB
                    SommaScartiMinima = SommaScartiCorrente        'ESCO E MEMORIZZO L'INDICE IN F(N)
                    If BandeOttava Then

                        ' rw is the reference value at the key band. Example in thirds: accepted
                        ' at pass j = 160, the shift is +7, so rw = 52 + 7 = 59.
                        rw = vl(2)
                    Else
                        rw = vl(7)
                    End If
                    Exit Do         'USCENDO SE L'RW è RISPETTATO AL RIFERIMENTO NEL RANGE MASSIMO RICHIESTO
                Else
                    'ho uno scarto minore di 32 ma non posso arrivare ad avere un RW maggiore perche i valori partono da 36 e siccome non devo
                    'superare i 32 di scarto loro non faranno mai 68. Questa cosa vale solo per i 1/3, non per le 1/1.
                    Exit Do
                End If
            End If
            sOld = SommaScartiCorrente
            k += 1
            ' After 501 passes the curve has dropped to 333 dB below its base. Without an accepted
            ' curve, rw is forced to 0, which Calcola treats as no result.
            If k > 500 Then         'AL 500° GIRO ESCO E ASSUMO IN OGNI CASO QUELLO CHE TROVO
                If SommaScartiMinima = Double.MaxValue Then
                    rw = 0
                End If
                Exit Do
            End If
        Loop
        sommascarti = SommaScartiCorrente     'VALORE DELLE TOLLERANZE RISPETTO AL RIFERIMENTO

        ' Copies all 16 slots even in octave mode. Slots 5 to 15 were never set or shifted there,
        ' so they copy as 0.
        For i = 0 To 15         'RIMPOSTO I VALORI DELL,ARRAY CON QUELLI CHE MI HANNO DATO IL RISULTATO
            cRiferimento(i) = vl(i)
        Next

        ' Applied after cRiferimento is copied, so the stored curve does not reflect this 5 dB
        ' floor reduction. Calcola then passes the reduced rw to the adaptation terms.
        If solaio And rw > 0 Then
            rw -= 5
        End If
        Return rw

    End Function

    ''' <summary>
    ''' Sums 10^((cv - R)/10) over the bands, takes -10·log10 of the sum, rounds with CInt, and
    ''' subtracts rw. The parameter rw shadows the field of the same name.
    ''' </summary>
    Public Function Calcola_C(ByVal rw As Double) As Double
        On Error Resume Next
        Dim i As Integer
        Dim n As Integer
        'CURVA PER IL CALCOLO DEI TERMINI SPETTRALI DI ADATTAMENTO
        Dim cv(15) As Double
        If Not BandeOttava Then
            cv(i) = -29
            i += 1
            cv(i) = -26
            i += 1
            cv(i) = -23
            i += 1
            cv(i) = -21
            i += 1
            cv(i) = -19
            i += 1
            cv(i) = -17
            i += 1
            cv(i) = -15
            i += 1
            cv(i) = -13
            i += 1
            cv(i) = -12
            i += 1
            cv(i) = -11
            i += 1
            cv(i) = -10
            i += 1
            cv(i) = -9
            i += 1
            cv(i) = -9
            i += 1
            cv(i) = -9
            i += 1
            cv(i) = -9
            i += 1
            cv(i) = -9
ND:         n = 15
        Else
            'SE SI TRATTA DI BANDE 1/1 OTTAVA
            cv(i) = -21
            i += 1
            cv(i) = -14
            i += 1
            cv(i) = -8
            i += 1
            cv(i) = -5
            i += 1
            cv(i) = -4
ND1:        n = 4
        End If
        Dim Sommatot As Double
        For i = 0 To n
            If BandeOttava Then
                Sommatot += 10 ^ ((cv(i) - Me.vfb(i)) / 10)
            Else
                Sommatot += 10 ^ ((cv(i) - Me.vf(i)) / 10)
            End If
        Next
        ' Example in octaves: with all vfb at 50, the sum of 10^(cv/10) is about 0.920.
        ' -10·log10(0.920·10^-5) ≈ 50.36 rounds to 50, so rw = 52 gives c = -2.
        c = CInt(-10 * Math.Log10(Sommatot)) - rw

        Return c
    End Function

    ''' <summary>
    ''' Energy sum of the measured levels, 10·log10 rounded with CInt, minus 15 and rw. Calcola
    ''' calls it only for floors.
    ''' </summary>
    Public Function Calcola_Cl(ByVal rw As Double) As Double
        On Error Resume Next
        Dim n As Integer
        'CALCOLO DEL TERMINE SPETTRALE DI ADATTAMENTO-CALPESTIO
        If Not BandeOttava Then
            n = 15
        Else
            n = 4
        End If
        Dim Sommatot As Double
        For i As Integer = 0 To n
            If BandeOttava Then
                Sommatot += 10 ^ (Me.vfb(i) / 10)
            Else
                Sommatot += 10 ^ (Me.vf(i) / 10)
            End If
        Next
        ' Example: five octave values of 60 dB give 10·log10(5·10^6) ≈ 66.99, which rounds to 67,
        ' so rw = 50 gives cl = 67 - 15 - 50 = 2.
        cl = CInt(10 * Math.Log10(Sommatot)) - 15 - rw         'Cl

        Return cl
    End Function

    ''' <summary>
    ''' Same procedure as Calcola_C, applied to the ctrv curve, and the result is stored in ctr.
    ''' </summary>
    Public Function Calcola_Ctr(ByVal rw As Double) As Double
        On Error Resume Next
        Dim i As Integer
        Dim n As Integer
        'CURVA PER IL CALCOLO DEL TERMINE DI ADATTAMENTO RUMORE STRADALE
        Dim ctrv(15) As Double
        'CURVA DI RIFERIMENTO TERMINE SPETTRALE CTR
        If Not BandeOttava Then
            ctrv(i) = -20
            i += 1
            ctrv(i) = -20
            i += 1
            ctrv(i) = -18
            i += 1
            ctrv(i) = -16
            i += 1
            ctrv(i) = -15
            i += 1
            ctrv(i) = -14
            i += 1
            ctrv(i) = -13
            i += 1
            ctrv(i) = -12
            i += 1
            ctrv(i) = -11
            i += 1
            ctrv(i) = -9
            i += 1
            ctrv(i) = -8
            i += 1
            ctrv(i) = -9
            i += 1
            ctrv(i) = -10
            i += 1
            ctrv(i) = -11
            i += 1
            ctrv(i) = -13
            i += 1
            ctrv(i) = -15
ND:         n = 15
        Else
            'SE SI TRATTA DI BANDE 1/1 OTTAVA
            ctrv(i) = -14
            i += 1
            ctrv(i) = -10
            i += 1
            ctrv(i) = -7
            i += 1
            ctrv(i) = -4
            i += 1
            ctrv(i) = -6
ND1:        n = 4
        End If
        Dim Sommatot As Double
        For i = 0 To n
            'CALCOLO DEL TERMINE CTR
            'CORREZIONE SPETTRALE PER ALTA VELOCITÀ
            If BandeOttava Then
                Sommatot += 10 ^ ((ctrv(i) - vfb(i)) / 10)
            Else
                Sommatot += 10 ^ ((ctrv(i) - vf(i)) / 10)
            End If
        Next
        ctr = CInt(-10 * Math.Log10(Sommatot)) - rw

        Return ctr
    End Function

    ''' <summary>
    ''' The order of entries added here defines the Case numbers in Calcola. Adding, removing or
    ''' reordering a built-in entry shifts every mapping, including nz and the user-formula offsets.
    ''' </summary>
    Public Sub RiempiCombo(ByVal combo As ComboBox)
        On Error Resume Next

        ' Rebuilt on every call so that FormuleUtente and nz always describe the list just filled.
        FormuleUtente = New List(Of Formula)

        combo.Items.Clear()
        combo.BeginUpdate()

        If Not solaio Then
            If Not leggera And Not doppia Then
                combo.Items.Add("Generale")
                combo.Items.Add("UNI 12354-1")
                combo.Items.Add("IEN Galileo Ferraris")
                combo.Items.Add("Università di Parma per le pareti")
                combo.Items.Add("Istituto normativo austriaco Önorm")
                combo.Items.Add("Laboratorio 1 – laterizio")
                combo.Items.Add("Laboratorio 2 – laterizio alleggerito")
                combo.Items.Add("Blocchi di argilla espansa")
                combo.Items.Add("Germania")
                combo.Items.Add("Austria")
                combo.Items.Add("Francia 1")
                combo.Items.Add("Francia 2")
                combo.Items.Add("Gran Bretagna")
                combo.Items.Add("EAACA - calcestruzzo aerato autoclavato")
            ElseIf leggera And Not doppia Then
                combo.Items.Add("IEN Galileo Ferraris 1 – singola struttura")
                combo.Items.Add("IEN Galileo Ferraris 2 – singola struttura")
                combo.Items.Add("Germania – struttura singola")
            ElseIf leggera And doppia Then
                combo.Items.Add("Laboratorio – struttura doppia")
                combo.Items.Add("Germania – doppia struttura")
            ElseIf Not leggera And doppia Then
                combo.Items.Add("Generale")
                combo.Items.Add("Rockwool – pareti in laterizio")
                combo.Items.Add("Pareti in laterizio con intercapedine")
                combo.Items.Add("Blocchi di argilla espansa")
                combo.Items.Add("EAACA - calcestruzzo aerato autoclavato")
            End If
            ' Counted before the separator and user formulas are added, which gives the offset
            ' used in Calcola.
            nz = combo.Items.Count

            Dim f As New Formule
            f.readFromDB(Nothing, "")
            Dim first As Boolean = True

            For i As Integer = 0 To f.Count - 1
                If f(i).Ln = False Then
                    'riempio solo con le formule dei Rw
                    If f(i).Doppia = doppia AndAlso f(i).Leggera = leggera Then
                        If first Then
                            combo.Items.Add("--------------------------")
                            first = False
                        End If
                        combo.Items.Add(f(i).Nome)
                        FormuleUtente.Add(f(i))
                    End If
                End If
            Next

        Else
            combo.Items.Add("Generale")
            combo.Items.Add("Università di Parma per i solai")
            combo.Items.Add("Solai in laterocemento ")
            nz = combo.Items.Count

            Dim f As New Formule
            f.readFromDB(Nothing, "")
            Dim first As Boolean = True

            ' For floors, every user formula with Ln False is listed, whatever its Doppia or
            ' Leggera flag.
            For i As Integer = 0 To f.Count - 1
                If f(i).Ln = False Then
                    '  riempio solo con le formule dei Rw
                    If first Then
                        combo.Items.Add("--------------------------")
                        first = False
                    End If
                    combo.Items.Add(f(i).Nome)
                    FormuleUtente.Add(f(i))
                End If
            Next
        End If
        combo.EndUpdate()

    End Sub

    ''' <summary>
    ''' Fills a throwaway ComboBox through RiempiCombo and returns the position of formula in it, or
    ''' -1 if absent. The call also refreshes FormuleUtente and nz for the Calcola call that
    ''' follows.
    ''' </summary>
    Public Function idFormula() As Integer
        On Error Resume Next

        Dim combo As New ComboBox
        RiempiCombo(combo)
        For i As Integer = 0 To combo.Items.Count - 1
            If combo.Items(i) = formula Then Return i
        Next
        For i As Integer = 0 To FormuleUtente.Count - 1
            If FormuleUtente(i).Nome = formula Then Return i
        Next
        Return -1

    End Function

    ''' <summary>
    ''' On the spectrum path, returns 0 when no curve was accepted; in that case c, ctr and cl are
    ''' not recomputed. On the formula path, the equation is chosen from idFormula's position under
    ''' the current solaio, leggera and doppia flags, and Me.rw is set before the input checks at
    ''' the end run.
    ''' </summary>
    Public Function Calcola() As Double
        On Error Resume Next

        If Me.RadioSpettro Then
            rw = Calcolaf()
            If rw <= 0 Then Return 0

            ' rw already includes the 5 dB floor reduction made in Calcolaf, so the adaptation
            ' terms are computed against the reduced value.
            Calcola_C(rw)
            Calcola_Ctr(rw)
            If Me.solaio Then
                Calcola_Cl(rw)
            End If
            Return rw
        End If

        Dim Lunghezza As Boolean
        Dim Profondita As Boolean
        ' Must be computed after the flags are final, because the positions in the list depend on
        ' them.
        Dim indice As Integer = Me.idFormula()

        If Not Me.solaio Then
            If Not Me.leggera And Not Me.doppia Then
                Select Case indice
                    Case 0
                        ' Example: massa = 200 gives 20·log10(200) - 2 ≈ 44.02.
                        Me.rw = 20 * Math.Log10(Me.massa) - 2
                        formula_Commento = "Per" & vbTab & "partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                    Case 1
                        Me.rw = 37.5 * Math.Log10(Me.massa) - 42.0 - 2
                        formula_Commento = "Massa superficiale > 150 kg/m²."
                    Case 2
                        Me.rw = 20 * Math.Log10(Me.massa)
                        formula_Commento = "Massa superficiale > 50 e < 400 kg/m²."
                    Case 3
                        Me.rw = 15.4 * Math.Log10(Me.massa) + 8.0
                        formula_Commento = "Massa superficiale > 100 e < 700 kg/m²."
                    Case 4
                        Me.rw = 32.4 * Math.Log10(Me.massa) - 26
                        formula_Commento = "Massa superficiale > 150 kg/m²."
                    Case 5
                        Me.rw = 26.1 * Math.Log10(Me.massa) - 8.4
                        formula_Commento = "Massa superficiale > 80 e < 100 kg/m²."
                    Case 6
                        Me.rw = 16.9 * Math.Log10(Me.massa) + 3.6
                        formula_Commento = "Massa superficiale > 100 kg/m²."
                    Case 7
                        Me.rw = 16 * Math.Log10(Me.massa) + 7
                        formula_Commento = "Massa superficiale > 80 e < 400 kg/m²."
                    Case 8
                        Me.rw = 26 * Math.Log10(Me.massa) - 11
                        formula_Commento = "Massa superficiale > 115 e < 400 kg/m²."
                    Case 9
                        Me.rw = 32.1 * Math.Log10(Me.massa) - 28.5
                        formula_Commento = "Massa superficiale > 150 kg/m²."
                    Case 10
                        Me.rw = 32.4 * Math.Log10(Me.massa) - 26
                        formula_Commento = "Massa superficiale > 150 kg/m²."
                    Case 11
                        Me.rw = 40 * Math.Log10(Me.massa) - 45
                        formula_Commento = "Massa superficiale > 150 kg/m²."
                    Case 12
                        Me.rw = 13.3 * Math.Log10(Me.massa) + 12
                        formula_Commento = "Massa superficiale < 150 kg/m²."
                    Case 13
                        Me.rw = 21.6 * Math.Log10(Me.massa) - 2.3
                        formula_Commento = "Massa superficiale > 100 kg/m²."
                    ' Name not found: rw and formula_Commento are left unchanged. In the other
                    ' families, -1 falls to Case Else, and the resulting out-of-range index is
                    ' skipped by On Error Resume Next.
                    Case -1
                    Case Else
                        ' Position nz holds the separator, so the first user formula sits at nz +
                        ' 1 and maps to FormuleUtente(0).
                        Me.rw = FormuleUtente.Item(indice - nz - 1).Calcola(massa, d, e)
                        formula_Commento = FormuleUtente.Item(indice - nz - 1).Valida
                End Select
            ElseIf Me.leggera And Not Me.doppia Then
                Lunghezza = True
                Profondita = True

                Select Case indice
                    Case 0
                        ' Example: massa = 20, d = 10, e = 0 gives 26.02 + 20 - 6 ≈ 40.02.
                        Me.rw = 20 * Math.Log10(Me.massa) + 20 * Math.Log10(Me.d) + Me.e - 6
                        formula_Commento = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                    Case 1
                        Me.rw = 20 * Math.Log10(Me.massa) + 10 * Math.Log10(Me.d) + Me.e + 6
                        formula_Commento = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                    Case 2
                        Me.rw = 20 * Math.Log10(Me.massa) + 10 * Math.Log10(Me.d) + Me.e + 10
                        formula_Commento = ""
                    Case Else
                        Me.rw = FormuleUtente.Item(indice - nz - 1).Calcola(massa, d, e)
                        formula_Commento = FormuleUtente.Item(indice - nz - 1).Valida
                End Select

            ElseIf Me.leggera And Me.doppia Then
                Lunghezza = True
                Profondita = True

                Select Case indice
                    Case 0
                        Me.rw = 20 * Math.Log10(Me.massa) + 10 * Math.Log10(Me.d) + Me.e + 5
                        formula_Commento = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                    Case 1
                        Me.rw = 20 * Math.Log10(Me.massa) + 10 * Math.Log10(Me.d) + Me.e + 12
                        formula_Commento = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."

                    Case Else
                        Me.rw = FormuleUtente.Item(indice - nz - 1).Calcola(massa, d, e)
                        formula_Commento = FormuleUtente.Item(indice - nz - 1).Valida
                End Select

            ElseIf Not Me.leggera And Me.doppia Then
                Select Case indice
                    Case 0
                        Me.rw = 20 * Math.Log10(Me.massa) - 2
                        formula_Commento = "Per" & vbTab & "partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                    Case 1
                        Profondita = True

                        Me.rw = 20 * Math.Log10(Me.massa) + 20 * Math.Log10(Me.d) - 10
                        formula_Commento = ""
                    Case 2
                        Me.rw = 16 * Math.Log10(Me.massa) + 10
                        formula_Commento = "Per intercapedine > 5 cm riempita con materiale poroso o fibroso fonoassorbente"
                    Case 3
                        Me.rw = 26 * Math.Log10(Me.massa) - 11
                        formula_Commento = "Massa superficiale > 115 e < 400 kg/m²."
                    Case 4
                        Me.rw = 26.1 * Math.Log10(Me.massa) - 8.4
                        formula_Commento = "Massa superficiale > 80 e < 300 kg/m²."
                    Case Else
                        Me.rw = FormuleUtente.Item(indice - nz - 1).Calcola(massa, d, e)
                        formula_Commento = FormuleUtente.Item(indice - nz - 1).Valida
                End Select
            End If

        Else
            Select Case indice
                Case 0
                    Me.rw = 20 * Math.Log10(Me.massa) - 2
                    formula_Commento = "Massa superficiale > 80 kg/m²."
                Case 1
                    Me.rw = 22.4 * Math.Log10(Me.massa) - 6.5
                    formula_Commento = ""
                Case 2
                    Me.rw = 23 * Math.Log10(Me.massa) - 8
                    formula_Commento = "Massa superficiale > 250 e < 500 kg/m²."
                Case Else
                    Me.rw = FormuleUtente.Item(indice - nz - 1).Calcola(massa, d, e)
                    formula_Commento = FormuleUtente.Item(indice - nz - 1).Valida
            End Select
        End If

        ' These checks run after the equation, so Me.rw keeps the computed value even when 0 is
        ' returned. Log10 of 0 or a negative number yields -Infinity or NaN rather than an error,
        ' so these checks are what reject such inputs.
        If Lunghezza And e <= 0 Then Return 0
        If Profondita And d <= 0 Then Return 0
        If Me.massa <= 0 Then Return 0

        Return Me.rw

    End Function

    ''' <summary>
    ''' "Generale" is at position 0 in the massive-wall and floor lists. For light walls it is
    ''' absent from the built-in list, so idFormula returns -1 unless a user formula has that name.
    ''' </summary>
    Public Sub New()
        Me.formula = "Generale"

    End Sub


End Class
End Namespace
