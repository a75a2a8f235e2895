' Drives a form that shows, edits, checks, copies, deletes and calculates one ground-contact floor
' record, held in pIstanzaStruVSTerr. MostraPavimento loads the record, or builds a new one with a
' fresh code, and copies its fields into the controls while dataListener is suspended. The
' AggiornaU_ and SelectedIndexChanged handlers write combo choices back into the object, but
' recalculate and refresh through AggiornaVerifiche_txtU only when the listener is active.
' controlliCampi checks the input fields, Duplica saves a renamed copy through NuovoPavimento,
' Elimina removes the saved record, and CENED_2_0_Calcola saves, exports and shows results. Option
' Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Archivi.BonusFiscali
Partial Class frm_Pavimento
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' On Error Resume Next skips any assignment that fails, such as an out-of-range SelectedIndex,
    ''' and the load goes on with the next control.
    ''' </summary>
    Public Sub MostraPavimento()
        On Error Resume Next
        ' Suspending first means handlers fired by filling the controls only copy values into the
        ' object and do not recalculate a half-loaded record.
        dataListener.SospendiListener()
        pIstanzaStruVSTerr = New Pavimento(pProgettoCorrente, pFolderTemp)
        ' A positive ID loads the stored record. Otherwise the new code is the last ID plus one,
        ' padded to at least three digits: LastID 7 gives "TER008", and 1234 gives "TER1235".
        If IDPavimento > 0 Then
            pIstanzaStruVSTerr.RetrieveFromId(IDPavimento, Nothing)
        Else
            Dim i As Integer = clCollezionePavimenti.LastID(Programma.Nome_dbRelazioneCorrente(pFolderTemp)) + 1
            pIstanzaStruVSTerr.Codice = "TER" & i.ToString("000")
        End If

        ' This parses as (Nome = "") = False, so only a non-empty name is shown. An empty name
        ' leaves the text box as it was.
        If pIstanzaStruVSTerr.Nome = "" = False Then txtNome.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.Nome)
        cmbTipo.SelectedIndex = pIstanzaStruVSTerr.Tipo
        txtCodice.Text = pIstanzaStruVSTerr.Codice

        If pIstanzaStruVSTerr.PavimentoControterra = "" = False Then cmbPavimentoControterra.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.PavimentoControterra)
        ' Called directly because the listener is suspended: it stores the selected item's
        ' transmittance and name in the object but skips calcolaUbf.
        AggiornaU_cmbPavimentoControterra()

        ' Set before the perimeter-wall update below, which reads this checkbox to decide how w is
        ' derived.
        chkPorzioneInterrataAssente.Checked = pIstanzaStruVSTerr.boolPorzioneInterrataAssente


        If pIstanzaStruVSTerr.ParetePerimetraleControterra = "" = False Then
            ' A stored "-" selects the first combo item instead of matching by text.
            If pIstanzaStruVSTerr.ParetePerimetraleControterra = "-" Then
                cmbParetePerimetraleControterra.SelectedIndex = 0
            Else
                cmbParetePerimetraleControterra.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.ParetePerimetraleControterra)
            End If
        End If
        ' The listener is switched on only around this call, so its full branch runs: it derives w
        ' from the selected wall or sets it to 0, then runs calcolaUbw. It is then suspended again
        ' for the remaining fields.
        dataListener.AttivaListener()
        AggiornaU_cmbParetePerimetraleControterra()
        dataListener.SospendiListener()

        chkIntervento.Checked = pIstanzaStruVSTerr.StrutturaOggettoIntervento

        ' Numeric fields compared with Nothing are compared with zero, so a stored 0 leaves the
        ' text box unchanged. For example, z = 0 shows nothing.
        If pIstanzaStruVSTerr.z = Nothing = False Then txtz.Text = Format(pIstanzaStruVSTerr.z, "0.0")
        If pIstanzaStruVSTerr.w = Nothing = False Then txtw.Text = Format(pIstanzaStruVSTerr.w, "0")

        cmbTipoIsol.SelectedIndex = pIstanzaStruVSTerr.TipoIsol

        If pIstanzaStruVSTerr.dn = Nothing = False Then txtdn.Text = Format(pIstanzaStruVSTerr.dn, "0.00")
        If pIstanzaStruVSTerr.D = Nothing = False Then txtD.Text = Format(pIstanzaStruVSTerr.D, "0.0")
        If pIstanzaStruVSTerr.Lambda_Isol = Nothing = False Then txtLambda_Isol.Text = Format(pIstanzaStruVSTerr.Lambda_Isol, "0.000")
        If pIstanzaStruVSTerr.P = Nothing = False Then txtP.Text = Format(pIstanzaStruVSTerr.P, FormatL)
        If pIstanzaStruVSTerr.A = Nothing = False Then txtA.Text = Format(pIstanzaStruVSTerr.A, FormatArea)
        If pIstanzaStruVSTerr.Lambda_Terreno = Nothing = False Then txtLambda_Terreno.Text = Format(pIstanzaStruVSTerr.Lambda_Terreno, "0.000")
        ' Only the values 1 and 1.15 pick a row, the reverse of the valoreGw function below. Any
        ' other value leaves cmbGw as it was.
        Select Case pIstanzaStruVSTerr.valoreGw
            Case 1 : cmbGw.SelectedIndex = 0
            Case 1.15F : cmbGw.SelectedIndex = 1
        End Select
        chkRipartizioneUperAmbientiSingoli.Checked = pIstanzaStruVSTerr.boolRipartizioneUperAmbientiSingoli
        If pIstanzaStruVSTerr.Ae = Nothing = False Then txtAe.Text = Format(pIstanzaStruVSTerr.Ae, FormatArea)
        If pIstanzaStruVSTerr.b = Nothing = False Then txtb.Text = Format(pIstanzaStruVSTerr.b, "0.00")
        If pIstanzaStruVSTerr.Uprima = Nothing = False Then txtboxUprima.Text = Format(pIstanzaStruVSTerr.Uprima, "#,##0.000")
        If pIstanzaStruVSTerr.Note = "" = False Then txtNote.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.Note)

        ' CInt(True) is -1 in VB, so Math.Abs gives 1, which is CheckState.Checked.
        If pIstanzaStruVSTerr.Preferito = Nothing = False Then ChkPreferito.CheckState = Math.Abs(CInt(pIstanzaStruVSTerr.Preferito))

        If pIstanzaStruVSTerr.siTrasm = Nothing = False Then chkTrasmittanza.Checked = pIstanzaStruVSTerr.siTrasm
        If pIstanzaStruVSTerr.EscludiLambda = Nothing = False Then chkEscludiLambda.Checked = pIstanzaStruVSTerr.EscludiLambda

        If pIstanzaStruVSTerr.PareteVsEsternoSopraTerreno = "" = False Then cmbPareteVsEsternoSopraTerreno.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.PareteVsEsternoSopraTerreno)
        AggiornaU_cmbPareteVsEsternoSopraTerreno()

        If pIstanzaStruVSTerr.SolettaSospesa = "" = False Then cmbSolettaSospesa.Text = controlloStringaDaVisualizzare(pIstanzaStruVSTerr.SolettaSospesa)
        AggiornaU_cmbSolettaSospesa()

        ' NC clears the selection. Otherwise the item whose Id equals the category is selected,
        ' and if no item matches, the selection is left unchanged.
        If pIstanzaStruVSTerr.CategoriaMiTE = E_CATEGORIA_MITE.NC Then
            cmbMite.SelectedIndex = -1
        Else
            For i = 0 To cmbMite.Items.Count - 1
                If CType(cmbMite.Items(i), clElementoCombo).Id = pIstanzaStruVSTerr.CategoriaMiTE Then
                    cmbMite.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        txtCostoMite.Value = pIstanzaStruVSTerr.CostoMiTE
        txtCostoNonMite.Value = pIstanzaStruVSTerr.CostoNonMiTE
        txtCostoIVA.Value = pIstanzaStruVSTerr.IVA
        txtCostoTotale.Text = pIstanzaStruVSTerr.Costo.ToString("N2")
        If pIstanzaStruVSTerr.Hpav = Nothing = False Then txth.Text = Format(pIstanzaStruVSTerr.Hpav, "0.0")
        If pIstanzaStruVSTerr.n = Nothing = False Then txtn.Text = Format(pIstanzaStruVSTerr.n, "0.000")
        If pIstanzaStruVSTerr.Volume = Nothing = False Then txtVolume.Text = Format(pIstanzaStruVSTerr.Volume, "0.0")
        If pIstanzaStruVSTerr.Zh = Nothing = False Then txtzh.Text = Format(pIstanzaStruVSTerr.Zh, "0.00")
        If pIstanzaStruVSTerr.Ar = Nothing = False Then txtAr.Text = Format(pIstanzaStruVSTerr.Ar, FormatArea)
        If pIstanzaStruVSTerr.Epsilon = Nothing = False Then txtEpsilon.Text = Format(pIstanzaStruVSTerr.Epsilon, "0.000")
        cmbProtezioneVento.SelectedIndex = pIstanzaStruVSTerr.ProtVento
        btnColore.BackColor = Color.FromArgb(pIstanzaStruVSTerr.ColoreFill)

        ' A zero stored wind speed falls back to the project's Velvento_2013 value.
        If pIstanzaStruVSTerr.VelMediaVento <> Nothing Then
            txtVelMediaVento.Text = Format(pIstanzaStruVSTerr.VelMediaVento, "0.00")
        Else
            txtVelMediaVento.Text = pProgettoCorrente.istanzaComune.Velvento_2013
        End If

        If pIstanzaStruVSTerr.Immagine = "" = False Then CtrImage1.Mostra(pIstanzaStruVSTerr.Immagine, pFolderTemp)
        Documenti_Mostra()
        ' Recalculates the whole floor before AggiornaVerifiche_txtU, so the displayed checks come
        ' from the loaded data.
        pIstanzaStruVSTerr.RicalcolaPavimento(Nothing)
        AggiornaVerifiche_txtU()

        ' An unsaved record (ID 0) has nothing to delete or show results for.
        If IDPavimento = 0 Then
            butElimina.Enabled = False
            butRisultati.Enabled = False
        Else
            butElimina.Enabled = True
            butRisultati.Enabled = True
        End If

        MotoreOrario = ClGlobal.getMotoreH

        Orario_Mostra()
        ' For automatic records the depth, heights and linked-structure combos are locked. This
        ' method has no branch that unlocks them.
        If pIstanzaStruVSTerr.Automatico Then
            txtz.Enabled = False
            txtzh.Enabled = False
            txth.Enabled = False
            cmbParetePerimetraleControterra.Enabled = False
            cmbPareteVsEsternoSopraTerreno.Enabled = False
            cmbPavimentoControterra.Enabled = False
            cmbSolettaSospesa.Enabled = False
        End If
        ' Reactivated last, so only the user's later edits trigger recalculation.
        dataListener.AttivaListener()

    End Sub

    ''' <summary>
    ''' Runs the checks in order and returns False at the first failure, after showing a message
    ''' and, for most checks, moving to the right tab and field. Returns True only if every check
    ''' passes.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        If Trim(txtNome.Text) = "" Then
            MsgBox(My.Resources.E_necessario_inserire_il_nome_3, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            TabControl1.SelectedIndex = 0
            txtNome.Focus()
            Return False
        End If

        ' A positive n is used as a 1-based position of the invalid character. For example, n = 3
        ' selects the third character (SelectionStart 2, length 1).
        Dim n As Integer = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), False)
        If n > 0 Then
            MsgBox(My.Resources.Carattere_non_valido_alla_posi & n & My.Resources._della_descrizione, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNome.SelectionStart = n - 1
            txtNome.SelectionLength = 1
            TabControl1.SelectedIndex = 0
            txtNome.Focus()
            Return False
        End If
        ' The label text is converted to a number for the comparison, so a transmittance above 10
        ' blocks the save.
        If lblUb.Text > 10 Then
            MsgBox(My.Resources.La_trasmittanza_dell_elemento_ & vbCr & My.Resources._Verifica_la_correttezza_dei_v, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Return False
        End If

        If chkPorzioneInterrataAssente.Checked = False Then
            ' Depth is required only when a buried portion exists. OrElse stops non-numeric text
            ' from reaching the numeric comparison.
            If IsNumeric(txtz.Text) = False OrElse txtz.Text < 0 Then
                MsgBox("Profondità della porzione interrata" & vbCr & My.Resources.Resources.Il_valore_non_puo_essere_negat, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 0
                txtz.Focus()
                Return False
            End If
        End If
        ' Type indexes 1, 3, 4 and 5 require a non-negative height, and 3, 4 and 5 also require a
        ' positive volume (next check). Indexes 0 and 2 need neither.
        If {1, 3, 4, 5}.Contains(cmbTipo.SelectedIndex) Then
            If IsNumeric(txth.Text) = False OrElse txth.Text < 0 Then
                MsgBox("Quota del pavimento sopra al livello del terreno" & vbCr & My.Resources.Resources.Il_valore_non_puo_essere_negat, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 1
                txth.Focus()
                Return False
            End If
        End If
        If {3, 4, 5}.Contains(cmbTipo.SelectedIndex) Then
            If IsNumeric(txtVolume.Text) = False OrElse txtVolume.Text <= 0 Then
                MsgBox("Il volume d'aria del piano interrato" & My.Resources.Resources._non_può_essere_nullo_o_negati, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                TabControl1.SelectedIndex = 1
                txtVolume.Focus()
                Return False
            End If
        End If

        ' For Lombardy projects, the selected floor's ID is searched in gb_Strutture from index 1
        ' to gb_numStrutture. The first match must have verso "terreno", compared in lower case.
        ' If no structure matches, the check passes.
        If pProgettoCorrente.IsLombardia Then
            Dim cod As Integer = CType(cmbPavimentoControterra.SelectedItem, clElementoComboPavimento_U_ID).ID

            For i As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numStrutture
                With pProgettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If .id = cod Then
                        If pProgettoCorrente.IstanzaProprieta.gb_Strutture(i).verso.ToLower <> "terreno" Then
                            MsgBox("Il pavimento contro terra non disperde verso terreno.", MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                            Return False
                        End If
                        Exit For
                    End If
                End With
            Next

        End If


        Return True
    End Function

    ''' <summary>
    ''' Asks for a name, defaulting to "Copia di " plus the current name. An empty reply, which
    ''' includes Cancel, exits and returns Nothing.
    ''' </summary>
    Public Function Duplica() As String
        On Error Resume Next
        Dim Out_nomePrecedente As String
        Dim AppoName As String
        Dim s As String

        Out_nomePrecedente = txtNome.Text
        AppoName = InputBox(My.Resources.Digita_il_nome_della_struttura, "Duplica", "Copia di " & txtNome.Text)

        If AppoName = "" Then Exit Function
        txtNome.Text = AppoName

        ' The new name is written into txtNome before NuovoPavimento, which reads the form fields.
        ' If its result compares equal to False, the original name is put back. The function
        ' returns whatever name remains.
        s = NuovoPavimento()

        If s = False Then
            txtNome.Text = Out_nomePrecedente
        End If
        Return txtNome.Text
    End Function

    ''' <summary>
    ''' Stores the selected floor's transmittance and display name in the object. If the selected
    ''' item is Nothing, the cast fails and On Error Resume Next moves on.
    ''' </summary>
    Private Sub AggiornaU_cmbPavimentoControterra()
        On Error Resume Next
        If pIstanzaStruVSTerr Is Nothing = False Then
            pIstanzaStruVSTerr.U_PavimentoControterra = CType(cmbPavimentoControterra.SelectedItem, clElementoComboPavimento_U_ID).Trasmittanza
            pIstanzaStruVSTerr.PavimentoControterra = controlloStringaDaRegistrare(cmbPavimentoControterra.Text, False)
        End If

        ' Ubf is recomputed only when the listener is active. The same handler called while
        ' loading only stores values.
        If dataListener.IsSospeso = False Then
            pIstanzaStruVSTerr.calcolaUbf(Nothing)
            AggiornaVerifiche_txtU()
        End If

    End Sub

    ''' <summary>
    ''' Stores the selected perimeter wall's transmittance and name, then, when the listener is
    ''' active, sets the wall thickness w and recomputes Ubw.
    ''' </summary>
    Private Sub AggiornaU_cmbParetePerimetraleControterra()
        On Error Resume Next
        If pIstanzaStruVSTerr Is Nothing = False Then
            pIstanzaStruVSTerr.U_ParetePerimetraleControterra = CType(cmbParetePerimetraleControterra.SelectedItem, clElementoComboPavimento_U_ID).Trasmittanza
            pIstanzaStruVSTerr.ParetePerimetraleControterra = controlloStringaDaRegistrare(cmbParetePerimetraleControterra.Text, False)
        End If

        If dataListener.IsSospeso = False Then
            ' With no buried portion, w is forced to 0 and Ubw is still recalculated.
            If chkPorzioneInterrataAssente.Checked Then
                pIstanzaStruVSTerr.w = 0
                txtw.Text = Format(pIstanzaStruVSTerr.w, "0")
            Else
                ' Otherwise w is the spessore of the project's opaque structure whose ID matches
                ' the selected item. The display rounds it, so 30.4 shows "30".
                Dim codicePT As Integer = CType(cmbParetePerimetraleControterra.SelectedItem, clElementoComboPavimento_U_ID).ID

                With pProgettoCorrente.IstanzaProprieta
                    Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = .RecuperaStruttura(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, codicePT, False)
                    If pIstanzaStruVSTerr Is Nothing = False Then
                        pIstanzaStruVSTerr.w = struttura.spessore
                        struttura = Nothing
                        txtw.Text = Format(pIstanzaStruVSTerr.w, "0")
                        ' A thickness of 0 exits before calcolaUbw, so Ubw keeps its previous
                        ' value.
                        If pIstanzaStruVSTerr.w = 0 Then Exit Sub
                    End If
                End With

            End If

            If (pIstanzaStruVSTerr Is Nothing) = False Then
                pIstanzaStruVSTerr.calcolaUbw()
                AggiornaVerifiche_txtU()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True only after a successful delete. An unsaved record, a "No" answer or a failed
    ''' delete all return the default False.
    ''' </summary>
    Public Function Elimina(MostraMessaggio As Boolean) As Boolean
        On Error Resume Next
        Dim s As String
        Dim Risposta As MsgBoxResult

        ' The DEMO message is only shown; execution still continues to the delete.
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
        End If
        If IDPavimento = 0 Then Exit Function

        If MostraMessaggio Then
            s = My.Resources.A_seguito_dell_eliminazione_i_ & vbCr & My.Resources.Confermi_l_operazione
            Dim sUti As String = My.Resources.La_struttura_che_vuoi_eliminar & vbCr & My.Resources.Eliminando_l_elemento_cancelli
            ' When the structure is used in the heat-loss data, the warning explains that deleting
            ' also removes it there.
            If pStrutturaUtilizzataNelleDispersioni Then
                Risposta = MsgBox(sUti, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
            Else
                Risposta = MsgBox(s, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione)
            End If

            If Risposta = MsgBoxResult.No Then Exit Function
        End If

        ' Clearing first ensures Err.Number reflects only the delete call. On failure the form
        ' stays open.
        Err.Clear()
        clCollezionePavimenti.Elimina(Programma.Nome_dbRelazioneCorrente(pFolderTemp), IDPavimento)
        If Err.Number <> 0 Then Exit Function
        HoRegistrato_Cancellato_Qualcosa = True
        ' A successful delete sets HoRegistrato_Cancellato_Qualcosa and, if the structure was in
        ' use, removes its row from the dispersion table before closing.
        If pStrutturaUtilizzataNelleDispersioni Then
            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(pOggettoDispersioni, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, (IDPavimento))
        End If

        Close()

        Return True
    End Function

    ''' <summary>
    ''' Maps cmbGw row 0 to 1 and row 1 to 1.15. With no selection the Double default 0 is returned.
    ''' </summary>
    Public Function valoreGw() As Double
        On Error Resume Next
        Select Case cmbGw.SelectedIndex
            Case 0 : Return 1
            Case 1 : Return 1.15
        End Select
    End Function

    ''' <summary>
    ''' Saves the form first through Struttura_Registra and stops if that fails, before the wait
    ''' cursor is set.
    ''' </summary>
    Private Sub CENED_2_0_Calcola()

        On Error Resume Next
        Dim errori As New List(Of String)
        If Struttura_Registra() = False Then Exit Sub
        Cursor = Cursors.WaitCursor

        ' Reloads the saved record by ID so the export uses stored data, not the edited instance.
        Dim obj As New Pavimento(pProgettoCorrente, pFolderTemp)
        obj.RetrieveFromId(IDPavimento, Nothing)
        ' File names combine the CENED folder, "terreno_", the record ID and a suffix. For
        ' example, ID 12 gives terreno_12_output.xml.
        Dim xmlIn = Programma.Folder_CENED_2_0 & "\" & "terreno_" & obj.Id.ToString & "_input.xml"
        Dim xmlOut = Programma.Folder_CENED_2_0 & "\" & "terreno_" & obj.Id.ToString & "_output.xml"

        Dim s As New Termolog.CENED_2_0.terrenoServiceType
        ' Pavimento is called twice with the same arguments, first with the last argument True,
        ' then with False.
        Termolog.CENED20.ClCENED_Plus_2_0.Pavimento(pProgettoCorrente, s, Nothing, 1, pFolderTemp, obj, errori, True)
        Termolog.CENED20.ClCENED_Plus_2_0.Pavimento(pProgettoCorrente, s, Nothing, 1, pFolderTemp, obj, errori, False)


        ' AvviaMotore runs only when isMotorePronto reports false. The results are then read from
        ' the output XML.
        If Termolog.CENED20.ClCENED_Plus_2_0.isMotorePronto = False Then Termolog.CENED20.ClCENED_Plus_2_0.AvviaMotore(Me, False, True)
        Dim risultato = Termolog.CENED20.ClCENED_Plus_2_0.MostraRisultati_Pavimento(xmlOut, errori)
        ' Only a non-empty result is written to the .txt file, replacing any old copy, and shown.
        If (risultato Is Nothing = False) AndAlso (risultato.Count > 0) Then
            Dim myResultsFile = Programma.Folder_CENED_2_0 & "\" & "terreno_" & obj.Id.ToString & "_output.txt"
            If (IO.File.Exists(myResultsFile)) Then IO.File.Delete(myResultsFile)
            risultato.SalvaTXT(myResultsFile)

            ' The viewer is docked over the whole form and kept hidden until its title and file
            ' are loaded, then brought into view.
            Dim ctr As New ctrViewRisultati
            ctr.CreateControl()
            ctr.Visible = False
            Controls.Add(ctr)
            ctr.Dock = DockStyle.Fill
            ctr.BringToFront()
            ctr.titolo(My.Resources.Risultati_di_calcolo_della_str & txtNome.Text)
            ctr.carica(myResultsFile)
            ctr.Visible = True
        End If

        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' The MiTE amount and tooltip are reset before the selection check, so clearing the combo also
    ''' clears the display.
    ''' </summary>
    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged
        On Error Resume Next
        Dim CategoriaSelezionata As clCategoriaMiTE
        txtMite.Text = "0.00 €"
        ToolTip1.SetToolTip(cmbMite, My.Resources.Seleziona_la_categoria_MiTE)
        If cmbMite.SelectedIndex < 0 Then Exit Sub

        ' If the selected category is not found, the reset values stay.
        CategoriaSelezionata = ClGlobal.prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If CategoriaSelezionata Is Nothing = False Then
            txtMite.Text = CategoriaSelezionata.SpesaToString
            ToolTip1.SetToolTip(cmbMite, CategoriaSelezionata.Nome)
        End If
    End Sub


    ''' <summary>
    ''' One handler serves all three cost fields. The total is their Decimal sum shown with two
    ''' decimals, for example 100 + 20 + 26.4 gives "146.40".
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoIVA.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoMite.ValueChanged
        On Error Resume Next
        txtCostoTotale.Text = CDec(txtCostoMite.Value + txtCostoNonMite.Value + txtCostoIVA.Value).ToString("N2")
    End Sub

    Private Sub cmbProtezioneVento_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbProtezioneVento.SelectedIndexChanged
        ' Changes the wind-protection class and recomputes Ub only when the listener is active.
        ' During loading, the index is set from the object itself.
        If dataListener.IsSospeso = False Then
            pIstanzaStruVSTerr.ProtVento = CType(cmbProtezioneVento.SelectedIndex, Pavimento.E_TIPO_PROTEZIONE_VENTO)
            pIstanzaStruVSTerr.calcolaUb()
            AggiornaVerifiche_txtU()
        End If
    End Sub

    ''' <summary>
    ''' Forwards to AggiornaU_cmbPareteVsEsternoSopraTerreno, also called directly while loading.
    ''' </summary>
    Private Sub cmbPareteVsEsternoSopraTerreno_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbPareteVsEsternoSopraTerreno.SelectedIndexChanged
        On Error Resume Next
        AggiornaU_cmbPareteVsEsternoSopraTerreno()
    End Sub

    ''' <summary>
    ''' Forwards to AggiornaU_cmbSolettaSospesa, also called directly while loading.
    ''' </summary>
    Private Sub cmbSolettaSospesa_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles cmbSolettaSospesa.SelectedIndexChanged
        On Error Resume Next
        AggiornaU_cmbSolettaSospesa()
    End Sub
End Class
