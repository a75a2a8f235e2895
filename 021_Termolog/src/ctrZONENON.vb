' Edits one record of a zone bordering the heated building, held in a clZonaConfinante, and saves
' it. The record is one of three kinds picked by cmbTipoZNR: 0 unheated zone, 1 sunspace, 2 heated
' adjoining building. The host calls New_Load once, or Mostra to switch record. Each of these
' builds a fresh clZonaConfinante, reads it from the database when the id is positive, and
' MostraZona copies its fields into the controls while the DataChangeListener is suspended.
' Registra runs controlliCampi, copies the controls back with AggiornaIstanzaZNR, writes with
' WriteOnDB and, when the zone already appears in the dispersions table, renames it there under
' the negated id. idZona is shared state: 0 means a new record still to insert, positive means a
' stored one.
Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrZONENON

    ''' <summary>
    ''' Starts at -1 until New_Load assigns it. 0 marks a new zone, which drives default naming, the
    ''' duplicate-name check, a new GUID and the "new" window titles. After a successful write it
    ''' holds the database id. Its negation is the key used in the dispersions table.
    ''' </summary>
    Public idZona As Integer = -1
    ''' <summary>
    ''' Gets a fresh Guid when a new zone is first saved, is otherwise copied from LaZona in
    ''' MostraZona, and is written back in AggiornaIstanzaZNR.
    ''' </summary>
    Public GUID As String = ""
    Public Owner As frmTermolog
    ''' <summary>
    ''' The record being edited. It is replaced by a new instance in New_Load and Mostra, and again
    ''' in RegistraZona when a new zone is saved, so the controls are the only source of its field
    ''' values at save time.
    ''' </summary>
    Public LaZona As TERMOLOG.Archivi.Edificio.clZonaConfinante
    ''' <summary>
    ''' Tracks edits in the four panels registered in initForm. Its IsDataChanged backs Modificato
    ''' and its DataChanged event is re-raised as inModifica. It is suspended while controls are
    ''' filled programmatically, so loading does not count as an edit.
    ''' </summary>
    Private WithEvents dataListener As DataChangeListener

    ''' <summary>
    ''' Folder passed to New_Load. It is used to name the current relation database and to construct
    ''' clZonaConfinante instances.
    ''' </summary>
    Private Property foldertemp As String
    Private Property oggettoDispersioni As ctrDispersioni 'riferimento ai pannelli dell'Edificio

    ''' <summary>
    ''' Set from ctrDispersioni when the zone's negated id and name are already found in the
    ''' dispersions table. When True, a save pushes the new name into that table, and a duplicate
    ''' offers to copy the dispersions.
    ''' </summary>
    Private Property ZonaHaGiaDispersioni_OppurePresenteNelVerso As Boolean = False

    ''' <summary>
    ''' Internal heating and cooling temperatures for the heated adjoining building. They are loaded
    ''' from T_risc and T_raff, recomputed by AggiornaTemperature_2013 when the classification
    ''' changes (20 and 26 when it is unknown), and saved back unchanged otherwise.
    ''' </summary>
    Private Property TIntRisc As Double
    Private Property TIntRaff As Double

    ''' <summary>
    ''' Called once from the constructor, after InitializeComponent and before any data is loaded.
    ''' On Error Resume Next lets every later step run even if an earlier one throws.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        pctSerraSolare.Image = Archivi.My.Resources.serra_def_ridotto
        pctSerraSolare.Visible = False

        Strumenti.RibbonControl.initExpandable(ExpandablePanel_ZONA_DatiGenerali, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanel_EdificioConfinateRiscaldato, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanel_ZNR_SerraSolare, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanel_LOCALE_Illuminazione, True, False, True)

       
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtUim, 10, Strumenti.Formattazione.DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtUem, 10, Strumenti.Formattazione.DecimaliU, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtBtr_x, 1, 2, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtVNetto_ZNR, 100000, Strumenti.Formattazione.DecimaliVolume, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtT_n, 100, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtT_interna, 100, 1, 0)
        HelperUserControl.HelperTextBox.InitNumericTextbox(txtT_ZNR, 100, 1, 0)

        
        tipRicavaDimensioniGrafica.SetMsgTip(Strumenti.Programma.File_Tooltip, "000029_Zone_ricavagrafico", Strumenti.Programma.Folder_ImmaginiHelp())
     
       
        ' Only controls under these four panels are tracked. Modificato asks the lighting
        ' sub-control separately for its own changes.
        dataListener = New DataChangeListener()
        dataListener.RegistraControllo(Me.ExpandablePanel_ZONA_DatiGenerali)
        dataListener.RegistraControllo(Me.ExpandablePanel_EdificioConfinateRiscaldato)
        dataListener.RegistraControllo(Me.ExpandablePanel_ZNR_SerraSolare)
        dataListener.RegistraControllo(Me.ExpandablePanel_LOCALE_Illuminazione)

        ' One headerless column with checkboxes, used to pick the property units linked to this
        ' zone. Each item's Tag holds the unit GUID, set in New_Load. The column width leaves room
        ' for the vertical scroll bar so no horizontal scrolling appears.
        ListViewUI.View = View.Details
        ListViewUI.LabelEdit = False
        ListViewUI.AllowColumnReorder = True
        ListViewUI.CheckBoxes = True
        ListViewUI.FullRowSelect = True
        ListViewUI.GridLines = True
        ListViewUI.Sorting = SortOrder.Ascending
        ListViewUI.HeaderStyle = ColumnHeaderStyle.None

        ListViewUI.Columns.Clear()
        ListViewUI.Columns.Add("", ListViewUI.Width - SystemInformation.VerticalScrollBarWidth, HorizontalAlignment.Left)

    End Sub

    '''<summary><para>
    ''' Indica se ci sono modifiche seguite all'ultima registrazione e quindi se stato preserva o no
    ''' </para></summary>
    Public Property Modificato() As Boolean
        Get
            ' Reports True when the visible lighting sub-control has its own pending changes,
            ' otherwise falls back to the listener flag. Setting False resets the listener;
            ' setting True has no effect.
            If CtrIlluminazioneLocale1.Visible And CtrIlluminazioneLocale1.Modificato Then

                Return True
            Else
                Return dataListener.IsDataChanged
            End If

        End Get
        Set(ByVal value As Boolean)
            If value = False Then dataListener.ResetListener()
        End Set
    End Property

    ''' <summary>
    ''' Stops at the first failing check, shows a message, focuses the offending field and leaves
    ''' through Exit Function. That leaves the Boolean result at its default False, so only the path
    ''' that passes every check reaches Ritorno = True.
    ''' </summary>
    Private Function controlliCampi() As Boolean

        Dim Ritorno As Boolean = False

        If txtDescrizione.Text = "" Then
            MsgBox(My.Resources.Resources.E_necessario_inserire_il_nome_1, vbInformation)
            txtDescrizione.Focus()
            Exit Function
        End If

        ' A positive result is the position of the first forbidden character, and it is shown to
        ' the user in the message.
        Dim res As Integer = Archivi.ClGlobal.controllaCaratteriVietati(Trim(txtDescrizione.Text), False)
        If res > 0 Then
            MsgBox(My.Resources.Resources.Carattere_non_valido_alla_posi & CStr(res) & My.Resources.Resources._del_nome, vbExclamation, My.Resources.Resources.Attenzione)
            txtDescrizione.Focus()
            Exit Function
        End If

        If Not (Archivi.ClGlobal.NomeZonaConfinante_Permesso(txtDescrizione.Text)) Then
            MsgBox(My.Resources.Resources.Non_è_possibile_attribuire_que, vbExclamation, My.Resources.Resources.Attenzione)
            txtDescrizione.Focus()
            Exit Function
        End If
        ' Kind 2, heated adjoining building, skips the volume checks entirely. For the other kinds
        ' the volume is required only when the analytic volume panel is visible (always for a
        ' sunspace, only in analytic mode for an unheated zone) and the volume is not derived from
        ' the drawing.
        If cmbTipoZNR.SelectedIndex <> 2 Then 'edificio confinante
            Dim Controllo As Boolean = False
            If PanelVolumeNetto_ZNRAnalitico.Visible Then

                Controllo = Not chkRicavaDimensioniGrafica.Checked

            End If
            If Controllo Then
                If txtVNetto_ZNR.Text = "" Then
                    MsgBox(My.Resources.Resources.E_necessario_inserire_il_valor38, vbExclamation, My.Resources.Resources.Attenzione)
                    txtVNetto_ZNR.Focus()
                    Exit Function
                End If

                If CDbl(txtVNetto_ZNR.Value) = 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_del_volume_netto_non, vbExclamation, My.Resources.Resources.Attenzione)
                    txtVNetto_ZNR.Focus()
                    Exit Function
                End If
            End If

        End If



        If ExpandablePanel_LOCALE_Illuminazione.Visible Then
            If chkIll.Checked Then
                Dim SupUtileRegistrata As Double
                ' Non-numeric text leaves the area at 0, so it fails the positive-area check.
                If IsNumeric(txtSupUtile.Text) Then SupUtileRegistrata = txtSupUtile.Text
                If SupUtileRegistrata <= 0 Then
                    MsgBox(My.Resources.Resources.Il_valore_della_superficie_uti1, vbExclamation, My.Resources.Resources.Attenzione)
                    txtSupUtile.Focus()
                    Exit Function
                End If

                ' Builds the same GUID list that AggiornaIstanzaZNR saves; here only whether it is
                ' empty matters, so at least one unit must be checked.
                Dim sb As New System.Text.StringBuilder

                For i As Integer = 0 To ListViewUI.Items.Count - 1
                    If ListViewUI.Items(i).Checked = False Then Continue For
                    sb.Append(ListViewUI.Items(i).Tag & ";")
                Next

                If sb.ToString = "" Then
                    MsgBox(My.Resources.Resources.Devi_associare_il_locale_non_r, vbExclamation, My.Resources.Resources.Attenzione)
                    Exit Function
                End If


            End If
        End If


        Ritorno = True
        Return Ritorno

    End Function


    ''' <summary>
    ''' Public save entry point. It never duplicates, so IDZonaDuplicata keeps its default.
    ''' </summary>
    Public Function Registra() As Boolean
        Return RegistraZona(False)
    End Function

    ''' <summary>
    ''' Copies every control into LaZona. On Error Resume Next skips any single assignment that
    ''' throws, for example a conversion of empty text, and carries on with the rest.
    ''' </summary>
    Private Sub AggiornaIstanzaZNR()
        On Error Resume Next

        LaZona.TipoZNRindex = cmbTipoZNR.SelectedIndex
        LaZona.Descrizione = txtDescrizione.Text
        LaZona.ColoreFill = btnColore.BackColor.ToArgb
        LaZona.VolumeNetto = txtVNetto_ZNR.Value
        LaZona.boolGeometriaGrafica = chkRicavaDimensioniGrafica.Checked
        LaZona.indexCmbRicambi = cmbRicambi.SelectedIndex
        LaZona.RicambiAria = txtT_n.Value
        LaZona.listindexAmbienteConfinante = cmbAmbienteEsterno.SelectedIndex
        LaZona.Btr_x_input = txtBtr_x.Value

        LaZona.EscludiRaffrescamento_SerreSolari = chkEscludiRaffrescamento_SerreSolari.Checked

        ' Solar gains are stored only in analytic mode; otherwise they are forced off whatever the
        ' checkbox says.
        If Archivi.ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
            LaZona.ConsideraApportiSolari = chkConsideraApportiSolari_ZNR.Checked
        Else
            LaZona.ConsideraApportiSolari = False
        End If

        LaZona.bool_OccupazioneContinua = RadioContinua.Checked
        LaZona.bool_StessoFabbricato = RadioStessoFabbricato.Checked
        LaZona.Uim = txtUim.Value
        LaZona.Uem = txtUem.Value

        LaZona.Pindex = cmbP.SelectedIndex
        LaZona.boolClassificazioneNonNota = chkClassificazioneNonNota.Checked
        ' Classificazione comes from cmbClassificazione for kind 2 and from cmbClassificazioneIll
        ' for the other kinds (see below), so exactly one of the two combos feeds it.
        If LaZona.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then
            LaZona.Classificazione = Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)
        End If

        LaZona.T_risc = TIntRisc
        LaZona.T_raff = TIntRaff
        LaZona.B_picco = CDbl(txtb.Text)

        ' Two pairs of controls share the single T_int and boolT_intNota fields, and the kind
        ' decides which pair is read. MostraZona loads both pairs with the same value.
        If LaZona.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then

            LaZona.boolT_intNota = chkT_interna.Checked
            LaZona.T_int = txtT_interna.Value
        Else

            LaZona.boolT_intNota = chkT_ZNR.Checked
            LaZona.T_int = txtT_ZNR.Value

        End If

        LaZona.GUID = GUID

        ' Locale must be assigned before Registra, so the lighting control writes into this zone's
        ' inpILL object.
        CtrIlluminazioneLocale1.Locale = LaZona.inpILL
        CtrIlluminazioneLocale1.Registra()

        LaZona.CalcolaIlluminazione = chkIll.Checked

        If LaZona.TipoZNRindex <> clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then


            LaZona.Classificazione = Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazioneIll.Text)

        End If

        ' Saves the checked unit GUIDs, each followed by ";", in list order. For example, checked
        ' units with GUIDs A and B give "A;B;". MostraZona restores the checks by searching this
        ' string for each Tag followed by ";".
        Dim sb As New System.Text.StringBuilder

        For i As Integer = 0 To ListViewUI.Items.Count - 1
            If ListViewUI.Items(i).Checked = False Then Continue For
            sb.Append(ListViewUI.Items(i).Tag & ";")
        Next

        LaZona.GUID_UI = sb.ToString


        LaZona.SupUtile = CDbl(txtSupUtile.Text)

    End Sub


    ''' <param name="IDZonaDuplicata">id della zona da cui sto duplicando (NULLO se non duplico)</param>
    Private Function RegistraZona(ByVal StoDuplicando As Boolean, Optional ByVal IDZonaDuplicata As Integer = 0)

        On Error Resume Next

        ' A failed validation returns before anything is copied or written.
        If Not (controlliCampi()) Then Return False


        Dim NomeZonaPrec As String = ""


        ' Holds the name as it was before AggiornaIstanzaZNR overwrites Descrizione, so the
        ' dispersions table can be searched by the old name and renamed.
        Dim NomeZona_OBSOLETO As String = ""

        ' For a new zone, a name already used in the current relation database is refused.
        ' Otherwise a new GUID is made and a fresh instance is built from the global project and
        ' folder, and AggiornaIstanzaZNR then fills it from the controls.
        If idZona = 0 Then


            If Archivi.Edificio.clZonaConfinante.EsisteGiaZNRConQuestoNome(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp), Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtDescrizione.Text, False)) Then


                MsgBox(My.Resources.Resources.Attenzione_esiste_già_una_zona, MsgBoxStyle.Information, "TERMOLOG")
                txtDescrizione.Focus()
                Return False

            Else

                GUID = System.Guid.NewGuid.ToString

                LaZona = New Archivi.Edificio.clZonaConfinante(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)

            End If

        Else

            'IMPORTANTE: Aggiorno poi i valori seguenti a POSTERIORI (altrimenti non posso aggiornare le tabelle relative all'edificio)

            NomeZona_OBSOLETO = LaZona.Descrizione

        End If

        AggiornaIstanzaZNR()

        ' Forces Id to 0 for a new zone so that WriteOnDB inserts it. The id read back afterwards
        ' tells whether the write produced a record.
        If idZona = 0 Then LaZona.Id = 0  'sto aggiornando un elemento nuovo

        LaZona.WriteOnDB(Nothing, Strumenti.Programma.Nome_dbRelazioneCorrente(foldertemp))

        idZona = LaZona.Id


        ' Dispersions are keyed by the negated zone id, so zone 12 is looked up as -12, the same
        ' convention used in New_Load and Mostra. Both the owner form's table and the Ig1 panel of
        ' ctrDispersioni receive the rename.
        If idZona > 0 Then  'non c'è stato errori

            If ZonaHaGiaDispersioni_OppurePresenteNelVerso Then
                Owner.DISPERSIONI_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(Me.oggettoDispersioni, (-1) * idZona, Strumenti.ControlliStringhe.controlloStringaDaRegistrare(LaZona.Descrizione, False), NomeZona_OBSOLETO)
                oggettoDispersioni.Ig1.Dispersioni_AggiornaTabellaConNomeZonaNONModificata_ContemplaVERSO(Strumenti.ControlliStringhe.controlloStringaDaRegistrare(LaZona.Descrizione, False), NomeZona_OBSOLETO)
            End If

        Else

            ' Entered only when the written Id is not positive. The caller must pass StoDuplicando
            ' together with the id of the source zone to reach the copy prompt.
            If StoDuplicando Then

                If ZonaHaGiaDispersioni_OppurePresenteNelVerso Then

                    Select Case cmbTipoZNR.SelectedIndex

                        Case 2
                            'edificio confinante, dispersioni gestite diverse. Non duplico, lascio dispersioni vuote

                        Case Else

                            Dim Mex As String = ""

                            Select Case cmbTipoZNR.SelectedIndex
                                Case 0
                                    Mex = My.Resources.Resources.alla_Zona_non_riscaldata
                                Case 1
                                    Mex = My.Resources.Resources.alla_Serra_solare
                                Case 2
                                    Mex = My.Resources.Resources.all_Edificio_riscaldato_confin
                            End Select

                            If MsgBox(My.Resources.Resources.Vuoi_duplicare_anche_le_disper0 & Mex & "?", vbQuestion + vbYesNo) = vbYes Then


                                Owner.DISPERSIONI_Duplica_ZNR(Me.oggettoDispersioni, (-1) * idZona, (-1) * IDZonaDuplicata, txtDescrizione.Text)

                            End If

                    End Select

                End If

            End If
        End If

        ' Clears the change flag, so Modificato reads False right after a save.
        dataListener.ResetListener()

        Return True

    End Function


    ''' <summary>
    ''' Copies LaZona into the controls. For a new zone it first picks a default name: it tries the
    ''' kind's prefix with suffixes 1 to 1000 against the names in gb_ZoneNon (indexed from 1 to
    ''' gb_numZoneNon) and takes the first unused one. For example, if prefix1 and prefix2 exist it
    ''' takes prefix3; if all 1000 are taken, Descrizione stays unchanged.
    ''' </summary>
    Private Sub MostraZona()
        On Error Resume Next
        If idZona = 0 Then
            Dim NomeNew As String = ""
            Dim trovato As Boolean = False

            ' The prefix follows the combo's current index, which has not yet been set from LaZona
            ' at this point.
            For i As Integer = 1 To 1000
                Select Case cmbTipoZNR.SelectedIndex
                    Case 0
                        NomeNew = My.Resources.Resources.Zona_non_riscaldata2 & i.ToString
                    Case 1
                        NomeNew = My.Resources.Resources.Serra_solare0 & i.ToString
                    Case 2
                        NomeNew = My.Resources.Resources.Edificio_confinante_riscaldato0 & i.ToString
                End Select
                For j As Short = 1 To CShort(ClGlobal.prog.IstanzaProprieta.gb_numZoneNon)

                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(j)

                        If .Nome = NomeNew Then trovato = True : Exit For

                    End With
                Next
                If Not trovato Then
                    LaZona.Descrizione = NomeNew
                    Exit For
                Else
                    ' Clears the flag so the next suffix is tested afresh.
                    trovato = False
                End If
            Next
        End If

        'Con gestione ad   index
        cmbTipoZNR.Tag = "A"
        ' Tag "A" makes cmbTipoZNR_SelectedIndexChanged return early, so Aggiorna_RispettoTipoZNR
        ' runs only once, explicitly, on the next line.
        cmbTipoZNR.SelectedIndex = LaZona.TipoZNRindex
        cmbTipoZNR.Tag = ""

        Aggiorna_RispettoTipoZNR()

        ' Must come after Aggiorna_RispettoTipoZNR, which may write a generated name into
        ' txtDescrizione for a new zone.
        txtDescrizione.Text = LaZona.Descrizione

        btnColore.BackColor = Color.FromArgb(LaZona.ColoreFill)
        txtVNetto_ZNR.Value = LaZona.VolumeNetto

        chkRicavaDimensioniGrafica.Checked = LaZona.boolGeometriaGrafica

        ' Selecting an index fires the handler that fills txtT_n from a table, so the stored value
        ' is written after it to take precedence.
        cmbRicambi.SelectedIndex = LaZona.indexCmbRicambi
        txtT_n.Value = LaZona.RicambiAria
       
        ' Same ordering reason: the combo handler recomputes txtBtr_x, and the saved input then
        ' overwrites it.
        cmbAmbienteEsterno.SelectedIndex = LaZona.listindexAmbienteConfinante
        txtBtr_x.Value = LaZona.Btr_x_input

        chkConsideraApportiSolari_ZNR.Checked = LaZona.ConsideraApportiSolari
        chkEscludiRaffrescamento_SerreSolari.Checked = LaZona.EscludiRaffrescamento_SerreSolari

        ' Each radio change runs AggiornaPannello, which can force cmbP to index 7. cmbP is
        ' therefore assigned last so the saved band wins.
        RadioContinua.Checked = LaZona.bool_OccupazioneContinua
        RadioSaltuaria.Checked = Not RadioContinua.Checked
        RadioStessoFabbricato.Checked = LaZona.bool_StessoFabbricato
        RadioAltroFabbricato.Checked = Not RadioStessoFabbricato.Checked
        txtUim.Value = LaZona.Uim
        txtUem.Value = LaZona.Uem
        cmbP.SelectedIndex = LaZona.Pindex

        chkClassificazioneNonNota.Checked = LaZona.boolClassificazioneNonNota
       
        If LaZona.TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then
            cmbClassificazione.Text = Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(LaZona.Classificazione)
        End If

        TIntRisc = LaZona.T_risc
        TIntRaff = LaZona.T_raff

        ' Both checkbox and temperature pairs get the same stored value; the zone kind decides
        ' which pair AggiornaIstanzaZNR reads back.
        chkT_interna.Checked = LaZona.boolT_intNota
        chkT_ZNR.Checked = LaZona.boolT_intNota


        txtT_interna.Value = LaZona.T_int
        txtT_ZNR.Value = LaZona.T_int

        ' Recomputes the displayed peak b from the U values, occupation and band that were just
        ' loaded.
        Aggiorna_b_Picco_AppartamentoConfinante()

        GUID = LaZona.GUID

        ' Mostra is called after Locale is set, so the sub-control shows this zone's data. The
        ' area and classification index are pushed afterwards.
        CtrIlluminazioneLocale1.Locale = LaZona.inpILL
        CtrIlluminazioneLocale1.Mostra()
        CtrIlluminazioneLocale1.SupLocale = LaZona.SupUtile
        CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex

        chkIll.Checked = LaZona.CalcolaIlluminazione
        If LaZona.TipoZNRindex <> clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE Then


            cmbClassificazioneIll.Text = Archivi.clDati.CLASSIFICAZIONE_Da_Enum_a_String(LaZona.Classificazione)

        End If


        ' Checks each unit whose GUID followed by ";" appears in the saved list. BeginUpdate and
        ' EndUpdate keep the list from redrawing once per item.
        If LaZona.GUID_UI <> "" Then

            ListViewUI.BeginUpdate()

            For i As Integer = 0 To ListViewUI.Items.Count - 1

                If LaZona.GUID_UI.Contains(ListViewUI.Items(i).Tag & ";") Then
                    ListViewUI.Items(i).Checked = True

                End If
            Next

            ListViewUI.EndUpdate()
        End If


        

        ' Set after cmbClassificazioneIll, because that combo's handler refills this list and
        ' resets it to index 0.
        cmbTipologiaAmbiente.SelectedIndex = LaZona.tipoAmbiente


        txtSupUtile.Text = LaZona.SupUtile

        ' NonVisibile ends up True exactly when the area fields are shown: the building has
        ' lighting plant, the zone is not a heated adjoining building, and the lighting
        ' calculation is on.
        Dim NonVisibile As Boolean = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) And (LaZona.TipoZNRindex <> clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE)


        NonVisibile = NonVisibile And LaZona.CalcolaIlluminazione

        Label27.Visible = NonVisibile
        Label29.Visible = NonVisibile

        txtSupUtile.Visible = NonVisibile


        PanelIlluminazione_LOCALE.Visible = LaZona.CalcolaIlluminazione
        SistemaSpaziVerticali()
    End Sub


    ''' <summary>
    ''' Writes the peak b for the heated adjoining building into txtb, formatted to two decimals, so
    ''' 0.8 shows as 0.80 with the locale's separators. It is called whenever Uim, Uem, cmbP or the
    ''' radios change. It does nothing when there is no project or either U value is not numeric.
    ''' </summary>
    Private Sub Aggiorna_b_Picco_AppartamentoConfinante()
        On Error Resume Next
        If ClGlobal.prog Is Nothing Then Exit Sub

        If Not (IsNumeric(txtUim.Value) AndAlso IsNumeric(txtUem.Value)) Then Exit Sub

        txtb.Text = Format(clZonaConfinante.Aggiorna_B_Picco_EdificioConfinante(ClGlobal.prog.SoloCERTIFICAZIONE, ClGlobal.prog, RadioContinua.Checked, RadioStessoFabbricato.Checked, txtUim.Value, txtUem.Value, cmbP.SelectedIndex), "#,##0.00")


    End Sub

    ''' <summary>
    ''' Item order matters: the selected indices are what gets stored (TipoZNRindex,
    ''' listindexAmbienteConfinante, indexCmbRicambi, Pindex) and what the Select Case branches
    ''' test. This must run before MostraZona restores those indices.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        cmbTipoZNR.Items.Clear()

        cmbTipoZNR.Items.Add(My.Resources.Resources.Zona_non_riscaldata0)
        cmbTipoZNR.Items.Add(My.Resources.Resources.Serra_solare1)
        cmbTipoZNR.Items.Add(My.Resources.Resources.Edificio_riscaldato_confinante)

        cmbAmbienteEsterno.Items.Clear()

        cmbAmbienteEsterno.Items.Add(My.Resources.Resources._Nessuna_correzione)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Ambiente_con_una_parete_estern)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Ambiente_senza_serramenti_este)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Ambiente_con_serramenti_estern)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Ambiente_con_tre_pareti_estern)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Piano_interrato_o_seminterrato)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Piano_interrato_o_seminterrato0)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Sottotetto_tasso_di_ventilazio)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Sottotetto_altro_tetto_non_iso)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Sottotetto_tetto_isolato)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Aree_interne_di_circolazione_s)
        cmbAmbienteEsterno.Items.Add(My.Resources.Resources.Aree_interne_di_circolazione_l)
        cmbAmbienteEsterno.SelectedIndex = 0


        cmbRicambi.Items.Clear()
        ' The five entries line up with the air-change rates 0.1, 0.5, 1, 3 and 10 set in
        ' cmbRicambi_SelectedIndexChanged.
        cmbRicambi.Items.Add(My.Resources.Resources._Nessuna_porta_o_finestra_tutt)
        cmbRicambi.Items.Add(My.Resources.Resources.Tutti_i_giunti_tra_componenti_)
        cmbRicambi.Items.Add(My.Resources.Resources.Tutti_i_giunti_tra_componenti_0)
        cmbRicambi.Items.Add(My.Resources.Resources.Nessuna_tenuta_all_aria_a_caus)
        cmbRicambi.Items.Add(My.Resources.Resources.Nessuna_tenuta_all_aria_a_caus0)

        'Edificio  Riscaldato Confinante
        cmbP.Items.Clear()
        ' Ten bands, indices 0 to 9. AggiornaPannello selects index 7 as the default when the
        ' fields apply.
        cmbP.Items.Add(My.Resources.Resources.fino_a_10)
        cmbP.Items.Add(My.Resources.Resources.da_10_a_20)
        cmbP.Items.Add(My.Resources.Resources.da_20_a_30)
        cmbP.Items.Add(My.Resources.Resources.da_30_a_40)
        cmbP.Items.Add(My.Resources.Resources.da_40_a_50)
        cmbP.Items.Add(My.Resources.Resources.da_50_a_60)
        cmbP.Items.Add(My.Resources.Resources.da_60_a_70)
        cmbP.Items.Add(My.Resources.Resources.da_70_a_80)
        cmbP.Items.Add(My.Resources.Resources.da_80_a_90)
        cmbP.Items.Add(My.Resources.Resources.oltre_90)


        cmbClassificazione.Items.Clear()
        cmbClassificazioneIll.Items.Clear()

        ' Both classification combos get the same list, so an index in one means the same entry in
        ' the other.
        Dim ls As Collections.Generic.List(Of String) = Archivi.clDati.CLASSIFICAZIONE_Lista_Stringhe_Tutte_Le_Possibili(True, Owner.ApeSmart)
        For Each s As String In ls
            cmbClassificazione.Items.Add(s)
            cmbClassificazioneIll.Items.Add(s)
        Next
        cmbClassificazione.SelectedIndex = 0
        cmbClassificazioneIll.SelectedIndex = 0

        ls = Nothing

    End Sub


    '''<summary><para>
    ''' Se invocato, obbliga a Ricavare Dimensioni Grafica e vieta la modifica della Spunta.
    ''' Utilizzato in modalità Dimensionamento linee riscaldamento
    ''' </para></summary>
    Public Sub ObbligaIG()
        ' The checkbox handler then disables the net-volume box, and controlliCampi stops
        ' requiring a volume.
        chkRicavaDimensioniGrafica.Checked = True


    End Sub

    ''' <summary>
    ''' One-time load called by the host after construction. Listener off, references stored, combos
    ''' and unit list filled, zone read, controls shown, defaults for a new zone, listener back on.
    ''' The combos and the unit list must be filled before MostraZona so that restored indices and
    ''' checks find their items.
    ''' </summary>
    Public Sub New_Load(ByVal _Owner As Form, ByVal _ZonaHaGiaDispersioni_OppurePresenteNelVerso As Boolean, ByVal folder As String, ByVal _oggettoDispersioni As ctrDispersioni, ByVal LEdificio As Archivi.Edificio.Edificio, ByVal id As Integer)
        On Error Resume Next

        ' Reset then suspend, so nothing the load itself changes counts as an edit.
        dataListener.ResetListener()
        dataListener.SospendiListener()

        foldertemp = folder
        oggettoDispersioni = _oggettoDispersioni
        Owner = CType(_Owner, frmTermolog)


        CaricaCombo()


        ListViewUI.BeginUpdate()
        ListViewUI.Items.Clear()
        ' Each unit in the global building becomes an item whose Tag is the unit GUID; checked
        ' Tags form GUID_UI.
        For Each ui As Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
            Dim li As New ListViewItem(ui.Nome)
            li.Tag = ui.GUID
            ListViewUI.Items.Add(li)
            li = Nothing
        Next
        ListViewUI.EndUpdate()


        ' The analytic Btr panel is placed over the tabular one; Aggiorna_RispettoTipoZNR shows
        ' only one of them at a time.
        PanelBtr_x_ZNRAnalitico.Location = PanelBtr_x_ZNRTabellare.Location

        AggiornaPannello()

        LaZona = New Archivi.Edificio.clZonaConfinante(ClGlobal.prog, foldertemp)

        If id > 0 Then
            LaZona.readFromDB(Nothing, id, False, False)
        End If


        If Not (oggettoDispersioni Is Nothing) Then
            ' The negated id matches the dispersions table key. For a new zone, id 0 gives 0.
            ZonaHaGiaDispersioni_OppurePresenteNelVerso = oggettoDispersioni.TabellaDispersioni_ZonaNONGiàPresente_ContemplaVERSO((-1) * id, LaZona.Descrizione)
        End If

        idZona = id

        MostraZona()
        If id = 0 Then

            ' For a new zone under these project modes the default is ambient index 1 with b 0.4.
            ' Setting the index fires a handler that computes b, and the fixed 0.4 then overwrites
            ' it. Otherwise b starts at 0.
            If Archivi.ClGlobal.prog.SuperBonus OrElse Archivi.ClGlobal.prog.IsLombardia Then
                cmbAmbienteEsterno.SelectedIndex = 1
                txtBtr_x.Value = 0.4!
            Else
                txtBtr_x.Value = 0
            End If

        End If


        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Shows the panels and titles for the selected kind. Kind 0 depends on analytic mode for the
    ''' solar, volume and Btr panels, kind 1 always uses the analytic Btr panel, and kind 2 shows
    ''' only the adjoining-building panels. For a new zone it also writes a free default name, using
    ''' the same 1 to 1000 search as MostraZona.
    ''' </summary>
    Private Sub Aggiorna_RispettoTipoZNR()

        On Error Resume Next


        ' Layout is suspended so the many visibility changes cause a single relayout at
        ' ResumeLayout.
        Me.SuspendLayout()

        ExpandablePanel_ZNR_SerraSolare.Visible = False
        ExpandablePanel_EdificioConfinateRiscaldato.Visible = False

        Panel_EdificioConfinanteRiscaldato_2013.Visible = False

        Select Case cmbTipoZNR.SelectedIndex

            Case 0
                ExpandablePanel_ZONA_DatiGenerali.TitleText = My.Resources.Resources.Dati_generali_della_zona_non_r

                ExpandablePanel_ZNR_SerraSolare.Visible = True
                pctSerraSolare.Visible = False

                chkEscludiRaffrescamento_SerreSolari.Visible = False

                PanelT_ZNR.Visible = ClGlobal.prog.HO_CalcoloProgetto_Invernale


                PanelSolare.Visible = ClGlobal.prog.boolAnalitico_ZoneConfinanti
                chkConsideraApportiSolari_ZNR.Visible = ClGlobal.prog.boolAnalitico_ZoneConfinanti
                PanelVolumeNetto_ZNRAnalitico.Visible = ClGlobal.prog.boolAnalitico_ZoneConfinanti
                If Not ClGlobal.prog.boolAnalitico_ZoneConfinanti Then
                    PanelBtr_x_ZNRAnalitico.Visible = False

                    PanelBtr_x_ZNRTabellare.Visible = True
                    PanelBtr_x_ZNRTabellare.BringToFront()
                Else
                    PanelBtr_x_ZNRTabellare.Visible = False
                    PanelBtr_x_ZNRAnalitico.Visible = True

                    lblBtr_x_ZNRAnalitico.Text = My.Resources.Resources.Il_coefficiente_di_scambio_ter5
                    PanelBtr_x_ZNRAnalitico.BringToFront()
                End If
                'serra solare
            Case 1
                ExpandablePanel_ZONA_DatiGenerali.TitleText = My.Resources.Resources.Dati_generali_della_serra_sola

                ExpandablePanel_ZNR_SerraSolare.Visible = True
                pctSerraSolare.Visible = True

                PanelSolare.Visible = True

                chkEscludiRaffrescamento_SerreSolari.Visible = True

                chkConsideraApportiSolari_ZNR.Visible = False
                PanelT_ZNR.Visible = ClGlobal.prog.HO_CalcoloProgetto_Invernale

                PanelVolumeNetto_ZNRAnalitico.Visible = True

                PanelBtr_x_ZNRTabellare.Visible = False
                PanelBtr_x_ZNRAnalitico.Visible = True

                lblBtr_x_ZNRAnalitico.Text = My.Resources.Resources.Il_coefficiente_di_scambio_ter6

                PanelBtr_x_ZNRAnalitico.BringToFront()

            Case 2
                ExpandablePanel_ZONA_DatiGenerali.TitleText = My.Resources.Resources.Dati_generali_dell_edificio_co

                Panel_EdificioConfinanteRiscaldato_2013.Visible = True

                ExpandablePanel_EdificioConfinateRiscaldato.TitleText = My.Resources.Resources.Progetto_invernale


                ExpandablePanel_EdificioConfinateRiscaldato.Visible = ClGlobal.prog.HO_CalcoloProgetto_Invernale
        End Select


        ' Visibility depends on the global lighting flag and on the kind stored in LaZona, not on
        ' the combo's current selection.
        ExpandablePanel_LOCALE_Illuminazione.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) And (LaZona.TipoZNRindex <> clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE)


        SistemaSpaziVerticali()

        'Mi metto come nome della nuova zona (per evitare che abbiano tutte lo stesso nome)
        If idZona = 0 Then
            Dim NomeNew As String = ""
            Dim trovato As Boolean = False

            For i As Integer = 1 To 1000
                Select Case cmbTipoZNR.SelectedIndex
                    Case 0
                        NomeNew = My.Resources.Resources.Zona_non_riscaldata2 & i.ToString
                    Case 1
                        NomeNew = My.Resources.Resources.Serra_solare0 & i.ToString
                    Case 2
                        NomeNew = My.Resources.Resources.Edificio_confinante_riscaldato0 & i.ToString
                End Select
                For j As Short = 1 To CShort(ClGlobal.prog.IstanzaProprieta.gb_numZoneNon)

                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(j)

                        If .Nome = NomeNew Then trovato = True : Exit For

                    End With
                Next
                If Not trovato Then
                    txtDescrizione.Text = NomeNew

                    Exit For
                Else
                    trovato = False
                End If
            Next
        End If
        Me.ResumeLayout()

    End Sub


    ''' <summary>
    ''' Enables the U fields and the band combo according to occupation and building. Continuous
    ''' with certification only disables all three. Continuous in the same building enables all
    ''' three and selects band 7. Intermittent in the same building enables the U fields, disables
    ''' the band and still selects band 7. Any case in another building disables all three.
    ''' Afterwards b is recomputed.
    ''' </summary>
    Private Sub AggiornaPannello()
        On Error Resume Next

        If ClGlobal.prog Is Nothing Then Exit Sub

        If RadioContinua.Checked Then

            If ClGlobal.prog.SoloCERTIFICAZIONE Then
                txtUim.Enabled = False
                txtUem.Enabled = False
                cmbP.Enabled = False

            Else
                If RadioStessoFabbricato.Checked Then
                    txtUim.Enabled = True

                    txtUem.Enabled = True
                    cmbP.Enabled = True
                    If cmbP.Items.Count > 0 Then cmbP.SelectedIndex = 7
                Else
                    txtUim.Enabled = False

                    txtUem.Enabled = False
                    cmbP.Enabled = False
                End If
            End If
        Else
            If RadioStessoFabbricato.Checked Then
                txtUim.Enabled = True

                txtUem.Enabled = True
                cmbP.Enabled = False
                If cmbP.Items.Count > 0 Then cmbP.SelectedIndex = 7
            Else
                txtUim.Enabled = False

                txtUem.Enabled = False
                cmbP.Enabled = False
            End If
        End If
        
        Aggiorna_b_Picco_AppartamentoConfinante()
    End Sub

    ''' <summary>
    ''' With the classification unknown, fixed values 20 for heating and 26 for cooling are used.
    ''' Otherwise the shared routine fills both by reference from the selected classification;
    ''' Visual Basic passes these properties through temporaries and writes the results back.
    ''' </summary>
    Private Sub AggiornaTemperature_2013()
        On Error Resume Next

        If chkClassificazioneNonNota.Checked Then
            TIntRisc = 20
            TIntRaff = 26
        Else
            Archivi.ClGlobal.TemperatureRISC_RAFF_RispettoClassificazione(TIntRisc, TIntRaff, Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text), True)

        End If
    End Sub

    ''' <summary>
    ''' Reloads another zone into an already-loaded control. Unlike New_Load it does not refill the
    ''' combos or the unit list and does not assign idZona.
    ''' </summary>
    Public Sub Mostra(ByVal id As Integer)
        On Error Resume Next
        dataListener.ResetListener()
        dataListener.SospendiListener()

        LaZona = New Archivi.Edificio.clZonaConfinante(ClGlobal.prog, foldertemp)


        If id > 0 Then
            LaZona.readFromDB(Nothing, id, False, False)
        End If


        If Not (oggettoDispersioni Is Nothing) Then

            ZonaHaGiaDispersioni_OppurePresenteNelVerso = oggettoDispersioni.TabellaDispersioni_ZonaNONGiàPresente_ContemplaVERSO((-1) * id, LaZona.Descrizione)
        End If

        ' Set before MostraZona, from the freshly read zone's kind.
        ExpandablePanel_LOCALE_Illuminazione.Visible = (Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) And (LaZona.TipoZNRindex <> clZonaConfinante.ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE)

        MostraZona()

        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Presets for creating a sunspace. Changing the combo index runs Aggiorna_RispettoTipoZNR,
    ''' which may write a generated name, and the name from GetNomeNuovaZonaNon then replaces it.
    ''' </summary>
    Public Sub SettaComeSerra()


        cmbTipoZNR.SelectedIndex = 1
        txtDescrizione.Text = Archivi.ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZonaNon(My.Resources.Resources.Serra_solare0, Nothing)


    End Sub

    ''' <summary>
    ''' Presets an unheated zone named from testo. Known texts also fix the ambient row and b: attic
    ''' gives index 7 and 1.0, cellar or garage gives index 5 and 0.5, stairwell gives index 1 and
    ''' 0.4. Any other text keeps the defaults. Each b is written after the index because the combo
    ''' handler recomputes it.
    ''' </summary>
    Public Sub SettaComeZNR(ByVal testo As String)

        cmbTipoZNR.SelectedIndex = 0
        txtDescrizione.Text = Archivi.ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZonaNon(testo, Nothing)

        Select Case testo

            Case My.Resources.Resources.Sottotetto

                cmbAmbienteEsterno.SelectedIndex = 7
                txtBtr_x.Value = 1.0!
                Exit Sub

            Case My.Resources.Resources.Cantina, My.Resources.Resources.Garage

                cmbAmbienteEsterno.SelectedIndex = 5
                txtBtr_x.Value = 0.5!
                Exit Sub
            Case My.Resources.Resources.VanoScale

                cmbAmbienteEsterno.SelectedIndex = 1
                txtBtr_x.Value = 0.4!
                Exit Sub

        End Select

    End Sub

    ''' <summary>
    ''' Presets a heated adjoining building, with the same name handling as SettaComeSerra.
    ''' </summary>
    Public Sub SettaComeAPPCONF()


        cmbTipoZNR.SelectedIndex = 2
        txtDescrizione.Text = Archivi.ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZonaNon(My.Resources.Resources.Edificio_confinante0, Nothing)


    End Sub

    Private Sub txtT_n_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtT_n.Leave
        On Error Resume Next
        ' An empty air-change field falls back to 0.3 when focus leaves it.
        If txtT_n.Text = "" Then txtT_n.Value = 0.3
    End Sub

    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        On Error Resume Next
        ' Every ambient selection replaces b with the value derived from that row, overwriting any
        ' typed value.
        txtBtr_x.Value = clZonaConfinante.Calcola_Btrx_DaIndex_cmbAmbienteEsterno(Archivi.ClGlobal.prog, cmbAmbienteEsterno.SelectedIndex)

    End Sub

    Private Sub cmbTipoZNR_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoZNR.SelectedIndexChanged
        On Error Resume Next
        ' Skips the refresh while MostraZona sets the index with Tag "A".
        If cmbTipoZNR.Tag = "A" Then Exit Sub
        Aggiorna_RispettoTipoZNR()

    End Sub

    Private Sub cmbRicambi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRicambi.SelectedIndexChanged
        On Error Resume Next
        ' Maps the leakage description row to a fixed air-change rate; any other index leaves
        ' txtT_n unchanged.
        Select Case cmbRicambi.SelectedIndex

            Case 0
                txtT_n.Value = 0.1
            Case 1
                txtT_n.Value = 0.5
            Case 2
                txtT_n.Value = 1
            Case 3
                txtT_n.Value = 3
            Case 4
                txtT_n.Value = 10

        End Select

    End Sub

    Private Sub RadioStessoFabbricato_RadioAltroFabbricato_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioStessoFabbricato.CheckedChanged, _
        RadioAltroFabbricato.CheckedChanged, RadioSaltuaria.CheckedChanged, RadioContinua.CheckedChanged
        ' Any of the four radios refreshes the field enabling and b.
        AggiornaPannello()
    End Sub

    Private Sub txtUim_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUim.TextChanged, txtUem.TextChanged
        Aggiorna_b_Picco_AppartamentoConfinante()
    End Sub

    Private Sub cmbP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbP.SelectedIndexChanged
        Aggiorna_b_Picco_AppartamentoConfinante()
    End Sub

    Private Sub chkRicavaDimensioniGrafica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRicavaDimensioniGrafica.CheckedChanged

        On Error Resume Next
        txtVNetto_ZNR.Enabled = Not chkRicavaDimensioniGrafica.Checked

    End Sub

    ''' <summary>
    ''' Titles the control "prefix: name". The prefix depends on whether the zone is new (idZona 0)
    ''' and on its kind.
    ''' </summary>
    Private Sub txtDescrizione_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescrizione.TextChanged

        Dim NomeForm As String = ""

        If idZona = 0 Then

            Select Case cmbTipoZNR.SelectedIndex

                Case 0
                    NomeForm = My.Resources.Resources.Nuova_Zona_Non_Riscaldata
                Case 1
                    NomeForm = My.Resources.Resources.Nuova_Serra_Solare
                Case 2
                    NomeForm = My.Resources.Resources.Nuovo_Edificio_Riscaldato_Conf
            End Select

        Else


            Select Case cmbTipoZNR.SelectedIndex
                Case 0
                    NomeForm = My.Resources.Resources.Modifica_Zona_Non_Riscaldata
                Case 1
                    NomeForm = My.Resources.Resources.Modifica_Serra_Solare
                Case 2
                    NomeForm = My.Resources.Resources.Modifica_Edificio_Riscaldato_C

            End Select

        End If

        Me.Text = NomeForm & ": " & txtDescrizione.Text

    End Sub

    Private Sub btnColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColore.Click
        On Error Resume Next
        Dim ColorDialog1 As New ColorDialog

        ColorDialog1.Color = btnColore.BackColor
        ' Cancelling leaves the current colour; the colour is stored only as the button's
        ' BackColor until the save.
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then


            btnColore.BackColor = ColorDialog1.Color

        End If
    End Sub

 
    Private Sub cmbClassificazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClassificazione.SelectedIndexChanged
        On Error Resume Next
        AggiornaTemperature_2013()
    End Sub

    Private Sub chkClassificazioneNonNota_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClassificazioneNonNota.CheckedChanged
        On Error Resume Next
        ' When the classification is unknown its combo is hidden and the fixed 20/26 temperatures
        ' apply.
        lblClassificazione.Enabled = Not chkClassificazioneNonNota.Checked
        cmbClassificazione.Enabled = Not chkClassificazioneNonNota.Checked
        lblClassificazione.Visible = Not chkClassificazioneNonNota.Checked
        cmbClassificazione.Visible = Not chkClassificazioneNonNota.Checked
        AggiornaTemperature_2013()

    End Sub

    Private Sub chkT_interna_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkT_interna.CheckedChanged
        On Error Resume Next

        ' Exactly one of the two panels is shown: the known-temperature input or the
        ' unknown-temperature alternative.
        PanelT_interna.Enabled = chkT_interna.Checked
        PanelT_nonnota.Enabled = Not chkT_interna.Checked
        PanelT_interna.Visible = chkT_interna.Checked
        PanelT_nonnota.Visible = Not chkT_interna.Checked


    End Sub

    Private Sub chkT_ZNR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkT_ZNR.CheckedChanged
        On Error Resume Next
        txtT_ZNR.Enabled = chkT_ZNR.Checked
    End Sub

    ''' <summary>
    ''' Fits the height of the general-data and sunspace panels to their visible content, but only
    ''' while each is shown and expanded.
    ''' </summary>
    Private Sub SistemaSpaziVerticali()
        On Error Resume Next

        If ExpandablePanel_ZONA_DatiGenerali.Visible And ExpandablePanel_ZONA_DatiGenerali.Expanded Then SistemaAltezza_ExpandablePanel(ExpandablePanel_ZONA_DatiGenerali, 20)

        If ExpandablePanel_ZNR_SerraSolare.Visible And ExpandablePanel_ZNR_SerraSolare.Expanded Then SistemaAltezza_ExpandablePanel(ExpandablePanel_ZNR_SerraSolare, 20)


    End Sub


    ''' <summary>
    ''' Finds the lowest bottom edge among visible children and, if it exceeds max, sets the height
    ''' 10 pixels below it. For example, bottoms at 150 and 210 give a height of 220. The panel is
    ''' never shrunk here.
    ''' </summary>
    Private Sub SistemaAltezza_ExpandablePanel(ByRef ExpandablePanel As DevComponents.DotNetBar.ExpandablePanel, ByVal max As Integer)
        On Error Resume Next
        Dim value As Single
        For i As Integer = 0 To ExpandablePanel.Controls.Count - 1
            If ExpandablePanel.Controls(i).Visible Then
                value = Math.Max(CSng(ExpandablePanel.Controls(i).Bounds.Bottom), value)
            End If
        Next
        If value > max Then ExpandablePanel.Height = CInt(value + 10)
    End Sub
    Private Sub ctrZONENON_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        SistemaSpaziVerticali()
    End Sub


    Private Sub cmbClassificazioneIll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbClassificazioneIll.SelectedIndexChanged
        On Error Resume Next

        cmbTipologiaAmbiente.Items.Clear()
        ' Refills the room-type list for the chosen classification with sub-classification 1. An
        ' empty result disables the combo and clears the selection.
        Dim LSTipologiaAmbiente As Collections.Generic.List(Of String) = ctrZONA_2013.RiempiCombo_TipologiaAmbiente(True, Archivi.clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazioneIll.Text), CType(1, Archivi.clProgetto.E_SUBCLASSIFICAZIONE))

        If LSTipologiaAmbiente.Count > 0 Then
            Label31.Enabled = True
            cmbTipologiaAmbiente.Enabled = True

            For Each st As String In LSTipologiaAmbiente : cmbTipologiaAmbiente.Items.Add(st) : Next
            cmbTipologiaAmbiente.SelectedIndex = 0
            LSTipologiaAmbiente = Nothing
        Else
            Label31.Enabled = False
            cmbTipologiaAmbiente.Enabled = False
            cmbTipologiaAmbiente.SelectedIndex = -1


        End If
    End Sub


    Private Sub chkIll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIll.CheckedChanged
        On Error Resume Next

        ' Toggles the lighting panel and the area fields together with the checkbox.
        PanelIlluminazione_LOCALE.Visible = chkIll.Checked
        
        Label27.Visible = chkIll.Checked
        Label29.Visible = chkIll.Checked
        txtSupUtile.Visible = chkIll.Checked

    End Sub

    ''' <summary>
    ''' Answers the lighting sub-control's request with the current classification index and area.
    ''' </summary>
    Private Sub CtrIlluminazioneLocale1_Aggiornami() Handles CtrIlluminazioneLocale1.Aggiornami
        On Error Resume Next
        CtrIlluminazioneLocale1.Classificazione = cmbClassificazione.SelectedIndex
        CtrIlluminazioneLocale1.SupLocale = txtSupUtile.Value

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' initForm creates the listener, so it must run before New_Load or Mostra use it.
        initForm()

    End Sub

    Private Sub Label24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label24.Click

    End Sub

    ''' <summary>
    ''' Raised for every DataChanged notification from the listener, whatever its modificato
    ''' argument.
    ''' </summary>
    Public Event inModifica(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub dataListener_DataChanged(ByVal controllo As System.Windows.Forms.Control, ByVal modificato As Boolean) Handles dataListener.DataChanged
        RaiseEvent inModifica(Me, New EventArgs)
    End Sub
End Class
