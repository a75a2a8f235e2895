' Holds the constructor and event handlers of the window editing form that deal with closures,
' shading, glass and frame data and costs. The constructor configures panels, tooltips and numeric
' boxes, and shows or hides sections according to archive or project mode and the project's
' intervention type, before it registers the change listener. Handlers copy control values into
' istanzaFinestra through the DaFormAIstanza_* methods, run the instance's calculations and write
' the results back into read-only boxes such as txtDR. The shared state is istanzaFinestra,
' mantieniValori, dataListener and primoSecondo. Handlers exit early when the instance is missing,
' when values are being kept, or when the listener is missing or suspended.
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Moduli
Imports TERMOLOG.Strumenti

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Variabili
Imports RensaTra
Imports RensaTra.Controlli
Imports RensaTra.HelperUserControl

Imports TERMOLOG.Moduli.Serramento
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Moduli.Finestre.Serramenti
Imports TERMOLOG.Archivi.Elementi.Parameters
Imports TERMOLOG.Strumenti.AbilitazioneCache
Imports RensaTra.HelperUserControl.HelperTextBox




Partial Public Class frm_FinestraNew
    Inherits LogicalForm


    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can subscribe to it; it is created
    ''' when the form instance is created, before the constructor body runs.
    ''' </summary>
    Private WithEvents frmFinestraSchedule1 As New frm_finestraSchedule


    Dim pFontStd As New Font("Segoe UI", 9, FontStyle.Regular)
    ''' <summary>
    ''' Paired text and back colour for the raised and the lowered state; the raised state shows no
    ''' text.
    ''' </summary>
    Dim TESTO_Alzata As String = "" : Dim COLORE_Alzata As Color = Color.White
    Dim TESTO_Abbassata As String = "ü" : Dim COLORE_Abbassata As Color = Color.WhiteSmoke


    ''' <summary>
    ''' Starts at -1, which is before any index has been assigned.
    ''' </summary>
    Dim pIndiceZonaComune As Integer = -1
    Dim ControllareComuneELimiti As Boolean = False
    ''' <summary>
    ''' Public so that code outside the form can read it; it starts False.
    ''' </summary>
    Public HoRegistrato_Cancellato_Qualcosa As Boolean = False
    ''' <summary>
    ''' Copied from the constructor argument; in project mode a True value disables
    ''' cmbDisperdeVerso.
    ''' </summary>
    Dim StrutturaUtilizzataNelleDispersioni As Boolean = False
    Dim oggettoDispersioni As ctrDispersioni = Nothing


    ''' <summary>
    ''' The four labels are read from the localized resources once, when the form is created.
    ''' </summary>
    Dim SecondoSerramentoLabel As String = My.Resources.Resources.serr_Secondo_serramento
    Dim PrimoSerramentoLabel As String = My.Resources.Resources.serr_Primo_serramento
    Dim DatiSecondoSerramentoLinkLabel As String = My.Resources.Resources.serr_Dati_del_secondo_serramento
    Dim DatiPrimoSerramentoLinkLabel As String = My.Resources.Resources.serr_Dati_del_primo_serramento


    ''' <summary>
    ''' Last shading text; the glass-type handler decodes it again so that the shading fields are
    ''' rebuilt after the glass changes.
    ''' </summary>
    Dim LAST_testoSchermatureMobili As String = ""
    Public ModalitàVeloce As Boolean = False

    Public Sub New(_LavoroSuArchivio As Boolean, _IDFinestra As Integer, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _Owner As Form, _StrutturaUtilizzataNelleDispersioni As Boolean, Folder As String, _oggettoDispersioni As ctrDispersioni)
        ' Any failing step is skipped and the rest of the setup still runs, so later lines cannot
        ' assume that earlier ones succeeded.
        On Error Resume Next
        InitializeComponent()

        ' The tooltip must exist before the SetMsgTip calls further down use the shared tooltip
        ' setup.
        SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Tooltip.Tooltip_InitSuperTooltip(SuperTooltip)

        Dim i As Integer
        ' Only direct children of the form are scanned here, so ComboBoxEx controls nested inside
        ' panels keep their own back colour.
        For i = 0 To Me.Controls.Count - 1
            If TypeOf (Me.Controls(i)) Is DevComponents.DotNetBar.Controls.ComboBoxEx Then
                DirectCast(Me.Controls(i), DevComponents.DotNetBar.Controls.ComboBoxEx).UseCustomBackColor = True
                DirectCast(Me.Controls(i), DevComponents.DotNetBar.Controls.ComboBoxEx).BackColor = Color.White
            End If
        Next

        ' settaColoriExp collapses each panel, so any Expanded = True must come after it, as it
        ' does for the schedule, CAM and computo panels; TitleHeight 0 removes the header bar.
        RibbonControl.initExpandable(ExpandablePanelSchedule_Uso, True, True, False)
        settaColoriExp(ExpandablePanelSchedule_Uso)
        ExpandablePanelSchedule_Uso.TitleHeight = 0

        RibbonControl.initExpandable(ExpandablePanelSchedule_Schermature, True, True, False)
        settaColoriExp(ExpandablePanelSchedule_Schermature)
        ExpandablePanelSchedule_Schermature.TitleHeight = 0
        ExpandablePanelSchedule_Schermature.Expanded = True

        RibbonControl.initExpandable(ExpandablePanelCoeff, True, True, False)
        settaColoriExp(ExpandablePanelCoeff)
        ExpandablePanelCoeff.TitleHeight = 0

        RibbonControl.initExpandable(ExpandablePanelComputoCAM, True, True, False)
        settaColoriExp(ExpandablePanelComputoCAM)
        ExpandablePanelComputoCAM.TitleHeight = 0
        ExpandablePanelComputoCAM.Expanded = True

        RibbonControl.initExpandable(ExpandablePanelComputo, True, True, False)
        settaColoriExp(ExpandablePanelComputo)
        ExpandablePanelComputo.TitleHeight = 0
        ExpandablePanelComputo.Expanded = True

        ' This panel keeps its title bar, unlike the others, and is collapsed explicitly further
        ' down.
        RibbonControl.initExpandable(ExpPanelInfo, False, True, False)
        settaColoriExp(ExpPanelInfo)

        RibbonControl.initExpandable(ExpPanelOpAvanzate, True, True, False)
        settaColoriExp(ExpPanelOpAvanzate)
        ExpPanelOpAvanzate.TitleHeight = 0

        RibbonControl.initExpandable(ExpPanelResistenzaTermica, False, True, False)
        settaColoriExp(ExpPanelResistenzaTermica)
        ExpPanelResistenzaTermica.TitleHeight = 0


        ExpandablePanelSchedule_Uso.Visible = False

        ExpPanelInfo.Expanded = False

        ' Each help icon loads its text by key from the tooltip file, with images from the help
        ' folder.
        PctHelpTipoSerramento.SetMsgTip(Programma.File_Tooltip(), "000050_Strutture_SerramentoSingolo", Programma.Folder_ImmaginiHelp())
        PctEmissivita.SetMsgTip(Programma.File_Tooltip(), "000052_Strutture_SerramentoEmissivita", Programma.Folder_ImmaginiHelp())
        PctFshut.SetMsgTip(Programma.File_Tooltip(), "000053_Strutture_SerramentoFshut", Programma.Folder_ImmaginiHelp())
        tipIntervento.SetMsgTip(Programma.File_Tooltip(), "000061_Strutture_VerificaHprimoT", Programma.Folder_ImmaginiHelp())
        tipVerificheAuto.SetMsgTip(Programma.File_Tooltip(), "000062_Strutture_SottoporreVerifica", Programma.Folder_ImmaginiHelp())
        tipAreaApribile.SetMsgTip(Programma.File_Tooltip(), "000063_Strutture_PercAreaApribile", Programma.Folder_ImmaginiHelp())

        ' Uw boxes are capped at 20 and use the U decimals; the recycling percentages are capped
        ' at 100.
        initNumericTextbox(txtUw.TextBox, 20, Formattazione.DecimaliU)
        initNumericTextbox(txtUw_corretta.TextBox, 20, Formattazione.DecimaliU)
        initNumericTextbox(txtRiciclo, 100)
        initNumericTextbox(txtRiciclabile, 100)

        ' Ug and Uf are nullable, so setting Value to Nothing later leaves them empty instead of
        ' showing a number.
        initNumericTextbox(txtUg, , Formattazione.DecimaliU)
        txtUg.Nullabile = True
        initNumericTextbox(txtPsi_g, , Formattazione.DecimaliU)
        initNumericTextbox(txtUf, , Formattazione.DecimaliU)
        txtUf.Nullabile = True

        ' Costs have no practical upper limit (Single.MaxValue) and use 2 decimals.
        initNumericTextbox(txtCostoMite, Single.MaxValue, 2)
        initNumericTextbox(txtCostoSchermatura, Single.MaxValue, 2)
        initNumericTextbox(txtCostoNonMite, Single.MaxValue, 2)
        initNumericTextbox(txtCostoIVA, Single.MaxValue, 2)

        cmbTipo.Tag = "A" 'Per evitare che combo si soprani al costruttore
        cmbTipo.SelectedIndex = 0
        cmbTipo.Tag = ""


        PanelPrimoSecondo.Visible = False
        PanelRs.Visible = False
        ExpPanelResistenzaTermica.Visible = False


        Me.Edificio = _Edificio

        foldertemp = Folder
        Me.progettoCorrente = _progettoCorrente
        Me.LavoroSuArchivio = _LavoroSuArchivio
        Me.Owner = _Owner
        ' The size is fixed here, overriding the designer size.
        Me.Size = New System.Drawing.Size(1035, 700)

        ' In archive mode the certifier view applies when the cache reports no CerOPro enablement;
        ' in project mode it follows the project's SoloCERTIFICAZIONE flag.
        If LavoroSuArchivio Then
            VisualizzaComeCERTIFICATORE = Not AbilitazioneCache.Cache.AbilitatoCerOPro(True)
        Else
            VisualizzaComeCERTIFICATORE = progettoCorrente.SoloCERTIFICAZIONE
        End If

        tipVerificheAuto.Visible = Not LavoroSuArchivio 'Controlli sono verificati sempre su archivio
        tipIntervento.Visible = Not LavoroSuArchivio    'Solo su archivio
        ' Runs after LavoroSuArchivio is set, so the combos can depend on the mode.
        CaricaCombo()
        chkIntervento.Visible = Not LavoroSuArchivio

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta

        StrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        oggettoDispersioni = _oggettoDispersioni

        If Not LavoroSuArchivio And StrutturaUtilizzataNelleDispersioni Then
            cmbDisperdeVerso.Enabled = False
        End If

        ' Archive mode uses the program database; project mode derives the database name from the
        ' temporary folder that is passed in.
        If (LavoroSuArchivio) Then
            nomeDb = Programma.Nome_db()
            btnTabCassoPonti.Visible = False
        Else
            nomeDb = Programma.Nome_dbRelazioneCorrente(foldertemp)
        End If

        If Programma.isLogicalInterno(False) Then
            BackgroundWorker1.RunWorkerAsync()   '' Creazione dello schema solare
        End If

        txtUg.Value = Nothing
        txtPsi_g.Value = Nothing
        txtUf.Value = Nothing
        txtg_gl_n.Text = ""
        txtDR.Text = ""


        ' Assigned after nomeDb is set, so anything reacting to the ID already sees the right
        ' database.
        IDStruttura = _IDFinestra

        ' This overrides the mode-based visibility set a few lines earlier; the final visibility
        ' depends only on SoloCERTIFICAZIONE.
        chkIntervento.Visible = Not progettoCorrente.SoloCERTIFICAZIONE

        VisualizzaRispetto_Abilitazione()


        chkTrasmittanzaSerramento.Enabled = True  '' Restituisce se stesso


        ' Example: a second-level major renovation or an energy requalification enables the
        ' checkbox; a first-level renovation, a window replacement, or any type not listed
        ' disables it.
        Select Case progettoCorrente.TipoIntervento_Legge90
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello,
                 clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi_1000_100,
                 clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                chkIntervento.Enabled = False
            Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                chkIntervento.Enabled = True
            Case clProgetto.E_INTERVENTI_LEGGE90.riqualificazione_energetica,
                 clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto,
                 clProgetto.E_INTERVENTI_LEGGE90.manutenzione_straordinaria_o_altro_intervento_su_parte_dell_involucro,
                 clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_totale
                chkIntervento.Enabled = True
            Case Else
                chkIntervento.Enabled = False
        End Select

        ' Not (T <> first AndAlso T <> second) equals T = first OrElse T = second, so the
        ' previous-U fields show for first- or second-level major renovations, or whenever
        ' SuperBonusProgettista is set.
        txtboxUprima.Visible = Not (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello) OrElse progettoCorrente.SuperBonusProgettista
        LabelUprima.Visible = Not (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello) OrElse progettoCorrente.SuperBonusProgettista
        LabelUprimaW.Visible = Not (progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello AndAlso progettoCorrente.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello) OrElse progettoCorrente.SuperBonusProgettista

        ' '' Listener Campi Form
        dataListener = New DataChangeListener()
        ' Registered and activated only after the initial values above are set; handlers such as
        ' the glass-type one exit while the listener is missing or suspended.
        dataListener.RegistraControllo(Me)
        dataListener.AttivaListener()
        ' The computo flags read the global ClGlobal.prog rather than progettoCorrente.
        If Not LavoroSuArchivio AndAlso Not progettoCorrente Is Nothing Then
            ' The computo panel needs both SuperBonusProgettista and CostiMiTE.
            panelComputoVisible = ClGlobal.prog.SuperBonusProgettista AndAlso ClGlobal.prog.CostiMiTE
            ExpandablePanelComputo.Visible = panelComputoVisible

            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                panelCAMVisible = False
            End If

            ' Bonus-only and SuperBonus projects hide the documents button, the CAM panel and the
            ' profiles tab.
            If progettoCorrente.SoloBonusFiscali OrElse progettoCorrente.SuperBonus Then
                btnDocumenti.Visible = False
                panelCAMVisible = False
                btnTabProfili.Visible = False
            End If
            If Not progettoCorrente.SoloCERTIFICAZIONE Then
                chkTrasmittanzaSerramento.Text = "Il serramento è nuovo o è stato sostituito"
                tipVerificheAuto.Location = New Point(chkTrasmittanzaSerramento.Right + 5, chkTrasmittanzaSerramento.Top)
                chkVerificaGgl.Visible = True
            End If
        End If


        ' Applied in both modes; in archive mode the two fields keep whatever values they already
        ' hold.
        ExpandablePanelComputo.Visible = panelComputoVisible
        ExpandablePanelComputoCAM.Visible = panelCAMVisible
        ' The computo tab button is hidden only when both of its panels are hidden.
        If panelComputoVisible = False AndAlso panelCAMVisible = False Then
            btnTabComputo.Visible = False
        End If

        If VisualizzaComeCERTIFICATORE Then
            btnTabVerifiche.Visible = False
        End If


        ' Content panels use light grey (240,240,240) or white, while tab strips use green
        ' (101,189,23).
        TableLayoutPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))

        ' The Uw composite boxes contain an inner TableLayoutPanel, which is greyed so that the
        ' box matches its surrounding panel.
        For i = 0 To txtUw.Controls.Count - 1
            If TypeOf (txtUw.Controls(i)) Is System.Windows.Forms.TableLayoutPanel Then
                txtUw.Controls.Item(i).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
            End If
        Next


        For i = 0 To txtUw_corretta.Controls.Count - 1
            If TypeOf (txtUw_corretta.Controls(i)) Is System.Windows.Forms.TableLayoutPanel Then
                txtUw_corretta.Controls.Item(i).BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
            End If
        Next

        pnlGeometria.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        pnlOpzioni.BackColor = System.Drawing.Color.White
        PanelDatiGeometria.BackColor = System.Drawing.Color.White
        pnlVetroScherm.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Panel3.BackColor = System.Drawing.Color.White
        pnlSchermature.BackColor = System.Drawing.Color.White
        pnlCassoPonti.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        pnlVerifiche.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        pnlProfiloUso.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        pnlComputo.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))

        PanelDatiVetroTelaio.BackColor = Color.White
        Panel6.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))

        panelTabGeometria.BackColor = Color.FromArgb(101, 189, 23)
        panelTabVetroScherm.BackColor = Color.FromArgb(101, 189, 23)
        panelTabCassoPonti.BackColor = Color.FromArgb(101, 189, 23)
        panelTabVerifiche.BackColor = Color.FromArgb(101, 189, 23)
        panelTabComputo.BackColor = Color.FromArgb(101, 189, 23)
        panelTabProfili.BackColor = Color.FromArgb(101, 189, 23)

        ' The first window tab starts selected: white button, Tag True, and its panel visible,
        ' while the second button is grey.
        btnSerramento1.BackColor = Color.White
        btnSerramento2.BackColor = Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        btnSerramento1.Tag = True
        pnlTabSerramento1.Visible = True

        pnlTabSerramento1.BackColor = Color.FromArgb(101, 189, 23)
        pnlTabSerramento2.BackColor = Color.FromArgb(101, 189, 23)

        ' The declared-values panel is editable only while its radio button is checked.
        PanelDichiarati.Enabled = RadioDichiarati.Checked
        PanelDichiarati.Visible = True


        pnlCalcoloDinamico.BackColor = System.Drawing.Color.White
        pnlLinkApertura.BackColor = Color.White
        pnlLinkCoefficenti.BackColor = Color.White

        pnlRiempimento.BackColor = System.Drawing.Color.White
        shadow = New DropShadow(Color.White, RensaTra.CostantiColori.GRIGIO_206, 5)

        ' Runs last so that every ComboBox in the control tree, nested panels included, gets the
        ' wheel handler.
        disattivaScrollSuComboBox(Me)




    End Sub

    ''' <summary>
    ''' Attaches disabilitaMouseWheel_MouseWheel to every ComboBox found under the control; calling
    ''' it twice attaches the handler twice to each combo.
    ''' </summary>
    Private Function disattivaScrollSuComboBox(controllo As Control) As Object
        Dim listaCombo As Object = GetAllCombo(controllo)
        For i As Integer = 0 To listaCombo.Count - 1
            AddHandler DirectCast(listaCombo(i), ComboBox).MouseWheel, AddressOf disabilitaMouseWheel_MouseWheel
        Next

    End Function

    ''' <summary>
    ''' Depth-first: a ComboBox is added before the combos found inside its children. For example,
    ''' form → panel → combo yields the combos of the panel after any combos that sit directly on
    ''' the form and come before the panel.
    ''' </summary>
    Public Function GetAllCombo(sender As Control) As List(Of ComboBox)
        Dim lst As New List(Of ComboBox)
        For i As Integer = 0 To sender.Controls.Count - 1
            If TypeOf sender.Controls(i) Is ComboBox Then
                lst.Add(DirectCast(sender.Controls(i), ComboBox))
            End If
            If Not IsNothing(sender.Controls(i).Controls) Then
                lst.AddRange(GetAllCombo(sender.Controls(i)))
            End If
        Next
        Return lst

    End Function


    '' FUNZIONI ESTERNE
    Private Sub settaColoriExp(exp As DevComponents.DotNetBar.ExpandablePanel)
        ' Gives a white two-colour title with a 12 pt font and leaves the panel collapsed.
        exp.TitleStyle.BackColor1.Color = Color.White
        exp.TitleStyle.BackColor2.Color = Color.White
        exp.TitleStyle.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        exp.Expanded = False
    End Sub


    ''' <summary>
    ''' The remove-closure button is shown only while closures exist; DR is recomputed, and the
    ''' schedule is regenerated only when closures are present.
    ''' </summary>
    Private Sub chkSenzaChiusureOscuranti_CheckedChanged(sender As Object, e As EventArgs) Handles chkSenzaChiusureOscuranti.CheckedChanged
        On Error Resume Next
        butRimuoviChiusura.Visible = Not chkSenzaChiusureOscuranti.Checked
        DaFormAIstanza_e_CalcolaDR()

        If Not chkSenzaChiusureOscuranti.Checked Then
            Schedule_Automatico()
        End If

    End Sub

    Private Sub DaFormAIstanza_e_CalcolaDR()
        On Error Resume Next
        ' While values are being kept, the instance already has them, so copying from the form
        ' would overwrite them.
        If istanzaFinestra Is Nothing OrElse mantieniValori Then Exit Sub 'vengono già assegnati da FromAIstanza


        istanzaFinestra.SenzaTapparelle = chkSenzaChiusureOscuranti.Checked
        ' The combo index is cast directly to E_TIPO_CHIUSURA, and permeability is stored as a
        ' plain index, so the order of the combo items must match the enum and index order.
        istanzaFinestra.TipoTapparella = CType(cmbTipoTapparella.SelectedIndex, TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_CHIUSURA)
        istanzaFinestra.Permeabilita = cmbPermeabilita.SelectedIndex

        istanzaFinestra.Calcola_DR()
        ' Formatted with the current culture's separators; for example, DR 0.2 shows as 0.20.
        txtDR.Text = Format(istanzaFinestra.DR, "#,##0.00")


        ' The transmittance check runs after DR, so it sees the updated value.
        CalcoloU_AggiornaVerificaTrasmittanza()

    End Sub


    ''' <summary>
    ''' DR is recomputed first, then the checkbox is synced. Its CheckedChanged fires only when the
    ''' value actually changes, and it recomputes DR again and may run the automatic schedule.
    ''' </summary>
    Private Sub cmbTipoTapparella_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbTipoTapparella.SelectedIndexChanged

        DaFormAIstanza_e_CalcolaDR()

        If cmbTipoTapparella.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna Then
            chkSenzaChiusureOscuranti.Checked = True
        Else
            chkSenzaChiusureOscuranti.Checked = False
        End If


        ' True for every closure type except Nessuna; the closure-related fields below follow it.
        Dim Enabled As Boolean = Not (cmbTipoTapparella.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna)

        cmbPermeabilita.Enabled = Enabled
        Label29.Enabled = Enabled
        Label31.Enabled = Enabled
        PctFshut.Enabled = Enabled
        txtFshut.Enabled = Enabled
        Label38.Enabled = Enabled
        Label20.Enabled = Enabled
        _Label7_3.Enabled = Enabled
        txtDR.Enabled = Enabled
        Label24.Enabled = Enabled
        _Label1_15.Enabled = Enabled


    End Sub

    Private Sub cmbPermeabilita_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbPermeabilita.SelectedIndexChanged
        DaFormAIstanza_e_CalcolaDR()


    End Sub

    ''' <summary>
    ''' The tooltip always shows the full glass text, even while the listener is suspended; the
    ''' calculations run only when the listener is active.
    ''' </summary>
    Private Sub cmbTipoVetro_Coeff_Trasm_Solare_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndexChanged
        On Error Resume Next

        Me.ToolTip1.SetToolTip(Me.cmbTipoVetro_Coeff_Trasm_Solare, Me.cmbTipoVetro_Coeff_Trasm_Solare.Text)

        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

        ' g_gl_n is computed for the window being edited (primoSecondo); after that, the shading
        ' text is decoded again and the fields are refreshed.
        DaFormAIstanza_e_Calcola_g_gl_n(primoSecondo)

        decodificaTestoSchermature(LAST_testoSchermatureMobili)
        aggiornaCampi()

    End Sub

    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged
        On Error Resume Next
        ' Reset first, so that an empty selection or an unmatched category leaves "0.00 €" and the
        ' default tooltip.
        txtMite.Text = "0.00 €"
        Me.ToolTip1.SetToolTip(Me.cmbMite, My.Resources.Resources.Seleziona_la_categoria_MiTE)

        If cmbMite.SelectedIndex < 0 Then Exit Sub

        ' Looked up among the project's MiTE categories; a match fills the amount and puts the
        ' category name in the tooltip.
        Dim cateMiTE As clCategoriaMiTE = ClGlobal.prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If cateMiTE IsNot Nothing Then
            txtMite.Text = cateMiTE.SpesaToString
            Me.ToolTip1.SetToolTip(Me.cmbMite, cateMiTE.Nome)
        End If


    End Sub
    ''' <summary>
    ''' One handler serves all four cost boxes; for example 100 + 20.5 + 0 + 22 shows as 142.50 (N2,
    ''' with the current culture's separators).
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoMite.ValueChanged, txtCostoSchermatura.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoIVA.ValueChanged
        On Error Resume Next
        txtCostoTotale.Text = CType(txtCostoMite.Value + txtCostoSchermatura.Value + txtCostoNonMite.Value + txtCostoIVA.Value, Single).ToString("N2")
    End Sub


#Region "RoTelaio"
    ''' <summary>
    ''' Places the reflectance list under the help button and toggles it.
    ''' </summary>
    Private Sub cmdAiuto_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdAiuto.Click
        On Error Resume Next
        ListViewRo.Location = New Point(cmdAiuto.Left, cmdAiuto.Bottom)
        ListViewRo.Visible = Not ListViewRo.Visible
        ListViewRo.Focus()
    End Sub

    Private Sub ListViewRo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles ListViewRo.Click
        ' The second column of the focused row is converted through Double and written to
        ' txtRoTelaio; moving focus to the box then hides the list through its LostFocus handler.
        Dim SelectedValue As Double = ListViewRo.FocusedItem.SubItems(1).Text
        txtRoTelaio.Text = SelectedValue
        txtRoTelaio.Focus()
    End Sub

    Private Sub ListViewRo_LostFocus(sender As Object, e As EventArgs) Handles ListViewRo.LostFocus
        ListViewRo.Visible = False
    End Sub
#End Region

    Private Sub butRimuoviSchermatura_Click(sender As Object, e As EventArgs) Handles butRimuoviSchermatura.Click
        ' Setting the index raises the shading combo's SelectedIndexChanged, so the usual handling
        ' of that combo runs.
        cmbTipoSchermaturaSolare.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_SCHERMATURA_SOLARE_TIPO.senzaSchermatura
    End Sub

    Private Sub butRimuoviChiusura_Click(sender As Object, e As EventArgs) Handles butRimuoviChiusura.Click
        ' Raises cmbTipoTapparella_SelectedIndexChanged, which recomputes DR, ticks
        ' chkSenzaChiusureOscuranti and disables the closure fields.
        cmbTipoTapparella.SelectedIndex = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_CHIUSURA.Nessuna
    End Sub

    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        ' Preset transmission factors are written with three decimals; for example 0.85 becomes
        ' 0.850.
        txtTauTrasm.Text = 0.85.ToString("N3")
    End Sub

    Private Sub ButtonItem4_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click
        txtTauTrasm.Text = 0.75.ToString("N3")
    End Sub

    Private Sub ButtonItem5_Click(sender As Object, e As EventArgs) Handles ButtonItem5.Click
        txtTauTrasm.Text = 0.85
    End Sub


    Private Sub ButtonItem6_Click(sender As Object, e As EventArgs) Handles ButtonItem6.Click
        txtTauTrasm.Text = 0.45.ToString("N3")
    End Sub

    Private Sub ButtonItem7_Click(sender As Object, e As EventArgs) Handles ButtonItem7.Click
        txtTauTrasm.Text = 0.475.ToString("N3")
    End Sub

    Private Sub ButtonItem8_Click(sender As Object, e As EventArgs) Handles ButtonItem8.Click
        txtTauTrasm.Text = 0.625.ToString("N3")
    End Sub

    Private Sub ButtonItem9_Click(sender As Object, e As EventArgs) Handles ButtonItem9.Click
        txtTauTrasm.Text = 0.7.ToString("N3")
    End Sub

    Private Sub ButtonItem10_Click(sender As Object, e As EventArgs) Handles ButtonItem10.Click
        txtTauTrasm.Text = 0.6.ToString("N3")
    End Sub

    Private Sub ButtonItem11_Click(sender As Object, e As EventArgs) Handles ButtonItem11.Click
        txtTauTrasm.Text = 0.85.ToString("N3")
    End Sub

    Private Sub ButtonItem12_Click(sender As Object, e As EventArgs) Handles ButtonItem12.Click
        txtTauTrasm.Text = 0.45.ToString("N3")
    End Sub

    Private Sub chkIndicatiDallUtente_VetroTelaio_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndicatiDallUtente_VetroTelaio.CheckedChanged
        On Error Resume Next
        If istanzaFinestra Is Nothing Then Exit Sub
        If chkIndicatiDallUtente_VetroTelaio.Checked = True Then
            ' Checked means the user supplies the values, so the lock icons show as open;
            ' unchecked means computed values, so they show as locked.
            ButLucchetto2A.Image = My.Resources.unlock_16
            ButLucchetto2B.Image = My.Resources.unlock_16
            ButLucchetto2C.Image = My.Resources.unlock_16
        Else
            ButLucchetto2A.Image = My.Resources.lock_16
            ButLucchetto2B.Image = My.Resources.lock_16
            ButLucchetto2C.Image = My.Resources.lock_16
        End If

        ' The instance flag is written only when values are not being kept, as in
        ' DaFormAIstanza_e_CalcolaDR.
        If Not mantieniValori Then
            istanzaFinestra.IndicatiDallUtenteVetroTelaio = chkIndicatiDallUtente_VetroTelaio.Checked
        End If

        AbilitaDisabilitaVetroTelaio()

        ' Back to computed mode: Ug, Psi_g and Uf are recomputed from the form for the window
        ' being edited. For a double window the other one (Not primoSecondo) is recomputed
        ' directly on the instance, because its fields are not on screen.
        If chkIndicatiDallUtente_VetroTelaio.Checked = False Then
            DaFormAIstanza_e_Calcola_Ug(primoSecondo)
            DaFormAIstanza_e_Calcola_Psi_g(primoSecondo)
            DaFormAIstanza_e_Calcola_Uf(primoSecondo)

            If istanzaFinestra.Doppio Then
                istanzaFinestra.Calcola_Ug(Not primoSecondo)
                istanzaFinestra.Calcola_Psi_g(Not primoSecondo)
                istanzaFinestra.Calcola_Uf(Not primoSecondo)

            End If
        End If

        ' Runs in both branches, so the glass summary always reflects the current values.
        aggiornaPVetro()

    End Sub
End Class
