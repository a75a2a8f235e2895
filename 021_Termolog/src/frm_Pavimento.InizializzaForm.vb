' Sets up and drives the form for a floor against the ground. It prepares the ribbon buttons, a
' reference list of soil values, the structure combo boxes and the MiTE category combo. It also
' copies values between the text boxes and MotoreOrario, and between the form and
' pIstanzaStruVSTerr. The combo handlers store the selected structure's Trasmittanza and recompute
' Ub only while dataListener is not suspended. NuovoPavimento and ModificaPavimento validate
' through controlliCampi, reject duplicate names, write to the current relation database and keep
' the resulting id in IDPavimento.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Friend Class frm_Pavimento
    Inherits LogicalForm

    Sub Orario_Mostra()
        On Error Resume Next

        ' The listener is suspended while the text boxes are filled, so these programmatic
        ' assignments are not handled as user edits. Because errors are resumed, AttivaListener at
        ' the end runs even when a step fails.
        dataListener.ResetListener()
        dataListener.SospendiListener()

        If Not MotoreOrario Is Nothing Then

            ' Both lambda_g and Rhoc being zero marks a MotoreOrario with no stored parameters, so
            ' the whole default set is loaded. If only one of the two is zero, the stored values
            ' are shown as they are. R_f gets no default here because Orario_Registra derives it
            ' from Ub.
            If MotoreOrario.general.lambda_g = 0 AndAlso MotoreOrario.general.Rhoc = 0 Then
                MotoreOrario.general.lambda_g = 2
                MotoreOrario.general.Rhoc = 2000000
                MotoreOrario.general.psi_wf = 0.05
                MotoreOrario.general.delta = 3.2
                MotoreOrario.general.R_s_e = 0.04
                MotoreOrario.general.R_s_i = 0.17
                MotoreOrario.general.alpha = 0
                MotoreOrario.general.beta = 1
                MotoreOrario.general.tau = 1
                MotoreOrario.general.theta_int_an = 23
                MotoreOrario.general.theta_int_amp = 3
                MotoreOrario.general.theta_e_an = 10
                MotoreOrario.general.theta_e_amp = 7
                MotoreOrario.general.f_f = 1
            End If

            ' The numeric properties are converted to text implicitly, so the format follows the
            ' current culture's number settings.
            With MotoreOrario
                txtlambdag.Text = .general.lambda_g
                txtrhoc.Text = .general.Rhoc
                txtpsi_wf.Text = .general.psi_wf
                txtR_f.Text = .general.R_f
                txtdelta.Text = .general.delta
                txtR_s_e.Text = .general.R_s_e
                txtR_s_i.Text = .general.R_s_i
                txtalpha.Text = .general.alpha
                txtbeta.Text = .general.beta
                txttau.Text = .general.tau
                txttheta_int_an.Text = .general.theta_int_an
                txttheta_int_amp.Text = .general.theta_int_amp
                txttheta_e_an.Text = .general.theta_e_an
                txttheta_e_amp.Text = .general.theta_e_amp
                ' The box always shows 1, matching Orario_Registra, which also forces f_f to 1
                ' whatever the user types.
                txtf_f.Text = 1
            End With
        End If

        dataListener.AttivaListener()

    End Sub


    ''' <summary>
    ''' Copies the text boxes back into MotoreOrario.general using implicit string-to-number
    ''' conversion. A non-numeric box raises a conversion error that is resumed: that field keeps
    ''' its old value and Err.Number is left set.
    ''' </summary>
    Public Function Orario_Registra() As Boolean
        On Error Resume Next

        If Not MotoreOrario Is Nothing Then

            With MotoreOrario
                .general.lambda_g = txtlambdag.Text
                .general.Rhoc = txtrhoc.Text
                .general.psi_wf = txtpsi_wf.Text
                ' R_f is not read from txtR_f but taken as the reciprocal of the structure's Ub;
                ' for example, Ub = 0.5 gives R_f = 2.
                .general.R_f = 1 / pIstanzaStruVSTerr.Ub
                .general.delta = txtdelta.Text
                .general.R_s_e = txtR_s_e.Text
                .general.R_s_i = txtR_s_i.Text
                .general.alpha = txtalpha.Text
                .general.beta = txtbeta.Text
                .general.tau = txttau.Text
                .general.theta_int_an = txttheta_int_an.Text
                .general.theta_int_amp = txttheta_int_amp.Text
                .general.theta_e_an = txttheta_e_an.Text
                .general.theta_e_amp = txttheta_e_amp.Text
                .general.A_f_tot = txtA.Text
                .general.P = txtP.Text
                .general.f_f = 1
                ' The box value is divided by 1000 before storing, so "300" becomes 0.3.
                .general.D_w_e = txtw.Text / 1000
            End With
        End If

        ' On Error Resume Next does not clear Err, so Err.Number still holds the last error raised
        ' by any assignment above. Any failed conversion therefore makes esito False.
        Dim esito As Boolean = (Err.Number = 0)

        ' The file name is fixed inside ClGlobal.folderTemp, so each save overwrites the previous
        ' motoreorario.xml.
        Dim fname = System.IO.Path.Combine(ClGlobal.folderTemp, "motoreorario.xml")
        MotoreOrario.Salva(fname)
        ' Checked again after Salva, so an error raised by the save also turns the result False.
        If Not MotoreOrario Is Nothing AndAlso Err.Number <> 0 Then esito = False
        dataListener.ResetListener()

        ' Returns False when a conversion or the save failed, even though every error is resumed.
        Return esito

    End Function


    ''' <summary>
    ''' Stores the selected wall's Trasmittanza and its name, converted by
    ''' controlloStringaDaRegistrare, in pIstanzaStruVSTerr. With no selection the method exits
    ''' without changing anything.
    ''' </summary>
    Private Sub AggiornaU_cmbPareteVsEsternoSopraTerreno()
        On Error Resume Next
        If Not pIstanzaStruVSTerr Is Nothing Then
            If cmbPareteVsEsternoSopraTerreno.SelectedItem Is Nothing Then Exit Sub
            ' If the selected item is not a clElementoComboPavimento_U_ID, the cast error is
            ' resumed and the stored U keeps its previous value.
            pIstanzaStruVSTerr.U_PareteVsEsternoSopraTerreno = CType(cmbPareteVsEsternoSopraTerreno.SelectedItem, clElementoComboPavimento_U_ID).Trasmittanza
            pIstanzaStruVSTerr.PareteVsEsternoSopraTerreno = ControlliStringhe.controlloStringaDaRegistrare(cmbPareteVsEsternoSopraTerreno.Text, False)

            ' While the listener is suspended, the selection is stored but Ub is neither
            ' recomputed nor shown; the next unsuspended change brings it up to date.
            If Not dataListener.IsSospeso Then
                pIstanzaStruVSTerr.calcolaUb()
                AggiornaVerifiche_txtU()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as the wall handler, applied to the suspended slab combo and its
    ''' U_SolettaSospesa value.
    ''' </summary>
    Private Sub AggiornaU_cmbSolettaSospesa()
        On Error Resume Next
        If Not pIstanzaStruVSTerr Is Nothing Then
            If cmbSolettaSospesa.SelectedItem Is Nothing Then Exit Sub
            pIstanzaStruVSTerr.U_SolettaSospesa = CType(cmbSolettaSospesa.SelectedItem, clElementoComboPavimento_U_ID).Trasmittanza
            pIstanzaStruVSTerr.SolettaSospesa = ControlliStringhe.controlloStringaDaRegistrare(cmbSolettaSospesa.Text, False)

            If Not dataListener.IsSospeso Then
                pIstanzaStruVSTerr.calcolaUb()
                AggiornaVerifiche_txtU()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs after each recalculation. It re-enables the results button, refreshes the checks and
    ''' shows Ub, Ube and Ubi with three decimals, so 0.31249 is shown as "0.312".
    ''' </summary>
    Private Sub AggiornaVerifiche_txtU()
        On Error Resume Next

        butRisultati.Enabled = True
        AggiornaVerifiche()
        If Not pIstanzaStruVSTerr Is Nothing Then
            lblUb.Text = Format(pIstanzaStruVSTerr.Ub, "0.000")
            lblUbe.Text = Format(pIstanzaStruVSTerr.Ube, "0.000")
            lblUbi.Text = Format(pIstanzaStruVSTerr.Ubi, "0.000")
        End If
    End Sub

    ''' <summary>
    ''' Compares tab pages by reference, so it returns False when TabElementiVersoEsterno has been
    ''' removed from TabControl1 even though the page object still exists.
    ''' </summary>
    Private Function Ce_TabElementiVersoEsterno() As Boolean
        Dim ris As Boolean = False
        For Each tp As TabPage In TabControl1.TabPages
            If tp Is TabElementiVersoEsterno Then
                ris = True
                Exit For
            End If
        Next
        Return ris
    End Function

    ''' <summary>
    ''' The picture is cleared first, so any index without a case, including -1 when nothing is
    ''' selected, leaves the box empty. For index 1 the image also depends on
    ''' chkPorzioneInterrataAssente.
    ''' </summary>
    Private Sub AggionaImmaginePavimento()
        On Error Resume Next
        PictureBoxTipo.Image = Nothing
        Select Case cmbTipo.SelectedIndex
            Case 0 : PictureBoxTipo.Image = My.Resources.Pavimento_0
            Case 1
                If chkPorzioneInterrataAssente.Checked Then
                    PictureBoxTipo.Image = My.Resources.Pavimento_1B
                Else
                    PictureBoxTipo.Image = My.Resources.Pavimento_11
                End If
            Case 2 : PictureBoxTipo.Image = My.Resources.Pavimento_2
            Case 3 : PictureBoxTipo.Image = My.Resources.Pavimento_3
            Case 5 : PictureBoxTipo.Image = My.Resources.Pavimento_4
            Case 4 : PictureBoxTipo.Image = My.Resources.Pavimento_5
        End Select
    End Sub

    ''' <summary>
    ''' Builds the buttons, the lambda list and the structure combos before MostraPavimento runs,
    ''' then adjusts the panels and loads the MiTE categories.
    ''' </summary>
    Private Sub InizializzaForm()
        On Error Resume Next

        InitButton(btnNuovo, My.Resources.Nuova_struttura, Archivi.My.Resources.nuovo_24, My.Resources.Inserisci_struttura_vs_terreno)
        InitButton(cmdRegistra, My.Resources.Salva, Archivi.My.Resources.salva, My.Resources.Salva_la_struttura)
        InitButton(butElimina, My.Resources.Elimina0, Archivi.My.Resources.elimina_24, My.Resources.Elimina_la_struttura_seleziona)
        InitButton(butDuplica, My.Resources.Duplica, Archivi.My.Resources.duplica_24, My.Resources.Duplica_la_struttura)
        InitButton(butRisultati, My.Resources.Risultati_di_calcolo, Archivi.My.Resources.calcola_24, My.Resources.Risultati_intermedi_struttura_)
        InitButton(btnCENED2, My.Resources.Calcola_CENED_2_0, Archivi.My.Resources.cened_24, My.Resources.Calcola_la_struttura_con_la_pr)
        InitButton(butStampa, My.Resources.Relazione_di_calcolo, Archivi.My.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)

        ' The CENED calculation button is shown only when Programma.isLogical is set.
        btnCENED2.Visible = Programma.isLogical

        InitListLambda()

        RiempiComboStrutture()

        MostraPavimento()
        PanelSpessoreParetiPerimetrali.Visible = False

        ' Certification-only projects hide the intervention check box, its tip and the
        ' transmittance panel.
        If Not prog Is Nothing AndAlso prog.SoloCERTIFICAZIONE Then
            chkIntervento.Visible = False
            tipIntervento.Visible = False
            ExpandablePanelTrasmittanza.Visible = False
        End If

        SistemaPanelDatiGenerali()


        ' Filled only when a project is loaded. BeginUpdate and EndUpdate stop the combo from
        ' repainting while items are added.
        If Not prog Is Nothing Then
            cmbMite.DisplayMember = "Text"
            cmbMite.ValueMember = "Id"

            cmbMite.MaxDropDownItems = 10
            cmbMite.DropDownWidth = 450
            cmbMite.BeginUpdate()
            cmbMite.Items.Clear()
            ' Only categories for replacing a structure toward the ground, with no subtype and
            ' service H, are offered; each item shows cat.Nome and carries cat.Categoria as its
            ' value.
            For Each cat As clCategoriaMiTE In prog.CategorieDecretoMiTE.CategoriePerIntervento(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA,
                                                                                                Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO,
                                                                                                Archivi.Certificazione.Sostituzione.E_SOTTOTIPO.NonAssegnato,
                                                                                                Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, False)
                cmbMite.Items.Add(New clElementoCombo(cat.Nome, cat.Categoria, String.Empty))
            Next
            cmbMite.EndUpdate()
        End If
    End Sub
    ''' <summary>
    ''' The button's own caption is cleared, so the text argument appears only as the super tooltip
    ''' title, with the tooltip argument as its body.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, text As String, icona As Image, tooltip As String)
        On Error Resume Next

        bottone.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        bottone.Text = String.Empty
        bottone.RibbonWordWrap = False

        bottone.Image = icona
        bottone.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText

        Tooltip_CreaSuper(SuperTooltip, bottone, text, tooltip, Nothing)
    End Sub
    ''' <summary>
    ''' Builds a hidden three-column reference table of soil categories and their lambda values,
    ''' with headers that cannot be clicked.
    ''' </summary>
    Private Sub InitListLambda()
        On Error Resume Next

        With ListViewLambda
            .Columns.Add("", "Categoria", 70)
            .Columns.Add("", "Terreno", 100)
            .Columns.Add("", "Lambda", 60)
            .Width = 230
            .GridLines = True
            .View = View.Details
            .FullRowSelect = True
            .BorderStyle = BorderStyle.FixedSingle
            .GridLines = True
            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With

        ' Items.Add creates an item with only its first column. Each check overwrites column 1 or
        ' 2 if it already exists and inserts it otherwise.
        Dim lviO As ListViewItem = ListViewLambda.Items.Add("1")
        If lviO.SubItems.Count > 1 Then
            lviO.SubItems(1).Text = "Argilla o limo"
        Else
            lviO.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Argilla o limo"))
        End If
        If lviO.SubItems.Count > 2 Then
            lviO.SubItems(2).Text = "1,5"
        Else
            lviO.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "1,5"))
        End If

        lviO = ListViewLambda.Items.Add("2")
        If lviO.SubItems.Count > 1 Then
            lviO.SubItems(1).Text = "Sabbia o ghiaia"
        Else
            lviO.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Sabbia o ghiaia"))
        End If
        If lviO.SubItems.Count > 2 Then
            lviO.SubItems(2).Text = "2,0"
        Else
            lviO.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "2,0"))
        End If

        lviO = ListViewLambda.Items.Add("3")
        If lviO.SubItems.Count > 1 Then
            lviO.SubItems(1).Text = "Roccia omogenea"
        Else
            lviO.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Roccia omogenea"))
        End If
        If lviO.SubItems.Count > 2 Then
            lviO.SubItems(2).Text = "3,5"
        Else
            lviO.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "3,5"))
        End If

        ' One 20-pixel row per item plus one for the header: with the three rows above, (3 + 1) *
        ' 20 = 80.
        ListViewLambda.Height = (ListViewLambda.Items.Count + 1) * 20
    End Sub
    ''' <summary>
    ''' Changes the height only while the panel is expanded. The panel ends 10 pixels below PanelAe
    ''' when per-room allocation is checked, otherwise 10 pixels below the check box itself.
    ''' </summary>
    Private Sub SistemaPanelDatiGenerali()
        On Error Resume Next
        If ExpandablePanelDatiGenerali.Expanded Then
            If chkRipartizioneUperAmbientiSingoli.Checked Then
                ExpandablePanelDatiGenerali.Height = ExpandablePanelDatiGenerali.TitleHeight + PanelAe.Bottom + 10
            Else
                ExpandablePanelDatiGenerali.Height = ExpandablePanelDatiGenerali.TitleHeight + chkRipartizioneUperAmbientiSingoli.Bottom + 10
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds four combos from the project's opaque structures. Floors fill both the ground floor
    ''' and suspended slab combos; walls fill both wall combos after a leading "Valore utente"
    ''' entry. The same item instance is added to both combos of each pair.
    ''' </summary>
    Public Sub RiempiComboStrutture()
        On Error Resume Next

        cmbPavimentoControterra.Items.Clear()
        cmbSolettaSospesa.Items.Clear()

        cmbPareteVsEsternoSopraTerreno.Items.Clear()
        cmbParetePerimetraleControterra.Items.Clear()

        cmbPareteVsEsternoSopraTerreno.Items.Add(New clElementoComboPavimento_U_ID("Valore utente", 0, 0))
        cmbParetePerimetraleControterra.Items.Add(New clElementoComboPavimento_U_ID("Valore utente", 0, 0))

        Dim numStr As Integer = pProgettoCorrente.IstanzaProprieta.gb_numStrutture
        ' gb_Strutture is read from index 1 through gb_numStrutture, so it is treated as 1-based.
        For i As Integer = 1 To numStr
            With pProgettoCorrente.IstanzaProprieta.gb_Strutture(i)
                If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO Then
                    Dim co As New clElementoComboPavimento_U_ID()
                    co.Text = ControlliStringhe.controlloStringaDaVisualizzare(.Nome)
                    co.Trasmittanza = .U
                    co.ID = .id
                    cmbPavimentoControterra.Items.Add(co)
                    cmbSolettaSospesa.Items.Add(co)
                End If
                If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE Then
                    Dim co As New clElementoComboPavimento_U_ID()
                    co.Text = ControlliStringhe.controlloStringaDaVisualizzare(.Nome)
                    co.Trasmittanza = .U
                    co.ID = .id
                    cmbPareteVsEsternoSopraTerreno.Items.Add(co)
                    cmbParetePerimetraleControterra.Items.Add(co)

                End If
            End With
        Next

        cmbPavimentoControterra.DisplayMember = "Text"
        ' On a floor combo, index 0 is the first floor. With no floors in the project, setting it
        ' raises an error that is resumed and nothing is selected.
        cmbPavimentoControterra.SelectedIndex = 0

        cmbSolettaSospesa.DisplayMember = "Text"
        cmbSolettaSospesa.SelectedIndex = 0

        cmbPareteVsEsternoSopraTerreno.DisplayMember = "Text"
        ' Index 1 skips "Valore utente" and picks the first real wall. If the project has no
        ' walls, the assignment fails silently and nothing is selected.
        cmbPareteVsEsternoSopraTerreno.SelectedIndex = 1

        cmbParetePerimetraleControterra.DisplayMember = "Text"
        cmbParetePerimetraleControterra.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Clears the previous-U field and the intervention flag before validating. It then writes the
    ''' structure as a new record and stores its id in IDPavimento.
    ''' </summary>
    Private Function NuovoPavimento() As Boolean
        On Error Resume Next
        'registra struttura
        Cursor.Current = Cursors.WaitCursor

        txtboxUprima.Text = 0.0
        chkIntervento.Checked = False
        txtboxUprima.Enabled = False
        LabelUprima.Enabled = False

        If controlliCampi() Then
            Dim nometabella As String = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
            Dim newId = clCollezionePavimenti.GetNextOrLastID(nometabella, False)
            Dim nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)

            ' A new structure has no id yet, so 0 is passed and any existing record with the same
            ' name counts as a duplicate.
            If clCollezionePavimenti.EsisteElemento(Programma.Nome_dbRelazioneCorrente(pFolderTemp), nome, 0) Then
                MsgBox(String.Format(My.Resources.Esiste_già_un_pavimento_con_il, nome), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                txtNome.Focus()
                Cursor.Current = Cursors.Default
                Return False
            End If

            ' Id is set to 0 before WriteOnDB, and pIstanzaStruVSTerr.Id is read back afterwards
            ' as IDPavimento. CtrDocs1.Registra runs only after that id is known.
            pIstanzaStruVSTerr.Id = 0
            pIstanzaStruVSTerr.Note = txtNote.Text
            pIstanzaStruVSTerr.Immagine = CtrImage1.NomeImmagine
            pIstanzaStruVSTerr.StrutturaOggettoIntervento = chkIntervento.Checked
            pIstanzaStruVSTerr.WriteOnDB(nometabella, False)


            IDPavimento = pIstanzaStruVSTerr.Id
            CtrDocs1.Registra()

            Cursor.Current = Cursors.Default
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Updates the existing record with IDPavimento, copying the code, notes, image, intervention
    ''' data, MiTE category and costs from the form, and then saves MotoreOrario.
    ''' </summary>
    Private Function ModificaPavimento() As Boolean
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        Dim nometabella As String
        Dim nome As String
        Dim id As Integer

        If controlliCampi() Then
            nometabella = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
            nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
            ' id receives the matching record's id. A match whose id equals IDPavimento is the
            ' structure itself, so keeping the same name passes the check.
            If clCollezionePavimenti.EsisteElemento(Programma.Nome_dbRelazioneCorrente(pFolderTemp), nome, id) Then
                If id <> IDPavimento Then
                    MsgBox(String.Format(My.Resources.Esiste_già_un_pavimento_con_il, nome), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                    TabControl1.SelectedIndex = 0
                    txtNome.Focus()
                    Return False
                End If
            End If

            pIstanzaStruVSTerr.Codice = txtCodice.Text
            pIstanzaStruVSTerr.Id = IDPavimento
            pIstanzaStruVSTerr.Note = txtNote.Text
            pIstanzaStruVSTerr.Immagine = CtrImage1.NomeImmagine
            pIstanzaStruVSTerr.StrutturaOggettoIntervento = chkIntervento.Checked
            ' txtboxUprima.Text is converted implicitly; a non-numeric value raises an error that
            ' is resumed, leaving the old Uprima in place.
            pIstanzaStruVSTerr.Uprima = txtboxUprima.Text
            pIstanzaStruVSTerr.CategoriaMiTE = CategoriaMiTESelezionata

            ' The numeric controls' values are converted to Single to match the structure's cost
            ' and VAT fields.
            pIstanzaStruVSTerr.CostoMiTE = CType(Me.txtCostoMite.Value, Single)
            pIstanzaStruVSTerr.CostoNonMiTE = CType(Me.txtCostoNonMite.Value, Single)
            pIstanzaStruVSTerr.IVA = CType(Me.txtCostoIVA.Value, Single)

            ' The structure is written before Orario_Registra runs. If Orario_Registra fails, the
            ' user sees a warning and the method returns False, but the structure record has
            ' already been saved.
            pIstanzaStruVSTerr.WriteOnDB(nometabella, False)
            IDPavimento = pIstanzaStruVSTerr.Id
            If Not Orario_Registra() Then
                MsgBox(My.Resources.E_necessario_controllare_il_va, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Cursor.Current = Cursors.Default
                Return False
            End If

        Else
            Cursor.Current = Cursors.Default
            Return False
        End If

        Cursor.Current = Cursors.Default
        Return True
    End Function

End Class
