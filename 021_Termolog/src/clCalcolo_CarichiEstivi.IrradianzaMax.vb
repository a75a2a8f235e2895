' Works out summer cooling-load inputs for the rooms of the heated zones that have cooling. It
' picks storage factors for lighting and solar gains from the table functions, computes
' transmission gains through external windows for each day and hour, and caches maximum irradiance
' per beta and gamma pair in dictionaries. It also prepares the per-unit, window and
' opaque-structure dictionaries, deletes old debug text files and builds the envelope calculation.
' Con_Accumulo selects which output set is filled. When AbilitaTXT is set, each method opens the
' shared swrScrivi writer on its own file and closes it at the end. The irradiance searches read
' disp.outPRO_C_Irr, so those arrays must already be filled before they run.
Option Strict Off
Option Explicit On
Imports System.io
Imports System.Collections.Generic
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio.clDispersione_OUTPUT_PRO_C
Imports TERMOLOG.Archivi.Edificio.clLocale_OUTPUT_PRO_C

Partial Public Class clCalcolo_CarichiEstivi

    ''' <summary>
    ''' Returns the lighting storage factor for a room at a given hour. The table is chosen by the
    ''' room's prevailing lamp type (A, B or C). The row comes from the floor weight in the
    ''' with-storage output, and the column from hours elapsed since first switch-on. A lamp type
    ''' matching none of the three cases, or a failing lookup, leaves the result at 0.
    ''' </summary>
    Private Function function_fattoreAccumulo_Ill(nOra As Integer, locale As Archivi.Edificio.clLocale_11300) As Double
        ' si fa riferimento alle tabelle 3.22A, 3.22 B e 3.22 C
        'll tabelle 3.22A, 3.22 B e 3.22 C contengono i valori del parametro ν. 
        'Il comportamento nel tempo è espresso in termini di estensione del periodo di calcolo, 
        'iniziando dal momento in cui il sistema di riscaldamento provvede all’accensione. 
        '’intervallo di calcolo riportato nelle tabelle è di sei ore.

        On Error Resume Next
        Dim valore As Double
        Dim nOraDallaPrimaAccensione As Integer
        ' The tables are indexed by time elapsed since the system started, not by clock hour, so
        ' the hour is converted through the room first.
        nOraDallaPrimaAccensione = locale.OrePassateDallaPrimaAccensione(nOra)
        Select Case locale.TipoPrevalente_Ill
            Case clLocale_11300.E_TIPO_PREVALENTE_ILLUMINAZIONE.Lampade_fluorescenti
                valore = function_Tabella_3_22_A(locale.outPRO_C_Con_Accumulo.PesoPavimento, nOraDallaPrimaAccensione)
            Case clLocale_11300.E_TIPO_PREVALENTE_ILLUMINAZIONE.Lampade_incassate
                valore = function_Tabella_3_22_B(locale.outPRO_C_Con_Accumulo.PesoPavimento, nOraDallaPrimaAccensione)
            Case clLocale_11300.E_TIPO_PREVALENTE_ILLUMINAZIONE.Lampade_in_soffitto
                valore = function_Tabella_3_22_C(locale.outPRO_C_Con_Accumulo.PesoPavimento, nOraDallaPrimaAccensione)
        End Select
        function_fattoreAccumulo_Ill = valore
    End Function

    ''' <summary>
    ''' Returns the solar storage factor for one window. The project's cooling operating hours (24,
    ''' 16 or 12) pick a table pair. The window's movable shading then picks the SENZA table when
    ''' there is none, or the CON table otherwise. Each table is read with the dispersion's
    ''' direction enum, the room's floor weight and the 0–23 hour. Any other operating-hours value
    ''' returns 0.
    ''' </summary>
    Private Function function_fattoreAccumulo_Irr(nOra_da0a23 As Integer, locale As clLocale_11300, disp As clDispersione_11300, finestra As Archivi.Elementi.Finestra) As Double
        On Error Resume Next
        Dim valore As Double
        Dim boolSenzaSchermaturaMobile As Boolean
        ' True selects the tables without movable shading in every branch below.
        boolSenzaSchermaturaMobile = finestra.boolNessunaSchermaturaMobile

        Select Case progettoCorrente.CarichiEstivi_hFunz
            Case Archivi.clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._24
                'Vedi norma Tabella 3.17, 3.18 con ombreggiamento
                If boolSenzaSchermaturaMobile Then
                    valore = function_Tabella_3_18_24ORE_SENZA(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                Else
                    valore = function_Tabella_3_17_24ORE_CON(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                End If
            Case Archivi.clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._16 'ESEMPIO RIFERIMENTO TABELLA ν = 0,250
                'Vedi norma Tabella 3.19, 3.20 con ombreggiamento
                If boolSenzaSchermaturaMobile Then
                    valore = function_Tabella_3_20_16ORE_SENZA(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                Else

                    valore = function_Tabella_3_19_16ORE_CON(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                End If
            Case Archivi.clProgetto.E_ORE_FUNZIONAMENTO_RAFFRESCAMENTO._12 'ESEMPIO RIFERIMENTO TABELLA ν = 0,500
                'Vedi norma Tabella 3.21 con ombreggiamento
                If boolSenzaSchermaturaMobile Then
                    valore = function_Tabella_3_21_12ORE_SENZA(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                Else
                    valore = function_Tabella_3_21_12ORE_CON(function_DaDirezione_Enumerativo(disp), locale.outPRO_C_Con_Accumulo.PesoPavimento, nOra_da0a23)
                End If
        End Select

        function_fattoreAccumulo_Irr = valore
    End Function

    ''' <summary>
    ''' Computes transmission heat gains through external windows. For each of the 31 days and each
    ''' hour from hStart to hEnd, DeltaTeta is the corrected outdoor temperature minus the room's
    ''' design temperature. The gain is the coefficient from disp.Hix(disp.U) times DeltaTeta, but
    ''' only when DeltaTeta is positive. For example, 32 °C outside, 26 °C design and a coefficient
    ''' of 10 give 6 × 10 = 60. At 24 °C outside the gain is 0, not negative.
    ''' </summary>
    Private Sub Rientrate_di_calore_per_trasmissione_SERRAMENTI()
        'In cui Fi_Tr = U · A · (tP,C – tcorr,j) · denominata “componente di temperatura”.
        On Error Resume Next
        Dim outDisp_PRO_C As clDispersione_OUTPUT_PRO_C
        Dim outLocale_PRO_C As clLocale_OUTPUT_PRO_C
        Dim NomeFile As String

        ' Text output is debug tracing only. The file name carries the with-storage or
        ' without-storage suffix, so the two passes do not overwrite each other.
        If (AbilitaTXT) Then
            NomeFile = CreaNomeTxt("Rientrate_di_calore_per_trasmissione_SERRAMENTI" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New StreamWriter(NomeFile & ".txt", False)
        End If

        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF

            For Each locale As clLocale_11300 In zona.collLocali
                ' The room's output set must match the dispersion's set chosen below, so that the
                ' room totals add up values from the same pass.
                If (Con_Accumulo) Then
                    outLocale_PRO_C = locale.outPRO_C_Con_Accumulo
                Else
                    outLocale_PRO_C = locale.outPRO_C_Senza_Accumulo
                End If
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    ' Only windows are handled here. Any other structure type jumps to the end of
                    ' the dispersion loop.
                    If (disp.tipoStrutt <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA) Then GoTo NextDisp

                    ' Only windows facing outside count. The match is against the text form of the
                    ' ESTERNO enum, ignoring case.
                    If (disp.Verso.ToLower <> VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.ESTERNO).ToLower) Then GoTo NextDisp

                    If (Con_Accumulo) Then
                        outDisp_PRO_C = disp.outPRO_C_Con_Accumulo
                    Else
                        outDisp_PRO_C = disp.outPRO_C_Senza_Accumulo
                    End If


                    If (AbilitaTXT) Then swrScrivi.WriteLine("Zona riscaldata " & zona.Descrizione & " - Locale: " & locale.Descrizione & " - T progetto C" & locale.TProgetto_C)
                    If (AbilitaTXT) Then swrScrivi.WriteLine("Dispersione " & disp.Elemento_Disperdente & " - Area: " & Format(disp.AreaNetta, "#,##0.00"))
                    If (AbilitaTXT) Then swrScrivi.WriteLine("Verso " & disp.Verso & " - Direzione: " & disp.Direzione)
                    If (AbilitaTXT) Then swrScrivi.WriteLine("Gamma " & disp.gamma & " - Beta: " & disp.beta)
                    If (AbilitaTXT) Then swrScrivi.WriteLine("")
                    ' Days are indexed 0–30 and hours run from hStart to hEnd inclusive. The trace
                    ' file prints both one-based.
                    For giorno = 0 To 30
                        For nOra = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                            If (AbilitaTXT) Then swrScrivi.WriteLine("GIORNO " & giorno + 1 & " - ORA: " & nOra + 1)
                            If (AbilitaTXT) Then swrScrivi.WriteLine("Temperatura del comune corretta rispetto alla stazione per questo giorno e questa ora " & Me.outPRO_C_Ext.Temperatura_Corretta(giorno, nOra))
                            outDisp_PRO_C.DeltaTeta(giorno, nOra) = Me.outPRO_C_Ext.Temperatura_Corretta(giorno, nOra) - locale.TProgetto_C
                            ' Negative or zero temperature differences are clamped to no gain.
                            ' Heat loss is not subtracted from the room's summer load.
                            If (outDisp_PRO_C.DeltaTeta(giorno, nOra) > 0) Then
                                outDisp_PRO_C.Fi_Tr(giorno, nOra) = disp.Hix(disp.U) * outDisp_PRO_C.DeltaTeta(giorno, nOra)
                            Else
                                outDisp_PRO_C.Fi_Tr(giorno, nOra) = 0
                            End If
                            ' The room value is accumulated rather than assigned, so it collects
                            ' every qualifying window of the room. Nothing in this method clears
                            ' it first.
                            outLocale_PRO_C.Fi_Tr(giorno, nOra) += outDisp_PRO_C.Fi_Tr(giorno, nOra) ' calcolo le rientrate totali di calore del locale sommando tutte le Fi_tr calcolate per ciascuna dispersione

                            If (AbilitaTXT) Then swrScrivi.WriteLine("Delta Teta " & outDisp_PRO_C.DeltaTeta(giorno, nOra))
                            If (AbilitaTXT) Then swrScrivi.WriteLine("fi_Tr " & outDisp_PRO_C.Fi_Tr(giorno, nOra))
                            If (AbilitaTXT) Then swrScrivi.WriteLine("")
                        Next
                    Next
NextDisp:
                Next
            Next
        Next
        If (AbilitaTXT) Then swrScrivi.Close()
    End Sub
    ''' <summary>
    ''' Fills the direct and diffuse daily-maximum dictionaries for every beta and gamma pair found
    ''' among the dispersions. Dispersions sharing a pair map to the same key, so each pair is
    ''' searched only once per day. Later ones skip through the ContainsKey check.
    ''' </summary>
    Private Function Irradianza_Max_Giornaliera_BetaGamma()
        'Cerco il valore massimo giornaliero di irradianza per uno stesso beta e gamma
        'se il txt è abilitato, scrivo quel valore 31 volte nel file txt (una per ogni giorno di luglio)
        On Error Resume Next
        Dim nomeFile As String
        If (AbilitaTXT) Then
            nomeFile = CreaNomeTxt("Irradianza_Max_Giornaliera_BetaGamma" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New StreamWriter(nomeFile & ".txt", False)
        End If
        If (AbilitaTXT) Then swrScrivi.WriteLine("Latitudine utilizzata " & progettoCorrente.istanzaComune.Latitudine_sessagesimale)
        If (AbilitaTXT) Then swrScrivi.WriteLine("")
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            For Each locale As clLocale_11300 In zona.collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    For giorno = 0 To 30
                        ' Only the direct dictionary is checked. Both dictionaries are always
                        ' added to together with the same key, so their keys stay in step.
                        If (outPRO_C_Irr.dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune.ContainsKey(KEY_IrrMax_Giornaliera_per_beta_gamma(giorno, disp.beta, disp.gamma))) Then GoTo Continuo
                        Dim IiDiff As Double = 0
                        Dim IiDiret As Double = 0
                        Dim Ii As Double = 0
                        ' Ii returns the peak total irradiance. Iid and Iib return the diffuse and
                        ' direct parts from that same peak hour, not their own separate maxima.
                        Cerca_Irradianza_Max_Giornaliera_per_beta_gamma(giorno, beta:=disp.beta, gamma:=disp.gamma, Ii:=Ii, Iid:=IiDiff, Iib:=IiDiret)
                        outPRO_C_Irr.dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune.Add(KEY_IrrMax_Giornaliera_per_beta_gamma(giorno, disp.beta, disp.gamma), IiDiret)
                        outPRO_C_Irr.dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune.Add(KEY_IrrMax_Giornaliera_per_beta_gamma(giorno, disp.beta, disp.gamma), IiDiff)
                        If (AbilitaTXT) Then swrScrivi.WriteLine("giorno " & giorno + 1 & " - gamma: " & disp.gamma & " - beta: " & disp.beta)
                        If (AbilitaTXT) Then swrScrivi.WriteLine("Iid " & IiDiff & " - Iib: " & IiDiret & " - Ii: " & Ii)
                        If (AbilitaTXT) Then swrScrivi.WriteLine("")
Continuo:

                    Next
                    If (AbilitaTXT) Then swrScrivi.WriteLine("")
                Next 'For Each disp As clDispersione_11300 In locale.collDispersioni
            Next
        Next
        If (AbilitaTXT) Then swrScrivi.Close()
    End Function

    ''' <summary>
    ''' Fills the given dictionary with the absolute maximum irradiance over all days and hours for
    ''' each beta and gamma pair. Which dictionary is passed, compared by reference, only sets the
    ''' trace file name and the latitude label. The stored values always come from the current
    ''' disp.outPRO_C_Irr, so those must have been computed for the matching latitude before the
    ''' call.
    ''' </summary>
    Private Function Irradianza_Max_Assoluta_BetaGamma(ByRef dictionary As Dictionary(Of String, Double)) As Double
        'Cerco il valore massimo ASSOLUTO di irradianza in tutti gli m i giorni di luglio per uno stesso beta e gamma
        'se il txt è abilitato, scrivo quel valore 1 volta nel file txt
        On Error Resume Next
        Dim boolLat40 As Boolean
        Dim nomefile As String
        ' Any dictionary other than these two leaves boolLat40 False and is labelled as the comune
        ' latitude.
        If (dictionary Is outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_Longitudine40) Then
            boolLat40 = True
        ElseIf (dictionary Is outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune) Then
            boolLat40 = False
        End If
        If (AbilitaTXT) Then
            nomefile = CreaNomeTxt("Irradianza_Max_Assoluta_BetaGamma" & IIf(boolLat40, "_Latitudine40", "_LatitudineComune"))
            swrScrivi = New StreamWriter(nomefile & ".txt", False)
        End If
        If boolLat40 Then
            If (AbilitaTXT) Then swrScrivi.WriteLine("Latitudine utilizzata  40")
        Else
            If (AbilitaTXT) Then swrScrivi.WriteLine("Latitudine utilizzata " & progettoCorrente.istanzaComune.Latitudine_sessagesimale)
        End If

        If (AbilitaTXT) Then swrScrivi.WriteLine("")
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            For Each locale As clLocale_11300 In zona.collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    ' Pairs already in the dictionary are skipped. A second call on the same
                    ' dictionary adds nothing and keeps the earlier values.
                    If (dictionary.ContainsKey(KEY_IrrMax_Assoluta_per_beta_gamma(disp.beta, disp.gamma))) Then GoTo Continuo


                    Dim IimaxAssoluto As Double = Cerca_Irradianza_Max_Assoluta_per_beta_gamma(disp.beta, disp.gamma)
                    dictionary.Add(KEY_IrrMax_Assoluta_per_beta_gamma(disp.beta, disp.gamma), IimaxAssoluto)
                    If (AbilitaTXT) Then swrScrivi.WriteLine("gamma " & disp.gamma & " - beta: " & disp.beta & " valore: " & IimaxAssoluto)

                    If (AbilitaTXT) Then swrScrivi.WriteLine("")
Continuo:

                Next
            Next

        Next
        If (AbilitaTXT) Then swrScrivi.Close()

    End Function
    ''' <summary>
    ''' Scans every dispersion whose beta and gamma exactly equal the given ones. Over the working
    ''' hours of one day, it keeps the hour with the highest total irradiance and copies its total,
    ''' diffuse and direct values. The comparison is strict, so on a tie the first hour wins: hourly
    ''' totals 300, 500, 500 return the second hour. If nothing matches, the ByRef outputs keep the
    ''' caller's values.
    ''' </summary>
    Private Sub Cerca_Irradianza_Max_Giornaliera_per_beta_gamma(nGiorno As Integer, beta As Double, gamma As Double, ByRef Ii As Double, ByRef Iid As Double, ByRef Iib As Double)
        'Cerco il valore massimo giornaliero di irradianza per uno stesso GIORNO,  beta e gamma
        On Error Resume Next
        ' Starting at -1 lets the first hour with a non-negative value be taken, even when it is
        ' 0.
        Dim maxIi As Double = -1
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF

            For Each locale As clLocale_11300 In zona.collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    ' Beta and gamma are compared as exact Double values. Angles differing by any
                    ' rounding count as separate pairs.
                    If (disp.beta = beta And disp.gamma = gamma) Then
                        For nOra = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                            If (disp.outPRO_C_Irr.Ii(nGiorno, nOra) > maxIi) Then
                                Ii = disp.outPRO_C_Irr.Ii(nGiorno, nOra)
                                Iid = disp.outPRO_C_Irr.Iid(nGiorno, nOra)
                                Iib = disp.outPRO_C_Irr.Iib(nGiorno, nOra)
                                maxIi = Ii
                            End If
                        Next
                    End If
                Next
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same scan as the daily search, but across all 31 days, returning only the total. It returns
    ''' -1 when no dispersion has this beta and gamma or the hour range is empty.
    ''' </summary>
    Private Function Cerca_Irradianza_Max_Assoluta_per_beta_gamma(beta As Double, gamma As Double) As Double
        'Cerco il valore massimo assoluto di irradianza in tutti gg i giorni di luglio  per  beta e gamma
        On Error Resume Next
        Dim Ii As Double
        Dim maxIi As Double = -1
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            For Each locale As clLocale_11300 In zona.collLocali

                For Each disp As clDispersione_11300 In locale.collDispersioni
                    If (disp.beta = beta And disp.gamma = gamma) Then
                        For giorno = 0 To 30
                            For nOra = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                                If (disp.outPRO_C_Irr.Ii(giorno, nOra) > maxIi) Then
                                    Ii = disp.outPRO_C_Irr.Ii(giorno, nOra)
                                    maxIi = Ii
                                End If
                            Next

                        Next
                    End If
                Next
            Next
        Next
        Return maxIi
    End Function

    ''' <summary>
    ''' Removes earlier trace files from the temporary folder. Only top-level files matching
    ''' CARICHI_ESTIVI_*.txt are deleted. A file that cannot be deleted does not stop the loop,
    ''' because of On Error Resume Next.
    ''' </summary>
    Protected Sub CancellaRisultatiIntermediVecchi()
        On Error Resume Next
        If Directory.GetFiles(folderTemp).Count > 0 Then
            Dim fileNames As System.Collections.ObjectModel.ReadOnlyCollection(Of String) =
                My.Computer.FileSystem.GetFiles(folderTemp, _
                    Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "CARICHI_ESTIVI_*.txt")

            For Each fileName As String In fileNames
                System.IO.File.Delete(fileName)
            Next

        End If
    End Sub
    ''' <summary>
    ''' Gives every building unit an empty output object in both the with-storage and
    ''' without-storage dictionaries, keyed by GUID. A GUID already present raises on Add, which is
    ''' skipped, so the existing entry stays.
    ''' </summary>
    Private Sub CreoDizionari_UnitaImmobiliari()
        On Error Resume Next
        For Each unitaImm As UnitàImmobiliare In Edificio.UnitàImmobiliari
            dictionaryUI_Con_Accumulo.Add(unitaImm.GUID, New clCalcolo_CarichiEstivi_OUTPUT)
            dictionaryUI_Senza_Accumulo.Add(unitaImm.GUID, New clCalcolo_CarichiEstivi_OUTPUT)
        Next
    End Sub
    ''' <summary>
    ''' Loads each window and opaque structure used by the cooled rooms once, from the current
    ''' relation database, and caches it by structure ID. Windows and opaque structures go into
    ''' separate dictionaries. Both STRUTTURA_OPACA and STRUTTURA_OPACA_APERTURA go into the opaque
    ''' one, and other types are ignored.
    ''' </summary>
    Private Sub CreoDizionari_Finestre_Opache()
        On Error Resume Next
        For Each zona As clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF

            For Each locale As clLocale_11300 In zona.collLocali
                For Each disp As clDispersione_11300 In locale.collDispersioni
                    Select Case disp.tipoStrutt
                        Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                            ' Many dispersions can share one structure ID. The check makes sure
                            ' each is read from the database only once and avoids a duplicate-key
                            ' Add.
                            If (Not dictionaryFINESTRE.ContainsKey(disp.IDStruttura)) Then
                                Dim fin As New Archivi.Elementi.Finestra(Programma.Nome_dbRelazioneCorrente(folderTemp), progettoCorrente, folderTemp)
                                fin.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), disp.IDStruttura, Nothing)
                                dictionaryFINESTRE.Add(disp.IDStruttura, fin)
                                fin = Nothing
                            End If
                        Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                            If (Not dictionaryOPACHE.ContainsKey(disp.IDStruttura)) Then
                                Dim opa As New Archivi.Elementi.Opaca(progettoCorrente, folderTemp)
                                opa.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(folderTemp), disp.IDStruttura, False, Nothing)
                                dictionaryOPACHE.Add(disp.IDStruttura, opa)
                                opa = Nothing
                            End If
                    End Select
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds the envelope calculation with fixed settings: Legge90_STATO_DI_FATTO, the RIFERIMENTO
    ''' envelope mode and the full E_QUANTO_CALCOLO.Tutto scope. It stores the instance in
    ''' istanzaINVOLUCRO, then loads its data and runs it.
    ''' </summary>
    Private Sub Involucro()
        On Error Resume Next
        Dim cosaCalc As E_COSA_CALCOLO = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO
        Dim comeCalcINV As E_COME_CALCOLO_INVOLUCRO = Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO
        'come si calcola
        istanzaINVOLUCRO = New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, "", E_QUANTO_CALCOLO.Tutto, cosaCalc, comeCalcINV)
        istanzaINVOLUCRO.CaricaDati_e_Calcola(Nothing)
    End Sub
End Class
