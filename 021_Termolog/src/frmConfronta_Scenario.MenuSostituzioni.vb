' Handles the buttons and menus of a dialog that edits one scenario's list of interventions
' (Scenario.Sostituzioni). The menu handlers build a new Sostituzione, append it to the list,
' rebuild the ListView with Mostra and select the last row, setting AggiungiElemento so that OK
' keeps the new item and Cancel drops it. Selecting a row loads a clone of that item into
' CtrConfrontaIntervento1, after first writing back any edited item at pIndiceSel. Each row's Tag
' holds its index in the list. Setting ListView1.Tag to "A", or setting pEsci, stops the selection
' handler from saving while code changes the selection.
Imports TERMOLOG.Archivi

Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' A blank name stops the dialog with a message. Pending editor changes are checked and saved
    ''' before the form fields are copied onto Scenario.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Every handler here runs under On Error Resume Next, so a failing statement is skipped
        ' and the rest still runs.
        On Error Resume Next
        If txtNome.Text.Trim = "" Then
            MsgBox(My.Resources.Il_nome_è_necessario, vbInformation, My.Resources.Attenzione)
            txtNome.Focus()
            Exit Sub
        End If
        ' Runs only when the editor reports changes. A False from controllaSuperficie or from
        ' Salva ends the click and leaves the dialog open.
        If CtrConfrontaIntervento1.Modificato Then
            If Not controllaSuperficie() Then Exit Sub
            If Not CtrConfrontaIntervento1.Salva Then Exit Sub
            ' The editor works on a clone (see the selection handler), so the edited copy must be
            ' put back at pIndiceSel.
            If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
                Scenario.Sostituzioni(pIndiceSel) = CtrConfrontaIntervento1.Sostituzione
            End If
        End If
        Scenario.RistrutturazioneImportante90 = chkRistrImportante90.Checked
        Scenario.Note = txtDescrizioneSostituzione.Text
        Scenario.Descrizione = txtNome.Text
        Scenario.ScenarioScelto192_IncludiAPE90 = chkScenarioScelto192_IncludiAPE90.Checked
        Scenario.costoAggiuntivoScenario = txtCostoFissoStrutture.Value
        Scenario.TipoDiIntervento = getCombo()
        pModificato = False
        ' Only one scenario per intervention type may keep this flag. Turning it on here clears it
        ' on every other scenario with a different GUID and the same combo type.
        If Scenario.ScenarioScelto192_IncludiAPE90 Then 'UNIVOCO
            For Each Scenario2 In Scenari
                If Scenario2.GUID <> Scenario.GUID And Scenario2.TipoDiIntervento = getCombo() And Scenario2.ScenarioScelto192_IncludiAPE90 Then
                    Scenario2.ScenarioScelto192_IncludiAPE90 = False
                End If
            Next
        End If
        ' In add mode, if the editor gathered more than one before/after pair, the new item is
        ' split into one clone per pair, each with its own GUID, and then the editor's item is
        ' removed. With three pairs, three clones are appended in place of the single item.
        If pAggiungiElemento Then
            If CtrConfrontaIntervento1.ListaIdPrima2.Count > 1 Then
                Dim Sostituzione As TERMOLOG.Archivi.Certificazione.Sostituzione
                ' ListaIdDopo2, ListaDescPrima and ListaDescDopo are read at the same index i, so
                ' each must be at least as long as ListaIdPrima2.
                For i As Integer = 0 To CtrConfrontaIntervento1.ListaIdPrima2.Count - 1
                    Sostituzione = CtrConfrontaIntervento1.Sostituzione.Clone
                    Sostituzione.IdPrima = CtrConfrontaIntervento1.ListaIdPrima2(i)
                    Sostituzione.IdDopo = CtrConfrontaIntervento1.ListaIdDopo2(i)
                    Sostituzione.DescPrima = CtrConfrontaIntervento1.ListaDescPrima(i)
                    Sostituzione.DescDopo = CtrConfrontaIntervento1.ListaDescDopo(i)
                    Sostituzione.GUID = Guid.NewGuid.ToString
                    Scenario.Sostituzioni.Add(Sostituzione)
                    Sostituzione = Nothing
                Next
                Scenario.Sostituzioni.Remove(CtrConfrontaIntervento1.Sostituzione)
            End If
            ' Clearing the pair list keeps the next addition from reusing these pairs.
            CtrConfrontaIntervento1.ListaIdPrima2.Clear()
            AggiungiElemento = False
            ' The selected row index is kept across the Mostra rebuild. It is restored with pEsci
            ' set, so the selection handler does not try to save the editor again.
            Dim idx As Integer = -1
            If ListView1.SelectedItems.Count > 0 Then idx = ListView1.SelectedItems(0).Index
            Mostra()
            If idx <> -1 Then
                pEsci = True
                ListView1.Items(idx).Selected = True
                pEsci = False
            End If
            ' Both branches close the dialog with OK. The add branch only adds the list rebuild
            ' first.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' In add mode Cancel discards only the item being added and keeps the dialog open. Otherwise
    ''' it closes the dialog with Cancel.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        If pAggiungiElemento Then
            ' Confirmation is asked only if the editor or the form reports changes. Answering No
            ' leaves the new item in place.
            If CtrConfrontaIntervento1.Modificato Or pModificato Then
                If MsgBox(My.Resources.Abbandonare_l_inserimento_dati, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then Exit Sub
            End If
            ' The pending item is taken to be the last one in the list, since every add handler
            ' appends. For generator and UTA items the linked accessory data is removed before the
            ' item itself.
            If Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                Archivi.Certificazione.Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(Archivi.ClGlobal.folderTemp, Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1), Archivi.ClGlobal.edificio)
            End If
            If Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA Then
                Archivi.Certificazione.Sostituzione.RemoveAccessori_SostituzioneUTA(Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1), Archivi.ClGlobal.edificio)
            End If
            Scenario.Sostituzioni.RemoveAt(Scenario.Sostituzioni.Count - 1)
            ' Tag "A" makes the selection handler exit at once while the row is removed. The
            ' selected row goes first, and the last row is the fallback.
            ListView1.Tag = "A"
            If ListView1.SelectedItems.Count > 0 Then
                ListView1.SelectedItems(0).Remove()
            Else
                ListView1.Items(ListView1.Items.Count - 1).Remove()
            End If
            ListView1.Tag = ""
            CtrConfrontaIntervento1.Modificato = False
            AggiungiElemento = False
            ' The first remaining row is selected with pEsci set, so nothing is saved. An empty
            ' list hides the editor instead.
            If ListView1.Items.Count > 0 Then
                pEsci = True
                ListView1.Items(0).Selected = True 'MostraSelezione
                pEsci = False
            Else
                CtrConfrontaIntervento1.Visible = False
            End If
            MostraSelezione()
        Else
            DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub


    ''' <summary>
    ''' Only the REN1 type does anything; the other intervention types have empty branches. With
    ''' SuperBonus on, nothing happens unless the sender is btnAggiungiIntervento, whose Tag chooses
    ''' between the cover (ZNR) and the structure menu item. Without SuperBonus, the structure item
    ''' is always used.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        Select Case getCombo()
            Case Certificazione.Scenario.E_TIPO_REN.REN1
                If Archivi.ClGlobal.prog.SuperBonus Then
                    If sender Is btnAggiungiIntervento Then
                        If sender Is btnAggiungiIntervento AndAlso btnAggiungiIntervento.Tag = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
                            SostituzioneDiCoperturaToolStripMenuItem.PerformClick()
                        Else
                            SostituzioneDiStrutturaToolStripMenuItem.PerformClick()
                        End If
                    End If
                Else
                    SostituzioneDiStrutturaToolStripMenuItem.PerformClick()
                End If

            Case Certificazione.Scenario.E_TIPO_REN.REN2

            Case Certificazione.Scenario.E_TIPO_REN.REN3

            Case Certificazione.Scenario.E_TIPO_REN.REN4

            Case Certificazione.Scenario.E_TIPO_REN.REN5

            Case Certificazione.Scenario.E_TIPO_REN.REN6

            Case Certificazione.Scenario.E_TIPO_REN.DINAMICO

        End Select
    End Sub

    ''' <summary>
    ''' Math.Abs turns the row Tag into a non-negative list index. After confirmation, each
    ''' intervention type gets its own cleanup of linked data, keyed by file, by item GUID or by
    ''' scenario and item GUID. RELAMPING and solar-greenhouse removal need none.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim idx As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)
        If MsgBox(My.Resources.Elimino_l_intervento_seleziona, vbYesNo + vbQuestion, "TERMOLOG") = vbYes Then
            Select Case Scenario.Sostituzioni(idx).Tipo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    Certificazione.Sostituzione.RemoveAccessori_SostituzioneGeneratori_2013(Archivi.ClGlobal.folderTemp, Scenario.Sostituzioni(idx), Archivi.ClGlobal.edificio)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Certificazione.Sostituzione.RemoveAccessori_InstallazioneSolareTermicoFotovoltaico_2013(Archivi.ClGlobal.folderTemp, Scenario.Sostituzioni(idx), Archivi.ClGlobal.edificio)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Certificazione.Sostituzione.RemoveAccessori_InstallazioneValvole(Scenario.Sostituzioni(idx).fileValvoleRegolazione)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Certificazione.Sostituzione.RemoveAccessori_VentilazioneMeccanica(Archivi.ClGlobal.folderTemp, Scenario.Sostituzioni(idx).GUID)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    Certificazione.Sostituzione.RemoveAccessori_Scheduling(Archivi.ClGlobal.folderTemp, Scenario.GUID, Scenario.Sostituzioni(idx).GUID)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    Certificazione.Sostituzione.RemoveAccessori_SostituzioneUTA(Scenario.Sostituzioni(idx), Archivi.ClGlobal.edificio)
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
            End Select
            Scenario.Sostituzioni.Remove(Scenario.Sostituzioni(idx))
            ' Rows from idx onward have their Tag lowered by one so they still point at the
            ' shifted list. For example, deleting index 2 of 5 turns the Tags into 0,1,1,2,3, and
            ' removing row 2 leaves 0,1,2,3. This relies on each row's position matching its Tag.
            For i As Integer = idx To ListView1.Items.Count - 1
                ListView1.Items(i).Tag = CInt(ListView1.Items(i).Tag) - 1
            Next
            ListView1.SelectedItems(0).Remove()
            ' Resetting pIndiceSel stops the next selection from writing the editor's copy back
            ' over an index that has shifted.
            pIndiceSel = -1
            pModificato = True
            AggiungiElemento = False
            SplitContainerMain.Panel2Collapsed = True
            SistemaLColonne()
        End If
    End Sub

    ''' <summary>
    ''' Generator items cannot be duplicated. Any other item is cloned, appended with the prefix
    ''' "Copia di " on its description, and kept as a permanent item, since AggiungiElemento is
    ''' cleared.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Exit Sub
        Dim idx As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)
        If Scenario.Sostituzioni(idx).Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
            MsgBox(My.Resources.Non_è_possibile_duplicare_una_, vbInformation, My.Resources.Attenzione)
            Exit Sub
        End If
        idx = Math.Abs(ListView1.SelectedItems(0).Tag)
        Scenario.Sostituzioni.Add(Scenario.Sostituzioni(idx).Clone)
        Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Descrizione = "Copia di " & Scenario.Sostituzioni(Scenario.Sostituzioni.Count - 1).Descrizione
        Mostra()
        pModificato = True
        AggiungiElemento = False
    End Sub


    ''' <summary>
    ''' The buttons are disabled first, so they stay disabled when the handler exits early on Tag
    ''' "A", on an empty selection or with btnDetails unchecked.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        btnElimina.Enabled = False
        btnDuplica.Enabled = False
        btnDetails.Enabled = False
        If ListView1.Tag = "A" Or ListView1.SelectedItems.Count = 0 Then Exit Sub
        If btnDetails.Checked = False Then Exit Sub
        controllaSuperficie()
        Dim idx As Integer = Math.Abs(ListView1.SelectedItems(0).Tag)
        ' Before the new row is loaded, an edited previous item is saved, unless the change comes
        ' from code (pEsci). If Salva fails, the old row is reselected under Tag "A" and the
        ' handler stops, so the user stays on the item that did not save.
        If pIndiceSel <> -1 AndAlso CtrConfrontaIntervento1.Modificato AndAlso pEsci = False Then
            If CtrConfrontaIntervento1.Salva = False Then
                ListView1.Tag = "A"
                ListView1.Items(pIndiceSel).Selected = True
                ListView1.Tag = ""
                Exit Sub
            End If
            If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
                ' The saved item is written back and its row is refreshed: the text, and the cost
                ' column formatted with two decimals from calcolaTotale.
                Scenario.Sostituzioni(pIndiceSel) = CtrConfrontaIntervento1.Sostituzione
                ListView1.Items(pIndiceSel).Text = Scenario.Sostituzioni(pIndiceSel).TestoSostituzione
                ListView1.Items(pIndiceSel).SubItems(1).Text = "€ " & calcolaTotale(Scenario.Sostituzioni(pIndiceSel)).ToString("N2")
            End If
        End If
        SplitContainerMain.Panel2Collapsed = False
        ' The editor gets a clone, so the list entry changes only when the edit is saved. The type
        ' combo is locked because an existing item keeps its type.
        CtrConfrontaIntervento1.Sostituzione = Scenario.Sostituzioni(idx).Clone
        CtrConfrontaIntervento1.GUIDScenario = Scenario.GUID
        CtrConfrontaIntervento1.Aggiorna()
        CtrConfrontaIntervento1.cmbTipoIntervento.Enabled = False
        CtrConfrontaIntervento1.Visible = True
        pIndiceSel = idx
        ' DoEvents lets pending UI messages run before the columns are resized.
        Application.DoEvents()
        SistemaLColonne()
        AggiungiElemento = False
        btnElimina.Enabled = True
        btnDuplica.Enabled = True
        btnDetails.Enabled = True
        SplitContainerMain.Panel2.BackColor = verdeScuro
        ' The help panel shows only for SuperBonusCertificatore. ButtonX1.Tag holds a document
        ' name prefixed with pPreAWS. ButtonX2 is shown, with an external video address, only for
        ' some types.
        PanelHelp.Visible = Archivi.ClGlobal.prog.SuperBonusCertificatore
        ButtonX2.Tag = ""
        ButtonX2.Visible = False
        If Archivi.ClGlobal.prog.SuperBonusCertificatore Then
            Select Case Scenario.Sostituzioni(idx).Tipo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                    Select Case Scenario.Sostituzioni(idx).TipoStruttura
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                            ' For walls, only combo values 1 and 2 set a document. Any other value
                            ' leaves ButtonX1.Tag as the previous selection set it.
                            Select Case getCombo()
                                Case 1
                                    ButtonX1.Tag = pPreAWS & "Intervento_cappotto_ponti.pdf"
                                Case 2
                                    ButtonX1.Tag = pPreAWS & "Intervento_serramenti.pdf"
                            End Select
                        Case Else
                            ' Structures that are not walls: windows and thermal bridges have
                            ' their own documents, and every other structure uses the
                            ' insulation-and-bridges one.
                            Select Case Scenario.Sostituzioni(idx).TipoStruttura

                                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                    ButtonX1.Tag = pPreAWS & "Intervento_serramenti.pdf"
                                Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                    ButtonX1.Tag = pPreAWS & "Intervento_ponti.pdf"
                                Case Else
                                    ButtonX1.Tag = pPreAWS & "Intervento_cappotto_ponti.pdf"
                            End Select
                    End Select
                    ButtonX2.Tag = "https://youtu.be/wj00H3qm32A"
                    ButtonX2.Visible = True
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                    ButtonX1.Tag = pPreAWS & "Intervento_generatore.pdf"
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    ButtonX1.Tag = pPreAWS & "Intervento_solare_termico_fotovoltaico.pdf"
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                    ButtonX2.Tag = "https://youtu.be/hFOGm2QJg4w"
                    ButtonX2.Visible = True
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    ButtonX2.Tag = "https://youtu.be/6IdRpF5hN4M"
                    ButtonX2.Visible = True
                ' Any other intervention type hides the help panel.
                Case Else
                    PanelHelp.Visible = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' For structure and cover items, the cost quantity is first set to the area, and for windows
    ''' the element count to the number of windows, so CostoTotale reflects the current geometry.
    ''' The item passed in is changed.
    ''' </summary>
    Private Function calcolaTotale(sost As Archivi.Certificazione.Sostituzione) As Double
        If sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA OrElse sost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
            sost.CostoIntervento.Quantita = sost.Area
            If sost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then sost.CostoIntervento.NrElementi = sost.NumeroFinestre
        End If
        Return sost.CostoIntervento.CostoTotale
    End Function

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        On Error Resume Next
        ' Column widths are recomputed whenever the splitter moves.
        SistemaLColonne()
    End Sub

    ''' <summary>
    ''' Shared by the structure, window and cover menu items. Cover creates a ZNR item with
    ''' E_COPERTURA; the other two create E_STRUTTURA. For the first item of a scenario opened from
    ''' the interactive map, Scenario.Note is preset by intervention type.
    ''' </summary>
    Private Sub SostituzioneDiStrutturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzioneDiStrutturaToolStripMenuItem.Click, SostituzioneDiFinestraToolStripMenuItem.Click, SostituzioneDiCoperturaToolStripMenuItem.Click
        On Error Resume Next
        Dim mSost As New Certificazione.Sostituzione
        mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        If sender Is SostituzioneDiCoperturaToolStripMenuItem Then
            mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
            mSost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
        End If
        mSost.CambiaArea = True
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Select Case Scenario.TipoDiIntervento
                Case Certificazione.Scenario.E_TIPO_REN.REN1
                    Scenario.Note = "Intervento trainante di isolamento termico delle strutture opache come previsto dall’Art 119 comma 1a) - Legge 77/2020. L’isolamento delle strutture ha incidenza superiore al 25% della superficie disperdente dell’edificio e il materiale isolante utilizzato rispetta i requisiti richiesti dai Criteri Ambientali Minimi"
                Case Certificazione.Scenario.E_TIPO_REN.REN2
                    'Note dell’Intervento
                    Scenario.Note = "Intervento trainato di sostituzione dei serramenti previsto dall'Art 119 comma 3) - Legge 77/2020, se eseguito congiuntamente ad almeno uno degli interventi di cui al comma 1 dell'Art 119 - Legge 77/2020"
            End Select
        End If
        ' When the editor currently holds a structure item, the new item takes its TipoStruttura.
        ' The window menu item forces E_FINESTRA when SuperBonus is on.
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing AndAlso CtrConfrontaIntervento1.Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
            'TIPO DI STRUTTURA
            mSost.TipoStruttura = CtrConfrontaIntervento1.Sostituzione.TipoStruttura
            If sender Is SostituzioneDiFinestraToolStripMenuItem AndAlso Archivi.ClGlobal.prog.SuperBonus Then
                mSost.TipoStruttura = Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            End If
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
        ' Selecting the new last row runs the selection handler without pEsci, so any edited
        ' previous item is saved there. AggiungiElemento marks the new item as pending for OK and
        ' Cancel.
        Scenario.Sostituzioni.Add(mSost)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Adds a window-film item on windows. For the first item of a map-opened scenario, it also
    ''' presets the note.
    ''' </summary>
    Private Sub PellicoleSolariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PellicoleSolariToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
        Dim mSost As New Certificazione.Sostituzione
        mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
        mSost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento di installazione di pellicole solari"
        End If
        Scenario.Sostituzioni.Add(mSost)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Adds a movable-shading item on windows. For the first item of a map-opened scenario, it also
    ''' presets the note.
    ''' </summary>
    Private Sub SchermatureMobiliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchermatureMobiliToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
        Dim mSost As New Certificazione.Sostituzione
        mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
        mSost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Scenario.Note = "Intervento trainato di installazione di schermature solari previsto dall'Art 119 comma 3) - Legge 77/2020, se eseguito congiuntamente ad almeno uno degli interventi di cui al comma 1 dell'Art 119 - Legge 77/2020"
        End If

        Scenario.Sostituzioni.Add(mSost)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Adds a closure item on windows, with no note preset and without passing the map flag to the
    ''' editor.
    ''' </summary>
    Private Sub ChiusureOscurantiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChiusureOscurantiToolStripMenuItem.Click
        On Error Resume Next
        Dim mSost As New Certificazione.Sostituzione
        mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
        mSost.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
        Scenario.Sostituzioni.Add(mSost)
        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Expects sender to be a ToolStripItem whose Tag holds the GUID of the plant to replace.
    ''' </summary>
    Private Sub Cliccata_CT_Da_Sostituire(sender As Object, e As EventArgs)
        On Error Resume Next
        Selezionato_Sostituzione_Generazione_2014(CType(sender, ToolStripItem).Tag)
    End Sub

    ''' <summary>
    ''' Creates a generator item linked to the plant GUID. The new row is selected with pEsci set,
    ''' so the previous editor item is not saved by the selection handler.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_Generazione_2014(GUID_CT_Da_Sostituire As String)
        On Error Resume Next
        Dim mSost As New Certificazione.Sostituzione
        mSost.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
        mSost.GUIDCentraleDaSostuire = GUID_CT_Da_Sostituire
        If pDaMappaInterattiva AndAlso Scenario.Sostituzioni.Count = 0 Then
            Select Case Scenario.TipoDiIntervento
                Case Certificazione.Scenario.E_TIPO_REN.REN3
                    Scenario.Note = "Intervento trainante sulle parti comuni degli edifici per la sostituzione degli impianti di climatizzazione invernale esistenti con impianti centralizzati per il riscaldamento, il raffrescamento o la fornitura di acqua calda sanitaria (Art 119 comma 1b) - Legge 77/2020) o sugli edifici unifamiliari o sulle unità immobiliari situate all’interno di edifici plurifamiliari che siano funzionalmente indipendenti e dispongano di uno o più accessi autonomi dall’esterno per la sostituzione degli impianti di climatizzazione invernale esistenti con impianti per il riscaldamento, il raffrescamento o la fornitura di acqua calda sanitaria  (Art 119 comma 3) - Legge 77/2020)"
                Case Certificazione.Scenario.E_TIPO_REN.REN4
                    Scenario.Note = "Intervento di sostituzione del generatore di raffrescamento"
            End Select
        End If
        Scenario.Sostituzioni.Add(mSost)
        Mostra()
        pEsci = True
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        pEsci = False
        AggiungiElemento = True
    End Sub

    ''' <summary>
    ''' Only passes the map flag to the editor, and only when the editor already holds an item. No
    ''' intervention is added here.
    ''' </summary>
    Private Sub SostituzioneDiGeneratoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SostituzioneDiGeneratoreHToolStripMenuItem.Click, SostituzioneDiGeneratoreCToolStripMenuItem.Click
        On Error Resume Next
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
    End Sub


End Class
