' Provides the editing panel for a biomass generator. The constructor registers the expandable
' panels with a change listener, loads tooltips and sets up the numeric text boxes. New_Load binds
' a generator instance taken from the global building and project, fills the combo boxes according
' to the owning heating plant's system type, and enables the design temperature fields depending
' on whether that system is direct. The listener stays suspended during this loading so that
' setting values in code does not count as a user edit. Modificato combines the listener's state
' with a local flag and the flags of two embedded sub-controls.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Ribbon
Imports RensaTra.Controlli
Imports RensaTra.DataBase
Imports RensaTra.HelperComboBox
Imports RensaTra.HelperUserControl
Imports RensaTra.Messaggi
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports Control = System.Windows.Forms.Control

Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that other parts of the partial class can attach handlers to this
    ''' panel with Handles clauses.
    ''' </summary>
    Private WithEvents FrameTMandata_Ritorno As System.Windows.Forms.Panel

    Public ReadOnly Property Modificato As Boolean
        Get
            ' With no listener, which happens when the constructor skips runtime setup, the
            ' control reports itself unchanged.
            If dataListener Is Nothing Then Return False
            ' The first term is true when the listener saw a change, when pModificato is set, or
            ' when the additional-documents sub-control is modified; the intervention
            ' sub-control's flag is ORed on top. For example, no listener change, pModificato
            ' False, documents unchanged and intervention modified gives True.
            Return Not (Not dataListener.IsDataChanged AndAlso Not pModificato AndAlso Not CtrGEN_DatiAggiuntiviDocumenti1.Modificato) OrElse CtrGEN_DatiIntervento1.Modificato
        End Get
    End Property

    Public Sub New()
        ' These defaults are assigned before InitializeComponent, so they are already in place
        ' when the designer code runs.
        FolderTemp = ""
        diretto = False
        FrameTMandata_Ritorno_Visible = False
        FrameTACS_B2_B3_Visible = False

        InitializeComponent()

        ' Runtime setup runs only outside design mode; otherwise dataListener stays Nothing, and
        ' Modificato handles that case.
        If Not Me.DesignMode Then
            dataListener = New DataChangeListener()
            dataListener.RegistraControllo(ExpandablePanelArchivio)
            dataListener.RegistraControllo(ExpandablePanelCaratteristiche)
            dataListener.RegistraControllo(ExpandablePanelDettagli)
            dataListener.RegistraControllo(ExpandablePanelDettagliSemplificato)
            dataListener.RegistraControllo(ExpandablePanelInstallazione)
            dataListener.RegistraControllo(ExpandablePanelPerdite)
            dataListener.RegistraControllo(ExpandablePanelPolivalente)
            ' Suspended here so that the images, titles and numeric formats assigned below are not
            ' recorded as user changes; it is reactivated at the end of this block.
            dataListener.SospendiListener()

            btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Image = My.Resources.Resources.accumulo_16
            btnCircuitoGeneratoreUTA.Image = My.Resources.Resources.uta_16

            ' The title uses DotNetBar text markup with two lines, and the header height of 40
            ' leaves room for the second line.
            ExpandablePanelArchivio.TitleText = "<font size=""11"">Temperature di progetto</font><br/><font color=""Gray"">Clicca per importare un generatore dall'archivio</font>"
            ExpandablePanelArchivio.TitleHeight = 40

            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelArchivio, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelCaratteristiche, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelDettagli, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelDettagliSemplificato, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelInstallazione, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelPerdite, True, False, True)
            TERMOLOG.Strumenti.RibbonControl.initExpandable(ExpandablePanelPolivalente, True, False, True)

            ' Each tooltip is read from the program's tooltip file by its key, and its help images
            ' come from the program's help-image folder.
            tipArchivioGeneratori.SetMsgTip(Programma.File_Tooltip(), "000082_Generatori_Importaarchivio", Programma.Folder_ImmaginiHelp())
            tipCombustibile.SetMsgTip(Programma.File_Tooltip(), "000081_Generatori_Combustibili", Programma.Folder_ImmaginiHelp())
            TipPolivalente.SetMsgTip(Programma.File_Tooltip(), "000209_Generatori_bivalenti", Programma.Folder_ImmaginiHelp())

            ' The numeric arguments differ by group. The temperature boxes use 100 and 1, the
            ' simplified power boxes 100000 and 2, and the auxiliary-energy boxes 1000000 and
            ' Formattazione.DecimaliW.
            HelperTextBox.InitNumericTextbox(txtTMandataProgetto.TextBox, 100, 1, 0)
            HelperTextBox.InitNumericTextbox(txtTRitornoProgetto.TextBox, 100, 1, 0)
            HelperTextBox.InitNumericTextbox(txtTeta_w_gn_w.TextBox, 100, 1, 0)
            HelperTextBox.InitNumericTextbox(txtCENED2_AnnoCostruzione, 3000, 0, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pn_Semp.TextBox, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pn_SempMIN.TextBox, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pint_Semp, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pn_SempW.TextBox, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pn_SempMINW.TextBox, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtFi_gn_Pint_SempW, 100000, 2, 0)
            HelperTextBox.InitNumericTextbox(txtWaux_Pn_Semp, 1000000, Formattazione.DecimaliW, 0)
            HelperTextBox.InitNumericTextbox(txtWaux_Pint_Semp, 1000000, Formattazione.DecimaliW, 0)
            HelperTextBox.InitNumericTextbox(txtWaux_P0_Semp, 1000000, Formattazione.DecimaliW, 0)
            HelperTextBox.InitNumericTextbox(txtValoreBase, 1.5, 3, 0)

            ' lockPn_Semp receives these power and auxiliary boxes as one group; New_Load later
            ' sets the group's Locked state from the generator instance.
            lockPn_Semp.AggiungiControlli(New List(Of Control)(New Control() {txtFi_gn_Pn_SempMIN.TextBox, txtFi_gn_Pint_Semp, txtFi_gn_Pn_SempW.TextBox, txtFi_gn_Pn_SempMINW.TextBox, txtFi_gn_Pint_SempW, txtWaux_Pn_Semp, txtWaux_Pint_Semp, txtWaux_P0_Semp}))

            dataListener.AttivaListener()
        End If
    End Sub

    ''' <summary>
    ''' Compares txtB3_Eta100.Text with 1.06 through VB's implicit string-to-number conversion. For
    ''' example, 1.08 gives 5.00, and 1.06 or less gives 20.00. On Error Resume Next suppresses
    ''' conversion errors, and Format uses the current culture's decimal separator.
    ''' </summary>
    Private Sub CalcolaDeltatwflMin()
        On Error Resume Next
        ' The control is marked modified before the comparison, so every call flags a change even
        ' when the resulting value is the same as before.
        FlipModificato(True)

        If txtB3_Eta100.Text > 1.06 Then
            txtB3_deltatwflmin.Text = Format(5, "0.00")
        Else
            txtB3_deltatwflmin.Text = Format(20, "0.00")
        End If
    End Sub
    ''' <summary>
    ''' Same pattern with a threshold of 1.02. For example, 1.05 gives 20.00 and 1.00 gives 60.00.
    ''' </summary>
    Private Sub CalcolaDeltatwfl()
        On Error Resume Next
        FlipModificato(True)

        If txtB3_Eta100.Text > 1.02 Then
            txtB3_deltatwfl.Text = Format(20, "0.00")
        Else
            txtB3_deltatwfl.Text = Format(60, "0.00")
        End If
    End Sub
    ''' <summary>
    ''' Each list is cleared before it is filled, so running this on every New_Load does not
    ''' duplicate entries.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        ' Ubicazione del generatore
        cmbUbicazioneGeneratore.Items.Clear()
        cmbUbicazioneGeneratore.Items.Add("All' aperto")
        cmbUbicazioneGeneratore.Items.Add("In centrale termica")
        cmbUbicazioneGeneratore.Items.Add("Entro lo spazio riscaldato")

        ' Tipo di bruciatore
        cmbB3_B18.Items.Clear()
        cmbB3_B18.Items.Add("Generatore con bruciatore atmosferico")
        cmbB3_B18.Items.Add("Generatore con bruciatore ad aria soffiata")

        ' Ins_Ventilatore_VSVgn
        cmbB3_Wbr_min.Items.Clear()
        cmbB3_Wbr_min.Items.Add("Ventilatore aria comburente e ausiliari bruciatore (gas)")
        cmbB3_Wbr_min.Items.Add("Ventilatore aria comburente e ausiliari bruciatore (gasolio)")
        cmbB3_Wbr_min.Items.Add("Ventilatore aria comburente e ausiliari bruciatore (olio combustibile) senza riscaldatore")
        cmbB3_Wbr_min.Items.Add("Ventilatore aria comburente e ausiliari bruciatore (olio combustibile) con riscaldatore")
        cmbB3_Wbr_min.Items.Add("Nessun ventilatore")

        ' Modalità di modulazione
        cmbB3_O2_Pm.Items.Clear()
        cmbB3_O2_Pm.Items.Add("Modulazione di aria e di gas")
        cmbB3_O2_Pm.Items.Add("Modulazione solo di gas")

        cmbF2.Items.Clear()
        cmbF2.Items.Add("Generatore installato all'esterno dell'ambiente riscaldato")
        cmbF2.Items.Add("Generatore installato all'interno dell'ambiente riscaldato")

        ' Altezza del camino
        cmbF3_F6.Items.Clear()
        cmbF3_F6.Items.Add("superiore a 10 metri")
        cmbF3_F6.Items.Add("inferiore a 10 metri")

        ' Temperatura media della caldaia
        cmbF4.Items.Clear()
        cmbF4.Items.Add("Temperatura media della caldaia > 65 °")
        cmbF4.Items.Add("Temperatura media della caldaia < 65 °")

        ' Stati di funzionamento
        cmbF5.Items.Clear()
        cmbF5.Items.Add("Generatore monostadio")
        cmbF5.Items.Add("Generatore multistadio o modulante")

        ' Temperatura ritorno
        cmbF7.Items.Clear()
        cmbF7.Items.Add("Minore o uguale a 40°")
        cmbF7.Items.Add("Compresa tra 40° e 50°")
        cmbF7.Items.Add("Compresa tra 50° e 60°")
        cmbF7.Items.Add("Maggiore di 60°")

        ' Tipologia generatore
        cmbB3_B12.Items.Clear()
        cmbB3_B12.Items.Add("Generatore atmosferico tipo B")
        cmbB3_B12.Items.Add("Generatore di tipo C11 (tiraggio forzato)")
        cmbB3_B12.Items.Add("Caldaia a gas con bruciatore ad aria soffiata")
        cmbB3_B12.Items.Add("Caldaia a gasolio/biodiesel con bruciatore ad aria soffiata")

        ' Fattore materiale di costruzione
        cmbB3_B13.Items.Clear()
        cmbB3_B13.Items.Add("Generatore a parete, generatori in alluminio")
        cmbB3_B13.Items.Add("Generatore di acciaio")
        cmbB3_B13.Items.Add("Generatore in ghisa")

        ' Fattore isolamento
        cmbB3_B14.Items.Clear()
        cmbB3_B14.Items.Add("Generatore alto rendimento, ben isolato")
        cmbB3_B14.Items.Add("Generatore ben isolato e mantenuto")
        cmbB3_B14.Items.Add("Generatore vecchio, isolamento medio")
        cmbB3_B14.Items.Add("Generatore vecchio, isolamento scadente")
        cmbB3_B14.Items.Add("Generatore non isolato")

        ' Collocazione dell'apparecchio
        cmbB3_B15.Items.Clear()
        cmbB3_B15.Items.Add("Generatore installato entro lo spazio riscaldato")
        cmbB3_B15.Items.Add("Generatore di tipo B installato entro lo spazio riscaldato")
        cmbB3_B15.Items.Add("Generatore in centrale termica")
        cmbB3_B15.Items.Add("Generatore all'esterno")

        ' Modalita’ di funzionamento del generatore e delle pompe del circuito idronico associato
        'Il rilancio della pompa senza interruzione del funzionamento è utile ad evitare che acqua ad alta temperatura stagni nelle tubazioni esterne, ma non è visibile, percui non viene reso trasparente come opzione
        cmbB3_B16.Items.Clear()
        cmbB3_B16.Items.Add("Circolazione permanente di acqua in caldaia")
        cmbB3_B16.Items.Add("Interruzione della circolazione in caldaia a temperatura ambiente raggiunta - Mgn < 1")
        cmbB3_B16.Items.Add("Interruzione della circolazione in caldaia a temperatura ambiente raggiunta - Mgn da 1 a 3")
        cmbB3_B16.Items.Add("Interruzione della circolazione in caldaia a temperatura ambiente raggiunta - Mgn > 3")

        ' Tipologia della caldaia
        cmbB3_B17.Items.Clear()
        cmbB3_B17.Items.Add("Generatori con bruciatori ad aria soffiata a combustibile liquido e gassoso con chiusura dell'aria comburente all'arresto")
        cmbB3_B17.Items.Add("Generatori con scarico a parete")
        cmbB3_B17.Items.Add("Generatori con bruciatori ad aria soffiata a combustibile liquido e gassoso senza chiusura dell'aria comburente all'arresto (H camino <10m)")
        cmbB3_B17.Items.Add("Generatori con bruciatori ad aria soffiata a combustibile liquido e gassoso senza chiusura dell'aria comburente all'arresto (H camino >10m)")
        cmbB3_B17.Items.Add("Generatori con bruciatori atmosferici a gas (H camino < 10m)")
        cmbB3_B17.Items.Add("Generatori con bruciatori atmosferici a gas (H camino > 10m)")

        cmbTipologiaPolivalente.Items.Clear()
        ' The options for the polyvalent type depend on the owning plant's system. The code finds
        ' the plant through the generator's GUID_appartenenza, then the system through GUID_SI_H.
        ' If either lookup returns Nothing, the list stays empty and tipoCentrale keeps its
        ' previous value.
        Dim cl As cl_CentraleTermica = Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza)
        If Not cl Is Nothing Then
            If Not Edificio.SistemiImpiantistici_H.Find(cl.GUID_SI_H) Is Nothing Then
                tipoCentrale = CType(Edificio.SistemiImpiantistici_H.Find(cl.GUID_SI_H), cl_SistemaImpiantistico).Tipologia
                Select Case CType(Edificio.SistemiImpiantistici_H.Find(cl.GUID_SI_H), cl_SistemaImpiantistico).Tipologia
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Caldaia
                        ' For boiler systems, Serve_H chooses between air-control options and
                        ' installation-type options. The drop-down is widened to 550 to fit the
                        ' long texts, and the storage combo is shown.
                        If istanzaGeneratore.Serve_H Then
                            lblTipologiaPolivalente.Text = "Controllo dell'aria"

                            cmbTipologiaPolivalente.Items.Add("Generatore a caricamento manuale con controllo manuale dell’aria comburente")
                            cmbTipologiaPolivalente.Items.Add("Generatore a caricamento manuale con controllo automatico dell’aria comburente")
                            cmbTipologiaPolivalente.Items.Add("Generatore a caricamento automatico con controllo automatico dell’aria comburente")
                        Else
                            lblTipologiaPolivalente.Text = "Tipologia generatore"

                            cmbTipologiaPolivalente.Items.Add("Generatore installato in ambiente")
                            cmbTipologiaPolivalente.Items.Add("Generatore installato in centrale a caricamento manuale")
                            cmbTipologiaPolivalente.Items.Add("Generatore installato in centrale a caricamento automatico")
                            cmbTipologiaPolivalente.Items.Add("Generatore a biomassa a caricamento automatico con ventilatore a condensazione")
                        End If
                        cmbTipologiaPolivalente.DropDownWidth = 550
                        cmbAccumuloPolivalente.Visible = True
                    ' For direct systems, only the two air-control choices are offered, the
                    ' drop-down width matches the combo, and the storage combo is hidden. For any
                    ' other system type, the label, the list and the visibility are left as they
                    ' are.
                    Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto, cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                        lblTipologiaPolivalente.Text = "Controllo dell'aria"

                        cmbTipologiaPolivalente.Items.Add("Controllo manuale dell’aria comburente")
                        cmbTipologiaPolivalente.Items.Add("Controllo automatico dell’aria comburente")
                        cmbTipologiaPolivalente.DropDownWidth = cmbTipologiaPolivalente.Width
                        cmbAccumuloPolivalente.Visible = False
                End Select
            End If
        End If
        cl = Nothing

        ' The storage options do not depend on the plant type; they are filled from resource
        ' strings.
        cmbAccumuloPolivalente.Items.Clear()
        cmbAccumuloPolivalente.Items.Add(My.Resources.ConAccumulo)
        cmbAccumuloPolivalente.Items.Add(My.Resources.SenzaAccumulo)
    End Sub
    Public Sub New_Load(_istanzaGeneratore As clGeneratore_Biomassa)
        On Error Resume Next

        ' The listener is suspended for the whole load and reactivated near the end, so filling
        ' the fields from the instance does not register as edits.
        dataListener.SospendiListener()

        ' The global context is copied into fields first, because CaricaCombo relies on Edificio
        ' and istanzaGeneratore to find the owning plant.
        Edificio = ClGlobal.edificio
        FolderTemp = ClGlobal.folderTemp
        progettoCorrente = ClGlobal.prog
        istanzaGeneratore = _istanzaGeneratore

        lockPn_Semp.Locked = istanzaGeneratore.Locked

        CaricaCombo()

        lblTITOLO.Text = istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)
        SettaForm()

        ' Reset before the lookup, so diretto stays False if the plant or its system cannot be
        ' found.
        diretto = False

        Dim cl As cl_CentraleTermica = Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza)
        If Not cl Is Nothing Then
            If Not Edificio.SistemiImpiantistici_H.Find(cl.GUID_SI_H) Is Nothing Then
                diretto = CType(Edificio.SistemiImpiantistici_H.Find(cl.GUID_SI_H), cl_SistemaImpiantistico).IsDiretto
            End If
        End If

        ' Highlighted requires a non-direct system and either a Lombardia project or a non-zero
        ' calculation method. For example, a non-direct system in Lombardia gives True, while a
        ' direct system gives False whatever the method.
        Dim Highlighted As Boolean = Not diretto AndAlso (ClGlobal.prog.IsLombardia OrElse istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> 0)

        ' The supply and return temperatures are disabled only for a direct system with
        ' MetodoCalcolo_GeneratoreDiRelazione equal to 0. A direct system with method 2 keeps them
        ' enabled.
        txtTMandataProgetto.Enabled = Not diretto OrElse istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> 0
        txtTMandataProgetto.Highlighted = Highlighted
        txtTRitornoProgetto.Enabled = Not diretto OrElse istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> 0
        txtTRitornoProgetto.Highlighted = Highlighted
        ' Unlike the two fields above, this temperature is enabled in every case; only its
        ' highlighting changes.
        txtTeta_w_gn_w.Enabled = True
        txtTeta_w_gn_w.Highlighted = Highlighted

        ' The archive panel starts expanded exactly when the temperature fields are highlighted.
        ExpandablePanelArchivio.Expanded = Highlighted
        btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Text = "Circuito generatore accumulo"
        ' The UTA circuit button and its label are shown according to the owning plant's boolUTA.
        btnCircuitoGeneratoreUTA.Visible = cl.boolUTA
        Label48.Visible = cl.boolUTA
        cl = Nothing

        ExpandablePanelArchivio.Focus()

        ' Resets scrolling to the top before the final focus and scroll calls.
        Me.AutoScrollPosition = New Point(0, 0)

        dataListener.AttivaListener()

        ' Cleared after the listener is reactivated, so the freshly loaded control reports
        ' unmodified until the user edits something or a sub-control flags a change.
        FlipModificato(False)
        txtNomeGen.Focus()
        SistemaPannelli()
        ' Brings the title into view after the panels have been arranged, so the view opens on the
        ' header.
        Me.ScrollControlIntoView(lblTITOLO)
    End Sub
End Class
