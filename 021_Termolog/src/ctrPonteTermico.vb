' Loads, edits, saves, deletes and prints one thermal bridge record, using either the archive
' database or the current project's database. The calculation-method combo drives the rest: its
' index picks which category and type lists are loaded, which panel or abacus sub-control is
' docked into the parameter table, and how the record is read and written. A DataChangeListener is
' suspended during programmatic loads, and the SelectedIndexChanged handlers exit while it is
' suspended, so the chain method, then categories, then types, then preset runs only for user
' edits. Callers construct the control, then call New_Load with an id (0 for a new bridge) and,
' for a new one, SetCategoriaPonte before Registra, Elimina or Stampa.
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

''' <summary>
''' La classe gestisce le identità principali del ponte termico (nome, colore, tipo e metodo di calcolo)
''' </summary>
Public Class ctrPonteTermico

    ''' <summary>
    ''' Watches the controls in tblMain and tblDoc; its suspended state gates the combo cascade
    ''' handlers, and its change flag backs the Modificato property.
    ''' </summary>
    Private DataListener As New DataChangeListener
    Private pFoldertemp As String
    Private pProgettoCorrente As clProgetto
    Private pNomeDb As String
    Private pLavoroSuArchivio As Boolean
    ''' <summary>
    ''' True when the bridge is referenced in the project's dispersion table; Registra and Elimina
    ''' then update that table through the main form, and Elimina shows a different warning.
    ''' </summary>
    Private pStrutturaUtilizzataNelleDispersioni As Boolean = False
    ''' <summary>
    ''' Database id of the bridge being edited; 0 means a bridge not yet saved (see PonteNuovo), and
    ''' NuovoPonte replaces it with the id assigned on first write.
    ''' </summary>
    Public IDPonte As Long

    ''' <summary>
    ''' Cache for the formTrm property, filled on first use by scanning the open forms.
    ''' </summary>
    Private frmTermolog As frmTermolog = Nothing
    ''' <summary>
    ''' The database is chosen once here from the Archivio flag and the temp folder. Every later
    ''' read, write and existence check uses pNomeDb, so both fields must be set before InitForm
    ''' runs.
    ''' </summary>
    Public Sub New(_progettoCorrente As clProgetto, ByVal Archivio As Boolean, _folderTemp As String)
        Me.InitializeComponent()
        Me.pProgettoCorrente = _progettoCorrente
        Me.pLavoroSuArchivio = Archivio
        Me.pFoldertemp = _folderTemp

        If Archivio Then
            pNomeDb = Programma.Nome_db()
        Else
            pNomeDb = Programma.Nome_dbRelazioneCorrente(Me.pFoldertemp)
        End If

        ' InitForm runs after the fields are set, and it leaves the listener suspended until
        ' New_Load or SetCategoriaPonte changes that.
        InitForm()
    End Sub

    ''' <summary>
    ''' One-time setup of combo contents, abacus sub-controls and numeric boxes. Errors are skipped
    ''' statement by statement, so a failing step does not stop the ones after it.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ' Both tables are registered before suspending, so the control-filling below is not
        ' counted as user changes.
        DataListener.RegistraControllo(Me.tblMain)
        DataListener.RegistraControllo(Me.tblDoc)
        DataListener.SospendiListener()

        InitCtrAbaco()

        ' Categories and types are clElementoCombo items; Text is shown and Id is read back by the
        ' Categoria and Tipo properties.
        Me.cmbTipo.DisplayMember = "Text"
        Me.cmbTipo.ValueMember = "Id"
        Me.cmbCategoria.DisplayMember = "Text"
        Me.cmbCategoria.ValueMember = "Id"
        ' The method combo stays hidden. Its index is still the selector used everywhere: 0 known
        ' value, 1 Lombardy abacus, 2 Suisse abacus.
        Me.lblMetodoCalcolo.Visible = False
        Me.cmbMetodoCalcolo.Visible = False
        ' The item order must match the indexes that MostraPonte sets and the cast to TIPO_CALCOLO
        ' done on save.
        Me.cmbMetodoCalcolo.Items.Add("Valore noto")
        Me.cmbMetodoCalcolo.Items.Add("Regione Lombardia")
        Me.cmbMetodoCalcolo.Items.Add("Suisse énergie")
        Me.cmbMetodoCalcolo.SelectedIndex = 0

        ' The three "derived from" entries are in the same order as the methods; PresettaPonte
        ' selects the entry at the method's index.
        Me.cmbRicavato.Items.Add(My.Resources.Ponte_termico_di_valore_noto)
        Me.cmbRicavato.Items.Add(My.Resources.Ponte_termico_calcolato_con_Ab)
        Me.cmbRicavato.Items.Add(My.Resources.Ponte_termico_calcolato_con_Ab0)

        Me.ChkPreferito.Checked = False
        Me.ChkPreferito.Image = My.Resources.NOFavoriteStar_16x16

        ClGlobal.RiempiComboConVerso(Me.cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, 0, 0, False, False)

        Me.cmbCalcoloMuffa.Items.Add("Calcolo manuale")
        Me.cmbCalcoloMuffa.Items.Add("Altro software agli elementi finiti")
        Me.cmbCalcoloMuffa.SelectedIndex = 0
        ' Adds twelve month names, from MonthName(1) to MonthName(12), in the current culture. The
        ' critical month is saved and restored as this text, not as an index.
        For i As UShort = 0 To 11
            Me.cmbMeseCritico.Items.Add(StrConv(MonthName(i + 1, False), VbStrConv.ProperCase))
        Next
        Me.cmbMeseCritico.SelectedIndex = 0

        ' Both Psi inputs get identical limits, so the external and internal values accept the
        ' same range.
        HelperTextBox.InitNumericTextbox(Me.txtPsiE, 10, Formattazione.DecimaliU, -10)
        HelperTextBox.InitNumericTextbox(Me.txtPSiI, 10, Formattazione.DecimaliU, -10)

        ' fRsi and fRsi,max share limits because CalcolaMuffa compares them directly.
        HelperTextBox.InitNumericTextbox(Me.txtFrsimax, 99, 3, 0)
        HelperTextBox.InitNumericTextbox(Me.txtFrsi, 99, 3, 0)
        Me.lblVerificaMuffa.ForeColor = Color.White
        ' The checkbox Tag is a flag: True lets chkMuffa_CheckedChanged show the mold controls.
        ' New_Load clears it for certification-only projects.
        Me.chkMuffa.Tag = True
        Me.chkMuffa.Checked = False
    End Sub
    ''' <summary>
    ''' The two abacus sub-controls are created once and moved in and out of tblParametri by
    ''' CaricaCategorie as the method changes.
    ''' </summary>
    Private WithEvents ctrAbacoLombardia As ctrAbacoPonti_Lombardia
    Private WithEvents ctrAbacoSuisse As ctrAbacoPonti_SuisseEnergie
    ''' <summary>
    ''' Builds both abacus controls hidden and detached. They are placed into the layout only when
    ''' their method is chosen.
    ''' </summary>
    Private Sub InitCtrAbaco()
        On Error Resume Next
        ' MostraRisultati is set to False because results go back through the Calcolato events
        ' into this control's own Psi fields.
        ctrAbacoLombardia = New ctrAbacoPonti_Lombardia()
        ctrAbacoLombardia.MostraRisultati = False
        ctrAbacoLombardia.Dock = DockStyle.Fill
        ctrAbacoLombardia.Visible = False

        ctrAbacoSuisse = New ctrAbacoPonti_SuisseEnergie()
        ctrAbacoSuisse.MostraRisultati = False
        ctrAbacoSuisse.Dock = DockStyle.Fill
        ctrAbacoSuisse.Visible = False

        ' The Lombardy abacus reports two Psi values plus busy and ready states. The Suisse abacus
        ' only reports a single Psi.
        AddHandler ctrAbacoLombardia.Calcolato, AddressOf CtrAbacoPonti_Lombardia1_Calcolato
        AddHandler ctrAbacoLombardia.NonPronto, AddressOf CtrAbacoPonti_Lombardia1_NonPronto
        AddHandler ctrAbacoLombardia.Pronto, AddressOf CtrAbacoPonti_Lombardia1_Pronto
        AddHandler ctrAbacoSuisse.Calcolato, AddressOf CtrAbacoPonti_SuisseEnergie1_Calcolato
    End Sub
    ''' <summary>
    ''' Prepares the control for bridge id (0 for new). For an existing bridge it fills every field
    ''' from the database. The listener is suspended for the whole load so the combo cascade does
    ''' not overwrite stored category, type or image with presets.
    ''' </summary>
    Public Sub New_Load(ByVal id As Long, Optional ByVal _StrutturaUtilizzataNelleDispersioni As Boolean = False)
        On Error Resume Next
        Me.DataListener.SospendiListener()

        Me.IDPonte = id
        Me.pStrutturaUtilizzataNelleDispersioni = _StrutturaUtilizzataNelleDispersioni

        ' The method can't be changed here. A new bridge gets its method from SetCategoriaPonte,
        ' and an existing one keeps the method it was saved with.
        Me.cmbMetodoCalcolo.Enabled = False
        ' Category is locked for existing bridges; MostraPonte re-enables it only for FEM bridges.
        Me.cmbCategoria.Enabled = Me.PonteNuovo


        ' Name suggestions come from the bridges already stored in the same database that Esiste
        ' checks for duplicates.
        Me.txtNome.AutoCompleteCustomSource = Archivi.Elementi.clCollezionePontiTermici.GetElencoStrutture(Me.pNomeDb)
        Me.txtNome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource

        ' The intervention checkbox is enabled only when the project is SuperBonus or has one of
        ' the two listed intervention types. With no project it stays disabled.
        Me.chkIntervento.Enabled = False
        If Me.pProgettoCorrente IsNot Nothing Then
            If Me.pProgettoCorrente.SuperBonus OrElse Me.pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.INTERVENTO_SU_BASSO_DECRETO_RILANCIO OrElse Me.pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.MIGLIORAMENTO_ENERGETICO_RILANCIO Then
                Me.chkIntervento.Enabled = True
            End If
        End If

        ' Verification panels are hidden only for non-SuperBonus, certification-only projects. In
        ' that case chkMuffa.Tag becomes False, which keeps the mold controls hidden even when
        ' chkMuffa is checked.
        Me.lblVerifiche.Visible = True
        Me.PanelVerifica.Visible = True
        If Me.pProgettoCorrente IsNot Nothing Then
            If Not Me.pProgettoCorrente.SuperBonus Then
                If Me.pProgettoCorrente.SoloCERTIFICAZIONE Then
                    Me.lblVerifiche.Visible = False
                    Me.PanelVerifica.Visible = False
                    Me.chkMuffa.Tag = False
                End If
            End If
        End If


        ' A new bridge (id 0) is not read; its fields come from SetCategoriaPonte.
        If Not Me.PonteNuovo Then MostraPonte()

        ' Called after all values are in place, so Modificato reflects only edits made after
        ' loading.
        Me.DataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' Presets a new bridge from a chosen method and category. The combo handlers exit while the
    ''' listener is suspended, so each loader in the cascade is called here by hand, in the order
    ''' method, categories, category, types, first type, preset.
    ''' </summary>
    Public Sub SetCategoriaPonte(metodo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO, categoria As Integer)
        On Error Resume Next

        Me.DataListener.SospendiListener()
        ' The index is the TIPO_CALCOLO value itself, so metodo must be 0, 1 or 2 to hit a loaded
        ' item.
        Me.cmbMetodoCalcolo.SelectedIndex = metodo
        ' Categories must be reloaded before Categoria is set, because the setter searches the
        ' current items by Id.
        CaricaCategorie()
        Me.Categoria = categoria
        CaricaTipologiePonti()
        ' After the types are loaded, the first type is selected so PresettaPonte has an item to
        ' read.
        Me.cmbTipo.SelectedIndex = 0

        ' Fills note, name, code, "derived from" and image from the selected type, then activates
        ' the listener so later user changes cascade normally.
        PresettaPonte()
        Me.DataListener.AttivaListener()
    End Sub

    ''' <summary>
    ''' Reads bridge IDPonte and copies it into the form. The method index is set first, then
    ''' categories and types are reloaded for that method, then the stored category and type are
    ''' selected. A missing record (Id 0) leaves the form as it is.
    ''' </summary>
    Private Sub MostraPonte()
        On Error Resume Next

        Dim iPonte As New Archivi.Elementi.PonteTermico
        ' Errors are skipped, so an unreadable record falls through to the Id check below.
        iPonte.RetrieveFromId(Me.pNomeDb, Me.IDPonte, False, Nothing)

        If iPonte.Id = 0 Then Exit Sub


        ' Maps the stored method to a combo index. FEM has no entry of its own, so it is shown as
        ' known value (index 0) with category editable.
        Select Case iPonte.MetodoCalcolo
            Case Archivi.Elementi.PonteTermico.TIPO_CALCOLO.INPUT_DIRETTO
                Me.cmbMetodoCalcolo.SelectedIndex = 0
            Case Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_CESTEC
                Me.cmbMetodoCalcolo.SelectedIndex = 1
            Case Archivi.Elementi.PonteTermico.TIPO_CALCOLO.ABACO_SUISSE_ENERGIE
                Me.cmbMetodoCalcolo.SelectedIndex = 2
            Case Archivi.Elementi.PonteTermico.TIPO_CALCOLO.FEM
                Me.cmbMetodoCalcolo.SelectedIndex = 0
                Me.cmbCategoria.Enabled = True

                ' For FEM bridges the stored category is converted by GetCategoriaDaFEM before it
                ' is looked up in the known-value category list.
                iPonte.Categoria = Archivi.Elementi.PonteTermico.GetCategoriaDaFEM(iPonte.Categoria, iPonte.Tipo)

        End Select

        ' The category is stored as display text, so it is matched by setting Text after the list
        ' for the current method is loaded. The type is stored as an Id and selected through the
        ' Tipo setter.
        CaricaCategorie()
        Me.cmbCategoria.Text = iPonte.Categoria
        CaricaTipologiePonti()
        Me.Tipo = iPonte.Tipo

        Me.txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(iPonte.Nome)
        Me.txtCodice.Text = iPonte.Codice
        Me.btnColore.BackColor = Color.FromArgb(iPonte.ColoreFill)
        Me.ChkPreferito.Checked = iPonte.Preferito
        Me.cmbDisperdeVerso.Text = iPonte.DisperdeVerso
        Me.cmbRicavato.Text = iPonte.RicavatoDa

        Me.txtPsiE.Value = iPonte.PsiE
        Me.txtPSiI.Value = iPonte.PsII

        ' Only the abacus methods have extra data. The Lombardy control loads from the bridge
        ' itself, while the Suisse control needs its structure ids, frame material, surcharges and
        ' database set before New_Load.
        Select Case Me.cmbMetodoCalcolo.SelectedIndex
            Case 0
                '.....Valore noto 
            Case 1
                '.....Abaco Regione Lombardia
                Me.ctrAbacoLombardia.New_Load(Me.pNomeDb, iPonte, CType(iPonte.Tipo, PonteTermicoLombardo.E_TIPO_PONTE))
            Case 2
                '.....Abaco Suisse Energie
                Me.ctrAbacoSuisse.IdStruttura1 = iPonte.AbacoSuisse_Id1
                Me.ctrAbacoSuisse.IdStruttura2 = iPonte.AbacoSuisse_Id2
                Me.ctrAbacoSuisse.MaterialeSerramento = iPonte.AbacoSuisse_Materiale
                Me.ctrAbacoSuisse.Maggiorazioni = iPonte.AbacoSuisse_Maggiorazioni
                Me.ctrAbacoSuisse.NomeDB = Me.pNomeDb

                ' Uses Me.Categoria, which at this point is the category just reselected from the
                ' stored text.
                Me.ctrAbacoSuisse.New_Load(CType(Me.Categoria, Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE), CType(iPonte.Tipo, Archivi.Elementi.PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE))

        End Select

        ' Archive images are shown from their own folder. If the stored path no longer exists and
        ' contains the program's name, the file name is kept and looked up in the executable's
        ' image folder. Project images are shown against the project's temp image folder.
        If Me.pLavoroSuArchivio Then
            If Not IO.File.Exists(iPonte.Immagine) Then
                If iPonte.Immagine.Contains(Programma.NomeProgrammaCTI()) Then iPonte.Immagine = IO.Path.Combine(Programma.Folder_Eseguibile_Immagini(), IO.Path.GetFileName(iPonte.Immagine))
            End If
            Me.CtrImage1.Mostra(iPonte.Immagine, IO.Path.GetDirectoryName(iPonte.Immagine))
        Else
            Me.CtrImage1.Mostra(iPonte.Immagine, Programma.FolderTempImg(Me.pFoldertemp, ""))
        End If


        ' The calculated fields are what Registra and Struttura_Registra_LeggiForm save, so they
        ' are filled directly from the stored Psi values whatever the method.
        Me.txtPsiE_Calcolato.Text = iPonte.PsiE.ToString(Formattazione.FormatU)
        Me.txtPSiI_Calcolato.Text = iPonte.PsII.ToString(Formattazione.FormatU)

        Me.chkIntervento.Checked = iPonte.StrutturaOggettoIntervento
        Me.chkDetrazioniFiscali.Checked = iPonte.VerificaDetrazioni

        Me.chkMuffa.Checked = iPonte.VerificaMuffaUtente
        ' The mold-calculation choice is stored as an index into the two entries added in
        ' InitForm.
        Me.cmbCalcoloMuffa.SelectedIndex = iPonte.CalcoloMuffaUtente
        Me.cmbMeseCritico.Text = iPonte.meseCritico
        Me.txtFrsimax.Value = iPonte.frsiMax
        Me.txtFrsi.Value = iPonte.frsi
        ' Recomputes the mold result from the restored fRsi values so the label and the
        ' lblVerificaMuffa Tag match the loaded data.
        CalcolaMuffa()
        Me.txtNote.Text = iPonte.Note

        ' Attaches the documents panel to this bridge's id and database.
        Me.CtrDocs1.Mostra(IDPonte, pNomeDb, Archivi.Elementi.Documenti.E_ELEMENTO.E_PONTI_TERMICI)

        iPonte = Nothing
    End Sub

    ''' <summary>
    ''' Saves the form and returns True only when the record was written. Extra steps depend on
    ''' context: a modified project bridge used in dispersions refreshes the main form's table, and
    ''' in archive mode with isLogical the element is uploaded to the cloud.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        ' The demo version never saves.
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Return False
        End If

        ' Any abacus method (index above 0) needs the GOLD module enabled; known-value bridges do
        ' not.
        If Me.cmbMetodoCalcolo.SelectedIndex > 0 Then
            If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.TERMOLOG_GOLD, True) Then
                Return False
            End If
        End If

        ' If the text can't convert, the error is skipped and the variable stays 0, which leads to
        ' the zero-transmittance question below.
        Dim PsiE As Double = Me.txtPsiE_Calcolato.Text
        Dim PsiI As Double = Me.txtPSiI_Calcolato.Text

        ' Both Psi at zero asks for confirmation; answering No goes back to the first tab with
        ' focus on the external Psi input.
        If PsiE = 0 AndAlso PsiI = 0 Then
            If MsgBox(My.Resources.Le_trasmittanze_del_ponte_term, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = vbNo Then
                Me.TabControlAdv1.SelectedIndex = 0
                Me.txtPsiE.Focus()
                Return False
            End If
        End If

        ' The branch is chosen by IDPonte == 0. After NuovoPonte succeeds, IDPonte holds the new
        ' id, so a second Registra call goes through ModificaPonte.
        If Me.PonteNuovo Then
            If Not NuovoPonte() Then
                Me.TabControlAdv1.SelectedIndex = 0
                Me.txtNome.Focus()
                Return False
            End If

        Else
            If Not ModificaPonte() Then Return False

            ' The dispersion table is updated only in project mode and only when the main form is
            ' open.
            If Not Me.pLavoroSuArchivio And Me.pStrutturaUtilizzataNelleDispersioni Then
                If Me.formTrm IsNot Nothing Then Me.formTrm.DISPERSIONI_AggiornaTabellaConStrutturaModificata(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Me.IDPonte, False)
            End If
        End If

        If Me.pLavoroSuArchivio Then
            If Programma.isLogical Then
                ctrCloud.SincronizzaElemento_UpLoad(clCollezionePontiTermici.RetrieveElemento(Me.IDPonte))
            End If
        End If

        ' The change state is reset only after a successful save, so a failed or cancelled save
        ' leaves Modificato as it was.
        Me.DataListener.ResetListener()

        Return True
    End Function

    ''' <summary>
    ''' Checks the fields needed before a write: a category and a type selected, a non-blank name,
    ''' and no forbidden character. The reported position is whatever controllaCaratteriVietati
    ''' returns above 0.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        If Me.cmbCategoria.SelectedIndex < 0 OrElse Me.cmbTipo.SelectedIndex < 0 Then
            MsgBox(My.Resources.Seleziona_il_tipo_di_ponte, MsgBoxStyle.Information, My.Resources.Attenzione)
            Me.cmbCategoria.Focus()
            Return False
        End If

        If Trim(Me.txtNome.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_descr4, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Me.txtNome.Focus()
            Return False
        Else
            Dim posCarVietato As Integer = ClGlobal.controllaCaratteriVietati(Trim(Me.txtNome.Text), False)
            If posCarVietato > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & posCarVietato & My.Resources._della_descrizione, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Me.txtNome.Focus()
                Return False
            End If
        End If

        Return True
    End Function
    ''' <summary>
    ''' Inserts a new bridge: validates, rejects a name already in the database (id argument 0),
    ''' gives it a new GUID, copies the form into it and writes it. IDPonte then takes the id
    ''' assigned by the write.
    ''' </summary>
    Private Function NuovoPonte() As Boolean
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If Not controlliCampi() Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        ' The name is trimmed and converted the same way as when it is stored, so the duplicate
        ' check compares like with like.
        If Archivi.Elementi.clCollezionePontiTermici.Esiste(Me.pNomeDb, ControlliStringhe.controlloStringaDaRegistrare(Trim(Me.txtNome.Text), False), Me.pLavoroSuArchivio, 0) Then
            MsgBox(My.Resources.Esiste_già_un_ponte_termico_co, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Me.txtNome.Focus()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If

        Dim iPonte As New Archivi.Elementi.PonteTermico
        iPonte.GUID = System.Guid.NewGuid.ToString
        Me.Struttura_Registra_LeggiForm(iPonte)
        iPonte.writeOnDB(Me.pNomeDb, False, 0, False, Nothing)
        Me.IDPonte = iPonte.Id

        ' Documents are registered only after the bridge record has been written.
        Me.CtrDocs1.Registra()

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Return True
    End Function
    ''' <summary>
    ''' Updates the existing bridge. Re-reading the record before copying the form in keeps any
    ''' stored fields the form does not set, and an existing GUID is kept.
    ''' </summary>
    Private Function ModificaPonte() As Boolean
        On Error Resume Next
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim idTROVATO As Integer
        If controlliCampi() Then
            '....se il modello esiste... lo segnala..
            If (Archivi.Elementi.clCollezionePontiTermici.Esiste(Me.pNomeDb, ControlliStringhe.controlloStringaDaRegistrare(Trim(Me.txtNome.Text), False), Me.pLavoroSuArchivio, idTROVATO)) Then
                ' A name match is rejected only when it belongs to another bridge, so saving under
                ' the bridge's own name is allowed.
                If idTROVATO <> Me.IDPonte Then
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                    MsgBox(My.Resources.Esiste_già_un_ponte_termico_co, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Me.txtNome.Focus()
                    Return False
                End If
            End If

            Dim iPonte As New Archivi.Elementi.PonteTermico
            iPonte.RetrieveFromId(Me.pNomeDb, Me.IDPonte, False, Nothing)
            ' A record without a GUID gets one on its first save after loading; one already
            ' present is never replaced.
            If iPonte.GUID = "" Then iPonte.GUID = System.Guid.NewGuid.ToString
            Me.Struttura_Registra_LeggiForm(iPonte)
            iPonte.writeOnDB(Me.pNomeDb, False, 0, False, Nothing)

            Me.CtrDocs1.Registra()


            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return True
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Return False
        End If
    End Function

    ''' <summary>
    ''' Copies every form value into ilponte. The method is the combo index cast to TIPO_CALCOLO, so
    ''' a FEM bridge shown at index 0 is saved with the index-0 method. Abacus data is taken from
    ''' whichever sub-control matches the method.
    ''' </summary>
    Private Sub Struttura_Registra_LeggiForm(ByVal ilponte As Archivi.Elementi.PonteTermico)
        On Error Resume Next

        ilponte.NomeDB = Me.pNomeDb
        ilponte.MetodoCalcolo = CType(Me.cmbMetodoCalcolo.SelectedIndex, Archivi.Elementi.PonteTermico.TIPO_CALCOLO)
        ' The category is saved as its display text, which MostraPonte matches back by Text.
        ilponte.Categoria = Me.cmbCategoria.Text
        ilponte.Tipo = Me.Tipo
        ilponte.Nome = ControlliStringhe.controlloStringaDaRegistrare(Me.txtNome.Text, False)
        ilponte.Codice = Me.txtCodice.Text
        ilponte.ColoreFill = Me.btnColore.BackColor.ToArgb
        ilponte.Preferito = Me.ChkPreferito.Checked
        ilponte.DisperdeVerso = Me.cmbDisperdeVerso.Text
        ilponte.RicavatoDa = Me.cmbRicavato.Text

        Select Case Me.cmbMetodoCalcolo.SelectedIndex
            Case 0
                '.....Valore noto 
            Case 1
                '.....Abaco Regione Lombardia
                Me.ctrAbacoLombardia.Registra(ilponte)
            ' The Suisse control computes first (Registra), then its structure ids, U values,
            ' material and surcharges are copied onto the bridge.
            Case 2
                '.....Abaco Suisse Energie
                Me.ctrAbacoSuisse.Registra()
                ilponte.AbacoSuisse_Maggiorazioni = Me.ctrAbacoSuisse.Maggiorazioni
                ilponte.AbacoSuisse_Id1 = Me.ctrAbacoSuisse.IdStruttura1
                ilponte.AbacoSuisse_Id2 = Me.ctrAbacoSuisse.IdStruttura2
                ilponte.AbacoSuisse_Ux = Me.ctrAbacoSuisse.U1
                ilponte.AbacoSuisse_Uy = Me.ctrAbacoSuisse.U2
                ilponte.AbacoSuisse_Materiale = Me.ctrAbacoSuisse.MaterialeSerramento
        End Select

        ' The image is copied into the temp image folder unless it is already that path,
        ' overwriting any file of the same name. The path saved below is the one the image control
        ' reports.
        Dim ImgDest As String = IO.Path.Combine(Programma.FolderTempImg(pFoldertemp, ""), IO.Path.GetFileName(Me.CtrImage1.NomeImmagine))
        If Me.CtrImage1.NomeImmagine <> ImgDest Then
            If IO.File.Exists(Me.CtrImage1.NomeImmagine) Then IO.File.Copy(Me.CtrImage1.NomeImmagine, ImgDest, True)
        End If
        ilponte.Immagine = CtrImage1.NomeImmagine
        ilponte.PsiE = Me.txtPsiE_Calcolato.Text
        ilponte.PsII = Me.txtPSiI_Calcolato.Text
        ilponte.StrutturaOggettoIntervento = Me.chkIntervento.Checked
        ilponte.VerificaDetrazioni = Me.chkDetrazioniFiscali.Checked
        ilponte.VerificaMuffaUtente = Me.chkMuffa.Checked
        ilponte.CalcoloMuffaUtente = Me.cmbCalcoloMuffa.SelectedIndex
        ilponte.meseCritico = Me.cmbMeseCritico.Text
        ilponte.frsiMax = Me.txtFrsimax.Value
        ilponte.frsi = Me.txtFrsi.Value
        ' The saved verification is True only when the user asked for it and CalcolaMuffa set the
        ' label Tag to True.
        ilponte.VerificaMuffe = Me.chkMuffa.Checked AndAlso CBool(Me.lblVerificaMuffa.Tag)

        ilponte.Note = Me.txtNote.Text
        ilponte.dataModifica = Now
        ilponte.Autore = Abilitazione.CodiceCliente()
        ' The program field stores NomeProgrammaEnh without its first eight characters.
        ilponte.Programma = Strumenti.Programma.NomeProgrammaEnh("").Substring(8, Strumenti.Programma.NomeProgrammaEnh("").Length - 8)
        ilponte.Visibile = True
    End Sub


    ''' <summary>
    ''' Calcola se c'è o meno muffa
    ''' </summary>
    Private Sub CalcolaMuffa()

        ' Puts the mold result in lblVerificaMuffa.Tag and updates the two labels. The Tag is
        ' reset to False before the early exit, so an unchecked box always saves a False
        ' verification.
        On Error Resume Next

        Me.lblVerificaMuffa.Tag = False

        If Not Me.chkMuffa.Checked Then Exit Sub

        Dim isMuffa As Boolean = False

        ' If either box is empty the result is False. Otherwise it is True only when fRsi is
        ' strictly greater than fRsi,max: 0.80 against 0.70 gives True (SI on green), while 0.70
        ' against 0.70 gives False (NO on red).
        If Not String.IsNullOrEmpty(Me.txtFrsi.Text) AndAlso Not String.IsNullOrEmpty(Me.txtFrsimax.Text) Then

            If CDbl(Me.txtFrsi.Value) > CDbl(Me.txtFrsimax.Value) Then isMuffa = True

        End If
        Me.lblVerificaMuffa.Tag = isMuffa
        If isMuffa Then
            Me.lblVerificaMuffa.Text = My.Resources.SI
            Me.lblVerificaMuffa.BackColor = Color.FromArgb(0, 255, 0)
            Me.lblMuffaPresente.Text = "muffa assente"
        Else
            Me.lblVerificaMuffa.Text = My.Resources.NO
            Me.lblVerificaMuffa.BackColor = Color.FromArgb(255, 0, 0)
            Me.lblMuffaPresente.Text = "muffa PRESENTE"
        End If

    End Sub

    ''' <summary>
    ''' Deletes bridge IDPonte after optional confirmation. The warning text depends on context,
    ''' cloud deletion runs only in archive mode with isLogical, and a bridge used in dispersions is
    ''' also removed from the main form's table.
    ''' </summary>
    Public Function Elimina(MostraMessaggio As Boolean) As Boolean
        On Error Resume Next
        If MostraMessaggio Then
            Dim msg As String = My.Resources.A_seguito_dell_eliminazione_i_ & vbCr & My.Resources.Confermi_l_operazione
            Dim msg2 As String = My.Resources.La_struttura_che_vuoi_eliminar & vbCr & My.Resources.Eliminando_l_elemento_cancelli
            Dim iRis As MsgBoxResult

            ' msg2 is shown only for a project bridge that is used in the dispersions; all other
            ' cases get the general warning.
            If Me.pLavoroSuArchivio Then
                iRis = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
            Else
                If Me.pStrutturaUtilizzataNelleDispersioni Then
                    iRis = MsgBox(msg2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                Else
                    iRis = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                End If
            End If

            If iRis = MsgBoxResult.No Then Return False
        End If

        ' The cloud deletion is called before the local delete, while clCollezionePontiTermici
        ' still holds the element.
        If Programma.isLogical AndAlso Me.pLavoroSuArchivio Then
            ctrCloud.SincronizzaElemento_Elimina(clCollezionePontiTermici.RetrieveElemento(Me.IDPonte))
        End If
        Archivi.Elementi.clCollezionePontiTermici.Elimina(Programma.Nome_db, Me.IDPonte, Me.pLavoroSuArchivio, Nothing)

        If Not Me.pLavoroSuArchivio And Me.pStrutturaUtilizzataNelleDispersioni Then
            If Me.formTrm IsNot Nothing Then Me.formTrm.DISPERSIONI_EliminaStrutturaDaTabella(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, Me.IDPonte)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Prints the bridge after saving it. Registra always runs first, so unsaved edits reach the
    ''' printout, and a refused or failed save stops the print.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next

        If Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If


        ' For an unsaved bridge the user is asked first; answering No cancels the print.
        If Me.IDPonte <= 0 Then
            If MsgBox(My.Resources.Salvo_le_modifiche_effettuate, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        End If

        If Not Me.Registra() Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim iDoc As New Archivi.Elementi.PonteTermicoPerStampa(Me.IDPonte, Me.pNomeDb, Me.pProgettoCorrente, Me.pFoldertemp)
        ' The Lombardy abacus (index 1) has its own print layout; known-value and Suisse bridges
        ' use the general one.
        If Me.cmbMetodoCalcolo.SelectedIndex = 1 Then
            iDoc.StampaAbacoRegione()
        Else
            iDoc.Stampa()
        End If

        Dim s As String = iDoc.NomeFileFinale
        iDoc = Nothing

        Me.Cursor = Cursors.Default

        ' The output file name is taken before the print object is released and opened after the
        ' cursor is restored.
        StampaGenerica.ApriFile(s, False, False)
    End Sub


    ''' <summary>
    ''' Switches the parameter area to the current method. Both abacus controls are hidden and
    ''' detached first, so only one control ever occupies column 0, row 2 of tblParametri.
    ''' </summary>
    Private Sub CaricaCategorie()
        On Error Resume Next
        Me.PanelCalcolo_ValoreNoto.Visible = False
        Me.ctrAbacoLombardia.Visible = False
        ' Contains is checked before Remove because neither control is in the table at first load.
        If Me.tblParametri.Controls.Contains(Me.ctrAbacoLombardia) Then Me.tblParametri.Controls.Remove(Me.ctrAbacoLombardia)

        Me.ctrAbacoSuisse.Visible = False
        If Me.tblParametri.Controls.Contains(Me.ctrAbacoSuisse) Then Me.tblParametri.Controls.Remove(Me.ctrAbacoSuisse)

        ' The category loaders end by selecting item 0. When the listener is active, that runs the
        ' category handler, which loads the types and, through the type handler, presets the
        ' bridge.
        Select Case Me.cmbMetodoCalcolo.SelectedIndex
            Case 0
                CaricaCategorie_ValoreNoto()
                Me.PanelCalcolo_ValoreNoto.Visible = True

            Case 1
                CaricaCategorie_AbacoLombardia()
                Me.tblParametri.Controls.Add(Me.ctrAbacoLombardia, 0, 2)
                Me.ctrAbacoLombardia.Visible = True

            Case 2
                CaricaCategorie_Suisse()
                Me.tblParametri.Controls.Add(Me.ctrAbacoSuisse, 0, 2)
                Me.ctrAbacoSuisse.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Fills the categories for the known-value method. Each item's Id is the E_CATEGORIA_14683
    ''' value, which the Categoria property returns and CaricaTipologiePonti_ValoreNoto takes.
    ''' </summary>
    Private Sub CaricaCategorie_ValoreNoto()
        On Error Resume Next
        Me.cmbCategoria.Items.Clear()

        Dim elenco As List(Of Archivi.Elementi.PonteTermico.E_CATEGORIA_14683)
        elenco = Archivi.Elementi.PonteTermico.GetCategorie()

        For i As Integer = 0 To elenco.Count - 1
            Dim iEl As New clElementoCombo

            iEl.Text = Archivi.Elementi.PonteTermico.GetCategoria(elenco.Item(i))
            iEl.Id = elenco.Item(i)
            Me.cmbCategoria.Items.Add(iEl)
        Next

        ' An empty list makes this selection fail; the error is skipped and the combo stays
        ' without a selection.
        Me.cmbCategoria.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same pattern as the known-value loader, using the Suisse category enum as the Id.
    ''' </summary>
    Private Sub CaricaCategorie_Suisse()
        On Error Resume Next
        Me.cmbCategoria.Items.Clear()
        Dim elenco As List(Of Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE) = Archivi.Elementi.PonteTermicoSvizzero.GetCategorie()
        For i As Integer = 0 To elenco.Count - 1
            Dim iEl As New clElementoCombo
            iEl.Text = Archivi.Elementi.PonteTermicoSvizzero.GetCategoria(elenco.Item(i))
            iEl.Id = elenco.Item(i)
            Me.cmbCategoria.Items.Add(iEl)
        Next
        Me.cmbCategoria.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same pattern, using the Lombardy category enum as the Id.
    ''' </summary>
    Private Sub CaricaCategorie_AbacoLombardia()
        On Error Resume Next
        Me.cmbCategoria.Items.Clear()
        Dim elenco As List(Of Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA) = Archivi.Elementi.PonteTermicoLombardo.GetCategorie()
        For i As Integer = 0 To elenco.Count - 1
            Dim iEl As New clElementoCombo
            iEl.Text = Archivi.Elementi.PonteTermicoLombardo.GetCategoria(elenco.Item(i))
            iEl.Id = elenco.Item(i)
            Me.cmbCategoria.Items.Add(iEl)
        Next
        Me.cmbCategoria.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Loads the types for the selected category. The Integer Categoria is converted to the
    ''' category enum of whichever method is active.
    ''' </summary>
    Private Sub CaricaTipologiePonti()
        On Error Resume Next

        Select Case Me.cmbMetodoCalcolo.SelectedIndex
            Case 0
                CaricaTipologiePonti_ValoreNoto(Me.Categoria)
            Case 1
                CaricaTipologiePonti_AbacoLombardia(Me.Categoria)
            Case 2
                CaricaTipologiePonti_Suisse(Me.Categoria)
        End Select
    End Sub
    ''' <summary>
    ''' Each type item shows "code name", keeps the bare code in Campo1 for PresettaPonte, and uses
    ''' the type enum as the Id read by the Tipo property.
    ''' </summary>
    Private Sub CaricaTipologiePonti_ValoreNoto(ByVal categoria As Archivi.Elementi.PonteTermico.E_CATEGORIA_14683)
        On Error Resume Next
        Me.cmbTipo.Items.Clear()
        Dim elenco As List(Of Archivi.Elementi.PonteTermico.E_TIPO_PONTE_14683) = Archivi.Elementi.PonteTermico.GetTipiFromCategorie(categoria)

        Dim iEl As clElementoCombo
        For i As Integer = 0 To elenco.Count - 1
            iEl = New clElementoCombo
            iEl.Text = Archivi.Elementi.PonteTermico.GetCodice(elenco(i)) & " " & Archivi.Elementi.PonteTermico.GetNome(elenco(i))
            iEl.Campo1 = Archivi.Elementi.PonteTermico.GetCodice(elenco(i))
            iEl.Id = elenco(i)
            Me.cmbTipo.Items.Add(iEl)
        Next
        ' Selecting the first type runs PresettaPonte through the type handler when the listener
        ' is active.
        Me.cmbTipo.SelectedIndex = 0
    End Sub
    Private Sub CaricaTipologiePonti_Suisse(ByVal categoria As Archivi.Elementi.PonteTermicoSvizzero.E_CATEGORIA_SUISSE)
        On Error Resume Next

        Me.cmbTipo.Items.Clear()
        Dim elenco As List(Of Archivi.Elementi.PonteTermicoSvizzero.E_TIPO_PONTE_SUISSE) = Archivi.Elementi.PonteTermicoSvizzero.GetTipiFromCategorie(categoria)

        Dim iEl As clElementoCombo
        For i As Integer = 0 To elenco.Count - 1
            iEl = New clElementoCombo
            iEl.Text = Archivi.Elementi.PonteTermicoSvizzero.GetCodice(elenco(i)) & " " & Archivi.Elementi.PonteTermicoSvizzero.GetNome(elenco(i))
            iEl.Campo1 = Archivi.Elementi.PonteTermicoSvizzero.GetCodice(elenco(i))
            iEl.Id = elenco(i)
            Me.cmbTipo.Items.Add(iEl)
        Next
        Me.cmbTipo.SelectedIndex = 0
    End Sub
    Private Sub CaricaTipologiePonti_AbacoLombardia(ByVal categoria As Archivi.Elementi.PonteTermicoLombardo.E_CATEGORIA)
        On Error Resume Next

        Me.cmbTipo.Items.Clear()
        Dim elenco As List(Of Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE) = Archivi.Elementi.PonteTermicoLombardo.GetTipiFromCategorie(categoria)

        Dim iEl As clElementoCombo
        For i As Integer = 0 To elenco.Count - 1
            iEl = New clElementoCombo
            iEl.Text = Archivi.Elementi.PonteTermicoLombardo.GetCodice(elenco(i)) & " " & Archivi.Elementi.PonteTermicoLombardo.GetNome(elenco(i))
            iEl.Campo1 = Archivi.Elementi.PonteTermicoLombardo.GetCodice(elenco(i))
            iEl.Id = elenco(i)
            Me.cmbTipo.Items.Add(iEl)
        Next
        Me.cmbTipo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Fills defaults from the selected type. The note gets the full "code name" text, the code
    ''' comes from Campo1, and the name is set only for a new bridge as code, a space, and the
    ''' category text, so an existing bridge keeps its name.
    ''' </summary>
    Private Sub PresettaPonte()
        On Error Resume Next
        Dim iEl As clElementoCombo = Me.cmbTipo.SelectedItem


        Me.txtNote.Text = iEl.Text
        If Me.PonteNuovo Then Me.txtNome.Text = iEl.Campo1 & " " & Me.cmbCategoria.Text
        Me.txtCodice.Text = iEl.Campo1

        iEl = Nothing

        Dim NomeFileImg As String = String.Empty

        ' The "derived from" entry matches the method index. The image name is built from the
        ' code: known value uses code.gif, Suisse uses code.png, and Lombardy replaces dots with
        ' underscores, so a code like "X.1" becomes "X_1.png".
        Select Case Me.cmbMetodoCalcolo.SelectedIndex
            Case 0
                Me.cmbRicavato.SelectedIndex = 0
                NomeFileImg = Me.txtCodice.Text & ".gif"

            Case 1
                Me.cmbRicavato.SelectedIndex = 1
                NomeFileImg = Me.txtCodice.Text.Replace(".", "_") & ".png"

                ' Passing Nothing loads the Lombardy abacus fresh for the selected type, with no
                ' stored bridge data.
                Me.ctrAbacoLombardia.New_Load(Me.pNomeDb, Nothing, Me.Tipo)

            Case 2
                Me.cmbRicavato.SelectedIndex = 2
                NomeFileImg = Me.txtCodice.Text & ".png"

                Me.ctrAbacoSuisse.NomeDB = Me.pNomeDb
                Me.ctrAbacoSuisse.New_Load(Me.Categoria, Me.Tipo)
        End Select

        ' Preset images are always taken from the program's bridge image folder, whatever the
        ' database.
        Me.CtrImage1.Mostra(IO.Path.Combine(Programma.Folder_ImmaginiPonti, NomeFileImg), Programma.Folder_ImmaginiPonti)
    End Sub

#Region "Proprietà"
    ''' <summary>
    ''' Reflects the DataChangeListener's flag, which ResetListener clears after loading and after a
    ''' successful save.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            Return Me.DataListener.IsDataChanged
        End Get
    End Property
    ''' <summary>
    ''' True only for IDPonte 0; PonteNuovo decides between insert and update and whether presets
    ''' may overwrite the name.
    ''' </summary>
    Public ReadOnly Property PonteNuovo As Boolean
        Get
            Return Me.IDPonte = 0
        End Get
    End Property
    ''' <summary>
    ''' The combo index is cast straight to the enum, so the item order in InitForm must follow
    ''' TIPO_CALCOLO.
    ''' </summary>
    Public ReadOnly Property MetodoCalcolo As Archivi.Elementi.PonteTermico.TIPO_CALCOLO
        Get
            Return CType(Me.cmbMetodoCalcolo.SelectedIndex, Archivi.Elementi.PonteTermico.TIPO_CALCOLO)
        End Get
    End Property
    Public Property Nome As String
        Get
            Return Me.txtNome.Text
        End Get
        Set(value As String)
            Me.txtNome.Text = value
        End Set
    End Property
    Public Property Codice As String
        Get
            Return Me.txtCodice.Text
        End Get
        Set(value As String)
            Me.txtCodice.Text = value
        End Set
    End Property
    Public Property DisperdeVerso As String
        Get
            Return Me.cmbDisperdeVerso.Text
        End Get
        Set(value As String)
            Me.cmbDisperdeVerso.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Get returns the selected item's Id, or 0 with no selection. Set selects the first item with
    ''' that Id and leaves the selection unchanged when none matches.
    ''' </summary>
    Private Property Categoria As Integer
        Get
            If Me.cmbCategoria.SelectedItem Is Nothing Then Return 0
            Return CType(Me.cmbCategoria.SelectedItem, clElementoCombo).Id
        End Get
        Set(value As Integer)
            For i As Integer = 0 To Me.cmbCategoria.Items.Count - 1
                Dim iElemento As clElementoCombo = Me.cmbCategoria.Items.Item(i)
                If iElemento.Id = value Then
                    Me.cmbCategoria.SelectedIndex = i
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Works like Categoria, on the type combo.
    ''' </summary>
    Private Property Tipo As Integer
        Get
            If Me.cmbTipo.SelectedItem Is Nothing Then Return 0
            Return CType(Me.cmbTipo.SelectedItem, clElementoCombo).Id
        End Get
        Set(value As Integer)
            For i As Integer = 0 To Me.cmbTipo.Items.Count - 1
                Dim iElemento As clElementoCombo = Me.cmbTipo.Items.Item(i)
                If iElemento.Id = value Then
                    Me.cmbTipo.SelectedIndex = i
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Finds the main application form among the open forms on first use and caches it. Without a
    ''' match it returns Nothing, so callers check for Nothing first; with several matches the last
    ''' one found is kept.
    ''' </summary>
    Private ReadOnly Property formTrm As frmTermolog
        Get
            If Me.frmTermolog Is Nothing Then
                For i As Integer = 0 To My.Application.OpenForms.Count - 1
                    If TypeOf My.Application.OpenForms(i) Is frmTermolog Then Me.frmTermolog = CType(My.Application.OpenForms(i), frmTermolog)
                Next
            End If
            Return Me.frmTermolog
        End Get
    End Property
#End Region
#Region "Eventi Controlli"


    Public Event NomeChanged()

    ''' <summary>
    ''' These three handlers form the cascade and return while the listener is suspended, so loads
    ''' done in code do not re-run them.
    ''' </summary>
    Private Sub cmbMetodoCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodoCalcolo.SelectedIndexChanged
        If Me.DataListener.IsSospeso Then Exit Sub
        CaricaCategorie()
    End Sub
    Private Sub cmbCategoria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCategoria.SelectedIndexChanged
        If Me.DataListener.IsSospeso Then Exit Sub
        CaricaTipologiePonti()
    End Sub
    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If Me.DataListener.IsSospeso Then Exit Sub
        Me.PresettaPonte()
    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        On Error Resume Next
        Dim mycolor As New ColorDialog()
        mycolor.Color = Me.btnColore.BackColor

        If mycolor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.btnColore.BackColor = mycolor.Color
        End If
    End Sub
    Private Sub ChkPreferito_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPreferito.CheckedChanged
        On Error Resume Next
        If Me.ChkPreferito.Checked Then
            Me.ChkPreferito.Image = My.Resources.FavoriteStar_16x16
        Else
            Me.ChkPreferito.Image = My.Resources.NOFavoriteStar_16x16
        End If
    End Sub
    ''' <summary>
    ''' Typing a known Psi copies it, formatted, into the calculated field that is actually saved.
    ''' </summary>
    Private Sub txtPsiE_ValueChanged(sender As Object, e As EventArgs) Handles txtPsiE.ValueChanged
        Me.txtPsiE_Calcolato.Text = CDbl(Me.txtPsiE.Value).ToString(Formattazione.FormatU)
    End Sub
    Private Sub txtPSiI_ValueChanged(sender As Object, e As EventArgs) Handles txtPSiI.ValueChanged
        Me.txtPSiI_Calcolato.Text = CDbl(Me.txtPSiI.Value).ToString(Formattazione.FormatU)
    End Sub
    ''' <summary>
    ''' The Suisse abacus gives one Psi, which is written to both the external and internal
    ''' calculated fields.
    ''' </summary>
    Private Sub CtrAbacoPonti_SuisseEnergie1_Calcolato(psi As Double)
        On Error Resume Next
        Me.txtPsiE_Calcolato.Text = psi.ToString(Formattazione.FormatU)
        Me.txtPSiI_Calcolato.Text = psi.ToString(Formattazione.FormatU)
    End Sub
    Private Sub CtrAbacoPonti_Lombardia1_Calcolato(psiE As Double, psiI As Double)
        On Error Resume Next
        Me.txtPsiE_Calcolato.Text = psiE.ToString(Formattazione.FormatU)
        Me.txtPSiI_Calcolato.Text = psiI.ToString(Formattazione.FormatU)
    End Sub
    ''' <summary>
    ''' The wait cursor stays on while the Lombardy abacus is not ready; Pronto restores the arrow.
    ''' </summary>
    Private Sub CtrAbacoPonti_Lombardia1_NonPronto()
        Me.Cursor = Cursors.WaitCursor
    End Sub
    Private Sub CtrAbacoPonti_Lombardia1_Pronto()
        Me.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Recomputes the mold result, then shows the mold controls only when the box is checked and
    ''' its Tag allows it. For certification-only projects the Tag is False, so they stay hidden.
    ''' </summary>
    Private Sub chkMuffa_CheckedChanged(sender As Object, e As EventArgs) Handles chkMuffa.CheckedChanged
        CalcolaMuffa()
        Dim visible As Boolean = CBool(Me.chkMuffa.Tag)
        Me.lblCalcoloMuffa.Visible = If(Me.chkMuffa.Checked, visible, False)
        Me.cmbCalcoloMuffa.Visible = If(Me.chkMuffa.Checked, visible, False)
        Me.PanelMuffa.Visible = If(Me.chkMuffa.Checked, visible, False)
    End Sub

    ''' <summary>
    ''' One handler serves both fRsi boxes, so the result follows either value.
    ''' </summary>
    Private Sub txtFrsimax_ValueChanged(sender As Object, e As EventArgs) Handles txtFrsimax.ValueChanged, txtFrsi.ValueChanged
        CalcolaMuffa()
    End Sub
    ''' <summary>
    ''' Lets the host react to name edits, including names set by PresettaPonte and MostraPonte.
    ''' </summary>
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        RaiseEvent NomeChanged()
    End Sub

    Private Sub cmbRicavato_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRicavato.SelectedIndexChanged
        RimuoviHighlight()
    End Sub

    ''' <summary>
    ''' The selection clear is queued with BeginInvoke so it runs after the combo has finished its
    ''' own selection handling; clearing it at once could be overwritten by the highlight the combo
    ''' applies.
    ''' </summary>
    Private Sub RimuoviHighlight()
        Me.BeginInvoke(Sub()
                           Me.cmbRicavato.Select(0, 0)
                       End Sub)
    End Sub

#End Region

End Class
