' Builds a wizard that proposes improvement interventions for the whole building or for one
' dwelling unit. It lists opaque structures, windows and thermal bridges from the dispersion data,
' and pairs each one with a replacement whose transmittance equals the limit from the chosen limit
' set. Pressing Next on the unit page stores that limit set and calls Mostra. Mostra fills the two
' list views, builds three preview scenarios in pScenari, and keeps the replacement elements it
' had to create in three dictionaries keyed by the substitution GUID. Each row's Name holds that
' GUID and its Tag holds its scenario index, so Registra_UI can find the substitution behind every
' checked row. Registra is public and is not called inside this class; it relies on Mostra having
' run, writes new elements only for checked rows, and saves only scenarios that are not empty.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Computi

Imports System.ComponentModel

Public Class ctrConfronta_Wizard

    ''' <summary>
    ''' Preview scenarios, rebuilt on every Mostra call: index 0 holds the opaque structures, 1 the
    ''' windows, and 2 the thermal bridges, which are added only when at least one exists.
    ''' Registra_UI reaches them through each row's Tag, so the order of the Add calls in Mostra
    ''' must stay in step with the tags 0, 1 and 2.
    ''' </summary>
    Private pScenari As Certificazione.Scenari

    ' HASH TABLE PER RICONOSCERE LE DIVERSE SOLUZIONI OFFERTE DALLA HASH TABLE
    Private pDizionarioOpache As New Dictionary(Of String, Opaca)
    ''' <summary>
    ''' Like pDizionarioOpache, this holds only replacements that Mostra generated because no
    ''' archived element had the generated name, keyed by the Sostituzione GUID. Registra_UI writes
    ''' an entry to the database only while its Id is still zero.
    ''' </summary>
    Private pDizionarioPrecalcolate As New Dictionary(Of String, Precalcolata)
    ''' <summary>
    ''' Generated replacement windows, keyed and written the same way as the two dictionaries above.
    ''' </summary>
    Private pDizionarioFinestre As New Dictionary(Of String, Finestra)

    ''' <summary>
    ''' Finish raises Crea and Cancel raises Annulla. Neither handler saves anything; saving happens
    ''' only when the public Registra is called.
    ''' </summary>
    Public Event Crea()
    Public Event Annulla()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Runs after InitializeComponent because it fills and hides controls that the designer
        ' creates.
        Call initForm()
    End Sub

    Private Sub Wizard1_CancelButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
        RaiseEvent Annulla()
    End Sub

    Private Sub WizardPage1_HelpButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles WizardPageUI.HelpButtonClick
        LogicalTipBox1.ShowMsgTip()
    End Sub

    Private Sub Wizard1_FinishButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
        RaiseEvent Crea()
    End Sub

    Private Sub Wizard1_NextButtonClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.NextButtonClick
        ' Leaving the unit page stores the chosen limit set in prog before Mostra rebuilds both
        ' lists from prog. Next on the structures page does nothing extra.
        If WizardPageUI.IsSelected Then
            prog.Limiti = LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text)
            Me.Mostra()
        ElseIf WizardPageStrutture.IsSelected Then
        End If
    End Sub



    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Checks every bridge row; LinkLabel2 below unchecks them all.
        SettaLista(ListViewEx2, True)
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        SettaLista(ListViewEx2, False)
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        ' Keeps the selected row's state and gives every other row the opposite. Example: if the
        ' selected row is checked, buffer is False, so all rows are unchecked and the selected one
        ' is checked again ("only this one"). If it was unchecked, all others end up checked. With
        ' no selection, SelectedItems(0) fails and the error is skipped.
        Dim buffer As Boolean = Not ListViewEx2.SelectedItems(0).Checked
        SettaLista(ListViewEx2, buffer)
        ListViewEx2.SelectedItems(0).Checked = Not buffer
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        SettaLista(ListViewEx1, True)
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        SettaLista(ListViewEx1, False)
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        On Error Resume Next
        ' Same toggle as LinkLabel3, applied to the opaque and window list.
        Dim buffer As Boolean = Not ListViewEx1.SelectedItems(0).Checked
        SettaLista(ListViewEx1, buffer)
        ListViewEx1.SelectedItems(0).Checked = Not buffer

    End Sub

    Private Sub chkTutteUI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTutteUI.CheckedChanged
        ' With all units ticked, the unit choice is hidden. Mostra then passes an empty GUID, and
        ' Registra loops over every unit.
        lblUI.Visible = Not chkTutteUI.Checked
        cmbUI.Visible = Not chkTutteUI.Checked
    End Sub

    Private Sub chkOpaca_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpaca.CheckedChanged
        ' Rebuilds only while the structures page is shown, because the lists are built on Next
        ' anyway. This also stops initForm's own change of the box (the SuperBonus branch) from
        ' triggering a rebuild too early.
        If (WizardPageStrutture.IsSelected) Then
            Mostra()
        End If
    End Sub


#Region "PRIVATI"

    ''' <summary>
    ''' Sets texts, groups, unit choices and limit choices, then adjusts the options for SuperBonus,
    ''' heating type and region. It must run before any page is shown, because the later pages index
    ''' into the groups and combo items created here.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        LogicalTipBox1.SetMsgTip(Strumenti.Programma.File_Tooltip, "000171_Confronta_wizard", Strumenti.Programma.Folder_ImmaginiHelp)


        ColumnHeader1.Text = My.Resources.Struttura_soggetta_ad_interven
        ColumnHeader2.Text = My.Resources.Tipo0
        ColumnHeader3.Text = My.Resources.Area_m
        ColumnHeader4.Text = "U [W/m²K]"
        ColumnHeader5.Text = "Ulim [W/m²K]"

        ListViewEx1.Groups.Clear()
        ' Group 0 (REN1, opaque structures) and group 1 (REN2, windows) are picked by index in
        ' Mostra; ListViewEx2 has only group 0, for bridges.
        ListViewEx1.Groups.Add(New ListViewGroup(IIf(prog.SoloCERTIFICAZIONE, "REN1", My.Resources.confronta_ren1)))
        ListViewEx1.Groups.Add(New ListViewGroup(IIf(prog.SoloCERTIFICAZIONE, "REN2", My.Resources.confronta_ren2)))

        ListViewEx2.Groups.Clear()
        ListViewEx2.Groups.Add(New ListViewGroup(IIf(prog.SoloCERTIFICAZIONE, "REN1", My.Resources.confronta_ren1)))

        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        ' Units come first and the whole-building label is added last. SelezionaUI and the
        ' SuperBonus branch depend on that last position.
        cmbUI.Items.AddRange(ClGlobal.edificio.UnitàImmobiliari.ToArray())
        cmbUI.Items.Add(My.Resources.Edificio_completo)
        cmbUI.DisplayMember = "Nome"
        cmbUI.SelectedIndex = 0
        cmbUI.EndUpdate()

        RiempiLimiti()
        ' Set after RiempiLimiti has selected index 0, so the project's current limit set replaces
        ' that default when its text is in the list.
        cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(prog.Limiti)

        chkTutteUI.FocusCuesEnabled = False
        chkTutteUI.Checked = False
        '020.530 TOOLTIP
        Dim buffer As String = "Crea gli interventi migliorativi per ciascuna unità immobiliare."
        ' The hint about the whole building is added only with centralised heating, because only
        ' then is the whole-building entry kept (see the Else branch below).
        If (ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) Then
            buffer += "<br/>Per inserire gli interventi sull'intero edificio togli questa spunta e " + _
                      "seleziona " + My.Resources.Edificio_completo
        End If
        Call Tooltip.Tooltip_CreaSuper(chkTutteUI, chkTutteUI.Text, buffer, Nothing)

        chkOpaca.FocusCuesEnabled = False
        chkOpaca.Checked = False
        chkOpaca.Visible = True

        buffer = "Scegli questa opzione per aggiungere alle strutture con stratigrafia lo strato di isolante necessario " + _
                 "a raggiungere il limite di trasmittanza richiesto."
        ' SuperBonus forces the whole building, locks the combo, turns on the insulation option
        ' and drops the bridges page.
        If (prog.SuperBonus) Then
            chkTutteUI.Visible = False
            cmbUI.Enabled = False
            cmbUI.SelectedIndex = cmbUI.Items.Count - 1
            ' This fires chkOpaca_CheckedChanged, but no rebuild happens because the structures
            ' page is not selected yet.
            chkOpaca.Checked = True
            buffer += _
                 "<br/>" + "Per poter svolgere le verifiche richieste dagli incentivi fiscali " + _
                 "è obbligatorio disporre di strutture con stratigrafia nello stato POST."
            Wizard1.WizardPages.Remove(WizardPagePonti)
        Else
            ' Without centralised heating, the whole-building label is removed, so the combo holds
            ' only units.
            If Not (ClGlobal.edificio.CENTRALIZZATO_Riscaldamento) Then
                cmbUI.Items.RemoveAt(cmbUI.Items.Count - 1)
            End If
            ' With one entry or none there is nothing to spread over several units, so the "all
            ' units" box is hidden.
            If (cmbUI.Items.Count <= 1) Then
                chkTutteUI.Visible = False
            End If
            ' The bridges page is also removed when prog.IsLombardia is set.
            If prog.IsLombardia Then
                Wizard1.WizardPages.Remove(WizardPagePonti)
            End If
        End If

        Call Tooltip.Tooltip_CreaSuper(chkOpaca, chkOpaca.Text, buffer, Nothing)

    End Sub

    ''' <summary>
    ''' Selects the combo entry that matches a unit or building GUID. If nothing matches, the
    ''' current selection is left unchanged.
    ''' </summary>
    Public Sub SelezionaUI(ByVal guid As String)
        On Error Resume Next
        If (cmbUI.Items.Count = 0) Then Exit Sub

        ' A single entry is selected whatever the GUID is.
        If (cmbUI.Items.Count = 1) Then
            cmbUI.SelectedIndex = 0
        Else
            If (guid = ClGlobal.edificio.GUID) Then
                'è l'edificio, ed è sempre l'ultimo nella cmbUI
                cmbUI.SelectedIndex = cmbUI.Items.Count - 1
                Exit Sub
            Else
                ' Scans every entry except the last and compares the GUID only on entries that are
                ' units, skipping the whole-building label string.
                For i As Int16 = 0 To cmbUI.Items.Count - 2
                    If TypeOf (cmbUI.Items(i)) Is Edificio.UnitàImmobiliare Then
                        If (guid = DirectCast(cmbUI.Items(i), Edificio.UnitàImmobiliare).GUID) Then
                            cmbUI.SelectedIndex = i
                            Exit Sub
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills cmbLimiti in two steps. First come the default limit names for
    ''' prog.DecretoUltimoCalcolo; then come the names taken from XML files in the limits folder
    ''' that are not in the standard list.
    ''' </summary>
    Private Sub RiempiLimiti()
        On Error Resume Next
        Dim elencoLimiti_GUID As New List(Of String)
        Dim elencoLimiti_TESTO As New List(Of String)

        ' This list of standard names is used only below, to skip files the standard set already
        ' covers.
        elencoLimiti_GUID = LimitiENormative.NOMI_XML_SoloLimitiNormative(LimitiENormative.E_QUALI_LIMITI.Limiti_90)
        elencoLimiti_TESTO = LimitiENormative.NomeLimitiDefaultRispettoDecreto(prog.DecretoUltimoCalcolo)
        For Each kvp As String In elencoLimiti_TESTO
            cmbLimiti.Items.Add(LimitiENormative.GETTesto_DaNomeXML(kvp))
        Next
        elencoLimiti_TESTO = Nothing

        'aggiungi quelli non standard
        Dim prefisso As String = ""
        prefisso = "Limiti90."
        ' Only files whose name starts with "Limiti90." are read.
        Dim elencoFile() As String = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_LimitiXML(), prefisso & "*.xml")
        For Each nomefile As String In elencoFile
            Dim fn As String = System.IO.Path.GetFileName(nomefile)
            ' Strips the prefix and the extension. Example: "Limiti90.ABC.xml" has its last dot at
            ' 12, so Substring(9, 3) gives "ABC".
            If fn.ToLower.StartsWith("limiti90") Then fn = fn.Substring(9, fn.LastIndexOf(".") - 9) Else fn = fn.Substring(7, fn.LastIndexOf(".") - 7)

            'fallo solo se non esiste
            Dim esiste As Boolean = True
            For Each ss As String In elencoLimiti_GUID
                If fn = ss Then
                    esiste = False
                    Exit For
                End If
            Next
            If esiste Then cmbLimiti.Items.Add(LimitiENormative.GETTesto_DaNomeXML(fn))
        Next


        cmbLimiti.EndUpdate()
        ' Selects the first entry by default; initForm may then replace it with the project's set.
        cmbLimiti.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Picks the GUID to preview and shows a wait cursor while the lists are rebuilt.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        Dim GUID_UI As String = ""
        ' With all units ticked, GUID_UI stays empty.
        If Not chkTutteUI.Checked Then
            If TypeOf (cmbUI.SelectedItem) Is Edificio.UnitàImmobiliare Then
                GUID_UI = DirectCast(cmbUI.SelectedItem, Edificio.UnitàImmobiliare).GUID
            Else
                GUID_UI = ClGlobal.edificio.GUID
            End If
        End If
        Me.Mostra(GUID_UI)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds both lists and pScenari for one GUID. It runs three passes over the same
    ''' substitution table: opaque structures, then windows, then bridges. Each kept Sostituzione is
    ''' changed in place (type, IdDopo, Udopo, descriptions) and added both to a scenario and to a
    ''' row. The row's Name is the GUID, and its Tag is the scenario index.
    ''' </summary>
    Private Sub Mostra(ByVal GUID_UI As String)
        On Error Resume Next
        Dim lunghezza As String = String.Empty
        Dim TipoPrecalcolata As Precalcolata.E_TIPO_PRECALCOLATA
        Dim TipoOpaca As Opaca.E_TIPO
        Dim Ulimite As Double
        Dim S As ULimiteStruttura
        Dim finto_precalcolata As Precalcolata
        Dim finto_opaca As Opaca
        Dim finto_finestra As Finestra
        Dim ok As Integer
        Dim newItm As ListViewItem
        Dim mat_cappotto As Archivi.Elementi.Materiale = Nothing
        ' The insulation material is loaded by name only when the insulation option is on.
        ' Otherwise mat_cappotto stays Nothing, and the branch that uses it never runs.
        If chkOpaca.Checked Then
            Dim nome_materiale As String = Strumenti.Programma.Get_MaterialeCappottoConfronta
            mat_cappotto = New Archivi.Elementi.Materiale
            mat_cappotto.RetrieveFromName(ClGlobal.File_DB, nome_materiale.ToLower, "", Nothing)
        End If
        lblWarning.Visible = False
        ' BeginUpdate pairs with the EndUpdate calls after all three passes.
        ListViewEx1.BeginUpdate()
        ListViewEx1.Items.Clear()

        ListViewEx2.BeginUpdate()
        ListViewEx2.Items.Clear()

        ' A fresh scenario set and emptied dictionaries on each call, so generated elements that
        ' were never saved from an earlier preview are dropped.
        pScenari = New Certificazione.Scenari(GUID_UI, ClGlobal.folderTemp)
        pDizionarioOpache.Clear()
        pDizionarioPrecalcolate.Clear()
        pDizionarioFinestre.Clear()

        ' Opaque structures, windows and bridges all come from this one table; each loop below
        ' filters its own kinds by TipoStru.
        Dim hashTable As Dictionary(Of String, Certificazione.Sostituzione) = Edificio.clCollezioneDispersioni_11300.GetElencoPerConfronta(ClGlobal.File_DB, True, True, True, GUID_UI)

        Dim sca As New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)

        sca.Descrizione = Archivi.My.Resources.Resources.Intervento_sulle_strutture_opa
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1

        For Each kvp As KeyValuePair(Of String, Certificazione.Sostituzione) In hashTable
            ' Math.Abs is used because precalculated structures carry negative ids; this file
            ' itself stores them as 0 - Id.
            Dim Stru As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.RecuperaStruttura(kvp.Value.TipoStru, Math.Abs(kvp.Value.IdPrima), False)
            S = New ULimiteStruttura(ClGlobal.folderTemp)

            ' Maps each structure kind to a substitution type, a list type and a limit category.
            ' Windows and bridges are skipped here and handled by the later loops. Subtypes not
            ' listed get no row.
            Select Case kvp.Value.TipoStru
                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Continue For
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    Select Case Stru.TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.CASSONETTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.CASSONETTO
                        Case Else : Continue For
                    End Select
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    Select Case Stru.TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            TipoOpaca = Opaca.E_TIPO.PARETE
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                        Case clProprietaProgetto.E_TIPO_OPACA.PAVIMENTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            TipoOpaca = Opaca.E_TIPO.PAVIMENTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                        Case clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                            TipoOpaca = Opaca.E_TIPO.SOFFITTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            TipoOpaca = Opaca.E_TIPO.PORTA
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                            TipoOpaca = Opaca.E_TIPO.COPERTURA
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                        Case clProprietaProgetto.E_TIPO_OPACA.CASSONETTO
                            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                            TipoPrecalcolata = Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                            TipoOpaca = Opaca.E_TIPO.CASSONETTO
                            S.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.CASSONETTO
                        Case Else : Continue For
                    End Select
                Case Else
                    Continue For
            End Select

            S.Verso = ClGlobal.E_VERSO.ESTERNO
            Dim data As Date = prog.DataDIA
            ' For certification-only projects without SuperBonus, the limits are taken at a fixed
            ' date instead of prog.DataDIA.
            If prog.SoloCERTIFICAZIONE AndAlso Not prog.SuperBonus Then
                data = New Date(2021, 1, 1)
            End If
            S.E_UnaStruttura_Relazione(prog, data, "")
            ' This limit becomes Udopo and the target of the insulation thickness below. When it
            ' is zero, the row is flagged and left unchecked.
            Ulimite = S.CalcolaULimite_Struttura
            lunghezza = String.Format(" (U={0})", Ulimite.ToString(Formattazione.FormatU))
            ' The generated name is the structure name followed by " (U=" and the formatted limit.
            ' It is also the lookup key, so a repeat run with the same structure and limit reuses
            ' the archived element instead of creating another one.
            lunghezza = Stru.Nome + lunghezza

            ' Layered opaque structures with the insulation option on get a copy with an added
            ' insulation layer. Everything else gets a precalculated element that has a single U.
            If (chkOpaca.Checked) And Stru.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                ' ok is used as the id of an archived element with that name; zero means none was
                ' found.
                clCollezioneOpache.EsisteElemento(ClGlobal.File_DB, lunghezza, ok, Nothing)
                finto_opaca = New Opaca
                If (ok = 0) Then
                    ' Starts from the original structure. Id zero and a new GUID mark it as not
                    ' yet written, which Registra_UI checks.
                    finto_opaca.RetrieveFromId(ClGlobal.File_DB, CType(Stru.id, Int32), False, Nothing)
                    finto_opaca.Id = 0
                    finto_opaca.GUID = Guid.NewGuid.ToString
                    finto_opaca.Nome = lunghezza
                    finto_opaca.SetTipo(TipoOpaca)
                    ' Cloning gives each generated structure its own layer object. Because
                    ' mat_cappotto itself is reassigned, the next structure clones this clone.
                    mat_cappotto = mat_cappotto.Clone
                    ' Thickness in mm comes from the missing thermal resistance times lambda.
                    ' Example: with a limit of 0.30, U = 1.0 and lambda 0.035, (3.333 - 1) × 0.035
                    ' × 1000 = 81.7, which is rounded up to 82.
                    mat_cappotto.Spessore = CSng(1000 * (1 / Ulimite - 1 / finto_opaca.U) * mat_cappotto.Lambda)
                    mat_cappotto.Spessore = Math.Ceiling(mat_cappotto.Spessore)
                    ' A structure already at or below the limit gives zero or a negative
                    ' thickness, and no layer is added.
                    If mat_cappotto.Spessore > 0 Then
                        '' va messo il cappotto.
                        Dim elemento As Integer = finto_opaca.getPosizioneIdealeCappotto(False)
                        ' A position of -1 adds no layer. A position at or after the last layer
                        ' appends it; any other position inserts the layer just after that one.
                        Select Case elemento
                            Case -1
                            Case Is >= finto_opaca.Materiali.Count - 1
                                finto_opaca.Materiali.Add(mat_cappotto)
                            Case Else
                                finto_opaca.Materiali.Insert(elemento + 1, mat_cappotto)
                        End Select
                    End If
                    ' U is set to the limit here, but CalcolaU below recomputes it from the
                    ' layers.
                    finto_opaca.U = Ulimite
                    ' Height and width are copied only when at least one is nonzero.
                    If Stru.altezza <> 0 Or Stru.base <> 0 Then
                        finto_opaca.H = Stru.altezza
                        finto_opaca.L = Stru.base
                    Else
                        'di default no altezza->area.
                    End If


                    finto_opaca.DisperdeVerso = Stru.verso
                    finto_opaca.Note = Stru.note
                    finto_opaca.Codice = "N" & Stru.Codice
                    finto_opaca.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta
                    finto_opaca.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
                    finto_opaca.CalcolaU()
                    ' Kept so Registra_UI can write it later, only if its row is checked.
                    pDizionarioOpache.Add(kvp.Value.GUID, finto_opaca)
                Else
                    finto_opaca.RetrieveFromId(ClGlobal.File_DB, ok, False, Nothing)
                End If
                ' A positive IdDopo means an opaque element. It is zero for a generated element,
                ' which tells Registra_UI to write it first.
                kvp.Value.IdDopo = finto_opaca.Id
            Else
                'boh,a questo punto posso fare finto ePrecalcolata e probabilmente inserire col metodo proprieta.Get_TipoPreca
                'quando verra inserito il tipoPreca.
                clCollezionePrecalcolate.EsisteElemento(ClGlobal.File_DB, lunghezza, ok, Nothing)
                finto_precalcolata = New Precalcolata
                If (ok = 0) Then

                    finto_precalcolata.Nome = lunghezza
                    finto_precalcolata.Spessore = Stru.spessore
                    finto_precalcolata.U = Ulimite
                    finto_precalcolata.Capacita = Stru.C
                    finto_precalcolata.Tipo = TipoPrecalcolata
                    If Stru.altezza <> 0 Or Stru.base <> 0 Then
                        finto_precalcolata.H = Stru.altezza
                        finto_precalcolata.L = Stru.base
                    Else
                        'di default no altezza->area.
                    End If
                    finto_precalcolata.Uunica = True
                    finto_precalcolata.DisperdeVerso = Stru.verso
                    finto_precalcolata.Note = Stru.note
                    finto_precalcolata.Codice = "N" & Stru.Codice
                    finto_precalcolata.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta
                    finto_precalcolata.Normalizza(Strumenti.Abilitazione.CodiceClienteStrong)
                    pDizionarioPrecalcolate.Add(kvp.Value.GUID, finto_precalcolata)
                Else
                    finto_precalcolata.RetrieveFromId(ClGlobal.File_DB, ok, Nothing)
                End If
                ' Precalculated elements are stored with a negative id, matching the Math.Abs
                ' lookup above and Registra_UI.
                kvp.Value.IdDopo = 0 - finto_precalcolata.Id
            End If

            kvp.Value.Udopo = Ulimite
            kvp.Value.DescDopo = lunghezza

            kvp.Value.Descrizione = Archivi.My.Resources.Resources.Sostituzione_di_struttura_con_

            'per visualizzare la lista
            sca.Sostituzioni.Add(kvp.Value)

            newItm = New ListViewItem()
            ' Each row shows the before U and the after U (the limit). Tag 0 points to
            ' pScenari(0).
            newItm.Text = kvp.Value.DescPrima
            Select Case kvp.Value.TipoStruttura
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO : newItm.SubItems.Add("cassonetto")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA : newItm.SubItems.Add("copertura")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA : newItm.SubItems.Add("serramento")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE : newItm.SubItems.Add("parete")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO : newItm.SubItems.Add("pavimento")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO : newItm.SubItems.Add("soffitto")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE : newItm.SubItems.Add("ponte termico")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA : newItm.SubItems.Add("porta")
                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO : newItm.SubItems.Add("struttura verso terreno")
            End Select
            newItm.Tag = 0
            newItm.SubItems.Add(kvp.Value.Area.ToString("N2"))
            newItm.SubItems.Add(kvp.Value.Uprima.ToString(Formattazione.FormatU))
            newItm.SubItems.Add(kvp.Value.Udopo.ToString(Formattazione.FormatU))
            ' A zero limit cannot give a replacement, so the row starts unchecked, turns
            ' orange-red and shows the warning label.
            newItm.Checked = Ulimite > 0
            If Ulimite = 0 Then
                newItm.BackColor = Color.OrangeRed
                lblWarning.Visible = True
            End If
            newItm.Name = kvp.Value.GUID
            newItm.Group = ListViewEx1.Groups(0)
            ListViewEx1.Items.Add(newItm)
        Next

        ' Added even when empty, so the windows and the bridges stay at the indexes their rows' Tag
        ' holds; Registra_UI drops the empty scenarios from what it saves.
        pScenari.Add(sca)

        ' In the windows pass, the limit comes from CalcolaULimite_Finestra at prog.DataDIA, with
        ' no fixed-date override.
        sca = New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
        sca.Descrizione = "Intervento sui serramenti"
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN2
        For Each kvp As KeyValuePair(Of String, Certificazione.Sostituzione) In hashTable
            If kvp.Value.TipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            ' Window ids are used as they are, without Math.Abs.
            Dim Stru As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.RecuperaStruttura(kvp.Value.TipoStru, kvp.Value.IdPrima, False)
            S = New ULimiteStruttura(ClGlobal.folderTemp)
            S.Verso = ClGlobal.E_VERSO.ESTERNO
            S.E_UnaStruttura_Relazione(prog, prog.DataDIA, "")
            Ulimite = S.CalcolaULimite_Finestra
            lunghezza = String.Format(" (U={0})", Ulimite.ToString(Formattazione.FormatU))
            lunghezza = Stru.Nome + lunghezza

            clCollezioneFinestre.EsisteElemento(ClGlobal.File_DB, lunghezza, ok, Nothing)

            finto_finestra = New Finestra
            ' Reuses the archived window that has the generated name. Otherwise it copies the
            ' original window with Id zero and a new GUID.
            If (ok > 0) Then
                finto_finestra.RetrieveFromId(ClGlobal.File_DB, ok, Nothing)
            Else
                finto_finestra.RetrieveFromId(ClGlobal.File_DB, kvp.Value.IdPrima, Nothing)
                finto_finestra.Nome = lunghezza
                finto_finestra.Id = 0
                finto_finestra.GUID = Guid.NewGuid.ToString
                finto_finestra.Uw = Ulimite
                ' When DR is positive, the derived transmittances are recomputed from the new Uw;
                ' otherwise U simply equals Uw.
                If finto_finestra.DR > 0 Then
                    finto_finestra.Calcola_DR()
                    finto_finestra.Calcola_UprimoW()
                    finto_finestra.Calcola_Trasmittanza_Uw_corretta()
                Else
                    finto_finestra.U = finto_finestra.Uw
                End If
                finto_finestra.Codice = "N" & Stru.Codice
                finto_finestra.DisperdeVerso = Stru.verso
                finto_finestra.Note = Stru.note
                finto_finestra.IndicatiDallUtenteValoriFinali = True
                finto_finestra.IndicatiDallUtenteVetroTelaio = False
                finto_finestra.Percorso = Strumenti.Programma.Get_PercorsoStruttureConfronta
                pDizionarioFinestre.Add(kvp.Value.GUID, finto_finestra)
            End If
            kvp.Value.IdDopo = finto_finestra.Id
            kvp.Value.Udopo = Ulimite
            kvp.Value.DescDopo = lunghezza

            kvp.Value.Descrizione = Archivi.My.Resources.Resources.Sostituzione_di_serramento_con

            'per visualizzare la lista
            sca.Sostituzioni.Add(kvp.Value)

            newItm = New ListViewItem()
            ' Tag 1 points to pScenari(1), the windows scenario.
            newItm.Tag = 1
            newItm.Text = kvp.Value.DescPrima
            newItm.Checked = Ulimite > 0
            If Ulimite = 0 Then
                newItm.BackColor = Color.OrangeRed
                lblWarning.Visible = True
            End If
            newItm.SubItems.Add("Serramento")
            newItm.SubItems.Add(kvp.Value.Area.ToString("N2"))
            newItm.SubItems.Add(kvp.Value.Uprima.ToString(Formattazione.FormatU))
            newItm.SubItems.Add(kvp.Value.Udopo.ToString(Formattazione.FormatU))
            newItm.Group = ListViewEx1.Groups(1)
            newItm.Name = kvp.Value.GUID
            ListViewEx1.Items.Add(newItm)
        Next

        pScenari.Add(sca)

        ' Bridges are not replaced but removed. IdDopo and Udopo are set to zero, and no element
        ' is generated, so no dictionary is involved.
        sca = New Certificazione.Scenario(GUID_UI, ClGlobal.folderTemp)
        sca.Descrizione = My.Resources.Intervento_sui_ponti_termici
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
        For Each kvp As KeyValuePair(Of String, Certificazione.Sostituzione) In hashTable
            If kvp.Value.TipoStru <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Continue For
            Dim Stru As clProprietaProgetto.STRUTTURA_STRUTTURE = prog.IstanzaProprieta.RecuperaStruttura(kvp.Value.TipoStru, kvp.Value.IdPrima, False)

            kvp.Value.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
            kvp.Value.IdDopo = 0
            kvp.Value.Udopo = 0
            kvp.Value.DescDopo = lunghezza
            kvp.Value.Descrizione = My.Resources.Eliminazione_del_ponte_termico

            'per visualizzare la lista
            sca.Sostituzioni.Add(kvp.Value)

            newItm = New ListViewItem()
            ' Bridge rows start unchecked, unlike the rows in the first list.
            newItm.Checked = False
            newItm.Text = kvp.Value.DescPrima
            newItm.SubItems.Add("ponte termico")
            newItm.SubItems.Add(kvp.Value.Area.ToString("N2"))
            newItm.SubItems.Add(kvp.Value.Uprima.ToString(Formattazione.FormatU))
            newItm.Name = kvp.Value.GUID
            newItm.Group = ListViewEx2.Groups(0)
            ' Tag 2 exists only when this loop adds rows, and then the scenario below is added at
            ' index 2.
            newItm.Tag = 2
            ListViewEx2.Items.Add(newItm)
        Next

        If sca.Sostituzioni.Count > 0 Then pScenari.Add(sca)

        ' Refreshes the project's data after the preview has been rebuilt.
        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, prog, True)

        ListViewEx1.EndUpdate()
        ListViewEx2.EndUpdate()

        ' Four fixed columns take 440 pixels, and the first column gets what is left. Example: a
        ' list 1000 wide with a 17-pixel scrollbar gives 543. ListViewEx2 uses three fixed columns
        ' (330).
        ColumnHeader2.Width = 110
        ColumnHeader3.Width = 110
        ColumnHeader4.Width = 110
        ColumnHeader5.Width = 110
        ColumnHeader1.Width = ListViewEx1.Width - SystemInformation.VerticalScrollBarWidth - 440

        ColumnHeader7.Width = 110
        ColumnHeader8.Width = 110
        ColumnHeader9.Width = 110
        ColumnHeader6.Width = ListViewEx2.Width - SystemInformation.VerticalScrollBarWidth - 330

        lblWarning.BringToFront()

    End Sub


    ''' <summary>
    ''' Saves the checked interventions, either for every unit or for the GUID chosen in the combo.
    ''' It uses the preview from Mostra, so Mostra must have run with the current options.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        If chkTutteUI.Checked Then
            ' Each unit gets its own scenario set. Structures that have no area in a given unit
            ' are dropped for it in Registra_UI.
            For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Registra_UI(ClGlobal.edificio.UnitàImmobiliari(i).GUID)
            Next
        Else
            Dim GUID_UI As String = ""
            If TypeOf (cmbUI.SelectedItem) Is Edificio.UnitàImmobiliare Then
                GUID_UI = DirectCast(cmbUI.SelectedItem, Edificio.UnitàImmobiliare).GUID
            Else
                GUID_UI = ClGlobal.edificio.GUID
            End If

            Registra_UI(GUID_UI)
        End If


    End Sub
    ''' <summary>
    ''' Builds a new set of three scenarios (0 opaque, 1 windows, 2 bridges), using the same indexes
    ''' as pScenari so one Tag serves both. It copies a clone of each checked row's substitution
    ''' with the area for this unit, merges bridges into the opaque scenario when both have entries,
    ''' drops empty scenarios and saves.
    ''' </summary>
    Private Sub Registra_UI(ByVal guid_ui As String)
        On Error Resume Next
        Dim Scenari As New Certificazione.Scenari(guid_ui, ClGlobal.folderTemp)

        Dim writeDB As Boolean
        Dim sca As New Certificazione.Scenario(guid_ui, ClGlobal.folderTemp)

        sca.Descrizione = Archivi.My.Resources.Resources.Intervento_sulle_strutture_opa
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
        sca.ScenarioScelto192_IncludiAPE90 = True
        sca.Dinamico = prog.IsDinamicoOrario
        Scenari.Add(sca)

        sca = New Certificazione.Scenario(guid_ui, ClGlobal.folderTemp)
        sca.Descrizione = Archivi.My.Resources.Resources.Intervento_sui_serramenti
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN2
        sca.ScenarioScelto192_IncludiAPE90 = True
        sca.Dinamico = prog.IsDinamicoOrario
        Scenari.Add(sca)

        sca = New Certificazione.Scenario(guid_ui, ClGlobal.folderTemp)
        sca.Descrizione = My.Resources.Eliminazione_dei_ponti_termici
        sca.TipoDiIntervento = Certificazione.Scenario.E_TIPO_REN.REN1
        sca.ScenarioScelto192_IncludiAPE90 = True
        sca.Dinamico = prog.IsDinamicoOrario
        Scenari.Add(sca)

        Dim GUID_Sostituzione As String
        Dim Tipo As Integer
        ' First list: opaque and window rows. Unchecked rows are skipped.
        For nI As Integer = 0 To ListViewEx1.Items.Count - 1
            If Not ListViewEx1.Items(nI).Checked Then Continue For

            GUID_Sostituzione = ListViewEx1.Items(nI).Name
            Tipo = CType(ListViewEx1.Items(nI).Tag, Integer)
            Dim sss As Certificazione.Scenario = pScenari(Tipo)
            For j As Integer = 0 To sss.Sostituzioni.Count - 1
                If sss.Sostituzioni(j).GUID = GUID_Sostituzione Then
                    ' A checked row whose limit is zero or less is not saved.
                    If sss.Sostituzioni(j).Udopo <= 0 Then Continue For

                    ' A zero IdDopo means the replacement was generated and not yet written. It is
                    ' written only while its Id is still zero, and IdDopo then takes that Id, so
                    ' later units in the Registra loop skip this step.
                    If sss.Sostituzioni(j).IdDopo = 0 Then
                        '' se ci sono cascate la roba
                        Select Case sss.Sostituzioni(j).TipoStru
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                                If pDizionarioFinestre.Item(sss.Sostituzioni(j).GUID).Id = 0 Then
                                    pDizionarioFinestre.Item(sss.Sostituzioni(j).GUID).writeOnDB(ClGlobal.File_DB, False, False, False, Nothing)
                                    writeDB = True
                                End If
                                sss.Sostituzioni(j).IdDopo = pDizionarioFinestre.Item(sss.Sostituzioni(j).GUID).Id

                            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                If pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).Id = 0 Then
                                    pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                    writeDB = True
                                End If
                                sss.Sostituzioni(j).IdDopo = 0 - pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).Id

                            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                ' The dictionary is chosen by the same insulation option that
                                ' Mostra used to build it.
                                If chkOpaca.Checked Then
                                    If pDizionarioOpache.Item(sss.Sostituzioni(j).GUID).Id = 0 Then
                                        pDizionarioOpache.Item(sss.Sostituzioni(j).GUID).writeOnDB(ClGlobal.File_DB, True, False, False, Nothing)
                                        writeDB = True
                                    End If
                                    sss.Sostituzioni(j).IdDopo = pDizionarioOpache.Item(sss.Sostituzioni(j).GUID).Id
                                Else
                                    If pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).Id = 0 Then
                                        pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).writeOnDB(ClGlobal.File_DB, False, False, Nothing)
                                        writeDB = True
                                    End If
                                    sss.Sostituzioni(j).IdDopo = 0 - pDizionarioPrecalcolate.Item(sss.Sostituzioni(j).GUID).Id
                                End If
                            ' No element is written for ground structures or bridges; IdDopo stays
                            ' as Mostra left it.
                            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO

                            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE

                        End Select
                    End If
                    ' A clone is saved so the preview substitution keeps its own values for the
                    ' next unit in the loop.
                    Dim risultato As Certificazione.Sostituzione = CType(sss.Sostituzioni(j).Clone, Certificazione.Sostituzione)
                    'voglio salvarmi SOLO le sostituzioni che andro ad attuare
                    Dim Area As Single = 0
                    Dim Num As Integer = 0
                    ' Recomputes the area for this unit. For windows, Num gives the number of
                    ' elements used as NrElementi.
                    Strutture_Calcola_AREA_CONFRONTA(guid_ui, risultato.IdPrima, risultato.TipoStruttura, Area, Num)
                    ' Zero area means the structure is absent from this unit, so nothing is saved
                    ' for it.
                    If Area > 0 Then
                        risultato.Area = Area
                        risultato.CostoIntervento.Quantita = Area
                        risultato.CostoIntervento.NrElementi = 1
                        If risultato.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                            risultato.CostoIntervento.NrElementi = Num
                        End If
                        Scenari(Tipo).Sostituzioni.Add(risultato)
                    End If
                    Exit For
                End If
            Next
        Next

        ' Bridge rows skip the Udopo check, because a removal always has Udopo zero.
        For nI As Integer = 0 To ListViewEx2.Items.Count - 1
            If Not ListViewEx2.Items(nI).Checked Then Continue For

            GUID_Sostituzione = ListViewEx2.Items(nI).Name
            Tipo = CType(ListViewEx2.Items(nI).Tag, Integer)
            Dim sss As Certificazione.Scenario = pScenari(Tipo)
            For j As Integer = 0 To sss.Sostituzioni.Count - 1
                If sss.Sostituzioni(j).GUID = GUID_Sostituzione Then
                    Dim risultato As Certificazione.Sostituzione = CType(sss.Sostituzioni(j).Clone, Certificazione.Sostituzione)
                    Dim Area As Single = 0
                    Strutture_Calcola_AREA_CONFRONTA(guid_ui, risultato.IdPrima, risultato.TipoStruttura, Area, 0)
                    If Area > 0 Then
                        risultato.Area = Area
                        risultato.CostoIntervento.NrElementi = 1
                        Scenari(Tipo).Sostituzioni.Add(risultato)
                    End If
                    Exit For
                End If
            Next

        Next

        ' When both the opaque and bridge scenarios have entries, the bridges are moved into
        ' scenario 0, whose description is extended.
        If Scenari(0).Sostituzioni.Count > 0 AndAlso Scenari(2).Sostituzioni.Count > 0 Then
            'gestione dello scenario vuoto REN1 fusione con scenario ponti.
            Scenari(0).Descrizione &= " e " & Scenari(2).Descrizione
            For nI As Integer = 0 To Scenari(2).Sostituzioni.Count - 1
                Scenari(0).Sostituzioni.Add(CType(Scenari(2).Sostituzioni(nI).Clone, Certificazione.Sostituzione))
            Next
            Scenari(2).Sostituzioni.Clear()
        End If

        ' Empty scenarios are removed from the highest index down, so the lower indexes stay
        ' valid. Example: if only windows are checked, 2 is removed, 1 stays and 0 is removed,
        ' leaving just the windows scenario.
        If (Scenari(2).Sostituzioni.Count = 0) Then
            Scenari.RemoveAt(2)
        End If

        If (Scenari(1).Sostituzioni.Count = 0) Then
            Scenari.RemoveAt(1)
        End If

        If (Scenari(0).Sostituzioni.Count = 0) Then
            Scenari.RemoveAt(0)
        End If
        Scenari.Salva(True)
        ' Project data is refreshed only when at least one new element was written.
        If (writeDB) Then
            clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, prog, True)
        End If
    End Sub


    ''' <summary>
    ''' Returns through Area and NumSost the area and element count of one structure within a unit
    ''' or within the whole building.
    ''' </summary>
    Private Sub Strutture_Calcola_AREA_CONFRONTA(ByVal guidUI As String, ByVal IDStru As Integer, ByVal TIPO_STRUTTURA As Integer, ByRef Area As Single, ByRef NumSost As Integer)
        On Error Resume Next

        ' An empty GUID or the building GUID counts as the whole building; only a distinct unit
        ' GUID sets isUI.
        Dim isUI As Boolean = Not String.IsNullOrEmpty(guidUI) AndAlso guidUI <> ClGlobal.edificio.GUID

        Edificio.clCollezioneDispersioni_11300.Calcola_U_e_AREA_CONFRONTA(guidUI, IDStru, TIPO_STRUTTURA, 0, Area, NumSost, 0, isUI, -1, Nothing, False)

    End Sub


    ''' <summary>
    ''' Sets every row of the given list to one checked state, with drawing paused during the loop.
    ''' </summary>
    Private Sub SettaLista(ByVal lista As DevComponents.DotNetBar.Controls.ListViewEx, ByVal valore As Boolean)
        On Error Resume Next
        lista.BeginUpdate()
        For i As Integer = 0 To lista.Items.Count - 1
            lista.Items(i).Checked = valore
        Next
        lista.EndUpdate()
    End Sub


#End Region


End Class
