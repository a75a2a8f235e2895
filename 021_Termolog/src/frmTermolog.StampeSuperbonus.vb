' Builds the Superbonus, Lombardy sworn-statement and fulfilment printouts, and shows each
' finished document in the ctrHOME_Stampa1 print panel by loading it, reloading the temp folder
' and selecting it by file name. SpostaRisultatiScenarioInSDF and RipristinaSDF act on the same
' three result files. The first moves each main file into a backupSDF subfolder and copies in the
' chosen scenario's version. The second copies the backups back and deletes that folder.
' IO_ChiudiProgettistaSuperbonus compares file save times to find which calculation or print step
' is stale. It then asks through MostraMessaggioDatiMancantiProgettistaSuperbonus whether to run
' that step.
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports Syncfusion.Shared
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms.Diagram
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports TERMOLOG.Archivi.Certificazione
Imports System.Data.SqlServerCe

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.DatabaseGlobal
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Involucro
Imports TERMOLOG.Archivi.CaricoTermico
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.Generatore
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.GruppoAccumulo
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.GruppoEmissione
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.GruppoDistribuzione
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.GruppoDistribuzione.Messa_a_riposo
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Ambiente
Imports TERMOLOG.Archivi.FabbricaStratigrafie
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Involucro.Componente_NON_Opaco.Vetro
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.Impianti.Generatore.Combustibile
Imports TERMOLOG.Computi.Prezzi
Imports TERMOLOG.Computi.Progetto
Imports TERMOLOG.WordProcessor.WordProcessor
Imports TERMOLOG.importatoreXMLV5
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.ModuloFotovoltaico
Imports TERMOLOG.Archivi.Edificio.UnitaImmobiliare.Zona.SistemaUTA
Imports TERMOLOG.Archivi.CaratterizzazioneARERA
Imports Microsoft.Web.WebView2.Core
Imports System.Drawing
Imports TERMOLOG.Archivi.Database.ArcheologiaIndustriale.tabellaLocali
Imports System.Web
Imports DevComponents.DotNetBar
Imports System.Text


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "STAMPE"

    ''' <summary>
    ''' Swaps the scenario results into the main result slots for three XMLs: the standard
    ''' certification output, the Legge90_STATO_DI_FATTO certification output and the installation
    ''' details. Each slot takes two names from the same RecuperaNomeXML call. With True and
    ''' guidScenario it gives the scenario file, and with False and an empty GUID the main file. The
    ''' main file is parked in backupSDF before being overwritten.
    ''' </summary>
    Private Sub SpostaRisultatiScenarioInSDF(ByVal guidScenario As String)

        ' Any failing move, copy or delete is skipped and the next file is still processed, so a
        ' partial swap is possible.
        On Error Resume Next

        ' The backup folder sits inside FolderTemp and is shared with RipristinaSDF, which looks
        ' up the same file names there.
        Dim folderBackupSDF As String = Path.Combine(FolderTemp, "backupSDF")
        If Not Directory.Exists(folderBackupSDF) Then Directory.CreateDirectory(folderBackupSDF)

        'West
        Dim fileScenari As String = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, guidScenario, ClGlobal.E_COSA_CALCOLO.STANDARD, False)
        ' The main file name differs from the scenario name only in the scenario flag and the
        ' empty GUID, so the two calls point at sibling files in the same temp folder.
        Dim fileSuper As String = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.STANDARD, False)
        If File.Exists(fileSuper) Then
            ' An old backup is deleted first because File.Move throws when the destination already
            ' exists. Without this, a second swap would keep the main file in place and then
            ' overwrite it.
            If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Delete(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
            File.Move(fileSuper, Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
        End If
        ' If the scenario has no file of this kind, the main slot stays empty after the move
        ' rather than keeping its old content.
        If File.Exists(fileScenari) Then File.Copy(fileScenari, fileSuper, True)

        'Blower Door
        fileScenari = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, guidScenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        ' Same move-then-copy sequence as above, here for the Legge90_STATO_DI_FATTO calculation
        ' output.
        fileSuper = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        If File.Exists(fileSuper) Then
            If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Delete(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
            File.Move(fileSuper, Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
        End If
        If File.Exists(fileScenari) Then File.Copy(fileScenari, fileSuper, True)

        'DetaglioImpianto
        fileScenari = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.STANDARD, ClGlobal.folderTemp, False, False, True, False, guidScenario, False)
        ' The installation-details file name comes from a different helper with its arguments in
        ' another order: calculation kind first, then folder, flags and GUID.
        fileSuper = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.STANDARD, ClGlobal.folderTemp, False, False, False, False, "", False)
        If File.Exists(fileSuper) Then
            If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Delete(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
            File.Move(fileSuper, Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)))
        End If
        If File.Exists(fileScenari) Then File.Copy(fileScenari, fileSuper, True)

    End Sub

    ''' <summary>
    ''' Restores the three main result files from backupSDF by copying each backup over the main
    ''' slot with overwrite. A slot that had no main file before the swap has no backup, so the
    ''' scenario copy placed there stays.
    ''' </summary>
    Private Sub RipristinaSDF()
        Dim folderBackupSDF As String = Path.Combine(FolderTemp, "backupSDF")
        Dim fileSuper As String

        'West
        fileSuper = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.STANDARD, False)
        ' Each backup name is the main file name placed in the backup folder, matching how
        ' SpostaRisultatiScenarioInSDF stored it.
        If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Copy(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)), fileSuper, True)
        fileSuper = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False)
        If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Copy(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)), fileSuper, True)

        'DetaglioImpianto
        fileSuper = clSalvataggio_DettagliImpianto_2013.RecuperaNomeXML(ClGlobal.E_COSA_CALCOLO.STANDARD, ClGlobal.folderTemp, False, False, False, False, "", False)
        If File.Exists(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper))) Then File.Copy(Path.Combine(folderBackupSDF, Path.GetFileName(fileSuper)), fileSuper, True)

        ' The recursive delete removes the backups once copied, so the next swap starts with an
        ' empty folder.
        Directory.Delete(folderBackupSDF, True)
    End Sub

#Region "LOMBARDIA"

    ''' <summary>
    ''' Opens the sworn-statement pre-print dialog for the kind of work encoded at the end of the
    ''' clicked ribbon button's Name. If the dialog ends with OK, it shows the printed file in the
    ''' print panel.
    ''' </summary>
    Private Sub butStampe_Asseverazione_Click(ByVal sender As Object, ByVal e As EventArgs)

        On Error Resume Next

        ' NomeProgressivo is given the temp folder and a name built from the button's caption,
        ' read through late binding on sender, for example "Asseverazione_PDC.doc".
        Dim NomeDoc As String = Programma.NomeProgressivo(FolderTemp, String.Format("Asseverazione_{0}.doc", sender.text))
        ' The button Name, not its caption, chooses the kind of statement.
        Dim Cosa As String = CType(sender, DevComponents.DotNetBar.ButtonItem).Name
        Dim frm As frmPrestampaAsseverazione = Nothing

        ' Select Case True takes the first case whose test is True. Every suffix test except the
        ' last is case-sensitive, so a name ending "_pdc" matches none of them. For example, a
        ' name ending "_partiComuni75" fails "_partiComuni70" and matches PARTI_COMUNI75.
        Select Case True
            Case Cosa.EndsWith("_facciate")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.FACCIATE, "")
            Case Cosa.EndsWith("_bacs")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.BACS, "")
            Case Cosa.EndsWith("_biomassa")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.CALDAIE_BIOMASSA, "")
            Case Cosa.EndsWith("_condensazione")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.CALDAIE_CONDENSAZIONE, "")
            Case Cosa.EndsWith("_coibentazione")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.COIBENTAZIONE_STRUTTURE, "")
            Case Cosa.EndsWith("_collSolari")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.COLLETTORI_SOLARI, "")
            Case Cosa.EndsWith("_microcogen")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.MICROCOGEN, "")
            Case Cosa.EndsWith("_PDC")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.PDC, "")
            Case Cosa.EndsWith("_schermature")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.SCHERMATURE_MOBILI, "")
            Case Cosa.EndsWith("_ibridi")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.SISTEMI_IBRIDI, "")
            Case Cosa.EndsWith("_serramenti")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.SOSTITUZIONE_SERRAMENTI, "")
            Case Cosa.EndsWith("_partiComuni70")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI70, "")
            Case Cosa.EndsWith("_partiComuni75")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.PARTI_COMUNI75, "")
            Case Cosa.EndsWith("_fotovoltaico")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.FOTOVOLTAICO, "")
            ' The congruity check lowercases the name first and, unlike the other kinds, passes
            ' the full button name on to the dialog.
            Case Cosa.ToLower.EndsWith("congruita")
                frm = New frmPrestampaAsseverazione(NomeDoc, frmPrestampaAsseverazione.E_COSASTAMPO_ASSEVERAZIONE.CONGRUITA, Cosa)
        End Select

        ' When no suffix matched, frm stays Nothing and no dialog is shown.
        If Not frm Is Nothing AndAlso frm.ShowDialog(Me) = DialogResult.OK Then
            ctrHOME_Stampa1.CaricaDocumento(frm.nomeFileStampato)
            ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(frm.nomeFileStampato))
        End If
        frm.Dispose()

    End Sub


    ''' <summary>
    ''' Runs the intervention report with the checks enabled and the result shown in the print
    ''' panel.
    ''' </summary>
    Private Sub butStampe_RelazioneScenario_Click(sender As Object, e As EventArgs) Handles butStampe_RelazioneScenario.Click

        Stampa_InterventoSuperBonus(False)

    End Sub

    ''' <summary>
    ''' Prints the Superbonus intervention report. In designer mode it prints a project scenario
    ''' built from the current project data. Otherwise it prints the stored scenario whose GUID
    ''' equals SuperBonus_GUID_Scenario. When nonMostrare is True, it skips the pre-print check and
    ''' does not load the result into the print panel.
    ''' </summary>
    Private Sub Stampa_InterventoSuperBonus(Optional ByVal nonMostrare As Boolean = False)
        On Error Resume Next

        ' A failed ControllaCalcoloVerificheStampa stops the print before the status window is
        ' created.
        If Not nonMostrare Then
            If Not ControllaCalcoloVerificheStampa() Then Exit Sub
        End If

        ' The status window cannot be cancelled and is passed on to StampaScenario. It is closed
        ' at the end of the method on every path that gets past the first check.
        Dim status As New frmStatus() With {.AnnullaAbilitato = False}
        status.Show()
        status.BringToFront()

        Dim nomeFileStampato As String = ""
        ' Scenarios are loaded from the tax-bonus unit identifier and the temp folder. They are
        ' used only in the non-designer branch.
        Dim scenari As New Certificazione.Scenari(ClGlobal.prog.UIBonusFiscali, ClGlobal.folderTemp)
        scenari.Carica(True, "")

        Dim IsStampato As Boolean

        ' In designer mode IsStampato is always set, so the "no intervention selected" message
        ' cannot appear.
        If ClGlobal.prog.SuperBonusProgettista Then
            ' The project scenario has an empty GUID, and that empty GUID is passed on to
            ' StampaScenario as the scenario key.
            Dim scenarioProgetto = New Certificazione.Scenario(String.Empty, ClGlobal.folderTemp) With {.GUID = String.Empty}
            ctrDetrazioni.SettaDatiProgetto(scenarioProgetto)
            Dim ape As clCertificazione_OUTPUT
            ' For Lombardy the certification output is read with an empty fifth string argument.
            ' Elsewhere it is read with "VERIFICHE", so the class and indicators come from
            ' different XML files depending on the region.
            If ClGlobal.prog.IsLombardia Then
                ape = New clCertificazione_OUTPUT("", FolderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.STANDARD, False)
            Else
                ape = New clCertificazione_OUTPUT("", FolderTemp, ClGlobal.edificio.GUID, False, False, False, False, "VERIFICHE", ClGlobal.E_COSA_CALCOLO.STANDARD, False)
            End If
            ape.CaricaDaXML()
            ' The energy class is stored as its description text, while the winter and summer
            ' indicators are copied as values.
            scenarioProgetto.ValutazioneDetrazioni.DatiInput.ClasseIntervento = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(ape.Certificazione_Legge90.Classe)
            scenarioProgetto.ValutazioneDetrazioni.DatiInput.QualitàInverno2 = ape.Certificazione_Legge90.Indicatore_Fabbricato_Inverno
            scenarioProgetto.ValutazioneDetrazioni.DatiInput.QualitàEstate2 = ape.Certificazione_Legge90.Indicatore_Fabbricato_Estate
            ape = Nothing
            ' The tax-deduction valuation is recomputed from the pre-work state and the fee only
            ' after the class and indicators have been set, so it uses them.
            scenarioProgetto.AggiornaValutazioneDetrazioniDaAnteOperam(ClGlobal.Compenso)

            ' IIf evaluates both arguments, so CENED20.ClCENED_Plus_2_0.GetLastGUID() runs even
            ' outside Lombardy, although only its result for Lombardy is used.
            Dim stampaMisureExtra As New clStampaInterventoSuperbonus(String.Empty, IIf(ClGlobal.prog.IsLombardia, CENED20.ClCENED_Plus_2_0.GetLastGUID(), ClGlobal.prog.UIBonusFiscali), ClGlobal.folderTemp)
            stampaMisureExtra.StampaScenario(scenarioProgetto, scenarioProgetto.GUID, ClGlobal.prog.UIBonusFiscali, nomeFileStampato, "", status)
            If Not nonMostrare Then
                ctrHOME_Stampa1.CaricaDocumento(nomeFileStampato)
                ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
                ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFileStampato))
            End If
            IsStampato = True

            ' The printed report is also saved under the fixed RelazioneIntervento_OUTPUT(False)
            ' name in FolderTemp, overwriting any earlier copy. Later steps read nomeFileStampato
            ' as the printed file's path.
            If System.IO.File.Exists(nomeFileStampato) Then
                System.IO.File.Copy(nomeFileStampato, Path.Combine(FolderTemp, StampaGenerica.NomeDOC_RelazioneIntervento_OUTPUT(False)), True)
            End If
        Else
            ' Only the first scenario with the selected GUID is printed, because both exits leave
            ' the loop. If none matches, IsStampato stays False.
            For i = 0 To scenari.Count - 1
                If scenari(i).GUID = ClGlobal.prog.SuperBonus_GUID_Scenario Then
                    ' The per-scenario document name is RelazioneIntervento_OUTPUT(True), then an
                    ' underscore, the scenario GUID and the DOC extension. This is the file a
                    ' PROGETTO scenario needs from the linked project.
                    Dim nomeFileStampatoSingola As String = Path.Combine(FolderTemp, StampaGenerica.NomeDOC_RelazioneIntervento_OUTPUT(True) & "_" & scenari(i).GUID & GestoreTxtControl.puntoESTENSIONE_DOC)
                    ' For PROGETTO scenarios, a missing per-scenario document stops the print with
                    ' a warning.
                    If scenari(i).TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                        If Not File.Exists(nomeFileStampatoSingola) Then
                            MsgBox("Non trovo parte dei dati necessari alla stampa. " & vbCrLf &
                           "I motivi possono dipendere da:" & vbCrLf &
                           "- non hai eseguito il calcolo e la stampa nel file collegato. Apri il file collegato all’intervento ed esegui il calcolo e la stampa dell’APE convenevlarix " & vbCrLf &
                           "- il file di progetto collegato non è stato creato a partire dal file dello stato di fatto o ne sono state modificate le configurazioni di unità e/o zone termiche. TERMOLOG potrebbe non essere in grado di completare correttamente il confronto tra ANTE e POST ",
                           vbExclamation, My.Resources.Attenzione)
                            ' IsStampato is set here only so that the final "no intervention
                            ' selected" message is not shown on top of this warning.
                            IsStampato = True
                            Exit For
                        End If
                    End If

                    ' Unlike the designer branch, the report class gets the tax-bonus unit
                    ' identifier directly, with no Lombardy variant.
                    Dim stampaMisureExtra As New clStampaInterventoSuperbonus(String.Empty, ClGlobal.prog.UIBonusFiscali, ClGlobal.folderTemp)

                    ctrDetrazioni.SettaDatiScenario(scenari(i))
                    scenari(i).AggiornaValutazioneDetrazioni(False, ClGlobal.Compenso)
                    stampaMisureExtra.StampaScenario(scenari(i), scenari(i).GUID, ClGlobal.prog.UIBonusFiscali, nomeFileStampato, "", status)
                    ' For PROGETTO scenarios, a new Word document receives the fresh report
                    ' followed by the per-scenario document. The merge then overwrites
                    ' nomeFileStampato, so the shown file contains both parts.
                    If scenari(i).TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.PROGETTO Then
                        Dim newdocTT_INTERVENTO As WordDocument = New WordDocument
                        ' AccodaFileNew receives True for the first appended file and False for
                        ' the second.
                        If System.IO.File.Exists(nomeFileStampato) Then TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFileNew(newdocTT_INTERVENTO, nomeFileStampato, True)
                        If System.IO.File.Exists(nomeFileStampatoSingola) Then TERMOLOG.Strumenti.GestoreSyncfusion.AccodaFileNew(newdocTT_INTERVENTO, nomeFileStampatoSingola, False)
                        TERMOLOG.Strumenti.GestoreSyncfusion.SalvaFile(newdocTT_INTERVENTO, nomeFileStampato)
                    End If
                    ' Display is skipped when nonMostrare is True, but the merged file is still
                    ' written.
                    If Not nonMostrare Then
                        ctrHOME_Stampa1.CaricaDocumento(nomeFileStampato)
                        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
                        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFileStampato))
                    End If
                    IsStampato = True
                    Exit For
                End If
            Next
        End If

        status.Close()
        status.Dispose()
        ' The message appears only when no scenario in the list had the selected GUID.
        If Not IsStampato Then MsgBox("Non hai selezionato nessun intervento di SuperBonus", MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

#End Region


    ''' <summary>
    ''' Opens the pratiche.docx template straight from the templates folder in the print panel. No
    ''' copy is made in the temp folder.
    ''' </summary>
    Private Sub btnStampa_Pratiche_IstruzioniDeposito_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        ' The template path is passed both for loading and, through its file name, for selection
        ' in the panel.
        Dim Template As String = Path.Combine(Programma.Folder_Templates, "pratiche.docx")
        ctrHOME_Stampa1.CaricaDocumento(Template)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(Template))

    End Sub

    ''' <summary>
    ''' Same pattern as the previous handler, for the first sworn-statement annex template.
    ''' </summary>
    Private Sub btnStampa_Pratiche_Allegato1DMAsseverazioni2020_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim Template As String = Path.Combine(Programma.Folder_Templates, "Allegato 1 DM Asseverazioni 2020.docx")
        ctrHOME_Stampa1.CaricaDocumento(Template)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(Template))

    End Sub


    ''' <summary>
    ''' Same pattern, for the second sworn-statement annex template.
    ''' </summary>
    Private Sub btnStampa_Pratiche_Allegato2DMAsseverazioni2020_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim Template As String = Path.Combine(Programma.Folder_Templates, "Allegato 2 DM Asseverazioni 2020.docx")
        ctrHOME_Stampa1.CaricaDocumento(Template)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(Template))

    End Sub

    ''' <summary>
    ''' Prints the fulfilment document through FrmStampaAutomatica, driven by the Adempimenti.txt
    ''' template, then shows it in the print panel.
    ''' </summary>
    Private Sub butStampe_Adempimenti_Click(sender As Object, e As EventArgs) Handles butStampe_Adempimenti.Click

        On Error Resume Next

        ' The output name is a numbered variant of the technical-report output name with a ".doc"
        ' extension, so earlier printouts in FolderTemp are not overwritten.
        Dim NomeDoc As String = Programma.NomeProgressivo(FolderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(True) & ".doc")

        Using frm As New FrmStampaAutomatica(progettoCorrente,
                                             pEdificio(),
                                             FolderTemp,
                                             NomeDoc,
                                             ClGlobal.E_COSA_STAMPO.ADEMPIMENTI,
                                             False,
                                             Path.Combine(Programma.Folder_Templates, "Adempimenti.txt"),
                                             ProgressBar)
            ' The dialog result is not checked, so the panel is asked to load NomeDoc even when
            ' the dialog produced no file.
            frm.ShowDialog()
        End Using

        ctrHOME_Stampa1.CaricaDocumento(NomeDoc)
        ctrHOME_Stampa1.New_Load(ClGlobal.folderTemp, False, False)
        ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(NomeDoc))

    End Sub

#End Region

#Region "DATI MANCANTI"

    ''' <summary>
    ''' Builds an HTML message that lists the steps needed for up-to-date Superbonus documents and
    ''' asks whether to start them. Returns True only when the dialog closes with OK.
    ''' </summary>
    Private Function MostraMessaggioDatiMancantiProgettistaSuperbonus(ByVal cosa As DATI_MANCANTI_RELX_SUPERBONUS) As Boolean

        On Error Resume Next

        Dim msg As New StringBuilder
        ' "non " is inserted only for Calcolo, making the sentence say the calculation was not
        ' run.
        msg.AppendLine($"Hai modificato il progetto di Superbonus e {IIf(cosa = DATI_MANCANTI_RELX_SUPERBONUS.Calcolo, "non ", "")}hai calcolato.{ControlliStringhe.HTML_BreakLine}{ControlliStringhe.HTML_BreakLine}")
        msg.AppendLine($"Prima di salvare il file, per poter avere a disposizione tutti i dati aggiornati per produrre la documentazione finale devi svolgere queste operazioni:{ControlliStringhe.HTML_BreakLine}")
        ' The two calculation items rely on the enum's numeric order. A value at or below Calcolo
        ' lists the calculation, and a value at or below Verifiche lists the legal checks.
        If cosa <= DATI_MANCANTI_RELX_SUPERBONUS.Calcolo Then msg.AppendLine($"{ControlliStringhe.HTML_Spaces(4)}{ControlliStringhe.ElencoPuntato}  <b>Calcolo dell’APE convenevlarix Post</b>{ControlliStringhe.HTML_BreakLine}")
        If cosa <= DATI_MANCANTI_RELX_SUPERBONUS.Verifiche Then msg.AppendLine($"{ControlliStringhe.HTML_Spaces(4)}{ControlliStringhe.ElencoPuntato}  <b>Calcolo delle verifiche di legge</b>{ControlliStringhe.HTML_BreakLine}")
        ' L10 omits the post-work certificate print item and ApePost omits the technical-report
        ' item. ApePostL10, Calcolo and Verifiche list both print items.
        If cosa <> DATI_MANCANTI_RELX_SUPERBONUS.L10 Then msg.AppendLine($"{ControlliStringhe.HTML_Spaces(4)}{ControlliStringhe.ElencoPuntato}  <b>Stampa dell’APE convenevlarix Post</b>{ControlliStringhe.HTML_BreakLine}")
        If cosa <> DATI_MANCANTI_RELX_SUPERBONUS.ApePost Then msg.AppendLine($"{ControlliStringhe.HTML_Spaces(4)}{ControlliStringhe.ElencoPuntato}  <b>Stampa della relazione tecnica</b>{ControlliStringhe.HTML_BreakLine}")
        msg.AppendLine(ControlliStringhe.HTML_BreakLine)
        msg.AppendLine($"Se non completi queste operazioni potresti trovare dati non allineati alle tue ultime modifiche.{ControlliStringhe.HTML_BreakLine}{ControlliStringhe.HTML_BreakLine}")

        ' The closing question depends on the kind: run the calculation, run the checks, or go
        ' ahead with document generation for the three print kinds.
        Select Case cosa
            Case DATI_MANCANTI_RELX_SUPERBONUS.Calcolo : msg.AppendLine("Vuoi eseguire il calcolo?")
            Case DATI_MANCANTI_RELX_SUPERBONUS.Verifiche : msg.AppendLine("Vuoi eseguire il calcolo delle verifiche di legge?")
            Case DATI_MANCANTI_RELX_SUPERBONUS.ApePost, DATI_MANCANTI_RELX_SUPERBONUS.L10, DATI_MANCANTI_RELX_SUPERBONUS.ApePostL10 : msg.AppendLine("Procedo con la generazione dei documenti?")
        End Select

        ' LogicalMsgBox receives the text with its HTML line breaks and bold tags, plus Yes and No
        ' captions, with the first button as default.
        Using frm As New RensaTra.Controlli.LogicalMsgBox(msg.ToString(), My.Resources.SI, My.Resources.NO, MsgBoxStyle.DefaultButton1)
            Return (frm.ShowDialog(Me) = DialogResult.OK)
        End Using

    End Function

    ''' <summary>
    ''' Decides whether the designer's Superbonus work may proceed or the user should be sent to a
    ''' stale step first. It returns True to proceed and False after launching a step. At most one
    ''' step is offered per call, the earliest in this order: checks, then post-work certificate
    ''' print, then technical report.
    ''' </summary>
    Private Function IO_ChiudiProgettistaSuperbonus() As Boolean

        On Error Resume Next

        ' Nothing is checked outside designer mode or when the project has not been changed since
        ' it was opened.
        If Not ClGlobal.prog.SuperBonusProgettista Then Return True
        If Not ProgettoModificatoApertura Then Return True
        ' DataCalcolo becomes the latest of the last calculation, the last save of the standard
        ' output XML and the last save of the project's key files.
        Dim DataCalcolo As Date = DataLastCalcolo
        Dim fileDatiVerificheMessi As String = clCertificazione_OUTPUT.RecuperaNomeXML(ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, String.Empty, ClGlobal.E_COSA_CALCOLO.STANDARD, False)

        Dim dataCalcoloME = GetLastSave(fileDatiVerificheMessi)
        If dataCalcoloME > DataCalcolo Then DataCalcolo = dataCalcoloME

        dataCalcoloME = DataLastSave_FileFondamentali
        If dataCalcoloME > DataCalcolo Then DataCalcolo = dataCalcoloME
        ' The tax-deduction XML is the output of the legal checks. Its save time is compared with
        ' the latest calculation or save time.
        fileDatiVerificheMessi = BonusFiscali.clIstanzaDetrazioni.RecuperaNomeXML(ClGlobal.folderTemp, String.Empty)
        dataCalcoloME = GetLastSave(fileDatiVerificheMessi)

        ' An older checks file means the checks must be rerun first. Accepting instantiates the
        ' check controls, forces the deduction calculation and switches to the checks tab.
        ' Declining returns True with no further checks.
        If dataCalcoloME < DataCalcolo Then
            If MostraMessaggioDatiMancantiProgettistaSuperbonus(DATI_MANCANTI_RELX_SUPERBONUS.Verifiche) Then
                Controlli_Istanzia_VERIFICHE()
                ctrDetrazioni.ForzaCalcolo()
                newTabVerifiche.RaiseClick(eEventSource.Code)
                Return False
            Else
                Return True
            End If
        End If
        ' From here the checks save time is the reference, so the printed documents are judged
        ' stale only against it.
        DataCalcolo = dataCalcoloME

        Dim fileDatiApeInsertiPost As String = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_APECONVENEVLARIX(frmTermolog.E_COSA_STAMPO.CERTIFICAZIONE, ClGlobal.edificio.GUID))
        dataCalcoloME = GetLastSave(fileDatiApeInsertiPost)
        ' Example: checks saved at 10:05 and the post-work certificate printed at 10:00 gives
        ' False. A print at 10:05 or later gives True.
        Dim calcoloPostEseguito As Boolean = (dataCalcoloME >= DataCalcolo)

        Dim fileRELAZIONE_OUTPUT As String = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_RelazioneTecnica_OUTPUT(False))
        Dim dataApeConvenevlarixPostEseguita As Date = GetLastSave(fileRELAZIONE_OUTPUT)
        ' This date comes from the technical-report output document, despite the variable's name.
        Dim RelazioneTecnicaEseguita As Boolean = (dataApeConvenevlarixPostEseguita >= DataCalcolo)

        ' If the certificate print is stale, the ApePost and ApePostL10 prompts both open the
        ' print tab and trigger the same Superbonus print button. The kind passed depends only on
        ' whether the technical report is current.
        If Not calcoloPostEseguito Then
            If RelazioneTecnicaEseguita Then
                If MostraMessaggioDatiMancantiProgettistaSuperbonus(DATI_MANCANTI_RELX_SUPERBONUS.ApePost) Then
                    NewTABStampa.RaiseClick(eEventSource.Code)
                    btnStampa_SuperBonus_IN.RaiseClick(eEventSource.Code)
                    Return False
                Else
                    Return True
                End If
            Else
                If MostraMessaggioDatiMancantiProgettistaSuperbonus(DATI_MANCANTI_RELX_SUPERBONUS.ApePostL10) Then
                    NewTABStampa.RaiseClick(eEventSource.Code)
                    btnStampa_SuperBonus_IN.RaiseClick(eEventSource.Code)
                    Return False
                Else
                    Return True
                End If
            End If
        Else
            ' Certificate current but technical report stale: the L10 prompt leads to the
            ' technical-report compile button instead.
            If Not RelazioneTecnicaEseguita Then
                If MostraMessaggioDatiMancantiProgettistaSuperbonus(DATI_MANCANTI_RELX_SUPERBONUS.L10) Then
                    NewTABStampa.RaiseClick(eEventSource.Code)
                    butStampe_RelazioneCompila_Superbonus.RaiseClick(eEventSource.Code)
                    Return False
                Else
                    Return True
                End If
            End If
        End If

        ' Reached when both documents are at least as recent as the checks file.
        Return True
    End Function

#End Region

#Region "ESPORTA PER "
    ''' <summary>
    ''' Delegates the Superbonus export to IO_EsportaPerSuperBonus.
    ''' </summary>
    Private Sub btnRelazione_Superbonus_Click(sender As Object, e As EventArgs)

        IO_EsportaPerSuperBonus()

    End Sub


#End Region

End Class
