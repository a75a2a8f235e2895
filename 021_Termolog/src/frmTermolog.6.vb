' Partial form logic for the main window: startup, background loading, and opening or importing
' project files. The constructor starts a background worker for self-service and studio data, then
' builds the zones and form state while that worker runs; its completion handler refreshes the
' recent-files list. Opening and import methods share one sequence: suspend autosave, check
' permissions on the open project, close it, load the new file, then refresh the UI through shared
' helpers. IO_ApriFile, the CENED 1.2 import and Importazione_ConcludiEdEsponi also run the tab,
' 3D and autosave resets after loading.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.CENED20.md_CENED_Plus
Imports System.Xml.XPath
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Archivi.ClGlobal
Imports DevComponents.DotNetBar
Imports TERMOLOG.CENED20
Imports TERMOLOG.IG

Partial Public Class frmTermolog
    Inherits RibbonForm

    Private pScattaWizardNoDomanda As Boolean

    Private pUltimaDataArchivioGenerale As String

    Private pNoMsgb As Boolean = False

    Private pbloccatoPerNuovaRelazione As Boolean

    Private FolderTemp As String = ""

    Dim pVersioneDEMO As Boolean = False

    Public progettoCorrente As clProgetto

    Private plastGUIDCened2 As String

    Private GUIDCENEDUI As String = ""

    Private SoloVerifiche As Boolean = False
    Private ReadOnly Property IsSchermoGrande As Boolean

        Get
            ' True only when the usable screen area is wider than 1350 pixels; for example, 1366
            ' gives True and 1280 gives False.
            Return My.Computer.Screen.WorkingArea.Width > 1350

        End Get
    End Property

    Private aggiornatiTemplates As Boolean = False

#Region "FORM"

    Public Sub New()

        ' Errors from InitializeComponent do not stop construction; the error description is kept
        ' in pAvvioProblema, and an empty string there means initialisation raised no error.
        On Error Resume Next
        Err.Clear()
        Me.InitializeComponent()
        If Err.Number <> 0 Then
            pAvvioProblema = Err.Description
        Else
            pAvvioProblema = ""
        End If

        LogWriter.Log.WriteMessage("MODULI: AVVIO", TraceEventType.Information)

        '' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        Me.BackColor = Color.FromArgb(57, 57, 57)
        BarUtilities.UseTextRenderer = IIf(IsWinXP(), False, True)

        ' carica la lista file recenti


        BackgroundWorker1.RunWorkerAsync()
        Me.Cursor = Cursors.WaitCursor

        FolderTemp = TERMOLOG.Strumenti.Programma.Folder_Temp2()


        ' Pumps pending window messages, such as the wait-cursor change, before the long
        ' synchronous initialisation below.
        Application.DoEvents()

        Controlli_Istanzia_ZONE()
        initForm()

        ' Copies the form's demo flag into the shared program setting after initForm has run, and
        ' before the environment is enabled or disabled.
        TERMOLOG.Strumenti.Programma.VersioneDEMO = pVersioneDEMO

        Generale_AbilitaDisabilitaAmbiente()

        ' When that switch is on the command line, the window starts in the normal state rather
        ' than the designer's state.
        If My.Application.CommandLineArgs.Contains("logapesmart") Then
            Me.WindowState = FormWindowState.Normal
        End If


        Me.Cursor = Cursors.Arrow

    End Sub

#End Region


#Region "BACKGROUND WORKERS"

    ''' <summary>
    ''' Runs off the UI thread. Under Resume Next, a failure in one of the three loads does not stop
    ''' the next one.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        frmFAQnew.AggiornaFileSelfService()

        aggiornaSelfService()

        AnagraficaStudio.CaricaDati()


    End Sub

    ''' <summary>
    ''' Raised after DoWork ends. It updates the recent-files panes, listing only the .relx, .cerx
    ''' and .bonx extensions.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next

        Strumenti.Abilitazione.TestaSuperMode(Nothing)
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".relx;.cerx;.bonx")
    End Sub

    Private Sub BackgroundWorker3_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker3.DoWork

        ' apre il motore CENED - FEM
        On Error Resume Next


        ' Starts the CENED engine only when it is not already ready, so running this worker again
        ' does not restart a running engine.
        If Not ClCENED_Plus_2_0.isMotorePronto() Then
            ClCENED_Plus_2_0.AvviaMotore(Me, True, False)
        End If


    End Sub


    ''' <summary>
    ''' Updates templates first and then the CIC sheets; under Resume Next, a failure in the first
    ''' update does not prevent the second.
    ''' </summary>
    Private Sub BackgroundWorkerAggionamentoTemplates_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        On Error Resume Next

        AggiornaTemplatesSeNecessario()
        AggiornaFogliCICSeNecessario()

    End Sub

#End Region


#Region "IO"

    ''' <summary>
    ''' Adds the current file path to the recent-files archive. With aggiorna True, the date,
    ''' address and type come from the open project; otherwise the entry reads its details from the
    ''' file itself.
    ''' </summary>
    Private Sub IO_PushFile(ByVal aggiorna As Boolean)
        On Error Resume Next

        Dim fileRecente As New FileRecenti
        fileRecente.FilePath = PathRelXCorrente
        If aggiorna Then
            fileRecente.DataModifica = Now
            fileRecente.Indirizzo = FileRecenti.GetIndirizzoFormattato(progettoCorrente.Comune, progettoCorrente.istanzaComune.Provincia, progettoCorrente.Indirizzo, progettoCorrente.NCivico)
            ' The first matching condition decides the type; for example, a project with both
            ' SuperBonus and SoloCERTIFICAZIONE set is recorded as Incentivi, not APE.
            If progettoCorrente.SuperBonus OrElse progettoCorrente.SoloBonusFiscali Then
                fileRecente.Tipo = FileRecenti.TIPO_FILE.Incentivi
            ElseIf progettoCorrente.SoloProgettoPDC Then
                fileRecente.Tipo = FileRecenti.TIPO_FILE.Pdc
            ElseIf progettoCorrente.isDinamico Then
                fileRecente.Tipo = FileRecenti.TIPO_FILE.DINAMICO
            ElseIf progettoCorrente.TipoIntervento_Legge90 = nrUIRisultati OrElse progettoCorrente.isDiagnosiCONSIP Then
                fileRecente.Tipo = FileRecenti.TIPO_FILE.DIAGNOSI
            ElseIf progettoCorrente.SoloCERTIFICAZIONE Then
                fileRecente.Tipo = FileRecenti.TIPO_FILE.APE
            Else
                fileRecente.Tipo = FileRecenti.TIPO_FILE.Legge10
            End If
        Else
            fileRecente.RecuperaInfoDaFile()
        End If
        ArchivioFileRecenti.Pushfile(fileRecente, "")

    End Sub

    ''' <summary>
    ''' Returns True at once when no project is open. Otherwise, if the first check reports blocked
    ''' permissions, it retries up to nrUIRisultati times and returns the result of the last check
    ''' made.
    ''' </summary>
    Public Function IO_CheckPermessiIniziale() As Boolean
        On Error Resume Next

        Dim permessiBloccati As Boolean
        If progettoCorrente IsNot Nothing Then
            Dim esito As Boolean = IO_CheckPermessi(permessiBloccati)
            If permessiBloccati Then
                Dim frmStato As New frmStatus
                frmStato.Value = 0
                frmStato.Maximum = nrUIRisultati
                frmStato.Show()
                ' Each attempt shows progress, opens and closes the relation database in the temp
                ' folder, and checks again; the warning appears only on the first attempt, and the
                ' loop stops at the first success. If nrUIRisultati is zero or less, no retry
                ' runs.
                For tentativo As Integer = 1 To nrUIRisultati
                    If tentativo = 1 Then
                        MsgBox(My.Resources.Attenzione_sto_incontrando_del, MsgBoxStyle.Critical, "TERMOLOG")
                    End If
                    ' Set for the whole retry loop and cleared once it ends.
                    pNoMsgb = True
                    frmStato.Avanza(1)
                    clDatabase.ApriChiudi(Nome_dbRelazioneCorrente(FolderTemp))
                    Application.DoEvents()
                    esito = IO_CheckPermessi(permessiBloccati)
                    If esito Then
                        Exit For
                    End If
                Next
                pNoMsgb = False
                frmStato.Dispose()
                Application.DoEvents()
            End If
            Return esito
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' With a file name passed in, no dialog opens and nothing is loaded here; only the last-file
    ''' setting and the UI and autosave reset below run. Autosave is suspended first and released
    ''' again before the permission and close failures return.
    ''' </summary>
    Public Function IO_ApriFile(Optional ByVal nomeFile As String = "") As Boolean
        On Error Resume Next

        IO_AutoSave_InibisciTemporaneo(True)
        Generale_controllaChiaveNelProgramma()

        If nomeFile = "" Then
            Dim dlgApri As New OpenFileDialog
            dlgApri.Title = My.Resources.Seleziona_la_relazione_da_apri

            Dim cartellaUltimoFile As String
            ' Holding Ctrl (when a last file is remembered) or Shift starts the dialog in the last
            ' file's folder, falling back to the projects folder if that folder no longer exists.
            If (My.Settings.NomeUltimoFile <> "" AndAlso Control.ModifierKeys = Keys.Control) OrElse Control.ModifierKeys = Keys.Shift Then
                cartellaUltimoFile = Path.GetDirectoryName(My.Settings.NomeUltimoFile)
                If Directory.Exists(cartellaUltimoFile) Then
                    dlgApri.InitialDirectory = cartellaUltimoFile
                Else
                    dlgApri.InitialDirectory = Folder_Progetti()
                End If
            Else
                dlgApri.InitialDirectory = Folder_Progetti()
            End If

            ' The filter entry for the open project's type is listed first, so it is the one
            ' preselected, and DefaultExt matches it.
            If progettoCorrente Is Nothing Then
                dlgApri.Filter = "TERMOLOG (*.RelX;*.CerX;*.PdcY;*.BonX)|*.RelX;*.CerX;*.PdcY;*.BonX|PROGETTO (*.RelX)|*.RelX|CERTIFICAZIONE (*.CerX)|*.CerX|BONUS FISCALI (*.BonX)|*.BonX|POMPA DI CALORE (*.PdcY)|*.PdcY"
                dlgApri.DefaultExt = ".RelX"
            ElseIf progettoCorrente.SoloCERTIFICAZIONE Then
                dlgApri.Filter = "CERTIFICAZIONE (*.CerX)|*.CerX|PROGETTO (*.RelX)|*.RelX|BONUS FISCALI (*.BonX)|*.BonX|POMPA DI CALORE (*.PdcY)|*.PdcY"
                dlgApri.DefaultExt = ".CerX"
            ElseIf progettoCorrente.SoloBonusFiscali Then
                dlgApri.Filter = "BONUS FISCALI (*.BonX)|*.BonX|PROGETTO (*.RelX)|*.RelX|CERTIFICAZIONE (*.CerX)|*.CerX|POMPA DI CALORE (*.PdcY)|*.PdcY"
                dlgApri.DefaultExt = ".BonX"
            ElseIf progettoCorrente.SoloProgettoPDC Then
                dlgApri.Filter = "POMPA DI CALORE (*.PdcY)|*.PdcY|PROGETTO (*.RelX)|*.RelX|CERTIFICAZIONE (*.CerX)|*.CerX"
                dlgApri.DefaultExt = ".PdcY"
            Else
                dlgApri.Filter = "PROGETTO (*.RelX)|*.RelX|CERTIFICAZIONE (*.CerX)|*.CerX|BONUS FISCALI (*.BonX)|*.BonX|POMPA DI CALORE (*.PdcY)|*.PdcY"
                dlgApri.DefaultExt = ".RelX"
            End If

            ' Adds a Zip entry; holding Shift or Ctrl also presets the name to *.Zip so archives
            ' show immediately.
            If isLogical() Then
                dlgApri.Filter &= "|TICKET (*.Zip)|*.Zip"
                If Control.ModifierKeys = Keys.Shift OrElse Control.ModifierKeys = Keys.Control Then
                    dlgApri.FileName = "*.Zip"
                    dlgApri.DefaultExt = "Zip"
                End If
            End If

            ' The three XML entries share the *.xml pattern; the format is decided later from the
            ' file's content, not from the chosen entry.
            dlgApri.Filter &= "|gbXML (*.xml)|*.xml|XML Naevlarix (*.xml)|*.xml|Cened 2.0 (*.xml)|*.xml"

            If Not dlgApri.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Return False
            End If

            ' The zip name is split on underscores, and its first two parts name the folder under
            ' Tickets; for example, A_B_casa.cerx.zip goes to Tickets\A_B. The name therefore
            ' needs at least one underscore.
            If isLogical() AndAlso dlgApri.FileName.ToLower().EndsWith(".zip") Then
                Dim fileZip As String = dlgApri.FileName
                Dim partiNome() As String = My.Computer.FileSystem.GetName(dlgApri.FileName).Split("_"c)
                Dim cartellaTicket As String = Path.Combine(Folder_Progetti(), "Tickets\" & partiNome(0) & "_" & partiNome(1))
                If Not Directory.Exists(cartellaTicket) Then
                    Directory.CreateDirectory(cartellaTicket)
                End If
                ' Extracts the .jpg files into the ticket folder, and Explorer then opens with
                ' that folder selected.
                Path.Combine(cartellaTicket, Zip.DecomprimiFilesDaEstensione(cartellaTicket, dlgApri.FileName, ".jpg"))
                Process.Start("Explorer.exe", String.Format("/select,{0}", cartellaTicket))

                Dim estensione As String = String.Empty
                ' The inner project type comes from the double extension. The extracted project's
                ' path replaces the dialog's file name, so the rest of the method treats it as the
                ' chosen file.
                If dlgApri.FileName.ToLower().EndsWith(".cerx.zip") Then
                    estensione = ".cerx"
                ElseIf dlgApri.FileName.ToLower().EndsWith(".relx.zip") Then
                    estensione = ".relx"
                ElseIf dlgApri.FileName.ToLower().EndsWith(".bonx.zip") Then
                    estensione = ".bonx"
                End If
                cartellaTicket = Path.Combine(cartellaTicket, Zip.DecomprimiFilesDaEstensione(cartellaTicket, dlgApri.FileName, estensione))
                dlgApri.FileName = cartellaTicket

                ' Optionally extracts the two named archive databases from the same zip into the
                ' archives folder.
                If MsgBox("Vuoi prendere anche gli archivi?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
                    Dim listaArchivi As New List(Of String)(New String() {"archiviogenerale.sdf", "termolog.mdb"})
                    Zip.DecomprimiListaFiles(Folder_Archivi(), fileZip, listaArchivi)
                End If
            End If

            ' The permission check and the closing of the current project must both succeed before
            ' anything is loaded; either failure aborts with autosave released.
            If Not IO_CheckPermessiIniziale() Then
                IO_AutoSave_InibisciTemporaneo(False)
                Return False
            End If

            If Not IO_Chiudi(False, True) Then
                IO_AutoSave_InibisciTemporaneo(False)
                Return False
            End If

            ProgressBar.Increment(1)

            ' The extension is the text from the last dot to the end, lowercased; for example,
            ' C:\P\Casa.RelX gives .relx.
            Select Case dlgApri.FileName.Substring(dlgApri.FileName.LastIndexOf("."), dlgApri.FileName.Length - dlgApri.FileName.LastIndexOf(".")).ToLower()
                Case ".relx", ".tcnd", ".cerx", ".bonx", ".pdcy"
                    IO_ApriRelazione(dlgApri.FileName, False, "")
                    If ImportaAnagraficheinDB Then
                        leggiAnagraficheRelazione()
                    End If
                    leggiBeneficiari()

                ' An XML file is first opened like a project. Its content then selects the import:
                ' gbXML switches to the envelope tab, imports into the relation database, finishes
                ' and zooms to fit; CENED XML uses the 2.0 import; anything else uses the extended
                ' XML import.
                Case ".xml"
                    IO_ApriRelazione(dlgApri.FileName, False, "")
                    If ImportaAnagraficheinDB Then
                        leggiAnagraficheRelazione()
                    End If
                    leggiBeneficiari()

                    If Path.GetExtension(dlgApri.FileName).ToLower() = ".xml" Then
                        If Helper_gbXML.isGbXML(dlgApri.FileName) Then
                            newTabInvolucro.RaiseClick()
                            Application.DoEvents()
                            If Helper_gbXML.gbXML_Importa(dlgApri.FileName, Nome_dbRelazioneCorrente(FolderTemp), True) Then
                                Importazione_ConcludiEdEsponi()
                            End If
                            CtrDispersioni1.Ig1.Zoom_Tutto()
                        ElseIf isCenedXML(dlgApri.FileName) Then
                            IO_ImportaXML_CENED2_0(dlgApri.FileName)
                        Else
                            IO_ImportaXMLEsteso(dlgApri.FileName)
                        End If
                    End If

            End Select

            My.Settings.NomeUltimoFile = dlgApri.FileName
        Else
            My.Settings.NomeUltimoFile = nomeFile
        End If

        ' This common tail marks general data as saved and the mini-course as seen, selects the
        ' first dispersions tab, and leaves 3D for the table view.
        pDatiGeneraliSalvati = True
        pMiniCorsoVisto = True
        CtrDispersioni1.TabControlAdv1.SelectedIndex = 0
        If btnInvolucro_3D.Checked Then
            btnInvolucro_3D.Checked = False
        End If
        btnInvolucro_tabella.RaiseClick(eEventSource.Code)

        ' Saving the settings keeps the last file name across sessions before the recent-files
        ' panes are refreshed.
        My.Settings.Save()
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".relx;.cerx;.bonx")

        IO_AutoSave_InibisciTemporaneo(False)
        IO_AutoSave_Disattiva()
        Return True

    End Function

    ''' <summary>
    ''' Requires the Bonus fiscali module. It saves the report, and stops with a message if the
    ''' .RelX still does not exist on disk; otherwise it copies it to a .BonX beside it and launches
    ''' that copy.
    ''' </summary>
    Public Function IO_EsportaPerBonusFiscali() As Boolean
        On Error Resume Next

        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.BonusFiscali, False) Then
            Return False
        End If

        IO_SalvaEComprimi_Relazione(False, False)

        If Not File.Exists(PathRelXCorrente) Then
            MsgBox("E' necessario salvare la relazione per creare un progetto per il modulo 'Bonus fiscali'", MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        Dim fileBonus As String = CambiaEstensione(PathRelXCorrente, ".BonX", "")
        ' File.Copy does not overwrite, so if that .BonX already exists the copy fails; under
        ' Resume Next, the existing file is passed on unchanged.
        File.Copy(PathRelXCorrente, fileBonus)
        Termolog_AvviaBonusFiscali(fileBonus, False)
        Return True

    End Function

    ''' <summary>
    ''' Copies a chosen .RelX or .CerX to a .BonX, opens the copy, and marks the project as
    ''' bonus-only. It stores the building GUID and its number of property units, then warns about
    ''' units without heated zones.
    ''' </summary>
    Public Function IO_ImportaPerBonusFiscali() As Boolean
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        Dim dlgApri As New OpenFileDialog
        dlgApri.Title = My.Resources.Seleziona_la_relazione_da_apri
        dlgApri.InitialDirectory = Folder_Progetti()

        Dim fileBonus As String
        Dim uiSenzaZone As List(Of String)
        Dim cartellaUltimoFile As String

        If (My.Settings.NomeUltimoFile <> "" AndAlso Control.ModifierKeys = Keys.Control) OrElse Control.ModifierKeys = Keys.Shift Then
            cartellaUltimoFile = Path.GetDirectoryName(My.Settings.NomeUltimoFile)
            If Directory.Exists(cartellaUltimoFile) Then
                dlgApri.InitialDirectory = cartellaUltimoFile
            End If
        End If

        dlgApri.Filter = "TERMOLOG (*.RelX;*.CerX)|*.RelX;*.CerX|PROGETTO (*.RelX)|*.RelX|CERTIFICAZIONE (*.CerX)|*.CerX|POMPA DI CALORE (*.PdcY)|*.PdcY"
        dlgApri.DefaultExt = ".CerX"

        If Not dlgApri.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Return False
        End If

        ' As in IO_ApriFile, a permission failure or a failed close aborts before the copy is
        ' made.
        If Not IO_CheckPermessiIniziale() Then
            Return False
        End If

        If Not IO_Chiudi(False, True) Then
            Return False
        End If

        fileBonus = CambiaEstensione(dlgApri.FileName, ".BonX", "")
        File.Copy(dlgApri.FileName, fileBonus)
        IO_ApriRelazione(fileBonus, False, "")

        pBonusFiscali = True
        ClGlobal.prog.SoloBonusFiscali = True
        ClGlobal.prog.SoloProgettoPDC = False
        ClGlobal.prog.UIBonusFiscali = ClGlobal.edificio.GUID
        ClGlobal.prog.NrUIBonusFiscali = ClGlobal.edificio.UnitàImmobiliari.Count

        If ImportaAnagraficheinDB Then
            leggiAnagraficheRelazione()
        End If
        leggiBeneficiari()

        uiSenzaZone = New List(Of String)
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            With ClGlobal.edificio.UnitàImmobiliari(i)
                ' Units are collected by name, so two units with the same name without zones are
                ' listed only once.
                If ClGlobal.prog.IstanzaProprieta.gb_Zone_UI(.GUID).Count() = 0 Then
                    If Not uiSenzaZone.Contains(.Nome) Then
                        uiSenzaZone.Add(.Nome)
                    End If
                End If
            End With
        Next

        If uiSenzaZone.Count > 0 Then
            MsgBox("Alle seguenti unità immobiliare non è associata alcuna zona climatizzata. Non sarà possibile modellarne l'involucro o creare interventi migliorativi." & vbCrLf & " - " & String.Join(vbCrLf & " - ", uiSenzaZone) & vbCrLf & vbCrLf & "Si consiglia di aprire il file originale e controllare i dati inseriti.", MsgBoxStyle.Information, "TERMOLOG")
        End If

        ' Bonus scenarios are created only from a .relx that is not a diagnosis, and only when the
        ' temp folder has no scenarios yet.
        If dlgApri.FileName.ToLower().EndsWith(".relx") AndAlso Not isDiagnosi(dlgApri.FileName) Then
            If Not Certificazione.Scenari.HaScenari(ClGlobal.folderTemp) Then
                Certificazione.Scenari.CreaScenari_BonusFiscali()
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Without a file name it asks for one, and an empty answer aborts. The CENED 1.2 data is
    ''' imported into the temp folder and building, and the project is then reloaded and marked
    ''' certification-only.
    ''' </summary>
    Public Function IO_ImportaXML_CENED1_2(Optional ByVal nomeFile As String = "") As Boolean
        On Error Resume Next

        Generale_controllaChiaveNelProgramma()

        If nomeFile = "" Then
            nomeFile = ChiediFile(Folder_Progetti(), "File di CENED 1.2 (*.Xml)|*.Xml", My.Resources.Seleziona_il_file_XML_da_aprir)
            If nomeFile = "" Then
                Return False
            End If
        End If

        ' Collapses the application menu and lets it redraw before the import starts.
        ApplicationButton1.Expanded = False
        Application.DoEvents()

        IO_AutoSave_InibisciTemporaneo(True)

        md_CENED_Plus.ImportaDaCENED_1_2(nomeFile, FolderTemp, pEdificio())
        progettoCorrente.Carica()
        progettoCorrente.SoloCERTIFICAZIONE = True

        Importazione_ConcludiEdEsponi()

        IO_AutoSave_InibisciTemporaneo(False)
        IO_AutoSave_Disattiva()
        Return True

    End Function

    ''' <summary>
    ''' Shared finishing step after an import. It copies the project's municipality from the archive
    ''' into the report, reloads general data, caption and all views, then rebuilds the dispersions
    ''' control and shows the table view instead of 3D.
    ''' </summary>
    Public Sub Importazione_ConcludiEdEsponi()
        On Error Resume Next

        Archivi.Elementi.Comune.CopiaComune_DaArchivioaRelazione(FolderTemp, controlloStringaDaRegistrare(progettoCorrente.Comune, False))
        ctrHOME_datiGenerali1.New_Load()
        Generale_AggiornaCaptionMDI_ConRelazione()
        Relazione_aggiornaTuttoCon_ProgettoCorrente(False)
        Resize_RibbonBar_Servizi()

        pDatiGeneraliSalvati = True
        pMiniCorsoVisto = True

        CtrDispersioni1.TabControlAdv1.SelectedIndex = 0
        CtrDispersioni1.Ricarica()
        CtrDispersioni1.MeccanismoPrimaVolta(False)
        CtrDispersioni1.Ig1.Edificio_AggiornaControlli()

        If btnInvolucro_3D.Checked Then
            btnInvolucro_3D.Checked = False
        End If
        btnInvolucro_tabella.RaiseClick(eEventSource.Code)
        CtrDispersioni1.Ig1.Aggiorna(True)

    End Sub

#End Region


End Class
