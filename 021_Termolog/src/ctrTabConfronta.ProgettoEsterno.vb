' Imports a project archive prepared elsewhere as the post-intervention result of a comparison
' scenario, without recalculating it. Calcola_ProgettoEsterno checks the archive path on the
' scenario's first substitution and rejects projects that are not in superbonus mode. It then
' pulls the project and building XML, the calculation outputs, the APE, the Legge 10 and
' end-of-works reports, the asseveration documents and two images out of the archive one by one.
' Each item is extracted into Folder_Temp2 as staging, then copied into pFoldertemp under a name
' that carries the scenario GUID or the current building's GUIDs. Grave problems go into a
' clGestioneProblematicheCalcolo list, which is saved as XML under GUID_Selezionata before the sub
' exits. At the end the imported results are read back into the scenario and the APE view is
' refreshed.
Imports System.Data.OleDb
Imports System.Drawing.Text

Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.Windows.Forms.Tools

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.DocIO.DLS
Imports System.Data.SqlServerCe
Imports System.Drawing.Text.TextRenderingHint
Imports RensaTra
Imports System.Globalization.CultureInfo
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Impianto

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl


#Region "METODI x PRESTAZIONE GLOBALE, RENDIMENTO IMPIANTO via ENVUAL"
    Public Sub Calcola_ProgettoEsterno(Progressobar As ProgressBarX, lblInfo As Label, ByRef Scenario As Termolog.Archivi.Certificazione.Scenario)

        ' On Error GoTo sends any failing statement to the handler at the end. A missing file
        ' there resumes at the next statement, so the File.Copy calls below that have no existence
        ' check skip an entry missing from the archive instead of stopping the import. Any other
        ' failure records a grave error and ends the import.
        On Error GoTo ErroreImportazione

        ' Every later output name and delete pattern embeds this GUID, so it must be set first. It
        ' comes from the user's selected scenario, not from the Scenario argument, so the two are
        ' expected to be the same scenario.
        pGUID_SCENARIO_2013 = pScenarioSelezionatoDallUtente.GUID

        '^^^^^ RESET ERRORI su xml ^^^^^^^^ 
        Dim GestioneProblemi As New clGestioneProblematicheCalcolo

        ' Problems left from an earlier import or calculation of the same selection are cleared
        ' here. Every early exit below saves the list to the same folder and GUID, so after a run
        ' the XML holds only this run's problems.
        GestioneProblemi.CancellaXML(pFoldertemp, GUID_Selezionata, True)

        ' Only the first substitution of the scenario is used. If the collection is empty, the
        ' index error goes to the handler at the end and is recorded as a grave import error.
        Dim sost As Termolog.Archivi.Certificazione.Sostituzione = Scenario.Sostituzioni(0)

        Dim NomeFile As String
        Dim pFilepath As String
        Dim Prog As Termolog.Archivi.clProgetto
        Dim ed As Termolog.Archivi.Edificio.Edificio
        Dim bool As Boolean
        Dim listaGUID As List(Of String)
        Dim GeometriaTrovataUnaSola As String
        Dim Filepath As String()
        Dim destFile As String
        ' An empty path and a path that no longer exists are reported separately, each with its
        ' own suggestion. Both end the import before anything is extracted, so the destination
        ' folder keeps its previous outputs.
        If String.IsNullOrEmpty(sost.FileProgetto) Then
            Dim errore As New clErrore
            errore.Categoria = clErrore.E_CATEGORIA.ERRORE
            errore.Descrizione = "Nessun file di progetto selezionato"
            errore.Grave = True
            errore.ErroreDiCalcolo = True
            errore.Suggerimento = "Imposta il file di progetto"
            GestioneProblemi.Add(errore)
            GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
            Exit Sub
        Else
            If Not File.Exists(sost.FileProgetto) Then
                Dim errore As New clErrore
                errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                errore.Descrizione = "Non trovo file di progetto selezionato"
                errore.Grave = True
                errore.ErroreDiCalcolo = True
                errore.Suggerimento = "Controlla il percorso del file o che esista ancora"
                GestioneProblemi.Add(errore)
                GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
                Exit Sub
            End If
        End If
        ' The maximum matches the ten PerformStep calls that follow, so the bar reaches its end
        ' only when the last step has run.
        Progressobar.Maximum = 10

        '-----ESTRAGGO PROGETTO CORRENTE
        NomeFile = "ProgettoCorrente.xml"
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        ' The stale staged copy is deleted first so that Carica reads what this extraction
        ' produced and not a leftover from another project. The same delete-extract-copy-delete
        ' pattern repeats for every archive entry below.
        If File.Exists(pFilepath) Then File.Delete(pFilepath)
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        ' clProgetto is built on the staging folder, where ProgettoCorrente.xml has just been
        ' extracted. Carica loads it from there.
        Prog = New Termolog.Archivi.clProgetto(Termolog.Strumenti.Programma.Folder_Temp2, False)
        Prog.Carica()

        ' The project's mode is checked before its cost is copied onto Scenario, so a rejected
        ' project leaves Scenario.Costo untouched.
        If Prog.SuperBonus = False Then
            Dim errore As New clErrore
            errore.Categoria = clErrore.E_CATEGORIA.ERRORE
            errore.Descrizione = "Il progetto selezionato non è in modalità superbonus"
            errore.Grave = True
            errore.ErroreDiCalcolo = True
            errore.Suggerimento = "Seleziona un alto progetto per l'intervento"
            GestioneProblemi.Add(errore)
            GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
            Exit Sub
        End If
        Scenario.Costo = Prog.InterventiProgetto.CostoComplessivo
        '-----ESTRAGGO EDIFICIO DAL FILE DI PROGETTO CORRENTE
        NomeFile = "ignew.xml"
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then File.Delete(pFilepath)
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        ' The imported building is loaded separately from ClGlobal.edificio, which stays the ANTE
        ' building. The two are compared unit by unit below.
        ed = New Termolog.Archivi.Edificio.Edificio(False)
        ed.Carica(pFilepath)


        Progressobar.PerformStep()


        'trasferisco le condizioni con le quali è stato creato edificio dello stato di fatto

#Region "Verifica configurazione ANTE/POST"
        'caso dell"utente che stava facendo un progetto ec 110%

        Termolog.Archivi.ClGlobal.prog.TipoIntervento_Legge90 = Prog.TipoIntervento_Legge90
        ' These flags overwrite the global project's intervention settings, so later calculations
        ' and prints run under the settings of the imported POST project.
        Termolog.Archivi.ClGlobal.prog.boolIntervento_Coinvolge_Impianto = Prog.boolIntervento_Coinvolge_Impianto
        Termolog.Archivi.ClGlobal.prog.boolRistrutturazione_Rilevante = Prog.boolRistrutturazione_Rilevante
        Termolog.Archivi.ClGlobal.prog.boolSostituzione_Generatore = Prog.boolSostituzione_Generatore



        ' Collects the GUIDs of imported units that have no unit with the same GUID in the current
        ' building. Example: the current building has a single unit X and the imported one has a
        ' single unit Y, giving listaGUID = [Y].
        listaGUID = New List(Of String)
        GeometriaTrovataUnaSola = String.Empty

        For j As Integer = 0 To ed.UnitàImmobiliari.Count - 1
            bool = False
            For k As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ed.UnitàImmobiliari(j).GUID = ClGlobal.edificio.UnitàImmobiliari(k).GUID Then
                    bool = True
                    Exit For
                End If
            Next
            If bool = False Then
                listaGUID.Add(ed.UnitàImmobiliari(j).GUID)
            End If
        Next

        ' With exactly one unmatched unit, its GUID is kept so its outputs can be stored under the
        ' current unit's GUID. With two or more, only a warning is shown. With none, no message is
        ' shown and GeometriaTrovataUnaSola stays empty, so the per-unit branches below keep the
        ' imported GUIDs.
        If listaGUID.Count = 1 Then
            GeometriaTrovataUnaSola = listaGUID(0)
            MsgBox("Il file di progetto collegato non è stato creato a partire dal file dello stato di fatto o ne sono state modificate le configurazioni di unità e/o zone termiche. Assimilo che l´unità modellata nello stato ANTE corrisponda esattamente a quella modellata nello stato POST", vbInformation, My.Resources.Attenzione)
        ElseIf listaGUID.Count > 1 Then
            MsgBox("Il file di progetto collegato non è stato creato a partire dal file dello stato di fatto o ne sono state modificate le configurazioni di unità e/o zone termiche. TERMOLOG potrebbe non essere in grado di completare correttamente il confronto tra ANTE e POST", vbInformation, My.Resources.Attenzione)
        End If
#End Region


        '-----RICOSTRUISCO APE EP.GLOB.NREN + EP.GLOB.REN + EP.H.NORD + EP.H.SUP + RENDIMENTO IMPIANTO

        'elimino file di risultati: Certificazione_OUTPUT_ + guid + _2013
        Filepath = Directory.GetFiles(pFoldertemp, "Certificazione_OUTPUT_*" & pGUID_SCENARIO_2013 & "*.xml")
        ' Earlier result XMLs for this scenario are removed, so a unit missing from the new
        ' archive cannot leave behind output from a previous import.
        For Each f As String In Filepath
            File.Delete(f)
        Next


        ' The archive name is built from the imported building's GUID with no scenario GUID. The
        ' destination name is built from GUID_Selezionata and the scenario GUID, and the two calls
        ' also differ in the fifth flag.
        NomeFile = System.IO.Path.GetFileName(clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, ed.GUID, False, False, False, False, "", 0, False))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, GUID_Selezionata, False, False, True, False, pGUID_SCENARIO_2013, 0, False)


        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2,
                                        NomeFile, True)
        ' The building-level output is the one mandatory result. Its absence means the project was
        ' saved without being calculated, so the import stops with a grave error.
        If Not File.Exists(pFilepath) Then
            Dim errore As New clErrore
            errore.Categoria = clErrore.E_CATEGORIA.ERRORE
            errore.Descrizione = "Non trovo i risultati del calcolo per il file selezionato"
            errore.Grave = True
            errore.ErroreDiCalcolo = True
            errore.Suggerimento = "Apri il file selezionato ed esegui il calcolo almeno una volta prima di salvarlo"
            GestioneProblemi.Add(errore)
            GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
            Exit Sub
        Else
            File.Copy(pFilepath, destFile, True)
            File.Delete(pFilepath)
        End If

        ' The single-unit remap is used only when the ANTE building has exactly one unit and
        ' exactly one imported unit was unmatched. Example: Y's output is written under X's GUID
        ' and the scenario GUID, so ANTE and POST line up.
        If ClGlobal.edificio.UnitàImmobiliari.Count = 1 AndAlso GeometriaTrovataUnaSola <> "" Then

            Dim ui As Termolog.Archivi.Edificio.UnitàImmobiliare
            ' The lookup uses the single unmatched GUID, so ui is the imported unit that was not
            ' found in the ANTE building.
            ui = ed.UnitàImmobiliari.Find(GeometriaTrovataUnaSola)
            If ui.Dati_Aggiuntivi.InterventoSuperBonus Then

                NomeFile = System.IO.Path.GetFileName(clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, ui.GUID, False, False, False, False, "", 0, False))
                pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
                If File.Exists(pFilepath) Then
                    File.Delete(pFilepath)
                End If
                destFile = clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, ClGlobal.edificio.UnitàImmobiliari(0).GUID, False, False, True, False, pGUID_SCENARIO_2013, 0, False)

                '----- RECUPERO OUTPUT ----
                ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
                File.Copy(pFilepath, destFile, True)
                File.Delete(pFilepath)
            End If
        Else
            ' In every other case each imported unit flagged for the intervention keeps its own
            ' GUID in the destination name. Unflagged units are skipped.
            For Each ui As Termolog.Archivi.Edificio.UnitàImmobiliare In ed.UnitàImmobiliari
                If ui.Dati_Aggiuntivi.InterventoSuperBonus = False Then Continue For

                NomeFile = System.IO.Path.GetFileName(clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, ui.GUID, False, False, False, False, "", 0, False))
                pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
                If File.Exists(pFilepath) Then
                    File.Delete(pFilepath)
                End If
                destFile = clCertificazione_OUTPUT.RecuperaNomeXML(pFoldertemp, ui.GUID, False, False, True, False, pGUID_SCENARIO_2013, 0, False)

                '----- RECUPERO OUTPUT ----
                ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
                File.Copy(pFilepath, destFile, True)
                File.Delete(pFilepath)
            Next
        End If


        '"DaSILeggi.trm"
        NomeFile = System.IO.Path.GetFileName(formTrm.fileRisultati_GrigliaCalcolo_XML(Prog.Permetto_CalcoloRegionale))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = formTrm.fileRisultati_GrigliaCalcolo_XML(True)

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)

        Progressobar.PerformStep()


        '"DettagliCalcolo_xxxxx_2013.xml"
        Filepath = Directory.GetFiles(pFoldertemp, "DettagliCalcolo_*" & pGUID_SCENARIO_2013 & "*.xml")
        For Each f As String In Filepath
            File.Delete(f)
        Next
        '"DettagliCalcolo_xxxxx_2013.xml"
        NomeFile = System.IO.Path.GetFileName(clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(0, pFoldertemp, False, False, False, False, "", False))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(0, pFoldertemp, False, False, True, False, pGUID_SCENARIO_2013, False)

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        If Not File.Exists(pFilepath) Then
            Dim errore As New clErrore
            errore.Categoria = clErrore.E_CATEGORIA.ERRORE
            errore.Descrizione = "Non trovo i risultati del calcolo per il file selezionato"
            errore.Grave = True
            errore.ErroreDiCalcolo = True
            errore.Suggerimento = "Apri il file selezionato ed esegui il calcolo almeno una volta prima di salvarlo"
            GestioneProblemi.Add(errore)
            GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
            Exit Sub
        Else
            File.Copy(pFilepath, destFile, True)
            File.Delete(pFilepath)
        End If

        Progressobar.PerformStep()


        'ricostruisco APE convenevlarix
        NomeFile = System.IO.Path.GetFileName(Termolog.StampaGenerica.NomeDOC_APECONVENEVLARIX(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ed.GUID))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        If Not File.Exists(pFilepath) Then
            NomeFile = System.IO.Path.GetFileName(Termolog.StampaGenerica.NomeDOC_ACE_OUTPUT(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ed.GUID))
            pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
            If File.Exists(pFilepath) Then
                File.Delete(pFilepath)
            End If

            '----- RECUPERO OUTPUT ----
            ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
            If Not File.Exists(pFilepath) Then
                Dim errore As New clErrore
                errore.Categoria = clErrore.E_CATEGORIA.ERRORE
                errore.Descrizione = "Non trovo l'APE convenevlarix. Riapri il file di progetto e generalo nel menu 'Stampa'"
                errore.Grave = True
                errore.ErroreDiCalcolo = True
                errore.Suggerimento = "Apri il file selezionato e stampa l'APE prima di salvarlo"
                GestioneProblemi.Add(errore)
                GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
                Exit Sub

            End If
        End If
        ' Whichever of the two documents was found, it is stored under one fixed name that carries
        ' no GUID, replacing any earlier import.
        destFile = Path.Combine(pFoldertemp, "SuperBonus_APE.doc")
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)

        Progressobar.PerformStep()


        'recupero LEGGE10_INTERVENTO TRM
        NomeFile = Termolog.StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False)

        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)

        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & "_" & pGUID_SCENARIO_2013 & GestoreTxtControl.puntoESTENSIONE_DOC)


        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        ' The Legge 10 report is mandatory, so its absence stops the import with instructions to
        ' print it in the source project first.
        If Not File.Exists(pFilepath) Then
            Dim errore As New clErrore
            errore.Categoria = clErrore.E_CATEGORIA.ERRORE
            errore.Descrizione = "Non trovo la Legge 10. Riapri il file di progetto e generala nel menu 'Stampa'"
            errore.Grave = True
            errore.ErroreDiCalcolo = True
            errore.Suggerimento = "Apri il file selezionato e stampa la Legge 10"
            GestioneProblemi.Add(errore)
            GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)
            Exit Sub
        Else
            File.Copy(pFilepath, destFile, True)
            File.Delete(pFilepath)
        End If

        Progressobar.PerformStep()


        ' The POST sheet is looked up under the imported building's GUID and stored under the
        ' current building's GUID.
        NomeFile = Termolog.StampaGenerica.NomeDOC_AQE_POST(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ed.GUID)
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If

        '----- RECUPERO OUTPUT ---- scheda POST
        destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_AQE_POST(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ClGlobal.edificio.GUID))
        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        ' The POST sheet is optional. When it is absent, nothing is copied and no error is
        ' recorded.
        If Not File.Exists(pFilepath) Then
        Else
            File.Copy(pFilepath, destFile, True)
            File.Delete(pFilepath)
        End If

        Progressobar.PerformStep()


        'RELAZIONE TECNICA Fine Lavori
        NomeFile = Termolog.StampaGenerica.NomeDOC_RelazioneIntervento_OUTPUT(False)
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_RelazioneIntervento_OUTPUT(True) & "_" & pGUID_SCENARIO_2013 & GestoreTxtControl.puntoESTENSIONE_DOC)

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)
        Progressobar.PerformStep()

        '|-- Recupero DOCX Asseverazione.docx -----------------------------------------------------------------------|
        Filepath = Directory.GetFiles(pFoldertemp, Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pGUID_SCENARIO_2013 & "*" & ".docx")
        For Each f As String In Filepath
            File.Delete(f)
        Next

        NomeFile = Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(False)
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pGUID_SCENARIO_2013 & ".docx")

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)

        '|----- RECUPERO DOC DELLA PRESTAZIONE ENERGETICA ----
        If ClGlobal.edificio.UnitàImmobiliari.Count = 1 AndAlso GeometriaTrovataUnaSola <> "" Then
            Dim ui As Termolog.Archivi.Edificio.UnitàImmobiliare
            ui = ed.UnitàImmobiliari.Find(GeometriaTrovataUnaSola)
            If ui.Dati_Aggiuntivi.InterventoSuperBonus Then
                NomeFile = System.IO.Path.GetFileName(Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & ui.GUID & ".docx")
                pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
                If File.Exists(pFilepath) Then
                    File.Delete(pFilepath)
                End If
                destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pGUID_SCENARIO_2013 & "_" & ClGlobal.edificio.UnitàImmobiliari(0).GUID & ".docx")

                '----- RECUPERO OUTPUT ----
                ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
                File.Copy(pFilepath, destFile, True)
                File.Delete(pFilepath)
            End If
        Else
            For Each ui As Termolog.Archivi.Edificio.UnitàImmobiliare In ed.UnitàImmobiliari
                If ui.Dati_Aggiuntivi.InterventoSuperBonus = False Then Continue For
                NomeFile = System.IO.Path.GetFileName(Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & ui.GUID & ".docx")
                pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
                If File.Exists(pFilepath) Then
                    File.Delete(pFilepath)
                End If
                destFile = Path.Combine(pFoldertemp, Termolog.StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & pGUID_SCENARIO_2013 & "_" & ui.GUID & ".docx")

                '----- RECUPERO OUTPUT ----
                ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
                File.Copy(pFilepath, destFile, True)
                File.Delete(pFilepath)
            Next
        End If

        ' The APE attachment of the asseveration has a fixed archive name with no GUID. Its
        ' destination adds the scenario GUID.
        NomeFile = StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_" & "APE" & ".docx"
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Path.Combine(pFoldertemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA(True) & "_APE" & "_" & pGUID_SCENARIO_2013 & ".docx")
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        Progressobar.PerformStep()


        'ricostruisco immagine prestazione energetica
        'ricostruisco immagine qualita fabbricato

        NomeFile = System.IO.Path.GetFileName(Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(pFoldertemp, ed.GUID, False))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(pFoldertemp, GetGUID_Legge90, False)

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)


        '|----- RECUPERO DOC QUALITA FABBRICATO ----

        NomeFile = System.IO.Path.GetFileName(Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_QualitaFabbricato(pFoldertemp, ed.GUID))
        pFilepath = Path.Combine(Termolog.Strumenti.Programma.Folder_Temp2, NomeFile)
        If File.Exists(pFilepath) Then
            File.Delete(pFilepath)
        End If
        destFile = Termolog.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_QualitaFabbricato(pFoldertemp, GetGUID_Legge90)

        '----- RECUPERO OUTPUT ----
        ZipSystem.DecomprimiSingoloFile(sost.FileProgetto, Termolog.Strumenti.Programma.Folder_Temp2, NomeFile, True)
        File.Copy(pFilepath, destFile, True)
        File.Delete(pFilepath)


        Progressobar.PerformStep()


        'RICALCOLO CON COMPOSIZIONE ENERGETICA FRA VARI SUBALTERNI
        CalcolaIntervento2013_Legge90_LeggiRisultati(True, Scenario)

        CtrRisultati_APE_Convenevlarix1.MostraAPEconvenevlarix(pGUID_SCENARIO_2013, True)
        Progressobar.PerformStep()

        ' Exit Sub keeps normal completion from falling into the handler below.
        sost = Nothing
        GestioneProblemi = Nothing
        Exit Sub

ErroreImportazione:
        ' A missing archive entry resumes at the next statement, which is usually a File.Delete of
        ' the staged path and does nothing when the file is absent.
        If TypeOf Err.GetException() Is FileNotFoundException Then Resume Next
        ' The list can still be Nothing if the failure came before it was created, for example
        ' while reading the selected scenario's GUID.
        If GestioneProblemi Is Nothing Then GestioneProblemi = New clGestioneProblematicheCalcolo
        Dim erroreImport As New clErrore
        erroreImport.Categoria = clErrore.E_CATEGORIA.ERRORE
        ' Err.Description is appended so the saved XML shows which operation failed. No later
        ' statement runs, so outputs copied before the failure stay in the folder.
        erroreImport.Descrizione = "Errore durante l'importazione del progetto: " & Err.Description
        erroreImport.Grave = True
        erroreImport.ErroreDiCalcolo = True
        erroreImport.Suggerimento = "Controlla il file di progetto selezionato e ripeti l'importazione"
        GestioneProblemi.Add(erroreImport)
        GestioneProblemi.SalvaXML(pFoldertemp, GUID_Selezionata, True)

    End Sub
#End Region


End Class
