' Builds summer thermal-load totals for each room, for each UnitàImmobiliare and for the whole
' project, then finds the day and hour where each total peaks. When AbilitaTXT is set, each step
' can also be written to a text file. The two load routines add Fi_Tr, Fi_Irr, ventilation and
' internal gains into sensible, latent and total arrays. These arrays are indexed by day 0 to 30
' and by the hour window from progettoCorrente.CarichiEstivi_hStart to CarichiEstivi_hEnd. The two
' peak routines scan those arrays, so each gives meaningful indices only after the load routine
' for its level has filled them. All four pick the with-storage or without-storage result set
' through Con_Accumulo and share the class-level swrScrivi writer, which each opens and closes for
' itself.
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto

Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Calcolo e scrittura del mese e del giorno massimo estivi per ogni locale * per singolo mese
    ''' </summary>
    Private Sub Giorno_e_Mese_Massimi_per_Locale()
        ' Any runtime error, such as a failed file open or a missing output object, makes
        ' execution resume at the next statement, so a failure skips only that step instead of
        ' stopping the scan.
        On Error Resume Next

        'scrittura su txt solo se abilitato
        Dim nomeTXT As String
        ' The dump file is created only when AbilitaTXT is set; the suffix keeps with-storage and
        ' without-storage runs in separate files, and passing False to StreamWriter overwrites an
        ' earlier file of the same name.
        If AbilitaTXT = True Then
            nomeTXT = CreaNomeTxt("Giorno_e_Mese_Massimi_per_Locale" & IIf(Con_Accumulo = True, "_ConAccumulo", "_SenzaAccumulo"))

            swrScrivi = New System.IO.StreamWriter(nomeTXT & ".txt", False)
        End If

        ' Each room's peak is stored on its own output object rather than returned, and only zones
        ' in ZoneRiscaldate_conRAFF are visited.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            For Each L As clLocale_11300 In ZR.collLocali
                Dim LOUT As clLocale_OUTPUT_PRO_C
                ' Con_Accumulo decides which of the room's two result sets is scanned and receives
                ' the peak indices, so the two modes keep separate peaks.
                If Con_Accumulo = True Then
                    LOUT = L.outPRO_C_Con_Accumulo
                Else
                    LOUT = L.outPRO_C_Senza_Accumulo
                End If

                ' The running maximum starts at -1, so a room whose loads are all at or below -1
                ' never updates nOra_MAX and nGiorno_MAX, which then keep their previous values.
                Dim temp_Fimax_onddc As Double = -1
                If AbilitaTXT = True Then swrScrivi.WriteLine("Zona riscaldata " & ZR.Descrizione & " - Locale: " & L.Descrizione)
                For n As Integer = 0 To 30
                    ' This reads the room totals in Fi, so it must run after
                    ' Carichi_termici_interni_per_Locale has filled them.
                    For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                        ' The strict comparison keeps the first occurrence on ties: with Fi equal
                        ' to 5 on day index 2 and again on day index 9 at the same hour, the peak
                        ' stays on day index 2, because day is the outer loop.
                        If temp_Fimax_onddc < LOUT.Fi(n, h) Then
                            temp_Fimax_onddc = LOUT.Fi(n, h)
                            LOUT.nOra_MAX = h
                            LOUT.nGiorno_MAX = n
                        End If
                    Next
                Next
                ' Indices are zero-based internally and written one-based, so day index 2 and hour
                ' 14 appear as day 3 and hour 15.
                If AbilitaTXT = True Then swrScrivi.WriteLine("Giorno massimo " & LOUT.nGiorno_MAX + 1 & " - Ora massima: " & LOUT.nOra_MAX + 1)

                If AbilitaTXT = True Then swrScrivi.WriteLine("")
            Next
        Next

        ' Closing flushes the file; the writer is a shared field that the next routine replaces
        ' with its own.
        If AbilitaTXT = True Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Calcolo e scrittura del mese e del giorno massimo estivi per UI  e progetto * per singolo mese
    ''' </summary>
    Private Sub Giorno_e_Mese_Massimi_per_UI_per_Progetto()
        ' Errors are handled the same way as in the per-room scan: a failing statement is skipped
        ' and the loop carries on.
        On Error Resume Next

        'scrittura su txt solo se abilitato
        Dim nomeTXT As String
        If AbilitaTXT = True Then
            nomeTXT = CreaNomeTxt("Giorno_e_Mese_Massimi_per_UI_per_Progetto" & IIf(Con_Accumulo = True, "_ConAccumulo", "_SenzaAccumulo"))

            swrScrivi = New System.IO.StreamWriter(nomeTXT & ".txt", False)
        End If

        Dim out As New clCalcolo_CarichiEstivi_OUTPUT
        Dim dictionary As New Dictionary(Of String, clCalcolo_CarichiEstivi_OUTPUT)
        ' The chosen pair receives the results: the project output gets the project peak, and each
        ' unit's entry, keyed by its GUID, gets that unit's peak.
        If Con_Accumulo = True Then
            out = outPRO_C_Con_Accumulo
            dictionary = dictionaryUI_Con_Accumulo
        Else
            out = outPRO_C_Senza_Accumulo
            dictionary = dictionaryUI_Senza_Accumulo
        End If

        ' The project maximum is declared outside the unit loop, so it carries over between units
        ' and the project peak moves only on a strictly greater value; with no units at all the
        ' project indices are left as they were.
        Dim temp_Fimax_onddc As Double = -1
        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari
            ' Each unit restarts from -1, so each unit's peak is found among its own values only.
            Dim temp_Fimax_onddc_Una_UI As Double = -1
            If AbilitaTXT = True Then swrScrivi.WriteLine("Unità immobiliare " & UI.Nome)

            For n As Integer = 0 To 30
                For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                    ' This reads the unit totals built by
                    ' Carichi_termici_interni_per_UI_per_Progetto, with the same -1 start and
                    ' first-on-tie rule as the per-room scan.
                    If temp_Fimax_onddc_Una_UI < dictionary(UI.GUID).Fi(n, h) Then
                        temp_Fimax_onddc_Una_UI = dictionary(UI.GUID).Fi(n, h)
                        dictionary(UI.GUID).nOra_MAX = h
                        dictionary(UI.GUID).nGiorno_MAX = n
                    End If

                    ' The project array is scanned inside the unit loop, once per unit, against
                    ' the shared running maximum.
                    If temp_Fimax_onddc < out.Fi(n, h) Then
                        temp_Fimax_onddc = out.Fi(n, h)
                        out.nOra_MAX = h
                        out.nGiorno_MAX = n
                    End If
                Next
            Next
            ' The unit's peak is written one-based, after all its days and hours have been
            ' scanned.
            If AbilitaTXT = True Then swrScrivi.WriteLine("Giorno massimo " & dictionary(UI.GUID).nGiorno_MAX + 1 & " - Ora massima: " & dictionary(UI.GUID).nOra_MAX + 1)

            If AbilitaTXT = True Then swrScrivi.WriteLine("")
        Next

        If AbilitaTXT = True Then
            swrScrivi.WriteLine("-Risultati totali progetto-")
        End If

        ' The project line follows all unit blocks and reports the earliest strict maximum of the
        ' project totals.
        If AbilitaTXT = True Then swrScrivi.WriteLine("Giorno massimo " & out.nGiorno_MAX + 1 & " - Ora massima: " & out.nOra_MAX + 1)

        If AbilitaTXT = True Then swrScrivi.Close()

    End Sub

    ''' <summary>
    ''' Calcolo e scrittura dei Carichi termici interni per locale * per singolo mese
    ''' </summary>
    Private Sub Carichi_termici_interni_per_Locale()
        On Error Resume Next

        'scrittura su txt solo se abilitato
        Dim nomeTXT As String
        If AbilitaTXT = True Then
            nomeTXT = CreaNomeTxt("Carichi_termici_interni_per_locale" & IIf(Con_Accumulo = True, "_ConAccumulo", "_SenzaAccumulo"))

            swrScrivi = New System.IO.StreamWriter(nomeTXT & ".txt", False)
        End If

        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            'ciclo su ogni locale
            For Each L As clLocale_11300 In ZR.collLocali
                Dim LOUT As clLocale_OUTPUT_PRO_C
                ' Only the result set for the current mode is summed, so each run fills just one
                ' of the two room outputs.
                If Con_Accumulo = True Then
                    LOUT = L.outPRO_C_Con_Accumulo
                Else
                    LOUT = L.outPRO_C_Senza_Accumulo
                End If


                '1) TOTALE estivo Per ogni ora di ogni giorno
                For n As Integer = 0 To 30
                    ' Fi_int_sen and Fi_int_lat are indexed by hour only, so the same
                    ' internal-gain profile is added to every day.
                    For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                        ''A) Relativamente all’ora di ogni giorno
                        '       Fi_lat=  Fi_v_lat +  Fi_int_lat
                        '       Fi_sen=  Fi_Tr +  Fi_Irr +  Fi_v_sen +  Fi_int_sen

                        LOUT.Fi_sen(n, h) += LOUT.Fi_Tr(n, h) + LOUT.Fi_Irr(n, h) + LOUT.Fi_v_sen(n, h) + LOUT.Fi_int_sen(h)

                        ' The totals use +=, so they equal the component sums only when the arrays
                        ' start at zero, and a repeated call adds the components again. Example:
                        ' Fi_Tr 2, Fi_Irr 3, Fi_v_sen 1 and Fi_int_sen 4 add 10 to Fi_sen;
                        ' Fi_v_lat 0.5 and Fi_int_lat 1.5 add 2 to Fi_lat; the Fi line below then
                        ' adds the updated Fi_sen and Fi_lat, so starting from zero Fi becomes 12.
                        LOUT.Fi_lat(n, h) += LOUT.Fi_v_lat(n, h) + LOUT.Fi_int_lat(h)
                        'Fi=Fi_sen + Fi_lat
                        LOUT.Fi(n, h) += LOUT.Fi_sen(n, h) + LOUT.Fi_lat(n, h)
                    Next
                Next

                If AbilitaTXT = True Then swrScrivi.WriteLine("Zona riscaldata " & ZR.Descrizione & " - Locale: " & L.Descrizione)
                ' The dump is a second pass, so it prints finished totals; only the latent and
                ' sensible parts are written, not Fi.
                For n As Integer = 0 To 30
                    For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                        If AbilitaTXT = True Then swrScrivi.WriteLine("GIORNO " & n + 1 & " - ORA: " & h + 1)

                        If AbilitaTXT = True Then swrScrivi.WriteLine("Fi lat " & LOUT.Fi_lat(n, h))
                        If AbilitaTXT = True Then swrScrivi.WriteLine("Fi sen " & LOUT.Fi_sen(n, h))

                        If AbilitaTXT = True Then swrScrivi.WriteLine("")
                    Next
                Next
                If AbilitaTXT = True Then swrScrivi.WriteLine("")
            Next
        Next

        If AbilitaTXT = True Then swrScrivi.Close()
    End Sub

    ''' <summary>
    ''' Calcolo e scrittura dei Carichi termici interni per UI e progetto * per singolo mese
    ''' </summary>
    Private Sub Carichi_termici_interni_per_UI_per_Progetto()
        On Error Resume Next

        'scrittura su txt solo se abilitato
        Dim nomeTXT As String
        If AbilitaTXT = True Then
            nomeTXT = CreaNomeTxt("Carichi_termici_interni_per_UI_per_Progetto" & IIf(Con_Accumulo = True, "_ConAccumulo", "_SenzaAccumulo"))

            swrScrivi = New System.IO.StreamWriter(nomeTXT & ".txt", False)
        End If

        Dim outPRO As New clCalcolo_CarichiEstivi_OUTPUT
        Dim dictionary As New Dictionary(Of String, clCalcolo_CarichiEstivi_OUTPUT)
        ' Every sum below is added onto what the selected project output and unit map already
        ' hold, so the totals cover one pass only if they start at zero.
        If Con_Accumulo = True Then
            outPRO = outPRO_C_Con_Accumulo
            dictionary = dictionaryUI_Con_Accumulo
        Else
            outPRO = outPRO_C_Senza_Accumulo
            dictionary = dictionaryUI_Senza_Accumulo
        End If

        'ciclo su ogni UI per trovare la zona riscaldata
        For Each UI As UnitàImmobiliare In Edificio.UnitàImmobiliari
            'trovo la zona riscaldata contenente l'UI
            For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
                ' A unit collects the rooms of every zone whose GUID_UI matches its GUID; rooms in
                ' zones that match no unit reach neither the unit totals nor the project totals.
                If ZR.GUID_UI = UI.GUID Then
                    'ciclo su ogni locale
                    For Each L As clLocale_11300 In ZR.collLocali
                        Dim LOUT As clLocale_OUTPUT_PRO_C
                        If Con_Accumulo = True Then
                            LOUT = L.outPRO_C_Con_Accumulo
                        Else
                            LOUT = L.outPRO_C_Senza_Accumulo
                        End If

                        '1) TOTALE estivo Per ogni ora di ogni giorno
                        For n As Integer = 0 To 30
                            ' Each component goes into both the unit entry and the project output
                            ' for the same day and hour, so the project totals are the sum over
                            ' all matched rooms, and the room's hour-only internal gains are
                            ' copied into every day of the totals.
                            For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                                ''A) Relativamente all’ora di ogni giorno
                                dictionary(UI.GUID).Fi_Tr(n, h) += LOUT.Fi_Tr(n, h)
                                dictionary(UI.GUID).Fi_Irr(n, h) += LOUT.Fi_Irr(n, h)
                                dictionary(UI.GUID).Fi_v_sen(n, h) += LOUT.Fi_v_sen(n, h)
                                dictionary(UI.GUID).Fi_v_lat(n, h) += LOUT.Fi_v_lat(n, h)
                                dictionary(UI.GUID).Fi_int_sen(n, h) += LOUT.Fi_int_sen(h)
                                dictionary(UI.GUID).Fi_int_lat(n, h) += LOUT.Fi_int_lat(h)
                                '       Fi_lat=  Fi_v_lat +  Fi_int_lat
                                '       Fi_sen=  Fi_Tr +  Fi_Irr +  Fi_v_sen +  Fi_int_sen
                                dictionary(UI.GUID).Fi_sen(n, h) += LOUT.Fi_Tr(n, h) + LOUT.Fi_Irr(n, h) + LOUT.Fi_v_sen(n, h) + LOUT.Fi_int_sen(h)
                                dictionary(UI.GUID).Fi_lat(n, h) += LOUT.Fi_v_lat(n, h) + LOUT.Fi_int_lat(h)
                                'Fi=Fi_sen + Fi_lat
                                dictionary(UI.GUID).Fi(n, h) += LOUT.Fi_Tr(n, h) + LOUT.Fi_Irr(n, h) + LOUT.Fi_v_sen(n, h) + LOUT.Fi_int_sen(h)
                                ' Fi is built straight from the room's components in two steps,
                                ' sensible then latent, rather than from the accumulated Fi_sen
                                ' and Fi_lat. It therefore grows by exactly this room's
                                ' contribution: sensible parts summing to 10 and latent parts
                                ' summing to 2 raise the unit's Fi by 12.
                                dictionary(UI.GUID).Fi(n, h) += LOUT.Fi_v_lat(n, h) + LOUT.Fi_int_lat(h)

                                '2) TOTALE estivo Per ogni ora di ogni giorno E progetto
                                outPRO.Fi_Tr(n, h) += LOUT.Fi_Tr(n, h)
                                outPRO.Fi_Irr(n, h) += LOUT.Fi_Irr(n, h)
                                outPRO.Fi_v_sen(n, h) += LOUT.Fi_v_sen(n, h)
                                outPRO.Fi_v_lat(n, h) += LOUT.Fi_v_lat(n, h)
                                outPRO.Fi_int_sen(n, h) += LOUT.Fi_int_sen(h)
                                outPRO.Fi_int_lat(n, h) += LOUT.Fi_int_lat(h)
                                '       Fi_lat=  Fi_v_lat +  Fi_int_lat
                                '       Fi_sen=  Fi_Tr +  Fi_Irr +  Fi_v_sen +  Fi_int_sen
                                outPRO.Fi_sen(n, h) += LOUT.Fi_Tr(n, h) + LOUT.Fi_Irr(n, h) + LOUT.Fi_v_sen(n, h) + LOUT.Fi_int_sen(h)
                                outPRO.Fi_lat(n, h) += LOUT.Fi_v_lat(n, h) + LOUT.Fi_int_lat(h)
                                'Fi=Fi_sen + Fi_lat
                                outPRO.Fi(n, h) += LOUT.Fi_Tr(n, h) + LOUT.Fi_Irr(n, h) + LOUT.Fi_v_sen(n, h) + LOUT.Fi_int_sen(h)
                                ' The project total receives the same two-step addition as the
                                ' unit total, so the two stay in step room by room.
                                outPRO.Fi(n, h) += LOUT.Fi_v_lat(n, h) + LOUT.Fi_int_lat(h)

                            Next
                        Next

                        ' The unit block is written after each room is added, so a unit with
                        ' several rooms appears several times, each block showing the running
                        ' totals so far.
                        If AbilitaTXT = True Then swrScrivi.WriteLine("Unità immobiliare " & UI.Nome)
                        For n As Integer = 0 To 30
                            For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                                If AbilitaTXT = True Then swrScrivi.WriteLine("GIORNO " & n + 1 & " - ORA: " & h + 1)
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_Tr " & dictionary(UI.GUID).Fi_Tr(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_Irr " & dictionary(UI.GUID).Fi_Irr(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_v_sen " & dictionary(UI.GUID).Fi_v_sen(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_v_lat " & dictionary(UI.GUID).Fi_v_lat(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_int_sen " & dictionary(UI.GUID).Fi_int_sen(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_int_lat " & dictionary(UI.GUID).Fi_int_lat(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_sen " & dictionary(UI.GUID).Fi_sen(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_lat " & dictionary(UI.GUID).Fi_lat(n, h))
                                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi " & dictionary(UI.GUID).Fi(n, h))
                            Next
                        Next
                        If AbilitaTXT = True Then swrScrivi.WriteLine("")
                    Next
                End If
            Next
        Next

        ' The project section is written once, after every unit and room has been added.
        If AbilitaTXT = True Then swrScrivi.WriteLine("-Risultati totali progetto-")
        For n As Integer = 0 To 30
            For h As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                If AbilitaTXT = True Then swrScrivi.WriteLine("GIORNO " & n + 1 & " - ORA: " & h + 1)
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_Tr " & outPRO.Fi_Tr(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_Irr " & outPRO.Fi_Irr(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_v_sen " & outPRO.Fi_v_sen(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_v_lat " & outPRO.Fi_v_lat(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_int_sen " & outPRO.Fi_int_sen(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_int_lat " & outPRO.Fi_int_lat(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_sen " & outPRO.Fi_sen(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi_lat " & outPRO.Fi_lat(n, h))
                If AbilitaTXT = True Then swrScrivi.WriteLine("Fi " & outPRO.Fi(n, h))
            Next
        Next

        ' The writer closes only when this routine opened it under AbilitaTXT.
        If AbilitaTXT = True Then swrScrivi.Close()
    End Sub


End Class
