' Sets up a tabbed user control for working with and comparing intervention scenarios. initForm
' re-adds the tab pages in a fixed order and gives them images and tooltips, prepares the tree and
' node styles, numeric inputs and sort buttons, and creates the scenario collection and the
' embedded child controls. The parameterised constructor then stores the GUID, building, project
' and temp folder, rebuilds pScenari from them and loads each child result control. SalvaScenari
' calls Chiudi, and on request makes sure some scenario is flagged with
' ScenarioScelto192_IncludiAPE90 before calling Chiudi again. Most methods run under On Error
' Resume Next, so a failing step is skipped and the method carries on.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Certificazione
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Math
Imports System.Xml
Imports System.Windows.Forms.DataVisualization.Charting
Imports Bars = DevComponents.DotNetBar.Bar
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Computo
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.CurrencyEdit
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Computations
Imports Syncfusion.Windows.Forms.Diagram
Imports TERMOLOG.PonteTermico.Pontiter
Imports TERMOLOG.Involucro
Imports TERMOLOG.Computo.ComputoUtility
Imports TERMOLOG.Archivi.Certificazione.Localita
Partial Public Class ctrTabConfronta

    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' EVENTO SCATENATO 
    ''' </summary>
    Public Event CalcolaConfrontaConfronta As CalcolaConfrontaConfrontaEventHandler

    ''' <summary>
    ''' EVENTO SCATENATO QUANDO SI PREME IL TASTO RICALCOLA
    ''' </summary>
    Public Event CalcolaLoScenarioSelezionato As CalcolaLoScenarioSelezionatoEventHandler

    ''' <summary>
    ''' EVENTO SCATENATO QUANDO INIZIA IL CALCOLO
    ''' </summary>
    Public Event InizioCalcoloDiagnosi As EventHandler

    ''' <summary>
    ''' EVENTO SCATENATO QUANDO FINISCE IL CALCOLO
    ''' </summary>
    Public Event FineCalcoloDiagnosi As EventHandler

    ''' <summary>
    ''' Evento scatenato per modificare la diagnosi tailored (legge 90/13)
    ''' </summary>
    Public Event SettaDiagnosiTailored As SettaDiagnosiTailoredEventHandler
#Region "proprietà"
    Dim TEXT_CONFRONTA As String = "Dettagli confronto" ' Confronto fra stato di fatto e scenario
    Dim TEXT_15459 As String = "VAN (15459)"
    Dim TEXT_CONFRONTI As String = "Confronta scenari" ' Confronto fra scenari calcolati
    Dim TEXT_VAN As String = "Analisi economica" ' Costi benefici
    Dim TEXT_ECO As String = "Ecobonus e incentivi" ' Costi benefici
    ''' <summary>
    ''' Alignment styles, right (Far) and centred. initForm sets their alignment once, before any
    ''' tree is filled.
    ''' </summary>
    Dim styleRightAligned As New ElementStyle()
    Dim styleCenterAligned As New ElementStyle()
    ''' <summary>
    ''' Folder where scenario result files are searched and deleted. It stays empty until the
    ''' parameterised constructor assigns it, so initForm always sees the empty value.
    ''' </summary>
    Dim pFoldertemp As String = ""
    Dim pNomeFileFinale As String = ""
    Dim pNomeFileFinaleInvEst As String = ""
    Dim pGUIDScenarioCalcolato As String = ""
    Dim pGUID As String = "" '---> usiamolo per individuare la sessione di certificazione

    Dim pGUID_SCENARIO_2013 As String = ""
    ''' <summary>
    ''' The parameterised constructor passes this value to CtrRisultatiConfronta1 and
    ''' CtrConfrontaConfronta1 right after initForm. At that point it still holds its initializer
    ''' unless initForm has changed it.
    ''' </summary>
    Public Diagnosi As Boolean = False
    Public SpesaBollette As Double = 0

    Public pMostraComputo As Boolean = False
#End Region

#Region "new"
    ''' <summary>
    ''' Parameterless constructor. It does the same setup as the other one but never assigns GUID,
    ''' building, project or folder, so pScenari is built from the empty folder and none of the
    ''' child result controls get their NewLoad call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        ' Read by CheckDemo to decide whether to show the demo message.
        Demo = Programma.VersioneDEMO


        initForm() 'inizializzo il form
    End Sub

    ''' <summary>
    ''' Constructor used when the control is opened on an actual building and project. The folder
    ''' argument becomes pFoldertemp, the folder used to rebuild pScenari and to load every child
    ''' control below.
    ''' </summary>
    Public Sub New(ByVal _GUID As String, ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As Archivi.clProgetto, ByVal folder As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()

        Demo = Programma.VersioneDEMO


        initForm() 'inizializzo il form

        ' These assignments come after initForm. Anything initForm reads from pGUID, pEdificio,
        ' pProgettoCorrente or pFoldertemp still sees the field initializers. pScenari, which is
        ' built there, is built again below from the assigned values.
        pGUID = _GUID
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        pFoldertemp = folder
        pScenari = New Scenari(GUID_Selezionata, pFoldertemp)

        ' Each child control receives the same GUID, building, project and folder, so all tabs
        ' work on the same scenario data.
        CtrRisultatiConfronta1.NewLoad(GUID_Selezionata, pEdificio, pProgettoCorrente, pFoldertemp, Diagnosi)
        CtrRisultati15459.NewLoad(pFoldertemp, False)
        ' Diagnosi and Dock are assigned before NewLoad, so the child already has them when it
        ' loads.
        CtrConfrontaConfronta1.Diagnosi = Diagnosi
        CtrConfrontaConfronta1.Dock = DockStyle.Fill
        CtrConfrontaConfronta1.NewLoad(pFoldertemp, False)

        ' ctrVAN is guaranteed to exist here because initForm creates and docks it if it is
        ' missing.
        Me.ctrVAN.New_Load()
        CtrRisultatiEcoBonus.NewLoad(GUID_Selezionata, pEdificio, pProgettoCorrente, pFoldertemp)

    End Sub
#End Region

#Region "colori"
    ''' <summary>
    ''' Rebuilds the scenario combo from the texts of AdvTree1's top-level nodes, then puts back the
    ''' text that was showing before. BeginUpdate/EndUpdate stop the combo from redrawing for each
    ''' item. Because of On Error Resume Next, EndUpdate still runs if Scenari_SistemaIconcine
    ''' fails.
    ''' </summary>
    Private Sub aggiornacomboscenari()
        On Error Resume Next
        Dim cache As String = cmbMostraUnoScenario.Text

        cmbMostraUnoScenario.BeginUpdate()
        cmbMostraUnoScenario.Items.Clear()
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            cmbMostraUnoScenario.Items.Add(AdvTree1.Nodes(i).Text)
        Next
        Scenari_SistemaIconcine()
        cmbMostraUnoScenario.EndUpdate()
        ' An empty previous text is not put back, so a combo that was blank before the rebuild
        ' stays as the rebuild left it.
        If cache <> "" Then cmbMostraUnoScenario.Text = cache
    End Sub
#End Region

#Region "function"
    ''' <summary>
    ''' Checks ClGlobal.folderTemp, not pFoldertemp. If the two folders differ, the answer may not
    ''' match pScenari.
    ''' </summary>
    ReadOnly Property HaScenari() As Boolean
        Get
            Return Archivi.Certificazione.Scenari.HaScenari(ClGlobal.folderTemp)
        End Get
    End Property


    ''' <summary>
    ''' True only when a project is loaded, Mostra_15459 is set, and one of the eight economic input
    ''' boxes has focus. Otherwise False.
    ''' </summary>
    ReadOnly Property txt_focused As Boolean
        Get
            If pProgettoCorrente Is Nothing Then Return False
            If Not Mostra_15459 Then Return False

            If txtR.Focused Then Return True
            If txtR2.Focused Then Return True
            If txtRi.Focused Then Return True
            If txtRi2.Focused Then Return True
            If txtPeriodo.Focused Then Return True
            If txtPeriodo2.Focused Then Return True
            If txtPayback.Focused Then Return True
            If txtPayback2.Focused Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Shows the demo message only in demo mode and returns the same flag, so a caller can stop
    ''' when it gets True.
    ''' </summary>
    Private Function CheckDemo() As Boolean

        If Demo Then MessaggioDEMO("")
        Return Demo

    End Function


    ''' <summary>
    ''' Under On Error Resume Next, any failing step is skipped and the rest still runs. For
    ''' example, if cmbOrdina has fewer than twelve items, the matching ButtonItem text assignments
    ''' at the end fail without notice.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ButtonItem17.Visible = False
        ButtonItem18.Visible = False


        ' Tab captions are blanked and the pages are removed and added back one by one. The order
        ' of the Add calls sets the order of the tabs.
        TabControlAdvCONFRONTA.ItemSize = New Size(70, 60)
        ''non uso il tab
        For Each Page As Syncfusion.Windows.Forms.Tools.TabPageAdv In TabControlAdvCONFRONTA.TabPages
            Page.Text = ""
        Next Page
        TabControlAdvCONFRONTA.Controls.Clear()

        TabControlAdvCONFRONTA.Controls.Add(TabScenari)
        TabControlAdvCONFRONTA.Controls.Add(TabConfronta)
        TabControlAdvCONFRONTA.Controls.Add(TabErrori)
        TabControlAdvCONFRONTA.Controls.Add(TabVAN)
        TabControlAdvCONFRONTA.Controls.Add(Tab15459)
        TabControlAdvCONFRONTA.Controls.Add(TabEcoBonus)
        TabControlAdvCONFRONTA.Controls.Add(TabConfrontaConfronta)
        TabControlAdvCONFRONTA.Controls.Add(TabAPEconvenevlarix)
        TabControlAdvCONFRONTA.Controls.Add(TabRisparmioEP)

        TabScenari.Image = My.Resources.Resources.elenco
        TabAPEconvenevlarix.Image = My.Resources.Resources.ape110
        TabConfronta.Image = My.Resources.Resources.confronta2
        TabConfrontaConfronta.Image = My.Resources.Resources.sintesi
        TabEcoBonus.Image = My.Resources.Resources.ecobonus
        TabRisparmioEP.Image = My.Resources.Resources.risparmio2
        Tab15459.Image = My.Resources.Resources.VAN
        TabVAN.Image = My.Resources.Resources.TR
        TabErrori.Image = My.Resources.Resources.verifiche_no

        TabScenari.ImageSize = My.Resources.Resources.elenco.Size
        TabConfronta.ImageSize = My.Resources.Resources.confronta2.Size
        TabConfrontaConfronta.ImageSize = My.Resources.Resources.sintesi.Size
        TabEcoBonus.ImageSize = My.Resources.Resources.ecobonus.Size
        TabRisparmioEP.ImageSize = My.Resources.Resources.risparmio2.Size

        Tab15459.ImageSize = My.Resources.Resources.VAN.Size
        TabVAN.ImageSize = My.Resources.Resources.TR.Size
        TabAPEconvenevlarix.ImageSize = My.Resources.Resources.ape110.Size
        TabErrori.ImageSize = My.Resources.Resources.verifiche_no.Size


        TabScenari.SuperTooltip = Tooltip_CreaInfo("SCENARI DI INTERVENTO o RACCOMANDAZIONI", "Elenco degli scenari di intervento su involucro e impianto", Nothing)
        TabConfronta.SuperTooltip = Tooltip_CreaInfo("RISULTATI", "Risultati del calcolo con confronto fra stato di fatto e scenario di intervento", Nothing)
        TabConfrontaConfronta.SuperTooltip = Tooltip_CreaInfo("CONFRONTO FRA SCENARI", "Confronto fra tutti gli scenari di intervento", Nothing)
        TabEcoBonus.SuperTooltip = Tooltip_CreaInfo("ECOBONUS", "Valutazione delle opportunità fiscali previste dall'ecobonus", Nothing)
        TabRisparmioEP.SuperTooltip = Tooltip_CreaInfo("RISPARMIO", "Risparmio in energia primaria, valutato con metodo semplificato o analitico", Nothing)
        Tab15459.SuperTooltip = Tooltip_CreaInfo("UNI 15459", "Valutazione economica di uno scenario di intervento secondo la normativa UNI 15459", Nothing)
        TabVAN.SuperTooltip = Tooltip_CreaInfo("CALCOLO SEMPLIFICATO", "Valutazione semplificata di uno scenario di intervento", Nothing)
        TabAPEconvenevlarix.SuperTooltip = Tooltip_CreaInfo("APE CONVENEVLARIX", "Ape convenevlarix per il calcolo del SuperBonus", Nothing)
        TabErrori.SuperTooltip = Tooltip_CreaInfo("ERRORI DI CALCOLO", "Elenco degli errori riscontrati durante il calcolo", Nothing)

        Tooltip_CreaSuper(New DevComponents.DotNetBar.SuperTooltip, cmbUI, "UNITÀ IMMOBILIARE", "Seleziona l'unità immobiliare o l'edificio per creare, modificare o visualizzare i suoi scenari di intervento", Nothing, "", Nothing)

        ''stile delle relative tab


        TabControlAdvCONFRONTA.ShowSuperToolTips = True
        TabControlAdvCONFRONTA.ActiveTabColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        TabControlAdvCONFRONTA.InactiveTabColor = System.Drawing.Color.Silver
        TabControlAdvCONFRONTA.TabPanelBackColor = System.Drawing.Color.Silver
        TabControlAdvCONFRONTA.InActiveTabForeColor = System.Drawing.Color.Empty
        TabControlAdvCONFRONTA.ShowSeparator = True
        TabControlAdvCONFRONTA.SeparatorColor = System.Drawing.SystemColors.ControlDark
        TabControlAdvCONFRONTA.Multiline = False
        TabControlAdvCONFRONTA.TabGap = 0


        ButtonItem2.Image = Archivi.My.Resources.Resources.comprimi_16
        ButtonItem1.Image = Archivi.My.Resources.Resources.espandi_16
        ButtonItem3.Image = Archivi.My.Resources.Resources.espandi_selezione_16

        btnContraiTutto.Image = Archivi.My.Resources.Resources.comprimi_16
        btnEspandi_Tutto.Image = Archivi.My.Resources.Resources.espandi_16
        btnInverti.Image = Archivi.My.Resources.Resources.espandi_selezione_16

        ' The Tag values 0 to 11 match the cmbOrdina item index used for each button's text
        ' further down. ButtonItem12 is skipped in both places, so ButtonItem13 has Tag 8 and the
        ' text of item 8.
        ButtonItem4.Tag = 0
        ButtonItem5.Tag = 1
        ButtonItem6.Tag = 2
        ButtonItem7.Tag = 3
        ButtonItem8.Tag = 4
        ButtonItem9.Tag = 5
        ButtonItem10.Tag = 6
        ButtonItem11.Tag = 7
        ButtonItem13.Tag = 8
        ButtonItem14.Tag = 9
        ButtonItem15.Tag = 10
        ButtonItem16.Tag = 11


        ' Shared node styles: a small divider with a silver bottom border, a plain style, and a
        ' padded grey-background style. The Collettivo variant is the same as the padded style but
        ' with royal-blue text.
        pStileDivisore = New ElementStyle

        pStileDivisore.Font = fontNuovoPiccolo
        pStileDivisore.MaximumHeight = 10
        pStileDivisore.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        pStileDivisore.BorderBottomColor = Color.Silver
        pStileDivisore.BorderBottomWidth = 1

        pStileSenzabold = New ElementStyle
        pStileSenzabold.Font = fontNuovo

        pStileSenzabold2 = New ElementStyle
        pStileSenzabold2.PaddingBottom = 3
        pStileSenzabold2.PaddingTop = 3
        pStileSenzabold2.BackColor = Color.FromArgb(245, 245, 245)
        pStileSenzabold2.Font = fontNuovo


        pStileSenzabold2Collettivo = New ElementStyle
        pStileSenzabold2Collettivo.PaddingBottom = 3
        pStileSenzabold2Collettivo.PaddingTop = 3
        pStileSenzabold2Collettivo.BackColor = Color.FromArgb(245, 245, 245)
        pStileSenzabold2Collettivo.Font = fontNuovo
        pStileSenzabold2Collettivo.TextColor = Color.RoyalBlue


        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta()
        btnComprimiTutto.Image = Archivi.My.Resources.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        btnEspandiTutto.Image = Archivi.My.Resources.Resources.espandi_16

        ' AdvTree1 is the current tree until something else changes it.
        AlberoCorrente = AdvTree1  'default

        Button1.Visible = False

        'aggiunge i colori di sfondo e gradiend alle cartelle
        helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)
        helper.advTree_SistemaColori(Me.AdvTree2, True, False, 3)

        'elimino tutte le colonne
        AdvTree2.Columns.Clear()
        ' AdvTree2 is shown without columns. Only AdvTree1 keeps its designer columns.
        AdvTree2.ColumnsVisible = False

        AdvTree1.ExpandWidth = 10
        AdvTree2.ExpandWidth = 10

        styleRightAligned.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        styleCenterAligned.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        EliminaToolStripMenuItem.Image = Archivi.My.Resources.Resources.elimina_16
        NuovoScenarioToolStripMenuItem.Image = Archivi.My.Resources.Resources.nuovo_

        ' Progress bar 
        StepProgress.Dock = DockStyle.Fill
        StepProgress.Visible = False

        HelperTextBox.InitNumericTextbox(txtR, 100, 2, 0)
        HelperTextBox.InitNumericTextbox(txtR2, 100, 2, 0)
        HelperTextBox.InitNumericTextbox(txtRi, 100, 2, 0)
        HelperTextBox.InitNumericTextbox(txtRi2, 100, 2, 0)
        HelperTextBox.InitNumericTextbox(txtPeriodo, 100, 0, 0)
        HelperTextBox.InitNumericTextbox(txtPeriodo2, 100, 0, 0)
        HelperTextBox.InitNumericTextbox(txtPayback, 100, 0, 0)
        HelperTextBox.InitNumericTextbox(txtPayback2, 100, 0, 0)

        ' Default values are set only for the first box of each pair. The boxes ending in 2 keep
        ' whatever InitNumericTextbox gives them.
        txtR.Value = 4
        txtRi.Value = 1
        txtPeriodo.Value = 10
        txtPayback.Value = 8


        ToolTip1.SetToolTip(btnCalcola, My.Resources.Resources.Ricalcola_lo_scenario_attuale_)


        ' Creates and docks the VAN control only if the designer has not already created it.
        ' Either way, the constructor can call New_Load on it.
        If ctrVAN Is Nothing Then
            ctrVAN = New ctrVAN
            TabVAN.Controls.Add(ctrVAN)
            ctrVAN.Dock = DockStyle.Fill
        End If

        ' Built here with the still-empty pFoldertemp. The parameterised constructor builds it
        ' again once the folder is known.
        pScenari = New Scenari(GUID_Selezionata, pFoldertemp)

        MostraNascondiERRORI(False)

        ' The computation browser is created at most once, using ClGlobal.folderTemp. It is added
        ' to the right-hand panel of SplitContainer2 each time this line runs.
        If IsNothing(ctrBrowserComputo) Then ctrBrowserComputo = New Computi.browserComputo(ClGlobal.folderTemp)
        ctrBrowserComputo.Dock = DockStyle.Fill
        ctrBrowserComputo.AutoScroll = True
        SplitContainer2.Panel2.Controls.Add(ctrBrowserComputo)

        ButtonItem4.Text = cmbOrdina.Items(0).ToString
        ButtonItem5.Text = cmbOrdina.Items(1).ToString
        ButtonItem6.Text = cmbOrdina.Items(2).ToString
        ButtonItem7.Text = cmbOrdina.Items(3).ToString
        ButtonItem8.Text = cmbOrdina.Items(4).ToString
        ButtonItem9.Text = cmbOrdina.Items(5).ToString
        ButtonItem10.Text = cmbOrdina.Items(6).ToString
        ButtonItem11.Text = cmbOrdina.Items(7).ToString
        ButtonItem13.Text = cmbOrdina.Items(8).ToString
        ButtonItem14.Text = cmbOrdina.Items(9).ToString
        ButtonItem15.Text = cmbOrdina.Items(10).ToString
        ButtonItem16.Text = cmbOrdina.Items(11).ToString

    End Sub

#End Region

#Region "calcola"


    ''' <summary>
    ''' Returns True as soon as any scenario has the flag set. For an empty collection it returns
    ''' False.
    ''' </summary>
    Private Function EsisteRaggiungibile_Legge192() As Boolean

        On Error Resume Next
        For Each c As Scenario In pScenari
            If c.ScenarioScelto192_IncludiAPE90 Then Return True

        Next
        Return False

    End Function

    ''' <summary>
    ''' Deletes files in the top level of pFoldertemp whose names contain the scenario GUID and end
    ''' in .htm* (which covers .htm and .html), .png or .xml. Subfolders are not touched. If one
    ''' deletion fails, the following patterns are still processed.
    ''' </summary>
    Private Sub Elimina_HtmlImmaginiRisultati(ByVal guidScenario As String)

        On Error Resume Next
        Dim paths As String()
        paths = Directory.GetFiles(pFoldertemp, String.Format("*{0}*.htm*", guidScenario), SearchOption.TopDirectoryOnly)
        Strumenti.Programma.EliminaFiles(paths)
        paths = Directory.GetFiles(pFoldertemp, String.Format("*{0}*.png", guidScenario), SearchOption.TopDirectoryOnly)
        Strumenti.Programma.EliminaFiles(paths)
        paths = Directory.GetFiles(pFoldertemp, String.Format("*{0}*.xml", guidScenario), SearchOption.TopDirectoryOnly)
        Strumenti.Programma.EliminaFiles(paths)
    End Sub

    ''' <summary>
    ''' Worked case: three scenarios, none flagged, first argument True, Legge90 False. The user is
    ''' asked. If the answer is No, the method returns False, but Chiudi has already run once. If
    ''' the answer is Yes, scenario 0 is flagged and Chiudi runs a second time. No question is asked
    ''' when Legge90 is True or there are no scenarios.
    ''' </summary>
    Public Function SalvaScenari(ByVal ChiediDiDefinireScenarioRaggiungibile_192 As Boolean, ByVal Legge90 As Boolean) As Boolean

        On Error Resume Next
        Chiudi(Legge90)

        ' Both conditions are always evaluated because And does not short-circuit.
        If pScenari.Count > 0 And ChiediDiDefinireScenarioRaggiungibile_192 Then
            If EsisteRaggiungibile_Legge192() = False And Legge90 = False Then
                If MsgBox(My.Resources.Resources.Attenzione0 & vbCrLf & My.Resources.Resources.Non_hai_definito_alcuno_scenar & pScenari(0).Descrizione & My.Resources.Resources._come_raggiungibile, MsgBoxStyle.Information Or vbYesNo, "TERMOLOG") = vbNo Then Return False
                pScenari(0).ScenarioScelto192_IncludiAPE90 = True
                ' Chiudi runs again so that it runs after the newly set flag.
                Chiudi(Legge90)
            End If
        End If

        ' Also returns True when earlier steps failed, because On Error Resume Next hides those
        ' errors.
        Return True

    End Function
#End Region

End Class
