''' <summary>
''' Dialog that edits one input-data record, kept as XML in the program's temp folder, for a chosen
''' unit of the current building. The constructor fills the option lists, selects the requested unit
''' in cmbUI, loads that unit's record and copies it into the controls through
''' Mostra_istanzaSACE_2015. Choosing another unit reloads the same way, after asking about unsaved
''' edits. Every option change sets pModificato, and Salva_istanzaSACE_2015 copies the controls back
''' and writes the XML, clearing the flag only if writing succeeds. With salta set, the form is
''' invisible and saves itself as soon as it is shown.
''' </summary>
Public Class frmSACE_AQE
    ''' <summary>
    ''' Record of the unit currently shown; it is replaced, not updated, each time the unit changes.
    ''' </summary>
    Dim istanzaDatiInput As clXMLSACEDatiInput_ER_2015
    ''' <summary>
    ''' Unsaved-edit flag: set by every option handler, cleared after a load or a successful save,
    ''' and read both by the OK button and by the prompt before switching units.
    ''' </summary>
    Dim pModificato As Boolean
    ''' <summary>
    ''' When True, a unit change skips the unsaved-changes prompt.
    ''' </summary>
    Dim pEsci As Boolean
    ''' <summary>
    ''' Silent mode: the form is drawn fully transparent and the Shown handler presses OK by itself.
    ''' </summary>
    Dim salta As Boolean

    ''' <summary>
    ''' Index to restore when the user refuses to drop edits; it stays -1 until the first unit has
    ''' been loaded.
    ''' </summary>
    Private ultimoIndex_cmbEI As Integer = -1
    ''' <summary>
    ''' Set just before the code reverts the unit selection, so the handler call that this revert
    ''' raises knows to do nothing.
    ''' </summary>
    Private selezioneFasulla_cmbEI As Boolean
    ''' <summary>
    ''' GUID of the unit whose record is loaded; cmbUI_SelectedIndexChanged assigns it and
    ''' Mostra_istanzaSACE_2015 filters equipment by it.
    ''' </summary>
    Dim GUID As String = ""

    Public Sub New(GUID As String, Optional salta As Boolean = False)
        ' With On Error Resume Next, a failing fill or load skips only its own statement, so the
        ' dialog still opens.
        On Error Resume Next
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        Me.salta = salta
        ' Opacity 0 keeps the form hidden while it still goes through Shown, which drives the
        ' automatic save.
        If salta Then
            Me.Opacity = 0
        End If

        clXMLSACEDatiInput_ER_2015.RiempiComboOrigineDati(cmbOrigineDati)
        clXMLSACEDatiInput_ER_2015.RiempiComboTipologieEdilizie(cmbTipologiaEdilizia)
        clXMLSACEDatiInput_ER_2015.RiempiComboCaratteristicheEdilizie(cmbCaratteristicheCostruttive)
        clXMLSACEDatiInput_ER_2015.RiempiComboInterventoEdilizio(cmbTipoIntervento)

        cmbMetodologia.Items.Add("Procedura e metodo di calcolo di progetto o di calcolo standardizzato (all. A-3 punto 3.1, 4.1)")
        cmbMetodologia.Items.Add("Procedura e metodi di calcolo da rilievo sull'edificio (all. A-3 punto 3.2, 4.2)")

        cmbSottoTipoMetodologiaCalcolo.Items.Add("Metodo semplificato (all. A-3 punto 4.2.b)")
        cmbSottoTipoMetodologiaCalcolo.Items.Add("Rilievo in sito, metodo analitico e per analogia costruttiva (all. A-3 punto 4.2.a)")

        ' Setting SelectedIndex inside the loop already raises cmbUI_SelectedIndexChanged, which
        ' loads the matching unit and stores its GUID in the field before the loop ends.
        For i = 0 To TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim e As New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva()
            e.InfoAggiuntiva = TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID
            e.Text = TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Nome
            cmbUI.Items.Add(e)
            If (GUID = TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID) Then
                cmbUI.SelectedIndex = i
            End If
        Next
        ' No unit matched the parameter, so the first unit is selected; this also goes through the
        ' change handler, which fills the GUID field.
        If (cmbUI.SelectedIndex = -1) Then cmbUI.SelectedIndex = 0

        ' Here GUID is the constructor parameter, which shadows the field. The field holds the unit actually selected.
        istanzaDatiInput = New clXMLSACEDatiInput_ER_2015(TERMOLOG.Archivi.ClGlobal.folderTemp, If(Me.GUID = "", GUID, Me.GUID))
        ' The record is loaded a second time here, so the form shows this unit's data even if the
        ' change handler did not run.
        istanzaDatiInput.CaricaDaXML()
        Mostra_istanzaSACE_2015()

        ' pEsci starts as False, so later unit changes first ask whether to drop unsaved edits.
        pEsci = False
    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        ' A revert sets the flag and then sets SelectedIndex, which raises this handler again;
        ' that nested call skips the body and clears the flag at the end.
        If Not selezioneFasulla_cmbEI Then
            If Not pEsci Then
                ' The user chose to keep the edits, so the previous unit is put back and nothing
                ' is reloaded.
                If Controllo_NonAbbandonareModifiche() Then
                    selezioneFasulla_cmbEI = True
                    cmbUI.SelectedIndex = ultimoIndex_cmbEI
                    Exit Sub
                End If
            End If
            ultimoIndex_cmbEI = cmbUI.SelectedIndex
            GUID = DirectCast(cmbUI.SelectedItem, TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
            istanzaDatiInput = New clXMLSACEDatiInput_ER_2015(TERMOLOG.Archivi.ClGlobal.folderTemp, GUID)
            istanzaDatiInput.CaricaDaXML()
            Mostra_istanzaSACE_2015()
        End If

        selezioneFasulla_cmbEI = False
    End Sub

    ''' <summary>
    ''' Checks the mandatory choices in form order and stops at the first empty one, showing its
    ''' message and focusing that combo; it returns True only if all of them are set.
    ''' </summary>
    Private Function ControlliCampi() As Boolean
        On Error Resume Next

        ControlliCampi = False
        Dim msg As String = ""

        msg = My.Resources.E_necessario_selezionare_tutte

        If cmbOrigineDati.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbOrigineDati.Focus()
            Exit Function
        End If

        msg = My.Resources.E_necessario_selezionare_tutte0

        If cmbCaratteristicheCostruttive.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbCaratteristicheCostruttive.Focus()
            Exit Function
        End If

        If cmbTipologiaEdilizia.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbTipologiaEdilizia.Focus()
            Exit Function
        End If

        ' The sub-type is required only when it is enabled, that is, when the survey-based method
        ' is selected.
        If cmbSottoTipoMetodologiaCalcolo.Enabled And cmbSottoTipoMetodologiaCalcolo.SelectedIndex = -1 Then
            MsgBox(My.Resources.Imposta_il_sotto_tipo_della_me, MsgBoxStyle.Information, "TERMOLOG")
            cmbSottoTipoMetodologiaCalcolo.Focus()
            Exit Function
        End If

        msg = My.Resources.E_necessario_selezionare_tutte1

        If cmbTipoIntervento.SelectedIndex = -1 Then
            MsgBox(msg, MsgBoxStyle.Information, "TERMOLOG")
            cmbTipoIntervento.Focus()
            Exit Function
        End If

        ControlliCampi = True
    End Function

    Private Sub cmbCaratteristicheCostruttive_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCaratteristicheCostruttive.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbTipologiaEdilizia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipologiaEdilizia.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbOrigineDati_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrigineDati.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbSottoTipoMetodologiaCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSottoTipoMetodologiaCalcolo.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbTipoIntervento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoIntervento.SelectedIndexChanged
        pModificato = True
    End Sub
    Private Sub cmbMetodologia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMetodologia.SelectedIndexChanged
        ' Only the second method, index 1, which is the survey-based one, has sub-types, so the
        ' label and its combo follow that choice.
        Label7.Enabled = cmbMetodologia.SelectedIndex = 1
        cmbSottoTipoMetodologiaCalcolo.Enabled = Label7.Enabled
        pModificato = True

    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Salva_istanzaSACE_2015()

        ' After a save, pModificato stays True only when SalvaXML failed. An interactive form then
        ' stays open so the edits are not lost, while silent mode closes with Cancel to report the
        ' failure.
        If pModificato Then
            If Not salta Then Exit Sub
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the controls into the record. Each combo index maps to ID = index + 1, so an empty
    ''' combo (-1) is written as 0.
    ''' </summary>
    Private Sub Salva_istanzaSACE_2015()
        On Error Resume Next

        ' Any index other than 0, including no selection, is stored as method 2.
        If cmbMetodologia.SelectedIndex = 0 Then
            istanzaDatiInput.IDTipoMetodologiaCalcolo = 1
        Else
            istanzaDatiInput.IDTipoMetodologiaCalcolo = 2
        End If

        ' With no sub-type selected, neither case matches and the record keeps its previous
        ' sub-type ID.
        Select Case cmbSottoTipoMetodologiaCalcolo.SelectedIndex
            Case 0
                istanzaDatiInput.IDSottoTipoMetodologiaCalcolo = 11
            Case 1
                istanzaDatiInput.IDSottoTipoMetodologiaCalcolo = 12
        End Select

        istanzaDatiInput.IDOrigineDati = cmbOrigineDati.SelectedIndex() + 1

        istanzaDatiInput.IDTipologiaEdilizia = cmbTipologiaEdilizia.SelectedIndex() + 1

        istanzaDatiInput.IDCaratteristicheEdilizie = cmbCaratteristicheCostruttive.SelectedIndex() + 1

        istanzaDatiInput.IDInterventoEdilizio = cmbTipoIntervento.SelectedIndex() + 1

        ' Text that is not a number makes CInt fail; Resume Next then skips the assignment, and
        ' the property keeps its earlier value.
        istanzaDatiInput.AnnoInstallazioneFontiRinnovabili = CInt(txtAnnoRinn.Text)

        istanzaDatiInput.AnnoInstallazioneFV = CInt(txtAnnoFV.Text)

        istanzaDatiInput.DescrizioneBACS = txtBACS.Text
        istanzaDatiInput.DescrizioneImpianti = txtImpianti.Text
        istanzaDatiInput.DescrizioneInvolucro = txtInvolucro.Text
        istanzaDatiInput.DescrizioneNZEB = txtNZEB.Text
        ' Errors from the conversions above are discarded here, so only a failure inside SalvaXML
        ' is reported and keeps the edits marked unsaved.
        Err.Clear()
        istanzaDatiInput.SalvaXML()
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "TERMOLOG")
            pModificato = True
            Exit Sub
        End If

        pModificato = False
    End Sub
    ''' <summary>
    ''' Copies the record into the controls and then works out installation years from the equipment
    ''' that serves the unit in the GUID field. Setting the combos raises their change handlers,
    ''' which is why pModificato is reset at the end.
    ''' </summary>
    Private Sub Mostra_istanzaSACE_2015()
        On Error Resume Next

        ' Project (1) and standardized (3) calculation share the first entry, as in Output_TipoMetodologiaCalcolo.
        If istanzaDatiInput.IDTipoMetodologiaCalcolo = 1 OrElse istanzaDatiInput.IDTipoMetodologiaCalcolo = 3 Then
            cmbMetodologia.SelectedIndex = 0
        Else
            cmbMetodologia.SelectedIndex = 1
        End If

        ' IDs other than 11 and 12 leave the sub-type combo as it was.
        Select Case istanzaDatiInput.IDSottoTipoMetodologiaCalcolo
            Case 11
                cmbSottoTipoMetodologiaCalcolo.SelectedIndex = 0
            Case 12
                cmbSottoTipoMetodologiaCalcolo.SelectedIndex = 1
        End Select

        ' Each ID maps back to index = ID - 1, so an ID of 0 clears the selection.
        cmbOrigineDati.SelectedIndex = istanzaDatiInput.IDOrigineDati - 1

        cmbTipologiaEdilizia.SelectedIndex = istanzaDatiInput.IDTipologiaEdilizia - 1

        cmbCaratteristicheCostruttive.SelectedIndex = istanzaDatiInput.IDCaratteristicheEdilizie - 1

        cmbTipoIntervento.SelectedIndex = istanzaDatiInput.IDInterventoEdilizio - 1

        ' This stored value is always replaced below, at the end of the method, by the year
        ' derived from the equipment.
        txtAnnoRinn.Text = CStr(istanzaDatiInput.AnnoInstallazioneFontiRinnovabili)
        txtAnnoRinn.Enabled = (TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici.Count > 0)

        txtAnnoFV.Text = CStr(istanzaDatiInput.AnnoInstallazioneFV)
        txtAnnoFV.Enabled = (TERMOLOG.Archivi.ClGlobal.edificio.SolariFotovoltaici.Count > 0)

        txtBACS.Text = istanzaDatiInput.DescrizioneBACS
        txtImpianti.Text = istanzaDatiInput.DescrizioneImpianti
        txtInvolucro.Text = istanzaDatiInput.DescrizioneInvolucro
        txtNZEB.Text = istanzaDatiInput.DescrizioneNZEB

        Dim max_ant_dati_generatori_anno As Double = 0
        Dim _anno_riconstr_dati_generatori_risc_ac As Integer
        Dim _anno_riconstr_dati_solare_termico As Integer

        Dim pPcEstesa As New TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate(TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, False)
        pPcEstesa.RetrieveFromDB(Nothing, TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, TERMOLOG.Archivi.ClGlobal.edificio, String.Empty, False, False, False)

        ' Among the heat pumps of central plants serving the unit, the year of the one with the
        ' highest Pn wins. For example, with Pn 8 and 12, the year of the 12 one is kept; on equal
        ' Pn the first one stays, and a Pn of 0 or less is never picked because the maximum starts
        ' at 0.
        For i = 0 To TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche.Count - 1
            If TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).ServeUI(GUID, pPcEstesa) Then

                ' Generators are loaded only when not yet loaded, and they remain cached on the
                ' central plant.
                If TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML Is Nothing Then
                    TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).Carica_INPUT_Generatori(TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp)
                End If

                For j = 0 To TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML.Count - 1
                    If (TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) _
                        OrElse (TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) Then
                        ' A serving heat pump enables the renewable-year field even if the
                        ' building has no solar thermal system.
                        txtAnnoRinn.Enabled = True
                        If TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False) > max_ant_dati_generatori_anno Then
                            max_ant_dati_generatori_anno = TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).Pn(False, False)
                            _anno_riconstr_dati_generatori_risc_ac = TERMOLOG.Archivi.ClGlobal.edificio.CentraliTermiche(i).generatori_XML(j).AnnoInstallazione
                        End If
                    End If
                Next
            End If
        Next
        ' Each serving solar thermal system overwrites the year, so the last one in the collection
        ' decides.
        For i = 0 To TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici.Count - 1
            If TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(i).ServeUI(GUID, pPcEstesa) Then
                Dim cls As New TERMOLOG.Archivi.Solare.clSolare(TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(i).nomeFileSlrX(TERMOLOG.Archivi.ClGlobal.folderTemp), "", TERMOLOG.Archivi.ClGlobal.folderTemp, False, True, False, True)
                cls.Carica(True)
                _anno_riconstr_dati_solare_termico = CInt(cls.AnnoInstallazione)
            End If
        Next
        ' The same rule holds for photovoltaics: the last serving system writes the field
        ' directly.
        For i = 0 To TERMOLOG.Archivi.ClGlobal.edificio.SolariFotovoltaici.Count - 1
            If TERMOLOG.Archivi.ClGlobal.edificio.SolariFotovoltaici(i).ServeUI(GUID) Then
                Dim cls As New TERMOLOG.Archivi.Solare.clSolarePhv(TERMOLOG.Archivi.ClGlobal.edificio.SolariFotovoltaici(i).nomeFileSlrY(TERMOLOG.Archivi.ClGlobal.folderTemp), "", TERMOLOG.Archivi.ClGlobal.folderTemp, False, True)
                cls.Carica()
                txtAnnoFV.Text = cls.AnnoInstallazione
            End If
        Next
        ' If the building has any solar thermal system, its year is used even when none serves
        ' this unit, which leaves 0; the heat-pump year is used only when the building has none.
        If (TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici.Count = 0) Then
            txtAnnoRinn.Text = CStr(_anno_riconstr_dati_generatori_risc_ac)
        Else
            txtAnnoRinn.Text = CStr(_anno_riconstr_dati_solare_termico)
        End If

        pModificato = False
    End Sub
    ''' <summary>
    ''' Returns True when the caller must cancel. The user is asked only if there are unsaved edits;
    ''' answering Yes discards them by clearing pModificato.
    ''' </summary>
    Private Function Controllo_NonAbbandonareModifiche() As Boolean
        'Restituisce vero se è necessario annullare
        'la procedura di uscita
        On Error Resume Next

        Controllo_NonAbbandonareModifiche = False
        If pModificato Then
            If MsgBox(TERMOLOG.Strumenti.Programma.Msgbox_Abbandonare(), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                Controllo_NonAbbandonareModifiche = True
            Else
                pModificato = False
            End If
        End If
    End Function

    Private Sub frmSACE_ER_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Loading the controls before the form appears can leave pModificato set, so it is cleared
        ' before the silent save.
        pModificato = False
        If salta Then OK_Button_Click(Nothing, EventArgs.Empty)
    End Sub
End Class
