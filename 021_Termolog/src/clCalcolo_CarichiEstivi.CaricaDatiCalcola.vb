' Runs the summer cooling-load calculation. CaricaDati_e_Calcola loads project data, builds the
' structure and unit dictionaries, works out outdoor conditions and irradiance, then runs
' Carichi_termici twice (first with thermal storage, then without) and saves the key results to
' XML. Con_Accumulo is the shared flag that tells PesoPavimento which per-room output object to
' fill, outPRO_C_Con_Accumulo or outPRO_C_Senza_Accumulo. Optional text traces share the swrScrivi
' writer and file names numbered through nProgr by CreaNomeTxt.
' Lettura_CSV_DatiMeteo_StazioneMeteo fills HashtableDatiMeteo, which DatiEsterni reads for
' humidity and radiation.
Imports System.Math
Imports TERMOLOG.Archivi

Imports TERMOLOG.ArchiviUI.secondoUNI_TS_11300.Calcoli.Aerulico
Imports TERMOLOG.ArchiviUI.secondoUNI_TS_11300.Calcoli.Rendimenti

Imports TERMOLOG.ArchiviUI.secondoUNI_TS_11300.clEdificio
Imports TERMOLOG.IFC_Export2
Imports TERMOLOG.Strumenti

Partial Public Class clCalcolo_CarichiEstivi


    'pelliccia parete (progetto -->edificio-->dispsersione-->tipo stuttura=pareteopaca-->id struttura=???)
    'vediamo tipo struttura e id per attaccarsi al progetto ed arrivare all'elementoopaco letto da db con struttia piena


    Private Sub PesoPavimento()
        ' Runtime errors are ignored and execution resumes at the next statement, so a failure on
        ' one structure or room skips only the statement that failed.
        On Error Resume Next
        If AbilitaTXT Then
            ' The suffix keeps the two Carichi_termici passes apart in the trace folder, since
            ' both call this routine.
            Dim fileName = CreaNomeTxt("PesoPavimento" & IIf(Me.Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New System.IO.StreamWriter(fileName & ".txt", False)
        End If

        For Each ZonaR As Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate_conRAFF
            For Each Locale As Edificio.clLocale_11300 In ZonaR.collLocali
                If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata " & ZonaR.Descrizione & " - Locale: " & Locale.Descrizione)
                Dim outPRO_C_Locale As Edificio.clLocale_OUTPUT_PRO_C = Nothing
                ' The pass chosen by Con_Accumulo decides which output object receives
                ' PesoPavimento.
                If Me.Con_Accumulo Then outPRO_C_Locale = Locale.outPRO_C_Con_Accumulo Else outPRO_C_Locale = Locale.outPRO_C_Senza_Accumulo

                Dim sommaParetiVsEsterno As Double = 0
                Dim sommaParetiVsLocaleinternoAllaZona As Double = 0
                Dim sommaPavimentiCoperture As Double = 0
                For Each Dispers As Edificio.clDispersione_11300 In Locale.collDispersioni
                    ' Only opaque structures add mass; windows and other structure types are
                    ' skipped.
                    Select Case Dispers.tipoStrutt
                        Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            Dim strutturaSTRUTTURE As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.RecuperaStruttura(Dispers.tipoStrutt, Dispers.IDStruttura, False)
                            Dim opaca As Archivi.Elementi.Opaca = Me.dictionaryOPACHE(Dispers.IDStruttura)
                            Select Case strutturaSTRUTTURE.TipoOpaca
                                Case clProprietaProgetto.E_TIPO_OPACA.PARETE
                                    ' Verso is compared in lower case on both sides; walls facing
                                    ' any other direction add nothing.
                                    Select Case Dispers.Verso.ToLower
                                        Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToLower
                                            sommaParetiVsEsterno += opaca.MassaTotale(False)
                                        Case ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower
                                            sommaParetiVsLocaleinternoAllaZona += opaca.MassaTotale(False)
                                    End Select
                                ' Roofs, ceilings and floors share one sum, which is halved in the
                                ' formula below.
                                Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO, clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                    sommaPavimentiCoperture += opaca.MassaTotale(False)
                            End Select
                            opaca = Nothing
                            strutturaSTRUTTURE = Nothing
                    End Select
                Next

                ' Exterior walls count in full, while walls toward unheated zones and horizontal
                ' elements count half, all per square metre of useful area. Example: 300 + 200/2 +
                ' 400/2 = 600, and with SUtile 20 this gives 30. A zero SUtile gives Infinity or
                ' NaN, not an error.
                outPRO_C_Locale.PesoPavimento = (sommaParetiVsEsterno + sommaParetiVsLocaleinternoAllaZona / 2 + sommaPavimentiCoperture / 2) / Locale.SUtile

                If AbilitaTXT Then swrScrivi.WriteLine("sommaParetiVsEsterno " & CStr(sommaParetiVsEsterno))
                If AbilitaTXT Then swrScrivi.WriteLine("sommaParetiVsLocaleinternoAllaZona " & CStr(sommaParetiVsLocaleinternoAllaZona))
                If AbilitaTXT Then swrScrivi.WriteLine("sommaPavimentiCoperture " & CStr(sommaPavimentiCoperture))

                If AbilitaTXT Then swrScrivi.WriteLine("SUtile " & CStr(Locale.SUtile))
                If AbilitaTXT Then swrScrivi.WriteLine("PesoPavimento " & CStr(outPRO_C_Locale.PesoPavimento))
                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next
        Next
        ' The writer is only open when tracing is enabled, so it is only closed then.
        If AbilitaTXT Then swrScrivi.Close()
    End Sub
    Private Sub Carichi_termici()
        On Error Resume Next

        ' Each pass advances the progress bar four times, so the two passes use 8 of the 12 steps
        ' set in CaricaDati_e_Calcola.
        If mostraStato Then Me.Stato.Text = My.Resources.Rientrate_di_calore : Progress.Value += 1 : Application.DoEvents()

        ' Runs at the start of every pass so the current pass's output objects get their value
        ' before the load steps below.
        PesoPavimento()

        Me.Rientrate_di_calore_per_trasmissione_SERRAMENTI()
        Me.Rientrate_di_calore_per_trasmissione_OPACHE()

        Me.Rientrate_di_calore_per_irraggiamento_SERRAMENTI()

        If mostraStato Then Me.Stato.Text = My.Resources.Carichi_interni : Progress.Value += 1 : Application.DoEvents()

        Me.Carichi_interni_Illuminazione()
        Me.Carichi_interni_Macchinari()
        Me.Carichi_interni_Persone()
        Me.Carichi_interni_Sommatorie()

        If mostraStato Then Me.Stato.Text = My.Resources.Area_esterna_e_infiltrazioni : Progress.Value += 1 : Application.DoEvents()

        Me.Area_Esterna_e_Infiltrazioni()


        If mostraStato Then Me.Stato.Text = My.Resources.Giorno_e_mese_massimi : Progress.Value += 1 : Application.DoEvents()

        ' Room-level loads and peak day and month come first; the unit and project level ones
        ' follow.
        Me.Carichi_termici_interni_per_Locale()
        Me.Giorno_e_Mese_Massimi_per_Locale()

        Me.Carichi_termici_interni_per_UI_per_Progetto()
        Me.Giorno_e_Mese_Massimi_per_UI_per_Progetto()

    End Sub

    Private Sub Cancella_TXT_Vecchi_Folder(ByVal folder As String)
        On Error Resume Next
        ' If the folder is missing, GetFiles raises an error, which On Error Resume Next swallows,
        ' and nothing is deleted.
        If IO.Directory.GetFiles(folder).Length > 0 Then
            ' Only top-level files carrying the CARICHI_ESTIVI_ prefix that CreaNomeTxt produces
            ' are removed.
            Dim TXTToDelete() As String = IO.Directory.GetFiles(folder, "CARICHI_ESTIVI_*.txt", IO.SearchOption.TopDirectoryOnly)
            EliminaFiles(TXTToDelete)
        End If
    End Sub
    Private Sub Cancella_TXT_Vecchi()
        On Error Resume Next
        Cancella_TXT_Vecchi_Folder(Me.folderTemp)
        ' Both the temp folder and its results subfolder are cleared, since CreaNomeTxt writes
        ' into the latter.
        Cancella_TXT_Vecchi_Folder(Folder_Temp_Risultati(Me.folderTemp))
    End Sub

    Private Function CreaNomeTxt(ByVal parteDinamica As String) As String
        On Error Resume Next

        ' nProgr is shared and only ever grows here, so trace files sort in call order.
        nProgr += 1

        Dim fileName As String = Folder_Temp_Risultati(Me.folderTemp) & "\"
        ' Example: nProgr 6 and "DatiEsterni" give "CARICHI_ESTIVI_007_DatiEsterni". No extension
        ' is added, so callers append ".txt".
        fileName &= "CARICHI_ESTIVI_" & nProgr.ToString("000") & "_" & parteDinamica

        Return fileName
    End Function

    Private Sub DatiEsterni()
        On Error Resume Next

        'Render Txt
        If AbilitaTXT Then
            Dim fileName As String = Me.CreaNomeTxt("DatiEsterni")
            swrScrivi = New IO.StreamWriter(fileName & ".txt", False)
        End If

        ' Covers 31 days, indices 0 to 30. Tmax and Tmin are filled by the call below through its
        ' arguments.
        For nGiorno As Integer = 0 To 30
            Dim Tmax, Tmin As Double
            Me.function_Temperatura_MinMax_Giorno_Stazione(nGiorno, Tmax, Tmin)

            ' Daily range is Tmax minus Tmin; Temperatura_Delta stores the day's maximum.
            Me.outPRO_C_Ext.Escursione_giornaliera(nGiorno) = Tmax - Tmin
            Me.outPRO_C_Ext.Temperatura_Delta(nGiorno) = Tmax

            If AbilitaTXT Then swrScrivi.WriteLine("GIORNO " & CStr(nGiorno + 1) & " - Escursione: " & CStr(Me.outPRO_C_Ext.Escursione_giornaliera(nGiorno)))

            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' Both hour bounds come from the project settings and are inclusive.
            For enOra As Integer = progettoCorrente.CarichiEstivi_hStart To progettoCorrente.CarichiEstivi_hEnd
                If AbilitaTXT Then swrScrivi.WriteLine("GIORNO " & CStr(nGiorno + 1) & " - ORA: " & CStr(enOra + 1))


                ' The manual override flag governs both temperature and humidity, using the values
                ' typed on the summer-loads sheet.
                If progettoCorrente.CarichiEstivi_ImpostaCC Then
                    'devo impostare il valore definito a mano nella scheda di carichi estivi
                    Me.outPRO_C_Ext.Temperatura_Corretta(nGiorno, enOra) = progettoCorrente.CarichiEstivi_Temp
                Else
                    'calcolato rispetto stazione meteo
                    Me.outPRO_C_Ext.Temperatura_Corretta(nGiorno, enOra) = Me.function_Temperatura_Comune_Corretta_Rispetto_Stazione(nGiorno, enOra)
                End If
                If progettoCorrente.CarichiEstivi_ImpostaCC Then
                    'devo impostare il valore definito a mano nella scheda di carichi estivi
                    Me.outPRO_C_Ext.Umidita(nGiorno, enOra) = progettoCorrente.CarichiEstivi_fiUmi
                Else
                    'calcolato dai dati meteo
                    Me.outPRO_C_Ext.Umidita(nGiorno, enOra) = CType(HashtableDatiMeteo(function_KEY_HashtableDatiMeteo(progettoCorrente.CarichiEstivi_mese, nGiorno, enOra)), STRUCT_DATO_METEREOLOGICO).Umidita
                End If


                ' Radiation is always taken from the weather data, even when the manual override
                ' is on.
                Me.outPRO_C_Ext.Radiazione(nGiorno, enOra) = CType(HashtableDatiMeteo(function_KEY_HashtableDatiMeteo(progettoCorrente.CarichiEstivi_mese, nGiorno, enOra)), STRUCT_DATO_METEREOLOGICO).Radiazione

                If AbilitaTXT Then swrScrivi.WriteLine("Temperatura Corretta rispetto al comune " & CStr(Me.outPRO_C_Ext.Temperatura_Corretta(nGiorno, enOra)))

                If AbilitaTXT Then swrScrivi.WriteLine("Umidità stazione " & CStr(Me.outPRO_C_Ext.Umidita(nGiorno, enOra)))

                If AbilitaTXT Then swrScrivi.WriteLine("Radiazione stazione " & CStr(Me.outPRO_C_Ext.Radiazione(nGiorno, enOra)))

                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next 'Ora
        Next 'Giorno

        If AbilitaTXT Then swrScrivi.Close()

    End Sub

    Public Sub CaricaDati_e_Calcola()
        On Error Resume Next

        If Me.mostraStato Then
            ' A private status form is created only when neither control was supplied; otherwise
            ' the supplied progress bar and label are reused.
            If Me.progressBar Is Nothing AndAlso Me.lblStato Is Nothing Then
                frm = New frmStatus
                frm.Text = My.Resources.Calcolo_carichi_estivi
                frm.butAnnulla.Visible = False
                ' Twelve matches the progress increments: four here plus four in each of the two
                ' Carichi_termici passes.
                frm.ProgressBar1.Maximum = 12
                frm.Show()
                frm.TopMost = True
                Application.DoEvents()
            Else
                Me.progressBar.Maximum = 12
                Me.progressBar.Value = 0
                Me.lblStato.Text = My.Resources.Calcolo_carichi_estivi
            End If
        End If

        If Me.mostraStato Then Me.Stato.Text = My.Resources.Caricamento_dati : Me.Progress.Value += 1 : Application.DoEvents()

        Me.CaricaDati()
        ' These dictionaries must exist before the later steps; PesoPavimento reads opaque
        ' structures from dictionaryOPACHE.
        Me.CreoDizionari_Finestre_Opache()
        Me.CreoDizionari_UnitaImmobiliari()

        If Me.mostraStato Then Me.Stato.Text = My.Resources.Recupero_dati_relativi_alla_st : Me.Progress.Value += 1 : Application.DoEvents()


        Me.CancellaRisultatiIntermediVecchi()

        Me.Involucro()

        Me.DatiEsterni()

        If mostraStato Then Me.Stato.Text = My.Resources.Calcolo_irradianza_con_40_lati : Me.Progress.Value += 1 : Application.DoEvents()

        ' The True run stores its peaks in the Longitudine40 dictionary; the False run below uses
        ' the LongitudineComune one.
        Me.Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa(True)
        Me.Irradianza_Diretta_Diffusa_Sulla_Superficie_Singola_Dispersione(True)
        Me.Irradianza_Max_Assoluta_BetaGamma(Me.outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_Longitudine40)

        If mostraStato Then Me.Stato.Text = My.Resources.Calcolo_irradianza_latitudine_ : Me.Progress.Value += 1 : Application.DoEvents()

        Me.Frazionamento_IrradianzaOrizzontale_Diretta_e_Diffusa(False)
        Me.Irradianza_Diretta_Diffusa_Sulla_Superficie_Singola_Dispersione(False)
        Me.Irradianza_Max_Assoluta_BetaGamma(Me.outPRO_C_Irr.dictionary_IiMax_Assoluta_BetaGamma_LongitudineComune)

        ' Daily maxima are computed only after both irradiance runs have finished.
        Me.Irradianza_Max_Giornaliera_BetaGamma()

        ' Con_Accumulo must be set before each pass because PesoPavimento reads it to choose the
        ' output objects.
        Me.Con_Accumulo = True
        Me.Carichi_termici()
        Me.Con_Accumulo = False
        Me.Carichi_termici()

        ' The envelope instance is released only after both passes have used it.
        Me.istanzaINVOLUCRO = Nothing

        Me.RisultatiImportanti = New clRisultatiImportanti_CarichiEstivi(Me.folderTemp)
        Me.RisultatiImportanti.ProgettoCorrente = ClGlobal.prog

        Me.RisultatiImportanti.MettiDaParteRisultatiImportanti(Me)
        Me.RisultatiImportanti.SalvaXML()

        ' Only the form created here is closed; supplied controls are left as they are.
        If Me.mostraStato And Me.frm IsNot Nothing Then
            Me.frm.Close()
            Me.frm.Dispose()
            Me.frm = Nothing
        End If

    End Sub

    Private Sub Lettura_CSV_DatiMeteo_StazioneMeteo()
        ' The file number is taken before Try so that Catch can close the same file.
        Dim f As Integer = FreeFile()
        Try

            'Carico i dati della provincia interessata
            Dim PathFileCSV As String = System.IO.Path.Combine(Folder_Eseguibile_Archivi, progettoCorrente.istanzaComune.Stazione.Provincia & ".csv")
            FileOpen(f, PathFileCSV, OpenMode.Input)

            Dim i As Integer = 0
            Dim flagSpostamento As Boolean = False
            ' i is incremented before use, so the first row goes to arrayDatiMeteo(1) and index 0
            ' is never filled.
            Do While Not EOF(f)
                i += 1
                'Mi salvo i dati di ogni riga del csv
                Dim rigacsv As String = LineInput(f)
                ' Val only reads a period as the decimal mark, so "28,5" becomes "28.5".
                rigacsv = Replace(rigacsv, ",", ".")
                Dim str() As String = Split(rigacsv, ";")
                Dim numGiorno As Integer = Val(str(0))              'GIORNO FORMAT INT
                Dim MeseGiorno As Integer = Val(str(1))             'MESE FORMAT INT
                Dim OraGiorno As Integer = Val(str(2))              'ORA FORMAT INT
                ' Once an hour 0 appears, that row and every later row are shifted up by one,
                ' since the flag never resets. Hours 0–23 then become 1–24 and the key below turns
                ' them back into 0–23.
                If OraGiorno = 0 Then flagSpostamento = True
                If flagSpostamento Then OraGiorno += 1
                arrayDatiMeteo(i).Temperatura = Val(str(3))         'TEMPERATURA FORMAT DOUBLE
                arrayDatiMeteo(i).Radiazione = Val(str(4))          'RADIAZIONE FORMAT DOUBLE
                arrayDatiMeteo(i).Umidita = Val(str(5))             'UMIDITA FORMAT DOUBLE
                arrayDatiMeteo(i).Vento = Val(str(6))               'VENTO FORMAT DOUBLE

                'Creo istanza in cui inserisco i dati del singolo ora del singolo giorno del singolo mese
                Me.HashtableDatiMeteo.Add(function_KEY_HashtableDatiMeteo(numGiorno - 1, MeseGiorno - 1, OraGiorno - 1), arrayDatiMeteo(i))
            Loop
            'Chiudo il file csv
            FileClose(f)
        Catch ex As Exception
            ' The file is closed and the error message is shown. Rows already added stay in
            ' HashtableDatiMeteo.
            FileClose(f)
            MsgBox(ex.Message)
        End Try

    End Sub




End Class
