' Evaluates tax bonuses for the current collective scenario and loads the matching legal checks,
' either by importing results saved inside an existing project archive or by recalculating them on
' the building with the scenario's replacements applied. CalcolaProgettoEsistente extracts result
' files from the archive of a design-type scenario, stores them under the scenario GUID, then
' deserializes and displays them. ValutaBonus decides whether a calculation may run and then calls
' ApplicaSostituzioni_Carica. That method applies the replacements through Sostituzioni_Carica,
' recomputes the bonus tables and checks, and finally calls Sostituzioni_Ripristina. SDF_Carica
' computes checks without passing a scenario, per building or per dwelling unit in L90 mode.
' Results are shared through control fields such as IstanzaCalcolo, IstanzaVerifiche,
' RisultatiCertificazione and clDetrazioni.
Option Strict Off
Imports System.IO
Imports DevComponents.DotNetBar
Imports WW
Imports Termolog.Archivi
Imports TERMOLOG.Archivi.BonusFiscali.Certificazione
Imports TERMOLOG.Archivi.BonusFiscali
Imports System.Data.SqlServerCe
Imports Termolog.VerificheDiLegge
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione.Scenario
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports Syncfusion.Windows.Forms.Grid

Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits UserControl


    ''' <summary>
    ''' Imports stored results instead of calculating them. It returns True at the end after loading
    ''' and showing them. It returns False, with a message where relevant, when the scenario is
    ''' missing or not of design type, or when a required file is absent.
    ''' </summary>
    Private Function CalcolaProgettoEsistente() As Boolean
        ' With On Error Resume Next a failing statement is skipped and execution goes on, so a
        ' failed extraction or copy shows up only through the later File.Exists checks rather than
        ' as an exception.
        On Error Resume Next

        If pScenarioCollettivo Is Nothing Then Return False
        If pScenarioCollettivo.TipoDiIntervento <> E_TIPO_REN.PROGETTO Then Return False

        'Recupero i files dalla sostituzione
        Dim objSostituzione As Sostituzione
        ' Only the first replacement of the scenario is read, and its FileProgetto is the archive
        ' that every result file below is extracted from.
        objSostituzione = pScenarioCollettivo.Sostituzioni.Item(0)

        ' The empty-path and missing-file exits happen before any temporary file is touched or the
        ' cursor is changed, so nothing needs restoring on these paths.
        If String.IsNullOrEmpty(objSostituzione.FileProgetto) Then
            MsgBox("Nessun file di progetto selezionato" & vbCrLf & _
                   "Imposta il file di progetto per lo scenario di intervento", _
                   MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return False
        End If
        If IO.File.Exists(objSostituzione.FileProgetto) = False Then
            MsgBox("Non trovo file di progetto selezionato" & vbCrLf & _
                   "Controlla il percorso del file o che esista ancora", _
                   MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return False
        End If

        'Certificazione energetica
        Dim nomeFile As String
        ' Each block follows the same pattern. The name built with an empty GUID is the file's
        ' name inside the archive, and the file is extracted into Folder_Temp2. It is then copied
        ' under the name built with the scenario GUID in folderTemp, the same GUID later passed to
        ' DeSerialize.
        nomeFile = Path.GetFileName(clIstanzaDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, String.Empty))
        Dim PATH_File As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
        ' A leftover copy from an earlier run is deleted first, so the existence check after
        ' extraction reflects only this archive.
        If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
        Dim FilePathCopy As String = clIstanzaDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, pScenarioCollettivo.GUID)
        ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)
        ' Missing certification results are fatal: the message tells the user to open the project
        ' and run the checks once before saving it.
        If System.IO.File.Exists(PATH_File) = False Then
            MsgBox("Non trovo i risultati delle verifiche per il file selezionato" & vbCrLf & _
                   "Apri il file selezionato ed esegui il calcolo delle verifiche almeno una volta prima di salvarlo", _
                   MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return False
        End If
        ' The copy overwrites any earlier file for this scenario, and the temporary copy is
        ' removed so the next extraction starts from an empty slot.
        IO.File.Copy(PATH_File, FilePathCopy, True)
        IO.File.Delete(PATH_File)

        'Verifiche Legge
        nomeFile = Path.GetFileName(clVerificheLeggeDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, String.Empty, String.Empty))
        PATH_File = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
        If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
        FilePathCopy = clVerificheLeggeDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, String.Empty, pScenarioCollettivo.GUID)
        ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)
        ' Legal check results are optional here. When the archive lacks them, the step is skipped
        ' without a message and any earlier scenario file is left as it is.
        If System.IO.File.Exists(PATH_File) = True Then
            IO.File.Copy(PATH_File, FilePathCopy, True)
            IO.File.Delete(PATH_File)
        End If

        'detrazioni
        Dim detrazione As clBonusFiscali.VERIFICHE_DETRAZIONE
        ' One file is looked up per value of VERIFICHE_DETRAZIONE, and each missing one is skipped
        ' silently, so an archive holding only some of them still loads.
        For Each detrazione In [Enum].GetValues(GetType(clBonusFiscali.VERIFICHE_DETRAZIONE))
            nomeFile = Path.GetFileName(ctrRisultatiDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, detrazione, ""))
            PATH_File = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
            If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
            FilePathCopy = ctrRisultatiDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, detrazione, pScenarioCollettivo.GUID)
            ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)
            If System.IO.File.Exists(PATH_File) = True Then
                IO.File.Copy(PATH_File, FilePathCopy, True)
                IO.File.Delete(PATH_File)
            End If
        Next

        'tabella bonus html
        nomeFile = Path.GetFileName(ctrRisultatiBonusFiscali.RecuperaNomeHTML(ClGlobal.folderTemp, String.Empty))
        PATH_File = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
        If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
        FilePathCopy = ctrRisultatiBonusFiscali.RecuperaNomeHTML(ClGlobal.folderTemp, pScenarioCollettivo.GUID)
        ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)
        ' The bonus table is mandatory, like the certification results. Returning here leaves the
        ' files copied so far in folderTemp.
        If System.IO.File.Exists(PATH_File) = False Then
            MsgBox("Non trovo la tabella dei bonus per il file selezionato" & vbCrLf & _
                   "Apri il file selezionato ed esegui il calcolo delle verifiche almeno una volta prima di salvarlo", _
                   MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return False
        End If
        IO.File.Copy(PATH_File, FilePathCopy, True)
        IO.File.Delete(PATH_File)

        'massimali html
        nomeFile = Path.GetFileName(ctrMassimaliSuperbonus.RecuperaNomeHTML(ClGlobal.folderTemp, String.Empty, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS))
        PATH_File = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
        If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
        FilePathCopy = ctrMassimaliSuperbonus.RecuperaNomeHTML(ClGlobal.folderTemp, pScenarioCollettivo.GUID, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)
        ' The spending-limit summary is the last mandatory file, and only its SUPERBONUS variant
        ' is imported.
        If System.IO.File.Exists(PATH_File) = False Then
            MsgBox("Non trovo il quadro riepilogativo dei massimali di spesa per il file selezionato" & vbCrLf & _
                   "Apri il file selezionato ed esegui il calcolo delle verifiche almeno una volta prima di salvarlo", _
                   MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Return False
        End If
        IO.File.Copy(PATH_File, FilePathCopy, True)
        IO.File.Delete(PATH_File)

        'La cartella che contiene i files
        nomeFile = "ProgettoCorrente.xml"
        ' Unlike the other files, ProgettoCorrente.xml is left in Folder_Temp2 and not copied or
        ' deleted, because clProgetto is built from that folder further down.
        PATH_File = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomeFile)
        If IO.File.Exists(PATH_File) Then IO.File.Delete(PATH_File)
        ZipSystem.DecomprimiSingoloFile(objSostituzione.FileProgetto, Strumenti.Programma.Folder_Temp2, nomeFile, True)  'mi serve per poter sapere la zona climatica del progetto

        objSostituzione = Nothing

        'IMPOSTO IL CARICAMENTO
        Me.Cursor = Cursors.WaitCursor
        StepProgress.Visible = True
        StepProgress.BringToFront()
        StepProgress.Progress.Text = My.Resources.Calcolo_in_corso
        StepProgress.LabelStato.Text = String.Empty
        StepProgress.CurrentStep = 1 '"Preparazione archivi"
        StepProgress.Progress.Value = 0
        Application.DoEvents()
        ' These calls replace clDetrazioni and IstanzaVerifiche with the data just imported, so
        ' whatever the fields held before is discarded.
        clDetrazioni = clIstanzaDetrazioni.DeSerialize(pScenarioCollettivo.GUID)
        IstanzaVerifiche = clVerificheLeggeDetrazioni.DeSerialize(String.Empty, pScenarioCollettivo.GUID)
        ' The project is constructed on Folder_Temp2 and loaded explicitly before the verification
        ' controls receive it.
        progInterventoProgetto = New clProgetto(Strumenti.Programma.Folder_Temp2, False)
        progInterventoProgetto.Carica()
        StepProgress.CurrentStep = 2 '"Carica dati verifiche/contributi"
        StepProgress.Progress.Maximum = 1
        StepProgress.Progress.Value = 0
        Application.DoEvents()
        ' Verifica_CaricaEsistenti and the display controls are all keyed by the scenario GUID,
        ' the same key used for the copied files.
        Verifica_CaricaEsistenti(True, pScenarioCollettivo.GUID)
        CtrVerifiche.New_Load(pScenarioCollettivo, progInterventoProgetto)
        CtrTabellaBonus.MostraScenario(pScenarioCollettivo.GUID)
        CtrMassimali.MostraScenario(pScenarioCollettivo.GUID)
        ' The icon flag is True only when both the Superbonus and the MiTE remainders are used up.
        ' For example, remainders of 0 and -50 give True, while 0 and 100 give False.
        SettaIconaMassimali(pScenarioCollettivo.ValutazioneMassimaliSpesa(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS).Rimanenza <= 0 AndAlso pScenarioCollettivo.ValutazioneMassimaliMiTE.Rimanenza <= 0)
        CtrVerifiche.SelectPrimaVerifica()
        AssistenteMostra()
        StepProgress.Visible = False
        Me.Cursor = Cursors.Default
        ' calcolato becomes True only on this successful path, and every early return leaves it
        ' unchanged.
        calcolato = True
        Return True
    End Function
    ''' <summary>
    ''' Returns True when ClGlobal.prog.SuperBonusProgettista is set. Otherwise it returns True when
    ''' the scenario has at least one of the listed replacement kinds or is of design type.
    ''' pScenarioCollettivo is dereferenced without a check.
    ''' </summary>
    Function CanCalculate() As Boolean
        If ClGlobal.prog.SuperBonusProgettista Then Return True
        ' The negated AND chain is True only if none of the listed kinds is present, so its
        ' negation means at least one is present, and the OrElse on TipoDiIntervento sits outside
        ' it. Example: with only HaInstallazioneDiColonnine True, the chain is False, its negation
        ' is True, and the result is True whatever the intervention type.
        Return Not (Not pScenarioCollettivo.HaSostituzioneDiStruttura AndAlso
            Not pScenarioCollettivo.HaSostituzioneDiGeneratore AndAlso
            Not pScenarioCollettivo.HaInstallazioneDiColonnine AndAlso
            Not pScenarioCollettivo.HaEliminazioneBarriereArchitettoniche AndAlso
            Not pScenarioCollettivo.HaSostituzioneDiSerramenti AndAlso
            Not pScenarioCollettivo.HaSostituzioneDi(E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO) AndAlso
            Not pScenarioCollettivo.HaSostituzioneDi(E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO)) OrElse pScenarioCollettivo.TipoDiIntervento = E_TIPO_REN.PROGETTO
    End Function
    ''' <summary>
    ''' Passes several gates, then applies the replacements, recalculates and restores the building
    ''' through ApplicaSostituzioni_Carica.
    ''' </summary>
    Sub ValutaBonus()
        On Error Resume Next
        ' When SuperBonusProgettista is set, this method does nothing.
        If ClGlobal.prog.SuperBonusProgettista = True Then Return
        If CanCalculate() = False Then
            ' A scenario rejected by CanCalculate exits silently when it is SoloFotovoltaico or
            ' SoloTermico, and with a warning otherwise.
            If pScenarioCollettivo.SoloFotovoltaico OrElse pScenarioCollettivo.SoloTermico Then
            Else
                MsgBox(My.Resources.Non_ho_trovato_nessuno_scenari, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            End If
            Exit Sub
        End If

        ' The module check runs only after CanCalculate passes. When it fails, the method exits
        ' before either result control is initialised.
        If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.BonusFiscali, True) = False Then Exit Sub
        InitControlloValutazione()
        InitControlloMassimali()

        ' For SuperBonusCertificatore on a design-type scenario, the stored tables for the
        ' scenario GUID are only shown again. No replacement is applied and calcolato is left
        ' unchanged.
        If ClGlobal.prog.SuperBonusCertificatore AndAlso pScenarioCollettivo.TipoDiIntervento = E_TIPO_REN.PROGETTO Then
            CtrTabellaBonus.MostraScenario(pScenarioCollettivo.GUID)
            CtrMassimali.MostraScenario(pScenarioCollettivo.GUID)
            Exit Sub
        End If

        ' The flag is raised around the whole recalculation and cleared at the end. Under On Error
        ' Resume Next, the clearing line is still reached if a step in between fails.
        ClGlobal.SospendiRegistrazioneScritturaDB = True
        ' Heat losses are recomputed through the event at most once per pending request, because
        ' the flag is reset right after the event is raised.
        If RicalcolaDispersioni Then
            RaiseEvent CalcolaDispersioni(Me, EventArgs.Empty)
            RicalcolaDispersioni = False
        End If
        Me.Cursor = Cursors.WaitCursor
        ' All four preparation flags are False, so Sostituzioni_Carica skips its U-mean step and
        ' only the bonus tables and legal checks are refreshed.
        ApplicaSostituzioni_Carica(False, False, False, False)
        Me.Cursor = Cursors.Default
        calcolato = True
        ClGlobal.SospendiRegistrazioneScritturaDB = False


    End Sub
    ''' <summary>
    ''' Computes legal checks and certification results with no scenario passed.
    ''' RisultatiCertificazione is rebuilt from scratch, keyed by the GUID each result belongs to.
    ''' </summary>
    Private Sub SDF_Carica()
        'VERIFICHE DI LEGGE
        On Error Resume Next
        'Necessario anche nella ripresa del lavoro sul dto.


        RisultatiCertificazione = New Generic.Dictionary(Of String, clCertificazione_OUTPUT)
        ' In L90 mode both check instances are cleared first, so afterwards only the one matching
        ' the engine used below holds data.
        If ModalitàL90 Then
            IstanzaVerificheCENED2 = Nothing
            IstanzaVerifiche90 = Nothing
            If ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                Dim GUID_CENED2 As String = CENED20.ClCENED_Plus_2_0.GetLastGUID()
                ' With the CENED2 engine, a centrally heated building must have been calculated as
                ' a whole. If the last calculated GUID is not the building GUID, the dialog is
                ' shown and VaiErrore is raised with CALCOLO when OK is pressed. The method then
                ' exits with no results added.
                If GUID_CENED2 <> ClGlobal.edificio.GUID AndAlso ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    Dim avviso As String =
                        "Per edifici con impianto di riscaldamento centralizzato le verifiche devono essere eseguite per intero edificio." & vbCrLf &
                        "Esegui il calcolo selezionando 'Tutte le unità immobiliari'."
                    Using msg As New RensaTra.Controlli.LogicalMsgBox(avviso, 0)
                        Dim errore As frmErrori.E_ERRORE = frmErrori.E_ERRORE.CALCOLO
                        Dim testolink As String = "Calcolo"
                        msg.BottoneOKText = "VAI a " & testolink
                        msg.BottoneCANCELText = "Annulla"
                        If msg.ShowDialog(Me) = DialogResult.OK Then
                            RaiseEvent VaiErrore(errore, String.Empty)
                        End If
                    End Using
                    Exit Sub
                End If
                ' Otherwise a single CENED2 calculation runs for the last calculated GUID, and its
                ' results are stored under that GUID.
                Dim CALC = New clCalcolaVerificheDiLegge_CENED2(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
                CALC.CalcolaVerificheDiLegge(GUID_CENED2, "", False, StepProgress.Progress, StepProgress.LabelStato)
                IstanzaVerificheCENED2 = CALC.VerificheLeggeCENED2
                RisultatiCertificazione.Add(GUID_CENED2, CALC.RisultatiCertificazione)
            Else
                IstanzaVerifiche90 = New Generic.Dictionary(Of String, clVerificheLegge90)
                Dim CALC As New clCalcolaVerificheDiLegge_90(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio)
                ' With centralised heating there is one calculation for the whole building.
                ' Otherwise there is one per dwelling unit, each stored under the unit GUID in
                ' both dictionaries.
                If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                    CALC.CalcolaVerificheDiLegge(ClGlobal.edificio.GUID, "", False, StepProgress.Progress, StepProgress.LabelStato)
                    IstanzaVerifiche90.Add(ClGlobal.edificio.GUID, CALC.VerificheLegge90)
                    RisultatiCertificazione.Add(ClGlobal.edificio.GUID, CALC.RisultatiCertificazione)
                Else
                    For Each UI As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                        ' Verifiche_CONDENSA is cleared before each unit, so the value left by the
                        ' previous unit is not handed to the next calculation on the same CALC
                        ' object.
                        CALC.Verifiche_CONDENSA = Nothing
                        CALC.CalcolaVerificheDiLegge(UI.GUID, "", False, StepProgress.Progress, StepProgress.LabelStato)
                        IstanzaVerifiche90.Add(UI.GUID, CALC.VerificheLegge90)
                        RisultatiCertificazione.Add(UI.GUID, CALC.RisultatiCertificazione)
                    Next
                End If
            End If
        Else
            ' Outside L90 mode the shared IstanzaCalcolo is used, first given the current window
            ' areas.
            IstanzaCalcolo.AreaSerramentiSDF = clAreaSerramenti.GetAreaSerramentiSDF()
            If ClGlobal.prog.IsVerificatoMotoreCENED2 Then
                'Attenzione ClGlobal.edificio è un Fittizio e non può essere usato solo l'UIC UIGENERALE di lavoro
                Dim GUID_CENED2 As String = CENED20.ClCENED_Plus_2_0.GetLastGUID()
                ' ZR is cleared before the CENED2 run, which receives the last calculated GUID and
                ' no scenario.
                IstanzaCalcolo.ZR = Nothing
                IstanzaCalcolo.CalcolaVerificheDiLegge(GUID_CENED2, CType(Nothing, Archivi.Certificazione.Scenario), False, StepProgress.Progress, StepProgress.LabelStato)
                ' In this branch the class and indicators are read back from the XML output saved
                ' in folderTemp for the building GUID. In the other branch they come straight from
                ' IstanzaCalcolo.RisultatiCertificazione.
                If ClGlobal.prog.SuperBonusProgettista Then
                    'aggiorno classe e indicatori
                    Dim rCert As New clCertificazione_OUTPUT("", ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Tutto, False)
                    rCert.CaricaDaXML()
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.ClasseIntervento = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(rCert.Certificazione_Legge90.Classe)
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.QualitàInverno2 = rCert.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.QualitàEstate2 = rCert.Certificazione_Legge90.Indicatore_Fabbricato_Estate

                End If

            Else
                IstanzaCalcolo.CalcolaVerificheDiLegge(ClGlobal.edificio.GUID, CType(Nothing, Archivi.Certificazione.Scenario), False, StepProgress.Progress, StepProgress.LabelStato)
                If ClGlobal.prog.SuperBonusProgettista Then
                    'aggiorno classe e indicatori
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.ClasseIntervento = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(IstanzaCalcolo.RisultatiCertificazione.Certificazione_Legge90.Classe)
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.QualitàInverno2 = IstanzaCalcolo.RisultatiCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                    pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.QualitàEstate2 = IstanzaCalcolo.RisultatiCertificazione.Certificazione_Legge90.Indicatore_Fabbricato_Estate
                End If
            End If

            ' The building result is keyed by the building GUID and each per-unit result by its
            ' GUID_Certificazione. A duplicate key makes Add fail, and under On Error Resume Next
            ' that entry is simply skipped.
            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeDetrazioni
            '20/2/2024 ottimizzazioni
            RisultatiCertificazione.Add(ClGlobal.edificio.GUID, IstanzaCalcolo.RisultatiCertificazione)
            If IstanzaCalcolo.RisultatiCertificazioneUI IsNot Nothing Then
                For posZ As UShort = 0 To IstanzaCalcolo.RisultatiCertificazioneUI.Count - 1
                    RisultatiCertificazione.Add(IstanzaCalcolo.RisultatiCertificazioneUI.Item(posZ).GUID_Certificazione, IstanzaCalcolo.RisultatiCertificazioneUI.Item(posZ))
                Next
            End If

            ' For SuperBonusProgettista the valuation is refreshed with
            ' AggiornaValutazioneDetrazioniDaAnteOperam and both HTML tables are regenerated. The
            ' U-mean details are then recomputed for the whole building, in the Legge10 variant
            ' and the deductions variant.
            If ClGlobal.prog.SuperBonusProgettista Then
                'aggiorna la tabella dei bonus
                pScenarioCollettivo.AggiornaValutazioneDetrazioniDaAnteOperam(ClGlobal.Compenso)
                CtrTabellaBonus.HTML_CreaBonus(pScenarioCollettivo, Me.GUID_UI)
                CtrMassimali.HTML_CreaBonus(pScenarioCollettivo)
                clDetrazioni.DettagliU_Media_Legge10 = frmUmedia.Verifica_UMedia(False, False, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, IstanzaCalcolo.ZR, Nothing)
                clDetrazioni.DettagliU_Media_Detrazioni = frmUmedia.Verifica_UMedia(True, True, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, ClGlobal.edificio.GUID, IstanzaCalcolo.ZR, Nothing)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Order matters here. The replacements are applied and evaluated first, and only then does
    ''' Sostituzioni_Ripristina run, so every calculation above sees the modified building.
    ''' </summary>
    Private Sub ApplicaSostituzioni_Carica(preparaVerifica As Boolean, preparaDetrazione As Boolean, preparaPonti As Boolean, preparaCondensa As Boolean)
        On Error Resume Next

        ' applica and calcolaVerifiche are both True, so the replacements are applied and the
        ' legal checks rerun. The four preparation flags are passed through unchanged.
        Sostituzioni_Carica(True, preparaVerifica, preparaDetrazione, preparaPonti, preparaCondensa, True)

        'fase2: RIPRISTINA EDIFICIO   ORIGINALE
        '-------------------------------------------------
        Sostituzioni_Ripristina()

    End Sub


    ''' <summary>
    ''' When applica is set, applies the scenario's replacements. It then always refreshes the bonus
    ''' valuation and tables, optionally reruns the legal checks with the comparison data gathered
    ''' here, and optionally prepares U-mean details.
    ''' </summary>
    Private Sub Sostituzioni_Carica(applica As Boolean, preparaVerifica As Boolean, preparaDetrazione As Boolean, preparaPonti As Boolean, preparaCondensa As Boolean, calcolaVerifiche As Boolean)
        On Error Resume Next

        ' ForzaVerifiche runs first on every call, whether or not replacements are applied.
        ForzaVerifiche(pScenarioCollettivo, nomeDB)
        ' The three comparison maps stay Nothing when applica is False and are then handed to the
        ' calculation as Nothing.
        Dim CONFRONTA_Pellicole As Generic.Dictionary(Of String, ApplicazionePellicola) = Nothing
        Dim CONFR_Schermature As Generic.Dictionary(Of String, SostituzioneSchermatura) = Nothing
        Dim CONFR_Chiusure As Generic.Dictionary(Of String, SostituzioneChiusura) = Nothing

        'fase1: EDIFICIO  modificato con le SOSTITUZIONI RILEVATE
        '----------------------------------------------------
        IstanzaCalcolo.AreaSerramentiSDF = clAreaSerramenti.GetAreaSerramentiSDF
        If applica Then
            ' The last argument is True when work is on a single unit, that is, when GUID_UI
            ' differs from the building GUID.
            pScenarioCollettivo.ApplicaSostituzioniStrutture_AggiungiCosti(True, GUID_UI, GUID_UI <> ClGlobal.edificio.GUID)
            'Aggiusto le prestazioni degli elementi interessati dalle sostituzioni
            'Schermature
            CONFR_Schermature = pScenarioCollettivo.GetSchermature()
            CONFR_Chiusure = pScenarioCollettivo.GetChiusure()
            ' btrxZNR is rebuilt on each call. Per zone ID it holds the input Btr_x value and the
            ' zone's btrxZNR read from IstanzaProprieta.ZoneNon before anything is applied.
            btrxZNR = New Generic.Dictionary(Of Integer, Tuple(Of Double, Double))
            For riga As Integer = 0 To pScenarioCollettivo.Sostituzioni.Count - 1
                Select Case pScenarioCollettivo.Sostituzioni(riga).Tipo
                    Case E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        'Pellicole solari
                        If CONFRONTA_Pellicole Is Nothing Then CONFRONTA_Pellicole = New Generic.Dictionary(Of String, ApplicazionePellicola)
                        ' The empty key stands for the whole building and any other key for a unit
                        ' GUID, and the first replacement to claim a key wins. Example: a Tutto
                        ' replacement followed by one for units A and B gives the keys "", A and
                        ' B, with A and B holding the second replacement's Pellicola.
                        If pScenarioCollettivo.Sostituzioni(riga).EstensioneIntervento = Sostituzione.E_AZIONE_INTERVENTO.Tutto Then
                            If Not CONFRONTA_Pellicole.ContainsKey("") Then
                                CONFRONTA_Pellicole.Add("", pScenarioCollettivo.Sostituzioni(riga).Pellicola)
                            End If
                        Else
                            ' This loop variable shadows the GUID_UI field, so inside the loop it
                            ' is a unit GUID from Estensione, not the unit being worked on.
                            For Each GUID_UI As String In pScenarioCollettivo.Sostituzioni(riga).Estensione
                                If CONFRONTA_Pellicole.ContainsKey(GUID_UI) Then Continue For
                                CONFRONTA_Pellicole.Add(GUID_UI, pScenarioCollettivo.Sostituzioni(riga).Pellicola)
                            Next
                        End If
                    Case E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        ' Only the first BtrxZNR entry for each zone is kept, and later ones with
                        ' the same IDZona are ignored.
                        If pScenarioCollettivo.Sostituzioni(riga).BtrxZNR IsNot Nothing AndAlso pScenarioCollettivo.Sostituzioni(riga).BtrxZNR.Count > 0 Then
                            For Each Sost As SostituzioneBtrx In pScenarioCollettivo.Sostituzioni(riga).BtrxZNR
                                If btrxZNR.ContainsKey(Sost.IDZona) Then Continue For
                                btrxZNR.Add(Sost.IDZona, New Tuple(Of Double, Double)(Sost.Btr_x_input, ClGlobal.prog.IstanzaProprieta.ZoneNon(Sost.IDZona).btrxZNR))
                            Next
                        End If

                End Select
            Next

            'POSTOPE
            If btrxZNR IsNot Nothing AndAlso ClGlobal.prog.boolAnalitico_ZoneConfinanti = False Then
                ' The new values (Item1) are applied per zone only when
                ' boolAnalitico_ZoneConfinanti is False; Item2 is not read here.
                For Each CHIAVI As Integer In btrxZNR.Keys
                    Scenari.ApplicoSostituzioni_ZNR(CHIAVI, btrxZNR.Item(CHIAVI).Item1)
                Next
            End If

            ' With SuperBonus on, InterventoSuTuttiSerramenti is computed from the database only
            ' for a condominium when DataDIA_Legge178_2020 is not set, and forced to False
            ' otherwise. It is then copied into the scenario input.
            If ClGlobal.prog.SuperBonus Then
                If pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.Condominio AndAlso Not ClGlobal.prog.DataDIA_Legge178_2020 Then
                    ClGlobal.prog.InterventoSuTuttiSerramenti = clCollezioneDispersioni_11300.InterventoSuTuttiSerramenti(nomeDB)
                Else
                    ClGlobal.prog.InterventoSuTuttiSerramenti = False
                End If
                pScenarioCollettivo.ValutazioneDetrazioni.DatiInput.InterventoSuTutteUI = ClGlobal.prog.InterventoSuTuttiSerramenti
            End If
        End If


        ' This part runs even when applica is False, so the valuation and both HTML tables are
        ' refreshed on every call.
        pScenarioCollettivo.AggiornaValutazioneDetrazioni(applica, ClGlobal.Compenso)
        CtrTabellaBonus.HTML_CreaBonus(pScenarioCollettivo, Me.GUID_UI)
        CtrMassimali.HTML_CreaBonus(pScenarioCollettivo)

        ' ForzaUAnteOperam follows the bonus update and precedes AggiornaStrutture, which loads
        ' and saves the structures again.
        ForzaUAnteOperam(pScenarioCollettivo, nomeDB)
        'carico e salvo quindi appena ripristinata
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        '-------------------------------------

        If calcolaVerifiche Then
            'aggiorno le strutture con le modifiche causate dalle sostituzioni.
            IstanzaCalcolo.CONFRONTA_PellicoleSolari = CONFRONTA_Pellicole
            IstanzaCalcolo.CONFRONTA_Schermatura = CONFR_Schermature
            IstanzaCalcolo.CONFRONTA_Chiusura = CONFR_Chiusure
            ' The comparison maps are assigned just before this call, so the calculation for
            ' GUID_UI uses the ones gathered in this call, including Nothing when nothing was
            ' applied.
            IstanzaCalcolo.CalcolaVerificheDiLegge(Me.GUID_UI, Me.pScenarioCollettivo, False, StepProgress.Progress, StepProgress.LabelStato)


            IstanzaVerifiche = IstanzaCalcolo.VerificheLeggeDetrazioni

            ' RisultatiCertificazione is replaced, not merged. It ends up with the result for
            ' GUID_UI plus one entry per unit certification.
            RisultatiCertificazione = New Generic.Dictionary(Of String, clCertificazione_OUTPUT)
            RisultatiCertificazione.Add(Me.GUID_UI, IstanzaCalcolo.RisultatiCertificazione)
            '20/2/2024 ottimizzazioni
            If IstanzaCalcolo.RisultatiCertificazioneUI IsNot Nothing Then
                For pos As UShort = 0 To IstanzaCalcolo.RisultatiCertificazioneUI.Count - 1
                    RisultatiCertificazione.Add(IstanzaCalcolo.RisultatiCertificazioneUI.Item(pos).GUID_Certificazione, IstanzaCalcolo.RisultatiCertificazioneUI.Item(pos))
                Next
            End If

        End If
        '-------------------------------------------
        'PASSO 3  X PRENDERE I DATI DA VISUALIZZARE NELLE TABELLE
        '-----------------------------------------------------------      
        If preparaVerifica OrElse preparaDetrazione Then
            ' Step 3 runs only if preparaVerifica or preparaDetrazione is set. When called through
            ' ValutaBonus, both are False and the step is skipped.
            If preparaVerifica Then
                clDetrazioni.DettagliU_Media_Legge10 = frmUmedia.Verifica_UMedia(False, False, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, Me.GUID_UI, IstanzaCalcolo.ZR, Nothing)
            End If
            If preparaDetrazione Then clDetrazioni.DettagliU_Media_Detrazioni = frmUmedia.Verifica_UMedia(True, True, False, ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO, Me.GUID_UI, IstanzaCalcolo.ZR, Nothing)
            ' Without a window replacement, each non-null U-mean detail reuses its closure
            ' vertical check as its window vertical check. This also touches a Legge10 detail left
            ' from an earlier call when only preparaDetrazione is set.
            If Not pScenarioCollettivo.HaSostituzioneDiSerramenti Then
                If clDetrazioni.DettagliU_Media_Legge10 IsNot Nothing Then clDetrazioni.DettagliU_Media_Legge10.Verifica_Verticali_Serramenti = clDetrazioni.DettagliU_Media_Legge10.Verifica_Verticali_Chiusure
                If clDetrazioni.DettagliU_Media_Detrazioni IsNot Nothing Then clDetrazioni.DettagliU_Media_Detrazioni.Verifica_Verticali_Serramenti = clDetrazioni.DettagliU_Media_Detrazioni.Verifica_Verticali_Chiusure
            End If

            ' Without a ZNR structure replacement, the ZNR check of the deductions detail is
            ' cleared, while the Legge10 detail keeps its own.
            If Not pScenarioCollettivo.HaSostituzioneDi(E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR) Then
                If clDetrazioni.DettagliU_Media_Detrazioni IsNot Nothing Then clDetrazioni.DettagliU_Media_Detrazioni.Verifica_Verticali_Orizzontali_Opache_ZNR = Nothing
            End If
        End If

        '-------------------------------------------
    End Sub


End Class
End Namespace
