' Runs a dialog that creates, opens, duplicates, deletes, saves, prints and shares one thermal
' bridge, using a hosted ctrPonteTermico control for the editing itself. The form has two panels:
' a wizard of category tiles for a new bridge, and the editor panel. The constructor and initForm
' hide both panels. frm_Ponte_Shown then either loads IDPonte into the editor or calls Nuovo to
' show the wizard. Picking a tile resets the control to a blank bridge and sets its category from
' Modulo and the tile's Tag. Save, delete and duplicate set HoRegistrato_Cancellato_Qualcosa so
' the caller can tell that the database changed.
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Cloud
Imports System.IO

Partial Public Class frm_Ponte2

    Private SuperTooltip As SuperTooltip
    ''' <summary>
    ''' Temporary folder received from the caller; it picks the current report database when not
    ''' working on the archive, and it is handed to the control and to the Opaca built when sharing.
    ''' </summary>
    Private pFoldertemp As String
    ''' <summary>
    ''' Current project; it is handed to the control and to the Opaca built when sharing.
    ''' </summary>
    Private pProgettoCorrente As clProgetto
    ''' <summary>
    ''' Database name chosen once in the constructor. Duplica reads its name and code lists from it,
    ''' and Condividi reloads the saved records from it.
    ''' </summary>
    Private pNomeDb As String
    ''' <summary>
    ''' True when editing the archive rather than the current report; only then is the share button
    ''' shown.
    ''' </summary>
    Private pLavoroSuArchivio As Boolean
    ''' <summary>
    ''' Passed to New_Load when an existing bridge is opened in frm_Ponte_Shown. It is cleared
    ''' whenever a blank bridge is started from the wizard or through Duplica.
    ''' </summary>
    Private pStrutturaUtilizzataNelleDispersioni As Boolean = False
    ''' <summary>
    ''' Only when this is True can Prova_AvviaModalitaProva run its trial check.
    ''' </summary>
    Private pAvviatoComeModulo As Boolean
    Private WithEvents ctrPonte As ctrPonteTermico

    ''' <summary>
    ''' Read in frm_Ponte_Shown to choose between loading a bridge and showing the wizard; after a
    ''' successful duplicate it holds the id of the new record.
    ''' </summary>
    Public IDPonte As Long 'identificativo ponte termico da aprire (se 0 crea un nuovo ponte)

    Public ReadOnly Property NomePonte As String
        Get
            ' Reads the name straight from the hosted control, so it reflects unsaved edits too.
            Return ctrPonte.Nome
        End Get
    End Property

    ''' <summary>
    ''' Set after any successful save, duplicate or delete, so the caller knows whether to refresh
    ''' its lists.
    ''' </summary>
    Public HoRegistrato_Cancellato_Qualcosa As Boolean = False
    ''' <summary>
    ''' CInt(Nothing) is 0, so the field starts at the enum member whose value is zero. It decides
    ''' which wizard tiles are built and which calculation method the chosen category is applied to.
    ''' It is overwritten from the control when an existing bridge is opened.
    ''' </summary>
    Public Modulo As TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO = CInt(Nothing)
    ''' <summary>
    ''' When True, closing skips the unsaved-changes question in frm_Ponte_FormClosing.
    ''' </summary>
    Public chiamatoDaMain As Boolean = False

#Region " COSTRUTTORE principale"

    'NEW
    Public Sub New(_progettoCorrente As clProgetto, ByVal id As Long, ByVal Archivio As Boolean, ByVal _StrutturaUtilizzataNelleDispersioni As Boolean, _folderTemp As String, AvviatoComeModulo As Boolean)

        ' Any error in the setup steps is skipped and execution moves to the next statement, so
        ' the form can open partly initialised.
        On Error Resume Next

        InitializeComponent()
        Me.Size = New Size(1100, 700)
        pAvviatoComeModulo = AvviatoComeModulo
        pFoldertemp = _folderTemp
        pProgettoCorrente = _progettoCorrente
        pLavoroSuArchivio = Archivio
        pStrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni
        IDPonte = id

        'determino il nome del db su cui lavorare
        If Archivio Then
            ' Archive mode works on the program database; otherwise the report database found in
            ' the temporary folder is used.
            pNomeDb = Programma.Nome_db()
        Else
            pNomeDb = Programma.Nome_dbRelazioneCorrente(pFoldertemp)
        End If

        'controllo usercontrol del ponte termico
        ctrPonte = New ctrPonteTermico(_progettoCorrente, Archivio, _folderTemp)
        ctrPonte.Dock = DockStyle.Fill
        ' The control fills PanelPonte, so it is shown or hidden together with that panel.
        PanelPonte.Controls.Add(ctrPonte)
        ctrPonte.BringToFront()
        ' The handler takes no parameters, which VB's relaxed delegate conversion allows. Each
        ' name change rewrites the window title.
        AddHandler ctrPonte.NomeChanged, AddressOf txtNome_TextChanged

        ' Runs last, after the control exists, so hiding the panels also hides the control until
        ' Shown decides what to display.
        initForm()

    End Sub

#End Region


#Region " Funzioni d'appoggio "

    Private Sub initForm()

        On Error Resume Next

        Me.SuperTooltip = New DevComponents.DotNetBar.SuperTooltip
        Tooltip_InitSuperTooltip(Me.SuperTooltip)
        InitButton(Me.btnNuovo, My.Resources.Nuovo, My.Resources.nuovo_24, My.Resources.Crea_un_nuovo_ponte_termico_Ct)
        InitButton(Me.cmdRegistra, My.Resources.Salva, Archivi.My.Resources.salva, My.Resources.Salva_le_modifiche_effettuate_)
        InitButton(Me.butElimina, My.Resources.Elimina0, My.Resources.elimina_24, My.Resources.Elimina_il_ponte_termico_corre)
        InitButton(Me.butDuplica, My.Resources.Duplica, My.Resources.duplica_24, My.Resources.Duplica_il_ponte_termico_corre)
        InitButton(Me.btnCondividi, My.Resources.Condividi, My.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)
        InitButton(Me.butStampa, My.Resources.Relazione_di_calcolo, My.Resources.stampa_relazione, My.Resources.Produce_un_documento_Word_comp)

        ' Sharing is offered only while editing the archive.
        Me.btnCondividi.Visible = Me.pLavoroSuArchivio
        Me.butStampa.Enabled = True

        ' Both panels start hidden; frm_Ponte_Shown or a wizard tile makes one of them visible.
        Me.PanelWizard.Visible = False
        Me.PanelPonte.Visible = False
        Me.PanelPonte.Dock = DockStyle.Fill

        FlowLayoutWizard.BackColor = CostantiColori.GRIGIO_230

    End Sub

    ''' <summary>
    ''' The button gets no caption, only its icon above; the text argument is used solely as the
    ''' tooltip title.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As ButtonItem, ByVal text As String, icona As Image, ByVal tooltip As String)
        On Error Resume Next
        clStrumenti.InitButton(bottone, String.Empty, icona, eImagePosition.Top)
        Tooltip_CreaSuper(Me.SuperTooltip, bottone, text, tooltip, Nothing)
    End Sub

#Region " Wizard "

    ''' <summary>
    ''' Modulo picks the category set. With any other value no tiles are added, and the wizard stays
    ''' empty.
    ''' </summary>
    Private Sub InitWizard()

        On Error Resume Next

        Select Case Modulo
            Case TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.INPUT_DIRETTO
                InitWizard_ValoreNoto()
            Case TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC
                InitWizard_AbacoLombardia()
            Case TERMOLOG.Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_SUISSE_ENERGIE
                InitWizard_Suisse()
        End Select

    End Sub

    Private Sub InitWizard_ValoreNoto()

        On Error Resume Next

        Dim piastrella As ArchiviUI.ctrWizard_Archetipo
        ' Two tiles per row: the panel's inner width halved minus an 8 px margin. For example,
        ' width 1000 with 10 px padding on each side gives 980 / 2 - 8 = 482 px.
        Dim lunghezza As Integer = CInt((Me.FlowLayoutWizard.Width - Me.FlowLayoutWizard.Padding.Left - Me.FlowLayoutWizard.Padding.Right) / 2 - 8)
        Dim categorie As List(Of TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683) = TERMOLOG.Archivi.Elementi.PonteTermico.GetCategorie()

        For t As Integer = 0 To categorie.Count - 1
            piastrella = Me.InitWizardArchetipo_ValoreNoto(categorie(t))
            piastrella.Size = New Size(lunghezza, 110)
            Me.FlowLayoutWizard.Controls.Add(piastrella)
        Next

    End Sub

    Private Sub InitWizard_AbacoLombardia()

        On Error Resume Next

        Dim piastrella As ArchiviUI.ctrWizard_Archetipo
        Dim lunghezza As Integer = CInt((Me.FlowLayoutWizard.Width - Me.FlowLayoutWizard.Padding.Left - Me.FlowLayoutWizard.Padding.Right) / 2 - 8)
        Dim categorie As List(Of TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA) = TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.GetCategorie()

        For t As Integer = 0 To categorie.Count - 1
            piastrella = Me.InitWizardArchetipo_AbacoLombardia(categorie(t))
            piastrella.Size = New Size(lunghezza, 110)
            Me.FlowLayoutWizard.Controls.Add(piastrella)
        Next

    End Sub

    Private Sub InitWizard_Suisse()

        On Error Resume Next

        Dim piastrella As ArchiviUI.ctrWizard_Archetipo
        ' Three tiles per row here. With width 1000 and 10 px padding on each side, 980 / 3 - 8 =
        ' 318.67, which CInt rounds to 319 px.
        Dim lunghezza As Integer = CInt((Me.FlowLayoutWizard.Width - Me.FlowLayoutWizard.Padding.Left - Me.FlowLayoutWizard.Padding.Right) / 3 - 8)
        Dim categorie As List(Of TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE) = TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.GetCategorie()

        For t As Integer = 0 To categorie.Count - 1
            piastrella = Me.InitWizardArchetipo_Suisse(categorie(t))
            piastrella.Size = New Size(lunghezza, 110)
            Me.FlowLayoutWizard.Controls.Add(piastrella)
        Next

    End Sub

    Private Function InitWizardArchetipo_ValoreNoto(ByVal categoria As TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683) As ArchiviUI.ctrWizard_Archetipo

        On Error Resume Next

        ' The category code becomes the tile heading; the Select below supplies the descriptive
        ' subtitle and picture. A category not listed there gets an empty subtitle and no image.
        Dim codCategoria As String = TERMOLOG.Archivi.Elementi.PonteTermico.GetCategoria(categoria)
        Dim titolo As String = String.Empty
        Dim immagine As Image = Nothing

        Select Case categoria
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.COPERTURE
                titolo = "Ponte fra parete e copertura piana"
                immagine = My.Resources.copertura_piana
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.BALCONI
                titolo = "Ponte fra parete e solaio con balcone"
                immagine = My.Resources.solaio_balcone
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.ANGOLI
                titolo = "Ponte d'angolo fra pareti diverse"
                immagine = My.Resources.parete_angolo_diverso
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.PARETI_INTERNE
                titolo = "Ponte fra parete interna e parete esterna"
                immagine = My.Resources.parete_
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.PAVIMENTI
                titolo = "Ponte di giunzione fra parete e pavimento"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.PAVIMENTI_SU_TERRENO
                titolo = "Ponte fra pavimento e terreno"
                immagine = My.Resources.terreno_
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.PAVIMENTI_SU_VESPAIO
                titolo = "Ponte di pavimento su vespaio"
                immagine = My.Resources.terreno_
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.PILASTRI
                titolo = "Ponte fra pilastro e parete"
                immagine = My.Resources.pilastro_parete
            Case TERMOLOG.Archivi.Elementi.PonteTermico.E_CATEGORIA_14683.SERRAMENTI
                titolo = "Ponte fra parete e serramento"
                immagine = My.Resources.serramento_
        End Select

        Return Me.InitWizardArchetipo(categoria, codCategoria, titolo, immagine)

    End Function

    Private Function InitWizardArchetipo_AbacoLombardia(ByVal categoria As TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA) As ArchiviUI.ctrWizard_Archetipo

        On Error Resume Next

        ' The code from GetCategoria is the tile heading; a category not listed below keeps an
        ' empty subtitle and no image.
        Dim codCategoria As String = TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.GetCategoria(categoria)
        Dim titolo As String = String.Empty
        Dim immagine As Image = Nothing

        Select Case categoria
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Parete_con_pilastro
                titolo = "Ponte fra pilastro e parete"
                immagine = My.Resources.pilastro_parete
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Angolo_sporgente
                titolo = "Ponte d'angolo sporgente con o senza pilastro"
                immagine = My.Resources.pilastro_angolo
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Angolo_rientrante
                titolo = "Ponte d'angolo rientrante con o senza pilastro"
                immagine = My.Resources.pilastro_angolo
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Parete_solaio
                titolo = "Ponte di giunzione fra parete e solaio"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Parete_esterna_con_parete_interna
                titolo = "Ponte fra parete interna e parete esterna"
                immagine = My.Resources.parete_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Balcone
                titolo = "Ponte fra parete e solaio con balcone"
                immagine = My.Resources.solaio_balcone
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Parete_con_copertura_piana
                titolo = "Ponte fra parete e copertura piana"
                immagine = My.Resources.copertura_piana
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Parete_con_serramento
                titolo = "Ponte fra parete e serramento"
                immagine = My.Resources.serramento_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA.Compluvi_e_displuvi
                titolo = "Ponte di giunzione fra coperture"
                immagine = My.Resources.compluvio
        End Select

        Return Me.InitWizardArchetipo(categoria, codCategoria, titolo, immagine)

    End Function

    Private Function InitWizardArchetipo_Suisse(ByVal categoria As TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE) As ArchiviUI.ctrWizard_Archetipo

        On Error Resume Next

        Dim codCategoria As String = TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.GetCategoria(categoria)
        Dim titolo As String = String.Empty
        Dim immagine As Image = Nothing

        Select Case categoria
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_1
                titolo = "Ponte fra parete e solaio con balcone"
                immagine = My.Resources.solaio_balcone
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_2
                titolo = "Ponte fra parete e copertura piana con gronda"
                immagine = My.Resources.copertura_piana
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._1_3
                titolo = "Ponte fra parete e copertura piana con parapetto"
                immagine = My.Resources.copertura_piana
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_1
                titolo = "Ponte di giunzione fra parete e solaio"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_2
                titolo = "Ponte di giunzione fra parete e seminterrato"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._2_3
                ' For this category and for _3_3 and _3_4, a fixed heading replaces the code
                ' returned by GetCategoria.
                codCategoria = "Parete esterna-interna"
                titolo = "Ponte fra parete interna e parete esterna"
                immagine = My.Resources.parete_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_1
                titolo = "Ponte fra parete e copertura piana senza gronda"
                immagine = My.Resources.copertura_piana
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_2
                titolo = "Ponte di giunzione fra parete e copertura"
                immagine = My.Resources.parete_copertura_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_3
                codCategoria = "Tetto con timpano"
                titolo = "Ponte di giunzione fra parete e copertura con timpano"
                immagine = My.Resources.parete_copertura_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_4
                codCategoria = "Parete su seminterrato"
                titolo = "Ponte di giunzione fra parete esterna e seminterrato"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._3_5
                titolo = "Ponte di giunzione fra parete e solaio a sbalzo"
                immagine = My.Resources.solaio
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._4
                titolo = "Ponte fra parete e serramento (serramenti ingranditi)"
                immagine = My.Resources.serramento_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._5
                titolo = "Ponte fra parete e serramento"
                immagine = My.Resources.serramento_
            Case TERMOLOG.Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE._6
                titolo = "Ponte fra pilastro e parete"
                immagine = My.Resources.pilastro_parete
        End Select

        Return Me.InitWizardArchetipo(categoria, codCategoria, titolo, immagine)

    End Function

    ''' <summary>
    ''' Callers pass the category code as titolo and the description as sottotitolo, so the
    ''' upper-cased code is the heading. Tag keeps the enum value as an Integer;
    ''' PiastrellaWizard_Selezionato later passes it to SetCategoriaPonte.
    ''' </summary>
    Private Function InitWizardArchetipo(ByVal categoria As Integer, ByVal titolo As String, ByVal sottotitolo As String, ByVal immagine As Image) As ArchiviUI.ctrWizard_Archetipo

        Dim piastrella As New ArchiviUI.ctrWizard_Archetipo
        piastrella.Tag = categoria
        piastrella.Titolo = titolo.ToUpper()
        piastrella.SottoTitolo = sottotitolo
        piastrella.Immagine = immagine
        piastrella.BackColor = CostantiColori.GRIGIO_230
        AddHandler piastrella.Checked_Changed, AddressOf PiastrellaWizard_Selezionato

        Return piastrella

    End Function

    ''' <summary>
    ''' Tiles behave like one-shot buttons. Only a change to Checked counts. Resetting Checked to
    ''' False raises the event again, but the guard line then exits, and the tile is ready to be
    ''' picked again later.
    ''' </summary>
    Private Sub PiastrellaWizard_Selezionato(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim piastrella As ArchiviUI.ctrWizard_Archetipo = DirectCast(sender, ArchiviUI.ctrWizard_Archetipo)
        If Not piastrella.Checked Then Exit Sub
        piastrella.Checked = False
        piastrella = Nothing

        Me.pStrutturaUtilizzataNelleDispersioni = False
        ' Loads a blank bridge (id 0) before applying the category, so no values from the bridge
        ' shown earlier are left in the control.
        Me.ctrPonte.New_Load(0, False)
        ' sender.tag is resolved late-bound and yields the Integer category stored in
        ' InitWizardArchetipo.
        Me.ctrPonte.SetCategoriaPonte(Modulo, sender.tag)

        Me.PanelPonte.Visible = True
        Me.PanelWizard.Visible = False

    End Sub

#End Region

    Private Sub Nuovo()

        On Error Resume Next

        Me.Text = "Crea un nuovo ponte termico"

        Me.pStrutturaUtilizzataNelleDispersioni = False
        ' Tiles are built only the first time, so later calls reuse the set made for the Modulo in
        ' effect at that moment.
        If Me.FlowLayoutWizard.Controls.Count = 0 Then Me.InitWizard()

        Me.PanelPonte.Visible = False
        Me.PanelWizard.Visible = True

    End Sub

    Public Function Duplica() As Boolean

        On Error Resume Next

        ' If the control has nothing loaded yet, the form's IDPonte is loaded first so the name,
        ' code and direction used below come from that bridge.
        If Me.ctrPonte.IDPonte = 0 Then Me.ctrPonte.New_Load(Me.IDPonte, False)
        Dim nomeDuplica As String = Me.ctrPonte.Nome
        Dim modifica As Boolean

        Dim listaCodici As List(Of String) = Nothing
        ' listaCodici is passed in and comes back holding the codes alongside the returned names.
        Dim listaNomi As List(Of String) = clCollezionePontiTermici.GetListaNomi(pNomeDb, False, Nothing, listaCodici)

        Dim frmDupl = New frmArchiviDuplica
        With frmDupl
            Call ClGlobal.RiempiComboConVerso(.cmbVerso, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, , , False, False)

            .txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection
            ' Autocomplete uses the stored spelling. The lower-cased copies made just below are
            ' what the duplicate dialog gets for its name and code checks.
            .txtCodice.AutoCompleteCustomSource.AddRange(listaCodici.ToArray())
            .txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection
            .txtNome.AutoCompleteCustomSource.AddRange(listaNomi.ToArray())

            listaCodici = listaCodici.ConvertAll(Function(p) p.ToLower())
            listaNomi = listaNomi.ConvertAll(Function(p) p.ToLower())

            .listaControlloCodici = listaCodici
            .listaControlloNomi = listaNomi
            ' Proposes the current name with " [Copia]" appended, a code derived from the current
            ' one, and the same dispersion direction.
            .Nome = String.Concat(Me.ctrPonte.Nome, " [Copia]")
            .GeneraNuovoCodice(Me.ctrPonte.Codice)
            .Verso = Me.ctrPonte.DisperdeVerso

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                nomeDuplica = .Nome
                modifica = .Modifica
            Else : .Dispose() : Return Nothing
            End If
        End With

        Me.pStrutturaUtilizzataNelleDispersioni = False
        ' The control is reset to id 0 and then given the name, code and direction confirmed in
        ' the dialog, so Registra stores it under a new id that is copied back into IDPonte.
        Me.ctrPonte.New_Load(0, False)
        Me.ctrPonte.Nome = nomeDuplica
        Me.ctrPonte.Codice = frmDupl.Codice
        Me.ctrPonte.DisperdeVerso = frmDupl.Verso
        frmDupl.Dispose()
        If Me.ctrPonte.Registra Then Me.IDPonte = Me.ctrPonte.IDPonte : Me.HoRegistrato_Cancellato_Qualcosa = True

        ' Returns the dialog's Modifica choice rather than whether the save worked.
        Return modifica

    End Function

    Public Function Elimina(ByVal MostraMessaggio As Boolean) As Boolean

        On Error Resume Next

        ' Makes sure the control holds the form's bridge before deleting, in case it was never
        ' loaded.
        If Me.ctrPonte.IDPonte = 0 Then Me.ctrPonte.New_Load(Me.IDPonte, False)
        ' On a confirmed delete the form closes itself and reports True; butElimina_Click then
        ' closes it again.
        If Me.ctrPonte.Elimina(MostraMessaggio) Then Me.HoRegistrato_Cancellato_Qualcosa = True : Me.Close() : Return True
        Return False

    End Function

#End Region

    Private Sub frm_Ponte_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' When the main window closes this form, no question is asked.
        If Me.chiamatoDaMain Then Exit Sub

        If Me.PanelPonte.Visible Then
            If Me.ctrPonte.Modificato Then
                ' Only an edited bridge shown in the editor panel asks for confirmation; answering
                ' No cancels the close. The wizard panel never asks.
                If MsgBox(Programma.Msgbox_Abbandonare(), vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then eventArgs.Cancel = True : Exit Sub
            End If
        End If

    End Sub

    Private Sub frm_Ponte_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        On Error Resume Next

        ' ModifierKeys must equal Shift or Control exactly. Shift+Enter or Ctrl+Enter saves, but
        ' Ctrl+Shift+Enter does not.
        If e.KeyCode = Keys.Enter And (ModifierKeys = Keys.Shift Or ModifierKeys = Keys.Control) Then
            Me.cmdRegistra.RaiseClick(eEventSource.Code)
            Exit Sub
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' The remaining shortcuts need Control: N starts a new bridge, P prints, D duplicates.
        ' Ctrl+Enter was already handled above.
        Select Case e.KeyCode
            Case Keys.Enter
                If e.Control Then Me.cmdRegistra.RaiseClick(eEventSource.Code)
            Case Keys.N
                If e.Control Then Me.btnNuovo.RaiseClick(eEventSource.Code)
            Case Keys.P
                If e.Control Then Me.butStampa.RaiseClick(eEventSource.Code)
            Case Keys.D
                If e.Control Then Me.butDuplica.RaiseClick(eEventSource.Code)
        End Select

    End Sub

    Private Sub frm_Ponte_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' Err is cleared so that only an error left after the trial check can end the program on
        ' the next line.
        Err.Clear()

        Prova_AvviaModalitaProva()

        ' End stops the whole application, not just this form.
        If Err.Number <> 0 Then MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione) : Me.Close() : Application.Exit() : End

        If Me.IDPonte > 0 Then
            Me.ctrPonte.New_Load(Me.IDPonte, pStrutturaUtilizzataNelleDispersioni)
            ' An opened bridge sets Modulo from its own calculation method, which replaces any
            ' value the caller gave.
            Me.Modulo = ctrPonte.MetodoCalcolo
            Me.PanelPonte.Visible = True
        Else : Me.Nuovo()
        End If

    End Sub

    Private Sub Prova_AvviaModalitaProva()

        On Error Resume Next

        ' Runs only when started as a module and the program is in trial mode; otherwise nothing
        ' changes.
        If Not (pAvviatoComeModulo = True) Or Not Programma.IsProva Then Exit Sub

        Dim mess As Boolean = False
        Dim err_str As String = ""
        Dim connesso As Boolean = Programma.ConnessoInternet(mess, err_str)

        If connesso Then

            Err.Clear()
            Dim logA As New WebServiceRalvaLin.frmLogin()
            ' If the login object cannot be created, the program reports a faulty installation and
            ' ends.
            If Err.Number <> 0 Then MsgBox(My.Resources.Installazione_non_corretta, MsgBoxStyle.Information, My.Resources.Attenzione) : Me.Close() : Application.Exit() : End
            logA.SettaProgramma(WebServiceRalvaLin.frmLogin._QualeProgramma.TERMOLOG)
            logA.TopMost = True
            Dim scaduta As Boolean
            ' A failed silent login leads to one of three results. An expired trial switches to
            ' demo with zero days. Otherwise the login dialog is shown: OK turns on trial with the
            ' days it reports, and cancel switches to demo.
            If Not logA.TentaLogIn(True, scaduta, False, Abilitazione.CodiceClienteStrongAncheInTrial()) Then

                If scaduta Then
                    Call Programma.Set_ProvaScaduta(True)
                    Call Programma.Set_ProvaEDemo(True)
                    Programma.VersioneDEMO = True
                    Programma.NGP = 0
                Else
                    If logA.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Call Programma.Set_ProvaScaduta(False)
                        Call Programma.Set_ProvaEDemo(False)
                        Programma.VersioneDEMO = False
                        Dim ngg As Integer
                        Dim att As Integer
                        logA.GetNumGiorni(ngg, att)
                        Programma.NGP = ngg
                    Else
                        'utente si è rifiutato di attivare il periodo di prova
                        Call Programma.Set_ProvaScaduta(True)
                        Call Programma.Set_ProvaEDemo(True)
                        Programma.VersioneDEMO = True : Programma.NGP = 0
                    End If
                End If
            Else
                'prova già scaduta in passato... oppure login OK (rinnovata prova)
                If logA.RichiestaOfferta Then
                    Programma.OffertaTRIAL()
                End If
                'no modal login + prova rinnovata... attivo periodo di prova 
                Dim ngg As Integer   'giorni di prova
                Dim attuale As Integer  'giorni inclusi nella prova attuale
                logA.GetNumGiorni(ngg, attuale)
                Programma.NGP = ngg
                Call Programma.Set_ProvaScaduta(False)
                Call Programma.Set_ProvaEDemo(False)
                Programma.VersioneDEMO = False
            End If
            ' The login e-mail is recorded in every connected case, whether the result was trial
            ' or demo.
            Call Programma.Set_Prova_Email(logA.EmailUtente)

            logA = Nothing

            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()


        Else
            ' Without a connection only a notice is shown; the trial and demo flags are left as
            ' they were.
            MsgBox(My.Resources.ATTENZIONE_Per_utilizzare_la_p & "TERMOLOG" & My.Resources._è_necessario_che_il_computer_ & vbCr & My.Resources.Il_programma_verrà_ora_avviato, MsgBoxStyle.Information, "RalvaLin")
        End If

    End Sub

    Private Sub butDuplica_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butDuplica.Click
        Me.Duplica()
    End Sub

    Private Sub butElimina_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butElimina.Click
        ' Elimina already closes the form on success, so this second Close follows a completed
        ' delete.
        If Me.Elimina(True) Then Me.Close()
    End Sub

    Private Sub cmdRegistra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistra.Click

        On Error Resume Next

        ' A failed save keeps the form open with its edits; a successful one marks the change and
        ' closes it.
        If Not Me.ctrPonte.Registra() Then Exit Sub
        Me.HoRegistrato_Cancellato_Qualcosa = True
        Me.Close()

    End Sub

    Private Sub butNuovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNuovo.Click

        On Error Resume Next

        If Me.ctrPonte.Modificato Then
            ' Asks before discarding edits; answering No keeps the current bridge.
            If MsgBox(My.Resources.Vuoi_abbandonare_il_ponte_term, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Exit Sub
        End If

        Me.Nuovo()

    End Sub

    Private Sub butStampa_Click(sender As Object, e As EventArgs) Handles butStampa.Click

        On Error Resume Next

        Me.ctrPonte.Stampa()

    End Sub

    Private Sub txtNome_TextChanged()
        ' The title shows the name and the dispersion direction, for example "Angolo A [verso:
        ' Esterno]".
        Me.Text = String.Format("{0} [verso: {1}]", Me.ctrPonte.Nome, Me.ctrPonte.DisperdeVerso)
    End Sub

    Private Sub Condividi()

        On Error Resume Next

        Dim nomeXML As String = IO.Path.Combine(Programma.Folder_Temp2(), "upload_elemento.xml")
        ' Any earlier upload file in the temporary folder is removed first.
        If File.Exists(nomeXML) Then File.Delete(nomeXML)

        ' The bridge is saved before sharing, and it is reloaded from the database by id so the
        ' uploaded XML matches what was stored.
        If Me.ctrPonte.Registra Then

            Dim ponte As New PonteTermico
            ponte.RetrieveFromId(pNomeDb, Me.ctrPonte.IDPonte, True, Nothing)

            Dim elementoCloud As New ElementoCloud(ElementoCloud.E_ELEMENTO.PonteTermico, ponte.Nome, ponte.ToXML())
            Dim elementiCloud As New ElementiCloud
            elementiCloud.Add(elementoCloud)

            ' A bridge linked to a structure also uploads that structure. A protected bridge stops
            ' the share here, though this check is made only when such a link exists.
            If ponte.Abaco_IDStruttura > 0 Then
                Dim opaca As New Opaca(Me.pProgettoCorrente, Me.pFoldertemp)
                If ponte.Protetto Then
                    MsgBox(My.Resources.Il_ponte_termico_corrente_è_pr, MsgBoxStyle.Information, My.Resources.Attenzione) : Exit Sub
                End If
                opaca.RetrieveFromId(pNomeDb, ponte.Abaco_IDStruttura, True, Nothing)
                elementoCloud = New ElementoCloud(ElementoCloud.E_ELEMENTO.Opaca, opaca.Nome, opaca.ToXML())
                elementiCloud.Add(elementoCloud)
            End If

            Dim nome As String = ponte.Nome
            Dim guid As String = ponte.GUID
            Dim xml As String = elementiCloud.ToXML()
            Dim tipo As String = "PONTE_TERMICO"
            Dim nomeImmagine As String

            ' Without its own image the bridge uses "<code>.gif" from the bridge image folder.
            If ponte.Immagine = "" Then nomeImmagine = IO.Path.Combine(Programma.Folder_ImmaginiPonti(), String.Concat(ponte.Codice, ".gif")) Else nomeImmagine = ponte.Immagine
            ' The shared copy is filed under "Ponti termici/" followed by the bridge's category.
            Dim ambientecondiviso_path As String = String.Concat("Ponti termici/", ponte.Categoria)

again:

            Dim login_email As String = String.Empty
            Dim login_password As String = String.Empty
            Dim login_emailricorda As Boolean
            Dim login_tag As String = String.Empty
            Dim login_codutente As String = String.Empty
            Dim login_nomeutente As String = String.Empty
            Dim login_ambiente As String = String.Empty

            Call Abilitazione.Cloud_CaricaInfoLogin(login_email, login_password, login_emailricorda, login_tag, login_codutente, login_nomeutente, login_ambiente, "")
            ' Missing credentials open the cloud settings. After OK the code jumps back to reload
            ' them, and it keeps asking until both are filled in or the settings are cancelled.
            If login_email = "" Or login_password = "" Then
                MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)
                Dim impostaz As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
                If impostaz.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    GoTo again
                Else
                    Exit Sub
                End If
            End If
            ctrCloud.Upload_DaEsterno(login_email, login_password, nome, guid, xml, tipo, nomeImmagine, ambientecondiviso_path, "")

        End If

    End Sub

    Private Sub btnCondividi_Click(sender As Object, e As EventArgs) Handles btnCondividi.Click
        Me.Condividi()
    End Sub

    Private Sub PanelWizardTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelWizardTitolo.Paint

        e.Graphics.DrawLine(Pens.Black, 0, Me.PanelWizardTitolo.Height - 8, Me.PanelWizardTitolo.Width, Me.PanelWizardTitolo.Height - 8)

    End Sub

End Class
