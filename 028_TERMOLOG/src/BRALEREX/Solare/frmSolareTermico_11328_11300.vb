' Builds and runs a ribbon form for a solar thermal project. Each constructor stores the temp
' folder, the per-municipality database path, the demo flag and an optional ".xml" project path,
' then calls Init. Init lays out the panels, fills the combos and the panel grid, and either loads
' a clSolare from that path or creates a blank one, publishing it through
' clGlobal.impiantoSolareT. When the form is shown, it reads the command line unless it was
' started externally. controllo validates the project before calculation, and Relazione checks the
' licence, draws the charts and prints through frmStampa.
#Region "Imports"

Imports System.Math
Imports System.IO
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Dialog

Imports DevComponents.Editors
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports System.Collections.Generic

Imports Syncfusion.Grid.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports System.Web

Imports devDept.Eyeshot

Imports TXTextControl
Imports TERMOLOG.Strumenti.Chart
Imports System.Runtime.InteropServices


#End Region

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Dichiarazioni COMUNI"

 #Region "Dichiarazioni COMUNI"

#Region "Variabili Private NON ambigue"
    Private pComuneCorrente As New Comune()
    Private pLastComune As String = "" ' Serve?
#End Region

    Private bordo As New GridBorder(CType(6, GridBorderStyle), System.Drawing.Color.FromArgb(187, 194, 203))

#Region "Controlli non ambigui"


    Friend WithEvents chkCalcolaAreaMinimaNecessaria As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents cmbCollettore As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents cmbACS_Riscaldamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents LinkLabelParametri As System.Windows.Forms.LinkLabel
    Friend WithEvents cmbUbicazioneAccumulo As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents PanelPannello As System.Windows.Forms.Panel
    Friend WithEvents PanelDatiGenerali As System.Windows.Forms.Panel
    Friend WithEvents PanelRisultati As System.Windows.Forms.Panel
    Friend WithEvents RibbonControl1 As DevComponents.DotNetBar.RibbonControl
    Friend WithEvents CircularProgressItem1 As DevComponents.DotNetBar.CircularProgressItem
    Friend WithEvents ApplicationButton1 As DevComponents.DotNetBar.ApplicationButton
    Friend WithEvents TabHome As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents TABDatiGenerali As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents TabPannello As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents btnTop_Nuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnTop_Apri As DevComponents.DotNetBar.ButtonItem
    Private WithEvents superTabControl1 As DevComponents.DotNetBar.SuperTabControl
    Private WithEvents panelEx2 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentPlacesItemsPanel As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX2 As DevComponents.DotNetBar.LabelX
    Private WithEvents panelEx1 As DevComponents.DotNetBar.PanelEx
    Private WithEvents recentDocsItemPane As DevComponents.DotNetBar.ItemPanel
    Private WithEvents labelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents gridPannelli As Syncfusion.Windows.Forms.Grid.GridControl
    Friend WithEvents cmbNumFile As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents btnHelp_Autoupdate As DevComponents.DotNetBar.ButtonItem

#End Region

    Friend WithEvents CtrRisultati As ctrPannelloSolareTermico_Risultati

    Friend WithEvents RibbonBarCartaSolare_Stampa As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCartaSolare_Stampa As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCartaSolare_Ostacoli As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents RibbonBarCartaSolare_Strumenti As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents butNuovo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Seleziona As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Modifica As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Elimina As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Undo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_ReDo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ExpandablePanelFabbisognoACS As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelFabbisognoRISC As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents ExpandablePanelFabbisognoAccumulo As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents PanelAusiliariDistribuzione As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents btnCartaSolare_OstacoloPoligonale As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_OstacoloRettangolare As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_ZoomTutto As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_ZoomFinestra As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btnCartaSolare_Pan As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCartaSolare_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents PanelFrazACS As System.Windows.Forms.Panel
    Friend WithEvents RibbonBarCalcolo_15459 As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents btnCalcolo_15459 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents PanelCartaSolare2 As System.Windows.Forms.Panel
    Friend WithEvents PanelFabbisogni As System.Windows.Forms.Panel
    Friend WithEvents RibbonBarFabbisogni_Last As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents CtrDatiProgetto1 As ctrDatiProgettoTermico
    Friend WithEvents BackgroundWorker1 As BackgroundWorker
    Friend WithEvents ctrCartaSolare1 As ctrCartaSolare
    ''' <summary>
    ''' Set to True only by the five-argument constructor; Init and the Shown handler use it to
    ''' shrink the window, strip file-management items and skip command-line, licence and statistics
    ''' handling.
    ''' </summary>
    Private Property pAvviatoDaEsterno As Boolean

#End Region

#Region "Variabili Private NON ambigue"
    ''' <summary>
    ''' Set from the constructor's folder argument, which Init hands to clSolare, CtrRisultati,
    ''' clGlobal.folderTemp and the chart file path; the Shown handler may overwrite it later from
    ''' the second command-line argument, after Init has already used the first value.
    ''' </summary>
    Private Property folderTemp As String = ""
    Private Property pProgettoAperto As Boolean
    ''' <summary>
    ''' Holds the project path; the constructors fill it only for paths ending in ".xml", Init
    ''' treats an empty value as "create a new project", and any failed load resets it to empty.
    ''' </summary>
    Private Property pNomeFileCorrente As String = ""
    Private Property pModificato As Boolean
    ''' <summary>
    ''' True when AbilitazioneCache does not enable the solar module; computed in both constructors,
    ''' recomputed in Shown outside test mode, and checked by Relazione before a report is made.
    ''' </summary>
    Private Property pVersioneDEMO As Boolean
    ''' <summary>
    ''' Mirrors pAvviatoDaEsterno; Init assigns it on every run.
    ''' </summary>
    Private Property pSkippaStat As Boolean
    Private Property p_DB_PerComune As String = ""
    ''' <summary>
    ''' The project model being edited; Init creates or loads it and shares the same instance as
    ''' clGlobal.impiantoSolareT, and Relazione passes it to frmStampa and prints it.
    ''' </summary>
    Private Property pIstanzaSolare As Archivi.Solare.clSolare
    Private Property p_MaiCercato As Boolean = True

    Private Property p_strTipoCollettore As String = ""
    Private Property p_Provincia As String = ""
#End Region

    ''' <summary>
    ''' Its NomeFile is set at the end of Init to CHART_IrradiazioneDirDif.html inside folderTemp.
    ''' </summary>
    Private Property graficojs As New TERMOLOG.Strumenti.Chart.ctrChartJS

    Private Property Tabella As New GridControl()

    Private Property DizioPulsanti As New Dictionary(Of String, ButtonItem)

    Friend WithEvents BackgroundWorker2 As New BackgroundWorker

#End Region

    Private Sub frmSolareTermico_11328_11300_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' Aggiungo BETA e Build
        On Error Resume Next
        ' With On Error Resume Next in force, any statement in this handler that fails is skipped,
        ' and execution goes on with the next one.
        ToolStripStatusLabel1.Text = TERMOLOG.Strumenti.Programma.VersioneStatusBar("")

        Interfaccia_CreaHelpSelfService()

        ' Ultimi Aperti
        ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slrx")

        Generale_Stato()

        ' An externally started form only switches to the panel tab; the command line, licence
        ' refresh, statistics and ticket check below are all skipped.
        If pAvviatoDaEsterno Then
            TabPannello.RaiseClick()
        Else
            ' Expected argument order: index 0 is a project path or the literal "*.slrx", index 1
            ' is the temp folder and index 2 is read into apriFileEsistente.
            If My.Application.CommandLineArgs.Count > 0 Then
                Dim pathComandLine As String
                Dim apriFileEsistente As String
                pathComandLine = My.Application.CommandLineArgs.Item(0)

                apriFileEsistente = My.Application.CommandLineArgs.Item(2)
                folderTemp = My.Application.CommandLineArgs.Item(1)

                ' Both sides are lowered, so "*.SLRX" also matches; this literal means "start a
                ' new project" rather than "open a file".
                If (pathComandLine.ToLower = "*.slrx".ToLower()) Then
                    ' Crea nuovo (click su icona btnNew.PerformClick())
                    IO_Nuovo()

                    ' DOPO IO_Nuovo()
                    pProgettoAperto = True
                    pModificato = False
                    pNomeFileCorrente = ""

                Else
                    'Aperto da doppio click oppure da avvio programma con il path nel command line
                    Dim esiste As Boolean = System.IO.File.Exists(pathComandLine)
                    ' A path that does not exist leaves the form with whatever Init built, and no
                    ' message is shown.
                    If (esiste) Then
                        ' Cleared first so that it becomes True again only after a successful
                        ' load.
                        pProgettoAperto = False
                        If (pathComandLine.ToLower().EndsWith(".slrx")) Then
                            ' An error that stops IO_Carica skips the assignment, so caricato stays
                            ' False.
                            Err.Clear()
                            Dim caricato As Boolean = IO_Carica(pathComandLine)
                            If (caricato) Then
                                pProgettoAperto = True
                                pModificato = False
                                pNomeFileCorrente = pathComandLine
                            Else
                                ' Err still holds the error that interrupted IO_Carica, because
                                ' Err was cleared just before the call.
                                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                                pNomeFileCorrente = ""
                            End If
                        End If

                        ' The read-only check runs for any existing path, including ones that are
                        ' not .slrx; it only warns and does not block editing.
                        Dim attrs As FileAttributes
                        attrs = My.Computer.FileSystem.GetFileInfo(pathComandLine).Attributes()

                        If ((attrs And FileAttributes.ReadOnly) <> 0) Then
                            Dim nomeFile As String
                            nomeFile = Path.GetFileName(pathComandLine)
                            MsgBox(My.Resources.Attenzione_il_file & nomeFile & My.Resources._è_stato_aperto_in_sola_lettur, MsgBoxStyle.Information, My.Resources.Attenzione0)
                        End If

                    End If
                End If

            Else
                ' With no arguments at all, the message is shown and End then terminates the whole
                ' application at once.
                MsgBox(My.Resources.Il_programma_non_è_stato_avvia, MsgBoxStyle.Information, My.Resources.Attenzione0)
                End
            End If

            ' In test mode the licence is not re-queried; otherwise the demo flag is refreshed and
            ' copied to Programma.VersioneDEMO so other code sees the same value.
            If (Programma.IsProva() = False) Then
                pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)
                Programma.VersioneDEMO = pVersioneDEMO

            End If

            AggiornaCaption_ConPannelloSolare()

            ' Statistica
            TERMOLOG.Strumenti.Statistica.generaStatisticheAsync(TERMOLOG.Strumenti.Statistica.E_STATISTICA.TERMOLOG_SOLARE, Abilitazione.EmailCliente(), Abilitazione.CodiceClienteStrong().ToString())


            ' Controllo Solare Ticket
            Programma.ControllaTicket()


            ' The demo notice depends on Programma.VersioneDEMO, which the block above has just
            ' set from pVersioneDEMO.
            If Not (TERMOLOG.Strumenti.Programma.IsProva()) Then

                If TERMOLOG.Strumenti.Programma.VersioneDEMO Then
                    TERMOLOG.Strumenti.Programma.MessaggioModuloDEMO(Abilitazione.E_BUNDLE.SOLAREPRO, Me, "")
                End If
            End If

        End If


    End Sub


    ''' <summary>
    ''' The W service is always offered; HW and H are added only when the solar licence is enabled,
    ''' so an unlicensed user can choose only W.
    ''' </summary>
    Private Sub CaricaCombo()

        '*******************************************************************
        ' 
        ' Funzione: Carica le combo
        ' 
        ' Note: 
        ' AGGIORNAWSSOLARE(Fatto)
        ' 
        '*******************************************************************
        On Error Resume Next
        cmbACS_Riscaldamento.Items.Clear()
        cmbACS_Riscaldamento.Items.Add(TERMOLOG.Archivi.Solare.clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.W))

        If (TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoSolare(True)) Then
            cmbACS_Riscaldamento.Items.Add(TERMOLOG.Archivi.Solare.clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.HW))
            cmbACS_Riscaldamento.Items.Add(TERMOLOG.Archivi.Solare.clSolare.SERVIZIO_DaEnumAString(clSolare.E_SERVIZIO.H))

        End If

        ' Tag is "A" only while the list is filled and its first item selected, and is then reset
        ' to empty, which marks this change as programmatic.
        cmbNumFile.Tag = "A"
        ' Offers the values 1 to 10; SelectedIndex 0 selects 1.
        For src = 1 To 10
            cmbNumFile.Items.Add(src)
        Next
        cmbNumFile.SelectedIndex = 0
        cmbNumFile.Tag = ""

        ' Adds the four storage locations in the order Ambiente_Climatizzato,
        ' Ambiente_Non_Climatizzato, Esterno and Centrale_Termica, so a list index matches that
        ' order.
        cmbUbicazioneAccumulo.Items.Clear()
        cmbUbicazioneAccumulo.Items.Add(cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato))
        cmbUbicazioneAccumulo.Items.Add(cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato))
        cmbUbicazioneAccumulo.Items.Add(cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Esterno))
        cmbUbicazioneAccumulo.Items.Add(cl_Accumulo.DaEnumAString_Ubicazione_2013(cl_Accumulo.E_UBICAZIONE.Centrale_Termica))

    End Sub

    ''' <summary>
    ''' All five panels fill the same area, so only the topmost is visible; PanelRisultati is
    ''' brought to the front first, and the other panels keep their z-order.
    ''' </summary>
    Private Sub DockFill()
        '***********************************************************************
        ' 
        ' Funzione:
        ' 
        ' Note: Imposta Dock Fill per i controlli pannello terreno
        ' 
        '***********************************************************************
        PanelDatiGenerali.Dock = DockStyle.Fill
        PanelRisultati.Dock = DockStyle.Fill

        PanelRisultati.BringToFront()

        PanelPannello.Dock = DockStyle.Fill


        PanelFabbisogni.Dock = DockStyle.Fill

        PanelCartaSolare2.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Called from both constructors after InitializeComponent; it relies on pAvviatoDaEsterno,
    ''' folderTemp, p_DB_PerComune and pNomeFileCorrente having been set already.
    ''' </summary>
    Public Sub Init()

        '***********************************************************************
        ' 
        ' Funzione: Nuovo: clean di tutti i campi
        ' 
        ' Note: -)Viene avviato questo nuovo Wizard Escono tutti i cursori nelle sue caselle
        ' 
        '***********************************************************************

        On Error Resume Next
        ' Replaces the designer's worker with a fresh instance.
        BackgroundWorker1 = New System.ComponentModel.BackgroundWorker

        ' Add progetto termico
        CtrDatiProgetto1 = New ctrDatiProgettoTermico
        ' Forces the control's handle to be created before it is docked into PanelDatiGenerali.
        CtrDatiProgetto1.CreateControl()
        CtrDatiProgetto1.Dock = DockStyle.Fill
        PanelDatiGenerali.Controls.Add(CtrDatiProgetto1)


        btnHelp_Autoupdate.Visible = False
        TERMOLOG.Strumenti.RibbonControl.SistemaSuperTAB(superTabControl1, panelEx1, panelEx2, labelX1, labelX2, ApplicationButton1, StatusStrip1)
        ' Each of the four expandable panels gets the same setup, and both the expand button and
        ' title-click are then disabled, so the user cannot collapse them.
        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelFabbisognoACS, True, False, True)
        ExpandablePanelFabbisognoACS.ExpandButtonVisible = False
        ExpandablePanelFabbisognoACS.ExpandOnTitleClick = False

        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelFabbisognoRISC, True, False, True)
        ExpandablePanelFabbisognoRISC.ExpandButtonVisible = False
        ExpandablePanelFabbisognoRISC.ExpandOnTitleClick = False

        TERMOLOG.Strumenti.RibbonControl.initExpandable(PanelAusiliariDistribuzione, True, False, True)
        PanelAusiliariDistribuzione.ExpandButtonVisible = False
        PanelAusiliariDistribuzione.ExpandOnTitleClick = False

        TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelFabbisognoAccumulo, True, False, True)
        ExpandablePanelFabbisognoAccumulo.ExpandButtonVisible = False
        ExpandablePanelFabbisognoAccumulo.ExpandOnTitleClick = False


        TabHome.Visible = False

        ' In demo mode these inputs are disabled, and the general-data ribbon tab is removed
        ' entirely rather than hidden.
        Label3.Enabled = Not Me.Demo()
        cmbNumFile.Enabled = Not Me.Demo()

        chkCalcolaAreaMinimaNecessaria.Enabled = Not Me.Demo()

        PanelFrazACS.Enabled = Not Demo()

        If (Me.Demo()) Then
            RibbonControl1.Items.Remove(Me.TABDatiGenerali)
        End If

        LinkLabelParametri.Enabled = Not Me.Demo()

        ' Setta le unita di misura 
        Me.settaUm()

        'Carica Combo
        Me.CaricaCombo()

        ' Crea griglia pannello solare
        Me.initGridPannelli()

        ' Docka i pannelli ai rispettivi controlli
        Me.DockFill()

        ' Initialize controls
        CtrRisultati.New_Load(Me.Demo, folderTemp)

        CircularProgressItem1.Visible = False
#If PROVEMODULI = True Then
#Else
        ' The wait cursor is set only when PROVEMODULI is not defined; it is reset to Default
        ' further down in both cases.
        Me.Cursor = Cursors.WaitCursor
#End If

        ' Cancel is the default result, so a modal caller sees Cancel unless something later sets
        ' another value.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

#If DEBUG = False Then
        ' Runs only in non-DEBUG builds, and only when
        ' Programma.CopiaFiles_DaEseguibile_AMyBralerex returns True.
        If Programma.CopiaFiles_DaEseguibile_AMyBralerex Then
            TERMOLOG.Archivi.Cloud.ElementiCloud.CreaGUIDUnivociPerInstallazione()
        End If
#End If


        ' TextRenderer is turned off on Windows XP and on for every other system.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Programma.isWinXP = True, False, True)

        ' The collector combo is filled before the project loads so that aggiungiPannelloLocale
        ' can then add the project's own panel to it.
        Archivi.Elementi.clPannelloSolare.RiempiComboCollettori(Me.cmbCollettore, False)

        ' ricopio Solare
        If pAvviatoDaEsterno = True Then
            pSkippaStat = True
        Else
            pSkippaStat = False
        End If


        ' Err is cleared right before Carica, so a non-zero Err.Number comes from that load; on
        ' failure the path is emptied, and the next check falls through to a new project.
        If Not (pNomeFileCorrente = "") Then

            pIstanzaSolare = New Archivi.Solare.clSolare(pNomeFileCorrente, p_DB_PerComune, Me.folderTemp, pAvviatoDaEsterno, False, False, False)
            Err.Clear()
            pIstanzaSolare.Carica(False)
            If (Err.Number <> 0) Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                pNomeFileCorrente = ""
            End If
        End If

        ' Checked again so that a failed load above ends in the new-project branch instead of
        ' using a half-loaded instance.
        If Not (pNomeFileCorrente = "") Then
            Archivi.Elementi.clPannelloSolare.aggiungiPannelloLocale(pIstanzaSolare, cmbCollettore)

            ' Setta impianto solare globale
            clGlobal.impiantoSolareT = pIstanzaSolare

            CaricaDati(False)
        Else
            pIstanzaSolare = Nothing
            ' A new project is built with an empty path and its last two flags True, then filled
            ' with defaults through CaricaDati(True) and CaricaDati_PannelloSolare.
            pIstanzaSolare = New Archivi.Solare.clSolare("", p_DB_PerComune, Me.folderTemp, pAvviatoDaEsterno, False, True, True)

            ' Setta impianto solare globale
            clGlobal.impiantoSolareT = pIstanzaSolare

            CaricaDati(True)

            CaricaDati_PannelloSolare()
        End If

        ' Setta Folder temp globale
        clGlobal.folderTemp = Me.folderTemp

        ' The caption is refreshed after loading so that it reflects the loaded or new project.
        AggiornaCaption_ConPannelloSolare()

        Me.Cursor = Cursors.Default

        ' Centres a 1000x700 window: with a 1920x1040 working area, x = 960 - 500 = 460 and y =
        ' 520 - 350 = 170.
        If pAvviatoDaEsterno = True Then
            Me.WindowState = FormWindowState.Normal
            Me.Size = New Size(1000, 700)
            Me.Location = New Point(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - 500, _
                                    System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - 350)

            ' An externally started form loses the application button and home tab, and New and
            ' Open are hidden, so the user cannot switch to another file from here.
            RibbonControl1.Items.Remove(ApplicationButton1)
            RibbonControl1.Items.Remove(TabHome)
            btnTop_Apri.Visible = False
            btnTop_Nuovo.Visible = False
        End If


        ' Barra azzurra
        Me.btnCalcolo_15459.Image = My.Resources.calcolo_estivo24

        Me.btnCartaSolare_Pan.Image = My.Resources._16_pan


        Me.btnCartaSolare_Modifica.Image = My.Resources.modifica_16

        Me.btnCartaSolare_Stampa.Image = Archivi.My.Resources.Resources.stampa_relazione


        Me.btnCartaSolare_ZoomFinestra.Image = My.Resources.zoom_finestra_16___Copia

        Me.btnCartaSolare_ZoomTutto.Image = My.Resources.zoom_24



        Me.btnCartaSolare_Undo.Image = My.Resources.undo_24

        Me.btnCartaSolare_Elimina.Image = My.Resources.elimina_16

        Me.butNuovo.Image = My.Resources.nuovo_24

        Me.btnCartaSolare_ReDo.Image = My.Resources.redo_24


        ' Each ribbon bar in the form goes through the same Programma.init_Form_SistemaRibbonBar
        ' setup.
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCalcolo_15459)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCartaSolare_Strumenti)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCartaSolare_Ostacoli)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCartaSolare_Stampa)
        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarCartaSolare_Last)


        Programma.init_Form_SistemaRibbonBar(Me.RibbonBarFabbisogni_Last)

        ' The chart file lives in the temp folder, so its path depends on folderTemp.
        Me.graficojs.NomeFile = Path.Combine(Me.folderTemp, "CHART_IrradiazioneDirDif.html")

    End Sub


    ''' <summary>
    ''' Standard start: pAvviatoDaEsterno stays False, the recent-files control's ApriFile event is
    ''' wired to CtrHome1_ApriFile, and the path is kept only if it ends in ".xml" in any case; Init
    ''' then loads it or creates a new project.
    ''' </summary>
    Public Sub New(ByVal _pathSlrX As String, ByVal _DB_PerComune As String, ByVal _cartellaDefaultProgetti As String, ByVal folder As String)

        On Error Resume Next
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM

        TabHome.Visible = False
        AddHandler ctrUltimiFiles.ApriFile, AddressOf CtrHome1_ApriFile

        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Me.superTabControl1)

        Me.ApplicationButton1.Cursor = System.Windows.Forms.Cursors.Hand

        Me.folderTemp = folder

        Me.p_DB_PerComune = _DB_PerComune

        Me.pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)


        ' Any other extension leaves pNomeFileCorrente empty, so Init builds a blank project.
        If (_pathSlrX.ToLower.EndsWith(".xml")) Then
            Me.pNomeFileCorrente = _pathSlrX
        End If

        '******************
        '**** ANALIZZA ****
        Init()
    End Sub


    ''' <summary>
    ''' External start: pAvviatoDaEsterno is set to True before Init so that Init applies the
    ''' compact layout; unlike the other constructor, this one does not wire the ApriFile event.
    ''' </summary>
    Public Sub New(ByVal _pathSlrX As String, ByVal _DB_PerComune As String, ByVal _cartellaDefaultProgetti As String, ByVal folder As String, ByVal _UNI_TS_11300_2012 As Boolean)


        On Error Resume Next
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        RibbonControl1.BackgroundImage = My.Resources.top_interfaccia_TRM


        TERMOLOG.Strumenti.RibbonControl.ImpostaColori(Me.superTabControl1)

        Me.ApplicationButton1.Cursor = System.Windows.Forms.Cursors.Hand

        Me.pAvviatoDaEsterno = True
        Me.folderTemp = folder

        Me.p_DB_PerComune = _DB_PerComune

        Me.pVersioneDEMO = Not AbilitazioneCache.Cache.AbilitatoSolare(True)

        If (_pathSlrX.ToLower.EndsWith(".xml")) Then
            Me.pNomeFileCorrente = _pathSlrX
        End If

        '******************
        '**** ANALIZZA ****
        Init()

    End Sub




    ''' <summary>
    ''' Keeps the three mode toggles in step with ctrCartaSolare1.Modo: all three are cleared, then
    ''' only the one matching the current mode is checked, so any other mode leaves none checked. It
    ''' returns early if the control does not exist.
    ''' </summary>
    Private Sub CartaSolare_Pulsanti()
        On Error Resume Next

        If (ctrCartaSolare1 Is Nothing) Then
            Return
        End If

        '**************************************************
        ' Oggetto corrente
        '**************************************************

        Me.btnCartaSolare_OstacoloRettangolare.Checked = False
        Me.btnCartaSolare_OstacoloPoligonale.Checked = False
        btnCartaSolare_Seleziona.Checked = False


        Select Case ctrCartaSolare1.Modo

            Case ctrCartaSolare.E_STATI.E_INSERTOSTACOLO
                Me.btnCartaSolare_OstacoloPoligonale.Checked = True


            Case ctrCartaSolare.E_STATI.E_INSERTOSTACOLO_RETTANGOLO
                Me.btnCartaSolare_OstacoloRettangolare.Checked = True

            Case ctrCartaSolare.E_STATI.E_SELEZIONE
                Me.btnCartaSolare_Seleziona.Checked = True

        End Select

    End Sub


    ''' <summary>
    ''' Returns True only when the project-data control validates and the grid totals give a
    ''' positive area and a positive panel count; in that case the climate data are also refreshed.
    ''' On a grid error, it moves to the panel tab and focuses the grid.
    ''' </summary>
    Private Function controllo() As Boolean
        '*******************************************************************
        ' Programma completo e corretto?
        '*******************************************************************
        '
        On Error Resume Next

        ' Variabili
        Dim _salva As Boolean

        _salva = False


#Region " PARTE GENERALE "

        ' Controllo che la ditta sia compilata e che i dati siano inseriti
        If (CtrDatiProgetto1.controllo() = False) Then
            Return False
        End If


#End Region


#Region " Form_Pannello "

        ' Both start at 0 because CalcolaAreaENumeroPannelli adds to the caller's values instead
        ' of resetting them.
        Dim _aTot As Double
        Dim _numPan As Double

        CalcolaAreaENumeroPannelli(_aTot, _numPan)

        ' Area is tested first, so when both totals are zero only the area message appears.
        ' Example: one row with 2 panels and 4.5 m² gives 4.5 and 2, which passes.
        If (_aTot <= 0) Then

            MsgBox(My.Resources.L_area_totale_dei_pannelli_è_n, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            Me.TabPannello.RaiseClick(eEventSource.Code)
            Me.gridPannelli.Focus()

        ElseIf (_numPan <= 0) Then
            MsgBox(My.Resources.Il_numero_totale_dei_pannelli_, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
            Me.TabPannello.RaiseClick(eEventSource.Code)
            Me.gridPannelli.Focus()
        Else
            ricalcolaDatiClimatici()
            _salva = True
        End If


#End Region


        controllo = _salva
    End Function

    ''' <summary>
    ''' Sums column 1 (panel count) and column 2 (area) over rows 1 to RowCount, adding onto the
    ''' ByRef arguments. Cells that are not numeric are skipped. Example: rows (2, 4.5) and (3, 6)
    ''' plus a blank row give numpan 5 and atot 10.5.
    ''' </summary>
    Private Sub CalcolaAreaENumeroPannelli(ByRef atot As Double, ByRef numpan As Double)

        On Error Resume Next

        Dim row As Integer
        Dim r As Integer

        row = Me.gridPannelli.RowCount

        For r = 1 To row
            If (IsNumeric(Me.gridPannelli(r, 2).Text)) Then
                atot = atot + Me.gridPannelli(r, 2).CellValue
            End If

            If (IsNumeric(Me.gridPannelli(r, 1).Text)) Then
                numpan = numpan + Me.gridPannelli(r, 1).CellValue
            End If

        Next

    End Sub

    ''' <summary>
    ''' Checks the municipality's 1994 climate data first and forces a silent recalculation if they
    ''' are missing; only when the 1994 data exist does it check the 2013 data, recalculating if
    ''' those are missing. The recalculation therefore runs at most once.
    ''' </summary>
    Private Sub ricalcolaDatiClimatici()


        On Error Resume Next

        Dim _calcolato As Boolean

        ' Prima controllo i dati 1994, che compatibilità posso usare anche nei vecchi progetti, poi controllo il 2013
        If (Comune.Comune_HaDatiCimatici_1994_SqlCE(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), Programma.Nome_db()) = False) Then
            Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), False)

            _calcolato = True
        End If


        If (_calcolato = False) Then

            If (Comune.Comune_HaDatiCimatici_2013_SqlCE(TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), Programma.Nome_db()) = False) Then
                Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ControlliStringhe.controlloStringaDaRegistrare(CtrDatiProgetto1.Comune, False), False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Licence gate first: in test mode demo users get a message and stop; otherwise a demo user
    ''' continues only if ModuloAbilitato_MessaggioGOPRO returns True. Then the solar chart and
    ''' diagram are produced, and the print dialog decides whether to print.
    ''' </summary>
    Public Sub Relazione()
        '*******************************************************************
        ' Crea la relazione ed effettua i calcoli
        '*******************************************************************
        '

        On Error Resume Next

        If (Programma.IsProva = True) Then
            If (Demo() = True) Then


                MsgBox(Strumenti.Programma.StringaDemo, MsgBoxStyle.Information, My.Resources.Attenzione0)
                Exit Sub

            End If

        Else

            If (pVersioneDEMO = True) Then
                ' Se ho l'ArchivioLicenze, allora posso fare la relazione
                If (AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.SOLARE, False) = False) Then
                    Exit Sub
                End If
            End If
        End If


        ' The chart and diagram are produced before the dialog opens, whatever the user then
        ' chooses.
        DisegnaESalva_CartaSolare()

        diagramma()


        Using _form As New frmStampa(Me.pIstanzaSolare)

            If (_form.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                ' Results charts are saved, and the project printed, only when the dialog returns
                ' OK; the Using block disposes the form in every case.
                CtrRisultati.Salva_Grafici()

                pIstanzaSolare.Stampa(True, False)
            End If


        End Using


    End Sub

End Class
End Namespace
