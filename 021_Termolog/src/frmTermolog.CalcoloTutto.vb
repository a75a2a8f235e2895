' Runs the whole energy calculation from the Home results panel and shows its outcome in the
' results grids and tabs. The main routine picks a calculation decree, runs one of three engines
' (CENED+2, CONSIP diagnosis or the 2014 Legge 90 calculation), fills the grids, then shows or
' hides results and tabs according to the enabled modules. The regional path shows the results
' inside ctrDetrazioni; the other path shows them on CtrHOME_Risultati1. The decree choice is
' stored on progettoCorrente before the engine runs. The remaining routines delete temporary
' output files from the temp folder so stale results are not reloaded.
Imports TERMOLOG.Archivi
Imports TERMOLOG.BonusFiscali
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' With On Error Resume Next, a statement that fails is skipped and the routine carries on, so
    ''' it still reaches the end where autosave is re-enabled and the cursor restored. ConControlli
    ''' only becomes True on the Legge 90 engine path; it later drives error display, the
    ''' ProgettoCalcolato flag and the automatic verification for SuperBonus designers.
    ''' </summary>
    Private Sub CtrHOME_Risultati_CalcoloTutto(Optional ByVal calcoloPerSuperBonus As Boolean = False, Optional regionale As Boolean = False)
        On Error Resume Next
        Dim ConControlli As Boolean = False
        SoloVerifiche = False

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Programma.VersioneDEMO Then
            If progettoCorrente.SoloCERTIFICAZIONE Then
                AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Certificatore, True)
            Else
                AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.DIAGNOSI, True)
            End If
            Exit Sub
        End If

        Dim verificheConTipologea As Boolean

        Cursor = Cursors.WaitCursor

        If btnInvolucro_Salva.Checked Then
            AggiornaDispersioni(False)
        End If

        ' Autosave stays inhibited for the whole calculation and is released again just before the
        ' cursor returns to an arrow.
        IO_AutoSave_InibisciTemporaneo(True)

        CtrHOME_Risultati_EliminaFilesCalcolo()

        Cursor = Cursors.WaitCursor
        CtrHOME_Risultati1.Modalita_STO_CALCOLANDO()

        ' Lets the UI repaint the "calculating" state before the long engine run blocks the
        ' message loop.
        Application.DoEvents()

        If newTabVerifiche.Visible Then
            Controlli_Istanzia_VERIFICHE()      'istanzia e carica i dati nella UI
        End If

        Dim verificheLombardia As Boolean = False
        Dim motoreSelezionato As Boolean = True

        ' A SuperBonus calculation skips decree selection, so motoreSelezionato stays True and
        ' verificheConTipologea stays False.
        If calcoloPerSuperBonus = False Then
            ' When selection reports False, no engine runs: the previous run's results are
            ' reloaded into the grids, and Grid90 is reloaded only if its results file exists.
            If CtrHOME_Risultati_SelezionaMotoreCalcolo(regionale) = False Then
                GridCalcolo_Carica_Ultimo_Calcolo_Effettuato(CtrHOME_Risultati1.GrigliaIndiciERendimenti, False)

                If System.IO.File.Exists(fileRisultati_Griglia90_XML) Then
                    Grid90_Carica_Ultimo_Calcolo_Effettuato()
                End If
                motoreSelezionato = False
            Else
                ' The Naevlarix engine counts for the calculation when not regional and for the
                ' verification when regional, e.g. IsCalcolatoMotoreNaevlarix=True with
                ' regionale=False gives True; Lombardia projects then pass the typology flag to
                ' the Legge 90 run.
                verificheLombardia = (progettoCorrente.IsCalcolatoMotoreNaevlarix AndAlso Not regionale) OrElse (progettoCorrente.IsVerificatoMotoreNaevlarix AndAlso regionale)
                verificheConTipologea = progettoCorrente.IsLombardia AndAlso verificheLombardia
            End If
        End If

        If motoreSelezionato Then
            ' The engine is chosen with the same calculation-versus-verification pattern as above,
            ' applied to CENED+2; that branch leaves ConControlli False.
            If (progettoCorrente.IsCalcolatoMotoreCENED2 AndAlso Not regionale) OrElse (progettoCorrente.IsVerificatoMotoreCENED2 AndAlso regionale) Then

                CtrHOME_Risultati_Calcolo_CENED2(regionale, ConControlli, usaAnagraficheFakeCENED)

            Else
                'altrimenti calcolo 2014

                If progettoCorrente.isDiagnosiCONSIP Then
                    CtrHOME_Risultati_Calcolo_DiagnosiConsip(CtrHOME_Risultati1.getlblTitolo, CtrHOME_Risultati1.getProgressBar1, CtrHOME_Risultati1.getlblStato)
                Else

                    CtrHOME_Risultati_Calcolo_2014_Legge90(CtrHOME_Risultati1.getlblTitolo, CtrHOME_Risultati1.getProgressBar1, CtrHOME_Risultati1.getlblStato, verificheConTipologea, regionale)
                    ConControlli = True
                End If


                If regionale Then

                    ' On the regional path only the ctrDetrazioni grid gets its columns; the Home
                    ' grids are left as they are.
                    CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)  'aggiunge colonne

                Else
                    ' The ctrDetrazioni grid is also prepared on the non-regional path, but only
                    ' when that control exists and regional calculation is not allowed for the
                    ' project; the Home grid is always prepared.
                    If ctrDetrazioni IsNot Nothing Then
                        If progettoCorrente.Permetto_CalcoloRegionale = False Then
                            CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)  'aggiunge colonne
                        End If
                    End If

                    CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, CtrHOME_Risultati1.GrigliaIndiciERendimenti)  'aggiunge colonne
                End If

                ' For SuperBonus the certification list holds only the current building's GUID;
                ' otherwise the list is rebuilt by Recupero_CertificazioniCalcolate_2013.
                If calcoloPerSuperBonus Then
                    lista_CertificazioniCalcolate_2016 = New List(Of String)
                    lista_CertificazioniCalcolate_2016.Add(pEdificio.GUID)

                Else
                    Recupero_CertificazioniCalcolate_2013(False)
                End If

                If regionale Then
                    ' The "VERIFICHE" argument is passed only for the regional grid; every other
                    ' grid receives an empty string.
                    GridCalcolo_Mostra_Risultati_2013_Legge90(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, "", 0, "VERIFICHE", False)

                Else
                    If ctrDetrazioni IsNot Nothing Then
                        If progettoCorrente.Permetto_CalcoloRegionale = False Then
                            GridCalcolo_Mostra_Risultati_2013_Legge90(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, "", 0, "", False)
                        End If
                    End If

                    GridCalcolo_Mostra_Risultati_2013_Legge90(CtrHOME_Risultati1.GrigliaIndiciERendimenti, "", 0, "", False)
                    CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_Grid90, CtrHOME_Risultati1.getGrid90)  'aggiunge colonne
                    Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90(CtrHOME_Risultati1.getGrid90, "", 0)


                End If
            End If
        End If

        If ConControlli Then ClGlobal.ProgettoCalcolato() 'imposta variabile booleana, serve per la stampa in context menu

        CtrHOME_Risultati1.ResettaGrafici()

        Application.DoEvents()


        CtrHOME_Risultati1.Modalita_MOSTRA_RISULTATI()  'mostra mondi+risultati principali e toglie il resto

        Dim verificheCompleteTipologia As Boolean = False       'Se nonversione di prova CALCOLA CERTIFICAZIONE-TIPOLOGIA

        'SuperBonus 110%: passa direttamente alla gestione asseverazione Detrazioni
        If regionale Then
            ' The flag must be set before the tab click so the tab-change handling keeps the grid
            ' just filled; it is reset at the end of the branch.
            cambioTABchiamato = True    'così non pulisce la griglia
            newTabVerifiche.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)    'tiene questo per istanziare la classe
            ctrDetrazioni.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
            ctrDetrazioni.BringToFront()
            ctrDetrazioni.Visible = True
            ' Aggiorna runs after the tab click and after the results are shown, because only then
            ' is the UI it loads data into in place.
            ctrDetrazioni.CtrIndiciCalcolo.Aggiorna()       'Ora UI è caricata, carico i dati delle verifiche
            If ConControlli Then
                ctrDetrazioni.CtrIndiciCalcolo.MostraErroriCalcolo("")
            Else

                ' Without controls, the message only appears when the verification engine is
                ' CENED+2 and that engine produced no reports at all, which means it stopped
                ' before calculating.
                If progettoCorrente.IsVerificatoMotoreCENED2 Then
                    If CENED20.ClCENED_Plus_2_0.segnalazioniXML.Count = 0 Then
                        ctrDetrazioni.CtrIndiciCalcolo.MostraErroriCalcolo("Il motore CENED+2 si è interrotto senza avviare il calcolo. Seleziona il pulsante ""Calcolo"" per riprovare")
                    End If
                End If

            End If

            ' SuperBonus designers get the verification launched automatically, but only after a
            ' run that produced controls.
            If ClGlobal.prog.SuperBonusProgettista Then
                If ConControlli Then
                    btnVerifica_Click(Nothing, EventArgs.Empty)
                End If
            End If

            cambioTABchiamato = False
        Else
            'Regione al di fuori della 10 (naevlarix, ecc...)
            If ctrDetrazioni IsNot Nothing Then
                If progettoCorrente.Permetto_CalcoloRegionale = False Then
                    ctrDetrazioni.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
                End If
            End If
            CtrHOME_Risultati1.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
            CtrHOME_Risultati1.Mostra()

            ' SuperBonus projects use the results-specific error view; all others use the general
            ' one.
            If ClGlobal.prog.SuperBonus Then
                CtrHOME_Risultati1.MostraErroriCalcolo_Risultati()
            Else
                CtrHOME_Risultati1.MostraErroriCalcolo()
            End If
        End If

        ' Full typology results are allowed with the CerOPro module; otherwise they depend on the
        ' intervention type. With Diagnosi plus Contabilizzazione enabled, either of those
        ' intervention types qualifies; with Diagnosi alone only NN_Diagnosi does. Either way
        ' SoloCERTIFICAZIONE must be False. Example: Diagnosi enabled, Contabilizzazione not, type
        ' NN_Contabilizzazione gives False.
        verificheCompleteTipologia = Abilitazione.AbilitatoCerOPro(True)
        If verificheCompleteTipologia = False Then
            If Abilitazione.AbilitatoDiagnosi(True) AndAlso Abilitazione.AbilitatoContabilizzazione(True) Then
                verificheCompleteTipologia = (progettoCorrente.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi OrElse progettoCorrente.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Contabilizzazione) AndAlso progettoCorrente.SoloCERTIFICAZIONE = False
            End If
        End If
        If verificheCompleteTipologia = False Then
            If Abilitazione.AbilitatoDiagnosi(True) Then
                verificheCompleteTipologia = progettoCorrente.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Diagnosi AndAlso progettoCorrente.SoloCERTIFICAZIONE = False
            End If
        End If

        ' Without full results, the details tab is removed on the regional path and for SuperBonus
        ' projects without regional calculation, and the Home panel drops its principal results.
        If Not verificheCompleteTipologia Then
            If regionale Then
                'verifiche regione
                ctrDetrazioni.TabControlDetrazioni.TabPages.Remove(ctrDetrazioni.TabDettagli)
            Else
                If progettoCorrente.SuperBonus Then
                    If progettoCorrente.Permetto_CalcoloRegionale = False Then
                        ctrDetrazioni.TabControlDetrazioni.TabPages.Remove(ctrDetrazioni.TabDettagli)
                    End If
                End If
                CtrHOME_Risultati1.togliRisultatiPrincipali()
            End If
        End If

        IO_AutoSave_InibisciTemporaneo(False)
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Writes the decree for the last calculation and/or last verification onto progettoCorrente,
    ''' and every branch shown returns True. A calculation also sets the verification decree to the
    ''' same value, except for Lombardia non-certification projects, where this is done only when
    ''' Progettista is set. A verification touches only DecretoUltimaVerifica.
    ''' </summary>
    Private Function CtrHOME_Risultati_SelezionaMotoreCalcolo(verifiche As Boolean) As Boolean
        On Error Resume Next

        ' Outside Lombardia the project's own Decreto is used unchanged.
        If Not progettoCorrente.IsLombardia Then

            If verifiche Then
                progettoCorrente.DecretoUltimaVerifica = progettoCorrente.Decreto
            Else
                progettoCorrente.DecretoUltimoCalcolo = progettoCorrente.Decreto
                progettoCorrente.DecretoUltimaVerifica = progettoCorrente.DecretoUltimoCalcolo
            End If

            Return True

        End If

        'sceta il motore di calcolo
        If progettoCorrente.SoloCERTIFICAZIONE Then
            If verifiche Then
                progettoCorrente.DecretoUltimaVerifica = TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
            Else
                progettoCorrente.DecretoUltimoCalcolo = TERMOLOG.Archivi.clProgetto.eDECRETO.Legge90_LOMBARDIA
                progettoCorrente.DecretoUltimaVerifica = progettoCorrente.DecretoUltimoCalcolo
            End If
            Return True
        End If

        If verifiche Then
            ' DecretoNaevlarixLombardia picks between the Naevlarix decree and the Lombardia
            ' decree, e.g. True gives Legge90_NORMATIVA_NAEVLARIX.
            If progettoCorrente.DecretoNaevlarixLombardia Then
                progettoCorrente.DecretoUltimaVerifica = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
            Else
                progettoCorrente.DecretoUltimaVerifica = clProgetto.eDECRETO.Legge90_LOMBARDIA
            End If
        Else
            If progettoCorrente.DecretoNaevlarixLombardia Then
                progettoCorrente.DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
            Else
                progettoCorrente.DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_LOMBARDIA
            End If


            'Nel caso di verifica, il calcolo ha già stabilito quale motore utilizzare (se DPR00412 o Lombardia).
            If progettoCorrente.Progettista Then
                progettoCorrente.DecretoUltimaVerifica = progettoCorrente.DecretoUltimoCalcolo
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Preselects the current engine in the dialog. Only OK writes the choice back to
    ''' DecretoNaevlarixLombardia and returns True. Cancel leaves it unchanged and returns False.
    ''' </summary>
    Private Function CtrHOME_Risultati_MostraMotoreCalcolo() As Boolean
        On Error Resume Next

        Using frm As New frmMotoreCalcolo
            ' A True DecretoNaevlarixLombardia maps to the MotoreTermolog option and False to
            ' MotoreCened; on OK, MotoreTermolog is written back as the flag.
            If progettoCorrente.DecretoNaevlarixLombardia Then
                frm.MotoreTermolog = True
            Else
                frm.MotoreCened = True
            End If
            If frm.ShowDialog() = DialogResult.OK Then
                progettoCorrente.DecretoNaevlarixLombardia = frm.MotoreTermolog
                Return True
            End If
        End Using

        Return False

    End Function


    Public Shared Sub CtrHOME_Risultati_EliminaFilesCalcolo()
        On Error Resume Next

    End Sub

    ''' <param name="guid">Se guid lasciato vuoto, cancella solo i files senza calcolo specifci in base a guid passato</param>
    Private Sub CtrHOME_Risultati_EliminaFilesCalcolo_Diagnosi(guid As String)
        On Error Resume Next

        Dim files As String() = IO.Directory.GetFiles(FolderTemp, "GestioneProblematicheCalcolo_*.xml", IO.SearchOption.TopDirectoryOnly)
        If files.Count > 0 Then Programma.EliminaFiles(files)

        Dim fileCancella As New List(Of String)

        fileCancella.Clear()

        fileCancella.Add("Diagnosi_consumi_1_*.xml")
        fileCancella.Add("Diagnosi_costi_1_*.xml")
        fileCancella.Add("Diagnosi_consumi_2_*.xml")
        fileCancella.Add("Diagnosi_costi_2_*.xml")

        fileCancella.Add("Certificazione_OUTPUT_DIAGNOSI_*.xml")
        fileCancella.Add("Certificazione_OUTPUT_MIGLIORATO_*.xml")
        fileCancella.Add("Certificazione_OUTPUT_MIGLIORATO_DIAGNOSI_*.xml")

        fileCancella.Add("CHART_DIAGNOSI*.html")
        fileCancella.Add("CHART_DIAGNOSI*.js")

        fileCancella.Add("CONFRONTA_SCENARI_*.html")
        fileCancella.Add("CONFRONTA_SCENARI_TAILORED_*.html")

        fileCancella.Add("Diagnosi_1_*.xml")
        fileCancella.Add("Diagnosi_2_*.xml")

        fileCancella.Add("DettagliCalcolo_DIAGNOSI_0_.xml")
        fileCancella.Add("DettagliCalcolo_DIAGNOSI_MIGLIORATO_*.xml")
        fileCancella.Add("DettagliCalcolo_MIGLIORATO_*.xml")

        fileCancella.Add("Diagnosi_DettagliImpianto_SF_TAILORED.xml")
        fileCancella.Add("Diagnosi_Involucro_SF_TAILORED.xml")
        fileCancella.Add("Risultati_INVOLUCRO_DIAGNOSI_0_1_.xml")
        fileCancella.Add("Risultati_INVOLUCRO_DIAGNOSI_2_1_.xml")
        fileCancella.Add("Risultati_INVOLUCRO_DIAGNOSI_MIGLIORATO_*.xml")
        fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*.xml")

        fileCancella.Add("Certificazione_OUTPUT_DIAGNOSI_2_*.xml")
        fileCancella.Add("ECOBONUS_SCENARI_*.htm")
        fileCancella.Add("CONFRONTA_15459_*.html")
        fileCancella.Add("CONFRONTA_15459_GRAFICI.html")
        fileCancella.Add("CONFRONTA_15459_GRAFICI1.js")
        fileCancella.Add("CONFRONTA_15459_GRAFICI2.js")
        fileCancella.Add("CONFRONTA_15459_GRAFICI3.js")
        fileCancella.Add("ScenarioCalcolato*.xml")

        Dim lf As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

        ' Each pattern lists the top level of the temp folder again, so a file already removed by
        ' an earlier, overlapping pattern is not listed twice. For example,
        ' "CONFRONTA_SCENARI_*.html" already catches the TAILORED file. Under On Error Resume
        ' Next, a file that cannot be deleted is skipped.
        For Each sf As String In fileCancella

            lf = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchTopLevelOnly, sf)

            If lf Is Nothing Then Continue For
            If lf.Count = 0 Then Continue For

            For Each s As String In lf
                IO.File.Delete(s)
            Next
        Next


    End Sub

    ''' <param name="guid">Se guid lasciato vuoto, cancella solo i files senza calcolo specifci in base a guid passato</param>
    Private Sub CtrHOME_Risultati_EliminaFilesCalcolo_Confronta(guid As String)
        On Error Resume Next


        Dim files As String() = IO.Directory.GetFiles(FolderTemp, "GestioneProblematicheCalcolo_*.xml", IO.SearchOption.TopDirectoryOnly)
        If files.Count > 0 Then Programma.EliminaFiles(files)


        Dim fileCancella As New List(Of String)

        Dim lf As System.Collections.ObjectModel.ReadOnlyCollection(Of String)

        If guid = "" Then
            fileCancella.Add("CertificazioneLineeGuida_EPgl1.png")
            fileCancella.Add("CertificazioneLineeGuida_EPgl2.png")
            fileCancella.Add("CONFRONTA_15459_HOME.htm")
            fileCancella.Add("CONFRONTA_CONFRONTA_HOME.html")
            fileCancella.Add("CONFRONTA_HOME.html")
            fileCancella.Add("CONFRONTA_GRAFICI.html")
            fileCancella.Add("CONFRONTA_GRAFICI1.js")
            fileCancella.Add("CONFRONTA_GRAFICI2.js")
            fileCancella.Add("CONFRONTA_GRAFICI3.js")
            fileCancella.Add("QualitaFabbricato1.png")
            fileCancella.Add("QualitaFabbricato2.png")

            For Each sf As String In fileCancella
                ' Checking existence first means a name that is absent is simply passed over.
                If IO.File.Exists(IO.Path.Combine(ClGlobal.folderTemp, sf)) Then IO.File.Delete(IO.Path.Combine(ClGlobal.folderTemp, sf))
            Next

        End If

        If guid <> "" Then

            fileCancella.Clear()

            fileCancella.Add("CHART_DIAGNOSI_VAN_*.html")
            fileCancella.Add("CHART_DIAGNOSI_VAN_*.js")
            fileCancella.Add("Certificazione_OUTPUT_MIGLIORATO_*.xml")
            fileCancella.Add("cfr1_*.png")
            fileCancella.Add("cfr2_*.png")
            fileCancella.Add("CONFRONTA_SCENARI_*.html")
            fileCancella.Add("DettagliCalcolo_MIGLIORATO_*_0_.xml")
            fileCancella.Add("DettagliCalcolo_MIGLIORATO_*_1_.xml")
            fileCancella.Add("ECOBONUS_HOME.htm")
            fileCancella.Add("Incentivi_*.htm")
            fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*_0_0_.xml")
            fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*_0_1_.xml")
            fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*_1_0_.xml")
            fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*_1_1_.xml")
            fileCancella.Add("Risultati_INVOLUCRO_MIGLIORATO_*_2_1_.xml")
            fileCancella.Add("ScenarioCalcolato*.xml")
            fileCancella.Add("Verifiche_*.htm")

            For Each sf As String In fileCancella

                lf = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, FileIO.SearchOption.SearchTopLevelOnly, sf)

                If lf Is Nothing Then Continue For
                If lf.Count = 0 Then Continue For

                For Each s As String In lf
                    ' The match is a case-sensitive substring test on the full path, e.g. guid
                    ' "abc" deletes "cfr1_abc.png" but keeps "cfr1_xyz.png" from the same pattern.
                    If s.Contains(guid) Then IO.File.Delete(s)
                Next
            Next

        End If

    End Sub
End Class
