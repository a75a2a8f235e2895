' Sets up, resets and validates the form that edits a precalculated building structure. initForm
' runs the one-time setup: it styles the toolbar buttons, fills the combos with fixed lists, and
' hides the share button, the CENED button, the third tab and the checks panel depending on
' LavoroSuArchivio, licensing and prog. PreparaPerNuova clears the form for a new structure with
' the data listener suspended. It takes comune, year and limits either from fixed defaults
' (archive mode) or from prog (project mode) and locks them in project mode. Controllo normalises
' the inputs, runs the checks in a fixed order and returns True only if every check passes.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports TERMOLOG.Strumenti

Partial Public Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

#Region "Inizializzazzioni, bottoni e tamale"

    ''' <summary>
    ''' Combos are filled before any SelectedIndex is set. cmbTipo gets index 0 twice, so a handler
    ''' on its selection change may run more than once.
    ''' </summary>
    Private Sub initForm()

        ' Any runtime error makes VB skip the failing statement and go on, so one bad resource or
        ' control leaves the rest of the setup running.
        On Error Resume Next

        ' Each button shows only its icon, because InitButton passes an empty caption. The caption
        ' text becomes the SuperTooltip title above the description.
        Call InitButton(btnNuovo, My.Resources.Nuova_struttura, My.Resources.nuovo_24, My.Resources.Inizia_una_nuova_struttura)


        Call InitButton(cmdRegistra, My.Resources.Salva, Archivi.My.Resources.Resources.salva, My.Resources.Salva_la_struttura)


        Call InitButton(butElimina, My.Resources.Elimina0, My.Resources.elimina_24, My.Resources.Elimina_la_struttura_seleziona)


        Call InitButton(butDuplica, My.Resources.Duplica, My.Resources.duplica_24, My.Resources.Duplica_la_struttura)


        Call InitButton(btnCondividi, My.Resources.Condividi, My.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)


        Call InitButton(btnCENED2, My.Resources.Calcola_CENED_2_0, My.Resources.cened_24, My.Resources.Calcola_la_struttura_con_la_pr)


        Call InitButton(butStampa, My.Resources.Relazione_di_calcolo, My.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)


        ' The share button is shown only in archive mode, and the CENED button only when
        ' Programma.isLogical() is true.
        btnCondividi.Visible = LavoroSuArchivio
        btnCENED2.Visible = Programma.isLogical()

        ' The item order matters. PreparaPerNuova maps E_PARETE through E_SOFFITTO to indexes 0 to
        ' 5. Controllo compares the lower-cased text with "porta" and "cassonetto". Reordering or
        ' renaming the items breaks both.
        cmbTipo.Items.Add("Parete")
        cmbTipo.Items.Add("Pavimento")
        cmbTipo.Items.Add("Copertura")
        cmbTipo.Items.Add("Porta")
        cmbTipo.Items.Add("Cassonetto")
        cmbTipo.Items.Add("Soffitto")
        cmbTipo.SelectedIndex = 0

        ' These two combos are cleared before filling, so they hold exactly their listed items
        ' even if initForm runs again. cmbTipo, CmbIsolamento and cmbDisposizione are not cleared.
        Me.cmbColore.Items.Clear()
        Me.cmbColore.Items.Add("Chiaro")
        Me.cmbColore.Items.Add("Medio")
        Me.cmbColore.Items.Add("Scuro")

        CmbIsolamento.Items.Add("Nessun isolamento")
        CmbIsolamento.Items.Add("Cappotto esterno")
        CmbIsolamento.Items.Add("Cappotto interno")
        CmbIsolamento.Items.Add("Insufflaggio")

        cmbTipo.SelectedIndex = 0

        ToolTip1.SetToolTip(Me.pctImmagine, My.Resources.Clicca_per_associare_un_immagi)

        ToolTip1.SetToolTip(txtNome, My.Resources.Nome_della_struttura_obbligato)
        ToolTip1.SetToolTip(txtArea, My.Resources.Area_della_struttura_in_m)

        ToolTip1.SetToolTip(txtB, My.Resources.Larghezza_della_struttura_in_m)
        ToolTip1.SetToolTip(txtHn, My.Resources.Altezza_della_struttura_in_m)

        Me.cmbDisposizione.Items.Add("Orizzontale")
        Me.cmbDisposizione.Items.Add("Inclinata")
        Me.cmbDisposizione.SelectedIndex = 0

        Me.cmbAmbienteConfinante_11300.Items.Clear()
        Me.cmbAmbienteConfinante_11300.Items.Add("Pavimento controterra")
        Me.cmbAmbienteConfinante_11300.Items.Add("Parete controterra")
        Me.cmbAmbienteConfinante_11300.Items.Add("Pavimento su vespaio aerato")

        ' Numbers are assigned to Text, so VB converts them with the current culture. Under a
        ' comma-decimal culture, 4.14 appears as "4,14".
        Me.txthce.Text = 20
        Me.txthre.Text = 4.14
        Me.txthci.Text = 2.5
        Me.txthri.Text = 5.13

        ' cmbClasse is not filled here, so it must already hold items. If it is empty, setting
        ' index 0 throws and On Error Resume Next skips the line.
        Me.cmbClasse.SelectedIndex = 0

        ' Duplicate and delete start disabled; PreparaPerNuova disables them again.
        butDuplica.Enabled = False
        butElimina.Enabled = False

        RiempiComboAnno(cmbAnno)
        ' cmbLimiti is filled before SistemaPannelloUlimite runs.
        RiempiComboConLimitiNormativeEUtente(cmbLimiti, LimitiENormative.TESTI_LimitiNormativeELimitiUtente())
        SistemaPannelloUlimite()

        ' AndAlso binds tighter than OrElse, so this reads: engine not enabled, OR (prog exists
        ' AND is certification-only). A Nothing prog cannot throw here, and then the tab is kept
        ' only if the engine is enabled.
        If Not AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) OrElse
           prog IsNot Nothing AndAlso prog.SoloCERTIFICAZIONE Then
            'devo rimuovere il tab page
            If TabControlAdv1.TabPages.Contains(TabPageAdv3) Then
                ' Remove runs only while the page is still in the collection.
                TabControlAdv1.TabPages.Remove(TabPageAdv3)
            End If
        Else
            'inizializzo l'highlighter
            InitHighlighter()
        End If

        ' The MiTE cost combo is filled only when a project is loaded; each entry shows Text and
        ' carries Id as its value.
        If prog IsNot Nothing Then
            cmbMite.DisplayMember = "Text"
            cmbMite.ValueMember = "Id"
            cmbMite.MaxDropDownItems = 10
            cmbMite.DropDownWidth = 450
            ' BeginUpdate/EndUpdate stop the combo from repainting for every added item.
            cmbMite.BeginUpdate()

            cmbMite.Items.Clear()

            ' The category query uses fixed arguments (structure replacement, wall, unassigned
            ' subtype, service H, False). The list is therefore the same whatever cmbTipo holds.
            For Each MiTE In prog.CategorieDecretoMiTE.CategoriePerIntervento(Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Sostituzione.E_SOTTOTIPO.NonAssegnato, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, False)
                cmbMite.Items.Add(New clElementoCombo(MiTE.Nome, MiTE.Categoria, String.Empty))
            Next

            cmbMite.EndUpdate()

        End If

        ' The checks panel is hidden for certification-only projects. With no prog, it keeps its
        ' designer visibility.
        If prog IsNot Nothing Then
            PanelVerifiche.Visible = Not prog.SoloCERTIFICAZIONE
        End If

    End Sub

    ''' <summary>
    ''' Sets the icon above an empty caption, then attaches a SuperTooltip whose header is text and
    ''' whose body is tooltip.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As DevComponents.DotNetBar.ButtonItem, ByVal text As String, ByVal icona As Image, ByVal tooltip As String)

        On Error Resume Next

        clStrumenti.InitButton(bottone, String.Empty, icona, DevComponents.DotNetBar.eImagePosition.Top)
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, text, tooltip)

    End Sub

#End Region

#Region "btnNuovo"

    ''' <summary>
    ''' The listener is suspended before any field is written. It is reactivated and reset only
    ''' after pModificato is cleared, so every write in between happens with it suspended.
    ''' </summary>
    Private Sub PreparaPerNuova()

        On Error Resume Next

        dataListener.SospendiListener()

        Me.IDStruttura = 0
        ' IDStruttura is zeroed before pulisciform runs, and the defaults below are applied on top
        ' of the cleared fields.
        pulisciform()

        butDuplica.Enabled = False
        butElimina.Enabled = False

        pSetFocus = True

        Me.pctImmagine.SizeMode = PictureBoxSizeMode.CenterImage
        Me.pctImmagine.Image = Archivi.My.Resources.Resources.copertina


        ' Archive mode uses fixed defaults: "Milano", the normative-limits text and the current
        ' year as text. Project mode copies comune, annoDataDIA and Limiti from prog and locks the
        ' three combos. AggiornaIndiceZonaComune follows each comune assignment so the zone index
        ' matches the new text.
        If LavoroSuArchivio Then
            Me.cmbComune.Text = "Milano"
            AggiornaIndiceZonaComune()
            Me.cmbLimiti.Text = My.Resources.Limiti_relativi_alla_Normativa
            Me.cmbAnno.Text = Now.Year
        Else
            Me.cmbComune.Enabled = False
            Me.cmbComune.Text = prog.Comune
            AggiornaIndiceZonaComune()
            Me.cmbAnno.Enabled = False
            Me.cmbAnno.Text = prog.annoDataDIA
            Me.cmbLimiti.Enabled = False
            Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(prog.Limiti)
        End If

        Me.CheckBoxX1.Checked = False

        ' The combo is first set to index 0, so any cosa value not listed keeps "Parete". For
        ' example, E_CASSONETTO selects index 4, "Cassonetto".
        If Me.cmbTipo.Items.Count > 0 Then
            Me.cmbTipo.SelectedIndex = 0
            Select Case cosa
                Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                    Me.cmbTipo.SelectedIndex = 0
                Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                    Me.cmbTipo.SelectedIndex = 1
                Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                    Me.cmbTipo.SelectedIndex = 2
                Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                    Me.cmbTipo.SelectedIndex = 3
                Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                    Me.cmbTipo.SelectedIndex = 4
                Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                    Me.cmbTipo.SelectedIndex = 5
            End Select
        End If

        If Me.cmbDisperdeVerso.Items.Count > 0 Then
            ' A pVersoDispDefault of -1 means no default, and the first item is taken. Any other
            ' value is turned into its string and selected by text.
            If pVersoDispDefault <> -1 Then
                Me.cmbDisperdeVerso.Text = ClGlobal.VERSO_DaEnumAStringa(pVersoDispDefault)
            Else
                Me.cmbDisperdeVerso.SelectedIndex = 0
            End If
        End If

        TabControlAdv1.SelectedIndex = 0


        chkTrasmittanza.Checked = False
        chkIntervento.Checked = False


        ' The Uprima box and both its labels start disabled, matching the unchecked
        ' chkTrasmittanza and chkIntervento.
        txtboxUprima.Enabled = False

        LabelUprima.Enabled = False
        LabelUPrimaW.Enabled = False
        Dim r As Random = New Random()
        ' Random.Next excludes its upper bound, so each channel falls in 0–254 and pure 255 never
        ' occurs; alpha is fixed at 255.
        btnColore.BackColor = Color.FromArgb(255, r.Next(0, 255), r.Next(0, 255), r.Next(0, 255))

        Me.txtNome.Focus()

        pModificato = False

        dataListener.AttivaListener()
        dataListener.ResetListener()
    End Sub

#End Region

#Region "salvataggio dei dati"

    ''' <summary>
    ''' The result stays at its default False on every Exit Function; only the final assignment sets
    ''' True. Each failing check shows a message, usually switches tab and focuses the field, and
    ''' stops at the first problem.
    ''' </summary>
    Private Function Controllo() As Boolean

        On Error Resume Next

        ' AggiornaPannelloU runs before any check, and the transmittance test below reads
        ' lblU.Tag.
        AggiornaPannelloU()

        'tolgo gli spazi all'inizio e alla fine
        txtNome.Text = Trim(txtNome.Text)

        ' Non-numeric geometry values are not rejected but overwritten with "0". An empty box is
        ' non-numeric too, so "" and "abc" both become "0".
        If Not IsNumeric(txtB.Text) Then txtB.Text = "0"
        If Not IsNumeric(txtHn.Text) Then txtHn.Text = "0"
        If Not IsNumeric(txtL1.Text) Then txtL1.Text = "0"
        If Not IsNumeric(txtL2.Text) Then txtL2.Text = "0"
        If Not IsNumeric(txtL3.Text) Then txtL3.Text = "0"
        If Not IsNumeric(txtd.Text) Then txtd.Text = "0"
        If Not IsNumeric(txtH.Text) Then txtH.Text = "0"

        ' For a composite structure, both the main and the included structure must be selected.
        If CheckBoxX1.Checked Then
            If cmbComposta_StruPrincipale.SelectedIndex = -1 Then
                MsgBox(My.Resources.Seleziona_la_struttura_numero_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Function
            End If
            If cmbComposta_StruInclusa.SelectedIndex = -1 Then
                MsgBox(My.Resources.Seleziona_la_struttura_numero_0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                Exit Function
            End If
        End If

        ' lblU.Tag is compared late-bound with 10. A value of 12.5 is rejected, while exactly 10
        ' passes.
        If lblU.Tag > 10 Then
            MsgBox(My.Resources.La_trasmittanza_dell_elemento_ & vbCr _
                  & My.Resources._Verifica_la_correttezza_dei_v, MsgBoxStyle.Exclamation, My.Resources.Attenzione)

            Exit Function
        End If


        ' An empty name shows a message but does not exit. Controllo still returns False, because
        ' True is set only in the Else branch.
        If Me.txtNome.Text = "" Then
            Me.TabControlAdv1.SelectedIndex = 0
            MsgBox(My.Resources.Il_nome_è_obbligatorio, vbInformation, "TERMOLOG")
            txtNome.Focus()
        Else
            ' A positive return value is used as the 1-based position shown in the message; 0 lets
            ' validation continue.
            Dim nPosErrore As Integer = controllaCaratteriVietati(Trim(Me.txtNome.Text))
            If nPosErrore > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & nPosErrore & My.Resources._della_descrizione, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                txtNome.Focus()
                Exit Function
            Else
                ' Thickness is checked only for non-composite structures. It must be non-empty and
                ' its numeric value greater than 0.
                If Not CheckBoxX1.Checked Then
                    If Me.txtSpessore.Text = "" Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Il_campo_spessore_è_vuoto_dati, vbInformation, "TERMOLOG")
                        txtSpessore.Focus()
                        Exit Function
                    End If

                    If CSng(Me.txtSpessore.TextBox.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_dello_spessore_nullo_o_, vbInformation, "TERMOLOG")
                        txtSpessore.Focus()
                        Exit Function
                    End If
                End If

                ' Index 0 requires the single value txtValore to be greater than 0. Any other
                ' index requires all twelve values txtU0–txtU11 to be greater than 0, checked in
                ' order, and the first failing box gets focus.
                If Me.cmbTipoTransimttanza.SelectedIndex = 0 Then
                    If CSng(Me.txtValore.TextBox.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtValore.Focus()
                        Exit Function
                    End If
                Else
                    If CSng(txtU0.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU0.Focus()
                        Exit Function
                    End If
                    If CSng(txtU1.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU1.Focus()
                        Exit Function
                    End If
                    If CSng(txtU2.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU2.Focus()
                        Exit Function
                    End If
                    If CSng(txtU3.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU3.Focus()
                        Exit Function
                    End If
                    If CSng(txtU4.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU4.Focus()
                        Exit Function
                    End If

                    If CSng(txtU5.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU5.Focus()
                        Exit Function
                    End If

                    If CSng(txtU6.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU6.Focus()
                        Exit Function
                    End If
                    If CSng(txtU7.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU7.Focus()
                        Exit Function
                    End If
                    If CSng(txtU8.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU8.Focus()
                        Exit Function
                    End If
                    If CSng(txtU9.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU9.Focus()
                        Exit Function
                    End If

                    If CSng(txtU10.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU10.Focus()
                        Exit Function
                    End If
                    If CSng(txtU11.Value) <= 0 Then
                        Me.TabControlAdv1.SelectedIndex = 1
                        MsgBox(My.Resources.Valore_della_trasmittanza_U_nu, vbInformation, "TERMOLOG")
                        txtU11.Focus()
                        Exit Function
                    End If

                End If


                ' Type and disposition must both have a selection; a failure returns to the first
                ' tab.
                If Me.cmbTipo.SelectedIndex = -1 Then
                    Me.TabControlAdv1.SelectedIndex = 0
                    MsgBox(My.Resources.Imposta_il_tipo_della_struttur, vbInformation, "TERMOLOG")
                    Me.cmbTipo.Focus()
                    Exit Function
                End If

                If Me.cmbDisposizione.SelectedIndex = -1 Then
                    Me.TabControlAdv1.SelectedIndex = 0
                    MsgBox(My.Resources.Imposta_la_disposizione_della_, vbInformation, "TERMOLOG")
                    Me.cmbDisposizione.Focus()
                    Exit Function
                End If

                ' The bordering environment is required only while the floor group box is enabled.
                ' This check does not switch tabs.
                If Me.GroupBoxPavimento_btrg.Enabled = True Then
                    If Me.cmbAmbienteConfinante_11300.SelectedIndex = -1 Then
                        MsgBox(My.Resources.E_necessario_selezionare_l_amb, vbInformation, "TERMOLOG")
                        Me.cmbAmbienteConfinante_11300.Focus()
                        Exit Function
                    End If
                End If

                'pannello computo
                If Me.ExpandablePanelComputo.Visible Then
                    ' A door or cassonetto with a MiTE choice beyond index 0 asks the user. Yes
                    ' resets the choice to index 0. Either answer falls through to True, so saving
                    ' still goes ahead.
                    If cmbMite.SelectedIndex > 0 Then
                        If cmbTipo.Text.ToLower = "porta" OrElse cmbTipo.Text.ToLower = "cassonetto" Then
                            Dim MESSAGGIO As String = "Attenzione: per le porte e i cassonetti non è previsto un massimale specifico all’interno dell’Allegato A del Decreto MiTE. Modifico la scelta nei Costi massimi Decreto MiTE e salvo?"
                            If MsgBox(MESSAGGIO, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                                cmbMite.SelectedIndex = 0
                            End If
                        End If
                    End If
                End If

                ' Reached only when no earlier check has exited.
                Controllo = True
            End If
        End If

    End Function

#End Region

End Class
