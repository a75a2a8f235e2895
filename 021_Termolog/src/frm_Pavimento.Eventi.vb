' Handles the events of the floor structure editor. Each change to a text box, combo or check box
' is copied into the shared model pIstanzaStruVSTerr. The handler then runs one of its
' calculations (calcolaBPrimo, calcolaUbf, calcolaUb or calcolaUbw) and refreshes the results
' through AggiornaVerifiche_txtU. Those model writes are skipped while dataListener.IsSospeso is
' True, though several handlers still change layout or set z outside that check. The floor type
' combo decides which panels and whether TabElementiVersoEsterno are shown, and saving or printing
' both go through Struttura_Registra, which inserts or updates depending on IDPavimento.
Option Compare Text

Imports RensaTra
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi.Pavimento
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Partial Friend Class frm_Pavimento
	Inherits RensaTra.LogicalForm



    Private Sub cmbTipo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' Runtime errors in this handler are skipped and execution continues with the next
        ' statement, so one failing step does not stop the panel updates that follow.
        On Error Resume Next



        ' The model type is stored before the layout switch. When IsSospeso is True only the
        ' controls change, yet the first case below still forces z to 0 on the model.
        If dataListener.IsSospeso = False Then pIstanzaStruVSTerr.Tipo = cmbTipo.SelectedIndex

        ' Any type change enables the save button, even before another field is edited.
        If cmdRegistra.Enabled = False Then cmdRegistra.Enabled = True
        ' The picture is cleared here and redrawn by AggionaImmaginePavimento at the end, once the
        ' new panels are in place.
        PictureOV.Image = Nothing
        Select Case cmbTipo.SelectedIndex
            ' SelectedIndex is compared with E_TIPO_PAVI members, so the combo items must stay in
            ' the same order as the enum. For this type the external tab is removed if present, z
            ' is reset to 0 and every optional panel is hidden.
            Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                If Ce_TabElementiVersoEsterno() Then
                    TabControl1.TabPages.Remove(TabElementiVersoEsterno)
                End If
                pIstanzaStruVSTerr.z = 0
                Panel_1.Visible = False
                Panel_3_4_5.Visible = False
                Panel_4.Visible = False
                Panel_5.Visible = False
                Panel_1_3_4_5.Visible = False
                ' Only the intercapedine case enables this check box; every other case disables
                ' and unchecks it and shows PanelPorzioneInterrata.
                chkPorzioneInterrataAssente.Enabled = False
                chkPorzioneInterrataAssente.Checked = False
                PanelPorzioneInterrata.Visible = True
            Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                Panel_1.BringToFront()
                If Not Ce_TabElementiVersoEsterno() Then
                    ' Inserting at index 1 places the tab right after the first page; the
                    ' Ce_TabElementiVersoEsterno check stops a second insert when switching
                    ' between two types that both show it.
                    TabControl1.TabPages.Insert(1, TabElementiVersoEsterno)
                End If
                Panel_1.Visible = True
                Panel_3_4_5.Visible = False
                Panel_4.Visible = False
                Panel_5.Visible = False
                ' This case does not set PanelPorzioneInterrata; its visibility is driven by
                ' chkPorzioneInterrataAssente through that box's CheckedChanged handler.
                Panel_1_3_4_5.Visible = True
                chkPorzioneInterrataAssente.Enabled = True
                chkPorzioneInterrataAssente.Checked = False
            Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                If Ce_TabElementiVersoEsterno() Then
                    TabControl1.TabPages.Remove(TabElementiVersoEsterno)
                End If
                Panel_1.Visible = False
                Panel_3_4_5.Visible = False
                Panel_4.Visible = False
                Panel_5.Visible = False
                Panel_1_3_4_5.Visible = False
                chkPorzioneInterrataAssente.Enabled = False
                chkPorzioneInterrataAssente.Checked = False
                PanelPorzioneInterrata.Visible = True
            Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                If Not Ce_TabElementiVersoEsterno() Then
                    TabControl1.TabPages.Insert(1, TabElementiVersoEsterno)
                End If
                Panel_1.Visible = False
                Panel_1_3_4_5.Visible = True
                Panel_3_4_5.Visible = True
                Panel_4.Visible = False
                Panel_5.Visible = False
                chkPorzioneInterrataAssente.Enabled = False
                chkPorzioneInterrataAssente.Checked = False
                PanelPorzioneInterrata.Visible = True
            Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                If Not Ce_TabElementiVersoEsterno() Then
                    TabControl1.TabPages.Insert(1, TabElementiVersoEsterno)
                End If
                Panel_1.Visible = False
                Panel_1_3_4_5.Visible = True
                Panel_3_4_5.Visible = True
                Panel_4.Visible = True
                Panel_5.Visible = False
                chkPorzioneInterrataAssente.Enabled = False
                chkPorzioneInterrataAssente.Checked = False
                PanelPorzioneInterrata.Visible = True
            ' This case neither inserts nor removes TabElementiVersoEsterno, so the tab stays as
            ' the previously selected type left it.
            Case E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
                Panel_1.Visible = False
                Panel_1_3_4_5.Visible = True
                Panel_3_4_5.Visible = True
                Panel_4.Visible = False
                Panel_5.Visible = True
                chkPorzioneInterrataAssente.Enabled = False
                chkPorzioneInterrataAssente.Checked = False
                PanelPorzioneInterrata.Visible = True
        End Select
        AggionaImmaginePavimento()

    End Sub


    Private Sub cmbTipoIsol_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTipoIsol.SelectedIndexChanged


        ' Errors are skipped here too, so a failing recalculation does not undo the field locking
        ' above.
        On Error Resume Next


        ' Index 0 locks and empties txtdn, txtD and txtLambda_Isol. Emptying them raises their
        ' TextChanged handlers: IsNumeric("") is False, so the model values stay as they were, but
        ' calcolaUbf still runs with the old TipoIsol because the new one is stored only at the
        ' end.
        If cmbTipoIsol.SelectedIndex = 0 Then

            txtdn.BackColor = System.Drawing.ColorTranslator.FromOle(&HEBEBEB)
            txtdn.ReadOnly = True
            txtdn.Text = ""
            txtD.BackColor = System.Drawing.ColorTranslator.FromOle(&HEBEBEB)
            txtD.ReadOnly = True
            txtD.Text = ""
            txtLambda_Isol.BackColor = System.Drawing.ColorTranslator.FromOle(&HEBEBEB)
            txtLambda_Isol.ReadOnly = True
            txtLambda_Isol.Text = ""
        Else
            txtdn.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            ' Assigning 0 converts implicitly to False, the same as the other two fields.
            txtdn.ReadOnly = 0
            txtD.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            txtD.ReadOnly = False
            txtLambda_Isol.BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFFFF)
            txtLambda_Isol.ReadOnly = False
        End If

        ''DISEGNA tipo
        PictureOV.Image = Nothing
        ' Only the two perimeter insulation members have a picture; any other index leaves
        ' PictureOV empty.
        Select Case cmbTipoIsol.SelectedIndex

            Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_ORIZZONTALE
                PictureOV.Image = My.Resources.pORIZZONTALE1
            Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_VERTICALE
                PictureOV.Image = My.Resources.pVERTICALE

        End Select

        ' TipoIsol is stored and Ubf recomputed last, after the field resets, so the final result
        ' uses the new insulation type.
        If dataListener.IsSospeso = False Then
            pIstanzaStruVSTerr.TipoIsol = cmbTipoIsol.SelectedIndex
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If


    End Sub


    Private Sub cmdAiuto_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAiuto.Click
        On Error Resume Next
        ' cmdAiuto's position is relative to Panel3, so Panel3's offset is added to place the list
        ' just below the button in the coordinates of Panel3's container.
        ListViewLambda.Location = New Point(Panel3.Left + cmdAiuto.Left, Panel3.Top + cmdAiuto.Bottom)
        ' Each click toggles the list. Focusing it lets the LostFocus handler hide it once the
        ' user moves elsewhere.
        ListViewLambda.Visible = Not ListViewLambda.Visible
        ListViewLambda.Focus()
    End Sub
	Private Sub ListView2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ListViewLambda.Click
		Dim t As Double
		' The third column holds the value copied to txtLambda_Terreno. Commas become dots before
		' an invariant parse, so "1,5" and "1.5" both give 1.5. CStr then writes it back with the
		' current culture's separator.
		t = Double.Parse(ListViewLambda.FocusedItem.SubItems(2).Text.Replace(",", "."), System.Globalization.CultureInfo.InvariantCulture)
		' Setting the text raises txtLambda_Terreno_TextChanged, which stores the value in the
		' model and recomputes Ubf.
		txtLambda_Terreno.Text = CStr(t)

        ' Moving focus away from the list triggers its LostFocus handler, which hides it.
        txtLambda_Terreno.Focus()

    End Sub


    Private Sub ListView2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewLambda.LostFocus
        ListViewLambda.Visible = False
    End Sub


    Private Sub txtArea_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtA.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            ' The text is assigned only when IsNumeric accepts it, relying on implicit conversion
            ' to the property type. An empty or invalid entry keeps the last valid value, but the
            ' recalculation still runs. txtA and txtP are the only fields that go through
            ' calcolaBPrimo.
            If IsNumeric(txtA.Text) Then pIstanzaStruVSTerr.A = txtA.Text
            pIstanzaStruVSTerr.calcolaBPrimo(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub


    Private Sub txtLambda_Terreno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLambda_Terreno.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            ' txtLambda_Terreno, txtw, txtdn, txtD, txtLambda_Isol and chkEscludiLambda all feed
            ' calcolaUbf, following the same store-then-recalculate pattern.
            If IsNumeric(txtLambda_Terreno.Text) Then pIstanzaStruVSTerr.Lambda_Terreno = txtLambda_Terreno.Text
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtw_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtw.TextChanged
        On Error Resume Next

        If dataListener.IsSospeso = False Then
            If IsNumeric(txtw.Text) Then pIstanzaStruVSTerr.w = txtw.Text
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtdn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdn.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtdn.Text) Then pIstanzaStruVSTerr.dn = txtdn.Text
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtD.Text) Then pIstanzaStruVSTerr.D = txtD.Text
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtLambda_Isol_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLambda_Isol.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtLambda_Isol.Text) Then pIstanzaStruVSTerr.Lambda_Isol = txtLambda_Isol.Text
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub cmbPavimentoControterra_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPavimentoControterra.SelectedIndexChanged
        On Error Resume Next
        ' All recalculation is delegated to AggiornaU_cmbPavimentoControterra; unlike the text
        ' handlers there is no IsSospeso check here.
        AggiornaU_cmbPavimentoControterra()
    End Sub

    ''' <summary>
    ''' Unlike most handlers in this class there is no On Error Resume Next here, so an exception
    ''' from calcolaUb leaves the event handler; txtzh, txtn and cmbGw behave the same way.
    ''' </summary>
    Private Sub txth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txth.TextChanged

        If dataListener.IsSospeso = False Then
            If IsNumeric(txth.Text) Then pIstanzaStruVSTerr.Hpav = txth.Text
            ' Hpav, Epsilon, VelMediaVento, Ae, b, Ar, Zh, n, Volume and the Gw value all
            ' recompute through calcolaUb.
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If

    End Sub

    Private Sub txtEpsilon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEpsilon.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtEpsilon.Text) Then pIstanzaStruVSTerr.Epsilon = txtEpsilon.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If

    End Sub

    Private Sub chkTrasmittanza_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrasmittanza.CheckedChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            ' Only the model flag and the enabled state of the U' controls depend on IsSospeso;
            ' the verification panel is repainted in every case.
            pIstanzaStruVSTerr.siTrasm = chkTrasmittanza.Checked
            txtboxUprima.Enabled = chkTrasmittanza.Checked
            LabelUprima.Enabled = chkTrasmittanza.Checked
            LabelUprimaW.Enabled = chkTrasmittanza.Checked
        End If

        AggiornaVerifiche()
    End Sub

    Private Sub chkTrasmittanza_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrasmittanza.VisibleChanged
        ' Keeps the U' box, its two labels and tipVerificheAuto shown or hidden together with the
        ' check box.
        tipVerificheAuto.Visible = chkTrasmittanza.Visible
        txtboxUprima.Visible = chkTrasmittanza.Visible
        LabelUprima.Visible = chkTrasmittanza.Visible
        LabelUprimaW.Visible = chkTrasmittanza.Visible
    End Sub


    Private Sub txtboxUprima_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtboxUprima.KeyPress
        ' The key is discarded when the helper returns True. The program's decimal separator is
        ' trimmed and converted to a Char before being passed in.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, System.Windows.Forms.TextBox).Text, CType(Trim(Strumenti.Programma.Sep_Dec), Char))
    End Sub

    Private Sub chkTrasmittanza_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrasmittanza.EnabledChanged
        ' This follows the check box's Enabled state, not its Checked state, so enabling the box
        ' also enables txtboxUprima even while it is unchecked.
        txtboxUprima.Enabled = chkTrasmittanza.Enabled
        LabelUprima.Enabled = chkTrasmittanza.Enabled
        LabelUprimaW.Enabled = chkTrasmittanza.Enabled
    End Sub

    Private Sub butElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butElimina.Click
        ' Elimina is called with True; this handler takes no further action on its result.
        If Not Elimina(True) Then
        End If
    End Sub


    Private Sub cmdDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDuplica.Click
        On Error Resume Next
        Duplica()
    End Sub
    Private Sub cmdRegistra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistra.Click
        On Error Resume Next
        ' Validation runs before the demo check, and in the demo build the handler exits before
        ' any save.
        If controlliCampi() = False Then Exit Sub

        If Strumenti.Programma.VersioneDEMO Then
            Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Struttura_Registra() = False Then Exit Sub
        ' The form closes only after a successful save; a False from Struttura_Registra keeps it
        ' open with the current values.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Inserts through NuovoPavimento when IDPavimento is 0 or negative, otherwise updates through
    ''' ModificaPavimento. After an update of a structure flagged by
    ''' pStrutturaUtilizzataNelleDispersioni, frmTermolog refreshes the DISPERSIONI rows that
    ''' reference this IDPavimento. A failure returns False early, leaving
    ''' HoRegistrato_Cancellato_Qualcosa and dataListener untouched.
    ''' </summary>
    Private Function Struttura_Registra() As Boolean

        If IDPavimento <= 0 Then
            If NuovoPavimento() = False Then Return False
        Else
            If ModificaPavimento() = False Then Return False
            If pStrutturaUtilizzataNelleDispersioni Then frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(pOggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, IDPavimento, False)
        End If
        HoRegistrato_Cancellato_Qualcosa = True
        dataListener.ResetListener()
        Return True

    End Function

    Private Sub butStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butStampa.Click
        On Error Resume Next

        ' The demo build cannot print at all and shows an information box instead.
        If Strumenti.Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If


        ' A structure never saved (IDPavimento = 0) must be saved before printing, so the user is
        ' asked; answering No cancels the print.
        If IDPavimento = 0 Then
            If MsgBox(My.Resources.Prima_di_stampare_è_necessario0 + vbNewLine + My.Resources.Vuoi_salvare_adesso, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                If Struttura_Registra() = False Then Exit Sub
            Else
                Exit Sub
            End If
        End If


        ' Pending edits to an already saved structure are saved without asking before the report
        ' is built.
        If dataListener.IsDataChanged Then
            If Struttura_Registra() = False Then
                Exit Sub
            End If
        End If


        ' The wait cursor is reset after file processing. With On Error Resume Next, a failing
        ' step is skipped and the reset is still reached.
        Me.Cursor = Cursors.WaitCursor

        ' PavimentoPerStampa receives the project, IDPavimento and the temp folder, not
        ' pIstanzaStruVSTerr, which is why the save steps above come first.
        Dim tmp As New Termolog.Archivi.Elementi.PavimentoPerStampa(pProgettoCorrente.SoloCERTIFICAZIONE, pProgettoCorrente, IDPavimento, pFolderTemp)

        tmp.Stampa()

        Dim nomeFile As String = tmp.NomeFileFinale

        tmp = Nothing

        ' CreateControl creates the TX Text Control's handle without placing it on a form. The
        ' report is then loaded, given page numbers and saved back to the same path.
        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()
        Strumenti.GestoreTxtControl.CaricaFile(txt, nomeFile, True)
        Strumenti.GestoreTxtControl.aggiungiNumeroDiPagina(txt)
        Strumenti.GestoreTxtControl.SalvaFile(txt, nomeFile)

        txt.Dispose()

        ' Styling is applied to the file after the page-numbering pass, and the file is opened
        ' only once both passes are done.
        Strumenti.GestoreSyncfusion.ApplicaStile(nomeFile)

        Me.Cursor = Cursors.Default

        Termolog.StampaGenerica.ApriFile(nomeFile, False, False)


    End Sub

    Private Sub txtVelMediaVento_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVelMediaVento.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtVelMediaVento.Text) Then pIstanzaStruVSTerr.VelMediaVento = txtVelMediaVento.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtP.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtP.Text) Then pIstanzaStruVSTerr.P = txtP.Text
            pIstanzaStruVSTerr.calcolaBPrimo(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub cmbParetePerimetraleControterra_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParetePerimetraleControterra.SelectedIndexChanged
        On Error Resume Next
        AggiornaU_cmbParetePerimetraleControterra()
    End Sub


    Private Sub cmdNuovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        ' Confirmation is requested only when txtNome has text; an unnamed structure is abandoned
        ' without a prompt.
        If txtNome.Text <> "" Then

            If MsgBox(My.Resources.Vuoi_abbandonare_la_struttura_, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "TERMOLOG") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        ' Zeroing IDPavimento makes the next Struttura_Registra call insert a new record instead
        ' of updating.
        IDPavimento = 0


        ''PULISCO
        dataListener.ResetListener()
        ' The listener is reset before MostraPavimento fills the controls again.
        MostraPavimento()

    End Sub

    Private Sub txtz_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtz.TextChanged
        On Error Resume Next

        If dataListener.IsSospeso = False Then
            ' z is the only field recomputed through calcolaUbw.
            If IsNumeric(txtz.Text) Then pIstanzaStruVSTerr.z = txtz.Text
            pIstanzaStruVSTerr.calcolaUbw()
            AggiornaVerifiche_txtU()
        End If

    End Sub

    Private Sub chkPorzioneInterrataAssente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPorzioneInterrataAssente.CheckedChanged
        On Error Resume Next
        ' Checking the box hides PanelPorzioneInterrata and sets z to 0 on the model even while
        ' IsSospeso is True; unchecking shows the panel again but does not restore the earlier z.
        If dataListener.IsSospeso = False Then pIstanzaStruVSTerr.boolPorzioneInterrataAssente = chkPorzioneInterrataAssente.Checked
        If chkPorzioneInterrataAssente.Checked = False Then
            PanelPorzioneInterrata.Visible = True
        Else
            PanelPorzioneInterrata.Visible = False
            pIstanzaStruVSTerr.z = 0
        End If
        AggionaImmaginePavimento()
        ' The perimeter wall update depends on IsSospeso, while the image and the panel layout are
        ' refreshed in every case.
        If dataListener.IsSospeso = False Then AggiornaU_cmbParetePerimetraleControterra()
        SistemaPanelDatiGenerali()
    End Sub


    Private Sub chkRipartizioneUperAmbientiSingoli_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRipartizioneUperAmbientiSingoli.CheckedChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            pIstanzaStruVSTerr.boolRipartizioneUperAmbientiSingoli = chkRipartizioneUperAmbientiSingoli.Checked
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If

        ' PanelAe and Panel_Ube_Ubi are shown when the box is checked and Panel_Ub when it is not.
        ' This runs whatever IsSospeso is, and SistemaPanelDatiGenerali then redoes the layout.
        PanelAe.Visible = chkRipartizioneUperAmbientiSingoli.Checked
        Panel_Ub.Visible = Not chkRipartizioneUperAmbientiSingoli.Checked
        Panel_Ube_Ubi.Visible = chkRipartizioneUperAmbientiSingoli.Checked
        SistemaPanelDatiGenerali()
    End Sub


    Private Sub txtAe_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAe.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtAe.Text) Then pIstanzaStruVSTerr.Ae = txtAe.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtb.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtb.Text) Then pIstanzaStruVSTerr.b = txtb.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtAr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAr.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtAr.Text) Then pIstanzaStruVSTerr.Ar = txtAr.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtzh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtzh.TextChanged

        If dataListener.IsSospeso = False Then
            If IsNumeric(txtzh.Text) Then pIstanzaStruVSTerr.Zh = txtzh.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If

    End Sub


    Private Sub txtn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtn.TextChanged

        If dataListener.IsSospeso = False Then
            If IsNumeric(txtn.Text) Then pIstanzaStruVSTerr.n = txtn.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If

    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            If IsNumeric(txtVolume.Text) Then pIstanzaStruVSTerr.Volume = txtVolume.Text
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    Private Sub txtNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNote.TextChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then

            ' The note passes through controlloStringaDaRegistrare with False before storage, the
            ' same treatment the name receives.
            pIstanzaStruVSTerr.Note = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNote.Text, False)
        End If
    End Sub


    Private Sub Checkprf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPreferito.CheckedChanged
        On Error Resume Next
        ' IIf evaluates both colours and returns Object, which is converted implicitly to Color.
        ' The highlight changes even when the model flag is not written.
        ChkPreferito.BackColor = IIf(ChkPreferito.Checked, Strumenti.CostantiColori.VERDE_CHIARO, Color.Transparent)
        If dataListener.IsSospeso = False Then pIstanzaStruVSTerr.Preferito = ChkPreferito.Checked
    End Sub


    Private Sub butRisultati_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRisultati.Click
        On Error Resume Next
        Dim frm As New frm_Risultati
        ' The results dialog gets the in-memory pIstanzaStruVSTerr, so unsaved edits are included.
        ' ShowDialog blocks until it closes.
        frm.MostraRisultati_StrutturaVersoTerreno(pIstanzaStruVSTerr)
        frm.ShowDialog()
        frm = Nothing
    End Sub

    Private Sub btnColore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColore.Click
        On Error Resume Next
        Dim col As New System.Windows.Forms.ColorDialog
        col.Color = btnColore.BackColor
        ' Cancelling leaves both the button colour and ColoreFill unchanged. The colour is stored
        ' as the integer from ToArgb.
        If col.ShowDialog = Windows.Forms.DialogResult.OK Then
            btnColore.BackColor = col.Color
            pIstanzaStruVSTerr.ColoreFill = col.Color.ToArgb
        End If

    End Sub

    Private Sub cmbGw_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGw.SelectedIndexChanged
        If dataListener.IsSospeso = False Then
            ' valoreGw() converts the combo selection into the model value before calcolaUb runs.
            pIstanzaStruVSTerr.valoreGw = valoreGw()
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub


    Private Sub chkEscludiLambda_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEscludiLambda.CheckedChanged
        On Error Resume Next
        If dataListener.IsSospeso = False Then
            pIstanzaStruVSTerr.EscludiLambda = chkEscludiLambda.Checked
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If
    End Sub


    ''' <summary>
    ''' Handles both txtNome and txtCodice, but only txtNome reaches the caption and the model, so
    ''' editing the code only rebuilds the same title. When the structure is Automatico the caption
    ''' gets the graphic-input suffix.
    ''' </summary>
    Private Sub txtDescrizione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNome.TextChanged, txtCodice.TextChanged
        On Error Resume Next
        Me.Text = My.Resources.Struttura_verso_terreno + ": " + TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
        If pIstanzaStruVSTerr.Automatico Then
            Me.Text += " [calcolato da input grafico]"
        End If

        If dataListener.IsSospeso = False Then pIstanzaStruVSTerr.Nome = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)

    End Sub

    Private Sub btnCENED2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCENED2.Click
        CENED_2_0_Calcola()
    End Sub


    Private Sub ExpandablePanelDatiGenerali_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelDatiGenerali.ExpandedChanged
        ' Expanding or collapsing the general data panel triggers the same layout pass used after
        ' the check box changes.
        SistemaPanelDatiGenerali()
    End Sub

    Private Sub Documenti_Mostra()
        ' Documents are looked up by IDPavimento in the database whose path
        ' Nome_dbRelazioneCorrente builds from pFolderTemp.
        CtrDocs1.Mostra(IDPavimento, Strumenti.Programma.Nome_dbRelazioneCorrente(pFolderTemp), TERMOLOG.Archivi.Elementi.Documenti.E_ELEMENTO.E_PAVIMENTOSUTERRENO)
    End Sub

    Private Sub AggiornaVerifiche()
        ' Refresh invalidates and repaints at once, so PanelVerifiche_Paint runs Disegna before
        ' this call returns.
        PanelVerifiche.Refresh()
    End Sub


    Private Sub PanelVerifiche_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelVerifiche.Paint
        Disegna(e.Graphics)
    End Sub

    ''' <summary>
    ''' Builds a ULimiteStruttura for the floor category with Verso 1 and loads the project context
    ''' with its DataDIA. It then returns CalcolaULimite_Struttura. Because of On Error Resume Next,
    ''' any failure leaves the Double result at its default of 0.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm() As Double
        On Error Resume Next
        Dim ULimit As ULimiteStruttura
        ULimit = New ULimiteStruttura(pFolderTemp)
        ULimit.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
        ULimit.Verso = 1
        ULimit.E_UnaStruttura_Relazione(pProgettoCorrente, pProgettoCorrente.DataDIA, "")
        CalcolaULimiteRispettoAllaForm = ULimit.CalcolaULimite_Struttura(Nothing)
        ULimit = Nothing
    End Function

End Class
