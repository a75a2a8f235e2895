' Computes monthly shading reduction factors for external obstructions and trees (Fhor),
' horizontal overhangs (Fov) and vertical fins (Ffin), then combines them into Fshob = Fhor ×
' min(Fov, Ffin). The factors are interpolated from tables read from three text files.
' CreaDictionary_FattoriOmbreggiatura must run first to fill one dictionary per month for each
' table, and every lookup reads those dictionaries through keys built by the KEY_ functions. A
' factor is found by bilinear interpolation over angle and orientation (gamma) at each of the two
' tabulated latitudes bracketing the site, then by linear interpolation between them, floored at
' zero. Bounds, fractions and corner values live in module-level fields that each step overwrites,
' so the steps of one calculation run strictly in sequence, and the two routines at the end apply
' the chain per month to a dispersion element or an illumination contribution.
Imports System.Text
Imports System.IO
Imports TERMOLOG.Strumenti

Namespace Edificio

    Public Module mdFattoriOmbreggiatura_2013

        ''' <summary>
        ''' Tabulated latitudes; the loaders assign them to file columns in groups of three, 36
        ''' first.
        ''' </summary>
        Public Enum E_FattoreOmbreggiatura_latitudine
            _36
            _38
            _40
            _42
            _44
            _46
        End Enum
        ''' <summary>
        ''' Tabulated orientations; callers fold gamma to 0–180 with Math.Abs before it is bracketed
        ''' between two of these.
        ''' </summary>
        Public Enum E_FattoreOmbreggiatura_gamma
            _0
            _90
            _180
        End Enum
        ''' <summary>
        ''' Angle steps of the Fhor table, one file row each, in this order; angles above 40 are
        ''' extrapolated from the 30 and 40 rows.
        ''' </summary>
        Public Enum E_FattoreOmbreggiatura_Fhor_angolo
            _0
            _10
            _20
            _30
            _40
        End Enum
        ''' <summary>
        ''' Angle steps shared by the Fov and Ffin tables, one file row each; angles above 60 are
        ''' extrapolated from the 45 and 60 rows.
        ''' </summary>
        Public Enum E_FattoreOmbreggiatura_Fov_Ffin_angolo
            _0
            _30
            _45
            _60
        End Enum
        ''' <summary>
        ''' Bracketing latitudes set by Calcola_Limiti_Latitudine and read both by the per-latitude
        ''' lookups and by Interpolazione_Latitudine.
        ''' </summary>
        Private LimiteLatitudine_Inf As Double
        Private LimiteLatitudine_Sup As Double

        ''' <summary>
        ''' The numeric gamma bounds feed Y_gamma, while the matching enum bounds build the
        ''' dictionary keys; Calcola_Limiti_Gamma sets both pairs together so they stay in step.
        ''' </summary>
        Private LimiteGamma_Inf As Double
        Private LimiteGamma_Sup As Double
        Private Enum_LimiteGamma_Inf As E_FattoreOmbreggiatura_gamma
        Private Enum_LimiteGamma_Sup As E_FattoreOmbreggiatura_gamma

        ''' <summary>
        ''' Same numeric/enum pairing for the Fhor angle band; on the extrapolation path the upper
        ''' numeric bound becomes the requested angle itself.
        ''' </summary>
        Private LimiteAngolo_Fhor_Inf As Double
        Private LimiteAngolo_Fhor_Sup As Double
        Private Enum_LimiteAngolo_Fhor_Inf As E_FattoreOmbreggiatura_Fhor_angolo
        Private Enum_LimiteAngolo_Fhor_Sup As E_FattoreOmbreggiatura_Fhor_angolo

        ''' <summary>
        ''' Same pairing for the Fov/Ffin angle band, set by Calcola_Limiti_Angolo_Fov_Ffin or by
        ''' the extrapolation path.
        ''' </summary>
        Private LimiteAngolo_Fov_Ffin_Inf As Double
        Private LimiteAngolo_Fov_Ffin_Sup As Double
        Private Enum_LimiteAngolo_Fov_Ffin_Inf As E_FattoreOmbreggiatura_Fov_Ffin_angolo
        Private Enum_LimiteAngolo_Fov_Ffin_Sup As E_FattoreOmbreggiatura_Fov_Ffin_angolo


        ''' <summary>
        ''' Fractional positions of the requested angle and gamma inside their bands, 0 at the lower
        ''' bound and 1 at the upper.
        ''' </summary>
        Private X_angolo As Double
        Private Y_gamma As Double

        ''' <summary>
        ''' Corner values for the bilinear step: in V_abc the first digit picks the lower (0) or
        ''' upper (1) angle bound and the second digit picks the gamma bound, as the weights in
        ''' Interpolazione_Angolo_Gamma show.
        ''' </summary>
        Private V_000 As Double
        Private V_100 As Double
        Private V_010 As Double
        Private V_110 As Double

        ''' <summary>
        ''' Factor computed at each of the two bracketing latitudes, later combined by
        ''' Interpolazione_Latitudine.
        ''' </summary>
        Private V_Latitudine_Inf As Double
        Private V_Latitudine_Sup As Double


        ''' <summary>
        ''' One dictionary per month, indexes 0 to 11, keyed by KEY_Fhor; each entry stays Nothing
        ''' until the loader fills it.
        ''' </summary>
        Public dictionary_Fhor(11) As Dictionary(Of String, Double)
        ''' <summary>
        ''' Resolved once when the module initialises, from the program's archive folder.
        ''' </summary>
        Private file_Fhor As String = Path.Combine(Programma.Folder_Eseguibile_Archivi(), "Fhor.txt")
        ''' <summary>
        ''' Per-month Fov table keyed by KEY_Fov_Ffin; LeggiFile_CreaDictionary_Aggetti picks
        ''' Fov.txt by comparing the reference of this array.
        ''' </summary>
        Public dictionary_Fov(11) As Dictionary(Of String, Double)
        Private file_Fov As String = Path.Combine(Programma.Folder_Eseguibile_Archivi(), "Fov.txt")
        ''' <summary>
        ''' Per-month Ffin table with the same key format and file layout as the Fov one.
        ''' </summary>
        Public dictionary_Ffin(11) As Dictionary(Of String, Double)
        Private file_Ffin As String = Path.Combine(Programma.Folder_Eseguibile_Archivi(), "Ffin.txt")

        ''' <summary>
        ''' Joins the three enum values with "*"; the loader and the lookups both build keys through
        ''' this function, so they agree on the text form.
        ''' </summary>
        Private Function KEY_Fhor(ByVal Latitudine As E_FattoreOmbreggiatura_latitudine, ByVal Gamma As E_FattoreOmbreggiatura_gamma, ByVal Angolo As E_FattoreOmbreggiatura_Fhor_angolo) As String
            On Error Resume Next
            KEY_Fhor = Latitudine & "*" & Gamma & "*" & Angolo
        End Function
        ''' <summary>
        ''' Same key form for the Fov/Ffin tables, kept apart because its angle parameter has the
        ''' Fov/Ffin enum type.
        ''' </summary>
        Private Function KEY_Fov_Ffin(ByVal Latitudine As E_FattoreOmbreggiatura_latitudine, ByVal Gamma As E_FattoreOmbreggiatura_gamma, ByVal Angolo As E_FattoreOmbreggiatura_Fov_Ffin_angolo) As String
            On Error Resume Next
            KEY_Fov_Ffin = Latitudine & "*" & Gamma & "*" & Angolo
        End Function

        ''' <summary>
        ''' Loads all three tables and has to run before any Ombreggiamenti_ calculation, because
        ''' the lookups read the dictionaries directly. The loader is called once per Fov/Ffin
        ''' array, and the identity of that array decides which file is read. Months already filled
        ''' are skipped, so calling this again leaves loaded tables unchanged.
        ''' </summary>
        Public Sub CreaDictionary_FattoriOmbreggiatura()
            On Error Resume Next
            LeggiFile_CreaDictionary_Ostruzioni()
            LeggiFile_CreaDictionary_Aggetti(dictionary_Fov)
            LeggiFile_CreaDictionary_Aggetti(dictionary_Ffin)
        End Sub
        ''' <summary>
        ''' Receives only band limits from Calcola_Limiti_Latitudine, which are tabulated even
        ''' values; a value matching no case returns the enum's default, the first member _36.
        ''' </summary>
        Private Function Da_Latitudine_A_Enum(ByVal Latitudine As Integer) As E_FattoreOmbreggiatura_latitudine
            On Error Resume Next
            Select Case Latitudine
                Case 36
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._36
                Case 38
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._38
                Case 40
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._40
                Case 42
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._42
                Case 44
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._44
                Case 46
                    Da_Latitudine_A_Enum = E_FattoreOmbreggiatura_latitudine._46
            End Select
        End Function
        ''' <summary>
        ''' Picks the tabulated band holding the angle. Shared edges belong to the earlier case, so
        ''' 30 lands in 0–30 and 45 in 30–45, each at X_angolo = 1. Example: 50 falls in 45–60,
        ''' giving X_angolo = (50 − 45) / 15 ≈ 0.333. Angles above 60 never reach here. A negative
        ''' angle matches no case and leaves the previous limits in place.
        ''' </summary>
        Private Sub Calcola_Limiti_Angolo_Fov_Ffin(Angolo As Double)
            On Error Resume Next

            Select Case Angolo

                Case 0 To 30
                    LimiteAngolo_Fov_Ffin_Inf = 0
                    Enum_LimiteAngolo_Fov_Ffin_Inf = E_FattoreOmbreggiatura_Fov_Ffin_angolo._0
                    LimiteAngolo_Fov_Ffin_Sup = 30
                    Enum_LimiteAngolo_Fov_Ffin_Sup = E_FattoreOmbreggiatura_Fov_Ffin_angolo._30

                Case 30 To 45

                    LimiteAngolo_Fov_Ffin_Inf = 30
                    Enum_LimiteAngolo_Fov_Ffin_Inf = E_FattoreOmbreggiatura_Fov_Ffin_angolo._30
                    LimiteAngolo_Fov_Ffin_Sup = 45
                    Enum_LimiteAngolo_Fov_Ffin_Sup = E_FattoreOmbreggiatura_Fov_Ffin_angolo._45

                Case 45 To 60

                    LimiteAngolo_Fov_Ffin_Inf = 45
                    Enum_LimiteAngolo_Fov_Ffin_Inf = E_FattoreOmbreggiatura_Fov_Ffin_angolo._45
                    LimiteAngolo_Fov_Ffin_Sup = 60
                    Enum_LimiteAngolo_Fov_Ffin_Sup = E_FattoreOmbreggiatura_Fov_Ffin_angolo._60

            End Select
        End Sub
        ''' <summary>
        ''' True only strictly above 60, so exactly 60 still goes through the tabulated band 45–60
        ''' with X_angolo = 1.
        ''' </summary>
        Private Function Angolo_Fov_Ffin_Esterno_Range(ByVal Angolo As Double) As Boolean
            On Error Resume Next
            Angolo_Fov_Ffin_Esterno_Range = Angolo > 60
        End Function
        ''' <summary>
        ''' True only strictly above 40; exactly 40 uses the band 30–40 with X_angolo = 1.
        ''' </summary>
        Private Function Angolo_Fhor_Esterno_Range(ByVal Angolo As Double) As Boolean
            On Error Resume Next
            Angolo_Fhor_Esterno_Range = Angolo > 40
        End Function
        ''' <summary>
        ''' Ten-degree bands, with the earlier case winning on shared edges. Example: 25 gives the
        ''' band 20–30 and X_angolo = 0.5; 10 gives the band 0–10 and X_angolo = 1, which reproduces
        ''' the tabulated 10-degree value.
        ''' </summary>
        Private Sub Calcola_Limiti_Angolo_Fhor(Angolo As Double)
            On Error Resume Next

            Select Case Angolo

                Case 0 To 10
                    LimiteAngolo_Fhor_Inf = 0
                    Enum_LimiteAngolo_Fhor_Inf = E_FattoreOmbreggiatura_Fhor_angolo._0
                    LimiteAngolo_Fhor_Sup = 10
                    Enum_LimiteAngolo_Fhor_Sup = E_FattoreOmbreggiatura_Fhor_angolo._10

                Case 10 To 20

                    LimiteAngolo_Fhor_Inf = 10
                    Enum_LimiteAngolo_Fhor_Inf = E_FattoreOmbreggiatura_Fhor_angolo._10
                    LimiteAngolo_Fhor_Sup = 20
                    Enum_LimiteAngolo_Fhor_Sup = E_FattoreOmbreggiatura_Fhor_angolo._20

                Case 20 To 30

                    LimiteAngolo_Fhor_Inf = 20
                    Enum_LimiteAngolo_Fhor_Inf = E_FattoreOmbreggiatura_Fhor_angolo._20
                    LimiteAngolo_Fhor_Sup = 30
                    Enum_LimiteAngolo_Fhor_Sup = E_FattoreOmbreggiatura_Fhor_angolo._30

                Case 30 To 40

                    LimiteAngolo_Fhor_Inf = 30
                    Enum_LimiteAngolo_Fhor_Inf = E_FattoreOmbreggiatura_Fhor_angolo._30
                    LimiteAngolo_Fhor_Sup = 40
                    Enum_LimiteAngolo_Fhor_Sup = E_FattoreOmbreggiatura_Fhor_angolo._40

            End Select
        End Sub
        ''' <summary>
        ''' Callers pass |gamma|, so only 0–180 is expected. 90 lands in the 0–90 band with Y_gamma
        ''' = 1, reproducing the gamma-90 column; 135 lands in 90–180 with Y_gamma = 0.5.
        ''' </summary>
        Private Sub Calcola_Limiti_Gamma(Gamma As Double)
            On Error Resume Next

            Select Case Gamma

                Case 0 To 90
                    LimiteGamma_Inf = 0
                    Enum_LimiteGamma_Inf = E_FattoreOmbreggiatura_gamma._0
                    LimiteGamma_Sup = 90
                    Enum_LimiteGamma_Sup = E_FattoreOmbreggiatura_gamma._90

                Case 90 To 180

                    LimiteGamma_Inf = 90
                    Enum_LimiteGamma_Inf = E_FattoreOmbreggiatura_gamma._90
                    LimiteGamma_Sup = 180
                    Enum_LimiteGamma_Sup = E_FattoreOmbreggiatura_gamma._180

            End Select
        End Sub
        Private Sub Calcola_Limiti_Latitudine(Latitudine As Integer)
            On Error Resume Next

            ' Shared boundaries belong to two cases and the first match wins, so 38 falls in the
            ' 36-38 band. The interpolation then reaches the band's upper value exactly, giving
            ' the tabulated figure. Latitudes outside 36 to 46 use the nearest edge band.
            Select Case Latitudine

                Case Is <= 38
                    LimiteLatitudine_Inf = 36
                    LimiteLatitudine_Sup = 38

                Case 38 To 40

                    LimiteLatitudine_Inf = 38
                    LimiteLatitudine_Sup = 40

                Case 40 To 42

                    LimiteLatitudine_Inf = 40
                    LimiteLatitudine_Sup = 42

                Case 42 To 44

                    LimiteLatitudine_Inf = 42
                    LimiteLatitudine_Sup = 44

                ' 44 was already taken by the previous case, so this branch covers values above
                ' 44, including 46 at the top of the band.
                Case Is >= 44

                    LimiteLatitudine_Inf = 44
                    LimiteLatitudine_Sup = 46

            End Select
        End Sub

        ''' <summary>
        ''' Fhor for one month. Gamma is folded to 0–180 and the site latitude is bracketed. The
        ''' fixed-latitude interpolation then runs at both bracket latitudes, and the two results
        ''' are blended. nMese is a 0-based index into dictionary_Fhor.
        ''' </summary>
        Public Function Ombreggiamenti_Calcola_Fhor(ByVal nMese As Integer, ByVal LatitudineComune As Integer, ByVal Gamma As Double, ByVal Angolo As Double) As Double
            On Error Resume Next

            ' The tables hold gamma 0 to 180 only, so −135 and 135 give the same factor.
            Gamma = Math.Abs(Gamma)

            ' Must come before the two lookups, which read LimiteLatitudine_Inf/Sup;
            ' Interpolazione_Latitudine reads LimiteLatitudine_Inf again afterwards.
            Calcola_Limiti_Latitudine(LatitudineComune)


            ' Each call overwrites the gamma, angle and corner fields, so only its returned value
            ' survives, kept in V_Latitudine_Inf and V_Latitudine_Sup.
            V_Latitudine_Inf = Ombreggiamenti_Calcola_Fhor_LatitudineFissa(nMese, CInt(LimiteLatitudine_Inf), Gamma, Angolo)
            V_Latitudine_Sup = Ombreggiamenti_Calcola_Fhor_LatitudineFissa(nMese, CInt(LimiteLatitudine_Sup), Gamma, Angolo)


            Return Interpolazione_Latitudine(LatitudineComune)

        End Function
        ''' <summary>
        ''' Same procedure as Ombreggiamenti_Calcola_Fhor, with boolFov choosing the Fov table
        ''' (True) or the Ffin table (False); the two tables share key format and angle steps.
        ''' </summary>
        Public Function Ombreggiamenti_Calcola_Fov_Ffin(ByVal boolFov As Boolean, ByVal nMese As Integer, ByVal LatitudineComune As Integer, ByVal Gamma As Double, ByVal Angolo As Double) As Double
            On Error Resume Next

            Gamma = Math.Abs(Gamma)

            Calcola_Limiti_Latitudine(LatitudineComune)


            V_Latitudine_Inf = Ombreggiamenti_Calcola_Fov_Ffin_LatitudineFissa(boolFov, nMese, CInt(LimiteLatitudine_Inf), Gamma, Angolo)
            V_Latitudine_Sup = Ombreggiamenti_Calcola_Fov_Ffin_LatitudineFissa(boolFov, nMese, CInt(LimiteLatitudine_Sup), Gamma, Angolo)


            Return Interpolazione_Latitudine(LatitudineComune)

        End Function

        ''' <summary>
        ''' Bilinear value at one tabulated latitude. The gamma bounds are set first because both
        ''' branches need them. Each branch then fills X_angolo, Y_gamma and the four corners, and
        ''' Interpolazione_Angolo_Gamma combines them.
        ''' </summary>
        Private Function Ombreggiamenti_Calcola_Fhor_LatitudineFissa(ByVal nMese As Integer, Latitudine As Integer, Gamma As Double, Angolo As Double) As Double
            On Error Resume Next

            ' Latitudine is already one of 36, 38, …, 46 here, because it comes from the bracket
            ' limits.
            Dim Enum_Latitudine As E_FattoreOmbreggiatura_latitudine = Da_Latitudine_A_Enum(Latitudine)

            Calcola_Limiti_Gamma(Gamma)

            ' There is no tabulated row beyond 40, so the 30 and 40 rows are extended linearly at
            ' each gamma bound. Example: 0.8 at 30 and 0.6 at 40 give 0.6 + (−0.2 / 10) × (50 −
            ' 40) = 0.4 for an angle of 50.
            If Angolo_Fhor_Esterno_Range(Angolo) = True Then

                'RANGE 30, 40

                '30° GAMMA MINIMO
                Dim val_angolo30_inf As Double = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Inf, E_FattoreOmbreggiatura_Fhor_angolo._30))
                '40° GAMMA MINIMO
                Dim val_angolo40_inf As Double = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Inf, E_FattoreOmbreggiatura_Fhor_angolo._40))
                'ANGOLO RICHIESTO GAMMA MINIMO
                Dim val_angoloEsterno_inf As Double = val_angolo40_inf + ((val_angolo40_inf - val_angolo30_inf) / (40 - 30) * (Angolo - 40))

                '-----------------------------------------------------------------------------------------------------
                '30° GAMMA MASSIMO
                Dim val_angolo30_sup As Double = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Sup, E_FattoreOmbreggiatura_Fhor_angolo._30))
                '40° GAMMA MASSIMO
                Dim val_angolo40_sup As Double = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Sup, E_FattoreOmbreggiatura_Fhor_angolo._40))
                'ANGOLO RICHIESTO GAMMA MASSIMO
                Dim val_angoloEsterno_sup As Double = val_angolo40_sup + ((val_angolo40_sup - val_angolo30_sup) / (40 - 30) * (Angolo - 40))

                '-----------------------------------------------------------------------------------------------------

                LimiteAngolo_Fhor_Inf = 40
                Enum_LimiteAngolo_Fhor_Inf = E_FattoreOmbreggiatura_Fhor_angolo._40
                LimiteAngolo_Fhor_Sup = Angolo


                ' With the lower bound at 40 and the upper at Angolo, X_angolo is exactly 1. The
                ' corners at 40 (V_000, V_010) therefore get zero weight, and the result is the
                ' extrapolated pair blended across gamma.
                X_angolo = (Angolo - LimiteAngolo_Fhor_Inf) / (LimiteAngolo_Fhor_Sup - LimiteAngolo_Fhor_Inf)
                Y_gamma = (Gamma - LimiteGamma_Inf) / (LimiteGamma_Sup - LimiteGamma_Inf)

                V_000 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fhor_Inf))
                V_100 = val_angoloEsterno_inf
                V_010 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fhor_Inf))
                V_110 = val_angoloEsterno_sup

            Else

                ' Inside 0–40, all four corners come straight from the table for the selected
                ' angle and gamma bands.
                Calcola_Limiti_Angolo_Fhor(Angolo)

                X_angolo = (Angolo - LimiteAngolo_Fhor_Inf) / (LimiteAngolo_Fhor_Sup - LimiteAngolo_Fhor_Inf)
                Y_gamma = (Gamma - LimiteGamma_Inf) / (LimiteGamma_Sup - LimiteGamma_Inf)

                V_000 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fhor_Inf))
                V_100 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fhor_Sup))
                V_010 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fhor_Inf))
                V_110 = dictionary_Fhor(nMese)(KEY_Fhor(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fhor_Sup))
            End If

            Return Interpolazione_Angolo_Gamma()

        End Function
        ''' <summary>
        ''' Same as the Fhor version, applied to the Fov or Ffin table of month nMese, with bands
        ''' 0–30, 30–45 and 45–60 and extrapolation past 60.
        ''' </summary>
        Private Function Ombreggiamenti_Calcola_Fov_Ffin_LatitudineFissa(ByVal boolFov As Boolean, ByVal nMese As Integer, Latitudine As Integer, Gamma As Double, Angolo As Double) As Double
            On Error Resume Next

            Dim Enum_Latitudine As E_FattoreOmbreggiatura_latitudine = Da_Latitudine_A_Enum(Latitudine)

            Calcola_Limiti_Gamma(Gamma)

            Dim dictionary As Dictionary(Of String, Double)

            ' Selects the month's table once, so every lookup below uses the same dictionary.
            If boolFov = True Then
                dictionary = dictionary_Fov(nMese)
            Else
                dictionary = dictionary_Ffin(nMese)
            End If

            ' Past 60, the 45 and 60 rows are extended linearly at each gamma bound. Example: 0.7
            ' at 45 and 0.55 at 60 give 0.55 + (−0.15 / 15) × (75 − 60) = 0.4 for an angle of 75.
            If Angolo_Fov_Ffin_Esterno_Range(Angolo) = True Then

                'RANGE 45, 60

                '45° GAMMA MINIMO
                Dim val_angolo45_inf As Double = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Inf, E_FattoreOmbreggiatura_Fov_Ffin_angolo._45))
                '60° GAMMA MINIMO
                Dim val_angolo60_inf As Double = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Inf, E_FattoreOmbreggiatura_Fov_Ffin_angolo._60))
                'ANGOLO RICHIESTO GAMMA MINIMO
                Dim val_angoloEsterno_inf As Double = val_angolo60_inf + ((val_angolo60_inf - val_angolo45_inf) / (60 - 45) * (Angolo - 60))
                '-----------------------------------------------------------------------------------------------------
                '45° GAMMA MASSIMO
                Dim val_angolo45_sup As Double = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Sup, E_FattoreOmbreggiatura_Fov_Ffin_angolo._45))
                '60° GAMMA MASSIMO
                Dim val_angolo60_sup As Double = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Sup, E_FattoreOmbreggiatura_Fov_Ffin_angolo._60))
                'ANGOLO RICHIESTO GAMMA MASSIMO
                Dim val_angoloEsterno_sup As Double = val_angolo60_sup + ((val_angolo60_sup - val_angolo45_sup) / (60 - 45) * (Angolo - 60))
                '-----------------------------------------------------------------------------------------------------

                LimiteAngolo_Fov_Ffin_Inf = 60
                Enum_LimiteAngolo_Fov_Ffin_Inf = E_FattoreOmbreggiatura_Fov_Ffin_angolo._60
                LimiteAngolo_Fov_Ffin_Sup = Angolo


                ' As on the Fhor path, X_angolo becomes exactly 1, so only the extrapolated values
                ' V_100 and V_110 carry weight, blended by Y_gamma.
                X_angolo = (Angolo - LimiteAngolo_Fov_Ffin_Inf) / (LimiteAngolo_Fov_Ffin_Sup - LimiteAngolo_Fov_Ffin_Inf)
                Y_gamma = (Gamma - LimiteGamma_Inf) / (LimiteGamma_Sup - LimiteGamma_Inf)

                V_000 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fov_Ffin_Inf))
                V_100 = val_angoloEsterno_inf
                V_010 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fov_Ffin_Inf))
                V_110 = val_angoloEsterno_sup
            Else

                ' Angles from 0 to 60 read all four corners from the table.
                Calcola_Limiti_Angolo_Fov_Ffin(Angolo)

                X_angolo = (Angolo - LimiteAngolo_Fov_Ffin_Inf) / (LimiteAngolo_Fov_Ffin_Sup - LimiteAngolo_Fov_Ffin_Inf)
                Y_gamma = (Gamma - LimiteGamma_Inf) / (LimiteGamma_Sup - LimiteGamma_Inf)

                V_000 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fov_Ffin_Inf))
                V_100 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Inf, Enum_LimiteAngolo_Fov_Ffin_Sup))
                V_010 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fov_Ffin_Inf))
                V_110 = dictionary(KEY_Fov_Ffin(Enum_Latitudine, Enum_LimiteGamma_Sup, Enum_LimiteAngolo_Fov_Ffin_Sup))
            End If

            Return Interpolazione_Angolo_Gamma()

        End Function
        ''' <summary>
        ''' Bilinear blend of the four corners. Example: corners 0.9 (V_000), 0.7 (V_100), 0.8
        ''' (V_010) and 0.6 (V_110) with X = Y = 0.5 give 0.225 + 0.175 + 0.2 + 0.15 = 0.75. At X =
        ''' 0 and Y = 0 it returns V_000 exactly.
        ''' </summary>
        Private Function Interpolazione_Angolo_Gamma() As Double
            On Error Resume Next

            Return V_000 * (1 - X_angolo) * (1 - Y_gamma) + V_100 * X_angolo * (1 - Y_gamma) + V_010 * (1 - X_angolo) * Y_gamma + V_110 * X_angolo * Y_gamma
        End Function
        ''' <summary>
        ''' Linear blend across the latitude band, dividing by 2 because tabulated latitudes are 2
        ''' degrees apart. Example: latitude 41 in band 40–42, with 0.7 at 40 and 0.5 at 42, gives
        ''' 0.7 + (−0.2 / 2) × 1 = 0.6. A latitude outside its band, such as 48 in band 44–46, is
        ''' extrapolated along the same line.
        ''' </summary>
        Private Function Interpolazione_Latitudine(ByVal LatitudineComune As Integer) As Double
            On Error Resume Next

            Dim ris As Double = V_Latitudine_Inf + ((V_Latitudine_Sup - V_Latitudine_Inf) / 2 * (LatitudineComune - LimiteLatitudine_Inf))

            ' Extrapolation past the last tabulated angle or latitude can go below zero. The
            ' factor is floored at 0 here, once, after the latitude blend, not at each step.
            If ris < 0 Then
                ris = 0
            End If

            Return ris

        End Function
        ''' <summary>
        ''' Reads Fhor.txt as 12 consecutive month blocks. Each block has five lines for the angles
        ''' 0, 10, 20, 30 and 40, each holding 18 space-separated values, followed by one separator
        ''' line that is read and discarded.
        ''' </summary>
        Private Sub LeggiFile_CreaDictionary_Ostruzioni()
            On Error Resume Next
            Dim Enum_Latitudine As E_FattoreOmbreggiatura_latitudine
            Dim Enum_Gamma As E_FattoreOmbreggiatura_gamma
            Dim Enum_Angolo As E_FattoreOmbreggiatura_Fhor_angolo
            Dim valore As Double
            Dim testo As String
            'OSTRUZIONI
            '###########################################################################################################
            Dim testoFile As StreamReader = New StreamReader(file_Fhor)

            If testoFile Is Nothing Then
                Exit Sub
            End If

            ' Months whose dictionary already exists are not read again.
            For Mese = 0 To 11
                If dictionary_Fhor(Mese) Is Nothing Then
                    dictionary_Fhor(Mese) = New Dictionary(Of String, Double)

                    Dim strArr() As String
                    ' Row i gives the angle, so the order of rows in the file has to follow this
                    ' mapping.
                    For i = 0 To 4
                        Select Case i
                            Case 0
                                Enum_Angolo = E_FattoreOmbreggiatura_Fhor_angolo._0
                            Case 1
                                Enum_Angolo = E_FattoreOmbreggiatura_Fhor_angolo._10
                            Case 2
                                Enum_Angolo = E_FattoreOmbreggiatura_Fhor_angolo._20
                            Case 3
                                Enum_Angolo = E_FattoreOmbreggiatura_Fhor_angolo._30
                            Case 4
                                Enum_Angolo = E_FattoreOmbreggiatura_Fhor_angolo._40
                        End Select

                        testo = testoFile.ReadLine()
                        strArr = Split(testo, " ")

                        ' Columns come in groups of three per latitude, 36 first, and inside each
                        ' group gamma 0, 90, 180; for example j = 7 is latitude 40, gamma 90.
                        For j = 0 To 17
                            Select Case j
                                Case 0 To 2
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._36
                                Case 3 To 5
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._38
                                Case 6 To 8
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._40
                                Case 9 To 11
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._42
                                Case 12 To 14
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._44
                                Case 15 To 17
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._46
                            End Select

                            Select Case (j Mod 3)
                                Case 0
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._0
                                Case 1
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._90
                                Case 2
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._180
                            End Select

                            ' Val reads a dot as the decimal separator whatever the culture, so a
                            ' decimal comma in the file is turned into a dot first: "0,85" becomes
                            ' 0.85.
                            valore = Val(Replace(strArr(j), ",", "."))
                            dictionary_Fhor(Mese).Add(KEY_Fhor(Enum_Latitudine, Enum_Gamma, Enum_Angolo), valore)
                        Next j
                    Next i

                    'Riga vuota
                    testoFile.ReadLine()
                End If
            Next Mese

            testoFile.Close()
            ''###########################################################################################################

        End Sub
        ''' <summary>
        ''' Fills the Fov or Ffin array using the same block layout as the Fhor file, but with four
        ''' rows per month for the angles 0, 30, 45 and 60.
        ''' </summary>
        Private Sub LeggiFile_CreaDictionary_Aggetti(ByRef dictionary() As Dictionary(Of String, Double))
            On Error Resume Next
            Dim Enum_Latitudine As E_FattoreOmbreggiatura_latitudine
            Dim Enum_Gamma As E_FattoreOmbreggiatura_gamma
            Dim Enum_Angolo As E_FattoreOmbreggiatura_Fov_Ffin_angolo
            Dim valore As Double
            Dim testo As String

            Dim nomeFile As String = ""
            ' The file is chosen by reference identity of the array passed in, so only the two
            ' module arrays select a file.
            If dictionary Is dictionary_Fov Then
                nomeFile = file_Fov
            ElseIf dictionary Is dictionary_Ffin Then
                nomeFile = file_Ffin
            End If

            Dim testoFile As StreamReader = New StreamReader(nomeFile)

            If testoFile Is Nothing Then
                Exit Sub
            End If

            For Mese = 0 To 11
                If dictionary(Mese) Is Nothing Then
                    dictionary(Mese) = New Dictionary(Of String, Double)

                    Dim strArr() As String
                    ' Four angle rows per month, followed by the separator line.
                    For i = 0 To 3
                        Select Case i
                            Case 0
                                Enum_Angolo = E_FattoreOmbreggiatura_Fov_Ffin_angolo._0
                            Case 1
                                Enum_Angolo = E_FattoreOmbreggiatura_Fov_Ffin_angolo._30
                            Case 2
                                Enum_Angolo = E_FattoreOmbreggiatura_Fov_Ffin_angolo._45
                            Case 3
                                Enum_Angolo = E_FattoreOmbreggiatura_Fov_Ffin_angolo._60
                        End Select

                        testo = testoFile.ReadLine()
                        strArr = Split(testo, " ")

                        For j = 0 To 17
                            Select Case j
                                Case 0 To 2
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._36
                                Case 3 To 5
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._38
                                Case 6 To 8
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._40
                                Case 9 To 11
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._42
                                Case 12 To 14
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._44
                                Case 15 To 17
                                    Enum_Latitudine = E_FattoreOmbreggiatura_latitudine._46
                            End Select

                            Select Case (j Mod 3)
                                Case 0
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._0
                                Case 1
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._90
                                Case 2
                                    Enum_Gamma = E_FattoreOmbreggiatura_gamma._180
                            End Select

                            valore = Val(Replace(strArr(j), ",", "."))
                            dictionary(Mese).Add(KEY_Fov_Ffin(Enum_Latitudine, Enum_Gamma, Enum_Angolo), valore)
                        Next j
                    Next i

                    'Riga vuota
                    testoFile.ReadLine()
                End If
            Next Mese

            testoFile.Close()
            ''###########################################################################################################

        End Sub
        ''' <summary>
        ''' For each month of a dispersion element, resets every factor to 1 and evaluates
        ''' obstructions, overhangs and fins when beta is in range. It then combines them into Fshob
        ''' on disp.OutINV and returns a readable per-month report as text.
        ''' </summary>
        Public Function INVOLUCRO_Ombreggiamenti_Calcola_Fshob(ByVal latitudineG As String, ByRef disp As clDispersione_11300) As String
            On Error Resume Next
            Dim str As New StringBuilder
            ' Ricavo la latitudine dalla maschera diInputOutput
            Dim LatitudineComune As Integer = 45 ' default 45 gradi
            ' A missing or non-numeric latitude falls back to 45, which lies in the 44–46 band.
            If Not String.IsNullOrEmpty(latitudineG) AndAlso IsNumeric(latitudineG) Then
                LatitudineComune = CInt(latitudineG)
            End If

            Dim max_angolo As Double = 0
            Dim index As Integer
            ' The month index 0 to 11 serves both the OutINV arrays and the dictionary index used
            ' by the lookups.
            For mese As Int16 = 0 To 11
                ' 1 means no reduction; a factor keeps this value when its obstacles are absent or
                ' when beta is out of range.
                disp.OutINV.Fhor(mese) = 1
                disp.OutINV.Fov(mese) = 1
                disp.OutINV.Ffin_SX(mese) = 1
                disp.OutINV.Ffin_DX(mese) = 1
                disp.OutINV.Ffin(mese) = 1
                disp.OutINV.Fshob(mese) = 1
                str.AppendLine("#########################################################")
                str.Append("Mese: ")
                ' MonthName counts months from 1, while the loop index starts at 0, hence mese +
                ' 1.
                str.AppendLine(MonthName(mese + 1, False).ToUpper())

                ' Obstacles count only with beta in [45, 90] or [−90, −45]; otherwise every factor
                ' of the month stays 1 and only a note is written.
                If (disp.beta >= 45 And disp.beta <= 90) Or (disp.beta >= -90 And disp.beta <= -45) Then

                    'FHOR
                    str.Append("Ostruzioni esterne o alberi: ")
                    ' Trees are handled together with external obstructions, and both feed Fhor.
                    If (disp.collApporti.CiSono_OstruzioniEsterne OrElse disp.collApporti.CiSono_Alberi) AndAlso
                        disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                        max_angolo = 0
                        index = 1

                        str.AppendLine("Presenti")
                        For i As Integer = 0 To disp.collApporti.Count - 1
                            If disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA OrElse disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.ALBERO Then
                                ' Presence is decided per month, so an obstacle can count in some
                                ' months and not in others.
                                Dim boolPresente As Boolean = clDispersione_11300.ostacoloPresente(mese, disp.collApporti(i))
                                str.AppendLine(index & " - Nome: " & disp.collApporti(i).descrizione & " Angolo: " & disp.collApporti(i).Angolo & " Presente:" & IIf(boolPresente, "SI", "NO"))
                                index += 1
                                ' Only the largest angle among the obstacles present this month
                                ' enters the table lookup.
                                If boolPresente AndAlso disp.collApporti(i).Angolo > max_angolo Then
                                    max_angolo = disp.collApporti(i).Angolo
                                End If
                            End If
                        Next

                        str.AppendLine("Angolo massimo selezionato: " & max_angolo)
                        ' If none is present this month, max_angolo stays 0 and Fhor is still
                        ' looked up at the 0-degree row, rather than left at 1.
                        disp.OutINV.Fhor(mese) = Ombreggiamenti_Calcola_Fhor(mese, CInt(LatitudineComune), disp.gamma, max_angolo)
                    Else
                        str.AppendLine("Assenti")
                    End If
                    str.AppendLine("---------------------------------------------------------")

                    'FOV
                    str.Append("Aggetti orizzontali: ")
                    ' Overhangs have no per-month presence test, so the largest angle is used in
                    ' every month.
                    If disp.collApporti.CiSono_AggettiOrizzontali AndAlso disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                        max_angolo = 0
                        index = 1
                        str.AppendLine("Presenti")
                        For i As Integer = 0 To disp.collApporti.Count - 1
                            If disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE Then
                                str.AppendLine(index & " - Nome: " & disp.collApporti(i).descrizione & " Angolo: " & disp.collApporti(i).Angolo)
                                index += 1
                                If disp.collApporti(i).Angolo > max_angolo Then
                                    max_angolo = disp.collApporti(i).Angolo
                                End If
                            End If
                        Next
                        str.AppendLine("Angolo massimo selezionato: " & max_angolo)
                        disp.OutINV.Fov(mese) = Ombreggiamenti_Calcola_Fov_Ffin(True, mese, CInt(LatitudineComune), disp.gamma, max_angolo)
                    Else
                        str.AppendLine("Assenti")
                    End If
                    str.AppendLine("---------------------------------------------------------")

                    'FFIN
                    'AV SINISTRI
                    str.Append("Aggetti verticali sinistri: ")
                    If disp.collApporti.CiSono_AggettiVerticali_Sinistri AndAlso disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                        max_angolo = 0
                        index = 1
                        str.AppendLine("Presenti")
                        For i As Integer = 0 To disp.collApporti.Count - 1
                            If disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO Then
                                str.AppendLine(index & " - Nome: " & disp.collApporti(i).descrizione & " Angolo: " & disp.collApporti(i).Angolo)
                                index += 1
                                If disp.collApporti(i).Angolo > max_angolo Then
                                    max_angolo = disp.collApporti(i).Angolo
                                End If
                            End If
                        Next
                        str.AppendLine("Angolo massimo selezionato: " & max_angolo)
                        ' Left fins use the Ffin table (boolFov False) and store their own factor
                        ' before the combined Ffin is chosen below.
                        disp.OutINV.Ffin_SX(mese) = Ombreggiamenti_Calcola_Fov_Ffin(False, mese, CInt(LatitudineComune), disp.gamma, max_angolo)
                    Else
                        str.AppendLine("Assenti")
                    End If
                    str.AppendLine("---------------------------------------------------------")

                    ' AF DESTRI
                    str.Append("Aggetti verticali destri: ")
                    If disp.collApporti.CiSono_AggettiVerticali_Destri AndAlso disp.collApporti IsNot Nothing AndAlso disp.collApporti.Count > 0 Then
                        max_angolo = 0
                        index = 1
                        str.AppendLine("Presenti")
                        For i As Integer = 0 To disp.collApporti.Count - 1
                            If disp.collApporti(i).tipoApporto = clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO Then
                                str.AppendLine(index & " - Nome: " & disp.collApporti(i).descrizione & " Angolo: " & disp.collApporti(i).Angolo)
                                index += 1
                                If disp.collApporti(i).Angolo > max_angolo Then
                                    max_angolo = disp.collApporti(i).Angolo
                                End If
                            End If
                        Next
                        str.AppendLine("Angolo massimo selezionato: " & max_angolo)
                        disp.OutINV.Ffin_DX(mese) = Ombreggiamenti_Calcola_Fov_Ffin(False, mese, CInt(LatitudineComune), disp.gamma, max_angolo)
                    Else
                        str.AppendLine("Assenti")
                    End If

                    ' With fins on one side only, that side's factor is used. With both sides,
                    ' gamma picks one side when it is at least 15 away from 0: −15 or less picks
                    ' right, 15 or more picks left. In between, both reductions add up, so 0.9 and
                    ' 0.8 give 0.9 + 0.8 − 1 = 0.7. Here gamma keeps its sign, unlike in the table
                    ' lookups.
                    If disp.collApporti.CiSono_AggettiVerticali_Sinistri = False And disp.collApporti.CiSono_AggettiVerticali_Destri = False Then
                        'non fare niente
                    ElseIf disp.collApporti.CiSono_AggettiVerticali_Sinistri And disp.collApporti.CiSono_AggettiVerticali_Destri = False Then
                        disp.OutINV.Ffin(mese) = disp.OutINV.Ffin_SX(mese)
                    ElseIf disp.collApporti.CiSono_AggettiVerticali_Sinistri = False And disp.collApporti.CiSono_AggettiVerticali_Destri Then
                        disp.OutINV.Ffin(mese) = disp.OutINV.Ffin_DX(mese)
                    Else
                        If disp.gamma <= (-15) Then
                            disp.OutINV.Ffin(mese) = disp.OutINV.Ffin_DX(mese)
                        ElseIf disp.gamma >= 15 Then
                            disp.OutINV.Ffin(mese) = disp.OutINV.Ffin_SX(mese)
                        Else
                            disp.OutINV.Ffin(mese) = disp.OutINV.Ffin_SX(mese) + disp.OutINV.Ffin_DX(mese) - 1
                        End If
                    End If


                    ' Example: Fhor 0.9, Fov 0.8 and Ffin 0.7 give 0.9 × 0.7 = 0.63.
                    disp.OutINV.Fshob(mese) = disp.OutINV.Fhor(mese) * Math.Min(disp.OutINV.Fov(mese), disp.OutINV.Ffin(mese))
                Else
                    str.AppendLine("Beta (" & disp.beta & ") non ricade in uno degli intervalli (45;90) (-90;-45), ostacoli non valutati")
                End If

                str.AppendLine("-----DATI CALCOLATI--------------------------------------")
                str.Append("Fhor: ")
                ' Three decimals with thousands grouping, using the current culture's separators.
                str.AppendLine(Format(disp.OutINV.Fhor(mese), "#,##0.000"))
                str.Append("Fov: ")
                str.AppendLine(Format(disp.OutINV.Fov(mese), "#,##0.000"))
                str.Append("Ffin_SX: ")
                str.AppendLine(Format(disp.OutINV.Ffin_SX(mese), "#,##0.000"))
                str.Append("Ffin_DX: ")
                str.AppendLine(Format(disp.OutINV.Ffin_DX(mese), "#,##0.000"))

                str.Append("Ffin: ")
                str.AppendLine(Format(disp.OutINV.Ffin(mese), "#,##0.000"))
                str.Append("F sh,ob: ")
                str.AppendLine(Format(disp.OutINV.Fshob(mese), "#,##0.000"))
                str.AppendLine("#########################################################")
                str.AppendLine(String.Empty)
            Next
            ' The report covers all 12 months, each closed by a separator line and an empty line.
            Return str.ToString()
        End Function
        ''' <summary>
        ''' Same factor chain for an illumination contribution, writing to contributo.OUT and
        ''' producing no report. Each obstacle type uses the angle of the single apporto whose ID is
        ''' stored in contributo.OUT as the worst one, with no per-month presence test.
        ''' </summary>
        Public Sub Ombreggiamenti_Calcola_Fshob(ByVal latitudineG As String, ByVal contributo As cl_ContributoIlluminazione)
            On Error Resume Next
            ' Ricavo la latitudine dalla maschera diInputOutput
            Dim LatitudineComune As Integer = 45 ' default 45 gradi
            If Not String.IsNullOrEmpty(latitudineG) AndAlso IsNumeric(latitudineG) Then
                LatitudineComune = CInt(latitudineG)
            End If


            ' All months are reset before the beta test, so a beta out of range leaves every
            ' factor at 1.
            For Mese As Int16 = 0 To 11
                contributo.OUT.Fhor(Mese) = 1
                contributo.OUT.Fov(Mese) = 1
                contributo.OUT.Ffin_SX(Mese) = 1
                contributo.OUT.Ffin_DX(Mese) = 1
                contributo.OUT.Ffin(Mese) = 1
                contributo.OUT.Fshob(Mese) = 1
            Next
            ' Beta is tested once for all months, outside the month loop.
            If (contributo.beta >= 45 And contributo.beta <= 90) Or (contributo.beta >= -90 And contributo.beta <= -45) Then
                For Mese As Int16 = 0 To 11
                    'fhor
                    If contributo.collApporti.CiSono_OstruzioniEsterne = True Then
                        ' Only CiSono_OstruzioniEsterne triggers Fhor here. The angle comes from
                        ' FindByID on the stored worst ID, so between iterations only the month
                        ' index changes.
                        contributo.OUT.Fhor(Mese) = Ombreggiamenti_Calcola_Fhor(Mese, CInt(LatitudineComune), contributo.gamma, contributo.collApporti.FindByID(contributo.OUT.OstruzioneEsternaPeggiore_ID).Angolo)
                    End If
                    'fov
                    If contributo.collApporti.CiSono_AggettiOrizzontali = True Then
                        contributo.OUT.Fov(Mese) = Ombreggiamenti_Calcola_Fov_Ffin(True, Mese, CInt(LatitudineComune), contributo.gamma, contributo.collApporti.FindByID(contributo.OUT.AggettoHPeggiore_ID).Angolo)
                    End If

                    'ffin
                    If contributo.collApporti.CiSono_AggettiVerticali_Sinistri = True Then
                        contributo.OUT.Ffin_SX(Mese) = Ombreggiamenti_Calcola_Fov_Ffin(False, Mese, CInt(LatitudineComune), contributo.gamma, contributo.collApporti.FindByID(contributo.OUT.AggettoV_SX_Peggiore_ID).Angolo)
                    End If
                    If contributo.collApporti.CiSono_AggettiVerticali_Destri = True Then
                        contributo.OUT.Ffin_DX(Mese) = Ombreggiamenti_Calcola_Fov_Ffin(False, Mese, CInt(LatitudineComune), contributo.gamma, contributo.collApporti.FindByID(contributo.OUT.AggettoV_DX_Peggiore_ID).Angolo)
                    End If
                    ' Same left/right/both rule as in INVOLUCRO_Ombreggiamenti_Calcola_Fshob,
                    ' including the ±15 gamma thresholds.
                    If contributo.collApporti.CiSono_AggettiVerticali_Sinistri = False And contributo.collApporti.CiSono_AggettiVerticali_Destri = False Then
                    ElseIf contributo.collApporti.CiSono_AggettiVerticali_Sinistri And contributo.collApporti.CiSono_AggettiVerticali_Destri = False Then
                        contributo.OUT.Ffin(Mese) = contributo.OUT.Ffin_SX(Mese)
                    ElseIf contributo.collApporti.CiSono_AggettiVerticali_Sinistri = False And contributo.collApporti.CiSono_AggettiVerticali_Destri Then
                        contributo.OUT.Ffin(Mese) = contributo.OUT.Ffin_DX(Mese)
                    Else
                        If contributo.gamma <= -15 Then
                            contributo.OUT.Ffin(Mese) = contributo.OUT.Ffin_DX(Mese)
                        ElseIf contributo.gamma >= 15 Then
                            contributo.OUT.Ffin(Mese) = contributo.OUT.Ffin_SX(Mese)
                        Else
                            contributo.OUT.Ffin(Mese) = contributo.OUT.Ffin_SX(Mese) + contributo.OUT.Ffin_DX(Mese) - 1
                        End If
                    End If

                    ' Fshob = Fhor × min(Fov, Ffin), as in the routine above.
                    contributo.OUT.Fshob(Mese) = contributo.OUT.Fhor(Mese) * Math.Min(contributo.OUT.Fov(Mese), contributo.OUT.Ffin(Mese))
                Next
            End If
        End Sub
    End Module
End Namespace
