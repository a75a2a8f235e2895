''' <summary>
''' Collects, page by page in a wizard, the input for an automatically compiled print and returns it
''' as per-unit string dictionaries. Initialize parses a "|" separated template into chapter
''' collections and clones them for each property unit unless the building is treated as a whole. It
''' seeds their values from an XML left in the temp folder or from project data built by
''' Precompilare, then creates wizard pages and a navigation tree. Only the first key that has
''' chapters gets real pages. Choosing another unit saves the controls back into memory (Salvatutto)
''' and retags the same pages with that unit's index (Mostra), so the "_n" tag suffix is what ties
''' controls, collections, tree nodes and pages together. Finish saves everything and raises Stampa,
''' and Dictionary flattens a unit's collections and writes them to the XML that CaricaDaXML reads
''' back on the next run.
''' </summary>
Public Class CtrStampaAutomatica
    ''' <summary>
    ''' Keyed by "Edificio" when everything is handled as one block, otherwise by unit name, or by
    ''' the name plus " - Nessun intervento realizzato" with an empty list. Each value holds that
    ''' key's chapter collections, whose tags end in "_n", where n is the unit's index in the
    ''' building's full unit list.
    ''' </summary>
    Private plistmadre As Dictionary(Of String, List(Of CollStampaAutomatica))
    Private pmodificato As Boolean
    Private ed As Archivi.Edificio.Edificio
    Private p_prog As Archivi.clProgetto

    ''' <summary>
    ''' Print type fixed by Initialize; it decides which XML file is used, which pages exist
    ''' (chapters page, option checkboxes) and whether units get separate entries.
    ''' </summary>
    Public cosastampo As Archivi.ClGlobal.E_COSA_STAMPO
    ''' <summary>
    ''' When not Nothing, only units whose GUID is listed get entries, tree positions and saved
    ''' dictionaries. Initialize reads it while building, so it has to be assigned before that call
    ''' to take effect.
    ''' </summary>
    Public GUIDsolo1UI As List(Of String) = Nothing
    ''' <summary>
    ''' Values from Precompilare, or an empty dictionary when saved XML exists. Every key without
    ''' its own XML is given this same instance, and filling controls removes the keys it uses, so a
    ''' value consumed for one key is no longer there for the next key sharing it.
    ''' </summary>
    Private dictprecomp As Dictionary(Of String, String)

    Private ctrAllegatiRelazione As ctrAllegatiRelazione
    Private ctrCapitoliRelazione As ctrCapitoliRelazione


    ''' <summary>
    ''' Initial values per key (unit name or "Edificio"), created lazily by InitWizardPage or
    ''' InitWizardPage2; each applied value is removed, so it is applied once.
    ''' </summary>
    Private dictUnitàPrecomp As Dictionary(Of String, Dictionary(Of String, String))

    ''' <summary>
    ''' Raised by the Finish handler only after the UI, chapters and attachments have all been
    ''' saved, so a handler can read complete data through Dictionary.
    ''' </summary>
    Public Event Stampa()

    Public ReadOnly Property CapitoliSelezionati() As List(Of Boolean)
        Get
            ' Nothing both before Initialize and for print types without a chapters page; only
            ' AllegatoI_Modello_6, RelazioneENAlt and Adempimenti create that control.
            If ctrCapitoliRelazione Is Nothing Then Return Nothing
            Return ctrCapitoliRelazione.GetCapitoliSelezionati
        End Get
    End Property


    Public ReadOnly Property Progress() As ProgressBar
        Get
            ' Attachment-page members below return the default value until Initialize has created
            ' that control.
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.ProgressBar1
        End Get
    End Property

    Public ReadOnly Property ProgressLabel() As Label
        Get
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.lblstatus
        End Get
    End Property

    Public ReadOnly Property NrAllegati() As Integer
        Get
            ' Returning Nothing from an Integer property yields 0, so the count is zero before the
            ' attachment control exists.
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.QuantiAllegati
        End Get
    End Property

    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Nothing converts to False here, so the form reads as unmodified before Initialize.
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.modificato
        End Get
    End Property

    Public ReadOnly Property BottoneStyle() As Button
        Get
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.ButtonStyle
        End Get
    End Property

    ''' <summary>
    ''' Proprietà utilizzata per recuperare gli allegati messi nella listbox1
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Allegati() As ListBox.ObjectCollection
        Get
            ' Returns the live Items collection, so whatever a caller adds or removes changes the
            ' list box directly.
            If ctrAllegatiRelazione Is Nothing Then Return Nothing
            Return ctrAllegatiRelazione.ListBox1.Items
        End Get
        Set(ByVal value As System.Windows.Forms.ListBox.ObjectCollection)
            ' Errors are ignored and nothing happens while the attachment control is missing;
            ' otherwise the list is emptied and refilled with the given items.
            On Error Resume Next
            If Not ctrAllegatiRelazione Is Nothing Then
                With ctrAllegatiRelazione.ListBox1
                    .Items.Clear()
                    .Items.AddRange(value)
                End With
            End If
        End Set
    End Property


    ''' <summary>
    ''' Proprietà utilizzata per verificare se qualunque cosa da stampare. Questa verifica controlla i capitoli e gli allegati.
    ''' Nel caso di stampa allegati si ritorna sempre true
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property QualcosaDaStampare() As Boolean
        Get
            ' Print types without a chapters control always report something to print; otherwise
            ' at least one selected chapter or one attachment is required.
            If ctrCapitoliRelazione Is Nothing Then Return True
            If (ctrCapitoliRelazione.GetCapitoliSelezionati.Count > 0) Then Return True
            Return (Me.NrAllegati > 0)
        End Get
    End Property


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        On Error Resume Next
        ' Styling errors are skipped so the designer-built control still opens.
        Archivi.helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)
        Me.AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        Me.AdvTree1.Font = New System.Drawing.Font("Segoe UI", 10, System.Drawing.FontStyle.Regular)
        Strumenti.RibbonControl.initExpandable2(Me.ExpandablePanel1, True, False, True)
        Me.ExpandablePanel1.Width = 350

        Me.Wizard1.BackButtonWidth = 100
        Me.Wizard1.FinishButtonWidth = 100
        Me.Wizard1.NextButtonWidth = 100
        Me.Wizard1.HelpButtonWidth = 100
        Me.Wizard1.CancelButtonWidth = 100


        Me.ButtonX4.Image = Archivi.My.Resources.Resources.comprimi_16
        Me.ButtonX2.Image = Archivi.My.Resources.Resources.espandi_selezione_16
        Me.ButtonX3.Image = Archivi.My.Resources.Resources.espandi_16
        Me.btnSu.Image = Archivi.My.Resources.Resources.prima_16
        Me.btnGiu.Image = Archivi.My.Resources.Resources.dopo_16
        Me.ButtonX5.Image = Archivi.My.Resources.Resources.copia_16

        ' Reads the global building because ed is only assigned in Initialize; the collapse panel
        ' appears for more than one unit with non-centralized heating, e.g. 3 units and
        ' independent heating.
        Me.PanelCollassa.Visible = (Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1) AndAlso (Not Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento)

    End Sub

    ''' <summary>
    ''' Must run once after construction and before the control is shown. Steps in order: parse the
    ''' template (which also fills the three template path lists through ByRef), decide whether to
    ''' precompile, build plistmadre per unit, create pages or fill memory for each key, build the
    ''' tree, then add the chapters and attachments pages. The optional progress bar only advances
    ''' and does not affect the result.
    ''' </summary>
    Public Sub Initialize(ByVal pnometemplatetxt As String, _edificio As Archivi.Edificio.Edificio, _prog As Archivi.clProgetto, ByRef listxUI_Template As List(Of String), ByRef list1volta_Templatefine As List(Of String), ByRef list1volta_Templateinizio As List(Of String), _cosastampo As Archivi.ClGlobal.E_COSA_STAMPO, Optional progrTermolog As ToolStripProgressBar = Nothing)

        ' A failing statement just moves on, so a missing template or malformed line leaves
        ' partial structures instead of raising.
        On Error Resume Next

        ed = _edificio
        p_prog = _prog
        cosastampo = _cosastampo

        Wizard1.HeaderImage = Archivi.My.Resources.Resources.dati_24
        Wizard1.HeaderHeight = 60
        Wizard1.NextButtonText = "&Avanti"
        Wizard1.BackButtonText = "&Indietro"
        ' Cancel is used as "save and close" (Wizard1_CancelButtonClick writes XML for every unit)
        ' and Finish as "compile".
        Wizard1.CancelButtonText = "&Salva e chiudi"
        Wizard1.FinishButtonText = "&Compila"


        'in questo modo si può avere un singolo impianto termico all'interno di più unità immobiliari
        ' il calcolo fabbisogno è fatto a livello di edificio
        ' quindi tutto comune

        Dim list As List(Of CollStampaAutomatica)

        list = New List(Of CollStampaAutomatica)()
        'qui esegue la lettura del file txt per popolare l'elemento CollStampaAutomatica. 
        'all'interno verranno anche valorizzate le collezioni dei file per la stampa
        plistmadre = New Dictionary(Of String, List(Of CollStampaAutomatica))
        ' list is passed ByRef and replaced inside CaricaTxt, so after the call it holds one
        ' collection per template line after the header.
        CaricaTxt(pnometemplatetxt, list, listxUI_Template, list1volta_Templatefine, list1volta_Templateinizio)

        Dim w As DevComponents.DotNetBar.WizardPage
        Dim datigenerali As Elementi.DatiGeneraliPerStampa
        Dim CaricaerespCert As Boolean

        ' For this model no unit pages are built: plistmadre stays empty and only the chapters and
        ' attachments pages exist.
        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.AllegatoI_Modello_6 Then
            PanelCheckBox.Visible = False
        Else
            datigenerali = Nothing
            If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then
                Dim expath As String = String.Empty

                Select Case cosastampo
                    Case Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE
                        ' Dir returns an empty string when nothing matches. For RELAZIONE the
                        ' wildcard matches any unit's saved file, so a single saved unit is enough
                        ' to skip precompilation for all of them.
                        expath = Dir(Archivi.ClGlobal.folderTemp & "\" & "StampaAutomatica_*.xml")
                    Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL
                        expath = Dir(Archivi.ClGlobal.folderTemp & "\" & "StampaModello2_15459.xml")
                    Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt
                        expath = Dir(Archivi.ClGlobal.folderTemp & "\" & "StampaDiagnosi.xml")
                    Case Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti
                        expath = Dir(Archivi.ClGlobal.folderTemp & "\" & "Adempimenti.xml")
                    Case Archivi.ClGlobal.E_COSA_STAMPO.InvioMail

                End Select

                ' Project data is computed only when no saved XML is found; otherwise datigenerali
                ' stays Nothing and dictprecomp stays empty.
                If expath = "" Then
                    'qui nel caso ci siano stati sviluppi sul programma per rendere compatibile il progetto 
                    'codice che serve per stampe successive a termolog_9_140
                    datigenerali = New Termolog.Elementi.DatiGeneraliPerStampa(frmTermolog.E_QUALE_STAMPA.Legge10, Me.ed, p_prog, Nothing, Archivi.ClGlobal.folderTemp)
                End If
                If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)
            End If

            ' Centralized heating and these three print types share one set of chapters, stored
            ' under the single key "Edificio".
            If ed.CENTRALIZZATO_Riscaldamento Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then
                plistmadre.Add("Edificio", list)
                PanelCheckBox.Visible = False
            Else
                For i As Integer = 0 To ed.UnitàImmobiliari.Count - 1

                    If Not IsNothing(GUIDsolo1UI) Then
                        ' Units outside the GUID filter get no key, so they have no tree node, no
                        ' data and no saved XML.
                        If Not (GUIDsolo1UI.Contains(ed.UnitàImmobiliari(i).GUID)) Then Continue For
                    End If


                    Dim listfiglia As New List(Of CollStampaAutomatica)


                    Dim numcap As Integer = list.Count
                    ' With SuperBonus, a unit without an intervention gets an empty list under a
                    ' suffixed name; it shows in the tree with no chapters and never receives
                    ' pages.
                    If Archivi.ClGlobal.prog.SuperBonus Then
                        If Not ed.UnitàImmobiliari(i).Dati_Aggiuntivi.InterventoSuperBonus Then
                            plistmadre.Add(ed.UnitàImmobiliari(i).Nome & " - Nessun intervento realizzato", listfiglia)
                            Continue For
                        End If
                    End If


                    For indc As Integer = 0 To numcap - 1
                        ' Each chapter and item is cloned with the unit index appended: template
                        ' chapter tag "4" for the unit at index 2 becomes "4_2", and item tag "6"
                        ' becomes "6_2". The index counts over the full unit list, so with a
                        ' filter the suffixes can skip numbers.
                        Dim col1 As New CollStampaAutomatica(list(indc).Capitolo, list(indc).Tag & "_" & CStr(i), list(indc).SottoCapitolo)

                        For Each sa In list.Item(indc)
                            Dim sa1 As New ClassStampaAutomatica(sa.Tag & "_" & CStr(i), sa.Descrizione, sa.Campo, sa.Tipoinfo, sa.Infosup)
                            col1.Add(sa1)
                        Next
                        listfiglia.Add(col1)
                    Next
                    plistmadre.Add(ed.UnitàImmobiliari(i).Nome, listfiglia)
                Next
                ' Visibility set here is provisional; it is reassigned from the key count near the
                ' end.
                Me.PanelCheckBox.Visible = True
            End If
            If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

            If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then
                If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)
                ' Starts empty so InitWizardPage always has a non-null fallback even when
                ' precompilation is skipped.
                dictprecomp = New Dictionary(Of String, String)
                If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)
                If Not datigenerali Is Nothing Then
                    If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)
                    dictprecomp = Precompilare(datigenerali)
                    If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

                End If

                If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

            End If

            Dim col As CollStampaAutomatica


            ' The first key that has at least one chapter goes through InitWizard and gets real
            ' pages. After that, CaricaerespCert is True and every later key uses InitWizard2,
            ' which only fills its collections in memory. Example: keys A (empty, no
            ' intervention), B, C → B gets pages, C gets memory only.
            For Each ky In plistmadre
                Dim pagineCreate As Boolean = False
                'necessito del caricamento responsabile certificatore solo una volta.
                'se ce ne è più di uno cmq significa che io necessito del caricamento solo del primo
                For Each col In ky.Value

                    If CaricaerespCert Then
                        InitWizard2(col, ky.Key)
                    Else
                        InitWizard(col, ky.Key)
                        pagineCreate = True
                    End If

                    If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)
                Next
                ' Set only after a key actually produced pages, so an empty first key does not
                ' stop the next one from creating them.
                If pagineCreate Then CaricaerespCert = True
            Next
        End If
        ' Built after plistmadre is complete because it creates one tree node per key and one
        ' child per chapter.
        initAlbero1()
        If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.AllegatoI_Modello_6 Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then

            ' The chapters page exists only for these three types; CapitoliSelezionati and
            ' QualcosaDaStampare depend on it.
            Me.ctrCapitoliRelazione = New ctrCapitoliRelazione(cosastampo)

            If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

            w = New DevComponents.DotNetBar.WizardPage()
            ' The tag "capitoli" matches the tree node added by initAlbero1, so a click on that
            ' node can find this page.
            w.Tag = ("capitoli")

            w.BackColor = System.Drawing.Color.White
            Select Case cosastampo
                Case Archivi.ClGlobal.E_COSA_STAMPO.AllegatoI_Modello_6
                    w.PageTitle = My.Resources.Relazione_di_dettaglio_del_mod
                Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt
                    w.PageTitle = "Relazione di dettaglio di Diagnosi dinamica"
                Case Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti
                    w.PageTitle = "Adempimenti per l'accesso ai Bonus fiscali"
            End Select
            Me.ctrCapitoliRelazione.Dock = System.Windows.Forms.DockStyle.Fill
            w.Controls.Add(Me.ctrCapitoliRelazione)
            Me.Wizard1.WizardPages.Add(w)

        End If

        Me.ctrAllegatiRelazione = New ctrAllegatiRelazione()

        ' The pipe-insulation options belong only to the RELAZIONE print and are hidden and
        ' disabled for every other type.
        If cosastampo <> Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE Then
            Me.ctrAllegatiRelazione.chkRelEn_Isolamento.Enabled = False
            Me.ctrAllegatiRelazione.chkRelEn_Isolamento.Visible = False
            Me.ctrAllegatiRelazione.chkRelEn_IsolamentoMostraVerificaU.Enabled = False
            Me.ctrAllegatiRelazione.chkRelEn_IsolamentoMostraVerificaU.Visible = False
            Me.ctrAllegatiRelazione.chkRelEn_DettagliIsolamentoDistribuzione.Enabled = False
            Me.ctrAllegatiRelazione.chkRelEn_DettagliIsolamentoDistribuzione.Visible = False
            'l'isolamento delle tubazioni viene stampato insieme alla verifica dei limiti minimi

            If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then
                ' For these two types the whole option table of the attachment control is
                ' disabled.
                Me.ctrAllegatiRelazione.TableLayoutPanel1.Enabled = False
            End If
        End If

        If (Not progrTermolog Is Nothing) Then progrTermolog.Increment(1)

        w = New DevComponents.DotNetBar.WizardPage()
        ' Mostra skips pages whose tag starts with "stampa" when retagging, and WizardPageChanged
        ' maps this tag to the last tree node.
        w.Tag = ("stampa")
        w.BackColor = System.Drawing.Color.White
        w.PageTitle = "Allegati"


        Me.ctrAllegatiRelazione.Dock = System.Windows.Forms.DockStyle.Fill

        w.Controls.Add(Me.ctrAllegatiRelazione)
        Me.Wizard1.WizardPages.Add(w)

        ' Final visibility depends only on the number of keys: the copy checkbox makes sense only
        ' with two or more.
        PanelCheckBox.Visible = (plistmadre.Count > 1)

        ' The list holds every unit of the global building in order and ignores the filter, so a
        ' checked index equals the unit's tag suffix; Button2_Click depends on this.
        CheckedListBox1.Items.AddRange(Archivi.ClGlobal.edificio.UnitàImmobiliari.ToArray)
        CheckedListBox1.DisplayMember = "Nome"
        ' The copy panel fills the control and sits on top; ButtonX5 shows it and Button1 or
        ' Button2 hide it.
        PanelCopiaUI.Dock = DockStyle.Fill
        PanelCopiaUI.BringToFront()

        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.AllegatoI_Modello_6 Then
            ctrAllegatiRelazione.chkRelEn_VerificheOpache.Visible = False
        End If

        Wizard1.FinishButtonWidth = 110

        ' Up/down move between the same chapter of neighbouring units, which is only meaningful
        ' with several keys.
        btnGiu.Visible = (plistmadre.Count > 1)
        btnSu.Visible = (plistmadre.Count > 1)

        ' Selecting the first unit's first chapter fires the tree selection handlers, which load
        ' that unit's data into the pages; if the node does not exist, the error is ignored.
        AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' indice is the position of a unit node among the top-level tree nodes. It is turned into an
    ''' index in the building's unit list by skipping filtered units; every page except "stampa" and
    ''' its controls are retagged with that index, and then the matching collections are loaded into
    ''' the controls. Example: a filter keeps units 1 and 3 of 4, tree position 1 → unit 3, and page
    ''' "4_1" becomes "4_3".
    ''' </summary>
    Private Sub Mostra(indice As Integer)
        'qui passo gli indici della UI
        On Error Resume Next
        Dim indicecontrol As Integer = 0
        ' If no position matches, mynodo keeps its default 0 and the first unit is shown.
        Dim mynodo As Integer
        For nodo = 0 To Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If Not IsNothing(GUIDsolo1UI) Then
                If Not (GUIDsolo1UI.Contains(ed.UnitàImmobiliari(nodo).GUID)) Then Continue For
            End If
            If indicecontrol = indice Then
                mynodo = nodo
                Exit For
            End If
            indicecontrol += 1
        Next

        indice = mynodo

        For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages
            Dim tagv As String = CStr(w.Tag)
            ' The attachments page has no per-unit data, so its tag is left unchanged.
            If tagv.ToLower.StartsWith("stampa") Then Continue For 'aggiunto per gestire lo switch tra stampa e stampa reale
            ' Only the part before the first "_" is kept: "4_1" becomes "4_3", and "capitoli"
            ' becomes "capitoli_3".
            w.Tag = String.Format("{0}_{1}", tagv.Split("_"c)(0), indice.ToString)
            If TypeOf w.Controls(0) Is TableLayoutPanel Then
                Dim tabella = CType(w.Controls(0), TableLayoutPanel)
                For Each ctr In tabella.Controls
                    ' The title control is not tied to any item, so it keeps its tag and is only
                    ' given the unit name below.
                    If TypeOf ctr Is ctrTitolo Then
                        Continue For
                    End If
                    tagv = ctr.tag
                    ctr.Tag = String.Format("{0}_{1}", tagv.Split("_"c)(0), indice.ToString)
                Next
            End If
        Next

        'qui continuo con il caricamento dei dati salvati
        Dim nomenodo As String = Archivi.ClGlobal.edificio.UnitàImmobiliari(indice).Nome
        For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages

            'carica dati
            Dim tagname As String = CStr(w.Tag)
            For Each ky In plistmadre
                For Each col As CollStampaAutomatica In ky.Value
                    ' Only the collection whose tag equals the retagged page, e.g. "4_3", is
                    ' loaded, so each page shows the selected unit's values.
                    If Not (col.Tag = tagname) Then Continue For

                    For i As Integer = 0 To col.Count - 1
                        Dim tabella = CType(w.Controls(0), TableLayoutPanel)
                        tabella.SuspendLayout()
                        Dim titolo = CType(tabella.Controls(0), ctrTitolo)
                        titolo.Titolo = nomenodo

                        For Each ctr In tabella.Controls
                            ' Controls are matched by tag against the item tag (e.g. "6_3"); the
                            ' branches use the same type codes as InitWizardPage.
                            If ctr.Tag = col(i).Tag Then
                                Select Case col(i).Tipoinfo
                                    Case 0, 9, 11
                                        Dim ctr1 As ctrtext = ctr
                                        ctr1.Txtbox.Text = col(i).Valore
                                    Case 1, 8
                                        Dim ctr1 As ctrcheck = ctr
                                        ctr1.chkboxTitolo.Checked = col(i).Valore
                                    Case 2
                                        Dim ctr1 As ctrnumero = ctr
                                        ctr1.txtboxvalore.Text = CStr(col(i).Valore)
                                    Case 3
                                        Dim ctr1 As ctrcombo = ctr
                                        ctr1.combo.SelectedItem = col(i).Valore
                                    Case 4
                                        Dim ctr1 As ctrcheck_text = ctr
                                        ctr1.chkboxTitolo.Checked = col(i).Valore
                                        ' For check-plus-text items the text box gets the part of
                                        ' Infosup before the first backslash.
                                        ctr1.txtbox.Text = col(i).Infosup.Split("\"c)(0)
                                    Case 5
                                        Dim ctr1 As ctrcombo_text = ctr
                                        ctr1.combo.SelectedItem = col(i).Valore
                                        ctr1.txtbox.Text = col(i).Infosup.Split("+"c)(1).Split("\"c)(0)
                                    Case 6
                                        Dim ctr1 As ctrPersonaCompleta = ctr
                                        ctr1.txtboxCognome.Text = col(i).Valore
                                        ' Each person sub-field is filled from the Valore of a new
                                        ' ClassStampaAutomatica built with the key Campo plus
                                        ' suffix (e.g. "_CF"), not from an element looked up in
                                        ' col.
                                        Dim x As New ClassStampaAutomatica(CStr(col.Count - 1), "CF", col(i).Campo & "_CF", 0, "")
                                        ctr1.txtbox_CF.Text = x.Valore
                                        Dim x1 As New ClassStampaAutomatica(CStr(col.Count - 1), "NatoA", col(i).Campo & "_NatoA", 0, "")
                                        ctr1.txtbox_Nato.Text = x1.Valore
                                        Dim x2 As New ClassStampaAutomatica(CStr(col.Count - 1), "NatoPROV", col(i).Campo & "_NatoPROV", 0, "")
                                        ctr1.txtbox_NatoPROV.Text = x2.Valore
                                        Dim x0 As New ClassStampaAutomatica(CStr(col.Count - 1), "NatoData", col(i).Campo & "_NatoData", 0, "")
                                        ctr1.txtbox_data.Text = x0.Valore
                                        Dim x10 As New ClassStampaAutomatica(CStr(col.Count - 1), "Indirizzo", col(i).Campo & "_Indirizzo", 0, "")
                                        ctr1.txtbox_indirizzo.Text = x10.Valore
                                        Dim x11 As New ClassStampaAutomatica(CStr(col.Count - 1), "Alboprof", col(i).Campo & "_Alboprof", 0, "")
                                        ctr1.txtbox_Alboprof.Text = x11.Valore
                                        Dim x12 As New ClassStampaAutomatica(CStr(col.Count - 1), "Alboprofn", col(i).Campo & "_AlboprofN", 0, "")
                                        ctr1.txtbox_AlboprofN.Text = x12.Valore
                                        Dim x6 As New ClassStampaAutomatica(CStr(col.Count - 1), "Cell", col(i).Campo & "_Cell", 0, "")
                                        ctr1.txtbox_cell.Text = x6.Valore
                                        Dim x7 As New ClassStampaAutomatica(CStr(col.Count - 1), "Email", col(i).Campo & "_Email", 0, "")
                                        ctr1.txtbox_email.Text = x7.Valore
                                    Case 7
                                        Dim ctr1 As ctrimmagine = ctr
                                        ctr1.TextBox1.Text = col(i).Valore
                                    Case 10
                                        Dim ctr1 As ctrGridStampaAutomatica = ctr
                                        ' Grid controls reload themselves for the unit name; types
                                        ' 10, 14 and 15 use models 1, 2 and 3.
                                        ctr1.New_Load(nomenodo, 1)
                                    Case 12
                                        Dim ctr1 As ctrdata = ctr
                                        ctr1.txtboxvalore.Text = col(i).Valore
                                    Case 14
                                        Dim ctr1 As ctrGridStampaAutomatica = ctr
                                        ctr1.New_Load(nomenodo, 2)
                                    Case 15
                                        Dim ctr1 As ctrGridStampaAutomatica = ctr
                                        ctr1.New_Load(nomenodo, 3)
                                End Select

                            End If
                        Next

                        ' Layout is resumed once per item, matching the SuspendLayout at the start
                        ' of the same iteration.
                        tabella.ResumeLayout()
                    Next
                Next
            Next

        Next

    End Sub

    Private Sub Registra(ByVal guidui As String)
        ' Copies the current controls of every page into the collections, as the other save points
        ' do.
        Salvatutto()
    End Sub


    ''' <summary>
    ''' Adds one top node per plistmadre key with Name "U", which AfterNodeSelect uses to tell unit
    ''' nodes from chapter nodes. Chapter children carry the collection tag as both Tag and Name, so
    ''' NodeClick can match pages and btnSu/btnGiu can use FindNodeByName. The Capitoli node, when
    ''' present, comes after the units, and Stampa is always last; WizardPageChanged relies on that.
    ''' </summary>
    Private Sub initAlbero1()

        On Error Resume Next
        Me.AdvTree1.Styles.Add(ElementStyle1)
        Dim nodo As DevComponents.AdvTree.Node

        For Each ky As KeyValuePair(Of String, List(Of CollStampaAutomatica)) In plistmadre

            nodo = New DevComponents.AdvTree.Node
            nodo.Text = ky.Key
            nodo.Image = Archivi.My.Resources.Resources.edificio_16
            nodo.Name = "U" ' Nome da usare per distinguerli dai capitoli

            Dim childnodo As DevComponents.AdvTree.Node
            AdvTree1.Nodes.Add(nodo)


            For Each col As CollStampaAutomatica In ky.Value
                childnodo = New DevComponents.AdvTree.Node
                childnodo.Text = col.Capitolo
                childnodo.Tag = col.Tag
                childnodo.Image = Archivi.My.Resources.Resources.generica_TV
                childnodo.Name = col.Tag
                nodo.Nodes.Add(childnodo)
            Next
        Next

        ' Only the first key is expanded at start; the others stay collapsed until expanded by
        ' hand.
        AdvTree1.Nodes(0).ExpandAll()

        'controllo se generare il tab dei capitoli
        If cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.AllegatoI_Modello_6 Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt Or cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.Adempimenti Then
            Dim nodo1 As DevComponents.AdvTree.Node
            nodo1 = New DevComponents.AdvTree.Node
            nodo1.Text = "Capitoli"
            nodo1.Tag = (("capitoli"))
            nodo1.Image = Archivi.My.Resources.Resources.Document_16
            AdvTree1.Nodes.Add(nodo1)
        End If

        nodo = New DevComponents.AdvTree.Node
        nodo.Text = "Stampa"
        nodo.Tag = ("stampa")
        nodo.Image = Archivi.My.Resources.Resources.Document_16
        AdvTree1.Nodes.Add(nodo)

    End Sub

    ''' <summary>
    ''' Builds one wizard page for one chapter. Its tag equals the collection tag, which is the link
    ''' used by the tree, Mostra and Salvatutto; the Next/Back handlers are attached to each such
    ''' page.
    ''' </summary>
    Private Sub InitWizard(ByVal col As CollStampaAutomatica, ByVal nomeUI As String)


        Dim w As New DevComponents.DotNetBar.WizardPage
        ' The table is built and filled before the page joins the wizard, so the page is complete
        ' when it is added.
        InitWizardPage(w, col, nomeUI)

        w.Tag = (col.Tag)
        w.BackColor = System.Drawing.Color.White
        w.PageTitle = col.Capitolo
        w.PageDescription = col.SottoCapitolo
        Me.Wizard1.WizardPages.Add(w)
        Me.Wizard1.SuspendLayout()
        w.SuspendLayout()

        AddHandler w.NextButtonClick, AddressOf Me.WizardPage1_NextButtonClick
        AddHandler w.BackButtonClick, AddressOf Me.WizardPage1_BackButtonClick

        Me.Wizard1.ResumeLayout(False)
        w.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private Sub InitWizard2(ByVal col As CollStampaAutomatica, ByVal nomeUI As String)

        ' Used for every key after the first that has pages: values from XML or precompilation go
        ' into the collection items without creating any control.
        InitWizardPage2(col, nomeUI)

    End Sub

    ''' <summary>
    ''' Builds a one-column table for a chapter: a title in row 0, then one control per item by
    ''' Tipoinfo, each prefilled from this key's dictionary in dictUnitàPrecomp. Each value used is
    ''' removed, so a key applies it only once even if the same field appears in several chapters.
    ''' </summary>
    Private Sub InitWizardPage(ByRef page As DevComponents.DotNetBar.WizardPage, col As CollStampaAutomatica, Optional nomeUI As String = "Edificio")

        On Error Resume Next

        If IsNothing(dictUnitàPrecomp) Then
            dictUnitàPrecomp = New Dictionary(Of String, Dictionary(Of String, String))
        End If


        If Not dictUnitàPrecomp.ContainsKey(nomeUI) Then
            dictUnitàPrecomp.Add(nomeUI, New Dictionary(Of String, String))
        End If


        Dim caricaxml As Boolean

        'questa condizione effettivamente mi permette di entrare sempre nel secondo if() soprattutto per le stampe diverse da stampa relazione legge 10 di diagnosi 
        If (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaAutomatica_" & bonificaNomeXML(nomeUI) & ".xml"))) OrElse (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaModello2_15459.xml"))) OrElse (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaDiagnosi.xml"))) Then
            caricaxml = True
        Else
            caricaxml = False
        End If

        If caricaxml Then
            ' Loads only while the key's dictionary is still empty, so later chapters of the same
            ' key keep consuming the same loaded dictionary. CaricaDaXML replaces the dictionary
            ' through ByRef, and VB writes the new one back into the dictionary entry.
            If (dictUnitàPrecomp(nomeUI).Count = 0) Then
                CaricaDaXML(nomeUI, dictUnitàPrecomp(nomeUI))
            End If
        Else
            ' Assigns the shared precompiled instance, not a copy.
            dictUnitàPrecomp(nomeUI) = dictprecomp
        End If

        ' Declared as Object, so ContainsKey, indexing and Remove are resolved at run time; with
        ' On Error Resume Next a failure only skips that statement.
        Dim dict As Object
        dict = dictUnitàPrecomp(nomeUI)

        ' The whole-building key shows a blank title and passes an empty unit name to the grids.
        If nomeUI = "Edificio" Then nomeUI = ""

        Dim table As New TableLayoutPanel()
        table.ColumnCount = 1
        ' Row 0 holds the title and item i goes in row i + 1, so with 5 items rows 1–5 are
        ' controls and 7 rows are declared.
        table.RowCount = col.Count + 2
        table.RowStyles.Add(New RowStyle())
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))
        table.AutoScroll = True
        page.Controls.Add(table)
        table.Dock = DockStyle.Fill

        Dim ctrtitolo As New ctrTitolo()
        ctrtitolo.Titolo = nomeUI
        table.Controls.Add(ctrtitolo, 0, 0)


        ctrtitolo.Anchor = AnchorStyles.Left Or AnchorStyles.Right


        ctrtitolo.Height = 30
        ctrtitolo.PerformLayout()
        ctrtitolo.ResumeLayout()

        For i As Integer = 0 To col.Count - 1
            Dim item = col(i)

            Select Case item.Tipoinfo
                Case 0
                    'tipo 0 è la textbox rettangolare. Infosup è nessun parametro.

                    Dim ctr1 As New ctrtext(item.Campo)
                    ctr1.lblTitolo.Text = item.Descrizione
                    ' Keys are stored in upper case, so the lookup uppercases Campo; the key is
                    ' removed after use so the value is not applied again.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        ' Text longer than 512 characters is cut, e.g. 600 characters → the first
                        ' 512.
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        ctr1.Txtbox.Text = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Height = 90
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)


                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 1
                    'tipo 1 è la checkbox. Infosup è nessun parametro.
                    Dim ctr1 As New ctrcheck
                    ctr1.chkboxTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ' Only the exact string "X", which Dictionary writes for a checked type 1
                        ' or 4, checks the box; " " or anything else leaves it unchecked.
                        If dict(item.Campo.ToUpper) = "X" Then
                            ctr1.chkboxTitolo.Checked = True
                        Else
                            ctr1.chkboxTitolo.Checked = False
                        End If

                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 8
                    'tipo 8 è la checkbox. Infosup è nessun parametro diverso da 1.

                    Dim ctr1 As New ctrcheck
                    ctr1.chkboxTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)

                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ' Only the exact "[x] Si ... [ ] No" string that Dictionary writes for a
                        ' checked type 8 counts as checked; the spacing must match.
                        If dict(item.Campo.ToUpper) = "[x] Si       [ ] No" Then
                            ctr1.chkboxTitolo.Checked = True
                        Else
                            ctr1.chkboxTitolo.Checked = False
                        End If

                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 2
                    'tipo 2 è un valore numerico. Infosup è un eventuale uom
                    Dim ctr1 As New ctrnumero
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)

                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ctr1.txtboxvalore.Text = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 3
                    'tipo 3 è una combo semplice. Infosup contiene un separatore \
                    Dim ctr1 As New ctrcombo
                    ctr1.lblTitolo.Text = item.Descrizione
                    ' Infosup is a backslash list, e.g. "Si\No\Parziale" gives three items. The
                    ' first is preselected and a stored value then selects its item.
                    Dim vls() As String = item.Infosup.Split("\"c)

                    For Each v As String In vls
                        ctr1.combo.Items.Add(v)
                    Next
                    ctr1.combo.SelectedIndex = 0
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ctr1.combo.SelectedItem = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 4
                    'tipo 4 è check box + textbox rettangolare. nessun parametro in infosup
                    Dim ctr1 As New ctrcheck_text
                    ctr1.chkboxTitolo.Text = item.Descrizione
                    ' Infosup is "KEY\label": part 0 is the dictionary key of the companion text,
                    ' part 1 the caption. With no backslash the indexing fails and the caption is
                    ' skipped.
                    ctr1.lblinfo.Text = item.Infosup.Split("\"c)(1)
                    ctr1.Tag = (item.Tag)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        If dict(item.Campo.ToUpper) = "X" Then
                            ctr1.chkboxTitolo.Checked = True
                        Else
                            ctr1.chkboxTitolo.Checked = False
                        End If
                        dict.Remove(item.Campo.ToUpper)
                    End If

                    If dict.ContainsKey(item.Infosup.Split("\"c)(0).ToUpper) Then
                        ctr1.txtbox.Text = dict(item.Infosup.Split("\"c)(0).ToUpper)
                        dict.Remove(item.Infosup.Split("\"c)(0).ToUpper)
                    End If

                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 5 'livello1+ente1+centralinaempty
                    'tipo 5 è una combobox + text. Nell'infosup ho il separatore +. Il secondo parametro ha l'elenco delle voci che crea le voci della combo ed il testo da concatenare agli item della combo text.
                    Dim ctr1 As New ctrcombo_text(item.Campo)
                    ctr1.lblTitolo.Text = item.Descrizione
                    ' Infosup is "item\item+KEY\label": the part before "+" lists the combo items
                    ' and the part after gives the text key and caption. E.g.
                    ' "Manuale\Automatica+ENTE1\note" → items Manuale, Automatica, text from
                    ' ENTE1, caption "note".
                    Dim vlm() As String = item.Infosup.Split("+"c)
                    Dim vls() As String = vlm(0).Split("\"c)

                    For Each v As String In vls
                        ctr1.combo.Items.Add(v)
                    Next
                    ctr1.combo.SelectedIndex = 0
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ctr1.combo.SelectedItem = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    If dict.ContainsKey(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper) Then
                        ctr1.txtbox.Text = dict(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper)
                        dict.Remove(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper)
                    End If

                    ' "Altro" is always added as the last item, after the stored selection has
                    ' been applied.
                    ctr1.combo.Items.Add("Altro")
                    ctr1.lbldescrizione.Text = vlm(1).Split("\"c)(1)

                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 6
                    Dim testokey As String = ""
                    If Not (item.Infosup Is Nothing) Then
                        testokey = item.Infosup
                    End If
                    Dim ctr1 As New ctrPersonaCompleta(item.Descrizione, item.Infosup)
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ' A stored value of two spaces means an empty surname.
                        If dict(item.Campo.ToUpper) = "  " Then
                            ctr1.txtboxCognome.Text = ""
                        Else
                            ctr1.txtboxCognome.Text = dict(item.Campo.ToUpper)
                        End If

                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ' Person sub-fields are separate keys, Campo + "_CF", "_NatoA" and so on,
                    ' looked up in upper case.
                    If dict.ContainsKey((item.Campo & "_" & "CF").ToUpper) Then
                        ctr1.txtbox_CF.Text = dict((item.Campo & "_" & "CF").ToUpper)
                        dict.Remove((item.Campo & "_" & "CF"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "NatoA").ToUpper) Then
                        ctr1.txtbox_Nato.Text = dict((item.Campo & "_" & "NatoA").ToUpper)
                        dict.Remove((item.Campo & "_" & "NatoA"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "NatoPROV").ToUpper) Then
                        ctr1.txtbox_NatoPROV.Text = dict((item.Campo & "_" & "NatoPROV").ToUpper)
                        dict.Remove((item.Campo & "_" & "NatoPROV"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "NatoData").ToUpper) Then
                        ctr1.txtbox_data.Text = dict((item.Campo & "_" & "NatoData").ToUpper)
                        dict.Remove((item.Campo & "_" & "NatoData"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "Indirizzo").ToUpper) Then
                        ctr1.txtbox_indirizzo.Text = dict((item.Campo & "_" & "Indirizzo").ToUpper)
                        dict.Remove((item.Campo & "_" & "Indirizzo"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "Alboprof").ToUpper) Then
                        ctr1.txtbox_Alboprof.Text = dict((item.Campo & "_" & "Alboprof").ToUpper)
                        dict.Remove((item.Campo & "_" & "Alboprof"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "AlboprofN").ToUpper) Then
                        ctr1.txtbox_AlboprofN.Text = dict((item.Campo & "_" & "AlboprofN").ToUpper)
                        dict.Remove((item.Campo & "_" & "AlboprofN"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "Cell").ToUpper) Then
                        ctr1.txtbox_cell.Text = dict((item.Campo & "_" & "Cell").ToUpper)
                        dict.Remove((item.Campo & "_" & "Cell"))
                    End If
                    If dict.ContainsKey((item.Campo & "_" & "Email").ToUpper) Then
                        ctr1.txtbox_email.Text = dict((item.Campo & "_" & "Email").ToUpper)
                        dict.Remove((item.Campo & "_" & "Email"))
                    End If

                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 7
                    'tipo 7 carica immagine txtbox con nome file + pulsante... Nessun parametro in Infosup
                    Dim ctr1 As New ctrimmagine
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ctr1.TextBox1.Text = dict(item.Campo.ToUpper)
                        ' The path is always shown, but the preview is loaded only when the file
                        ' exists.
                        If System.IO.File.Exists(ctr1.TextBox1.Text) Then
                            ctr1.PictureBox2.Image = Strumenti.Immagini.CaricaImmagine(ctr1.TextBox1.Text)
                        End If
                        dict.Remove(item.Campo.ToUpper)
                    End If

                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 9
                    'tipo 9 è la textbox multilinea. Infosup è nessun parametro.
                    Dim ctr1 As New ctrtext()
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Height = 150
                    ctr1.Tag = (item.Tag)

                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        ctr1.Txtbox.Text = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 10
                    'tipo 10 è un elenco di stanze che viene caricato in automatico->
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui
                    'modello=0 "\ele\uni\prog\rif\edi\area\hum"
                    'modello=1 Id  Elemento Unità Progr.Apporto Ripresa Edificio Area netta Temp.int. Test.hum. Tripr.Medio Tripr.Pav.
                    'modello=2 Id  Descr. vano Ventilazione Ricambi d'aria in altro sito Vol.netto (m3) 
                    Dim ctr1 As New ctrGridStampaAutomatica(p_prog, Me.ed, nomeUI, 1)
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 11
                    'tipo 11 è la textbox rettangolare senza scrollbar. Infosup è nessun parametro.
                    Dim ctr1 As New ctrtext()
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Height = 50
                    ctr1.Txtbox.ScrollBars = ScrollBars.None

                    ctr1.Tag = (item.Tag)

                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        ctr1.Txtbox.Text = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 12
                    'tipo 12 è ctr data. nessun parametro in Infosup
                    Dim ctr1 As New ctrdata
                    ctr1.lblTitolo.Text = item.Descrizione

                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ctr1.txtboxvalore.Text = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 13
                    'tipo 13 è il label. Infosup è nessun parametro.
                    Dim ctr1 As New Label()
                    ctr1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                    ctr1.Text = item.Descrizione

                    ctr1.AutoSize = True
                    'qui indico nel tag che non va creato il data del controllo quando scarico l'xml
                    ctr1.Tag = (("NoerrorTag"))
                    table.Controls.Add(ctr1, 0, i + 1)

                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right


                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 14
                    'tipo 14 è un elenco di strutture tipo la 10 che viene caricato in automatico.
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui
                    'modello=0 "\ele\uni\prog\rif\edi\area\hum"
                    'modello=1 Id  Elemento Unità Progr.Apporto Ripresa Edificio Area netta Temp.int. Test.hum. Tripr.Medio Tripr.Pav.
                    'modello=2 Id  Descr. vano Ventilazione Ricambi d'aria in altro sito Vol.netto (m3) 
                    Dim ctr1 As New ctrGridStampaAutomatica(p_prog, Me.ed, nomeUI, 2)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ' The stored value is comma separated and part k goes to row k + 1, column
                        ' 4. Example "12,8," → 3 parts (the last empty), nric = 2, rows 1–3
                        ' receive "12", "8" and "".
                        Dim nric = (dict(item.Campo.ToUpper)).ToString.Split(","c).Length - 1
                        For ric As Integer = 0 To nric
                            ctr1.gridStrutture.Item(ric + 1, 4).Text = (dict(item.Campo.ToUpper)).ToString.Split(","c)(ric)
                        Next

                    End If
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
                Case 15
                    'tipo 15 è un elenco di strutture tipo la 10 che viene caricato in automatico.
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui
                    'modello=0 "\ele\uni\prog\rif\edi\area\hum"
                    'modello=1 Id  Elemento Unità Progr.Apporto Ripresa Edificio Area netta Temp.int. Test.hum. Tripr.Medio Tripr.Pav.
                    'modello=2 Id  Descr. vano Ventilazione Ricambi d'aria in altro sito Vol.netto (m3) 
                    Dim ctr1 As New ctrGridStampaAutomatica(p_prog, Me.ed, nomeUI, 3)
                    ctr1.Tag = (item.Tag)
                    table.Controls.Add(ctr1, 0, i + 1)
                    ctr1.Anchor = AnchorStyles.Left Or AnchorStyles.Right

                    ctr1.PerformLayout()
                    ctr1.ResumeLayout()
            End Select

        Next

        ' Resumes layout so the rows are placed once after all controls have been added.
        table.ResumeLayout()
        table.SuspendLayout()
        table.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Same source selection as InitWizardPage, but the values are written into the items' Valore
    ''' fields instead of into controls. The key's dictionary is consumed the same way, so the
    ''' values stay available to Mostra and Dictionary for units that have no pages.
    ''' </summary>
    Private Sub InitWizardPage2(col As CollStampaAutomatica, Optional nomeUI As String = "Edificio")

        On Error Resume Next

        If IsNothing(dictUnitàPrecomp) Then
            dictUnitàPrecomp = New Dictionary(Of String, Dictionary(Of String, String))
        End If


        If Not dictUnitàPrecomp.ContainsKey(nomeUI) Then
            dictUnitàPrecomp.Add(nomeUI, New Dictionary(Of String, String))
        End If

        Dim caricaxml As Boolean


        If (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RELAZIONE AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaAutomatica_" & bonificaNomeXML(nomeUI) & ".xml"))) OrElse (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaModello2_15459.xml"))) OrElse (cosastampo = Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt AndAlso System.IO.File.Exists(IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaDiagnosi.xml"))) Then
            caricaxml = True
        Else
            caricaxml = False
        End If

        If caricaxml Then
            If (dictUnitàPrecomp(nomeUI).Count = 0) Then
                CaricaDaXML(nomeUI, dictUnitàPrecomp(nomeUI))
            End If
        Else
            dictUnitàPrecomp(nomeUI) = dictprecomp
        End If

        Dim dict As Object
        dict = dictUnitàPrecomp(nomeUI)

        If nomeUI = "Edificio" Then nomeUI = ""

        For i As Integer = 0 To col.Count - 1
            Dim item = col(i)

            Select Case item.Tipoinfo
                Case 0
                    'tipo 0 è la textbox rettangolare. Infosup è nessun parametro.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        item.Valore = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 1
                    'tipo 1 è la checkbox. Infosup è nessun parametro.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        ' Stores the Boolean result of the comparison, e.g. "X" → True; Dictionary
                        ' later turns True back into "X".
                        item.Valore = dict(item.Campo.ToUpper) = "X"
                        dict.Remove(item.Campo.ToUpper)
                    End If

                Case 8
                    'tipo 8 è la checkbox. Infosup è nessun parametro diverso da 1.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper) = "[x] Si       [ ] No"
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 2
                    'tipo 2 è un valore numerico. Infosup è un eventuale uom
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 3
                    'tipo 3 è una combo semplice. Infosup contiene un separatore \
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 4
                    'tipo 4 è check box + textbox rettangolare. nessun parametro in infosup

                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper) = "X"
                        dict.Remove(item.Campo.ToUpper)
                    End If

                    If dict.ContainsKey(item.Infosup.Split("\"c)(0).ToUpper) Then
                        ' The companion text lives in its own element named by the Infosup key,
                        ' looked up or created and appended. The For bound was evaluated once at
                        ' loop start, so appended elements are not visited in this loop.
                        Dim cx As ClassStampaAutomatica = col.GetElemento(item.Infosup.Split("\"c)(0))
                        If cx Is Nothing Then
                            cx = New ClassStampaAutomatica(CStr(col.Count - 1), "Text checkbox", item.Infosup.Split("\"c)(0), 0, "")
                            col.Add(cx)
                        End If
                        cx.Valore = dict(item.Infosup.Split("\"c)(0).ToUpper)
                        dict.Remove(item.Infosup.Split("\"c)(0).ToUpper)
                    End If

                Case 5 'livello1+ente1+centralinaempty
                    'tipo 5 è una combobox + text. Nell'infosup ho il separatore +. Il secondo parametro ha l'elenco delle voci che crea le voci della combo ed il testo da concatenare agli item della combo text.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If

                    If dict.ContainsKey(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper) Then
                        Dim cx As ClassStampaAutomatica = col.GetElemento(item.Infosup.Split("+"c)(1).Split("\"c)(0))
                        If cx Is Nothing Then
                            cx = New ClassStampaAutomatica(CStr(col.Count - 1), "Text checkbox", item.Infosup.Split("+"c)(1).Split("\"c)(0), 0, "")
                            col.Add(cx)
                        End If
                        cx.Valore = dict(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper)
                        dict.Remove(item.Infosup.Split("+"c)(1).Split("\"c)(0).ToUpper)
                    End If
                Case 6
                    Dim testokey As String = ""
                    If Not (item.Infosup Is Nothing) Then
                        testokey = item.Infosup
                    End If
                    Dim ctr1 As New ctrPersonaCompleta(item.Descrizione, item.Infosup)
                    ctr1.lblTitolo.Text = item.Descrizione
                    ctr1.Tag = (item.Tag)
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        If dict(item.Campo.ToUpper) = "  " Then
                            item.Valore = ""
                        Else
                            item.Valore = dict(item.Campo.ToUpper)
                        End If

                        dict.Remove(item.Campo.ToUpper)
                    End If

                    ' Each sub-field goes into its own element, keyed Campo_suffix, through
                    ' NewMethod.
                    NewMethod("CF", col, dict, item)
                    NewMethod("NatoA", col, dict, item)
                    NewMethod("NatoPROV", col, dict, item)
                    NewMethod("NatoData", col, dict, item)
                    NewMethod("Indirizzo", col, dict, item)
                    NewMethod("Alboprof", col, dict, item)
                    NewMethod("AlboprofN", col, dict, item)
                    NewMethod("Cell", col, dict, item)
                    NewMethod("Email", col, dict, item)


                Case 7
                    'tipo 7 carica immagine txtbox con nome file + pulsante... Nessun parametro in Infosup
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        item.Valore = dict(item.Campo.ToUpper)
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 9
                    'tipo 9 è la textbox multilinea. Infosup è nessun parametro.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        item.Valore = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                ' Types 10, 13 and 15 carry no value in memory here; the grids load their own data
                ' when shown.
                Case 10
                    'tipo 10 è un elenco di stanze che viene caricato in automatico->
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui
                    'modello=0 "\ele\uni\prog\rif\edi\area\hum"
                    'modello=1 Id  Elemento Unità Progr.Apporto Ripresa Edificio Area netta Temp.int. Test.hum. Tripr.Medio Tripr.Pav.
                    'modello=2 Id  Descr. vano Ventilazione Ricambi d'aria in altro sito Vol.netto (m3) 
                    '10 è il tag del griglia delle stanze
                    '15 è il tag della griglia delle strutture
                Case 11
                    'tipo 11 è la textbox rettangolare senza scrollbar. Infosup è nessun parametro.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        If tx.Length > 512 Then tx = tx.Substring(0, 512)
                        item.Valore = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 12
                    'tipo 12 è ctr data. nessun parametro in Infosup
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        item.Valore = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                Case 13
                    'tipo 13 è il label. Infosup è nessun parametro.
                Case 14
                    'tipo 14 è un elenco di strutture tipo la 10 che viene caricato in automatico.
                    If dict.ContainsKey(item.Campo.ToUpper) Then
                        Dim tx As String = dict(item.Campo.ToUpper)
                        item.Valore = tx
                        dict.Remove(item.Campo.ToUpper)
                    End If
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui
                Case 15
                    'tipo 15 è un elenco di strutture tipo la 10 che viene caricato in automatico.
                    'si passa il nometo nel costruttore dell'elenco stanze ed in infosup ecco il modello 
                    'a cui fare riferimento gli headers servono solo per dettaglio grafico dell'ui

            End Select

        Next


    End Sub

    ''' <summary>
    ''' Moves one person sub-field (e.g. "CF") from the dictionary into col: key = upper-case Campo
    ''' + "_" + cosa. The element is found or created with that key as its Campo, given the value,
    ''' and the key is removed so it is applied once.
    ''' </summary>
    Private Shared Sub NewMethod(cosa As String, col As CollStampaAutomatica, dict As Dictionary(Of String, String), ClassSA As ClassStampaAutomatica)
        On Error Resume Next
        Dim cp As String = (ClassSA.Campo & "_" & cosa).ToUpper

        If dict.ContainsKey(cp) Then
            Dim val As ClassStampaAutomatica = col.GetElemento(cp)
            If val Is Nothing Then
                val = New ClassStampaAutomatica(CStr(col.Count - 1), cosa, cp, 0, "")
                col.Add(val)
            End If
            val.Valore = dict(cp)
            dict.Remove(cp)
        End If

    End Sub

    ''' <summary>
    ''' The first line lists print templates as "file\kind" entries separated by "|": kind 0 →
    ''' start, 1 → end, 2 → per unit, each combined with the templates folder. Every further line is
    ''' a chapter: number|title|subtitle followed by field|description|type triples. Each chapter's
    ''' tag is its line number, e.g. the second line gives tag "1".
    ''' </summary>
    Public Sub CaricaTxt(ByVal pnometemplatetxt As String, ByRef listSA As List(Of CollStampaAutomatica),
                         ByRef listxUI_Template As List(Of String), ByRef list1volta_Templatefine As List(Of String),
                         ByRef list1volta_Templateinizio As List(Of String))


        On Error Resume Next
        Dim col As CollStampaAutomatica
        ' The caller's list is replaced, not appended to, so a second call starts from empty.
        listSA = New List(Of CollStampaAutomatica)
        Dim sr As New System.IO.StreamReader(pnometemplatetxt)

        Dim tx As String = sr.ReadLine()
        Dim ir As Integer = 0
        Do While Not tx Is Nothing
            Dim lr() As String = tx.Split("|"c)
            If ir = 0 Then
                'gestisco i template xlst di stampa.inizializzo le strutture
                listxUI_Template = New List(Of String)
                list1volta_Templatefine = New List(Of String)
                list1volta_Templateinizio = New List(Of String)
                For Each it1 In lr
                    If String.IsNullOrEmpty(it1) Then Continue For
                    Dim it2() As String = it1.Split("\"c)
                    ' The kind is text compared with numbers; VB converts it, and an unknown kind
                    ' is ignored.
                    Select Case it2(1)
                        Case 0
                            list1volta_Templateinizio.Add(IO.Path.Combine(Strumenti.Programma.Folder_Templates(), it2(0)))
                        Case 1
                            list1volta_Templatefine.Add(IO.Path.Combine(Strumenti.Programma.Folder_Templates(), it2(0)))
                        Case 2
                            listxUI_Template.Add(IO.Path.Combine(Strumenti.Programma.Folder_Templates(), it2(0)))
                    End Select
                Next
            Else

                ' Title example: "3|Impianti|..." gives "3. Impianti".
                Dim tAndIndex As String = lr(0) & ". " & lr(1)
                col = New CollStampaAutomatica(tAndIndex, CStr(ir), lr(2))

                ' Fields come in triples starting at index 3; a line ending with an incomplete
                ' triple makes the indexing fail, and that triple is skipped.
                For i1 As Integer = 3 To lr.Count - 1 Step 3

                    Dim campo1 As String
                    ' A field may be written "CAMPO+extra"; the part before "+" is the field name.
                    If lr(i1).Contains("+") Then
                        campo1 = lr(i1).Split("+"c)(0)
                    Else
                        campo1 = lr(i1)
                    End If
                    Dim descr As String = lr(i1 + 1)
                    Dim idx As Integer = CInt(lr(i1 + 2))
                    Dim infosup As String = ""
                    If lr(i1).Contains("+") Then
                        Dim ri() As String = lr(i1).Split("+"c)
                        ' Type 5 needs two "+" parts for combo items and text key, so
                        ' "X+a\b+KEY\lbl" gives Infosup "a\b+KEY\lbl"; other types keep only the
                        ' first extra part.
                        Select Case idx
                            Case 5
                                infosup = ri(1) & "+" & ri(2)
                            Case Else
                                infosup = ri(1)
                        End Select

                    End If

                    ' The item tag is the field's position in the line (3, 6, 9 …), unique within
                    ' a chapter.
                    Dim sa1 As New ClassStampaAutomatica(CStr(i1), campo1, descr, idx, infosup)
                    col.Add(sa1)
                Next
                listSA.Add(col)
            End If
            tx = sr.ReadLine()
            ir += 1

        Loop
        sr.Close()

    End Sub

    ''' <summary>
    ''' Builds default values from project data, keyed in upper case to match the lookups in
    ''' InitWizardPage. The first unit's project texts are used for the building (an empty text
    ''' object when missing). Dictionary.Add raises on a duplicate key; here the error is skipped
    ''' and the first value kept.
    ''' </summary>
    Private Function Precompilare(_datigenerali As Elementi.DatiGeneraliPerStampa) As Dictionary(Of String, String)


        On Error Resume Next

        Dim tp As Archivi.clTestiProgetto = p_prog.IstanzaTestiLegge10(Me.ed.UnitàImmobiliari(0).GUID)

        If tp Is Nothing Then
            tp = New Archivi.clTestiProgetto
        End If
        Dim dict1 As New Dictionary(Of String, String)
        'Committente
        dict1.Add("committente".ToUpper, _datigenerali.RecuperoCommittente.Cognome & " " & _datigenerali.RecuperoCommittente.titolo & " " & _datigenerali.RecuperoCommittente.Nome)
        dict1.Add("progettistaimpiantitermici".ToUpper, _datigenerali.RecuperoProgettistaImpiantiTermici.Cognome & " " & _datigenerali.RecuperoProgettistaImpiantiTermici.titolo & " " & _datigenerali.RecuperoProgettistaImpiantiTermici.Nome)
        dict1.Add("ProgettistaIsolamentoTermico".ToUpper, _datigenerali.RecuperoProgettistaIsolamentoTermico.Cognome & " " & _datigenerali.RecuperoProgettistaIsolamentoTermico.titolo & " " & _datigenerali.RecuperoProgettistaIsolamentoTermico.Nome)
        dict1.Add("ProgettistaSistemaRicambioAria".ToUpper, _datigenerali.RecuperoProgettistaSistemaRicambioAria.Cognome & " " & _datigenerali.RecuperoProgettistaSistemaRicambioAria.titolo & " " & _datigenerali.RecuperoProgettistaSistemaRicambioAria.Nome)
        dict1.Add("dlisolamentoedificio".ToUpper, _datigenerali.RecuperoDLIsolamentoEdificio.Cognome & " " & _datigenerali.RecuperoDLIsolamentoEdificio.titolo & " " & _datigenerali.RecuperoDLIsolamentoEdificio.Nome)
        dict1.Add("dlimpiantitermici".ToUpper, _datigenerali.RecuperoDLImpiantiTermici.Cognome & " " & _datigenerali.RecuperoDLImpiantiTermici.titolo & " " & _datigenerali.RecuperoDLImpiantiTermici.Nome)
        dict1.Add("DirettoreLavoriSistemaRicambioAria".ToUpper, _datigenerali.RecuperoDirettoreLavoriSistemaRicambioAria.Cognome & " " & _datigenerali.RecuperoDirettoreLavoriSistemaRicambioAria.titolo & " " & _datigenerali.RecuperoDirettoreLavoriSistemaRicambioAria.Nome)
        dict1.Add("progIll".ToUpper, _datigenerali.RecuperoProgettistaIlluminazione.Cognome & " " & _datigenerali.RecuperoProgettistaIlluminazione.titolo & " " & _datigenerali.RecuperoProgettistaIlluminazione.Nome)
        dict1.Add("dliIll".ToUpper, _datigenerali.RecuperoDLIlluminazione.Cognome & " " & _datigenerali.RecuperoDLIlluminazione.titolo & " " & _datigenerali.RecuperoDLIlluminazione.Nome)
        dict1.Add("tecnicocertificatore".ToUpper, _datigenerali.RecuperoTecnicoCertificatore.Cognome & " " & _datigenerali.RecuperoTecnicoCertificatore.titolo & " " & _datigenerali.RecuperoTecnicoCertificatore.Nome)
        'risposte domande Elaborato
        If p_prog.L10_stampa_N1 <> 0 Then dict1.Add("PIAED".ToUpper, p_prog.L10_stampa_N1.ToString)
        If p_prog.L10_stampa_N2 <> 0 Then dict1.Add("PROED".ToUpper, p_prog.L10_stampa_N2.ToString)
        If p_prog.L10_stampa_N3 <> 0 Then dict1.Add("ELABED".ToUpper, p_prog.L10_stampa_N3.ToString)

        'dati presi da prescrizioni
        If Not ed.Prescrizioni Is Nothing Then
            If ed.Prescrizioni.Count > 0 Then
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Presente Then dict1.Add("RIFLCOP".ToUpper, "X")
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Testo <> "" Then dict1.Add("DESCRIFL".ToUpper, ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Testo)
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Valore1 <> 0 Then dict1.Add("RIFLCOP_PIANE".ToUpper, ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Valore1.ToString("N2"))


                ' Reflectance above 0.65 counts as verified: 0.70 → "Verificato", 0.65 → "Non
                ' Verificato".
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Valore1 > 0.65 Then
                    dict1.Add("RiflCOP_piane_Verifica".ToUpper, "Verificato")
                Else
                    dict1.Add("RiflCOP_piane_Verifica".ToUpper, "Non Verificato")
                End If

                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Valore2 <> 0 Then dict1.Add("RIFLCOP_FALDA".ToUpper, ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.MaterialiElevataRiflettanza).Valore2.ToString("N2"))


                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.tecPassivaCop).Presente Then dict1.Add("TECNPASS".ToUpper, "X")
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.tecPassivaCop).Testo <> "" Then dict1.Add("DESCTECNPASS".ToUpper, ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.tecPassivaCop).Testo)
                If ed.Prescrizioni.Find(Archivi.Edificio.Prescrizione.E_TIPO.SistemiMecc).Presente Then dict1.Add("SISTREG".ToUpper, "X")
            End If
        End If

        'risposte domande testo impianto
        If tp.Testo_CondPrevista_Continua Then dict1.Add("Cond1".ToUpper, "X")
        If p_prog.L10_stampa_N3 <> 0 Then dict1.Add("Cond2".ToUpper, p_prog.L10_stampa_N3.ToString)
        dict1.Add("CentralinaReg".ToUpper, tp.Testo_CENTER)
        ' Format "0" rounds to a whole number, e.g. 2.6 → "3".
        dict1.Add("NlivRegCentr".ToUpper, Format(tp.Testo_24_CENTER, "0"))
        dict1.Add("NAppContZona".ToUpper, Format(tp.Testo_NAPPCONT, "0"))
        If tp.Testo_CondPrevista_Continua Then dict1.Add("Est1".ToUpper, "X")
        ' Exactly one of Est1/Est2 is set, depending on the same flag that sets Cond1.
        If Not tp.Testo_CondPrevista_Continua Then dict1.Add("Est2".ToUpper, "X")
        dict1.Add("DescAppContZona".ToUpper, tp.Testo_APPCONT)
        dict1.Add("consAuxContZona".ToUpper, Format(tp.Testo_AuxAPPCONT, "0"))
        dict1.Add("TipologiaImp".ToUpper, tp.Testo_TIP)
        dict1.Add("SistGenImp".ToUpper, tp.Testo_GEN)
        dict1.Add("SistTermImp".ToUpper, tp.Testo_TER)
        dict1.Add("SistContImp".ToUpper, tp.Testo_CON)
        dict1.Add("SistDistImp".ToUpper, tp.Testo_DIS)
        dict1.Add("SistVentForz".ToUpper, tp.Testo_VEN)
        dict1.Add("SistAccTerm".ToUpper, tp.Testo_ACC)
        dict1.Add("SistProdACS".ToUpper, tp.Testo_PROACS)
        dict1.Add("SistDistACS".ToUpper, tp.Testo_DISACS)
        dict1.Add("TRATCONDH2O".ToUpper, tp.Testo_TRATTAMENTO_H2O)
        ' Water hardness gets one decimal and a unit, e.g. 15 → "15.0 gradi francesi" with
        ' separators from the current culture.
        dict1.Add("DurezAcqua".ToUpper, (Format(tp.Testo_DUR, "#,##0.0") & " gradi francesi"))
        dict1.Add("FILTROSICUR".ToUpper, tp.Testo_FILTROSICUREZZA)
        dict1.Add("CONTVOL".ToUpper, tp.Testo_CONTVOL)
        dict1.Add("CONTVOLACS".ToUpper, tp.Testo_CONTVOLACS)
        dict1.Add("CondEvac".ToUpper, tp.Testo_CONDEV)
        dict1.Add("TrattAcqua".ToUpper, tp.Testo_TRACS)
        dict1.Add("IsolTubaz".ToUpper, tp.Testo_ISOLDIS)


        'CHK Impianti
        dict1.Add("RequisitiMinimi_Tecnologici".ToUpper, IIf(tp.Legge90_chkImpiantiTecnologiciIdricoSanitari_RequisitiMinimi, "Si", "No"))
        dict1.Add("RequisitiMinimi_Illuminazione".ToUpper, IIf(tp.Legge90_chkImpiantiIlluminazione_RequisitiMinimi, "Si", "No"))
        dict1.Add("RequisitiMinimi_Ventilazione".ToUpper, IIf(tp.Legge90_chkImpiantiVentilazione_RequisitiMinimi, "Si", "No"))

        dict1.Add("NPiante".ToUpper, p_prog.L10_stampa_N1.ToString)
        dict1.Add("NSchemi".ToUpper, p_prog.L10_stampa_N4.ToString)
        ' Table count: opaque only → opaque count, ground floors only → floor count, both → their
        ' sum (5 + 2 → "7"), neither → "0".
        If p_prog.L10_stampa_StruttureOpache OrElse p_prog.L10_stampa_PavimentiSuTerreno Then
            If p_prog.L10_stampa_StruttureOpache And Not p_prog.L10_stampa_PavimentiSuTerreno Then
                dict1.Add("NTabelle".ToUpper, p_prog.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate.ToString)
            ElseIf Not p_prog.L10_stampa_StruttureOpache And p_prog.L10_stampa_PavimentiSuTerreno Then
                dict1.Add("NTabelle".ToUpper, p_prog.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati.ToString)
            Else
                dict1.Add("NTabelle".ToUpper, (p_prog.IstanzaProprieta.ContaOpacheNonVetro_Utilizzate + p_prog.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati).ToString)
            End If
        Else
            dict1.Add("NTabelle".ToUpper, "0")
        End If

        Return dict1

    End Function


    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        Me.AdvTree1.CollapseAll()
    End Sub

    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click

        ' Toggles the selected node: expands it if collapsed, otherwise collapses it, and keeps it
        ' in view.
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If Not AdvTree1.SelectedNode.Expanded Then
            AdvTree1.SelectedNode.Expand()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.Collapse()
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        Me.AdvTree1.ExpandAll()
    End Sub


    ''' <summary>
    ''' Selects the first wizard page whose tag equals the clicked node's tag; since Mostra retags
    ''' pages with the selected unit's index, a chapter node such as "4_2" finds its page.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(sender As DevComponents.AdvTree.AdvTree, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        'seleziono la wizardpage corrispondente al click

        On Error Resume Next
        Dim temp As String = sender.SelectedNode.Tag
        For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages
            If Not w.Tag Is Nothing Then
                If w.Tag.ToString = temp Then
                    Me.Wizard1.SelectedPage = w
                    Exit For
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Order matters: optional copy to all units, then Salvatutto so memory holds the screen
    ''' values, then chapters and attachments are saved, and only then is Stampa raised.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        'qua devo verificare se effettuare o non effettuare la copia degli elementi delle altre UI

        If Me.CheckBoxCopiarisultati.Checked Then

            ' When copying is on, the other units receive the first unit's chapter collections
            ' before printing.
            CopiaxogniUI()

        End If

        Salvatutto()
        If Not Me.ctrCapitoliRelazione Is Nothing Then Me.ctrCapitoliRelazione.SalvaCapitoli()
        Me.ctrAllegatiRelazione.Salva_Dati_DiProgetto()
        RaiseEvent Stampa()
    End Sub

    ''' <summary>
    ''' Keeps the tree in step with pages moved by Next/Back.
    ''' </summary>
    Private Sub Wizard1_WizardPageChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardPageChangeEventArgs) Handles Wizard1.WizardPageChanged
        'gestione della selezione della nuova pagina selezionata nell'albero

        On Error Resume Next

        If AdvTree1.Nodes.Count = 0 Then
            Exit Sub
        End If
        ' The attachments page maps to the last top node, which initAlbero1 always adds as
        ' "Stampa".
        If Me.Wizard1.SelectedPage.Tag.ToString = "stampa" Then
            AdvTree1.SelectedNode = AdvTree1.Nodes(AdvTree1.Nodes.Count - 1)
        Else
            ' Centralized heating has a single top node, so only its children are searched.
            If ed.CENTRALIZZATO_Riscaldamento Then
                For Each n As DevComponents.AdvTree.Node In AdvTree1.Nodes(0).Nodes
                    'loop sui capitoli
                    If n.Tag.ToString = Me.Wizard1.SelectedPage.Tag.ToString Then
                        AdvTree1.SelectedNode = n
                        Exit Sub
                    End If
                Next
            Else
                ' Looks in the first N top nodes, N being the number of units, for a child whose
                ' tag equals the current page tag.
                For i As Integer = 0 To ed.UnitàImmobiliari.Count - 1
                    For Each n As DevComponents.AdvTree.Node In AdvTree1.Nodes.Item(i).Nodes
                        If n.Tag.ToString = Me.Wizard1.SelectedPage.Tag.ToString Then
                            AdvTree1.SelectedNode = n
                            Exit Sub
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' When checked, the first unit's data are copied to all others, and their tree nodes and pages
    ''' are disabled so only the first unit can be edited. When unchecked, everything is enabled
    ''' again, but copied data stay as they are.
    ''' </summary>
    Private Sub CheckBoxCopiarisultati_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCopiarisultati.CheckedChanged
        'qui devo disabilitare il controllo
        'su tutti i nodi che non sono li zero
        'su tutte le pagine del wizard non associate alla pagina 0 di albero1

        On Error Resume Next
        If Me.CheckBoxCopiarisultati.Checked Then
            'se selezionato

            CopiaxogniUI()
            ' Unit nodes from index 1 on are disabled; node 0 stays editable as the source.
            For i As Integer = 1 To ed.UnitàImmobiliari.Count - 1
                AdvTree1.Nodes(i).Enabled = False
                AdvTree1.Nodes(i).Expanded = False
                For Each nodo In AdvTree1.Nodes(i).Nodes
                    CType(nodo, DevComponents.AdvTree.Node).Enabled = False
                Next
                For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages
                    ' Pages are matched with Contains, so "_1" also matches a tag like "4_12".
                    If w.Tag.ToString.Contains("_" & CStr(i)) Then
                        w.Enabled = False
                    End If
                Next
            Next
        Else

            For i As Integer = 1 To ed.UnitàImmobiliari.Count - 1
                AdvTree1.Nodes(i).Enabled = True
                AdvTree1.Nodes(i).ExpandAll()
                For Each nodo In AdvTree1.Nodes(i).Nodes
                    CType(nodo, DevComponents.AdvTree.Node).Enabled = True
                Next
            Next
            For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages
                w.Enabled = True

            Next

        End If
    End Sub

    Private Sub WizardPage1_NextButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)
        On Error Resume Next

        If Not ed.CENTRALIZZATO_Riscaldamento Then
            For i As Integer = 1 To ed.UnitàImmobiliari.Count - 1
                If Me.CheckBoxCopiarisultati.Checked Then
                    If Me.Wizard1.SelectedPage.Tag.ToString.Contains(ed.UnitàImmobiliari(i).Nome) Then
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    Private Sub WizardPage1_BackButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        On Error Resume Next
        If Not ed.CENTRALIZZATO_Riscaldamento Then
            For i As Integer = 1 To ed.UnitàImmobiliari.Count - 1
                If Me.CheckBoxCopiarisultati.Checked Then
                    If Me.Wizard1.SelectedPage.Tag.ToString.Contains(ed.UnitàImmobiliari(i).Nome) Then
                        Me.Wizard1.SelectedPage = Me.Wizard1.WizardPages(plistmadre("0")(0).Count - 1)
                        Exit For
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Flattens one key's collections into field → string, with later duplicates overwriting
    ''' earlier ones, and writes the result to XML through SalvaXML. Unknown keys (e.g. a unit
    ''' outside plistmadre) give an empty dictionary, which is still saved. The string forms match
    ''' what InitWizardPage expects when reading them back.
    ''' </summary>
    Public Function Dictionary(ByVal nomeUI As String) As Dictionary(Of String, String)

        On Error Resume Next
        Dim dict As New Dictionary(Of String, String)
        'qui restituisco il dictionary
        If plistmadre.ContainsKey(nomeUI) Then
            For Each col As CollStampaAutomatica In plistmadre(nomeUI)
                For Each SA In col
                    ' Missing values become a single space, so every field has an entry.
                    If SA.Valore Is Nothing Then SA.Valore = " "
                    Dim campo As String = SA.Campo.ToUpper
                    Select Case SA.Tipoinfo
                        ' Check types become "X" when Valore parses as True, otherwise " ".
                        Case 1, 4
                            Dim t = False
                            Boolean.TryParse(SA.Valore, t)
                            If t Then
                                If dict.ContainsKey(campo) Then
                                    dict(campo) = "X"
                                Else
                                    dict.Add(campo, "X")
                                End If
                            Else
                                If dict.ContainsKey(campo) Then
                                    dict(campo) = " "
                                Else
                                    dict.Add(campo, " ")
                                End If
                            End If
                        Case 2
                            Dim t As Double
                            ' Non-numeric or empty text becomes 0, e.g. "abc" → "0"; CStr uses the
                            ' current culture, so 3.5 may appear as "3,5".
                            If SA.Valore = "" OrElse Not IsNumeric(SA.Valore) Then
                                t = 0
                            Else
                                t = CDbl(SA.Valore)
                            End If
                            If dict.ContainsKey(campo) Then
                                dict(campo) = CStr(t)
                            Else
                                dict.Add(campo, CStr(t))
                            End If
                        Case 7
                            Dim tx As String = CStr(SA.Valore)
                            If dict.ContainsKey(campo) Then
                                dict(campo) = tx
                            Else
                                dict.Add(campo, tx)
                            End If
                        ' Type 8 writes one of two fixed Si/No strings; InitWizardPage compares
                        ' against the first of them.
                        Case 8
                            Dim t = False
                            Boolean.TryParse(SA.Valore, t)
                            If t Then
                                If dict.ContainsKey(campo) Then
                                    dict(campo) = "[x] Si       [ ] No"
                                Else
                                    dict.Add(campo, "[x] Si       [ ] No")
                                End If
                            Else
                                If dict.ContainsKey(campo) Then
                                    dict(campo) = "[ ] Si       [x] No"
                                Else
                                    dict.Add(campo, "[ ] Si       [x] No")
                                End If
                            End If
                        Case 12
                            Dim tx As String = CStr(SA.Valore)
                            If dict.ContainsKey(campo) Then
                                dict(campo) = tx
                            Else
                                dict.Add(campo, tx)
                            End If
                        Case Else
                            Dim tx As String = CStr(SA.Valore)
                            If dict.ContainsKey(campo) Then
                                dict(campo) = tx
                            Else
                                dict.Add(campo, tx)
                            End If
                    End Select
                Next
            Next
        End If
        ' Saving here means every call, including the ones from Cancel, overwrites the key's XML
        ' file.
        SalvaXML(nomeUI, dict)
        Return dict
    End Function


    ''' <summary>
    ''' Returns only image fields (type 7) as upper-case field → path; missing paths become a single
    ''' space. A duplicate field raises on Add and is skipped.
    ''' </summary>
    Public Function Dictionaryim(ByVal nomeUI As String) As Dictionary(Of String, String)

        On Error Resume Next
        Dim dict As New Dictionary(Of String, String)
        'qui restituisco il dictionary
        If plistmadre.ContainsKey(nomeUI) Then
            For Each col As CollStampaAutomatica In plistmadre(nomeUI)
                For Each SA In col
                    Select Case SA.Tipoinfo
                        Case 7
                            If SA.Valore Is Nothing Then SA.Valore = " "
                            Dim tx As String = CStr(SA.Valore)
                            dict.Add(SA.Campo.ToUpper, tx)
                    End Select
                Next
            Next
        End If
        Return dict

    End Function

    ''' <summary>
    ''' Copies every page's controls into the collection whose tag equals the page tag, so only the
    ''' unit currently shown is updated. Called before tree navigation, copying, finishing and
    ''' cancelling, so memory holds what is on screen.
    ''' </summary>
    Private Sub Salvatutto()
        On Error Resume Next
        'elemento che salva lo stato corrente dell'ui sulla struttura in memoria
        Dim obj As TableLayoutPanel
        For Each w As DevComponents.DotNetBar.WizardPage In Me.Wizard1.WizardPages
            Dim tagname = CStr(w.Tag)
            For Each ky In plistmadre
                For Each col As CollStampaAutomatica In ky.Value
                    If Not (col.Tag = tagname) Then Continue For
                    For i As Integer = 0 To col.Count - 1
                        ' Assumes the first control of a data page is its table; the chapters and
                        ' attachments pages have no matching collection and are skipped by the tag
                        ' check.
                        obj = CType(w.Controls(0), TableLayoutPanel)
                        For Each ctr In obj.Controls

                            If ctr.Tag = col(i).Tag Then
                                Select Case col(i).Tipoinfo
                                    Case 0, 9, 11
                                        Dim ctr1 As ctrtext = ctr
                                        col(i).Valore = ctr1.Txtbox.Text
                                    Case 1, 8
                                        Dim ctr1 As ctrcheck = ctr
                                        ' Check types store a Boolean, which Dictionary later
                                        ' parses back.
                                        col(i).Valore = ctr1.chkboxTitolo.Checked
                                    Case 2
                                        Dim ctr1 As ctrnumero = ctr
                                        col(i).Valore = ctr1.txtboxvalore.Text
                                    Case 3
                                        Dim ctr1 As ctrcombo = ctr
                                        If Not ctr1.combo.SelectedItem Is Nothing Then col(i).Valore = ctr1.combo.SelectedItem.ToString
                                    Case 4
                                        Dim ctr1 As ctrcheck_text = ctr
                                        col(i).Valore = ctr1.chkboxTitolo.Checked
                                        ' Companion text for type 4 is kept in an element named by
                                        ' the Infosup key, created on first save.
                                        Dim cx As ClassStampaAutomatica = col.GetElemento(col(i).Infosup.Split("\"c)(0))
                                        If cx Is Nothing Then
                                            cx = New ClassStampaAutomatica(CStr(col.Count - 1), "Text checkbox", col(i).Infosup.Split("\"c)(0), 0, "")
                                            col.Add(cx)
                                        End If
                                        cx.Valore = ctr1.txtbox.Text
                                    Case 5
                                        Dim ctr1 As ctrcombo_text = ctr
                                        If Not ctr1.combo.SelectedItem Is Nothing Then col(i).Valore = ctr1.combo.SelectedItem.ToString
                                        Dim cx As ClassStampaAutomatica = col.GetElemento(col(i).Infosup.Split("+"c)(1).Split("\"c)(0))
                                        If cx Is Nothing Then
                                            cx = New ClassStampaAutomatica(CStr(col.Count - 1), "Text checkbox", col(i).Infosup.Split("+"c)(1).Split("\"c)(0), 0, "")
                                            col.Add(cx)
                                        End If
                                        cx.Valore = ctr1.txtbox.Text
                                    Case 6
                                        Dim ctr1 As ctrPersonaCompleta = ctr
                                        col(i).Valore = ctr1.txtboxCognome.Text
                                        ' Each person sub-field gets an element keyed
                                        ' Campo_suffix, created when missing.
                                        CercaOCreaElemento(col, i, ctr1.txtbox_CF, "CF")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_Nato, "NatoA")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_NatoPROV, "NatoPROV")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_data, "NatoData")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_indirizzo, "Indirizzo")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_Alboprof, "Alboprof")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_AlboprofN, "Alboprofn")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_cell, "Cell")
                                        CercaOCreaElemento(col, i, ctr1.txtbox_email, "Email")


                                    Case 7
                                        Dim ctr1 As ctrimmagine = ctr
                                        col(i).Valore = ctr1.TextBox1.Text
                                    Case 10, 15
                                        Dim ctr1 As ctrGridStampaAutomatica = ctr
                                        ' Grids save their own data; types 10 and 15 put nothing
                                        ' into the collection.
                                        ctr1.Salva_isolante()
                                    Case 12
                                        Dim ctr1 As ctrdata = ctr
                                        ' Stores the picked date as short-date text in the current
                                        ' culture.
                                        col(i).Valore = ctr1.txtboxvalore.Value.ToShortDateString
                                    Case 14
                                        Dim ctr1 As ctrGridStampaAutomatica = ctr
                                        ctr1.Salva_isolante()
                                        col(i).Valore = ""
                                        'qui ho bisogno di una stringa concatenante che tenga conto del numero delle righe
                                        For I2 As Integer = 1 To ctr1.gridStrutture.RowCount
                                            col(i).Valore += ctr1.gridStrutture.Item(I2, 4).Text & ","
                                        Next
                                End Select

                            End If
                        Next
                    Next
                Next
            Next
        Next


    End Sub
    ''' <summary>
    ''' Finds or creates the element keyed Campo + "_" + suffix and sets its value from the text
    ''' box. The box is typed Object, so .Text is resolved at run time.
    ''' </summary>
    Private Shared Sub CercaOCreaElemento(col As CollStampaAutomatica, i As Integer, ctr1_txtbox_CF As Object, campo As String)
        Dim cx As ClassStampaAutomatica = col.GetElemento(col(i).Campo & "_" & campo)
        If cx Is Nothing Then
            cx = New ClassStampaAutomatica(CStr(col.Count - 1), campo, col(i).Campo & "_" & campo, 0, "")
            col.Add(cx)
        End If
        cx.Valore = ctr1_txtbox_CF.Text
    End Sub

    ''' <summary>
    ''' Saves the screen first, then sets each chapter of every later key to the same collection
    ''' object as the first key's chapter at that index. Later edits to one therefore show in all,
    ''' and the copied collections keep the first unit's tag suffix.
    ''' </summary>
    Private Sub CopiaxogniUI()
        'qua carica i valori dell'attuale situazione
        On Error Resume Next
        Salvatutto()

        'qui copio per ogni UI
        For i As Integer = 1 To plistmadre.Count - 1
            For j As Integer = 0 To plistmadre.Values(i).Count - 1
                plistmadre.Values(i)(j) = plistmadre.Values(0)(j)
            Next
        Next

    End Sub

    ''' <summary>
    ''' RelazioneENREAL and RelazioneENAlt use one fixed file each; every other type uses
    ''' "StampaAutomatica_" plus the sanitized key name, so distinct names that sanitize alike share
    ''' a file.
    ''' </summary>
    Public Sub SalvaXML(ByVal nomeUI As String, ByVal dict As Dictionary(Of String, String))

        On Error Resume Next
        Dim expath As String = String.Empty
        Select Case cosastampo
            Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL
                expath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaModello2_15459.xml")
            Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt
                expath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaDiagnosiDinamica.xml")
            Case Else
                expath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaAutomatica_" & bonificaNomeXML(nomeUI) & ".xml")
        End Select

        ' The file is overwritten; any failure (e.g. the path cannot be opened) is skipped and
        ' nothing is written.
        Dim sw As New System.IO.StreamWriter(expath)
        Dim xml As New Xml.XmlTextWriter(sw)

        WriteXml(xml, dict)
        xml.Close()
        sw.Close()

    End Sub

    ''' <summary>
    ''' Uses the same file-name rule as SalvaXML. A missing file leaves dict untouched; otherwise
    ''' ReadXml replaces it entirely with the file contents.
    ''' </summary>
    Public Sub CaricaDaXML(ByVal nomeUI As String, ByRef dict As Dictionary(Of String, String))

        On Error Resume Next

        Dim strpath As String = String.Empty
        Select Case cosastampo
            Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENREAL
                strpath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaModello2_15459.xml")
            Case Archivi.ClGlobal.E_COSA_STAMPO.RelazioneENAlt
                strpath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaDiagnosiDinamica.xml")
            Case Else
                strpath = IO.Path.Combine(Archivi.ClGlobal.folderTemp, "StampaAutomatica_" & bonificaNomeXML(nomeUI) & ".xml")

        End Select

        Dim fi As New System.IO.FileInfo(strpath)
        If Not fi.Exists Then
            Exit Sub
        End If
        Dim sr As New System.IO.StreamReader(strpath)
        Dim xr As New Xml.XmlTextReader(sr)
        ' No resolver, so no external resources referenced by the document are fetched.
        xr.XmlResolver = Nothing

        ReadXml(xr, dict)
        xr.Close()
        sr.Close()

    End Sub

    ''' <summary>
    ''' Every character that is not an ASCII letter, digit or space becomes "_": "Unità 1/A" →
    ''' "Unit_ 1_A".
    ''' </summary>
    Public Shared Function bonificaNomeXML(ByVal stringa As String) As String
        Try
            Return System.Text.RegularExpressions.Regex.Replace(stringa, "[^a-zA-Z0-9 ]", "_")
        Catch ex As Exception
            Return stringa
        End Try
    End Function

    Private Sub WriteXml(writer As Xml.XmlWriter, dict As Dictionary(Of String, String))
        On Error Resume Next
        writer.WriteStartDocument()
        writer.WriteStartElement("DatiInput")
        ' Writes the last index rather than the size: 3 entries → "2", an empty dictionary → "-1";
        ' ReadXml loops from 0 to that number.
        writer.WriteElementString("count", CStr(dict.Count - 1))
        For Each ky As KeyValuePair(Of String, String) In dict
            writer.WriteElementString("key", ky.Key)
            writer.WriteElementString("value", ky.Value)
        Next
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Expects DatiInput with count and then alternating key/value elements as WriteXml writes
    ''' them. dict is replaced with a new dictionary, so only the file contents remain. With count
    ''' "2", three pairs are read; with "-1", none.
    ''' </summary>
    Private Sub ReadXml(reader As Xml.XmlReader, ByRef dict As Dictionary(Of String, String))
        'quando non ho nessun valore non eseguo la lettura
        On Error Resume Next
        dict = New Dictionary(Of String, String)
        Dim key As String
        Dim valore As String
        ' ReadStartElement first moves past the XML declaration to the root, so the file's own
        ' header is accepted.
        reader.ReadStartElement("DatiInput")
        Dim count As Integer
        If reader.Name = "count" Then
            count = CInt(reader.ReadElementString("count"))
        End If
        For i As Integer = 0 To count
            key = String.Empty
            valore = String.Empty
            If reader.Name = "key" Then
                key = reader.ReadElementString("key")
            End If
            If reader.Name = "value" Then
                valore = reader.ReadElementString("value")
            End If
            ' A repeated key raises on Add and is skipped, so the first occurrence wins.
            dict.Add(key, valore)
        Next
    End Sub

    ''' <summary>
    ''' The "Salva e chiudi" button: optional copy, screen saved to memory, then Dictionary is
    ''' called per key only for its side effect of writing XML; the returned dictionaries are
    ''' discarded.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        'salvo l'ui correntemente selezionata se ho selezionato copia
        On Error Resume Next
        If Me.CheckBoxCopiarisultati.Checked Then

            CopiaxogniUI()

        End If

        Salvatutto()

        Dim dict1 As Dictionary(Of String, String)

        ' Centralized heating has only the "Edificio" key. This checks only the heating flag, so
        ' for the other single-key print types the per-unit names looked up below have no entry
        ' and empty dictionaries are saved.
        If ed.CENTRALIZZATO_Riscaldamento Then
            dict1 = Dictionary("Edificio")
        Else
            For i As Integer = 0 To ed.UnitàImmobiliari.Count - 1
                If Not IsNothing(GUIDsolo1UI) Then
                    If Not (GUIDsolo1UI.Contains(ed.UnitàImmobiliari(i).GUID)) Then Continue For
                End If
                ' Keys follow unit names, so a SuperBonus unit stored under its suffixed name
                ' finds no entry and gets an empty file.
                dict1 = Dictionary(ed.UnitàImmobiliari(i).Nome)
            Next
        End If
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Draws a silver separator along the panel's left edge.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel1.Height)
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs)
        CopiaxogniUI()
    End Sub

    ''' <summary>
    ''' Saves the screen into the current unit's collections before the tree selection changes,
    ''' since the same pages are then retagged for another unit. With a single key there is no other
    ''' unit to switch to.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        'qunado non esistono UI non salvo lo stato attuale
        On Error Resume Next
        If plistmadre.Count = 1 Then Exit Sub
        Salvatutto()
    End Sub
    ''' <summary>
    ''' Converts the selected node to a top-level position: a unit node gives its own index and a
    ''' chapter its parent's. Capitoli and Stampa have no parent, so IndexOf returns -1 and nothing
    ''' is reloaded.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        'qunado non esistono UI non lo stato attuale
        On Error Resume Next
        If plistmadre.Count = 1 Then Exit Sub
        Dim indice As Integer
        If e.Node.Name = "U" Then
            indice = AdvTree1.Nodes.IndexOf(e.Node)
        Else
            indice = AdvTree1.Nodes.IndexOf(e.Node.Parent)
        End If
        If indice >= 0 Then Mostra(indice)

    End Sub
    ''' <summary>
    ''' Moves to the same chapter of the previous unit by rebuilding the node name: "4_2" → "4_1".
    ''' Top-level nodes have no parent and are ignored.
    ''' </summary>
    Private Sub btnSu_Click(sender As Object, e As EventArgs) Handles btnSu.Click
        On Error Resume Next

        Dim mynodo = AdvTree1.SelectedNode
        If mynodo.Parent Is Nothing Then Exit Sub
        'devo quindi controllare che esista un'altra istanza del nodo
        Dim stre As String = mynodo.Name
        Dim stre1 As String = mynodo.Name.Split("_"c)(1)
        Dim indice As Integer = CInt(stre1)

        If indice > 0 Then
            indice -= 1
            ' If no node has that name (e.g. a unit outside the filter), SelectedNode becomes
            ' Nothing and nothing is scrolled.
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(String.Format("{0}_{1}", stre.Split("_"c)(0), indice.ToString))
            If AdvTree1.SelectedNode IsNot Nothing Then
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

    End Sub

    Private Sub btnGiu_Click(sender As Object, e As EventArgs) Handles btnGiu.Click
        On Error Resume Next

        Dim mynodo = AdvTree1.SelectedNode
        If mynodo.Parent Is Nothing Then Exit Sub
        'devo quindi controllare che esista un'altra istanza del nodo
        Dim stre As String = mynodo.Name
        Dim stre1 As String = mynodo.Name.Split("_"c)(1)
        Dim indice As Integer = CInt(stre1)

        ' The upper check lets the index reach the unit count, e.g. 3 units: "4_2" → "4_3"; that
        ' name does not exist and SelectedNode becomes Nothing.
        If indice < Archivi.ClGlobal.edificio.UnitàImmobiliari.Count Then
            indice += 1
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(String.Format("{0}_{1}", stre.Split("_"c)(0), indice.ToString))
            If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()
        End If

    End Sub

    ''' <summary>
    ''' Copies the current chapter page to each checked unit. It remembers the control tags, saves
    ''' the screen, then for each checked index n retags the controls and the page to suffix n and
    ''' calls Salvatutto, so the same on-screen values are written into that unit's collection.
    ''' Finally the original tags are restored. Requires a chapter node to be selected and the page
    ''' to contain a table.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        On Error Resume Next
        PanelCopiaUI.Visible = False
        Application.DoEvents()

        If CheckedListBox1.CheckedItems.Count > 0 Then

            Dim mynodo = AdvTree1.SelectedNode
            If mynodo.Parent Is Nothing Then Exit Sub
            If Me.Wizard1.SelectedPage.Controls(0) Is Nothing OrElse TypeOf Me.Wizard1.SelectedPage.Controls(0) IsNot TableLayoutPanel Then Exit Sub

            Dim tabella As TableLayoutPanel = CType(Me.Wizard1.SelectedPage.Controls(0), TableLayoutPanel)
            Dim tagnamevecchio As String = mynodo.Name.Split("_"c)(0)
            Dim lv As New List(Of String)()
            Dim i As Integer
            Dim tagvuovo As String
            Dim SO As String
            For Each ctr In tabella.Controls
                If TypeOf ctr Is ctrTitolo Then
                    Continue For
                End If
                ' lv keeps the original tags in control order; the retag and restore loops below
                ' rely on that same order.
                lv.Add(ctr.tag)
            Next
            Salvatutto()
            For j As Integer = 0 To CheckedListBox1.CheckedIndices.Count - 1
                i = 0
                ' The checked index is used as the unit suffix, which holds because the list
                ' contains every unit in building order.
                SO = CheckedListBox1.CheckedIndices(j).ToString
                For Each ctr In tabella.Controls
                    If TypeOf ctr Is ctrTitolo Then
                        Continue For
                    End If
                    If TypeOf ctr Is ctrGridStampaAutomatica Then
                        ' Grids are pointed at the target unit's GUID so their own save writes to
                        ' that unit.
                        CType(ctr, ctrGridStampaAutomatica).GUID_certificazione = CType(Me.CheckedListBox1.CheckedItems(j), Archivi.Edificio.UnitàImmobiliare).GUID
                    End If

                    ' Example: control "6_0" copied to index 2 becomes "6_2".
                    tagvuovo = lv(i).Split("_"c)(0) & "_" & SO
                    ctr.tag = tagvuovo
                    i += 1
                Next
                tagvuovo = tagnamevecchio & "_" & SO
                ' With the page tag set to the chapter base plus n, Salvatutto finds unit n's
                ' collection, e.g. "4_2".
                Me.Wizard1.SelectedPage.Tag = tagvuovo
                Salvatutto()
            Next

            ' Restores the page tag from the node name, e.g. "4_0", so the page again belongs to
            ' the unit shown.
            Me.Wizard1.SelectedPage.Tag = mynodo.Name
            i = 0
            For Each ctr In tabella.Controls
                If TypeOf ctr Is ctrTitolo Then
                    Continue For
                End If
                ctr.tag = lv(i)
                i += 1
            Next

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        PanelCopiaUI.Visible = False
    End Sub

    Private Sub ButtonX5_Click(sender As Object, e As EventArgs) Handles ButtonX5.Click
        PanelCopiaUI.Visible = True
    End Sub

    Private Sub ButtonX1_Click_1(sender As Object, e As EventArgs) Handles ButtonX1.Click, ButtonX6.Click
        ' ButtonX1 checks every unit and ButtonX6 unchecks every unit; updates are batched into
        ' one repaint.
        Dim state As Boolean = (sender Is ButtonX1)
        CheckedListBox1.BeginUpdate()
        For i As Integer = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(i, state)
        Next
        CheckedListBox1.EndUpdate()

    End Sub

    Private Sub PanelCheckBox_Paint(sender As Object, e As PaintEventArgs) Handles PanelCheckBox.Paint
        ' Draws silver lines along the panel's top and bottom edges.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelCheckBox.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, PanelCheckBox.Height - 1, PanelCheckBox.Width, PanelCheckBox.Height - 1)
    End Sub
End Class
