' The main window's startup, crash recovery and shutdown, plus a routine that rewrites a materials
' archive. On Shown, the form updates the archives and then reads the command-line arguments to
' choose one of three paths: a variant launch, a new project of a given kind, or opening a file.
' It then sets demo mode from licence checks, starts any deferred import once the project is open,
' and looks for temp folders left behind by dead processes so they can be restored. Argument
' parsing fills shared fields such as FolderTemp, pVersioneDEMO, pDiagnosi and pAzioneDifferita,
' and later steps of Shown read them. FormClosing undoes the startup: it closes the project,
' deletes its temp folder and shuts down the engines.
Imports TERMOLOG.Elettrico
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Importazioni.MSACCESS
Imports System.Linq
Imports TERMOLOG.IG
Imports System.IO
Imports System.Drawing.Printing
Imports Syncfusion.PdfViewer
Imports System.Runtime
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.BIM
Imports Syncfusion.XlsIO.DataValidationCriteria
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.DB
Imports System.IO.Packaging
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports RensaTra
Imports WW.Cad.IO
Imports Vista.Dialogs
Imports devDept.Geometry
Imports TERMOLOG.Solare
Imports System.Xml
Imports System.Web
Imports TERMOLOG.Archivi.Importazioni
Imports TERMOLOG.Archivi.Importazioni.pdc
Imports Newtonsoft.Json.Linq
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Web.UI
Imports Microsoft.Web.WebView2.Core
Imports System.Dynamic
Imports TERMOLOG.IFC_Export
Imports TERMOLOG.Archivi.Periodi

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Loads every material from the named archive file in the archives folder, then writes each
    ''' one back under the same database name. A missing file is only logged to the console. An
    ''' exception is logged and shows a message box only when Programma.isLogical is set.
    ''' </summary>
    Private Sub preparadbMateriali(nomedb As String)
        Try
            Dim PathFileDB As String = Path.Combine(Strumenti.Programma.Folder_Archivi, nomedb)
            If File.Exists(PathFileDB) Then
                Dim materiali As New TERMOLOG.Archivi.Elementi.clCollezioneMateriali
                materiali.RetrieveFromDB(PathFileDB, False, "", False)
                For k As Integer = 0 To materiali.Count - 1
                    ' Swaps the straight apostrophe for an acute accent, so no stored name
                    ' contains a single quote.
                    materiali(k).Nome = materiali(k).Nome.Replace("'", "´")
                    ' Every material gets a fresh GUID, so each run of this routine gives all
                    ' materials new identities.
                    materiali(k).GUID = Guid.NewGuid.ToString
                    materiali(k).Visibile = True
                    materiali(k).writeOnDB(nomedb, False, False, Nothing)
                Next
            Else
                Console.WriteLine("ERRORE: il file " & PathFileDB & "non esiste")
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            If Strumenti.Programma.isLogical Then MsgBox("Errore (" & nomedb & ")", MsgBoxStyle.Critical, "ISLOGICAL")
        End Try
    End Sub
    Private Sub frmTermolog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load only refreshes the studio data; the rest of startup waits for Shown, when the
        ' window is already on screen.
        AggiornaDatiStudio()
    End Sub

    Private Sub frmTermolog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' With On Error Resume Next, a failing statement anywhere in startup is skipped and
        ' execution goes on with the next one. A failed file open therefore does not stop the
        ' licence messages or the deferred imports that follow.
        On Error Resume Next
        Application.DoEvents()

        Generale_controllaPresenzaChiaveAllAvvio()
        Me.Cursor = Cursors.Arrow
        RibbonControl1.Cursor = Cursors.Arrow

        Me.BackColor = Color.White

        lblStatus.Visible = True
        ProgressBar.Maximum = 3
        ProgressBar.Visible = True

        lblStatus.Text = My.Resources.Aggiornamento_degli_archivi
        AggiornaDB.AggiornaArchivi()
        ProgressBar.Increment(1)

        lblStatus.Text = My.Resources.Lettura_licenza

        ProgressBar.Increment(1)

        lblStatus.Visible = False
        ProgressBar.Visible = False

        ' Variant launch needs exactly three arguments: "variante", the temp folder, and the file
        ' to open (for example: variante C:\t\v1 C:\p\a.relx). Unlike the general branch, this one
        ' neither empties nor creates the temp folder.
        If My.Application.CommandLineArgs.Count = 3 AndAlso My.Application.CommandLineArgs(0) = "variante" Then ' termolog.exe varinate d1 file
            FolderTemp = My.Application.CommandLineArgs(1)
            CtrDispersioni1.Ig1.pFolderTemp = FolderTemp

            'parametri
            pFileConEstensione_CerX = False
            pBonusFiscali = False


            If Not Strumenti.Programma.IsProva Then
                ' In this branch demo mode applies only when none of the certifier, designer or
                ' diagnosis licences is enabled. The check is skipped in trial mode.
                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoCertificatore(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoProgettista(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                Strumenti.Programma.VersioneDEMO = pVersioneDEMO
            End If

            IO_ApriRelazione(My.Application.CommandLineArgs(2), True, "")

            If progettoCorrente IsNot Nothing Then
                progettoCorrente.SoloCERTIFICAZIONE = pFileConEstensione_CerX
                progettoCorrente.SoloBonusFiscali = pBonusFiscali
                ' This branch never sets the diagnosis flags, so they keep whatever values they
                ' already had.
                progettoCorrente.AvviatoDIAGNOSI = pDiagnosi OrElse pDiagnosiDinamica
            End If

            Application.DoEvents()
            Me.BringToFront()

        ElseIf My.Application.CommandLineArgs.Count > 0 Then

            ' Argument layout used below: arg0 is a new-project pattern such as "*.relx", a file
            ' path, or "termopad". Arg1 is the temp folder, arg3 is a mode keyword, arg5 is an
            ' optional diagnosis keyword, and the last argument may be "wizard".
            Dim argCorrente As String = My.Application.CommandLineArgs(0)
            ' With a single argument or "termopad", no folder was passed, so the program's own
            ' temp folder is used.
            If My.Application.CommandLineArgs.Count = 1 Or My.Application.CommandLineArgs(0).ToLower = "termopad" Then
                FolderTemp = Strumenti.Programma.GetTempFolder
            Else
                If My.Application.CommandLineArgs.Count <> 1 Then
                    FolderTemp = My.Application.CommandLineArgs(1)

                    If My.Application.CommandLineArgs.Count > 3 Then ApeSmart = My.Application.CommandLineArgs(3).ToLower = "logapesmart"
                    If My.Application.CommandLineArgs.Count > 3 Then
                        ' The diagnosis keyword comes from arg5 when there are more than five
                        ' arguments, otherwise from arg3. Because the test is Contains,
                        ' "logdiagnosidinamica" also contains "logdiagnosi". That keyword
                        ' therefore sets both pDiagnosi and pDiagnosiDinamica to True.
                        If My.Application.CommandLineArgs.Count > 5 Then
                            pDiagnosi = My.Application.CommandLineArgs(5).ToLower.Contains("logdiagnosi")
                        Else
                            pDiagnosi = My.Application.CommandLineArgs(3).ToLower.Contains("logdiagnosi")
                        End If
                    End If
                    If My.Application.CommandLineArgs.Count > 3 Then
                        If My.Application.CommandLineArgs.Count > 5 Then
                            pDiagnosiDinamica = My.Application.CommandLineArgs(5).ToLower.Contains("logdiagnosidinamica")
                        Else
                            pDiagnosiDinamica = My.Application.CommandLineArgs(3).ToLower.Contains("logdiagnosidinamica")
                        End If
                    End If
                    If My.Application.CommandLineArgs.Count > 3 Then pAvviatoSuperbonus = My.Application.CommandLineArgs(3).ToLower = "superbonus"

                    ' The check is case-sensitive and looks only at the last argument. With
                    ' exactly two arguments, the last one is the temp folder.
                    pWizardone = My.Application.CommandLineArgs(My.Application.CommandLineArgs.Count - 1).Equals("wizard")
                End If
            End If

            ' An existing temp folder is emptied and a missing one is created, so the project
            ' always starts in an empty folder.
            If Directory.Exists(FolderTemp) Then
                IO_SvuotaTemp()
            Else
                Directory.CreateDirectory(FolderTemp)
            End If

            CtrDispersioni1.Ig1.pFolderTemp = FolderTemp

            'parametri
            pFileConEstensione_CerX = False
            pBonusFiscali = False

            ' The pattern arguments are compared without regard to case. Each pattern picks its
            ' own licence check and flags, then creates an empty project.
            If argCorrente.ToLower = "*.relx".ToLower Then
                If Not Strumenti.Programma.IsProva Then
                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoProgettista(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                    Strumenti.Programma.VersioneDEMO = pVersioneDEMO
                End If
                IO_Nuova_Relazione(True, True)
            ElseIf argCorrente.ToLower = "*.cerx".ToLower Then
                If Not Strumenti.Programma.IsProva Then
                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoCertificatore(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                    Strumenti.Programma.VersioneDEMO = pVersioneDEMO
                End If
                pFileConEstensione_CerX = True
                IO_Nuova_Relazione(True, True)
            ElseIf argCorrente.ToLower = "*.bonx".ToLower Then
                If Not Strumenti.Programma.IsProva Then
                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoBonusFiscali(True)
                    Strumenti.Programma.VersioneDEMO = pVersioneDEMO
                End If
                pBonusFiscali = True
                Me.RibbonBarRelazione_DatiGenerali.Visible = False
                IO_Nuova_Relazione(True, True)
            ElseIf argCorrente.ToLower = "*.pdcy".ToLower Then
                If Not Strumenti.Programma.IsProva Then
                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoPDC(True)
                    Strumenti.Programma.VersioneDEMO = pVersioneDEMO
                End If
                pSoloPDC = True
                Me.RibbonBarRelazione_DatiGenerali.Visible = False
                IO_Nuova_Relazione(True, True)
            Else
                ' A real file path is opened only when nothing is open yet; otherwise the user
                ' gets a warning. A read-only file still opens, after an informational message.
                If File.Exists(argCorrente) Then
                    If Not IO_QualcosaAperto() Then
                        If My.Computer.FileSystem.GetFileInfo(argCorrente).Attributes And FileAttributes.ReadOnly Then
                            Dim nomeFile As String = Path.GetFileName(argCorrente)
                            MsgBox(My.Resources.Attenzione_il_file & nomeFile & My.Resources._è_stato_aperto_in_sola_lettur, MsgBoxStyle.Information, My.Resources.Attenzione)
                        End If

                        If argCorrente.ToLower.EndsWith(".relx") Then
                            If Not Strumenti.Programma.IsProva Then
                                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoProgettista(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                            End If
                        ElseIf argCorrente.ToLower.EndsWith(".cerx") Then
                            If Not Strumenti.Programma.IsProva Then
                                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoCertificatore(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                            End If
                            pFileConEstensione_CerX = True
                        ElseIf argCorrente.ToLower.EndsWith(".bonx") Then
                            If Not Strumenti.Programma.IsProva Then
                                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoBonusFiscali(True)
                            End If
                            pBonusFiscali = True
                            Me.RibbonBarRelazione_DatiGenerali.Visible = False
                        ElseIf argCorrente.ToLower.EndsWith(".xml") Then
                            ' XML and IFC files are handled only under Programma.isLogical. The
                            ' import is not done here: it is recorded in pAzioneDifferita and runs
                            ' near the end of Shown, after the file has been opened.
                            If Strumenti.Programma.isLogical Then
                                If Not Strumenti.Programma.IsProva Then
                                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoProgettista(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                                End If
                                pAzioneDifferita = e_azione_differita.GBXML
                                pAzioneDifferita_file = argCorrente
                            End If
                        ElseIf argCorrente.ToLower.EndsWith(".ifc") Then
                            If Strumenti.Programma.isLogical Then
                                If Not Strumenti.Programma.IsProva Then
                                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoProgettista(True) AndAlso Not AbilitazioneCache.Cache.AbilitatoDiagnosi(True)
                                End If
                                pAzioneDifferita = e_azione_differita.IFC
                                pAzioneDifferita_file = argCorrente
                            End If
                        End If
                        ' For extensions without a branch above, pVersioneDEMO keeps its earlier
                        ' value.
                        Strumenti.Programma.VersioneDEMO = pVersioneDEMO

                        IO_ApriRelazione(argCorrente, False, "")
                        ' Registry data is read from the project only when the option is set;
                        ' beneficiaries are always read.
                        If Programma.ImportaAnagraficheinDB Then leggiAnagraficheRelazione()
                        leggiBeneficiari()
                    Else
                        MsgBox(My.Resources.Attenzione_prima_di_aprire_un_, MsgBoxStyle.Information, My.Resources.Attenzione)
                    End If
                End If
            End If

            ' Runs on every non-variant launch, even when no project was opened.
            creaAnagraficaFittizia()


            If progettoCorrente IsNot Nothing Then
                progettoCorrente.SoloCERTIFICAZIONE = pFileConEstensione_CerX
                progettoCorrente.SoloBonusFiscali = pBonusFiscali
                ' SuperBonus is only ever turned on here, so a project already flagged stays
                ' flagged.
                progettoCorrente.SuperBonus = progettoCorrente.SuperBonus OrElse pAvviatoSuperbonus
                progettoCorrente.AvviatoDIAGNOSI = pDiagnosi OrElse pDiagnosiDinamica

                ' For superbonus designer projects, demo mode is decided again from the superbonus
                ' licence alone, and the title bar is refreshed.
                If progettoCorrente.SuperBonusProgettista Then
                    pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSuperBonus(True)
                    Strumenti.Programma.VersioneDEMO = pVersioneDEMO
                    Generale_AggiornaCaptionMDI_ConRelazione()
                End If
            End If


            Application.DoEvents()

            Me.BringToFront()
            ' Statistics are sent only with four or more arguments. Arg3 is matched exactly
            ' against each keyword, and any unrecognised keyword counts as the designer category.
            If My.Application.CommandLineArgs.Count >= 4 Then
                Dim statis As Strumenti.Statistica.E_STATISTICA
                If My.Application.CommandLineArgs(3).ToLower = "logdiagnosi" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_DIAGNOSI
                ElseIf My.Application.CommandLineArgs(3).ToLower = "logdiagnosidinamica" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_DIAGNOSI_DINAMICA
                ElseIf My.Application.CommandLineArgs(3).ToLower = "logestivo" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_ESTIVO
                ElseIf My.Application.CommandLineArgs(3).ToLower = "certifica" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_CERTIFICATORE
                ElseIf My.Application.CommandLineArgs(3).ToLower = "bonf" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_BONUS_FISCALI
                ElseIf My.Application.CommandLineArgs(3).ToLower = "pomp" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_PROGETTOPDC
                ElseIf My.Application.CommandLineArgs(3).ToLower = "superbonus" Then
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_SUPERBONUS
                Else
                    statis = Strumenti.Statistica.E_STATISTICA.TERMOLOG_PROGETTISTA
                End If
                Statistica.generaStatisticheAsync(statis, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString)
            End If


        Else
            ' Starting with no arguments is refused. End stops the application at once, without
            ' running the shutdown steps in FormClosing.
            MsgBox(My.Resources.Il_programma_non_è_stato_avvia, MsgBoxStyle.Information, My.Resources.Attenzione)
            End
        End If


        Programma.ControllaTicket()



        ' The demo message names a bundle chosen in this order: tax bonus, certification only,
        ' superbonus designer, heat-pump-only project, and a default for everything else.
        If Not Programma.IsProva Then
            If Programma.VersioneDEMO Then
                If progettoCorrente.SoloBonusFiscali = True Then
                    Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.PRATICHE_ENEA, Me, "")
                Else
                    If progettoCorrente.SoloCERTIFICAZIONE = True Then
                        Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.APE, Me, "")
                    Else
                        If progettoCorrente.SuperBonusProgettista Then
                            Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.APE_L10_PRATICHE_PDC, Me, "")
                        Else
                            If progettoCorrente.SoloProgettoPDC = True Then
                                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.PDC, Me, "")
                            Else
                                Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.APE_L10, Me, "")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Deferred imports run only now, after the project, the licence checks and the messages
        ' are all in place.
        Select Case pAzioneDifferita
            Case e_azione_differita.XMLv5
                IO_ImportaXMLEsteso(pAzioneDifferita_file)
            Case e_azione_differita.GBXML
                ' The envelope tab is switched to first, and DoEvents lets it show before the
                ' import runs.
                newTabInvolucro.RaiseClick()
                Application.DoEvents()
                ' The gbXML file is imported into the current project's database in the temp
                ' folder. Results are finalised only when the import succeeds, but the view is
                ' zoomed in every case.
                If Helper_gbXML.gbXML_Importa(pAzioneDifferita_file, Programma.Nome_dbRelazioneCorrente(FolderTemp), True) Then
                    Me.Importazione_ConcludiEdEsponi()
                End If
                CtrDispersioni1.Ig1.Zoom_Tutto()
            Case e_azione_differita.IFC
                newTabInvolucro.RaiseClick()
                Application.DoEvents()
                Dim pathLaunch As String = Path.Combine(My.Application.Info.DirectoryPath, "ifcy")
                ' The IFC tool is expected in an "ifcy" subfolder of the program directory. If it
                ' is missing and the update fails, Exit Sub leaves Shown early, so the background
                ' worker and the crash check below never run.
                If Not Directory.Exists(pathLaunch) OrElse Not File.Exists(Path.Combine(pathLaunch, "Logical BIM Viewer.exe")) Then
                    MsgBox("Ora scarico e installo il nuovo visualizzatore e importatore di file IFC.", MsgBoxStyle.Information, My.Resources.Attenzione)
                    If Not CtrDispersioni1.Ig1.IFC_Aggiorna(pathLaunch) Then Exit Sub
                End If
                CtrDispersioni1.Ig1.IFC_ImportaIFC(pAzioneDifferita_file)
                CtrDispersioni1.Ig1.Zoom_Tutto()
        End Select

        BackgroundWorker2.RunWorkerAsync()

        ' The crash check runs only when the project tab is the active tab.
        If TABAttuale Is newTabRelazione Then
            controllaCrash(True)
        End If

        If pAvvioProblema <> "" AndAlso Strumenti.Programma.isLogical Then
            MsgBox("Durante l'avvio del programma ho riscontrato un problema: " & pAvvioProblema, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Finds temp project folders left by processes that are no longer running and offers them for
    ''' restore. It returns True when at least one such folder was found and the restore dialog was
    ''' shown.
    ''' </summary>
    Private Function controllaCrash(mostraAvviso As Boolean) As Boolean


        'Recupero la lista dei processi correnti
        Dim processlist = System.Diagnostics.Process.GetProcesses

        'creo una lista di ID e nomi dei processi
        Dim processlistFilename As New Dictionary(Of String, String)
        For Each theprocess As System.Diagnostics.Process In processlist
            ' PIDs are unique within one process snapshot, so Add does not meet a duplicate key.
            processlistFilename.Add(theprocess.Id.ToString, theprocess.ProcessName)
        Next
        Dim sottodirectoriDaPulire As New List(Of String)
        Dim sottodirectoriTemp As New List(Of String)
        Dim percorso As String = Programma.Folder_Temp2

        sottodirectoriTemp = Directory.GetDirectories(percorso).ToList

        For Each subfolder In sottodirectoriTemp
            ' progettoCorrente must not be Nothing here. Its own folder is skipped so the running
            ' project is never treated as lost.
            If subfolder = progettoCorrente.folderTemp Then Continue For
            percorso = subfolder
            percorso = Path.Combine(percorso, "PID.txt")
            If File.Exists(percorso) Then
                ' The whole file text is compared exactly with the decimal PID, so any extra
                ' character means no match and the folder counts as orphaned. A folder with no
                ' PID.txt is ignored.
                Dim pidline As String = File.ReadAllText(percorso)
                If Not processlistFilename.ContainsKey(pidline) Then
                    sottodirectoriDaPulire.Add(subfolder)
                Else
                    ' The PID may since have been reused. A live PID whose process name lacks the
                    ' expected program name (for example, 4120 now belonging to another program)
                    ' still marks the folder as orphaned.
                    If Not processlistFilename(pidline).ToUpper.Contains("TERMOLOG") Then
                        sottodirectoriDaPulire.Add(subfolder)
                    End If
                End If
            End If
        Next

        Dim frmSTAT As Strumenti.frmStatus = Nothing
        If sottodirectoriDaPulire.Count > 0 Then
            frmSTAT = New Strumenti.frmStatus
            frmSTAT.TopMost = True
            frmSTAT.Prepara(sottodirectoriDaPulire.Count, "Recupero progetti...")
            frmSTAT.Show()
            Application.DoEvents()
        End If

        datiRipristino = New clCollezioneRipristino
        For Each projDa_Elenco In sottodirectoriDaPulire
            Dim ripristino As New clRipristino
            ripristino.PercorsoTemp = projDa_Elenco

            Dim listafile As List(Of String) = Directory.GetFiles(projDa_Elenco).ToList
            ' The latest write time among the folder's files wins: with files saved at 9:00, 9:30
            ' and 9:10, UltimaModifica is 9:30. An empty folder keeps 1900-01-01.
            Dim datamodifica As New Date(1900, 1, 1)
            For Each item In listafile
                If File.GetLastWriteTime(item) > datamodifica Then datamodifica = File.GetLastWriteTime(item)
            Next

            ripristino.UltimaModifica = datamodifica

            ' Loading the folder as a project supplies the original file name, the preview image
            ' and the project kind.
            Dim prj As New Archivi.clProgetto(projDa_Elenco, False)
            prj.Carica()
            ripristino.NomeFile = Path.GetFileName(prj.NomeFileOrigine)

            Dim pathImm = Path.Combine(projDa_Elenco, prj.Immagine)
            If File.Exists(pathImm) Then
                ripristino.Immagine = Strumenti.Immagini.CaricaImmagine(pathImm)
            End If

            ' Certification takes priority over tax bonus; any other project is shown as .relx.
            If prj.SoloCERTIFICAZIONE Then
                ripristino.Estensione = clRipristino.E_ESTENSIONE.CERX
            ElseIf prj.SoloBonusFiscali Then
                ripristino.Estensione = clRipristino.E_ESTENSIONE.BONX
            Else
                ripristino.Estensione = clRipristino.E_ESTENSIONE.RELX
            End If

            datiRipristino.Add(ripristino)

            ' frmSTAT is not Nothing here, because the loop runs only when the list is non-empty
            ' and the form was then created.
            frmSTAT.Avanza("")
        Next

        If sottodirectoriDaPulire.Count > 0 Then
            frmSTAT.Dispose()

            ' The warning appears only when the caller asks for it and the option is on. Ticking
            ' "do not show" saves the option as off.
            If mostraAvviso AndAlso Strumenti.Programma.opzioniGenerali.legge10.WarningRipristinoFile Then
                Dim fAvviso As New Strumenti.frmAvviso("Attenzione! Qualcosa non ha funzionato nell’ultimo salvataggio. Ora ti mostro l’elenco dei progetti di TERMOLOG che ho ripristinato: puoi aprirli e continuare a lavorare oppure eliminarli se hai già una copia funzionante.")
                If fAvviso.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    Programma.opzioniGenerali.legge10.WarningRipristinoFile = Not fAvviso.NonMostrare
                    OpzioniNew.Salva()
                End If
                fAvviso.Dispose()
            End If

            Dim ilripristino As New frmRipristino(datiRipristino)
            If ilripristino.ShowDialog = DialogResult.OK Then
                If ilripristino.folderSelezionata <> "" Then
                    ' The chosen folder is reopened as a project, using the current .relx path
                    ' together with the restored folder.
                    IO_ApriRelazione(Programma.PathRelXCorrente, False, ilripristino.folderSelezionata)
                End If
            End If
            ilripristino.Dispose()
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub TestSerializzatore()
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Closing is cancelled, and statistics are resumed, if the permission check fails or the
    ''' project refuses to close. Only after both pass is the temp folder removed and the engines
    ''' shut down.
    ''' </summary>
    Private Sub frmTermolog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' With On Error Resume Next, an error in one shutdown step does not stop the ones after
        ' it.
        On Error Resume Next
        Me.ctrHOME_Stampa1.LoadURL("about:blank", False)

        pSospendiStat = True

        If Not IO_CheckPermessiIniziale() Then
            e.Cancel = True
            pSospendiStat = False
            Exit Sub
        End If

        If Not IO_Chiudi(False, True) Then
            e.Cancel = True
            pSospendiStat = False
            Exit Sub
        End If

        ' The temp folder is deleted only when it is set, does not end in "\temp", exists, and
        ' lies under Folder_Temp2. This keeps the shared temp folders themselves from being
        ' removed.
        If FolderTemp.ToLower <> "" Then
            If Not FolderTemp.ToLower.ToLower.EndsWith("\temp") Then
                If Directory.Exists(FolderTemp.ToLower) Then
                    If FolderTemp.ToLower.StartsWith(Programma.Folder_Temp2.ToLower) Then
                        Directory.Delete(FolderTemp, True)
                    End If
                End If
            End If
        End If

        ' pInShutDown is set before the interface is closed, so code running during that step can
        ' tell the application is exiting.
        pInShutDown = True
        CtrDispersioni1.Ig1.Interfaccia_ChiudiTutto()

        Termolog.CENED20.ClCENED_Plus_2_0.ChiudiMotore()

        Termolog.CENED20.ClCENED_Plus_2_0.ChiudiMotoreFinale()

        ' A licensed trial run closes the trial through the login form, and may open a purchase
        ' offer.
        If Programma.IsProva AndAlso Not Programma.VersioneDEMO Then
            Err.Clear()
            Dim FrmLoginTicket As New WebServiceRalvaLin.frmLogin
            FrmLoginTicket.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.Termolog)
            FrmLoginTicket.Owner = Me
            FrmLoginTicket.ChiudiProva(Abilitazione.CodiceClienteStrongAncheInTrial)
            If FrmLoginTicket.RichiestaOfferta Then
                Programma.OffertaTRIAL()
            End If
            FrmLoginTicket.Dispose()
        End If

        If Not CtrHOME_Risultati1 Is Nothing Then CtrHOME_Risultati1.Dispose()

        ' Cancel is set back to False, so closing goes ahead once all steps have run.
        e.Cancel = False

        My.Settings.Save()

        devDept.Eyeshot.Translators.ReadAutodesk.OnApplicationExit(Nothing, EventArgs.Empty)

        LogWriter.Log.WriteMessage("MODULI: TERMINE", System.Diagnostics.TraceEventType.Information)


    End Sub

    Private Sub frmMAIN_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Unhooks the recent-files handler that opens a file on request.
        RemoveHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile
    End Sub

End Class
