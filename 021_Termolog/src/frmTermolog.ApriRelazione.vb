' Opens a saved project into the main form and rebuilds the whole working session around it.
' Control runs in a fixed order: file checks; choosing the source (normal file, crash-recovery
' folder or variant); decompression into FolderTemp; conversion of old formats by an external
' process; database update; reloading every editor control from progettoCorrente; and syncing
' municipality data from the general archive into the project database. Form-wide state
' (progettoCorrente, FolderTemp, PathRelXCorrente, the p* status flags) is shared with the other
' IO_ and Relazione_ methods, which must run in this order. A separate helper compares a version
' string with the running program's version.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports RensaTra
Imports RensaTra.Controlli
Imports Syncfusion.GridExcelConverter
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.GridExcelConverter
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.AggiornaDB
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.MieImpostazioni
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strutture

Partial Public Class frmTermolog
  Inherits RibbonForm

#Region "DICHIARAZIONI"

#End Region

#Region "METODI"

  ''' <summary>
  ''' Loads nomeFile as the current project, or restores it from folderCrash when that is not empty,
  ''' or loads it as a variant, which skips the file checks and the recent-files update.
  ''' </summary>
  Public Sub IO_ApriRelazione(nomeFile As String, Optional ApriComeVariante As Boolean = False, Optional folderCrash As String = "")

    ' With this in force, a statement that raises a runtime error is skipped and execution goes on
    ' with the next one, so later loading steps still run after an earlier one fails.
    On Error Resume Next

    ' ToLower makes the check case-insensitive, so "Model.IFC" also matches. These files are not
    ' loaded as projects: an empty project is started and the flag is set instead.
    If nomeFile.ToLower.EndsWith(".ifc") OrElse nomeFile.ToLower.EndsWith(".xml") Then

      IO_Nuova_Relazione(True)

      prog.avviatoDaBIMViewer = True

      Exit Sub

    Else
      ' Reset here so a flag left by an earlier import does not carry over to a normal open.
      prog.avviatoDaBIMViewer = False
    End If

    ' The archive check comes first. On failure the user can open a help page, and the form is
    ' reset to an empty project before returning.
    If Not Me.IO_TestaFileCompresso(nomeFile) Then
      Dim s As String
      s = My.Resources.Attenzione_Il_programma_ha_ris & vbCrLf &
          vbCrLf &
          "   • Il file è danneggiato" & vbCrLf &
          vbCrLf &
          "Non è possibile aprire il file." & vbCrLf &
          "Premi Ok per visualizzare una FAQ e cercare di recuperare il file."

      Using LogicalMsgBox As New LogicalMsgBox(s, 0)
        If LogicalMsgBox.ShowDialog(Me) = DialogResult.OK Then
          Programma.LanciaFAQ(1734)
        End If
      End Using

      IO_Nuova_Relazione(False, True)

      Exit Sub
    End If

    'Comincio controllando sul file input se è possibile aprirlo

    Dim result As String
    ' IO_TestaFile returns an empty string when the file can be opened, otherwise a description
    ' that is put into the message below.
    result = IO_TestaFile(nomeFile)
    ' In crash recovery the data come from folderCrash, not from nomeFile, so the file test result
    ' is discarded.
    If folderCrash <> "" Then
      result = ""
    End If
    If ApriComeVariante = False AndAlso result <> "" Then
      Dim s As String
      s = My.Resources.Attenzione_Il_programma_ha_ris & vbCrLf &
          vbCrLf &
          result & vbCrLf &
          "Non è possibile aprire il file." & vbCrLf & vbCrLf &
          "Premi Ok per visualizzare una FAQ e cercare di recuperare il file."

      Using LogicalMsgBox As New LogicalMsgBox(s, 0)
        If LogicalMsgBox.ShowDialog(Me) = DialogResult.OK Then
          Programma.LanciaFAQ(1734)
        End If
      End Using

      IO_Nuova_Relazione(False, True)

      Exit Sub
    End If

    ' In ApeSmart mode a file that fails IO_CompatibileApeSmart is not loaded, and a new project
    ' is started instead.
    If ApriComeVariante = False AndAlso ApeSmart Then
      If IO_CompatibileApeSmart(nomeFile) = False Then
        IO_Nuova_Relazione(True)
        Exit Sub
      End If
    End If

#Region "Gestione visualizzazione MDI"

    ' Set only after an old-format conversion. It drives the harmonization step further down,
    ' while devoCambiareRelazione drives the final save.
    Dim cambiatoVersione11300 As Boolean = False
    Dim devoCambiareRelazione As Boolean

    Generale_controllaChiaveNelProgramma()

    Me.Cursor = Cursors.WaitCursor

    Me.ProgressBar.Visible = True
    Me.ProgressBar.Maximum = 9
    Me.ProgressBar.Increment(1)
    Application.DoEvents()
    Me.ProgressBar.Step = 1
    Application.DoEvents()

    Me.Cursor = Cursors.WaitCursor
    Me.Refresh()

#End Region

    If ApriComeVariante = False Then

      ' The order matters. The temp folder is pointed at folderCrash just long enough to read the
      ' project and its three file-type flags, then switched back so IO_Nuova_Relazione resets
      ' against the old folder. The old folder is deleted, and only then does folderCrash become
      ' the working folder.
      If folderCrash <> "" Then
        Dim FolderTempVecchioFileRel As String = FolderTemp
        progettoCorrente.AggiornaFolderTemp(folderCrash)
        Me.FolderTemp = progettoCorrente.folderTemp

        Relazione_AggiornaIstanzaProgetto()
        pFileConEstensione_CerX = progettoCorrente.SoloCERTIFICAZIONE
        pBonusFiscali = progettoCorrente.SoloBonusFiscali
        pSoloPDC = progettoCorrente.SoloProgettoPDC

        progettoCorrente.AggiornaFolderTemp(FolderTempVecchioFileRel)
        Me.FolderTemp = progettoCorrente.folderTemp

        IO_Nuova_Relazione(False, True)

        If Directory.Exists(FolderTempVecchioFileRel) Then
          Directory.Delete(FolderTempVecchioFileRel, True)
        End If

        progettoCorrente.AggiornaFolderTemp(folderCrash)
        Me.FolderTemp = progettoCorrente.folderTemp

        ' In recovery the path of the last opened file, as stored in PathRelXCorrente, becomes the
        ' file being loaded.
        nomeFile = PathRelXCorrente
      Else
        ' A read-only file is still loaded; the user only gets a warning.
        Me.IO_ApriFile(nomeFile) 'Riverificare l'incidenza di questa function
        If My.Computer.FileSystem.GetFileInfo(nomeFile).IsReadOnly Then
          MsgBox(My.Resources.Attenzione_il_file_che_hai_ric,
                 vbExclamation, "TERMOLOG")
        End If
      End If
    End If

    Me.Cursor = Cursors.WaitCursor

    'PULISCO TUTTO
    Call SpegniPagine()

    'VARIABILI DI STATO
    pDatiGeneraliSalvati = False
    ' These flags start false for the load and are set back to true near the end, once everything
    ' has been read.
    pMiniCorsoVisto = False
    pCalcolato = False
    pVerificato = False
    pStampato = False
    pStampatoACE = False

    Me.lblStatus.Text = My.Resources.Decomprimo

    'TRIGGER FILE CORRENTE
    PathRelXCorrente = nomeFile

    'CREAZIONE FILE READ ONLY
    IO_CreaFileReadOnly()

    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    'DECOMPRESSIONE FILE
    If ApriComeVariante = False AndAlso folderCrash = "" Then
      ' Skipped for variants and in crash recovery; in recovery the temp folder already holds the
      ' project data.
      IO_DecomprimiProgettoCorrente()
    End If
    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    If ApriComeVariante = False Then

      Me.lblStatus.Text = My.Resources.Aggiorno_elenco_ultimi_files
      ' CREO LA PILA DEI FILE APERTI DI RECENTE
      IO_PushFile(False)
      ' The recent-files stack and UltimaRelazioneAperta are updated only for non-variant opens.
      UltimaRelazioneAperta = PathRelXCorrente

    End If

    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    'VISUALIZZA a tab NUOVA RELAZIONE

    Me.Cursor = Cursors.WaitCursor

    ' The project instance is read from the temp folder first, because the version check below
    ' depends on it.
    Relazione_AggiornaIstanzaProgetto()

    ' Projects at progressive version 12 or lower are converted by an external process. Stale
    ' traduzione.ok/.ko markers are deleted first, so only the outcome of this run is seen.
    If progettoCorrente.VersioneTermologProgressivo <= 12 Then

      Dim pathke As String = System.IO.Path.Combine(FolderTemp, "traduzione.ko")

      If System.IO.File.Exists(pathke) Then
        System.IO.File.Delete(pathke)
      End If

      Dim pathok As String = System.IO.Path.Combine(FolderTemp, "traduzione.ok")

      If System.IO.File.Exists(pathok) Then
        System.IO.File.Delete(pathok)
      End If

      Dim processaux As New Process

      processaux.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.OnBoardingFile.exe")

      ' Each argument is wrapped in double quotes so paths containing spaces reach the converter
      ' intact.
      processaux.StartInfo.Arguments = """" & FolderTemp & """ " & """" & nomeFile & """ " & """" & "1" & """"

      processaux.Start()
      ' Waits synchronously, because the marker files are checked right after the converter exits.
      processaux.WaitForExit()
      processaux.Dispose()

      cambiatoVersione11300 = True

      ' On success the new file path is read from dbaccess.exe.txt, the current path and its
      ' read-only marker are switched to it, and a save is queued for the end of the load.
      If System.IO.File.Exists(pathok) Then
        Dim dbAccessrelativo As String = System.IO.Path.Combine(FolderTemp, "dbaccess.exe.txt")
        If System.IO.File.Exists(dbAccessrelativo) Then
          nomeFile = System.IO.File.ReadAllText(dbAccessrelativo)
          If System.IO.File.Exists(PathRelXCorrente_Temp) Then
            System.IO.File.Delete(PathRelXCorrente_Temp)
          End If
          PathRelXCorrente = nomeFile
          IO_CreaFileReadOnly()
          devoCambiareRelazione = True
        End If
      Else
        ' Without the success marker the load is abandoned either way. The message is shown only
        ' when the failure marker exists.
        If System.IO.File.Exists(pathke) Then
          MsgBox("Non sono riuscito a tradurre il file nel nuovo formato.", MsgBoxStyle.Exclamation, "Attenzione")
          Me.IO_Chiudi()
          Me.IO_Nuova_Relazione(False, True)
          Exit Sub
        Else
          Me.IO_Chiudi()
          Me.IO_Nuova_Relazione(False, True)
          Exit Sub
        End If
      End If

      Me.IO_SpostaFileDopoOnBoarding()

    End If

    '' 01/01/2021 TRANSIZIONE >> AGGIORNAMENTO FILE SDF (lo faccio comunque anche se la versione è già nuova)
    AggiornaRelazioneSDF(Nome_dbRelazioneCorrente(FolderTemp), False)

    ' After a conversion this records the converted file's path, not the path the user chose.
    progettoCorrente.NomeFileOrigine = nomeFile

    Me.lblStatus.Text = My.Resources.Aggiorno_i_dati

    Me.ProgressBar.Increment(1)

    Application.DoEvents()

    progettoCorrente.Utilizza_DatiClimatici_10349_2013 = True

    Call Strutture_Reset()

    ' File type comes from the extension alone. For example, "x.CERX" sets SoloCERTIFICAZIONE,
    ' which in turn forces the BACS flag on.
    progettoCorrente.SoloCERTIFICAZIONE = nomeFile.ToLower.EndsWith(".cerx")
    progettoCorrente.SoloBonusFiscali = nomeFile.ToLower.EndsWith(".bonx")
    progettoCorrente.SoloProgettoPDC = nomeFile.ToLower.EndsWith(".pdcy")

    pFileConEstensione_CerX = progettoCorrente.SoloCERTIFICAZIONE
    pBonusFiscali = progettoCorrente.SoloBonusFiscali
    pSoloPDC = progettoCorrente.SoloProgettoPDC
    pDiagnosi = progettoCorrente.AvviatoDIAGNOSI

    If progettoCorrente.SoloCERTIFICAZIONE Then
      progettoCorrente.EdificioNonDotatoDiSistemi_BACS = True
    End If

    Me.Cursor = Cursors.WaitCursor

    Me.lblStatus.Text = My.Resources.Aggiorno_i_dati

    Generale_AggiornaCaptionMDI_ConRelazione()
    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    ApriChiudi(FolderTemp)

    Me.lblStatus.Text = My.Resources.Lettura_dati_climatici
    AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    ' Old-format projects are harmonized only after municipality and climate data have been
    ' loaded.
    If cambiatoVersione11300 Then
      IO_ApriRelazione_ArmonizzaFileVersione12OInferiore(ApriComeVariante)
    End If

    Me.lblStatus.Text = My.Resources.Preparazione_input_grafico
    Application.DoEvents()

    Me.CtrDispersioni1.InitTabella(progettoCorrente, FolderTemp)
    Call Me.CtrDispersioni1.Ig1.IO_PulisciEFormatta()

    ' MeccanismoPrimaVolta(True) sizes the tab around the graphical input and the dispersions
    ' grid; this must happen before the graphical input is loaded.
    Me.CtrDispersioni1.MeccanismoPrimaVolta(True) 'REGOLO LE DIMENSIONI DEL TAB CON L'IG E LE DISPERSIONI

    Me.btnInvolucro_tabella.RaiseClick(eEventSource.Code)

    Me.lblStatus.Text = My.Resources.Lettura_input_grafico
    Application.DoEvents()

    ' The graphical input is loaded hidden and the dispersion table is harmonized. The input is
    ' shown again only if the building has structures.
    Me.CtrDispersioni1.Ig1.IO_CaricaFast(System.IO.Path.Combine(FolderTemp, "ignew.xml"))

    Me.CtrDispersioni1.MostraIG(False)
    Archivi.Edificio.clCollezioneDispersioni_11300.TabellaDispersioni_Armonizza()

    Me.lblStatus.Text = My.Resources.Carico_le_dispersioni

    Application.DoEvents()

    Me.CtrDispersioni1.Ricarica()


    Call AggiornaFilo()


    If Me.CtrDispersioni1.Ig1.pEdificio.HaStrutture Then
      Me.CtrDispersioni1.MostraIG(True)
      Me.CtrDispersioni1.TornaDispersioni()
    End If

    'PULISCO IL CONTENUTO DEL CONFRONTO
    Me.ctrConfronta1 = Nothing

    Me.Cursor = Cursors.WaitCursor

    ' Puts the form in its E_LEGGE10 state before enabling or disabling the environment.
    p_Stato = E_STATO.E_LEGGE10

    Me.Generale_AbilitaDisabilitaAmbiente()

    Me.lblStatus.Text = My.Resources.Visualizzo_i_dati

    Me.ProgressBar.Increment(1)
    Application.DoEvents()

    ' Both stopwatches are created on first use and reset on later opens. Only the overall one is
    ' started here.
    If pTempoTrascorso Is Nothing Then
      pTempoTrascorso = New Stopwatch
    Else
      pTempoTrascorso.Reset()
    End If

    If Me.pTempoTrascorsoTab Is Nothing Then
      Me.pTempoTrascorsoTab = New Stopwatch
    Else
      Me.pTempoTrascorsoTab.Reset()
    End If

    pTempoTrascorso.Start()


    Me.ctrHOME_datiGenerali1.FlipModificato(False)
    If Me.CtrHOME_Zone1 IsNot Nothing Then
      Me.CtrHOME_Zone1.FlipModificato(False)
    End If
    If Me.CtrHOME_Risultati1 IsNot Nothing Then
      Me.CtrHOME_Risultati1.dinamicoReset() 'pulisco le frecce
    End If


    '  EVIDENZIA TAB DATI GENERALI
    Me.newTabRelazione.Tag = "A"
    ' The tag holds "A" only during this simulated click and is cleared afterwards, so later
    ' clicks on the tab do not see it.
    Me.newTabRelazione.RaiseClick(eEventSource.Code)
    Me.newTabRelazione.Tag = ""

    Me.Refresh()

    ' The ribbon stays disabled through the harmonization steps below and is re-enabled once they
    ' finish.
    Me.RibbonControl1.Enabled = False

    Me.ProgressBar.Increment(1)
    Me.lblStatus.Visible = False
    Me.ProgressBar.Visible = False

    Application.DoEvents()

    'TABELLA EDIFICIO
    Me.CtrDispersioni1.Ig1.Edificio_AggiornaControlli()

    Call AggiornaFilo()


    Me.ProgressBar.Increment(1)
    Application.DoEvents()


    ' Both references are cleared before the project-wide refresh.
    motoreh = Nothing
    sched = Nothing

    Call Relazione_aggiornaTuttoCon_ProgettoCorrente()
    Me.Resize_RibbonBar_Servizi()


    If Me.ctrHOME_Stampa2 IsNot Nothing Then
      Me.ctrHOME_Stampa2.Pulisci()
      Me.ctrHOME_Stampa2.AttivaEdit(False)
    End If

    ' These reverse the resets made before loading now that the project is fully read, and they
    ' suppress the wizard.
    pDatiGeneraliSalvati = True
    pMiniCorsoVisto = True

    pScattaWizard = False
    pScattaWizardNoDomanda = True
    pAutosave = True
    Wizard_AggiornaCheck()

    ' Plant and envelope data are harmonized, then dispersions are reloaded so the grid reflects
    ' the result.
    Call clDatabase.ArmonizzaImpianti(ProgressBar, lblStatus, False)
    Call clDatabase.ArmonizzaInvolucro(ProgressBar, lblStatus, False)

    Me.CtrDispersioni1.Ricarica()

    Dim NewEventoSismico As Boolean


    ' Each municipality property is read from the general archive (Programma.Nome_db) and written
    ' to the project database (File_DB) only when it differs. For example, archive montano True
    ' and project False updates both the instance and the file.
    NewEventoSismico = Archivi.Elementi.Comune.GetEventoSismico_SqlCE(controlloStringaDaRegistrare(progettoCorrente.Comune), Programma.Nome_db)
    If progettoCorrente.istanzaComune.EventoSismico <> NewEventoSismico Then
      progettoCorrente.istanzaComune.EventoSismico = NewEventoSismico
      Archivi.Elementi.Comune.SetEventoSismico_Relazione(controlloStringaDaRegistrare(progettoCorrente.Comune), NewEventoSismico, File_DB)
    End If

    ' The block only scopes its local variables; its condition is always true.
    If True Then

      Dim montano As Boolean
      Dim infrazione As Boolean
      Archivi.Elementi.Comune.GetMontanoInfrazione_SqlCE(controlloStringaDaRegistrare(progettoCorrente.Comune), montano, infrazione, Programma.Nome_db)
      If progettoCorrente.istanzaComune.Montano <> montano OrElse progettoCorrente.istanzaComune.SoggettoAdInfrazione <> infrazione Then
        progettoCorrente.istanzaComune.Montano = montano
        progettoCorrente.istanzaComune.SoggettoAdInfrazione = infrazione
        Archivi.Elementi.Comune.SetMontanoInfrazione_Relazione(controlloStringaDaRegistrare(progettoCorrente.Comune), montano, infrazione, File_DB)
      End If
    End If

    If True Then
      Dim zonaBio As Byte
      Archivi.Elementi.Comune.GetZonaBiomassa_SqlCE(controlloStringaDaRegistrare(progettoCorrente.Comune), zonaBio, Programma.Nome_db)
      If progettoCorrente.istanzaComune.ZonaBiomassa <> zonaBio Then
        progettoCorrente.istanzaComune.ZonaBiomassa = zonaBio
        Archivi.Elementi.Comune.SetZonaBiomassa_Relazione(controlloStringaDaRegistrare(progettoCorrente.Comune), zonaBio, File_DB)
      End If
    End If

    ' A municipality without 2013 climate data in the project database is copied in from the
    ' archive.
    Dim HaDatiCimatici As Boolean = Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_Relazione(controlloStringaDaRegistrare(progettoCorrente.Comune), Programma.Nome_dbRelazioneCorrente(FolderTemp))
    If Not HaDatiCimatici Then
      Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(FolderTemp, controlloStringaDaRegistrare(progettoCorrente.Comune))
    End If

    ' A province of "-" skips the province check. Otherwise the province name is derived from its
    ' code, and a climate-data recalculation is forced in the archive when that data is missing
    ' there.
    If progettoCorrente.istanzaComune.Provincia <> "-" Then

      Dim provNomeNoSigla As String = controlloStringaDaRegistrare(clDati.Da_Sigla_A_NomeProvincia(progettoCorrente.istanzaComune.Provincia))

      HaDatiCimatici = Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(provNomeNoSigla, Programma.Nome_db)
      If Not HaDatiCimatici Then
        Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(controlloStringaDaRegistrare(provNomeNoSigla), True)
      End If

    End If

    If btnConfronta_Normalizza IsNot Nothing Then
      btnConfronta_Normalizza.Checked = prog.normalizzaDiagnosiDinamica
    End If

    Me.RibbonControl1.Enabled = True

    Me.Cursor = Cursors.Arrow
    Me.Refresh()

    Call Archivi.Elementi.Opaca.Armonizza(File_DB)

    If Programma.isLogical() Then

      TestSerializzatore()

    End If

    ControllaSuperBonus()

    ' Detrazioni are harmonized only when ArmonizzaFileScenari returns True.
    If progettoCorrente.SuperBonusProgettista Then
      Console.WriteLine("Inizio ARMONIZZA SUPERBONUS PROGETTISTA, cancello eventuali scenari presenti")
      If Scenari.ArmonizzaFileScenari(ClGlobal.folderTemp) Then
        BonusFiscali.clBonusFiscali.ArmonizzaFileDetrazioni(ClGlobal.folderTemp)
      End If
      Console.WriteLine("Fine ARMONIZZA SUPERBONUS PROGETTISTA")
    End If


    ' With more than 20 units, each service is compressed if it has more than 20 systems or is not
    ' centralized. For example, 25 units, 3 heating systems and decentralized heating give
    ' SistemiH_Compressi = True. The flags are only ever set here, never cleared.
    If pEdificio.UnitàImmobiliari.Count > 20 Then 'Aggiunto 02252022
      If pEdificio.SistemiImpiantistici_H.Count > 20 OrElse (Not pEdificio.CENTRALIZZATO_Riscaldamento) Then
        progettoCorrente.SistemiH_Compressi = True
      End If
      If pEdificio.SistemiImpiantistici_W.Count > 20 OrElse (Not pEdificio.CENTRALIZZATO_ACS) Then
        progettoCorrente.SistemiW_Compressi = True
      End If
      If pEdificio.SistemiImpiantistici_C.Count > 20 OrElse (Not pEdificio.CENTRALIZZATO_Raffrescamento) Then
        progettoCorrente.SistemiC_Compressi = True
      End If
    End If

    ' Empty building data is filled from the first unit's additional data; nothing happens when
    ' there are no units.
    If progettoCorrente.SuperBonus AndAlso progettoCorrente.Dati_Aggiuntivi_Edificio.IsEmpty Then
      If pEdificio.UnitàImmobiliari.Count > 0 Then
        progettoCorrente.Dati_Aggiuntivi_Edificio = New Archivi.cl_Dati_Aggiuntivi_Edificio(pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi)
      End If
    End If

    ' A second click on the tab, with no tag set, once all data and flags are final.
    Me.newTabRelazione.RaiseClick(eEventSource.Code)

    Me.btnSuperTAB_Apri.Enabled = True
    Me.btnSuperTAB_SalvaConNome.Enabled = True
    Me.btnSuperTAB_NuovoProgetto.Enabled = True
    Me.btnSuperTAB_Esplora.Enabled = True

    Me.btnSuperTAB_Export.Enabled = True
    Me.btnSuperTab_Importa.Enabled = True
    Me.btnSuperTAB_ImportaDagbXML.Enabled = True
    Me.btnSuperTAB_Recents.Enabled = True

    Me.superTabControlPanel1.Enabled = True

    Me.btnSuperTAB_Trasforma_L10.Enabled = True
    Me.btnSuperTAB_Trasforma_APE.Enabled = True

    Me.btnQuick_Apri.Enabled = True
    Me.btnQuick_Nuovo.Enabled = True

    Me.ctrHOME_datiGenerali1.txtComune.Enabled = True

    Me.ctrHOME_datiGenerali1.Visible = True

    Call IO_AggiornaThumb()

    ' A converted project is saved through the Save button so the converted file is written out.
    If devoCambiareRelazione Then
      Me.btnQuick_Salva.RaiseClick()
    End If

  End Sub

  ''' <summary>
  ''' Splits prog.VersioneTermolog on spaces and reads the third and fourth tokens as version and
  ''' release numbers, using Val, which yields 0 for non-numeric text. With "a b 5 3", program
  ''' version 5 and numeroVersione 4, the result is False because 3 is not greater than 4. It
  ''' returns False only when the string's version is newer than the running program's. A string
  ''' with fewer than four tokens raises an index exception.
  ''' </summary>
  Private Function controlloVersione() As Boolean
    Dim v() As String
    v = ClGlobal.prog.VersioneTermolog.Split(" ")
    Dim vt As Integer
    Dim vr As Integer
    vt = Val(v(2))
    vr = Val(v(3))
    If vt > Programma.Versione() Then Return False
    If vt < Programma.Versione() Then Return True
    If vr > Val(Autoupdate.numeroVersione) Then Return False
    Return True

  End Function

#End Region

End Class
