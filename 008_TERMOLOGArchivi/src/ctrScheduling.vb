' Edits the yearly list of scheduling entries (DIAGNOSI.clScheduling) for one zone, or for one
' locale when GUIDLOCALE is set, inside a diagnosis, plus free-floating defaults and correction
' factors held in numeric boxes. The calendar child CtrSchedulingAnno1 shows the entries and
' reports selections. A selected entry's six calculation profiles are loaded into the day editor
' CtrSchedule1, whose Chiudi and ChiudiNuovo events write the edits back through
' SincronizzaScheduling and Registra. Registra is the commit point: it assigns unowned entries to
' the zone, recalculates the zone's entries and saves the shared collection to a temp XML file
' unless Confronta is set. pEsci mutes change tracking while code fills the controls, and
' Modificato combines this control's flags with those of both children.
Imports RensaTra.HelperUserControl
Imports RensaTra.Controlli
Imports RensaTra
Imports TERMOLOG.Strumenti

Public Class ctrScheduling
    ''' <summary>
    ''' Raised after the details link shows or hides its panels and changes Me.Height, so the host
    ''' can lay itself out again.
    ''' </summary>
    Public Event ResizeNew(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised by LinkCopiaSchedule and buttonCopiaSuZona; the host carries out the copy to other
    ''' zones or locales.
    ''' </summary>
    Public Event CopiaSchedule(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Entry loaded into the day editor by MostraSelezione. Registra and CtrSchedule1_Chiudi use
    ''' its GUID and GUIDMadre to sync sibling entries; when it is Nothing, On Error Resume Next
    ''' skips those calls.
    ''' </summary>
    Private Property schedulingCorrente As DIAGNOSI.clScheduling
    ''' <summary>
    ''' True while Mostra, MostraSelezione or Sbianca fill controls, so the shared ValueChanged
    ''' handler does not count those writes as user edits.
    ''' </summary>
    Private Property pEsci As Boolean
    Private Property pStileSchedulingNonUsato As New DevComponents.DotNetBar.ElementStyle
    Private Property pStileSchedulingUsato As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' True while a single-profile copy started by copiaProfiloParziale is active. Together with
    ''' btnCopia.Checked it decides the cursor and the dropdown highlight in cambiaCursore.
    ''' </summary>
    Private modalitàCopiaParziale As Boolean = False

    ''' <summary>
    ''' Shows or hides PanelDefault and PanelDatiGenerali together. The height is PanelRight.Top +
    ''' PanelOpzioni.Height + PanelRight.Height + 10, plus both panel heights when they are shown.
    ''' Example: 40 + 30 + 300 + 10 = 380 when collapsed, and 380 + 120 + 80 = 580 when expanded.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        Dim v_visible = Not PanelDefault.Visible

        PanelDefault.Visible = v_visible
        PanelDatiGenerali.Visible = v_visible

        Dim expHeight As Single = PanelRight.Top + (PanelOpzioni.Height + PanelRight.Height) + 10

        If (v_visible) Then
            expHeight += PanelDefault.Height + PanelDatiGenerali.Height
        End If
        Me.Height = expHeight

        RaiseEvent ResizeNew(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' The calendar cleared its selection, so no day editor stays open for it.
    ''' </summary>
    Private Sub CtrSchedulingAnno1_Sbianca(sender As Object, e As EventArgs) Handles CtrSchedulingAnno1.Sbianca
        PanelGiorno.Visible = False
    End Sub

    ''' <summary>
    ''' A request for a new entry from the calendar follows the same path as the toolbar button,
    ''' including the wizard and the host save events.
    ''' </summary>
    Private Sub CtrSchedulingAnno1_Nuovo(sender As Object, e As EventArgs) Handles CtrSchedulingAnno1.Nuovo
        btnNew.PerformClick()
    End Sub

    Private Sub CtrSchedulingAnno1_Modifica(sender As Object, e As EventArgs) Handles CtrSchedulingAnno1.Modifica
        On Error Resume Next

        ' A non-empty GUID loads that entry into the day editor; an empty one blanks the editor.
        If (CtrSchedulingAnno1.GUIDScheduling <> "") Then
            MostraSelezione()
        Else
            Sbianca()
        End If
    End Sub


    ''' <summary>
    ''' When termina is True, all copy state is reset: the full-copy toggle, partial mode, the
    ''' calendar's continuation flag and all seven menu checks. cambiaCursore then gets False and
    ''' restores the default cursor and white background.
    ''' </summary>
    Private Sub CtrSchedulingAnno1_CopiaTerminata(sender As Object, e As EventArgs, termina As Boolean) Handles CtrSchedulingAnno1.CopiaTerminata
        On Error Resume Next
        If (termina) Then
            btnCopia.Checked = False
            modalitàCopiaParziale = False
            CtrSchedulingAnno1.continuaacopiare = False
            CopiaTuttoToolStripMenuItem.Checked = False
            Copia1ToolStripMenuItem.Checked = False
            Copia2ToolStripMenuItem.Checked = False
            Copia3ToolStripMenuItem.Checked = False
            Copia4ToolStripMenuItem.Checked = False
            Copia5ToolStripMenuItem.Checked = False
            Copia6ToolStripMenuItem.Checked = False
            cambiaCursore(btnCopia.Checked Or modalitàCopiaParziale)
        End If
    End Sub

    ''' <summary>
    ''' v is True while any copy mode is active. It paints the partial-copy dropdown bright green
    ''' and switches to the hand cursor; otherwise both go back to default.
    ''' </summary>
    Private Sub cambiaCursore(v As Boolean)
        ddBtn_CopiaParziale.BackColor = IIf(v, RensaTra.CostantiColori.VERDE_BRILLANTE, Color.White)

        If v Then
            Me.Cursor = Cursors.Hand
        Else
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' The calendar asks for a commit after a copy has been applied, using the zone and locale
    ''' currently shown.
    ''' </summary>
    Private Sub CtrSchedulingAnno1_RegistraCopia(sender As Object, e As EventArgs) Handles CtrSchedulingAnno1.RegistraCopia
        On Error Resume Next

        Registra(GUIDZONA, GUIDLOCALE)

    End Sub

    ''' <summary>
    ''' Shared handler for the ten numeric boxes. Writes made while pEsci is set are ignored. A user
    ''' edit sets pModificato and ModificatoInterno; the latter makes the next Registra push
    ''' schedulingCorrente to its sibling entries.
    ''' </summary>
    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtDefault_Ventilation.ValueChanged,
    txtDefault_InternalGain.ValueChanged,
    txtDefault_Moisture.ValueChanged,
    txtk_int.ValueChanged,
    txtFiset_min.ValueChanged,
    txtFiset_max.ValueChanged,
    txtf_int_c.ValueChanged,
    txtf_sol_c.ValueChanged,
    txtf_H_c.ValueChanged,
    txtf_C_c.ValueChanged

        If (pEsci) Then Exit Sub

        ModificatoInterno = True

        pModificato = True

    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        On Error Resume Next
        ' The count is taken per zone and diagnosis only, not per locale. 0 means nothing to
        ' remove, and 1 refuses so the zone keeps at least one entry.
        Dim cont% = Scheduling.contaSchedulingPerZona(CtrSchedulingAnno1.GUIDZONA, CtrSchedulingAnno1.GUIDDIAGNOSI)
        Select Case cont
            Case 0
                MsgBox("Non ci sono scheduling da eliminare", vbInformation, My.Resources.Attenzione)
            Case 1
                MsgBox("Non posso eliminare l'unico scheduling di questa zona", vbInformation, My.Resources.Attenzione)
            Case Else

                Dim schedulingGuid$ = CtrSchedulingAnno1.GUIDScheduling

                Dim schedulingDel = Scheduling.Find(schedulingGuid)
                If (schedulingDel Is Nothing) Then Exit Sub

                ' The confirmation shows the entry's Dal and Al as dd/MM.
                Dim risp = MsgBox(String.Format(My.Resources.EliminoLaProg, schedulingDel.Dal.ToString("dd/MM"), schedulingDel.Al.ToString("dd/MM")), vbQuestion + vbYesNo, My.Resources.Elimina)
                If (risp = vbNo) Then Exit Sub

                Scheduling.Remove(schedulingGuid)

                ' Child GUIDs (entries whose GUIDMadre is the removed GUID) are collected first
                ' and removed in a second loop, so the index loop over Scheduling never runs while
                ' the collection shrinks.
                Dim listaTemp As New List(Of String)
                For i = 0 To Scheduling.Count - 1
                    If (Scheduling(i).GUIDMadre = schedulingGuid) Then listaTemp.Add(Scheduling(i).GUID)
                Next

                If (listaTemp.Count > 0) Then
                    For i = 0 To listaTemp.Count - 1
                        Scheduling.Remove(listaTemp(i))
                    Next
                End If

                ' Redraws the calendar from the reduced collection.
                CtrSchedulingAnno1.New_Load()

                pModificato = True
                ' Clearing ModificatoInterno stops the next Registra from syncing siblings of
                ' schedulingCorrente, which may be the entry just removed.
                ModificatoInterno = False

        End Select

    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        On Error Resume Next
        For i As Integer = 0 To Scheduling.Count - 1
            If (Scheduling(i).GUIDZONA = GUIDZONA And Scheduling(i).GUIDDIAGNOSI = GUIDDIAGNOSI) Then

            End If
        Next
    End Sub
    ''' <summary>
    ''' With automatic calculation on, the three free-floating defaults cannot be typed. This
    ''' handler does not check pEsci, so setting CalcoloAutomatico from code also sets pModificato.
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkAuto.CheckedChanged
        On Error Resume Next
        txtDefault_Ventilation.Enabled = Not chkAuto.Checked
        txtDefault_Moisture.Enabled = Not chkAuto.Checked
        txtDefault_InternalGain.Enabled = Not chkAuto.Checked

        pModificato = True
    End Sub

    ''' <summary>
    ''' Converts the value already in the box when the unit changes. Index 0 is m³/h and index 1 is
    ''' vol/h, following the item order in initForm. Example with VolumeNettoZona 150: 2 vol/h
    ''' becomes 2 × 150 = 300 m³/h, and 300 m³/h becomes 300 / 150 = 2 vol/h. A zero volume gives 0
    ''' instead of dividing. The zone volume is used even when a locale is shown.
    ''' </summary>
    Private Sub cmbUM_Ventilation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUM_Ventilation.SelectedIndexChanged
        On Error Resume Next
        Dim temp As Double = txtDefault_Ventilation.Value
        If cmbUM_Ventilation.SelectedIndex = 0 Then
            txtDefault_Ventilation.Value = temp * Me.VolumeNettoZona
        Else
            If (VolumeNettoZona = 0) Then
                txtDefault_Ventilation.Value = 0
            Else
                txtDefault_Ventilation.Value = temp / Me.VolumeNettoZona
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same conversion for internal gains. Index 0 is W and index 1 is W/m², scaled by SUtileZona.
    ''' Example with 80 m²: 5 W/m² becomes 400 W, and 400 W becomes 5 W/m². A zero area gives 0.
    ''' </summary>
    Private Sub cmbUM_InternalGain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUM_InternalGain.SelectedIndexChanged
        On Error Resume Next
        Dim temp As Double = txtDefault_InternalGain.Value
        If cmbUM_InternalGain.SelectedIndex = 0 Then
            txtDefault_InternalGain.Value = temp * Me.SUtileZona
        Else
            If SUtileZona = 0 Then
                txtDefault_InternalGain.Value = 0
            Else
                txtDefault_InternalGain.Value = temp / Me.SUtileZona
            End If
        End If

    End Sub

    ''' <summary>
    ''' Public pass-through so the host can ask the calendar to lay out its columns again.
    ''' </summary>
    Public Sub sistemaColonne()
        CtrSchedulingAnno1.SistemaColonne()
    End Sub

    ''' <summary>
    ''' Loads the calendar's selected entry into the day editor with pEsci set, so the editor's
    ''' value writes are not taken as edits. If the GUID is empty or not found, the panel is left as
    ''' it is.
    ''' </summary>
    Private Sub MostraSelezione()
        On Error Resume Next

        pEsci = True

        Dim guid = CtrSchedulingAnno1.GUIDScheduling

        schedulingCorrente = GetSchedule(guid)
        If (schedulingCorrente IsNot Nothing) Then
            PanelGiorno.Visible = True


            CtrSchedule1.DayOfWeek = CtrSchedulingAnno1.DayOfWeek
            ' Builds the period label from day and month without padding. Example: Dal on 1 March
            ' and Al on 15 April give " dal 1-3 al 15-4".
            CtrSchedule1.Giorno = String.Format(" dal {0}-{1} al {2}-{3}", schedulingCorrente.Dal.Day.ToString, schedulingCorrente.Dal.Month.ToString, schedulingCorrente.Al.Day.ToString, schedulingCorrente.Al.Month.ToString)

            CtrSchedule1.Classificazione = ClGlobal.prog.IstanzaProprieta.RecuperaZonaR(GUIDZONA, False).Classificazione

            ' The six profiles are read by calculation type in the order H, C, internal gain,
            ' ventilation, moisture, supply-air temperature. CtrSchedule1_ChiudiNuovo rebuilds
            ' ListaCalcolo in the same order.
            CtrSchedule1.ScheduleThetaH = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaH)
            CtrSchedule1.ScheduleThetaC = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaC)
            CtrSchedule1.ScheduleThetaG = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.InternalGain)
            CtrSchedule1.ScheduleThetaV = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.Ventilation)
            CtrSchedule1.ScheduleThetaM = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.Moisture)
            CtrSchedule1.ScheduleThetaT = schedulingCorrente.GetSchedule(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.TemperaturaImmissioneAria)

            ' Snapshots taken before any editing. CtrSchedule1_ChiudiNuovo puts them back into the
            ' original entry when the edit is saved as a new entry instead.
            CtrSchedule1.ScheduleThetaHOld = CtrSchedule1.ScheduleThetaH.Clone
            CtrSchedule1.ScheduleThetaCOld = CtrSchedule1.ScheduleThetaC.Clone
            CtrSchedule1.ScheduleThetaGOld = CtrSchedule1.ScheduleThetaG.Clone
            CtrSchedule1.ScheduleThetaVOld = CtrSchedule1.ScheduleThetaV.Clone
            CtrSchedule1.ScheduleThetaMOld = CtrSchedule1.ScheduleThetaM.Clone
            CtrSchedule1.ScheduleThetaTOld = CtrSchedule1.ScheduleThetaT.Clone

            CtrSchedule1.New_Load(CtrSchedulingAnno1.giornoSelezionato, schedulingCorrente.Colore)
            ' A freshly loaded entry counts as unchanged, so Registra will not sync its siblings
            ' until the user edits something.
            ModificatoInterno = False

        End If

        pEsci = False

    End Sub

    ''' <summary>
    ''' An empty GUID returns Nothing without searching; otherwise the result of Scheduling.Find is
    ''' returned as it is.
    ''' </summary>
    Private Function GetSchedule(guid$) As DIAGNOSI.clScheduling
        If (guid = "") Then Return Nothing

        Dim temp = Scheduling.Find(guid)
        Return temp
    End Function

    ''' <summary>
    ''' Called once from New after InitializeComponent. It sets captions, icons, numeric box
    ''' settings, the unit lists and the copy-menu icons.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        pStileSchedulingNonUsato.TextColor = Color.Gray

        btnNew.Text = My.Resources.Nuovo0
        btnNew.ToolTipText = My.Resources.Nuovo0
        btnModify.Text = My.Resources.Modifica
        btnModify.ToolTipText = My.Resources.Modifica
        btnDelete.Text = My.Resources.Cancella
        btnDelete.ToolTipText = My.Resources.Cancella
        btnDuplicate.Text = My.Resources.Duplica0
        btnDuplicate.ToolTipText = My.Resources.Duplica0
        btnCheck.Text = My.Resources.Verifica
        btnCheck.ToolTipText = My.Resources.Verifica

        btnNew.Image = My.Resources.nuovo_
        btnModify.Image = My.Resources.modifica_16
        btnDelete.Image = My.Resources.elimina_16
        btnDuplicate.Image = My.Resources.duplica_16
        btnCheck.Image = My.Resources.check3

        btnCheck.Visible = False

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiattaSenzaRiquadro


        ' The moisture box is given 4 as the third argument where the others use 2. The four f_*
        ' factor boxes get 1 as the second argument, Fiset_min/max get 100, and the rest get
        ' 1000000000.
        HelperTextBox.InitNumericTextbox(txtDefault_Ventilation, 1000000000, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtDefault_InternalGain, 1000000000, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtDefault_Moisture, 1000000000, 4, 0.0#)

        HelperTextBox.InitNumericTextbox(txtk_int, 1000000000, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtFiset_min, 100, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtFiset_max, 100, 2, 0.0#)

        HelperTextBox.InitNumericTextbox(txtf_int_c, 1, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtf_sol_c, 1, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtf_H_c, 1, 2, 0.0#)
        HelperTextBox.InitNumericTextbox(txtf_C_c, 1, 2, 0.0#)


        ' The item order fixes the index meaning used by cmbUM_Ventilation_SelectedIndexChanged
        ' and UMVent: 0 is m³/h and 1 is vol/h.
        cmbUM_Ventilation.BeginUpdate()
        cmbUM_Ventilation.Items.Clear()
        cmbUM_Ventilation.Items.Add("m³/h")
        cmbUM_Ventilation.Items.Add("vol/h")
        cmbUM_Ventilation.EndUpdate()

        ' The item order fixes the index meaning used by the internal-gain conversion and
        ' UMIGains: 0 is W and 1 is W/m².
        cmbUM_InternalGain.BeginUpdate()
        cmbUM_InternalGain.Items.Clear()
        cmbUM_InternalGain.Items.Add("W")
        cmbUM_InternalGain.Items.Add("W/m²")
        cmbUM_InternalGain.EndUpdate()

        CopiaTuttoToolStripMenuItem.Image = My.Resources.copia_formato_16
        Copia1ToolStripMenuItem.Image = My.Resources.riscaldamento_16
        Copia2ToolStripMenuItem.Image = My.Resources.raffrescamento16
        Copia3ToolStripMenuItem.Image = My.Resources.aeraulico_freddo_16
        Copia4ToolStripMenuItem.Image = My.Resources.persone_16
        Copia5ToolStripMenuItem.Image = My.Resources.idronico_freddo_16
        Copia6ToolStripMenuItem.Image = My.Resources.ventilazione_meccanica_raffr_16
        ddBtn_CopiaParziale.Image = My.Resources.copia_formato_16
    End Sub

    ''' <summary>
    ''' Public entry point after the host has set Scheduling, the GUIDs and the sizes. It rebuilds
    ''' the calendar, reselects the day if the editor is open, and marks the control unchanged.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        Mostra("")

        If (PanelGiorno.Visible) Then
            CtrSchedulingAnno1.SelezionaGiorno()
        End If

        pModificato = False

        ' The tooltip names locales or zones depending on whether a locale is being edited.
        If (GUIDLOCALE <> "") Then
            buttonCopiaSuZona.ToolTipText = "Copia i profili correnti in altri locali"
        Else
            buttonCopiaSuZona.ToolTipText = "Copia i profili correnti in altre zone"
        End If

    End Sub

    ''' <summary>
    ''' Paints each given entry on the calendar, then calls SistemaScheduling once after the whole
    ''' list instead of once per entry.
    ''' </summary>
    Public Sub ApplicaSchedulingSuCalendario(lista As List(Of DIAGNOSI.clScheduling))
        On Error Resume Next
        For i = 0 To lista.Count - 1
            CtrSchedulingAnno1.RicopiaSchedulingSuCalendario(lista(i))
        Next

        CtrSchedulingAnno1.SistemaScheduling()

    End Sub

    ''' <summary>
    ''' Rebuilds the view from Scheduling under pEsci: it reorders entries by start date, clears the
    ''' day editor, aligns the calendar year, hands the data to the calendar and reloads it.
    ''' </summary>
    Private Sub Mostra(guidsel$)
        On Error Resume Next
        pEsci = True


        ' For a zone, the copy button appears only when the project has more than one zone; for a
        ' locale it always appears.
        If (GUIDLOCALE = "") Then
            buttonCopiaSuZona.Visible = ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        Else
            buttonCopiaSuZona.Visible = True
        End If


        If (Scheduling IsNot Nothing) Then

            ' Each entry is inserted before the first templista entry with a later Dal, or
            ' appended if there is none. Entries with the same Dal therefore keep their relative
            ' order, and Scheduling is then replaced by templista.
            Dim templista = Scheduling.Clone(True)
            Dim trovato As Boolean
            For i As Integer = 0 To Scheduling.Count - 1
                trovato = False
                For j = 0 To templista.Count - 1
                    If (templista(j).Dal > Scheduling(i).Dal) Then
                        templista.Insert(j, Scheduling(i))
                        trovato = True
                        Exit For
                    End If
                Next
                If (Not trovato) Then

                    templista.Add(Scheduling(i))
                End If

            Next

            Scheduling = templista

            Sbianca()

            ' The first used entry of this zone, diagnosis and locale fixes the year. The
            ' calendar's inizio and fine keep their month and day but take that entry's Dal year.
            ' If no entry matches, both dates stay unchanged.
            Dim anno = 0
            For i As Integer = 0 To Scheduling.Count - 1
                If (Scheduling(i).GUIDZONA = GUIDZONA And Scheduling(i).GUIDDIAGNOSI = GUIDDIAGNOSI And
                Scheduling(i).GUIDLOCALE = GUIDLOCALE) Then
                    If Scheduling(i).Usato Then
                        anno = Scheduling(i).Dal.Year
                        CtrSchedulingAnno1.inizio = New Date(anno, CtrSchedulingAnno1.inizio.Month, CtrSchedulingAnno1.inizio.Day)
                        CtrSchedulingAnno1.fine = New Date(anno, CtrSchedulingAnno1.fine.Month, CtrSchedulingAnno1.fine.Day)
                        Exit For
                    End If
                End If
            Next

        End If


        ' The calendar gets the collection and all three ids before its grid reset and reload, so
        ' it redraws the current data.
        CtrSchedulingAnno1.Scheduling = Scheduling
        CtrSchedulingAnno1.GUIDZONA = GUIDZONA
        CtrSchedulingAnno1.GUIDLOCALE = GUIDLOCALE
        CtrSchedulingAnno1.GUIDDIAGNOSI = GUIDDIAGNOSI

        CtrSchedulingAnno1.resettaGriglia()
        CtrSchedulingAnno1.New_Load()

        pEsci = False

        ModificatoInterno = False

    End Sub


    ''' <summary>
    ''' Reports valid to the host.
    ''' </summary>
    Public Function Controlla() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Commit sequence: decide whether siblings need syncing, let both children write their edits,
    ''' assign and recalculate entries, sync, then save to the temp file.
    ''' </summary>
    Public Sub Registra(zonaGuid$, Optional localeGuid$ = "")
        On Error Resume Next
        Dim soloLocale As Boolean


        ' Siblings are synced only after a user edit (ModificatoInterno) with an entry loaded in
        ' the editor.
        If (ModificatoInterno) Then
            If (schedulingCorrente IsNot Nothing) Then
                soloLocale = True
            End If
        End If

        ' Both children store their pending edits first, so Calcola and the sibling clones below
        ' work on the edited data.
        CtrSchedulingAnno1.Registra()

        CtrSchedule1.Registra()


        Dim temp$

        For i As Integer = 0 To Scheduling.Count - 1

            ' Entries with no zone and IdSerramento 0 are given to this zone, the diagnosis and
            ' the locale passed in.
            If Scheduling(i).GUIDZONA = "" AndAlso Scheduling(i).IdSerramento = 0 Then
                Scheduling(i).GUIDZONA = zonaGuid
                Scheduling(i).GUIDDIAGNOSI = GUIDDIAGNOSI
                Scheduling(i).GUIDLOCALE = localeGuid
            End If

            ' Only entries of the given zone and locale are recalculated; other zones in the
            ' shared collection are left untouched.
            If (Scheduling(i).GUIDZONA = zonaGuid And Scheduling(i).GUIDLOCALE = localeGuid) Then
                Scheduling(i).Calcola()
            End If
        Next

        ' Runs after Calcola so the clones copied to siblings carry the recalculated state.
        If (soloLocale) Then
            SincronizzaScheduling(schedulingCorrente.GUID, schedulingCorrente.GUIDMadre)
        End If

        temp = IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml")

        ' With Confronta set, nothing is written to disk, but pModificato is still cleared below.
        If (Not Confronta) Then Scheduling.Save(temp)


        ' Only this control's flag is cleared here; Modificato also reads the flags of both
        ' children.
        pModificato = False

    End Sub


    ''' <summary>
    ''' Every other entry with the same GUIDMadre is replaced by a clone of the entry with this
    ''' guid. Each clone gets a fresh GUID but keeps the Dal and Al of the entry it replaces.
    ''' Replaced siblings therefore get new GUIDs on every call. An empty guidMAdre matches no
    ''' entry.
    ''' </summary>
    Private Sub SincronizzaScheduling(guid$, guidMAdre$)
        On Error Resume Next
        For i As Integer = 0 To Scheduling.Count - 1
            If (guidMAdre <> "" AndAlso Scheduling(i).GUID <> guid AndAlso Scheduling(i).GUIDMadre = guidMAdre) Then
                Dim temp = CType(Scheduling.Find(guid).Clone, DIAGNOSI.clScheduling)
                temp.GUID = System.Guid.NewGuid.ToString
                temp.Dal = Scheduling(i).Dal
                temp.Al = Scheduling(i).Al
                ' Each sibling is replaced at the same index, so the loop's count stays the same
                ' and no entry is skipped.
                Scheduling(i) = temp
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the day editor with pEsci set, so the clearing is not counted as a user edit.
    ''' </summary>
    Public Sub Sbianca()
        On Error Resume Next
        pEsci = True

        CtrSchedule1.Sbianca()


        pEsci = False
    End Sub

    ''' <summary>
    ''' Lets the host mark the control as changed from outside.
    ''' </summary>
    Public Sub FlipModificato()
        pModificato = True
    End Sub

    ''' <summary>
    ''' Raises the copy request without first asking the host to save, unlike
    ''' buttonCopiaSuZona_Click.
    ''' </summary>
    Private Sub LinkCopiaSchedule_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkCopiaSchedule.LinkClicked
        RaiseEvent CopiaSchedule(Me, New EventArgs)
    End Sub

#Region "Proprietà pubbliche"

    ''' <summary>
    ''' The host saves the current zone or locale when these fire. btnNew_Click raises them before
    ''' and after the wizard, and buttonCopiaSuZona_Click raises them before a copy.
    ''' </summary>
    Public Event RegistraZona()
    Public Event RegistraLocale()

    ''' <summary>
    ''' When True, Registra skips writing scheduling.xml to the temp folder.
    ''' </summary>
    Public Property Confronta As Boolean
    ''' <summary>
    ''' Shared collection that holds entries of every zone and locale; the methods here filter it by
    ''' GUIDZONA, GUIDLOCALE and GUIDDIAGNOSI.
    ''' </summary>
    Public Property Scheduling As DIAGNOSI.clSchedulings
    Public Property GUIDZONA$
    Public Property GUIDLOCALE$
    Public Property GUIDDIAGNOSI$ = ""

    ''' <summary>
    ''' Set by edits, deletes and the wizard; cleared by New_Load and Registra.
    ''' </summary>
    Private pModificato As Boolean
    ''' <summary>
    ''' Set by edits in the numeric boxes; cleared whenever an entry is loaded or deleted. Registra
    ''' reads it to decide on sibling syncing.
    ''' </summary>
    Private ModificatoInterno As Boolean
    ''' <summary>
    ''' True if this control or either child reports a change, so the host can ask before leaving.
    ''' </summary>
    Public ReadOnly Property Modificato As Boolean
        Get
            Return (pModificato OrElse CtrSchedulingAnno1.Modificato OrElse CtrSchedule1.Modificato)
        End Get
    End Property

    ''' <summary>
    ''' Zone sizes used by both unit conversions and passed to the wizard for zones.
    ''' </summary>
    Public Property VolumeNettoZona As Double = 0
    Public Property SUtileZona As Double = 0

    ''' <summary>
    ''' Locale sizes, used only to fill the wizard when GUIDLOCALE is set.
    ''' </summary>
    Public Property VolumeNettoLocale As Double = 0
    Public Property SUtileLocale As Double = 0

    ''' <summary>
    ''' The getter returns 0 when the text is empty or Value is not numeric. The other numeric
    ''' properties below follow the same pattern.
    ''' </summary>
    Public Property k_int As Double
        Get
            If (String.IsNullOrEmpty(txtk_int.Text)) Then Return 0
            If Not IsNumeric(txtk_int.Value) Then Return 0
            Return txtk_int.Value
        End Get
        Set(value As Double)
            txtk_int.Value = value
        End Set
    End Property

    Public Property Fiset_min As Double
        Get
            If (String.IsNullOrEmpty(txtFiset_min.Text)) Then Return 0
            If Not IsNumeric(txtFiset_min.Value) Then Return 0
            Return txtFiset_min.Value
        End Get
        Set(value As Double)
            txtFiset_min.Value = value
        End Set
    End Property

    Public Property Fiset_max As Double
        Get
            If (String.IsNullOrEmpty(txtFiset_max.Text)) Then Return 0
            If Not IsNumeric(txtFiset_max.Value) Then Return 0
            Return txtFiset_max.Value
        End Get
        Set(value As Double)
            txtFiset_max.Value = value
        End Set
    End Property

    Public Property f_int_c As Double
        Get
            If (String.IsNullOrEmpty(txtf_int_c.Text)) Then Return 0
            If Not IsNumeric(txtf_int_c.Value) Then Return 0
            Return txtf_int_c.Value
        End Get
        Set(value As Double)
            txtf_int_c.Value = value
        End Set
    End Property

    Public Property f_sol_c As Double
        Get
            If (String.IsNullOrEmpty(txtf_sol_c.Text)) Then Return 0
            If Not IsNumeric(txtf_sol_c.Value) Then Return 0
            Return txtf_sol_c.Value
        End Get
        Set(value As Double)
            txtf_sol_c.Value = value
        End Set
    End Property

    Public Property f_H_c As Double
        Get
            If (String.IsNullOrEmpty(txtf_H_c.Text)) Then Return 0
            If Not IsNumeric(txtf_H_c.Value) Then Return 0
            Return txtf_H_c.Value
        End Get
        Set(value As Double)
            txtf_H_c.Value = value
        End Set
    End Property

    Public Property f_C_c As Double
        Get
            If (String.IsNullOrEmpty(txtf_C_c.Text)) Then Return 0
            If Not IsNumeric(txtf_C_c.Value) Then Return 0
            Return txtf_C_c.Value
        End Get
        Set(value As Double)
            txtf_C_c.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Setting an index different from the current one fires the conversion handler, which rescales
    ''' the value in the box. When restoring saved data, set UMVent before FreeFloatingVent, or the
    ''' stored value gets converted.
    ''' </summary>
    Public Property UMVent As Integer
        Get
            Return cmbUM_Ventilation.SelectedIndex
        End Get
        Set(value As Integer)
            cmbUM_Ventilation.SelectedIndex = value
        End Set
    End Property

    Public Property FreeFloatingVent As Double
        Get
            If (String.IsNullOrEmpty(txtDefault_Ventilation.Text)) Then Return 0
            If Not IsNumeric(txtDefault_Ventilation.Value) Then Return 0
            Return txtDefault_Ventilation.Value
        End Get
        Set(value As Double)
            txtDefault_Ventilation.Value = value
        End Set
    End Property

    ''' <summary>
    ''' As with UMVent, set UMIGains before FreeFloatingIGains, because an index change rescales the
    ''' value in the box.
    ''' </summary>
    Public Property UMIGains As Integer
        Get
            Return cmbUM_InternalGain.SelectedIndex
        End Get
        Set(value As Integer)
            cmbUM_InternalGain.SelectedIndex = value
        End Set
    End Property

    Public Property FreeFloatingIGains As Double
        Get
            If (String.IsNullOrEmpty(txtDefault_InternalGain.Text)) Then Return 0
            If Not IsNumeric(txtDefault_InternalGain.Value) Then Return 0
            Return txtDefault_InternalGain.Value
        End Get
        Set(value As Double)
            txtDefault_InternalGain.Value = value
        End Set
    End Property

    Public Property FreeFloatingMoisture As Double
        Get
            If (String.IsNullOrEmpty(txtDefault_Moisture.Text)) Then Return 0
            If Not IsNumeric(txtDefault_Moisture.Value) Then Return 0
            Return txtDefault_Moisture.Value
        End Get
        Set(value As Double)
            txtDefault_Moisture.Value = value
        End Set
    End Property


    ''' <summary>
    ''' Setting this fires chkAuto_CheckedChanged, which enables or disables the default boxes and
    ''' sets pModificato.
    ''' </summary>
    Public Property CalcoloAutomatico As Boolean
        Get
            Return chkAuto.Checked
        End Get
        Set(value As Boolean)
            chkAuto.Checked = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' initForm must follow InitializeComponent because it configures the designer-created
    ''' controls.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        initForm()

    End Sub

    ''' <summary>
    ''' Saving from the day editor: siblings are synced from the edited entry, Registra commits and
    ''' may sync again if ModificatoInterno is set, then the calendar redraws and the editor closes.
    ''' </summary>
    Private Sub CtrSchedule1_Chiudi(sender As Object, e As EventArgs) Handles CtrSchedule1.Chiudi
        On Error Resume Next

        SincronizzaScheduling(schedulingCorrente.GUID, schedulingCorrente.GUIDMadre)

        Registra(GUIDZONA, GUIDLOCALE)

        CtrSchedulingAnno1.New_Load()

        PanelGiorno.Visible = False

    End Sub
    ''' <summary>
    ''' Saves the edited profiles as a new one-day entry and puts the pre-edit snapshots back into
    ''' the selected entry. If no entry is selected, the editor only closes.
    ''' </summary>
    Private Sub CtrSchedule1_ChiudiNuovo(sender As Object, e As EventArgs) Handles CtrSchedule1.ChiudiNuovo
        On Error Resume Next

        Dim scheduleGuid$ = CtrSchedulingAnno1.GUIDScheduling

        Dim lo_scheduleOld = GetSchedule(scheduleGuid)
        If (lo_scheduleOld IsNot Nothing) Then

            ' The clone is taken as the entry stands when the event fires, before its profile list
            ' is replaced by the snapshots below.
            lo_scheduleOld = lo_scheduleOld.Clone

            Dim lo_schedule = GetSchedule(scheduleGuid)

            ' The original entry's ListaCalcolo is rebuilt from the six Old snapshots in the order
            ' MostraSelezione read them, so indices 0 to 5 keep the same meaning.
            lo_schedule.ListaCalcolo.Clear()

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaHOld)

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaCOld)

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaGOld)

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaVOld)

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaMOld)

            lo_schedule.ListaCalcolo.Add(CtrSchedule1.ScheduleThetaTOld)

            ' The new entry is independent: it has a fresh GUID and no parent, so
            ' SincronizzaScheduling never treats it as a sibling. It is marked used and covers
            ' only the last selected day.
            lo_scheduleOld.GUID = Guid.NewGuid.ToString
            lo_scheduleOld.GUIDMadre = ""

            lo_scheduleOld.Usato = True
            lo_scheduleOld.Dal = CtrSchedulingAnno1.UltimoGiornoSelezionato
            lo_scheduleOld.Al = lo_scheduleOld.Dal

            lo_scheduleOld.Colore = Scheduling.ProssimoColore()

            ' DayOfWeek counts Sunday as 0, so Sunday is mapped to 7, giving Monday 1 through
            ' Sunday 7. That number is passed to Copia on each of the six profiles.
            Dim giornoSettimana As Integer = lo_scheduleOld.Dal.DayOfWeek

            If (giornoSettimana = DayOfWeek.Sunday) Then
                giornoSettimana = 7
            End If

            lo_scheduleOld.ListaCalcolo.Item(0).Copia(giornoSettimana)
            lo_scheduleOld.ListaCalcolo.Item(1).Copia(giornoSettimana)
            lo_scheduleOld.ListaCalcolo.Item(2).Copia(giornoSettimana)
            lo_scheduleOld.ListaCalcolo.Item(3).Copia(giornoSettimana)

            lo_scheduleOld.ListaCalcolo.Item(4).Copia(giornoSettimana)
            lo_scheduleOld.ListaCalcolo.Item(5).Copia(giornoSettimana)

            Scheduling.Add(lo_scheduleOld)

            ' The color is taken again after Add, so the value assigned before Add is replaced.
            lo_scheduleOld.Colore = Scheduling.ProssimoColore()

            ' The calendar gets the new entry and adjusts, then Registra commits and the calendar
            ' redraws.
            CtrSchedulingAnno1.RicopiaSchedulingSuCalendario(lo_scheduleOld)

            CtrSchedulingAnno1.SistemaScheduling()

            Registra(GUIDZONA, GUIDLOCALE)

            CtrSchedulingAnno1.New_Load()

        End If

        PanelGiorno.Visible = False
    End Sub
    ''' <summary>
    ''' Cancel closes the editor without writing anything back; the Old snapshots are not used.
    ''' </summary>
    Private Sub CtrSchedule1_Annulla(sender As Object, e As EventArgs) Handles CtrSchedule1.Annulla

        PanelGiorno.Visible = False

    End Sub

    ''' <summary>
    ''' Asks the host to save first, then runs the wizard with the locale's or zone's area and
    ''' volume. Any entries it returns are added and painted, the view is rebuilt, and the host is
    ''' asked to save again.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click
        On Error Resume Next
        Dim LOCALE As Boolean = False
        If (GUIDLOCALE <> "") Then
            RaiseEvent RegistraLocale()
            LOCALE = True
        Else
            RaiseEvent RegistraZona()
        End If

        Dim dtI As Date, dtF As Date

        Using wizard As New frmSchedulingWizard

            If (CtrSchedulingAnno1.HoGiorno) Then
                wizard.Inizio = CtrSchedulingAnno1.Giorno
            End If

            If (LOCALE) Then
                wizard.Area = SUtileLocale
                wizard.Volume = VolumeNettoLocale
            Else
                wizard.Area = SUtileZona
                wizard.Volume = VolumeNettoZona
            End If


            wizard.GUIDDIAGNOSI = GUIDDIAGNOSI
            wizard.GUIDZONA = GUIDZONA
            wizard.GUIDLOCALE = GUIDLOCALE

            ' Two distinct colors are needed. A throwaway entry carrying Colore1 is added so that
            ' ProssimoColore gives a different value for Colore2, then that entry is removed again
            ' as the last item.
            wizard.Colore1 = Scheduling.ProssimoColore()

            Scheduling.Add(New DIAGNOSI.clScheduling(DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.CentroCommerciale))

            Scheduling(Scheduling.Count - 1).Colore = wizard.Colore1

            wizard.Colore2 = Scheduling.ProssimoColore()

            Scheduling.Remove(Scheduling.Count - 1)

            ' If the calendar has a date range selected, the wizard opens in weekly mode with that
            ' range, and its single day set to the start.
            If (CtrSchedulingAnno1.GetDate(dtI, dtF)) Then
                wizard.RadioButtonSettimanale.Checked = True
                wizard.Inizio = dtI
                wizard.Fine = dtF
                wizard.UnicoGiorno = dtI
            End If

            If (wizard.ShowDialog = DialogResult.OK) Then

                ' With Elimina, every entry of the locale, or of the zone, is removed first,
                ' together with entries that have no zone.
                If (wizard.Elimina) Then
                    If (LOCALE) Then
                        Scheduling.RemoveLocale(GUIDLOCALE)
                    Else
                        Scheduling.RemoveZona(GUIDZONA)
                    End If


                    Scheduling.RemoveZona("")
                End If

                ' Each of the up to three entries is added, painted and followed by
                ' SistemaScheduling, so each later one is placed against the calendar as already
                ' adjusted.
                If (wizard.loSchedulingA IsNot Nothing) Then
                    Scheduling.Add(wizard.loSchedulingA)
                    CtrSchedulingAnno1.RicopiaSchedulingSuCalendario(wizard.loSchedulingA)
                    CtrSchedulingAnno1.SistemaScheduling()
                End If

                If (wizard.loSchedulingB IsNot Nothing) Then
                    Scheduling.Add(wizard.loSchedulingB)
                    CtrSchedulingAnno1.RicopiaSchedulingSuCalendario(wizard.loSchedulingB)
                    CtrSchedulingAnno1.SistemaScheduling()
                End If
                If (wizard.loSchedulingC IsNot Nothing) Then
                    Scheduling.Add(wizard.loSchedulingC)
                    CtrSchedulingAnno1.RicopiaSchedulingSuCalendario(wizard.loSchedulingC)
                    CtrSchedulingAnno1.SistemaScheduling()
                End If
                ' The view is rebuilt from the collection before the day is reselected.
                Mostra(wizard.loSchedulingA.GUID)

                CtrSchedulingAnno1.SelezionaGiorno()

                pModificato = True


                If (LOCALE) Then
                    RaiseEvent RegistraLocale()
                Else
                    RaiseEvent RegistraZona()
                End If

            End If

        End Using
    End Sub

    ''' <summary>
    ''' Turns full-profile copy mode on or off in the calendar. Turning it on cancels partial mode,
    ''' keeps copying active across clicks and shows the help text, which is HTML with &lt;br/&gt;
    ''' breaks.
    ''' </summary>
    Private Sub btnCopia_CheckedChanged(sender As Object, e As EventArgs) Handles btnCopia.CheckedChanged
        On Error Resume Next

        CtrSchedulingAnno1.modo_copia(btnCopia.Checked)
        If btnCopia.Checked Then
            modalitàCopiaParziale = False
            CtrSchedulingAnno1.continuaacopiare = True
            Dim helpString As New Text.StringBuilder
            helpString.Append("1. clicca sul primo giorno in cui vuoi attivare la programmazione selezionata")
            helpString.AppendLine("<br/>")
            helpString.Append("2. clicca sull'ultimo giorno in cui vuoi attivare la programmazione selezionata")
            helpString.AppendLine("<br/><br/>")
            helpString.Append("Doppio click per applicare ad un solo giorno, <b>Esc</b> per terminare l’operazione")
            frmHelpFast.GetHelp(helpString.ToString, frmHelpFast.E_HELP.SCHEDULE, "")
        End If
        cambiaCursore(btnCopia.Checked Or modalitàCopiaParziale)
    End Sub

    Private Sub btnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        On Error Resume Next
        Registra(GUIDZONA, GUIDLOCALE)

        ' Collects this zone's entries with IdSerramento 0, whatever their locale or diagnosis,
        ' into a separate collection to archive.
        Dim sche As New DIAGNOSI.clSchedulings
        For i As Integer = 0 To Scheduling.Count - 1
            If (Scheduling(i).GUIDZONA = GUIDZONA AndAlso Scheduling(i).IdSerramento = 0) Then
                sche.Add(Scheduling(i))
            End If

        Next

        ' The {0} placeholder takes the name after ControlloNomeFile has replaced characters with
        ' "_". Example: the name estate gives scheduling_archivio_estate.xml in the temp folder.
        Dim nomeFile$ = IO.Path.Combine(ClGlobal.folderTemp, "scheduling_archivio_{0}.xml")
        Dim nome$ = InputBox("Salva scheduling", , "Nuovo schedule")
        nome = Strumenti.ControlliStringhe.ControlloNomeFile(nome, "_")
        nomeFile = String.Format(nomeFile, nome)
        ' An existing archive with the same name is never overwritten; the user is told and
        ' nothing is saved.
        If (IO.File.Exists(nomeFile)) Then
            MsgBox("Esiste già uno scheduling salvato con questo nome", vbInformation, My.Resources.Attenzione)
        Else
            sche.Save(nomeFile)
        End If


    End Sub

    ''' <summary>
    ''' Replaces this zone's entries with those of an archive chosen in the dialog, then redraws the
    ''' calendar.
    ''' </summary>
    Private Sub btnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        On Error Resume Next
        Using frm As New frmScehduling_Archivio

        If (frm.ShowDialog = DialogResult.OK) Then
            Dim schedulings As New DIAGNOSI.clSchedulings


            schedulings.Load(frm.nomeFile)

            If (schedulings.Count > 0) Then

                If (MsgBox("La programmazione corrente sarà sostituita. Procedo?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo) Then Exit Sub

                ' This zone's entries with IdSerramento 0 are collected by GUID first, then
                ' removed, so the index loop does not run over a shrinking collection. Answering
                ' No leaves everything unchanged.
                Dim listaguid As New List(Of String)
                For i As Integer = 0 To Scheduling.Count - 1
                    If (Scheduling(i).GUIDZONA = GUIDZONA AndAlso Scheduling(i).IdSerramento = 0) Then
                        listaguid.Add(Scheduling(i).GUID)
                    End If
                Next

                For i As Integer = 0 To listaguid.Count - 1
                    Scheduling.Remove(listaguid(i))
                Next


            End If
            ' Adds every loaded entry to the shared collection.
            For i As Integer = 0 To schedulings.Count - 1
                Scheduling.Add(schedulings(i))
            Next

            CtrSchedulingAnno1.New_Load()
        End If
        End Using


    End Sub

    ''' <summary>
    ''' Shared handler for the full-copy item and the six single-profile items. It clears all checks
    ''' and ends any running copy in the calendar, then checks only the clicked item if it was
    ''' unchecked, so clicking the active item turns copying off.
    ''' </summary>
    Private Sub Copia1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Copia6ToolStripMenuItem.Click, Copia5ToolStripMenuItem.Click, Copia4ToolStripMenuItem.Click, Copia3ToolStripMenuItem.Click, Copia2ToolStripMenuItem.Click, Copia1ToolStripMenuItem.Click, CopiaTuttoToolStripMenuItem.Click

        ' Reads the clicked item's check state before all the checks are cleared below.
        Dim estabilito As Boolean = sender.checked
        CopiaTuttoToolStripMenuItem.Checked = False
        Copia1ToolStripMenuItem.Checked = False
        Copia2ToolStripMenuItem.Checked = False
        Copia3ToolStripMenuItem.Checked = False
        Copia4ToolStripMenuItem.Checked = False
        Copia5ToolStripMenuItem.Checked = False
        Copia6ToolStripMenuItem.Checked = False

        CtrSchedulingAnno1.terminaCopia()

        Select Case True
            Case sender Is CopiaTuttoToolStripMenuItem
                CopiaTuttoToolStripMenuItem.Checked = Not estabilito
                ' The full-copy item flips btnCopia, whose CheckedChanged handler turns calendar
                ' copy mode on or off.
                btnCopia.Checked = Not btnCopia.Checked
                CtrSchedulingAnno1.continuaacopiare = CopiaTuttoToolStripMenuItem.Checked

            Case sender Is Copia1ToolStripMenuItem
                Copia1ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    ' Items 1 to 6 pass profile indices 0 to 5 to copiaProfiloParziale.
                    copiaProfiloParziale(0)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia1ToolStripMenuItem.Checked

            Case sender Is Copia2ToolStripMenuItem
                Copia2ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    copiaProfiloParziale(1)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia2ToolStripMenuItem.Checked

            Case sender Is Copia3ToolStripMenuItem
                Copia3ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    copiaProfiloParziale(2)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia3ToolStripMenuItem.Checked

            Case sender Is Copia4ToolStripMenuItem
                Copia4ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    copiaProfiloParziale(3)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia4ToolStripMenuItem.Checked

            Case sender Is Copia5ToolStripMenuItem
                Copia5ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    copiaProfiloParziale(4)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia5ToolStripMenuItem.Checked

            Case sender Is Copia6ToolStripMenuItem
                Copia6ToolStripMenuItem.Checked = Not estabilito
                If (Not estabilito) Then
                    copiaProfiloParziale(5)
                End If

                CtrSchedulingAnno1.continuaacopiare = Copia6ToolStripMenuItem.Checked

        End Select
        ' Records the grid column that is current when a copy item is chosen.
        CtrSchedulingAnno1.indexSelezione = CtrSchedulingAnno1.gridAnno.CurrentCell.ColIndex

    End Sub

    ''' <summary>
    ''' Starts a copy of one profile, given by index cosaCopio, in the calendar. Clearing btnCopia
    ''' fires its handler before partial mode is set, so cambiaCursore runs again at the end to show
    ''' the partial-copy highlight.
    ''' </summary>
    Private Sub copiaProfiloParziale(cosaCopio As Byte)
        On Error Resume Next
        btnCopia.Checked = False
        modalitàCopiaParziale = True
        CtrSchedulingAnno1.modo_copiaParziale(True, cosaCopio)
        CtrSchedulingAnno1.continuaacopiare = True
        Dim helpString As New Text.StringBuilder
        helpString.Append("1. clicca sul primo giorno in cui vuoi attivare la programmazione selezionata")
        helpString.AppendLine("<br/>")
        helpString.Append("2. clicca sull'ultimo giorno in cui vuoi attivare la programmazione selezionata")
        helpString.AppendLine("<br/><br/>")
        helpString.Append("Doppio click per applicare ad un solo giorno, <b>Esc</b> per terminare l’operazione")
        frmHelpFast.GetHelp(helpString.ToString, frmHelpFast.E_HELP.SCHEDULE, "")
        cambiaCursore(btnCopia.Checked Or modalitàCopiaParziale)
    End Sub

    ''' <summary>
    ''' The host saves the zone or locale first, so the copy it performs uses the current profiles.
    ''' </summary>
    Private Sub buttonCopiaSuZona_Click(sender As Object, e As EventArgs) Handles buttonCopiaSuZona.Click

        If (GUIDLOCALE <> "") Then
            RaiseEvent RegistraLocale()
        Else
            RaiseEvent RegistraZona()
        End If

        RaiseEvent CopiaSchedule(Me, New EventArgs)

    End Sub

    Private Sub CtrSchedule1_Load(sender As Object, e As EventArgs) Handles CtrSchedule1.Load

    End Sub
End Class
