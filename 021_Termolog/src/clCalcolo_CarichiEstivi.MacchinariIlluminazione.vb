' Computes summer internal heat gains for rooms. The latent and sensible heat given off by people
' comes from per-activity tables keyed on the room's design temperature, interpolated in straight
' lines between 21, 24, 26, 27 and 28 degrees. Machinery and lighting get hourly sensible gains.
' The two loads procedures visit every room of every zone in ZoneRiscaldate_conRAFF, pick the
' room's output object for the current Con_Accumulo mode and fill its per-hour arrays from
' CarichiEstivi_hStart to CarichiEstivi_hEnd. When AbilitaTXT is set, each procedure opens the
' shared writer swrScrivi on its own trace file and closes it at its end, so one must finish
' before the other starts.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma

Partial Public Class clCalcolo_CarichiEstivi


#Region "FUNZIONE CaloreEmessoPersone_Latente"

    ''' <summary>
    ''' Restituisce il calore 
    ''' emesso da persone
    ''' </summary>
    Private Function function_CaloreEmessoPersone_Latente(locale As clLocale_11300) As Double
        ' Any runtime error is skipped and execution goes on with the next statement, so a failure
        ' never raises here; the locals keep their default of zero unless a branch assigns them.
        On Error Resume Next

        ' TBase_A/PotenzaBase_A and TBase_B/PotenzaBase_B are the two table points that bracket
        ' the room temperature; they stay zero when no activity and temperature branch assigns
        ' them.
        Dim TBase_A As Double
        Dim PotenzaBase_A As Double
        Dim TBase_B As Double
        Dim PotenzaBase_B As Double
        Dim deltaX As Double
        Dim deltaY As Double
        Dim PotenzaCorr As Double


        ' This single temperature selects the table interval for every activity below.
        Dim TAmb As Double = locale.TProgetto_C


        ' One branch per activity type, each a table of latent heat at 21, 24, 26, 27 and 28
        ' degrees; a branch either returns an end value at once or loads the bracketing points for
        ' the interpolation after the outer Select.
        Select Case locale.cmbTipoAttivita

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_lavoro_leggero

                ' Case ranges share their ends (24 is in both 21 To 24 and 24 To 26), but the
                ' first matching Case wins, and each interval's upper value equals the next one's
                ' lower value, so the result is continuous across the boundaries.
                Select Case TAmb

                    ' Below 21 the first table value is returned as is, with no extrapolation;
                    ' e.g. at 20 degrees this returns 30 and skips the interpolation.
                    Case Is < 21
                        Return 30

                    ' Example: at 22.5 degrees deltaX = 3, deltaY = 5, result = 5 * 1.5 / 3 + 30 =
                    ' 32.5; at exactly 21 the result is 30, matching the value returned below 21.
                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 30
                        TBase_B = 24
                        PotenzaBase_B = 35

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 35
                        TBase_B = 26
                        PotenzaBase_B = 40

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 40
                        TBase_B = 27
                        PotenzaBase_B = 45

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 45
                        TBase_B = 28
                        PotenzaBase_B = 50

                    ' Above 28 the last value is returned; at exactly 28 the 27 To 28 interval
                    ' gives the same 50.
                    Case Is > 28
                        Return 50

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento

                Select Case TAmb

                    Case Is < 21
                        Return 35

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 35
                        TBase_B = 24
                        PotenzaBase_B = 45

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 45
                        TBase_B = 26
                        PotenzaBase_B = 55

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 55
                        TBase_B = 27
                        PotenzaBase_B = 60

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 60
                        TBase_B = 28
                        PotenzaBase_B = 65

                    Case Is > 28
                        Return 65

                End Select

            ' Example: at 25 degrees the 24 To 26 interval gives 35 * 1 / 2 + 60 = 77.5.
            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_mangiando

                Select Case TAmb

                    Case Is < 21
                        Return 45

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 45
                        TBase_B = 24
                        PotenzaBase_B = 60

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 60
                        TBase_B = 26
                        PotenzaBase_B = 95

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 95
                        TBase_B = 27
                        PotenzaBase_B = 100

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 100
                        TBase_B = 28
                        PotenzaBase_B = 105

                    Case Is > 28
                        Return 105

                End Select

            ' Example: at 26.5 degrees the 26 To 27 interval gives 5 * 0.5 / 1 + 75 = 77.5.
            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_lavoro_molto_leggero

                Select Case TAmb

                    Case Is < 21
                        Return 65

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 65
                        TBase_B = 24
                        PotenzaBase_B = 70

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 70
                        TBase_B = 26
                        PotenzaBase_B = 75

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 75
                        TBase_B = 27
                        PotenzaBase_B = 80

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 80
                        TBase_B = 28
                        PotenzaBase_B = 85

                    Case Is > 28
                        Return 85

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_riposo

                Select Case TAmb

                    Case Is < 21
                        Return 70

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 70
                        TBase_B = 24
                        PotenzaBase_B = 80

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 80
                        TBase_B = 26
                        PotenzaBase_B = 95

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 95
                        TBase_B = 27
                        PotenzaBase_B = 102

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 102
                        TBase_B = 28
                        PotenzaBase_B = 109

                    Case Is > 28
                        Return 109

                End Select

            ' Here the 24 To 26 interval runs from 135 down to 130, so the value falls slightly
            ' across it; the formula handles a negative deltaY with no special case.
            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_molto_pesante_atletica

                Select Case TAmb

                    Case Is < 21
                        Return 115

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 115
                        TBase_B = 24
                        PotenzaBase_B = 135

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 135
                        TBase_B = 26
                        PotenzaBase_B = 130

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 130
                        TBase_B = 27
                        PotenzaBase_B = 138

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 138
                        TBase_B = 28
                        PotenzaBase_B = 145

                    Case Is > 28
                        Return 145

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento

                Select Case TAmb

                    Case Is < 21
                        Return 135

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 135
                        TBase_B = 24
                        PotenzaBase_B = 150

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 150
                        TBase_B = 26
                        PotenzaBase_B = 255

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 255
                        TBase_B = 27
                        PotenzaBase_B = 265

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 265
                        TBase_B = 28
                        PotenzaBase_B = 275

                    Case Is > 28
                        Return 275

                End Select


            ' Example: at 25 degrees the 24 To 26 interval gives 120 * 1 / 2 + 180 = 240.
            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_leggero_al_banco

                Select Case TAmb

                    Case Is < 21
                        Return 160

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 160
                        TBase_B = 24
                        PotenzaBase_B = 180

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 180
                        TBase_B = 26
                        PotenzaBase_B = 300

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 300
                        TBase_B = 27
                        PotenzaBase_B = 315

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 315
                        TBase_B = 28
                        PotenzaBase_B = 327

                    Case Is > 28
                        Return 327

                End Select

            ' Example: at 30 degrees this branch returns the capped value 370.
            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_pesante

                Select Case TAmb

                    Case Is < 21
                        Return 245

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 245
                        TBase_B = 24
                        PotenzaBase_B = 265

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 265
                        TBase_B = 26
                        PotenzaBase_B = 340

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 340
                        TBase_B = 27
                        PotenzaBase_B = 355

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 355
                        TBase_B = 28
                        PotenzaBase_B = 370

                    Case Is > 28
                        Return 370

                End Select

        End Select

        ' Width of the bracketing interval: 3, 2, 1 and 1 for the four intervals, so it is nonzero
        ' whenever a branch assigned the points.
        deltaX = TBase_B - TBase_A 'differenza

        ' Heat change between the two table points; it may be negative.
        deltaY = PotenzaBase_B - PotenzaBase_A  'differenza potenze

        ' Moves from PotenzaBase_A along the slope deltaY / deltaX by the distance of TAmb above
        ' TBase_A. If no activity branch matched, every base is zero and this is 0 / 0, which for
        ' Double gives NaN rather than an error.
        PotenzaCorr = (deltaY * (TAmb - TBase_A)) / deltaX + PotenzaBase_A

        ' Whatever isNumero rejects is returned as 0 instead.
        If Not isNumero(PotenzaCorr) Then PotenzaCorr = 0

        Return PotenzaCorr

    End Function
#End Region

#Region "FUNZIONE CaloreEmessoPersone_Sensibile"

    ''' <summary>
    ''' Restituisce il calore 
    ''' emesso da persone
    ''' </summary>
    Private Function function_CaloreEmessoPersone_Sensibile(locale As clLocale_11300) As Double
        ' Same error handling as the latent function: failing statements are skipped and the
        ' locals keep their zero defaults.
        On Error Resume Next

        Dim TBase_A As Double
        Dim PotenzaBase_A As Double
        Dim TBase_B As Double
        Dim PotenzaBase_B As Double
        Dim deltaX As Double
        Dim deltaY As Double
        Dim PotenzaCorr As Double
        ' Same design temperature as the latent function, so a room's latent and sensible values
        ' come from the same table column.
        Dim TAmb As Double = locale.TProgetto_C

        ' Same activity branches and temperature intervals as the latent function, holding
        ' sensible heat; these tables mostly fall as temperature rises, but several rise or stay
        ' flat on the 24 To 26 interval.
        Select Case locale.cmbTipoAttivita

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_lavoro_leggero

                Select Case TAmb

                    Case Is < 21
                        Return 75

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 75
                        TBase_B = 24
                        PotenzaBase_B = 70

                    ' Example: at 25 degrees deltaY = -10, so the result is -10 * 1 / 2 + 70 = 65.
                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 70
                        TBase_B = 26
                        PotenzaBase_B = 60

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 60
                        TBase_B = 27
                        PotenzaBase_B = 55

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 55
                        TBase_B = 28
                        PotenzaBase_B = 50

                    Case Is > 28
                        Return 50

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento

                Select Case TAmb

                    Case Is < 21
                        Return 80

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 80
                        TBase_B = 24
                        PotenzaBase_B = 70

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 70
                        TBase_B = 26
                        PotenzaBase_B = 65

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 65
                        TBase_B = 27
                        PotenzaBase_B = 60

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 60
                        TBase_B = 28
                        PotenzaBase_B = 55

                    Case Is > 28
                        Return 55

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_mangiando

                Select Case TAmb

                    Case Is < 21
                        Return 80

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 80
                        TBase_B = 24
                        PotenzaBase_B = 70

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 70
                        TBase_B = 26
                        PotenzaBase_B = 75

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 75
                        TBase_B = 27
                        PotenzaBase_B = 70

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 70
                        TBase_B = 28
                        PotenzaBase_B = 65

                    Case Is > 28
                        Return 65

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_lavoro_molto_leggero

                Select Case TAmb

                    Case Is < 21
                        Return 90

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 90
                        TBase_B = 24
                        PotenzaBase_B = 75

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 75
                        TBase_B = 26
                        PotenzaBase_B = 75

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 75
                        TBase_B = 27
                        PotenzaBase_B = 70

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 70
                        TBase_B = 28
                        PotenzaBase_B = 65

                    Case Is > 28
                        Return 65

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_riposo

                Select Case TAmb

                    Case Is < 21
                        Return 90

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 90
                        TBase_B = 24
                        PotenzaBase_B = 80

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 80
                        TBase_B = 26
                        PotenzaBase_B = 90

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 90
                        TBase_B = 27
                        PotenzaBase_B = 83

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 83
                        TBase_B = 28
                        PotenzaBase_B = 76

                    Case Is > 28
                        Return 76

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_molto_pesante_atletica

                Select Case TAmb

                    Case Is < 21
                        Return 105

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 105
                        TBase_B = 24
                        PotenzaBase_B = 85

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 85
                        TBase_B = 26
                        PotenzaBase_B = 100

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 100
                        TBase_B = 27
                        PotenzaBase_B = 92

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 92
                        TBase_B = 28
                        PotenzaBase_B = 85

                    Case Is > 28
                        Return 85

                End Select

            Case clLocale_11300.E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento

                Select Case TAmb

                    Case Is < 21
                        Return 115

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 115
                        TBase_B = 24
                        PotenzaBase_B = 100

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 100
                        TBase_B = 26
                        PotenzaBase_B = 120

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 120
                        TBase_B = 27
                        PotenzaBase_B = 110

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 110
                        TBase_B = 28
                        PotenzaBase_B = 100

                    Case Is > 28
                        Return 100

                End Select

            ' Example: at 26.5 degrees the 26 To 27 interval gives -15 * 0.5 / 1 + 165 = 157.5.
            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_leggero_al_banco

                Select Case TAmb

                    Case Is < 21
                        Return 135

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 135
                        TBase_B = 24
                        PotenzaBase_B = 110

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 110
                        TBase_B = 26
                        PotenzaBase_B = 165

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 165
                        TBase_B = 27
                        PotenzaBase_B = 150

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 150
                        TBase_B = 28
                        PotenzaBase_B = 138

                    Case Is > 28
                        Return 138

                End Select

            ' Example: at 22 degrees the 21 To 24 interval gives -30 * 1 / 3 + 180 = 170.
            Case clLocale_11300.E_TIPO_ATTIVITA.Lavoro_pesante

                Select Case TAmb

                    Case Is < 21
                        Return 180

                    Case 21 To 24
                        TBase_A = 21
                        PotenzaBase_A = 180
                        TBase_B = 24
                        PotenzaBase_B = 150

                    Case 24 To 26
                        TBase_A = 24
                        PotenzaBase_A = 150
                        TBase_B = 26
                        PotenzaBase_B = 185

                    Case 26 To 27
                        TBase_A = 26
                        PotenzaBase_A = 185
                        TBase_B = 27
                        PotenzaBase_B = 170

                    Case 27 To 28
                        TBase_A = 27
                        PotenzaBase_A = 170
                        TBase_B = 28
                        PotenzaBase_B = 155

                    Case Is > 28
                        Return 155

                End Select

        End Select

        deltaX = TBase_B - TBase_A 'differenza

        deltaY = PotenzaBase_B - PotenzaBase_A  'differenza potenze

        ' Same interpolation as the latent function; with a falling table the value decreases from
        ' PotenzaBase_A.
        PotenzaCorr = (deltaY * (TAmb - TBase_A)) / deltaX + PotenzaBase_A

        If Not isNumero(PotenzaCorr) Then PotenzaCorr = 0

        Return PotenzaCorr

    End Function

#End Region

    ''' <summary>
    ''' Fills, for each room, a per-item machinery list with its own hourly Fi_macch values and the
    ''' room's hourly total Fi_int_sen_macch, in the output object of the current Con_Accumulo mode.
    ''' </summary>
    Private Sub Carichi_interni_Macchinari()
        ' A failing statement, such as an index past the 24 slots of Fi_macch, is skipped silently
        ' and the loops carry on.
        On Error Resume Next
        Dim nomeTxt As String
        If AbilitaTXT Then
            ' The suffix keeps the two modes' trace files apart; passing False to StreamWriter
            ' overwrites an existing file instead of appending.
            nomeTxt = CreaNomeTxt("Carichi_interni_Macchinari" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If

        ' Only zones in ZoneRiscaldate_conRAFF are visited; rooms of other zones get no machinery
        ' output from here.
        For Each ZR As clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF


            For Each loc As clLocale_11300 In ZR.collLocali

                'prendo l'output 
                Dim _OUT As clLocale_OUTPUT_PRO_C

                ' Results go only into the current mode's output object; the other mode's object
                ' is left as it was.
                If Con_Accumulo Then
                    _OUT = loc.outPRO_C_Con_Accumulo

                Else
                    _OUT = loc.outPRO_C_Senza_Accumulo

                End If


                If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata " & ZR.Descrizione & " - Locale: " & loc.Descrizione & " - SUtile: " & loc.SUtile)

                ' The list is rebuilt on each call, so items from an earlier run do not pile up,
                ' and a room without machinery ends with an empty list.
                _OUT.lista_macch = New List(Of clLocale_11300.STRUCT_MACCHINARI)


                ' When boolMacch_Assente is set, the hour loop is skipped and Fi_int_sen_macch is
                ' not touched.
                If loc.boolMacch_Assente = False Then


                    'Carichi interni legati ai  macchinari
                    For Each M As clLocale_11300.STRUCT_MACCHINARI In loc.listaMacchinari
                        ' Each item gets hourly slots 0 to 23, keeping any values already there,
                        ' before it joins the list that the analytic branch iterates.
                        ReDim Preserve M.Fi_macch(23)
                        _OUT.lista_macch.Add(M)
                    Next

                    ' Hours run from CarichiEstivi_hStart to CarichiEstivi_hEnd inclusive; t is a
                    ' 0-based index into the 24-slot arrays, which the trace prints as t + 1.
                    For t As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd 'ora


                        If AbilitaTXT Then swrScrivi.WriteLine("ORA " & (t + 1))

                        ' boolMacch_Accesa is the per-hour schedule; in an off hour nothing is
                        ' written, so that hour keeps its previous value.
                        If loc.boolMacch_Accesa(t) Then



                            ' Analytic mode sums quantity times rated power over the items;
                            ' otherwise a flat rate per unit of useful floor area is used.
                            If loc.boolMacch_Analitica Then

                                If AbilitaTXT Then swrScrivi.WriteLine("Valutazione analitica")

                                'ANALITICO

                                For Each T_macch As clLocale_11300.STRUCT_MACCHINARI In _OUT.lista_macch

                                    ' Example: 3 items of power 150 give 450 for this hour.
                                    T_macch.Fi_macch(t) = T_macch.Quantita * T_macch.Potenza


                                    If AbilitaTXT Then swrScrivi.WriteLine("Singolo macchinario, Quantita " & T_macch.Quantita & " - Potenza " & T_macch.Potenza & " - Fi_macch: " & T_macch.Fi_macch(t))
                                    If AbilitaTXT Then swrScrivi.WriteLine()

                                    ' Adds to whatever the slot already holds; this procedure does
                                    ' not clear Fi_int_sen_macch first, so the total equals the
                                    ' item sum only when the slot starts at zero.
                                    _OUT.Fi_int_sen_macch(t) += T_macch.Fi_macch(t)
                                Next T_macch

                            Else

                                'forfettaria
                                'Calcolo tramite la superficie netta dei piani riscaldati 

                                Select Case loc.cmbMacch_Densita
                                    ' Flat rate of 40 per unit of SUtile, e.g. SUtile 25 gives
                                    ' 1000; this assigns rather than adds, replacing any earlier
                                    ' value for the hour.
                                    Case clLocale_11300.E_DENSITA.Elevata
                                        If AbilitaTXT Then swrScrivi.WriteLine("Valutazione forfettaria - Densità elevata")
                                        'Densita’ elevata
                                        _OUT.Fi_int_sen_macch(t) = 40 * loc.SUtile
                                    ' Half the high-density rate; a density value matching neither
                                    ' Case leaves the hour unchanged.
                                    Case clLocale_11300.E_DENSITA.Bassa
                                        If AbilitaTXT Then swrScrivi.WriteLine("Valutazione forfettaria - Densità bassa")
                                        'Densita’ bassa
                                        _OUT.Fi_int_sen_macch(t) = 20 * loc.SUtile
                                End Select


                            End If

                            ' No accumulation factor is applied to machinery here, unlike
                            ' lighting; the mode only picks the output object and the trace file.
                            If AbilitaTXT Then swrScrivi.WriteLine("Fi_int_sen_macch " & _OUT.Fi_int_sen_macch(t))

                        Else

                            If AbilitaTXT Then swrScrivi.WriteLine("Macchinari spenti in questa ora")

                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine()

                    Next 'H

                Else

                    If AbilitaTXT Then swrScrivi.WriteLine("Macchinari assenti")

                End If

            Next 'LOC

            If AbilitaTXT Then swrScrivi.WriteLine()

        Next ' ZR

        ' Closing flushes the trace file and frees swrScrivi for the next procedure that opens it.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub


    ''' <summary>
    ''' Same walk as the machinery procedure, filling lista_ill and Fi_int_sen_ill, with two
    ''' differences: fluorescent lamps are weighted by 1.25 in analytic mode, and in accumulation
    ''' mode each on-hour total is scaled by a factor from function_fattoreAccumulo_Ill.
    ''' </summary>
    Private Sub Carichi_interni_Illuminazione()
        On Error Resume Next
        Dim nomeTxt As String
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt("Carichi_interni_Illuminazione" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New System.IO.StreamWriter(nomeTxt & ".txt", False)
        End If

        For Each ZR As clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF

            For Each loc As clLocale_11300 In ZR.collLocali

                'prendo l'output 
                Dim _OUT As clLocale_OUTPUT_PRO_C

                ' Picks the output object of the current mode, as in the machinery procedure.
                If Con_Accumulo Then _OUT = loc.outPRO_C_Con_Accumulo Else _OUT = loc.outPRO_C_Senza_Accumulo

                If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata " & ZR.Descrizione & " - Locale: " & loc.Descrizione & " - S utile: " & loc.SUtile)

                ' Rebuilt on each call, so a room without lighting ends with an empty list.
                _OUT.lista_ill = New List(Of clLocale_11300.STRUCT_ILLUMINAZIONE)


                ' When boolIll_Assente is set, no hour is computed and Fi_int_sen_ill is not
                ' touched.
                If loc.boolIll_Assente = False Then

                    For Each ILL As clLocale_11300.STRUCT_ILLUMINAZIONE In loc.listaIlluminazione

                        ' Without Preserve each item gets a fresh 24-slot array of zeros, dropping
                        ' any hourly values it carried, unlike the machinery items, which keep
                        ' theirs.
                        ReDim ILL.Fi_ill(23)
                        _OUT.lista_ill.Add(ILL)

                    Next

                    For t As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd 'ora

                        If AbilitaTXT Then swrScrivi.WriteLine("ORA " & (t + 1))

                        ' boolIll_Accesa is the per-hour schedule; off hours are left as they were
                        ' and get no accumulation factor.
                        If loc.boolIll_Accesa(t) Then

                            If loc.boolIll_Analitica Then

                                'analtico
                                If AbilitaTXT Then swrScrivi.WriteLine("Valutazione analitica")

                                For Each T_ill As clLocale_11300.STRUCT_ILLUMINAZIONE In _OUT.lista_ill

                                    ' Fluorescent lamps count 1.25 times their absorbed power and
                                    ' every other type counts it once; e.g. 10 lamps of 36 give
                                    ' 450 if fluorescent, 360 otherwise.
                                    Select Case T_ill.Tipologia
                                        Case clLocale_11300.E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
                                            T_ill.Fi_ill(t) = 1.25 * T_ill.Quantita * T_ill.Assorbimento
                                        Case Else
                                            T_ill.Fi_ill(t) = T_ill.Quantita * T_ill.Assorbimento
                                    End Select


                                    If AbilitaTXT Then swrScrivi.WriteLine("Singola illuminazione, Quantita " & T_ill.Quantita & " - Assorbimento " & T_ill.Assorbimento & " - Fi_ill: " & T_ill.Fi_ill(t))
                                    If AbilitaTXT Then swrScrivi.WriteLine()

                                    ' Accumulates like the machinery total; the slot is not
                                    ' cleared here first.
                                    _OUT.Fi_int_sen_ill(t) += T_ill.Fi_ill(t)

                                Next

                            Else
                                'Calcoloforfettario
                                If AbilitaTXT Then swrScrivi.WriteLine("Valutazione forfettaria")

                                ' Flat rates are 20 and 12 per unit of SUtile, e.g. SUtile 25
                                ' gives 500 or 300; a density matching neither Case leaves the
                                ' hour unchanged.
                                Select Case loc.cmbIll_Densita
                                    Case clLocale_11300.E_DENSITA.Elevata
                                        'Densita’ elevata
                                        If AbilitaTXT Then swrScrivi.WriteLine("Valutazione forfettaria - Densità elevata")
                                        _OUT.Fi_int_sen_ill(t) = 20 * loc.SUtile
                                    Case clLocale_11300.E_DENSITA.Bassa
                                        'Densita’ bassa
                                        If AbilitaTXT Then swrScrivi.WriteLine("Valutazione forfettaria - Densità bassa")
                                        _OUT.Fi_int_sen_ill(t) = 12 * loc.SUtile
                                End Select

                            End If

                            ' The factor depends on the hour and the room, is kept per hour in
                            ' fattoreAccumulo_ill, and multiplies the hour's whole total, so it
                            ' must come after the analytic sum or flat value above is complete.
                            If Con_Accumulo Then

                                'Calcolo il coefficiente di accumulo in funzione della massa termica del locale 
                                _OUT.fattoreAccumulo_ill(t) = function_fattoreAccumulo_Ill(t, loc)
                                If AbilitaTXT Then swrScrivi.WriteLine("fattoreAccumulo_ill " & _OUT.fattoreAccumulo_ill(t))
                                'Calcolo il fattore di accumulo in funzione 
                                _OUT.Fi_int_sen_ill(t) *= _OUT.fattoreAccumulo_ill(t)

                            End If

                            ' In accumulation mode the logged value is the total after scaling.
                            If AbilitaTXT Then swrScrivi.WriteLine("Fi_int_sen_ill " & _OUT.Fi_int_sen_ill(t))

                        Else

                            'Illuminazione spenta in questa ora
                            If AbilitaTXT Then swrScrivi.WriteLine("Illuminazione spenta in questa ora")

                        End If

                        If AbilitaTXT Then swrScrivi.WriteLine()

                    Next 'H
                Else
                    'Illuminazione assente
                    If AbilitaTXT Then swrScrivi.WriteLine("Illuminazione assente")

                End If

                If AbilitaTXT Then swrScrivi.WriteLine()

            Next 'LOC

        Next ' ZR
        ' Closes the lighting trace file opened at the start of this procedure.
        If AbilitaTXT Then swrScrivi.Close()

    End Sub


End Class
